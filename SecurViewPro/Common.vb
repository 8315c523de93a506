Imports System.IO
Imports System.Net

''' <summary>
''' HTTP access to the cameras' CGI pages.
''' </summary>
Public Class Common
    ''' <summary>
    ''' Gets url with basic credentials and returns the page's text. x is not used.
    ''' </summary>
    Public Shared Function GetWebPage(ByVal url As String, ByVal user As String, ByVal pwd As String, ByVal x As String) As String
        Dim req As HttpWebRequest = WebRequest.Create(url)
        req.Credentials = New NetworkCredential(user, pwd)
        Using resp As WebResponse = req.GetResponse(), sr As New StreamReader(resp.GetResponseStream())
            Return sr.ReadToEnd()
        End Using
    End Function
End Class
