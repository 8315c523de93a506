''' <summary>
''' Main window, opened by frmLogin after a login. Its menus open the other screens; closing it
''' ends the program, since frmLogin stays hidden as the main form.
''' </summary>
Public Class frmMain

    Private Sub LoadString()
        Me.Text = GL("system_name", "SecurView Pro")
        mnuSystem.Text = GL("menu_system", "System")
        mnuVersion.Text = GL("menu_system_version", "Version")
        mnuBackup.Text = GL("menu_system_backup", "Backup")
        mnuExit.Text = GL("login_exit", "Exit")
        mnuDevice.Text = GL("menu_device", "Device")
        mnuDeviceSetting.Text = GL("menu_device_setting", "Device Setting")
        mnuLive.Text = GL("emap_live", "Live Monitor")
    End Sub

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadString()
        ' Fills the camera list once at startup, so the Live Monitor submenu has items before it
        ' is first opened.
        LoadCameraMenu()
    End Sub

    ''' <summary>
    ''' One Live Monitor item per camera, rebuilt each time the menu opens so that cameras added
    ''' in Device Setting show at once.
    ''' </summary>
    Private Sub LoadCameraMenu()
        Dim db As New AccessDB(DBNewPath & "\AHERA.mdb", "<db-password>")
        ' Rows come back sorted by camerainfo.nvrcam, so the menu items appear in that order
        ' rather than by name or id.
        Dim dt As DataTable = db.GetDataTable("select * from vDeviceCamera order by camerainfo.nvrcam")
        Dim item As ToolStripMenuItem
        ' Clearing first keeps each rebuild from stacking duplicate items; if the query returns no
        ' rows, the submenu is simply left empty.
        mnuLive.DropDownItems.Clear()
        For Each r As DataRow In dt.Rows
            item = New ToolStripMenuItem(r.Item("cameraname").ToString)
            ' The camera id is kept as text in Tag, which is the only link mnuCamera_Click has
            ' from a clicked item back to its camera.
            item.Tag = r.Item("cameraid").ToString
            ' Every item shares one Click handler, which tells the cameras apart through the
            ' sender's Tag.
            AddHandler item.Click, AddressOf mnuCamera_Click
            mnuLive.DropDownItems.Add(item)
        Next
    End Sub

    Private Sub mnuLive_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuLive.DropDownOpening
        LoadCameraMenu()
    End Sub

    Private Sub mnuCamera_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The id goes into ShowCameraID before frmMapView is created, so the value is already set
        ' when that dialog opens.
        ShowCameraID = CType(sender, ToolStripMenuItem).Tag
        Dim frm As New frmMapView
        frm.ShowDialog(Me)
    End Sub

    Private Sub mnuVersion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuVersion.Click
        Dim frm As New frmVersion
        frm.ShowDialog(Me)
    End Sub

    Private Sub mnuBackup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBackup.Click
        Dim frm As New frmBackup
        frm.ShowDialog(Me)
    End Sub

    Private Sub mnuDeviceSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDeviceSetting.Click
        Dim frm As New frmDevice
        frm.ShowDialog(Me)
    End Sub

    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        ' Closing raises FormClosed, so the Exit menu item goes through the same logging and
        ' shutdown as closing the window.
        Me.Close()
    End Sub

    Private Sub frmMain_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The close is logged before Application.Exit ends the program.
        SaveSystemLog("Close")
        Application.Exit()
    End Sub
End Class
