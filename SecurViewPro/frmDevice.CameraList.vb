' Lists the cameras stored in the Access database, opens a settings panel to add or modify a
' camera, removes a camera along with its related rows, and opens the camera search dialog.
' cmdSearchCamera_Click fills the DeviceCamera list view in a fixed column order. The modify and
' remove handlers read values back by sub-item index: 0 name, 1 IP, 2 web port, 3 channel, 5
' model, 7 camera id, 8 account, 9 password, 10 device id, 11 dno, 12 record type label, 13 raw
' cam_format. Changing that column order in one place breaks the other handlers. The new and
' modify handlers both set DeviceMode and reset the trigger, stream and motion flags before
' showing DeviceSetting in place of DeviceList.
#Region "Import"
Imports System
Imports System.io
Imports System.Runtime.InteropServices
Imports System.Data
Imports System.data.OleDb
Imports System.Net.Sockets
Imports Microsoft.VisualBasic
#End Region

Partial Public Class frmDevice
    Inherits System.Windows.Forms.Form

#Region "Event"
#Region "Device Page"
#Region "Device Setting"

#Region "Camera Information"
    ''' <summary>
    ''' Rebuilds the camera list from scratch on each click. Clear removes both the columns and the
    ''' items. Because the list starts empty, item i always matches row i of the query result.
    ''' </summary>
    Private Sub cmdSearchCamera_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearchCamera.Click


        'Open Access database
        Dim nvrDB As New AccessDB(DBNewPath & "\" & "AHERA.mdb", "<db-password>")
        Dim sqlStr As String
        Dim cameras As DataTable
        Dim i As Integer
        Dim recStatus As String

        ' Only camera rows linked to a device id above zero are listed, ordered by channel number.
        sqlStr = "select * from vDeviceCamera where camerainfo.deviceid>0 "

        sqlStr = sqlStr & " order by camerainfo.nvrcam"

        cameras = nvrDB.GetDataTable(sqlStr)


        'Add ListView Header
        DeviceCamera.Clear() 'clear all Header Text
        DeviceCamera.View = View.Details

        DeviceCamera.Columns.Add(GL("devicelist_col1", "Camera Name"), 120, HorizontalAlignment.Center)
        DeviceCamera.Columns.Add(GL("devicelist_col2", "Camera IP"), 120, HorizontalAlignment.Left)
        DeviceCamera.Columns.Add(GL("devicelist_col3", "HTTP"), 50, HorizontalAlignment.Left)
        DeviceCamera.Columns.Add(GL("devicelist_col4", "Channel"), 60, HorizontalAlignment.Center)
        DeviceCamera.Columns.Add(GL("devicelist_col5", "Brand Name"), 90, HorizontalAlignment.Center)
        DeviceCamera.Columns.Add(GL("devicelist_col6", "Model Name"), 130, HorizontalAlignment.Center)
        ' Columns with width 0 are hidden but still hold values. Status and the id, account,
        ' password, dno and raw stream type columns are kept here so the modify and remove
        ' handlers can read them without another query.
        DeviceCamera.Columns.Add(GL("devicelist_col7", "Status"), 0, HorizontalAlignment.Center)

        DeviceCamera.Columns.Add("Cameraid", 0, HorizontalAlignment.Center)
        DeviceCamera.Columns.Add("Account", 0, HorizontalAlignment.Center)
        DeviceCamera.Columns.Add("Passwd", 0, HorizontalAlignment.Center)
        DeviceCamera.Columns.Add("Deviceid", 0, HorizontalAlignment.Center)
        DeviceCamera.Columns.Add("dno", 0, HorizontalAlignment.Center)
        DeviceCamera.Columns.Add(GL("devicelist_col8", "RecordType"), 140, HorizontalAlignment.Center)
        DeviceCamera.Columns.Add("StreamType", 0, HorizontalAlignment.Center)
        DeviceCamera.Columns.Add(GL("stream_type", "Stream Type"), 90, HorizontalAlignment.Center)

        'Add ListView Item
        For i = 0 To cameras.Rows.Count - 1

            With DeviceCamera
                ' Items.Add appends the row text as sub-item 0. The following SubItems.Add calls
                ' must stay in this order, because other handlers read them by position.
                .Items.Add(cameras.Rows(i)("DeviceName"))
                .Items.Item(i).SubItems.Add(cameras.Rows(i)("Deviceip"))
                .Items.Item(i).SubItems.Add(cameras.Rows(i)("Webport"))
                .Items.Item(i).SubItems.Add(cameras.Rows(i)("camerainfo.nvrcam"))
                ' The "Brand Name" column receives db_title and the "Model Name" column receives
                ' camerainfo.remark. The modify handler reads sub-item 5 back as the model name.
                .Items.Item(i).SubItems.Add(cameras.Rows(i)("db_title"))
                .Items.Item(i).SubItems.Add(cameras.Rows(i)("camerainfo.remark"))

                ' The status text comes from GetEvent_Live_Rec for this camera's channel and fills
                ' the hidden Status column.
                recStatus = GetEvent_Live_Rec(cameras.Rows(i)("camerainfo.nvrcam"))
                .Items.Item(i).SubItems.Add(recStatus)

                .Items.Item(i).SubItems.Add(cameras.Rows(i)("Cameraid"))
                .Items.Item(i).SubItems.Add(cameras.Rows(i)("Account"))
                .Items.Item(i).SubItems.Add(cameras.Rows(i)("Passwd"))
                .Items.Item(i).SubItems.Add(cameras.Rows(i)("Camerainfo.Deviceid"))
                .Items.Item(i).SubItems.Add(cameras.Rows(i)("dno"))
                ' Every branch of the Select below assigns rsType, so this initial value is never
                ' shown.
                Dim rsType As String = GL("rec_type1", "No Record")
                Dim recordType As String
                ' A null rec_type is treated as "0", so the camera shows the "No Record" label.
                If IsDBNull(cameras.Rows(i)("rec_type")) Then
                    recordType = "0"
                Else
                    recordType = cameras.Rows(i)("rec_type")
                End If

                ' Maps the stored code to a localized label. For example, rec_type "4" becomes the
                ' rec_type4 text, "Schedule", and any code outside 0 to 5 shows as "No Record".
                ' cmdModifyDevice_Click matches this label using the same GL keys, so both lists
                ' must stay in step.
                Select Case recordType
                    Case "0"
                        rsType = GL("rec_type0", "No Record")
                    Case "1"
                        rsType = GL("rec_type1", "Continuously")
                    Case "2"
                        rsType = GL("rec_type2", "Motion")
                    Case "3"
                        rsType = GL("rec_type3", "Digital Input")
                    Case "4"
                        rsType = GL("rec_type4", "Schedule")
                    Case "5"
                        rsType = GL("rec_type5", "Motion by Schedule")
                    Case Else
                        rsType = GL("rec_type0", "No Record")
                End Select
                .Items.Item(i).SubItems.Add(rsType)

                ' Sub-item 13 keeps the raw cam_format number for the modify handler's stream
                ' radio buttons. Sub-item 14 holds its display name.
                .Items.Item(i).SubItems.Add(cameras.Rows(i)("cam_format"))
                Dim streamTypeStr As String
                Dim camFormat = cameras.Rows(i)("cam_format")
                ' For example, cam_format 2 displays "H.264". Any value other than 0, 1 or 2, such
                ' as 7, displays as "MPEG4", the same as 0.
                Select Case camFormat
                    Case 0
                        streamTypeStr = "MPEG4"
                    Case 1
                        streamTypeStr = "MJPEG"
                    Case 2
                        streamTypeStr = "H.264"
                    Case Else
                        streamTypeStr = "MPEG4"
                End Select
                .Items.Item(i).SubItems.Add(streamTypeStr)
            End With

        Next i

        'Auto adjust the column width
        MyAutoFitListView(DeviceCamera)

    End Sub

#End Region

#Region "Add, Modify or Remove Camera Information"
    ''' <summary>
    ''' Opens the settings panel with defaults for a new camera, unless the list already holds
    ''' TotalRecChannel cameras.
    ''' </summary>
    Private Sub cmdNewDevice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNewDevice.Click

        If DeviceCamera.Items.Count = TotalRecChannel Then
            MsgBox(GL("dv_msg41", "The system can only manage up to ") & TotalRecChannel & GL("dv_msg42", " network cameras."))
            Exit Sub
        End If

        ' DeviceMode records whether the settings panel was opened to add a camera or to modify
        ' one.
        DeviceMode = "New"
        titleDeviceSet.Text = GL("menu_device", "Device") & " > " & GL("new_camera", "New Camera")
        labMode.Text = GL("new_camera", "New Camera")
        ' Clears the capability flags left over from a previous camera. With them at zero, the
        ' motion, digital input and motion schedule options below stay disabled in new mode.
        nTriggerOut = 0
        nTriggerIn = 0

        nStreamMode = 0
        m_nH264 = 0
        m_nMPEG4 = 0
        m_nMJPEG = 0

        nMotionDetect = 0 'no motion dection
        cboModel.Enabled = True
        cmdPreview.Enabled = True
        cmdSearchDevice.Enabled = True
        cmdDisconnect.Enabled = True
        cmdCancelDevice.Enabled = True
        cmdBack.Enabled = True
        Button1.Enabled = False
        cmdSaveDevice.Enabled = True
        txtCameraTitle.Enabled = True
        txtIPAddress.Enabled = True
        txtWebport.Enabled = True
        txtConnectAct.Enabled = True
        txtConnectPwd.Enabled = True
        RBStreamType.Enabled = True
        RBStreamType1.Enabled = True
        RBStreamType2.Enabled = True

        RBRecord.Enabled = True
        RBRecord1.Enabled = True
        RBRecordType0.Enabled = True
        RBRecordType1.Enabled = True


        Add_Sch.Enabled = True
        cboSchedule.Enabled = True

        RBRecordType2.Enabled = False
        RBRecordType4.Enabled = False
        RBRecordType3.Enabled = False
        cboSchedule2.Enabled = False

        ' The defaults are port 80 and account and password "admin". No model is selected and
        ' txtCameraID is empty because the camera has no id yet.
        txtModelName.Text = ""
        cboModel.SelectedIndex = -1
        txtCameraTitle.Text = GL("camera", "Camera")
        txtIPAddress.Text = ""
        txtWebport.Text = "80"
        txtConnectAct.Text = "admin"
        txtConnectPwd.Text = "admin"

        RBStreamType.Checked = True
        RBRecord.Checked = True
        RBRecordType0.Checked = True
        cboSchedule.SelectedIndex = -1
        cboSchedule2.SelectedIndex = -1

        pnlResolution.Visible = False

        txtCameraID.Text = ""
        txtCameraTitle.Focus()

        ' Places and sizes the settings panel, then hides the list it replaces.
        DeviceSetting.Top = 9
        DeviceSetting.Left = 9
        DeviceSetting.Width = 870
        DeviceSetting.Height = 640
        DeviceSetting.Visible = True

        DeviceList.Visible = False
        TabControl4.SelectedIndex = 0

        Button1.Enabled = False

        ' Hides the live view controls so no earlier preview shows while a new camera is being set
        ' up.
        AxUltraCamX2.Visible = False
        dd1.Visible = False
        dd2.Visible = False
        dd3.Visible = False
        dd4.Visible = False

    End Sub

    ''' <summary>
    ''' Loads the selected list row into the settings panel for editing. Only the first selected
    ''' item is used.
    ''' </summary>
    Private Sub cmdModifyDevice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdModifyDevice.Click

        If DeviceCamera.SelectedItems.Count <= 0 Then
            MsgBox(GL("dv_msg1", "Empty list can not modify any device list information!"))
            Exit Sub
        End If

        DeviceMode = "Modify"
        titleDeviceSet.Text = GL("menu_device", "Device") & " > " & GL("modify_camera", "Modify Camera") & " " & DeviceCamera.SelectedItems.Item(0).SubItems.Item(0).Text
        labMode.Text = GL("modify_camera", "Modify Camera")
        ' The flags are reset before GetCameraInfo runs. The motion and digital input checks
        ' further down therefore see only values assigned after this point, not values from a
        ' camera edited earlier.
        nTriggerOut = 0
        nTriggerIn = 0
        nStreamMode = 0
        m_nH264 = 0
        m_nMPEG4 = 0
        m_nMJPEG = 0
        nMotionDetect = 0 'no motion dection

        txtCameraTitle.Text = DeviceCamera.SelectedItems.Item(0).SubItems.Item(0).Text
        txtIPAddress.Text = DeviceCamera.SelectedItems.Item(0).SubItems.Item(1).Text
        txtWebport.Text = DeviceCamera.SelectedItems.Item(0).SubItems.Item(2).Text
        txtConnectAct.Text = DeviceCamera.SelectedItems.Item(0).SubItems.Item(8).Text
        txtConnectPwd.Text = DeviceCamera.SelectedItems.Item(0).SubItems.Item(9).Text
        ' Sub-item 13 is the raw cam_format: 1 selects the MJPEG button, 2 the H.264 button, and
        ' anything else the MPEG4 button.
        If DeviceCamera.SelectedItems.Item(0).SubItems.Item(13).Text = 1 Then
            RBStreamType1.Enabled = True
            RBStreamType1.Checked = True
        ElseIf DeviceCamera.SelectedItems.Item(0).SubItems.Item(13).Text = 2 Then
            RBStreamType2.Enabled = True
            RBStreamType2.Checked = True
        Else
            RBStreamType.Enabled = True
            RBStreamType.Checked = True
        End If
        cmdSaveDevice.Enabled = True
        GetCameraInfo()

        cmdPreview.Enabled = True
        cmdSearchDevice.Enabled = True
        cmdDisconnect.Enabled = True
        cmdCancelDevice.Enabled = True
        cmdBack.Enabled = True
        cmdSaveDevice.Enabled = True
        txtCameraTitle.Enabled = True
        txtIPAddress.Enabled = True
        txtWebport.Enabled = True
        txtConnectAct.Enabled = True
        txtConnectPwd.Enabled = True
        RBStreamType.Enabled = True
        RBStreamType1.Enabled = True
        RBStreamType2.Enabled = True

        RBRecord.Enabled = True
        RBRecord1.Enabled = True
        RBRecordType0.Enabled = True
        RBRecordType1.Enabled = True
        Add_Sch.Enabled = True
        cboSchedule.Enabled = True

        ' Motion recording, motion by schedule and the second schedule box are enabled only when
        ' the account is "admin" and nMotionDetect is 1.
        If Trim(txtConnectAct.Text) = "admin" And nMotionDetect = 1 Then
            Button1.Enabled = True
            RBRecordType2.Enabled = True
            RBRecordType4.Enabled = True
            cboSchedule2.Enabled = True
        Else
            Button1.Enabled = False
            RBRecordType2.Enabled = False
            RBRecordType4.Enabled = False
            cboSchedule2.Enabled = False
        End If

        ' Digital input recording needs both a trigger input and a trigger output.
        If nTriggerIn = 1 And nTriggerOut = 1 Then
            RBRecordType3.Enabled = True
        Else
            RBRecordType3.Enabled = False
        End If

        txtModelName.Text = DeviceCamera.SelectedItems.Item(0).SubItems.Item(5).Text
        cboModel.Enabled = True
        ' The saved name is a whole item of the list; -1 when nothing matches leaves the model box
        ' empty.
        cboModel.SelectedIndex = cboModel.FindStringExact(Trim(txtModelName.Text))

        Dim i As Integer
        Dim tmp As String
        Dim selText As String
        ' Sub-item 12 holds the localized label written by cmdSearchCamera_Click. It is matched
        ' against the same GL calls to pick the radio buttons.
        tmp = DeviceCamera.SelectedItems.Item(0).SubItems.Item(12).Text

        ' Both schedule boxes start unselected, so a record type without a schedule leaves them
        ' empty.
        cboSchedule.SelectedIndex = -1
        cboSchedule2.SelectedIndex = -1
        Select Case tmp
            Case GL("rec_type0", "No Record")      'No Record
                RBRecord.Checked = True
                RBRecordType0.Enabled = True
                RBRecordType0.Checked = True
            Case GL("rec_type1", "Continuously")      'Continuously
                RBRecord1.Checked = True
                RBRecordType0.Enabled = True
                RBRecordType0.Checked = True
            Case GL("rec_type2", "Motion")      'Motion
                RBRecord1.Checked = True
                RBRecordType2.Enabled = True
                RBRecordType2.Checked = True
            Case GL("rec_type3", "Digital Input")      'Digital Input
                RBRecord1.Checked = True
                RBRecordType3.Enabled = True
                RBRecordType3.Checked = True
            Case GL("rec_type4", "Schedule")      'Schedule
                RBRecord1.Checked = True
                RBRecordType1.Enabled = True
                RBRecordType1.Checked = True
                selText = DeviceCamera.SelectedItems.Item(0).SubItems.Item(11).Text
                ' Selects the first schedule whose sch_sqno(i) equals the row's dno value
                ' (sub-item 11). For example, if sch_sqno(2) matches, index 2 is selected. With no
                ' match the box stays at -1. The lookup assumes sch_sqno is indexed in the same
                ' order as the combo items.
                For i = 0 To cboSchedule.Items.Count - 1
                    tmp = sch_sqno(i)
                    If tmp = selText Then
                        cboSchedule.SelectedIndex = i
                        Exit For
                    End If
                Next
            Case GL("rec_type5", "Motion by Schedule")      'Motion by Schedule
                RBRecord1.Checked = True
                RBRecordType4.Enabled = True
                RBRecordType4.Checked = True
                selText = DeviceCamera.SelectedItems.Item(0).SubItems.Item(11).Text
                For i = 0 To cboSchedule2.Items.Count - 1
                    tmp = sch_sqno(i)
                    If tmp = selText Then
                        cboSchedule2.SelectedIndex = i
                        Exit For
                    End If
                Next

            Case Else
                RBRecord.Checked = True
                RBRecordType0.Enabled = True
                RBRecordType0.Checked = True
        End Select

        ' The camera id goes into txtCameraID, which separates an existing camera from a new one
        ' whose id box is empty.
        txtCameraID.Text = DeviceCamera.SelectedItems.Item(0).SubItems.Item(7).Text

        txtCameraTitle.Focus()
        DeviceSetting.Top = 9
        DeviceSetting.Left = 9
        DeviceSetting.Width = 870
        DeviceSetting.Height = 640
        DeviceSetting.Visible = True

        DeviceList.Visible = False
        TabControl4.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Deletes the selected camera from the database tables that refer to it and from the list,
    ''' after the user confirms.
    ''' </summary>
    Private Sub cmdRemoveDevice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemoveDevice.Click

        Dim deviceid, cameraid As String
        Dim nID As Integer
        Dim passwd, account, webport, cameraname, ipaddr As String
        Dim channel As Integer

        If DeviceCamera.SelectedItems.Count <= 0 Then
            MsgBox(GL("dv_msg6", "Empty list can not remove any device camera information!"))
        Else

            ' The add, modify and remove buttons stay disabled while this runs. They are
            ' re-enabled at the end on every path: empty selection, a No answer, success or a
            ' caught error.
            cmdRemoveDevice.Enabled = False
            cmdModifyDevice.Enabled = False
            cmdNewDevice.Enabled = False

            cameraid = DeviceCamera.SelectedItems.Item(0).SubItems.Item(7).Text
            deviceid = DeviceCamera.SelectedItems.Item(0).SubItems.Item(10).Text
            ' The row index is saved now so the same item can be removed from the list after the
            ' database work.
            nID = DeviceCamera.SelectedItems.Item(0).Index

            If MsgBox(GL("dv_msg2", "Do you want to remove the camera infomation?"), MsgBoxStyle.YesNo, GL("dv_msg3", "Remove camera")) = MsgBoxResult.Yes Then 'click YES
                Try

                    cameraid = DeviceCamera.SelectedItems.Item(0).SubItems.Item(7).Text
                    Dim nRecorder As Integer = 0

                    ' The channel is also used to clear EVENT_LIVE rows by el_ch_id.
                    channel = DeviceCamera.SelectedItems.Item(0).SubItems.Item(3).Text
                    ipaddr = DeviceCamera.SelectedItems.Item(0).SubItems.Item(1).Text
                    webport = DeviceCamera.SelectedItems.Item(0).SubItems.Item(2).Text
                    account = DeviceCamera.SelectedItems.Item(0).SubItems.Item(8).Text
                    passwd = DeviceCamera.SelectedItems.Item(0).SubItems.Item(9).Text
                    cameraname = DeviceCamera.SelectedItems.Item(0).SubItems.Item(0).Text

                    'Numeric ids for the SQL statements
                    Dim camSqlId As String = CStr(CLng(Val(cameraid)))
                    Dim devSqlId As String = CStr(CLng(Val(deviceid)))

                    Dim nvrDB0 As AccessDB
                    ' Rows that refer to the camera are cleared first, then the device and camera
                    ' rows themselves.
                    nvrDB0 = New AccessDB(DBNewPath & "\" & "AHERA.mdb", "<db-password>")

                    'Delete definition in group table because deviceid and ch is removed
                    nvrDB0.Execute("delete from groupcamera where cameraid=" & camSqlId)

                    'Delete device access by user
                    nvrDB0.Execute("delete from UserCamera where cameraid=" & camSqlId)

                    'Delete device in eMap
                    nvrDB0.Execute("delete from EMAPSET where ms_camid=" & camSqlId)

                    'Delete the camera which define the meaning to cam 1,2,3,... 
                    nvrDB0.Execute("delete from definecamera where cameraid=" & camSqlId)

                    'Delete device relationship DI/DO
                    nvrDB0.Execute("delete from DEV_AB_REL where dar_dev_sqno=" & camSqlId)
                    nvrDB0.Execute("delete from DEV_EW_REL where der_cam_sqno=" & camSqlId)

                    ' When the stream server process is not running, event rows are deleted
                    ' straight from EVENT.mdb. Otherwise a command with type "3" is passed to
                    ' INS_CMD_REC and the code waits with MySleep(3).
                    If Not FindProc("nvr stream server pro") Then
                        'Stream server is not running, clean up the event database directly
                        Dim nvrDB1 As New AccessDB(DBNewPath & "\" & "EVENT.mdb", "<db-password>")
                        nvrDB1.Execute("delete from Cam_Event where el_cam_sqno=" & camSqlId)
                        nvrDB1.Execute("delete from EVENT_LIVE where el_type=1 and el_cam_sqno=" & camSqlId)
                        ' This delete uses the channel number rather than the camera id, so it
                        ' clears every EVENT_LIVE type 1 row for that channel.
                        nvrDB1.Execute("delete from EVENT_LIVE where el_type=1 and el_ch_id=" & channel)
                    Else
                        INS_CMD_REC(nRecorder, cameraid, channel, ipaddr, webport, account, passwd, cameraname, "3", 100, 100, 100)
                        MySleep(3)
                    End If

                    'Delete device information
                    nvrDB0.Execute("delete from deviceinfo where deviceid=" & devSqlId)
                    'Delete camera information
                    nvrDB0.Execute("delete from camerainfo where deviceid=" & devSqlId)

                    'Remove the camera from the list
                    DeviceCamera.Items.RemoveAt(nID)

                    ' DeviceChangeMode records that the last change was a removal.
                    DeviceChangeMode = "Remove"

                    MsgBox(GL("dv_msg4", "Device camera information remove finish."))

                Catch SQLerror As Exception
                    MsgBox(GL("dv_msg5", "Database operation error: ") & SQLerror.Message)
                End Try
            End If
        End If

        cmdRemoveDevice.Enabled = True
        cmdModifyDevice.Enabled = True
        cmdNewDevice.Enabled = True

    End Sub

#End Region

#End Region

    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        ' Adds one to WaitSec on each tick, so WaitSec counts the ticks that have fired while
        ' Timer2 runs.
        WaitSec = WaitSec + 1
    End Sub


    ''' <summary>
    ''' Stops every live view and clears its flag, then shows the search dialog modally.
    ''' </summary>
    Private Sub cmdSearchDevice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearchDevice.Click

        Dim frmSearch1 As New frmSearch

        ' Turn off live view connections to release port usage temporarily.
        AxUltraCamX2.StopVideo()
        AxUltraCamX2.Visible = False
        ViewOCX_Flag1 = 0

        ' Each dd control stops its stream and is hidden, and the matching ViewOCX_Flag is set to
        ' 0 to mark the view as closed.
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

        ' Search camera
        frmSearch1.Owner = Me
        frmSearch1.ShowDialog()
        frmSearch1.Close()

    End Sub

#End Region
#End Region

End Class
