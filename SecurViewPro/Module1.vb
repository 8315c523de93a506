Imports System.Runtime.InteropServices

''' <summary>
''' The program's globals, set at login and read by every screen, and the helpers they share.
''' </summary>
Public Module Module1
    Public DBNewPath As String
    Public syslang As Integer
    Public syslangtext As String
    Public SwitchInterval As Integer
    Public Httpport As String
    Public nvrver As String
    Public AutoRunSys As String = ""
    ''' <summary>
    ''' The language definitions that frmLogin reads from wds.lng: one row of table "word" per key,
    ''' with the text of language n in column "lang" and n.
    ''' </summary>
    Public myDS As New DataSet
    Public loginsw As Integer
    Public loginsh As Integer
    Public resolution As String = ""
    Public TotalRecChannel As Integer
    Public sqno_index As Integer
    Public HostName As String
    Public HostIP As String
    Public LoginID As String = ""
    Public LoginPwd As String = ""
    Public LoginName As String = ""
    Public LoginSplit As String = ""
    Public LoginGroup As Integer
    Public LoginUserno As String = ""
    Public APRun As Boolean
    Public APReset As Boolean
    Public NowFun As String = ""
    Public PreFun As String = ""
    Public DatabaseAct As String = ""
    Public DeviceChangeMode As String = ""
    Public ShowCameraID As String = ""
    Public RecordPath As String = ""

    ''' <summary>
    ''' Window message posted to the recorder server (WM_USER).
    ''' </summary>
    Private Const WM_NVR_NOTIFY As Integer = &H400

    Private Declare Function PostMessage Lib "user32" Alias "PostMessageA" (ByVal hWnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Boolean

    ''' <summary>
    ''' The text of key in the current language, or def when the language file has none.
    ''' </summary>
    Public Function GL(ByVal key As String, ByVal def As String) As String
        Dim col As String = "lang" & syslang
        If myDS.Tables.Contains("word") AndAlso myDS.Tables("word").Columns.Contains(col) Then
            For Each r As DataRow In myDS.Tables("word").Select("key='" & Replace(key, "'", "''") & "'")
                If Not IsDBNull(r(col)) Then Return r(col)
            Next
        End If
        Return def
    End Function

    ''' <summary>
    ''' Records who did what and when in the system log of AHERA.mdb.
    ''' </summary>
    Public Sub SaveSystemLog(ByVal fun As String)
        Dim db As New AccessDB(DBNewPath & "\AHERA.mdb", "<db-password>")
        db.Execute("insert into SYSLOG(sl_user,sl_fun,sl_date) values(?,?,?)", LoginID, fun, Format(Now, "yyyy/MM/dd HH:mm:ss"))
    End Sub

    Public Function FindProc(ByVal name As String) As Boolean
        Return Process.GetProcessesByName(name).Length > 0
    End Function

    ''' <summary>
    ''' Posts a notice to the recorder server's main window; False when the server does not run.
    ''' </summary>
    Public Function SendMSG(ByVal wParam As Integer, ByVal lParam As Integer) As Boolean
        For Each p As Process In Process.GetProcessesByName("nvr stream server pro")
            Return PostMessage(p.MainWindowHandle, WM_NVR_NOTIFY, wParam, lParam)
        Next
        Return False
    End Function

    Public Sub Sleep(ByVal ms As Integer)
        System.Threading.Thread.Sleep(ms)
    End Sub

    Public Function b64encs(ByVal s As String) As String
        Return Convert.ToBase64String(System.Text.Encoding.UTF8.GetBytes(s))
    End Function

    ''' <summary>
    ''' Fits each column to its header and content; zero-width columns, which hide ids and
    ''' passwords, stay hidden.
    ''' </summary>
    Public Sub MyAutoFitListView(ByVal lv As ListView)
        Dim w As Integer
        For Each col As ColumnHeader In lv.Columns
            If col.Width > 0 Then
                lv.AutoResizeColumn(col.Index, ColumnHeaderAutoResizeStyle.ColumnContent)
                w = col.Width
                lv.AutoResizeColumn(col.Index, ColumnHeaderAutoResizeStyle.HeaderSize)
                If col.Width < w Then col.Width = w
            End If
        Next
    End Sub

    ''' <summary>
    ''' The next command number for CMD_REC.
    ''' </summary>
    Public Function Getsqno() As Integer
        Getsqno = sqno_index
        sqno_index = sqno_index + 1
    End Function

    ''' <summary>
    ''' The address of s's characters, as OnGetCGI takes its reply buffer.
    ''' </summary>
    Public Function StrPtr(ByVal s As String) As Long
        Dim h As GCHandle = GCHandle.Alloc(s, GCHandleType.Pinned)
        StrPtr = h.AddrOfPinnedObject.ToInt64
        h.Free()
    End Function
End Module
