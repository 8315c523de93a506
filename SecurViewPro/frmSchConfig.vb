''' <summary>
''' Schedule dialog of frmDevice's Add Schedule link: lists the EVENT_WEEKLY schedules and adds one
''' by its title. frmDevice reloads its schedule lists after the dialog closes.
''' </summary>
Public Class frmSchConfig

    Private Sub LoadString()
        Me.Text = GL("sch_title", "Schedule")
        labTitle.Text = GL("sch_name", "Title") & ":"
        cmdAdd.Text = GL("sch_add", "Add")
        cmdClose.Text = GL("close_window", "Close Window")
    End Sub

    ''' <summary>
    ''' Rebuilds the list from scratch on each call. The shown number is the row's position in
    ''' ew_sqno order, not the stored ew_sqno, so rows with ew_sqno 5 and 9 show as "(1)" and "(2)".
    ''' </summary>
    Private Sub LoadSchedule()
        Dim db As New AccessDB(DBNewPath & "\AHERA.mdb", "<db-password>")
        Dim dt As DataTable = db.GetDataTable("select * from EVENT_WEEKLY order by ew_sqno")
        lstSchedule.Items.Clear()
        For xi As Integer = 0 To dt.Rows.Count - 1
            lstSchedule.Items.Add("(" & xi + 1 & ")" & dt.Rows(xi).Item("ew_title"))
        Next
    End Sub

    Private Sub frmSchConfig_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadString()
        LoadSchedule()
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        ' A blank or spaces-only title gets a message and inserts nothing. Duplicate titles are
        ' not checked, so adding "Night" twice stores two rows.
        If Trim(txtTitle.Text) = "" Then
            MsgBox(GL("sch_msg1", "Please enter the schedule title!"))
            Exit Sub
        End If
        Dim db As New AccessDB(DBNewPath & "\AHERA.mdb", "<db-password>")
        ' The trimmed title goes in as a parameter, not spliced into the SQL, so quotes in it are
        ' stored as typed.
        db.Execute("insert into EVENT_WEEKLY(ew_title) values(?)", Trim(txtTitle.Text))
        ' The box is cleared before the reload, so the next Add starts empty. The new row then
        ' appears at its ew_sqno position.
        txtTitle.Text = ""
        LoadSchedule()
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
End Class
