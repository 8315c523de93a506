''' <summary>
''' The type of frmDevice's unused MotionOCX field; nothing is ever assigned to it.
''' </summary>
Public Class Video
End Class
