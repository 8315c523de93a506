Imports System.Net

Public Class frmLogin
    Dim login_prompt1$, login_prompt2$, login_prompt3$

    ''' <summary>
    ''' UBound of the returned array is the process count minus one. With only this copy running it
    ''' is 0, so the result is False; a second copy with the same process name makes it 1, so the
    ''' result is True.
    ''' </summary>
    Public Function PrevInstance() As Boolean
        Dim i As Integer
        i = UBound(Process.GetProcessesByName(Process.GetCurrentProcess.ProcessName))
        If i > 0 Then
            PrevInstance = True
        Else
            PrevInstance = False
        End If
    End Function

    ''' <summary>
    ''' Sets every caption and the three prompt strings through GL, passing a key and English text
    ''' for each. OK_Click and Cancel_Click show login_prompt1 to login_prompt3 in their message
    ''' boxes.
    ''' </summary>
    Private Sub LoadString()
        Me.Text = GL("system_name", "SecurView Pro")
        OK.Text = GL("login_ok", "OK")
        Cancel.Text = GL("login_exit", "Exit")
        Label1.Text = GL("login_title", "Please enter user name and password")
        UsernameLabel.Text = GL("login_username", "User name:")
        PasswordLabel.Text = GL("login_password", "Password:")
        login_prompt1 = GL("login_prompt1", "Error user id or password,please input again!")
        login_prompt2 = GL("login_prompt2", "Do you want to exit the system?")
        login_prompt3 = GL("login_prompt3", "System Login")
        chkAutoLogin.Text = GL("sys_autologin", "Auto login")
    End Sub

    ''' <summary>
    ''' Runs each time the form is activated, not just once. In the two auto-login modes it copies
    ''' the credentials read in frmLogin_Load into the boxes. If APRun is False it submits them at
    ''' once; otherwise it keeps the form hidden and off the taskbar. Exit Sub skips the layout
    ''' code.
    ''' </summary>
    Private Sub frmLogin_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        If AutoRunSys = "AUTO ALL" OrElse AutoRunSys = "AUTO LOGIN" Then
            txtUserID.Text = LoginID
            txtPwd.Text = LoginPwd
            If APRun = False Then
                OK_Click(sender, e)
            Else
                Me.Hide()
                Me.ShowInTaskbar = False
            End If
            Exit Sub
        End If
        If APRun = False Then
            LoadString()
            ' syslang 6 gets a wider user-name label (150 instead of 110), text boxes moved right
            ' to 173 and narrower buttons. Every other language uses the layout that starts at
            ' 143.
            If syslang = 6 Then
                UsernameLabel.Width = 150
                OK.Left = 222
                OK.Width = 67
                Cancel.Left = 295
                Cancel.Width = 67
                txtUserID.Left = 173
                txtUserID.Width = 190
                txtPwd.Left = 173
                txtPwd.Width = 190
            Else
                UsernameLabel.Width = 110
                OK.Left = 143
                OK.Width = 100
                Cancel.Left = 252
                Cancel.Width = 100
                txtUserID.Left = 143
                txtUserID.Width = 210
                txtPwd.Left = 143
                txtPwd.Width = 210
            End If
            Me.ShowInTaskbar = True
            Me.BringToFront()
            txtUserID.Focus()
        Else
            Me.Hide()
            Me.ShowInTaskbar = False
        End If
    End Sub

    Private Sub frmLogin_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim DBSourceFile As String, DBAimFile As String

        ' End stops the whole application before any file or database is touched.
        If PrevInstance() = True Then End

        ' DBNewPath is the per-user folder under My Documents. It is used by every later database
        ' open, including OK_Click.
        DBNewPath = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) + "\SecurView Pro"

        ' The folder is created only in this branch. The EVENT copy below can rely on it, because
        ' either AHERA.mdb already existed there or this branch has just made the folder.
        If My.Computer.FileSystem.FileExists(DBNewPath + "\AHERA.mdb") = False Then
            If My.Computer.FileSystem.DirectoryExists(DBNewPath) = False Then
                My.Computer.FileSystem.CreateDirectory(DBNewPath)
            End If
            DBSourceFile = Application.StartupPath + "\AHERA.mdc"
            DBAimFile = DBNewPath + "\AHERA.mdb"
            My.Computer.FileSystem.CopyFile(DBSourceFile, DBAimFile, True)
        End If

        If My.Computer.FileSystem.FileExists(DBNewPath + "\EVENT.mdb") = False Then
            DBSourceFile = Application.StartupPath + "\EVENT.mdc"
            DBAimFile = DBNewPath + "\EVENT.mdb"
            My.Computer.FileSystem.CopyFile(DBSourceFile, DBAimFile, True)
        End If

        ' Answering No ends the application. Yes backs up both databases, restores them from the
        ' .mdc files and removes DBLog.txt.
        If My.Computer.FileSystem.FileExists(DBNewPath + "\DBLog.txt") Then
            If MsgBox(GL("menu_db_crash", "Database was damaged due to inappropriate shutdown, Click [Yes] will restore to factory default settings, click [No] will close the system."), MsgBoxStyle.YesNo, "Database damage") = MsgBoxResult.No Then End

            If FindProc("nvr stream server pro") = True Then
                Dim p() As Process = Process.GetProcesses
                Dim v As Process
                For Each v In p
                    ' LCase with a Like pattern that has no wildcards is an exact,
                    ' case-insensitive name match. Matching processes are killed before the
                    ' database files are copied and replaced.
                    If LCase(v.ProcessName) Like "nvr stream server pro" Then
                        v.Kill()
                    End If
                Next
            End If

            Dim phyDBBKPath As String, sourceAHERA As String, sourceEvent As String, aimAHERA As String, aimEvent As String
            phyDBBKPath = DBNewPath + "\Backup"

            If My.Computer.FileSystem.DirectoryExists(phyDBBKPath) = False Then
                My.Computer.FileSystem.CreateDirectory(phyDBBKPath)
            End If

            ' The format yields 14 digits, year through second, so each reset writes a new pair of
            ' backup files instead of overwriting older ones.
            aimAHERA = phyDBBKPath + "\Error_AHERA" + Format(Now(), "yyyyMMddHHmmss") + ".mdb"
            aimEvent = phyDBBKPath + "\Error_Event" + Format(Now(), "yyyyMMddHHmmss") + ".mdb"

            sourceAHERA = DBNewPath + "\AHERA.mdb"
            sourceEvent = DBNewPath + "\EVENT.mdb"

            My.Computer.FileSystem.CopyFile(sourceAHERA, aimAHERA, True)
            My.Computer.FileSystem.CopyFile(sourceEvent, aimEvent, True)


            Dim sourceFile As String, sourceFile2 As String
            Dim aimFile1 As String, aimFile2 As String

            aimFile1 = DBNewPath + "\AHERA.mdb"
            aimFile2 = DBNewPath + "\EVENT.mdb"

            sourceFile = Application.StartupPath + "\AHERA.mdc"
            sourceFile2 = Application.StartupPath + "\EVENT.mdc"

            ' The reset copies from a .mdc file only when that file exists. If it is missing, the
            ' current .mdb stays in place.
            If My.Computer.FileSystem.FileExists(sourceFile) Then
                My.Computer.FileSystem.CopyFile(sourceFile, aimFile1, True)
            End If

            If My.Computer.FileSystem.FileExists(sourceFile2) Then
                My.Computer.FileSystem.CopyFile(sourceFile2, aimFile2, True)
            End If

            MsgBox(GL("bk_message17", "Database reset completed."))

            ' The marker is deleted last. If the reset stops partway, DBLog.txt remains and the
            ' damage prompt appears again on the next start.
            My.Computer.FileSystem.DeleteFile(DBNewPath + "\DBLog.txt", Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.DeletePermanently, Microsoft.VisualBasic.FileIO.UICancelOption.DoNothing)
        End If

        Dim db As New AccessDB(DBNewPath + "\AHERA.mdb", "<db-password>")
        Dim dt As DataTable, str, langFile As String, flno As Integer
        str = "select * from systeminfo "
        dt = db.GetDataTable(str)

        ' Only the first systeminfo row is read. "ENG" in syslan selects built-in defaults:
        ' English, a 30-second interval, port "80", nvrver "0" and no auto mode. Any other value
        ' is used as the language index, and the remaining settings come from the row. An empty
        ' table gives the same defaults as "ENG".
        If dt.Rows.Count > 0 Then
            If dt.Rows(0).Item("syslan") = "ENG" Then
                syslang = 0
                syslangtext = "English"
                SwitchInterval = 30
                Httpport = "80"
                nvrver = "0"
                AutoRunSys = ""
            Else
                syslang = dt.Rows(0).Item("syslan")
                syslangtext = dt.Rows(0).Item("sysname")
                flno = dt.Rows(0).Item("sysdno")
                Httpport = dt.Rows(0).Item("systxt")
                nvrver = dt.Rows(0).Item("nvrver")
                AutoRunSys = dt.Rows(0).Item("Syscmpno")
                ' SwitchInterval never falls below 30. For example, sysdno 20 gives 30, and 45
                ' gives 45.
                If flno > 30 Then
                    SwitchInterval = flno
                Else
                    SwitchInterval = 30
                End If
            End If
        Else
            syslang = 0
            syslangtext = "English"
            SwitchInterval = 30
            Httpport = "80"
            nvrver = "0"
            AutoRunSys = ""
        End If

        langFile = Application.StartupPath + "\wds.lng"

        ' A failure to read wds.lng into myDS only shows a message; startup continues.
        Try
            myDS.ReadXml(langFile, XmlReadMode.InferSchema)
        Catch ex As Exception
            MsgBox("Load language definition file error:" + ex.Message)
        End Try

        loginsw = Screen.PrimaryScreen.Bounds.Width
        loginsh = Screen.PrimaryScreen.Bounds.Height

        ' Widths from 1024 to 1439 pick resolution1, and 1440 or more pick resolution2. Screens
        ' narrower than 1024 or shorter than 768 end the application below. So whenever the skin
        ' path is built, resolution has one of these two values.
        If (loginsw >= 1024 And loginsw < 1440) Then
            resolution = "resolution1"
        End If

        If loginsw >= 1440 Then resolution = "resolution2"

        If (loginsh < 768 Or loginsw < 1024) Then
            MsgBox(GL("menu_prompt2", "The best resolution is 1024 x 768, system will close now."))
            End
        End If

        Dim fnc As String

        fnc = Application.StartupPath + "\skin\" + resolution + "\"

        ' If the background image is missing or unreadable, it is ignored and the form keeps its
        ' default background.
        Try
            Me.BackgroundImage = Image.FromFile(fnc + "login_bg.jpg")
        Catch ex As Exception

        End Try

        TotalRecChannel = 32

        ' sqno_index becomes one more than the highest cl_sqno, so a maximum of 41 gives 42. An
        ' empty table returns DBNull and gives 1, and any query error also gives 1.
        Try
            str = "select max(cl_sqno) as sqno_index from CMD_ALST"
            dt = db.GetDataTable(str)

            If IsDBNull(dt.Rows(0).Item("sqno_index")) Then
                sqno_index = 1
            Else
                sqno_index = dt.Rows(0).Item("sqno_index") + 1
            End If
        Catch ex As Exception
            sqno_index = 1
        End Try

        HostName = Dns.GetHostName()

        Dim IPHostEnt As IPHostEntry = Dns.GetHostEntry(HostName)
        Dim ipV4 As IPAddress

        ' HostIP takes the first IPv4 address in the host's list and skips IPv6 entries. If there
        ' is no IPv4 address, HostIP is not assigned here.
        For Each ipV4 In IPHostEnt.AddressList
            If ipV4.AddressFamily = Sockets.AddressFamily.InterNetwork Then
                HostIP = ipV4.ToString()
                Exit For
            End If
        Next

        ' In the auto-login modes, admin's stored password goes into LoginPwd and LoginID, which
        ' frmLogin_Activated copies into the boxes. If there is no admin row, both keep their
        ' earlier values.
        If AutoRunSys = "AUTO ALL" OrElse AutoRunSys = "AUTO LOGIN" Then
            chkAutoLogin.Checked = True
            str = "select * from kc_user where user_id='admin'"
            dt = db.GetDataTable(str)
            If dt.Rows.Count > 0 Then
                LoginPwd = dt.Rows(0).Item("pswd")
                LoginID = "admin"
            End If
        Else
            chkAutoLogin.Checked = False
        End If

        ' Load finishes before the first Activated event, so these flags are cleared before
        ' frmLogin_Activated reads APRun.
        APRun = False
        APReset = False
    End Sub

    Private Sub txtUserID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUserID.KeyDown
        If e.KeyValue = Keys.Enter Then
            txtPwd.Focus()
        End If
    End Sub

    Private Sub txtPwd_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPwd.KeyDown
        ' Pressing Enter in the password box submits the form exactly as the OK button does.
        If e.KeyValue = Keys.Enter Then OK_Click(sender, e)
    End Sub

    Private Sub OK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK.Click
        Dim str As String
        Dim db As New AccessDB(DBNewPath + "\AHERA.mdb", "<db-password>")
        Dim dt As DataTable

        ' Only the exact trimmed name "admin" is checked against kc_user, and it always gets
        ' LoginGroup 1. Every other name is checked against carduser and gets group 1 only when
        ' departmentid is 1. Quotes in the password are doubled before it goes into the query.
        If Trim(txtUserID.Text) = "admin" Then
            str = "select * from kc_user where user_id='" + Trim(txtUserID.Text) + "' and pswd='" + Replace(Trim(txtPwd.Text), "'", "''") + "'"
            dt = db.GetDataTable(str)
            ' On a failed match the password is cleared and focus returns to the user name. Exit
            ' Sub also skips the Syscmpno update at the end.
            If dt.Rows.Count = 0 Then
                MsgBox(login_prompt1, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, login_prompt3)
                txtUserID.Focus()
                txtPwd.Text = ""
                Exit Sub
            End If
            LoginName = dt.Rows(0).Item("User_Nm")
            LoginPwd = dt.Rows(0).Item("pswd")
            LoginSplit = dt.Rows(0).Item("ln_udefine")
            LoginID = Trim(txtUserID.Text)
            LoginGroup = 1
            txtUserID.Text = ""
            txtPwd.Text = ""

            ' The login form is hidden, not closed, so it stays alive while frmMain runs.
            Dim frm As New frmMain
            Me.Hide()
            NowFun = "Login"
            SaveSystemLog("Login")
            frm.Show()
        Else
            str = "select Userid,UserName,Password,Userno,departmentid,ln_udefine from carduser where Userid='" + Replace(Trim(txtUserID.Text), "'", "''") + "' and Password='" + Replace(Trim(txtPwd.Text), "'", "''") + "'"
            dt = db.GetDataTable(str)
            If dt.Rows.Count = 0 Then
                MsgBox(login_prompt1, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, login_prompt3)
                txtUserID.Focus()
                txtPwd.Text = ""
                Exit Sub
            End If
            LoginName = dt.Rows(0).Item("UserName")
            LoginPwd = dt.Rows(0).Item("Password")
            LoginUserno = dt.Rows(0).Item("Userno")
            LoginSplit = dt.Rows(0).Item("ln_udefine")
            If dt.Rows(0).Item("departmentid") = 1 Then
                LoginGroup = 1
            Else
                LoginGroup = 0
            End If
            LoginID = Trim(txtUserID.Text)
            txtUserID.Text = ""
            txtPwd.Text = ""

            Dim frm2 As New frmMain
            Me.Hide()
            SaveSystemLog("Login")
            frm2.Show()
        End If

        ' Syscmpno is rewritten after every successful login. With the box checked, "AUTO RUN" or
        ' "AUTO ALL" becomes "AUTO ALL", and anything else becomes "AUTO LOGIN". With it
        ' unchecked, only "AUTO RUN" is kept; every other value, including "AUTO ALL", becomes
        ' "nap".
        str = "update systeminfo set "

        If chkAutoLogin.Checked = True Then
            If AutoRunSys = "AUTO RUN" OrElse AutoRunSys = "AUTO ALL" Then
                str = str + "Syscmpno='AUTO ALL'"
                AutoRunSys = "AUTO ALL"
            Else
                str = str + "Syscmpno='AUTO LOGIN'"
                AutoRunSys = "AUTO LOGIN"
            End If
        Else
            If AutoRunSys = "AUTO RUN" Then
                str = str + "Syscmpno='AUTO RUN'"
                AutoRunSys = "AUTO RUN"
            Else
                AutoRunSys = "nap"
                str = str + "Syscmpno='nap'"
            End If
        End If

        db.Execute(str)
    End Sub

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        ' A Close entry is logged only if someone has logged in. If the named process is running,
        ' SendMSG(10, 10) is sent; a False result brings one more attempt after a one-second
        ' Sleep. The application ends on every Yes path.
        If MsgBox(login_prompt2, MsgBoxStyle.YesNo, login_prompt3) = MsgBoxResult.Yes Then
            If LoginID <> "" Then SaveSystemLog("Close")
            Dim retVal As Boolean
            If FindProc("nvr stream server pro") = True Then
                retVal = SendMSG(10, 10)
                If retVal = False Then
                    Sleep(1000)
                    retVal = SendMSG(10, 10)
                    End
                Else
                    End
                End If
            Else
                End
            End If
        End If
    End Sub
End Class
