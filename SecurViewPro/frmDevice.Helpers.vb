' Holds helper routines of the device-setting form: interface text, the device list columns, HTTP
' commands to a camera, a wait loop, a lookup of live recording state and queuing of recording
' commands. On load the form resets its stream and trigger counters and fills its text. It reads
' enabled brands and weekly schedules from AHERA.mdb into parallel arrays and combo boxes, builds
' the list columns and then runs the camera search handler. Camera commands read the IP, web port
' and account from the form's text boxes, so those boxes must be filled before CGI_SET or
' PTZAction send anything. Closing the form stops the preview controls and clears their view
' flags.
Partial Public Class frmDevice
    Inherits System.Windows.Forms.Form

#Region "local variable"

#End Region

#Region "private function"
    ''' <summary>
    ''' Reads el_rec of the type-1 Event_Live row for one channel from EVENT.mdb and turns it into
    ''' display text. Only the first matching row is used, and when no row matches, the no-record
    ''' text set before the query is returned.
    ''' </summary>
    Private Function GetEvent_Live_Rec(ByVal ch_id As Integer) As String
        'if system no event use icon color to tell user recordtype is continuely or not
        Dim stype As String
        Dim sql As String
        stype = GL("rec_message1", "No Record")
        Dim db2 As New AccessDB(DBNewPath & "\EVENT.mdb", "YOUR_DB_PASSWORD")
        sql = "select el_rec from Event_Live where el_type=1 and el_ch_id=" & ch_id
        Dim dt As DataTable = db2.GetDataTable(sql)
        If dt.Rows.Count > 0 Then
            ' Note the mapping: 0 gives the recording text, while 1 and any other value give the
            ' no-record text.
            Select Case dt.Rows(0).Item("el_rec")
                Case 1
                    stype = GL("rec_message1", "No Record")
                Case 0
                    stype = GL("rec_message2", "Recording")
                Case Else
                    stype = GL("rec_message1", "No Record")
            End Select
        End If

        Return stype
    End Function

    ''' <summary>
    ''' Sets the caption, breadcrumb, buttons, labels and radio buttons from GL with a key and an
    ''' English default. The stream type names and labMode's caption are fixed English strings.
    ''' </summary>
    Private Sub LoadString()
        Me.Text = GL("menu_device_setting", "Device Setting")

        Label125.Text = GL("menu_device", "Device") & " > " & GL("menu_device_setting", "Device Setting")

        GroupBox27.Text = GL("device_list", "Device List")
        cmdStartRec.Text = GL("rec_all", "Set All Recording")
        cmdStopRec.Text = GL("rec_none", "Stop All Recording")
        cmdNewDevice.Text = GL("device_new", "New")
        cmdModifyDevice.Text = GL("device_modify", "Modify")
        cmdRemoveDevice.Text = GL("device_remove", "Remove")
        cmdRefresh.Text = GL("cs_refresh", "Refresh")

        Device.Text = GL("device_setting", "Setting")
        labMode.Text = "New Camera"
        cmdSearchDevice.Text = GL("device_search", "Device Search")
        Button1.Text = GL("set_motion", "Set Motion")
        Label131.Text = GL("device_model", "Model") & ":"
        Label130.Text = GL("camera_name", "Camera Name") & ":"
        Label129.Text = GL("device_ip", "IP Address") & ":"
        Label133.Text = GL("camera_webport", "Web Port") & ":"
        Label134.Text = GL("device_account", "Account") & ":"
        Label135.Text = GL("device_pwd", "Password") & ":"

        Label136.Text = GL("stream_type", "Stream Type") & ":"
        RBStreamType.Text = "MPEG4"
        RBStreamType1.Text = "MJPEG"
        RBStreamType2.Text = "H.264"

        Label137.Text = GL("device_record", "Record") & ":"
        RBRecord.Text = GL("device_rec_no", "No")
        RBRecord1.Text = GL("device_rec_yes", "Yes")

        RBRecordType0.Text = GL("device_rec_type0", "Continuously")
        RBRecordType1.Text = GL("device_rec_type1", "Schedule")
        RBRecordType2.Text = GL("device_rec_type2", "Motion")
        RBRecordType3.Text = GL("device_rec_type3", "Digital Input")
        RBRecordType4.Text = GL("device_rec_type4", "Motion by Schedule")

        cmdSaveDevice.Text = GL("device_save", "Save")
        cmdCancelDevice.Text = GL("device_cancel", "Cancel")
        cmdBack.Text = GL("back_list", "Back List")

        GroupBox9.Text = GL("preview_window", "Preview Window")
        cmdPreview.Text = GL("device_preview", "Preview")
        cmdDisconnect.Text = GL("device_disconnect", "Disconnect")

        Label98.Text = GL("device_resolution", "Resolution") & ":"
        Label99.Text = GL("device_quality", "Quality") & ":"
        Label91.Text = GL("device_frame", "Frame Rate") & ":"
        cmdApply.Text = GL("device_apply", "Apply to Device")

        Add_Sch.Text = GL("sch_new_link", "Add Schedule")
    End Sub
    Private Sub CGI_SET(ByVal act As String)
        Dim s As String
        Dim swebport As String
        Dim Add As String
        Dim user As String
        Dim pwd As String

        ' Nothing is sent when the IP or account box is blank after trimming. An empty password is
        ' still sent, and an empty web port leaves a bare colon after the host.
        If Trim(txtIPAddress.Text) = "" Or (Trim(txtConnectAct.Text) = "") Then
            Exit Sub
        End If

        s = Trim(txtIPAddress.Text)
        swebport = Trim(txtWebport.Text)
        user = Trim(txtConnectAct.Text)
        pwd = Trim(txtConnectPwd.Text)

        Add = "http://" & s & ":" & swebport & act
        Common.GetWebPage(Add, user, pwd, "")

    End Sub
    ''' <summary>
    ''' Uses the same guard and address building as CGI_SET, but with the fixed path
    ''' /admin/ptctl.cgi and act inserted as it is as the move value. For example, act "left" gives
    ''' .../admin/ptctl.cgi?move=left.
    ''' </summary>
    Private Sub PTZAction(ByVal act As String)
        Dim s As String
        Dim swebport As String
        Dim Add As String
        Dim user As String
        Dim pwd As String

        If Trim(txtIPAddress.Text) = "" Or (Trim(txtConnectAct.Text) = "") Then
            Exit Sub
        End If

        s = Trim(txtIPAddress.Text)
        swebport = Trim(txtWebport.Text)
        user = Trim(txtConnectAct.Text)
        pwd = Trim(txtConnectPwd.Text)

        Add = "http://" & s & ":" & swebport & "/admin/ptctl.cgi?move=" & act
        Common.GetWebPage(Add, user, pwd, "")

    End Sub

    ''' <summary>
    ''' Waits without freezing the form by spinning on DoEvents until WaitSec exceeds n. The loop
    ''' ends only when code run during DoEvents, such as a Timer2 tick, raises WaitSec. With n = 2
    ''' the loop exits once WaitSec reaches 3.
    ''' </summary>
    Private Sub MySleep(ByVal n As Integer)
        WaitSec = 0
        Timer2.Enabled = True
        While WaitSec <= n
            Application.DoEvents()
        End While
        Timer2.Enabled = False
    End Sub

#End Region

#Region "public function"
    ''' <summary>
    ''' Queues one recording command for the recorder server as a row in CMD_REC, then notifies it
    ''' through SendMSG. The notice is retried once. After a second failure, or an error in the
    ''' insert or the notice, the Cancel, Back and Save buttons are enabled again and a message is
    ''' shown.
    ''' </summary>
    Public Sub INS_CMD_REC(ByVal act As Integer, ByVal cameraid As String, ByVal nvrcam As Integer, ByVal deviceip As String, ByVal webport As String, ByVal Account As String, ByVal passwd As String, ByVal cameraname As String, ByVal fun As String, ByVal s1 As Integer, ByVal s2 As Integer, ByVal s3 As Integer)
        Dim t As Integer
        Dim db2 As New AccessDB(DBNewPath & "\AHERA.mdb", "YOUR_DB_PASSWORD")
        t = Getsqno()

        Dim sql As String
        ' The 19 column names here and the 19 values appended below must stay in the same order.
        sql = "INSERT INTO CMD_REC(cr_cl_sqno,cr_cameraid,cr_nvrcam,cr_rec_type,cr_rec_path,cr_ip,cr_wport,cr_tport,cr_acc,cr_pwd,cr_crt_date,cr_crt_su,cr_upd_date,cr_upd_su,cr_txt1,cr_txt2,cr_sensitivity1,cr_sensitivity2,cr_sensitivity3) VALUES("
        sql = sql & t
        ' cameraid is a String but is written without quotes, so it must hold a numeric value.
        sql = sql & "," & cameraid
        sql = sql & "," & nvrcam
        sql = sql & "," & act
        ' Each text value has its single quotes doubled so it stays inside its SQL string literal;
        ' a'b becomes a''b.
        sql = sql & ",'" & Replace(RecordPath, "'", "''") & "'"
        sql = sql & ",'" & Replace(deviceip, "'", "''") & "'"
        sql = sql & ",'" & Replace(webport, "'", "''") & "'"
        sql = sql & ",''"  'cr_tport
        sql = sql & ",'" & Replace(Account, "'", "''") & "'"
        sql = sql & ",'" & Replace(passwd, "'", "''") & "'"
        ' Creation and update dates both take the current time in the local culture's text format,
        ' and both user fields are 0.
        sql = sql & ",'" & Now.ToString & "'"
        sql = sql & "," & 0 & "" 'cr_crt_su
        sql = sql & ",'" & Now.ToString & "'"
        sql = sql & "," & 0 & "" 'cr_upd_su
        ' cameraname fills cr_txt1 and fun fills cr_txt2. s1 to s3 fill the three sensitivity
        ' columns and close the VALUES list.
        sql = sql & ",'" & Replace(cameraname, "'", "''") & "','" & Replace(fun, "'", "''") & "'," & s1 & "," & s2 & "," & s3 & ")"

        ' An exception from the insert or the notice is reported, and the three buttons are
        ' enabled again as after a failed notice.
        Try
            db2.Execute(sql)
            ' The notice is sent only after the row is written, so the row stays in CMD_REC even
            ' if both notices fail. The retry follows Sleep(2000).
            If SendMSG(nvrcam, 20) = False Then
                Sleep(2000)
                If SendMSG(nvrcam, 20) = False Then
                    ' On success this method leaves these buttons as they are.
                    cmdCancelDevice.Enabled = True
                    cmdBack.Enabled = True
                    cmdSaveDevice.Enabled = True
                    MsgBox(GL("nvr_msg1", "NVR server is busy,please do the operation later!"))
                End If
            End If

        Catch e As Exception
            cmdCancelDevice.Enabled = True
            cmdBack.Enabled = True
            cmdSaveDevice.Enabled = True
            MsgBox(e.Message)
        End Try
    End Sub

#End Region

#Region "DeviceList"
    ''' <summary>
    ''' Clears the list view's items and columns, so calling this again does not duplicate columns,
    ''' and then adds 15 columns in details view. Cameraid, Account, Passwd, Deviceid, dno and
    ''' StreamType are added with width 0. Reading subitems by index depends on this order: Cameraid
    ''' is index 7, RecordType is 12 and the visible stream type is 14.
    ''' </summary>
    Private Sub InitDeviceList()
        DeviceCamera.Clear()
        DeviceCamera.View = View.Details
        DeviceCamera.Columns.Add(GL("devicelist_col1", "Camera Name"), 120, HorizontalAlignment.Center)
        DeviceCamera.Columns.Add(GL("devicelist_col2", "Camera IP"), 120, HorizontalAlignment.Left)
        DeviceCamera.Columns.Add(GL("devicelist_col3", "Port"), 50, HorizontalAlignment.Left)
        DeviceCamera.Columns.Add(GL("devicelist_col4", "Channel"), 60, HorizontalAlignment.Center)
        DeviceCamera.Columns.Add(GL("devicelist_col5", "Brand Name"), 90, HorizontalAlignment.Center)
        DeviceCamera.Columns.Add(GL("devicelist_col6", "Model Name"), 130, HorizontalAlignment.Center)
        DeviceCamera.Columns.Add(GL("devicelist_col7", "Status"), 80, HorizontalAlignment.Center)
        DeviceCamera.Columns.Add("Cameraid", 0, HorizontalAlignment.Center)
        DeviceCamera.Columns.Add("Account", 0, HorizontalAlignment.Center)
        DeviceCamera.Columns.Add("Passwd", 0, HorizontalAlignment.Center)
        DeviceCamera.Columns.Add("Deviceid", 0, HorizontalAlignment.Center)
        DeviceCamera.Columns.Add("dno", 0, HorizontalAlignment.Center)
        DeviceCamera.Columns.Add(GL("devicelist_col8", "RecordType"), 140, HorizontalAlignment.Center)
        DeviceCamera.Columns.Add("StreamType", 0, HorizontalAlignment.Center)
        DeviceCamera.Columns.Add(GL("stream_type", "Stream Type"), 90, HorizontalAlignment.Center)

        MyAutoFitListView(DeviceCamera)
    End Sub

#End Region

#Region "Form Event"

    ''' <summary>
    ''' Stops the preview player and the four dd controls, hides them and sets the five view flags
    ''' back to 0, the same values frmDevice_Load gives them.
    ''' </summary>
    Private Sub frmDevice_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'stop live
        AxUltraCamX2.StopVideo()
        AxUltraCamX2.Visible = False
        ViewOCX_Flag1 = 0

        dd1.StopLiveStreamIn(1)
        dd1.Visible = False
        ViewOCX_Flag2 = 0

        dd2.StopLiveStreamIn(1)
        dd2.Visible = False
        ViewOCX_Flag3 = 0

        dd3.StopLiveStreamIn(1)
        dd3.Visible = False
        ViewOCX_Flag4 = 0

        dd4.StopLiveStreamIn(1)
        dd4.Visible = False
        ViewOCX_Flag5 = 0
    End Sub

    Private Sub frmDevice_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        ' Counters for triggers, stream modes and motion detection start at 0, and
        ' DeviceChangeMode starts empty, each time the form loads.
        nTriggerOut = 0
        nTriggerIn = 0
        nStreamMode = 0
        m_nH264 = 0
        m_nMPEG4 = 0
        m_nMJPEG = 0
        nMotionDetect = 0
        DeviceChangeMode = ""
        LoadString()

        ' When syslang is 6, Add_Sch is placed at 162 pixels instead of 201.
        If syslang = 6 Then
            Add_Sch.Left = 162
        Else
            Add_Sch.Left = 201
        End If


        DeviceList.Left = 12
        DeviceList.Top = 9
        DeviceList.Width = 860
        DeviceList.Height = 600

        Dim db As New AccessDB(DBNewPath & "\AHERA.mdb", "YOUR_DB_PASSWORD")
        Dim sql As String
        sql = "select * from DEVICEBRAND where db_status='2' order by db_title"
        Dim brands As DataTable = db.GetDataTable(sql)

        ' dev_BrandName and dev_BrandNo are parallel arrays: index i holds the title and sqno of
        ' the same brand row, sorted by title. With no brand rows, ReDim to -1 gives empty arrays
        ' and the loop does not run.
        ReDim dev_BrandName(brands.Rows.Count - 1)
        ReDim dev_BrandNo(brands.Rows.Count - 1)
        For i = 0 To brands.Rows.Count - 1
            dev_BrandName(i) = brands.Rows(i).Item("db_title")
            dev_BrandNo(i) = brands.Rows(i).Item("db_sqno")
        Next

        cboResolution.Items.Add("VGA")
        cboResolution.Items.Add("QVGA")
        cboResolution.Items.Add("QQVGA")
        cboResolution.Items.Add("SXGA")

        cboQuality.Items.Add(GL("dv_quality_1", "Lowest"))
        cboQuality.Items.Add(GL("dv_quality_2", "Low"))
        cboQuality.Items.Add(GL("dv_quality_3", "Normal"))
        cboQuality.Items.Add(GL("dv_quality_4", "High"))
        cboQuality.Items.Add(GL("dv_quality_5", "Highest"))

        ' Frame rate choices are 1 to 25, then 30 and "auto", 27 items in all.
        For i = 1 To 25
            cboRate.Items.Add(i)
        Next
        cboRate.Items.Add(30)
        cboRate.Items.Add("auto")

        'log system message
        PreFun = NowFun
        NowFun = "Device Setting"
        SaveSystemLog(NowFun)

        ' Columns are built before the camera search handler is called directly with this event's
        ' sender and arguments.
        InitDeviceList()
        cmdSearchCamera_Click(sender, e)

        Dim xdb As New AccessDB(DBNewPath & "\AHERA.mdb", "YOUR_DB_PASSWORD")
        Dim z As Integer
        Dim xsql As String
        xsql = "select * from EVENT_WEEKLY order by ew_sqno"
        Dim schedules As DataTable = xdb.GetDataTable(xsql)
        ' Both combo boxes show entries as "(1)Title", "(2)Title" and so on. sch_sqno(z) holds the
        ' ew_sqno of the entry at combo index z, so a selected index maps to its schedule number.
        ReDim sch_sqno(schedules.Rows.Count - 1)
        cboSchedule.Items.Clear()
        cboSchedule2.Items.Clear()
        For z = 0 To schedules.Rows.Count - 1
            cboSchedule.Items.Add("(" & z + 1 & ")" & schedules.Rows(z).Item("ew_title"))
            cboSchedule2.Items.Add("(" & z + 1 & ")" & schedules.Rows(z).Item("ew_title"))
            sch_sqno(z) = schedules.Rows(z).Item("ew_sqno")
        Next

        ' The preview control is sized to 320 by 240, and all five view flags start at 0.
        AxUltraCamX2.Width = 320
        AxUltraCamX2.Height = 240
        ViewOCX_Flag1 = 0
        ViewOCX_Flag2 = 0
        ViewOCX_Flag3 = 0
        ViewOCX_Flag4 = 0
        ViewOCX_Flag5 = 0
    End Sub

#End Region

End Class
