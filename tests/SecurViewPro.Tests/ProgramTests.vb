''' <summary>
''' The program through its own forms: first start, log in, the main window, Version and
''' the schedule dialog.
''' </summary>
Public Class ProgramTests
    Inherits FormTest

    <Fact>
    Public Sub FirstStartCopiesTheFactoryDatabasesAndLoadsSettingsAndLanguage()
        ' FormTest removed the data folder, so this is a first start.
        StartLogin()

        Assert.True(File.Exists(Path.Combine(Data, "AHERA.mdb")))
        Assert.True(File.Exists(Path.Combine(Data, "EVENT.mdb")))
        Assert.Equal("English", syslangtext)
        Assert.Equal("Live Monitor", GL("emap_live", "not read"))
    End Sub

    <Fact>
    Public Sub AdminLogsInAndTheMainWindowOpens()
        Dim f As frmLogin = Login("admin", "admin")

        ' After a good login the login form is hidden, not closed. The admin is placed in group 1,
        ' and the first SYSLOG row records the login.
        Assert.False(f.Visible)
        Assert.NotNull(MainWindow())
        Assert.Equal(1, LoginGroup)
        Dim log As DataTable = Ahera().GetDataTable("select * from SYSLOG")
        Assert.Equal("admin", log.Rows(0)("sl_user"))
        Assert.Equal("Login", log.Rows(0)("sl_fun"))
    End Sub

    <Fact>
    Public Sub CardUserGetsTheGroupOfItsDepartment()
        ' The carduser inserts need the databases, so a first start runs and is disposed first.
        StartLogin().Dispose()
        ' Besides names and passwords, only the fifth value differs between the two users: 1 gives
        ' group 1 and 3 gives group 0. The fourth value becomes LoginUserno, 8 for guard.
        Ahera().Execute("insert into carduser values ('boss', 'Boss', 'b1', 7, 1, '4')")
        Ahera().Execute("insert into carduser values ('guard', 'Guard', 'g1', 8, 3, '4')")

        Login("boss", "b1")
        Assert.Equal(1, LoginGroup)
        Assert.Equal("Boss", LoginName)
        Login("guard", "g1")
        Assert.Equal(0, LoginGroup)
        ' Concatenating "" compares LoginUserno as text, whatever its type.
        Assert.Equal("8", LoginUserno & "")
    End Sub

    <Fact>
    Public Sub WrongPasswordIsRefusedAndClearedForAdminAndCardUser()
        ' Covers both a known admin with a wrong password and a name absent from every table. Each
        ' gets one message, a cleared password, the login window still shown and no main window.
        For Each user As String In {"admin", "nobody"}
            Dim f As frmLogin = StartLogin()
            f.txtUserID.Text = user
            f.txtPwd.Text = "wrong"
            Dim met As List(Of Form) = Answering(Sub() f.OK.PerformClick(), DialogResult.OK)

            Assert.Single(met)
            Assert.Equal("", f.txtPwd.Text)
            Assert.True(f.Visible)
            Assert.Null(MainWindow())
        Next
    End Sub

    <Fact>
    Public Sub AutoLoginChoiceIsSavedAndLogsInAtStart()
        Dim f As frmLogin = StartLogin()
        f.chkAutoLogin.Checked = True
        f.txtUserID.Text = "admin"
        f.txtPwd.Text = "admin"
        f.OK.PerformClick()
        ' The auto-login choice is kept in systeminfo.Syscmpno: "AUTO LOGIN" when checked, "nap"
        ' after a login with the box cleared.
        Assert.Equal("AUTO LOGIN", Ahera().GetDataTable("select Syscmpno from systeminfo").Rows(0)(0))

        MainWindow().Dispose()
        f.Dispose()
        f = StartLogin()
        ' A fresh start restores the checkbox from the stored value. The automatic login then
        ' waits for activation, not Load.
        Assert.True(f.chkAutoLogin.Checked)
        ' Without a window manager nothing activates the window, so the test does.
        GetType(Form).GetMethod("OnActivated", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {EventArgs.Empty})
        Assert.NotNull(MainWindow())

        MainWindow().Dispose()
        f = StartLogin()
        f.chkAutoLogin.Checked = False
        f.txtUserID.Text = "admin"
        f.txtPwd.Text = "admin"
        f.OK.PerformClick()
        Assert.Equal("nap", Ahera().GetDataTable("select Syscmpno from systeminfo").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub VersionShowsSystemInfoUnlessVersionDataOverridesIt()
        StartLogin()
        Dim v As New frmVersion
        v.Show()
        ' The factory systeminfo values show without a line break, while values from version_data
        ' gain a trailing vbCrLf.
        Assert.Equal("1.0.0", v.PnlVersion.Text)
        Assert.Equal("2010/01/01", v.pnlSysDate.Text)
        Assert.Equal("http://www.example.com", v.LinkLabel1.Text)

        File.WriteAllLines(VersionData, {"2.5.1", "2026/12/01", "http://example.org"})
        v = New frmVersion
        v.Show()
        Assert.Equal("2.5.1" & vbCrLf, v.PnlVersion.Text)
        Assert.Equal("2026/12/01" & vbCrLf, v.pnlSysDate.Text)
        Assert.Equal("http://example.org" & vbCrLf, v.LinkLabel1.Text)
    End Sub

    <Fact>
    Public Sub ScheduleDialogAddsAScheduleByTitle()
        StartLogin()
        Dim s As New frmSchConfig
        s.Show()
        ' An empty title meets exactly one message.
        Assert.Single(Answering(Sub() s.cmdAdd.PerformClick(), DialogResult.OK))

        s.txtTitle.Text = "Night"
        s.cmdAdd.PerformClick()
        ' In a fresh database the first schedule lists as "(1)".
        Assert.Equal("(1)Night", s.lstSchedule.Items(0))
        Assert.Equal("Night", Ahera().GetDataTable("select * from EVENT_WEEKLY").Rows(0)("ew_title"))
    End Sub

    <Fact>
    Public Sub MainWindowMenusOpenVersionAndBackup()
        Login("admin", "admin")
        Dim main As frmMain = MainWindow()

        ' With no answers given, each modal window is cancelled. Each menu must open exactly one
        ' modal window, of the expected form type.
        Assert.IsType(Of frmVersion)(Answering(Sub() main.mnuVersion.PerformClick()).Single())
        Assert.IsType(Of frmBackup)(Answering(Sub() main.mnuBackup.PerformClick()).Single())
    End Sub
End Class
