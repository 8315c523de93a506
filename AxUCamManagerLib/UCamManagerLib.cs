namespace UCamManagerLib {
    
    
    /// <summary>
    /// Dispatch interface of the UltraCam control, with only the members the forms call. Its IID
    /// is given by no file here, so the one below is a placeholder.
    /// </summary>
    [System.Runtime.InteropServices.Guid("8f0c7c2e-3b9a-4d61-a5e4-91d2c6b07f13")]
    [System.Runtime.InteropServices.InterfaceType(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)]
    [System.Runtime.InteropServices.ComImport()]
    public interface IUCamManagerX {
        string RemoteHost { get; set; }
        
        int RemotePort { get; set; }
        
        string AccountCode { get; set; }
        
        void SetAutoScale(int bAutoScale);
        
        void SetUnavailableMsg(int nFontSize, int crBack, int crText, int nFontHeight, string strMsg);
        
        void PlayWindow(int nFormat, int nWidth, int nHeight);
        
        void StopVideo();
    }
}
