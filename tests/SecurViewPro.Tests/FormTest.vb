''' <summary>
''' Base of the tests that run the program's forms: each starts with no data folder in Documents
''' (HOME), no backups and no version_data beside the exe, and ends with every form disposed.
''' </summary>
Public MustInherit Class FormTest
    Implements IDisposable

    Protected ReadOnly Data As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "SecurView Pro")
    Protected ReadOnly BackupFolder As String = Path.Combine(Application.StartupPath, "Backup")
    Protected ReadOnly VersionData As String = Path.Combine(Application.StartupPath, "version_data")

    Public Sub New()
        CleanUp()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            f.Dispose()
        Next
        CleanUp()
    End Sub

    Private Sub CleanUp()
        If Directory.Exists(Data) Then Directory.Delete(Data, True)
        If Directory.Exists(BackupFolder) Then Directory.Delete(BackupFolder, True)
        File.Delete(VersionData)
    End Sub

    Protected Function Ahera() As AccessDB
        Return New AccessDB(Data & "\AHERA.mdb", "<db-password>")
    End Function

    ''' <summary>
    ''' Opens the login window as the program does at start, which runs its Load.
    ''' </summary>
    Protected Function StartLogin() As frmLogin
        Dim f As New frmLogin
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    Protected Function Login(ByVal user As String, ByVal pwd As String) As frmLogin
        Dim f As frmLogin = StartLogin()
        f.txtUserID.Text = user
        f.txtPwd.Text = pwd
        f.OK.PerformClick()
        Return f
    End Function

    Protected Function MainWindow() As frmMain
        Return Application.OpenForms.OfType(Of frmMain).FirstOrDefault(Function(f) f.Visible)
    End Function

    ''' <summary>
    ''' Runs action while a timer answers each modal window it opens (message boxes and dialogs)
    ''' with the next of answers, Cancel past them. Returns the windows met, in order.
    ''' </summary>
    Protected Function Answering(ByVal action As Action, ByVal ParamArray answers() As DialogResult) As List(Of Form)
        Dim met As New List(Of Form)
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If f.Modal AndAlso f.Visible AndAlso Not met.Contains(f) Then
                                       met.Add(f)
                                       f.DialogResult = If(met.Count <= answers.Length, answers(met.Count - 1), DialogResult.Cancel)
                                   End If
                               Next
                           End Sub
        t.Start()
        Try
            action()
        Finally
            t.Dispose()
        End Try
        Return met
    End Function
End Class
