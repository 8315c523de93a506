' Runs the device form's recording options, live preview, disconnect and camera image settings.
' The recording radio buttons show or hide pnlRecord and enable record types from the typed model
' name, or from the nMotionDetect, nTriggerIn and nTriggerOut flags for other models. cmdPreview
' locks the form and stops all five preview controls. It then either calls a PreViewClass routine
' for a known model or plays the stream with the entered credentials and stream type.
' cmdDisconnect repeats the same stop sequence, and the ViewOCX_Flag fields record which previews
' were started. cmdApply sends the chosen frame rate, quality and resolution to the camera's
' param.cgi and then calls restart.cgi.
Imports System.IO
Imports System.Data.SqlClient
Imports System.Net.Dns
Imports System.Threading.Thread
Imports System.IO.Path
Imports System.Drawing.Drawing2D

Partial Public Class frmDevice
    Inherits System.Windows.Forms.Form

#Region " Stream Recording "
    ''' <summary>
    ''' Clicking the second recording option shows the record settings panel; clicking or checking
    ''' the first option hides it again.
    ''' </summary>
    Private Sub RBRecord1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RBRecord1.Click
        pnlRecord.Visible = True
    End Sub

    Private Sub RBRecord_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RBRecord.CheckedChanged
        pnlRecord.Visible = False
    End Sub

    ''' <summary>
    ''' Gates which record types can be chosen. The fixed model lists decide this when the model
    ''' matches; any other model falls back to the capability flags.
    ''' </summary>
    Private Sub RBRecord1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RBRecord1.CheckedChanged
        pnlRecord.Visible = True

        If RBRecord1.Checked Then
            ' First model list: record types 2 to 4, cboSchedule2 and Button1 are all disabled. A
            ' checked type that is now disabled falls back to RBRecordType0, so the selection
            ' never rests on a disabled option.
            If Trim(txtModelName.Text) = "TV-IP100-N" Or Trim(txtModelName.Text) = "TV-IP100W-N" Or Trim(txtModelName.Text) = "TV-IP400W" Or Trim(txtModelName.Text) = "TV-IP400" Or Trim(txtModelName.Text) = "TV-IP501P" Or Trim(txtModelName.Text) = "TV-IP501W" Or Trim(txtModelName.Text) = "TV-IP600W" Or Trim(txtModelName.Text) = "TV-IP600" Then
                RBRecordType2.Enabled = False
                RBRecordType3.Enabled = False
                RBRecordType4.Enabled = False
                cboSchedule2.Enabled = False
                Button1.Enabled = False
                If RBRecordType2.Checked = True Or RBRecordType3.Checked = True Or RBRecordType4.Checked = True Then
                    RBRecordType0.Checked = True
                End If
            ElseIf Trim(txtModelName.Text) = "TV-IP301W" Or Trim(txtModelName.Text) = "TV-IP301" Then
                RBRecordType2.Enabled = False
                RBRecordType3.Enabled = True
                RBRecordType4.Enabled = False
                cboSchedule2.Enabled = False
                Button1.Enabled = False
                If RBRecordType2.Checked = True Or RBRecordType4.Checked = True Then
                    RBRecordType0.Checked = True
                End If
            ElseIf Trim(txtModelName.Text) = "TV-IP522P" Or Trim(txtModelName.Text) = "TV-IP512P" Or Trim(txtModelName.Text) = "TV-IP512WN" Then
                RBRecordType2.Enabled = True
                RBRecordType3.Enabled = True
                RBRecordType4.Enabled = True
                cboSchedule2.Enabled = True
                Button1.Enabled = False
            ElseIf Trim(txtModelName.Text) = "TV-IP201W" Or Trim(txtModelName.Text) = "TV-IP201P" Or Trim(txtModelName.Text) = "TV-IP201" Then
                RBRecordType2.Enabled = False
                RBRecordType3.Enabled = True
                RBRecordType4.Enabled = False
                cboSchedule2.Enabled = False
                Button1.Enabled = False
                If RBRecordType2.Checked = True Or RBRecordType4.Checked = True Then
                    RBRecordType0.Checked = True
                End If
            Else
                ' Record type 3 needs both trigger flags equal to 1. For example, nTriggerIn = 1
                ' with nTriggerOut = 0 disables it and moves a checked type 3 to type 0.
                If nTriggerIn = 1 And nTriggerOut = 1 Then
                    RBRecordType3.Enabled = True
                Else
                    RBRecordType3.Enabled = False
                    If RBRecordType3.Checked = True Then
                        RBRecordType0.Checked = True
                    End If
                End If
                ' The motion detection flag switches Button1, cboSchedule2 and record types 2 and
                ' 4 together, so they are always enabled or disabled as a group here.
                If nMotionDetect = 1 Then
                    Button1.Enabled = True
                    cboSchedule2.Enabled = True
                    RBRecordType2.Enabled = True
                    RBRecordType4.Enabled = True
                Else
                    Button1.Enabled = False
                    cboSchedule2.Enabled = False
                    RBRecordType2.Enabled = False
                    RBRecordType4.Enabled = False
                    If RBRecordType2.Checked = True Or RBRecordType4.Checked = True Then
                        RBRecordType0.Checked = True
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub RBRecord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RBRecord.Click
        pnlRecord.Visible = False
    End Sub
#End Region

    ''' <summary>
    ''' Validates the model choice, freezes the form, stops every running preview, then picks one of
    ''' two paths. Known models keep bVideoMode False and go to a PreViewClass routine or a
    ''' placeholder preview. Other models follow GetCameraInfo's result into a live stream using the
    ''' entered address, port and account.
    ''' </summary>
    Private Sub cmdPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPreview.Click
        Dim bVideoMode As Boolean
        Dim bGetInfo As Boolean
        Dim UserPass As String

        ' No model selected means nothing can be decided, so the handler returns before any
        ' control is disabled.
        If Me.cboModel.SelectedIndex < 0 Then
            MsgBox(GL("dv_msg17", "You must input the model name."))
            cboModel.Focus()
            Exit Sub
        End If

        ' Inputs and buttons are locked while the connection is set up. Both branches below
        ' re-enable them before the handler ends.
        cmdPreview.Enabled = False
        cmdSearchDevice.Enabled = False
        cmdDisconnect.Enabled = False
        cmdCancelDevice.Enabled = False
        cmdBack.Enabled = False
        Button1.Enabled = False
        cmdSaveDevice.Enabled = False

        txtCameraTitle.Enabled = False
        txtIPAddress.Enabled = False
        txtWebport.Enabled = False
        txtConnectAct.Enabled = False
        txtConnectPwd.Enabled = False
        RBStreamType.Enabled = False
        RBStreamType1.Enabled = False
        RBStreamType2.Enabled = False
        RBRecord.Enabled = False
        RBRecord1.Enabled = False
        RBRecordType0.Enabled = False
        RBRecordType1.Enabled = False
        Add_Sch.Enabled = False
        cboSchedule.Enabled = False
        RBRecordType2.Enabled = False
        RBRecordType4.Enabled = False
        RBRecordType3.Enabled = False
        cboSchedule2.Enabled = False

        ' Every preview control is stopped and its flag reset before a new preview starts, so at
        ' most the one started below is active. cmdDisconnect uses the same sequence.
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

        ' An empty model text box takes the combo's text, so the model comparisons below always
        ' have a name to test.
        If Trim(txtModelName.Text) = "" Then
            txtModelName.Text = cboModel.Text
        End If

        ' The four known model lists skip GetCameraInfo entirely. Only unlisted models query the
        ' camera, and that Boolean result alone selects the branch at the If below.
        If Trim(txtModelName.Text) = "TV-IP100-N" Or Trim(txtModelName.Text) = "TV-IP100W-N" Or Trim(txtModelName.Text) = "TV-IP400W" Or Trim(txtModelName.Text) = "TV-IP400" Or Trim(txtModelName.Text) = "TV-IP501P" Or Trim(txtModelName.Text) = "TV-IP501W" Or Trim(txtModelName.Text) = "TV-IP600W" Or Trim(txtModelName.Text) = "TV-IP600" Then
            bVideoMode = False
            bGetInfo = True
        ElseIf Trim(txtModelName.Text) = "TV-IP301W" Or Trim(txtModelName.Text) = "TV-IP301" Then
            bVideoMode = False
            bGetInfo = True
        ElseIf Trim(txtModelName.Text) = "TV-IP522P" Or Trim(txtModelName.Text) = "TV-IP512P" Or Trim(txtModelName.Text) = "TV-IP512WN" Then
            bVideoMode = False
            bGetInfo = True
        ElseIf Trim(txtModelName.Text) = "TV-IP201W" Or Trim(txtModelName.Text) = "TV-IP201P" Or Trim(txtModelName.Text) = "TV-IP201" Then
            bVideoMode = False
            bGetInfo = True
        Else
            bVideoMode = GetCameraInfo()
            bGetInfo = False
        End If

        ' This branch re-enables the form but leaves record types 2 to 4 and cboSchedule2 off.
        If bVideoMode = False Then
            cmdPreview.Enabled = True
            cmdSearchDevice.Enabled = True
            cmdDisconnect.Enabled = True
            cmdCancelDevice.Enabled = True
            cmdBack.Enabled = True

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
            Button1.Enabled = False
            cmdSaveDevice.Enabled = True

            RBRecordType2.Enabled = False
            RBRecordType3.Enabled = False
            RBRecordType4.Enabled = False
            cboSchedule2.Enabled = False
            ' bGetInfo is True only for the four known lists, so exactly one PreViewClass routine
            ' runs when an IP address is present.
            If bGetInfo = True And Trim(txtIPAddress.Text) <> "" Then  '輸入型號再帶出符合該型號之Stream Mode
                If Trim(txtModelName.Text) = "TV-IP100-N" Or Trim(txtModelName.Text) = "TV-IP100W-N" Or Trim(txtModelName.Text) = "TV-IP400W" Or Trim(txtModelName.Text) = "TV-IP400" Or Trim(txtModelName.Text) = "TV-IP501P" Or Trim(txtModelName.Text) = "TV-IP501W" Or Trim(txtModelName.Text) = "TV-IP600W" Or Trim(txtModelName.Text) = "TV-IP600" Then
                    Call PreViewClass1()
                ElseIf Trim(txtModelName.Text) = "TV-IP301W" Or Trim(txtModelName.Text) = "TV-IP301" Then
                    Call PreViewClass2()
                ElseIf Trim(txtModelName.Text) = "TV-IP522P" Or Trim(txtModelName.Text) = "TV-IP512P" Or Trim(txtModelName.Text) = "TV-IP512WN" Then
                    Call PreViewClass3()
                ElseIf Trim(txtModelName.Text) = "TV-IP201W" Or Trim(txtModelName.Text) = "TV-IP201P" Or Trim(txtModelName.Text) = "TV-IP201" Then
                    Call PreViewClass4()
                End If
                cmdSaveDevice.Enabled = True
                txtIPAddress.Enabled = True
                txtWebport.Enabled = True
            Else
                ' Reached for a known model with a blank IP, or an unlisted model whose
                ' GetCameraInfo returned False. The control is played in mode 1 with the account
                ' code "fail" and the "Connecting..." unavailable message, and it is flagged as
                ' active.
                Try
                    AxUltraCamX2.Visible = False
                    AxUltraCamX2.AccountCode = "fail"
                    AxUltraCamX2.SetAutoScale(1)
                    AxUltraCamX2.SetUnavailableMsg(80, RGB(0, 0, 0), RGB(255, 204, 0), 32, GL("live_unavailablemsg", "Connecting..."))
                    AxUltraCamX2.PlayWindow(1, 320, 240)
                    ViewOCX_Flag1 = -1
                    AxUltraCamX2.Visible = True
                    AxUltraCamX2.BringToFront()
                Catch ex As Exception
                    MsgBox(GL("dv_msg14", "Setting is worong or network fail, can not connect to the IP Camera!") & ex.Message)
                End Try

            End If
        Else  '連接7135
            ' Camera-info path: the form is unlocked, and then record types and stream types are
            ' gated by the capability flags.
            cmdSaveDevice.Enabled = True
            txtIPAddress.Enabled = True
            txtWebport.Enabled = True

            cmdPreview.Enabled = True
            cmdSearchDevice.Enabled = True
            cmdDisconnect.Enabled = True
            cmdCancelDevice.Enabled = True
            cmdBack.Enabled = True
            txtCameraTitle.Enabled = True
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

            ' Same motion-detection gating as in RBRecord1_CheckedChanged, applied here so the
            ' options match the camera just queried.
            If nMotionDetect = 1 Then
                Button1.Enabled = True
                RBRecordType2.Enabled = True
                RBRecordType4.Enabled = True
                cboSchedule2.Enabled = True
            Else
                Button1.Enabled = False
                RBRecordType2.Enabled = False
                RBRecordType4.Enabled = False
                cboSchedule2.Enabled = False
                If RBRecordType2.Checked = True Or RBRecordType4.Checked = True Then
                    RBRecordType0.Checked = True
                End If
            End If
            ' Record type 3 again needs both trigger flags equal to 1. Otherwise a checked type 3
            ' reverts to type 0.
            If nTriggerIn = 1 And nTriggerOut = 1 Then
                RBRecordType3.Enabled = True
            Else
                RBRecordType3.Enabled = False
                If RBRecordType3.Checked = True Then
                    RBRecordType0.Checked = True
                End If
            End If

            ' FindString matches by prefix and gives -1 when no entry starts with the model name.
            ' The block below then handles that case.
            Me.cboModel.SelectedIndex = Me.cboModel.FindString(Trim(txtModelName.Text))

            ' A zero codec flag disables that stream type's radio button; any nonzero value
            ' enables it.
            If m_nMPEG4 = 0 Then
                RBStreamType.Enabled = False
            Else
                RBStreamType.Enabled = True
            End If
            If m_nMJPEG = 0 Then
                RBStreamType1.Enabled = False
            Else
                RBStreamType1.Enabled = True
            End If
            If m_nH264 = 0 Then
                RBStreamType2.Enabled = False
            Else
                RBStreamType2.Enabled = True
            End If

            ' A checked but unsupported stream type moves to another supported one. The checks run
            ' in order, so a switch made by one is tested by the next. Example: MPEG4 = 0, H264 =
            ' 0, MJPEG = 1 with RBStreamType checked moves to RBStreamType1, and the MJPEG check
            ' then passes. If no codec is supported, the selection stays as it was.
            If m_nMPEG4 = 0 And RBStreamType.Checked = True Then
                If m_nH264 <> 0 Then
                    RBStreamType2.Checked = True
                Else
                    If m_nMJPEG <> 0 Then
                        RBStreamType1.Checked = True
                    End If
                End If
            End If
            If m_nMJPEG = 0 And RBStreamType1.Checked = True Then
                If m_nH264 <> 0 Then
                    RBStreamType2.Checked = True
                Else
                    If m_nMPEG4 <> 0 Then
                        RBStreamType.Checked = True
                    End If
                End If
            End If
            If m_nH264 = 0 And RBStreamType2.Checked = True Then
                If m_nMPEG4 <> 0 Then
                    RBStreamType.Checked = True
                Else
                    If m_nMJPEG <> 0 Then
                        RBStreamType1.Checked = True
                    End If
                End If
            End If

            ' Applies only when the model name matched no list entry; the entry follows
            ' nStreamMode: index 2 for 1, 1 for 2, 0 for 4 or any other mode.
            If cboModel.SelectedIndex < 0 Then '本機連接7135
                If nStreamMode = 1 Then
                    cboModel.SelectedIndex = 2
                ElseIf nStreamMode = 2 Then
                    cboModel.SelectedIndex = 1
                ElseIf nStreamMode = 4 Then
                    cboModel.SelectedIndex = 0
                Else
                    cboModel.SelectedIndex = 0
                    txtModelName.Text = cboModel.Text
                End If
            End If

            ' Preview is disabled during the connection attempt and re-enabled after the Try
            ' block, whether the attempt succeeds or fails.
            cmdPreview.Enabled = False
            Try
                AxUltraCamX2.Visible = False
                txtIPAddress.Focus()
                ' An address and an account name are required; the password may be blank.
                If Trim(txtIPAddress.Text) <> "" And Trim(txtConnectAct.Text) <> "" Then
                    AxUltraCamX2.RemoteHost = Trim(txtIPAddress.Text)
                    ' The account and password are joined with a colon before b64encs. For
                    ' example, account "user" with a blank password gives "user:".
                    UserPass = Trim(txtConnectAct.Text) & ":" & Trim(txtConnectPwd.Text)
                    UserPass = b64encs(UserPass)
                    ' A blank port defaults to 80 and is written back to the text box. A
                    ' non-numeric port makes CInt throw, and the Catch below reports it.
                    If Trim(txtWebport.Text) <> "" Then
                        AxUltraCamX2.RemotePort = CInt(txtWebport.Text)
                    Else
                        AxUltraCamX2.RemotePort = 80
                        txtWebport.Text = "80"
                    End If

                    AxUltraCamX2.AccountCode = UserPass
                    AxUltraCamX2.SetAutoScale(1)
                    AxUltraCamX2.SetUnavailableMsg(80, RGB(0, 0, 0), RGB(255, 204, 0), 32, GL("live_unavailablemsg", "Connecting..."))
                    ' Stream choice maps to the play mode: RBStreamType gives 0, RBStreamType2
                    ' gives 2, and anything else, including RBStreamType1, gives 1.
                    If RBStreamType.Checked = True Then
                        AxUltraCamX2.PlayWindow(0, 320, 240)
                    ElseIf RBStreamType2.Checked = True Then
                        AxUltraCamX2.PlayWindow(2, 320, 240)
                    Else
                        AxUltraCamX2.PlayWindow(1, 320, 240)
                    End If
                    ViewOCX_Flag1 = -1
                    AxUltraCamX2.Visible = True
                    AxUltraCamX2.BringToFront()

                Else
                    MsgBox(GL("dv_msg13", "Please setup the device information!"))
                End If
            Catch ex As Exception
                MsgBox(GL("dv_msg14", "Setting is worong or network fail, can not connect to the IP Camera!") & ex.Message)
            End Try
            cmdPreview.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Stops and hides all five preview controls and resets their flags, the same sequence
    ''' cmdPreview runs before it connects.
    ''' </summary>
    Private Sub cmdDisconnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDisconnect.Click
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

    ''' <summary>
    ''' Builds one update request from the selected image settings, sends it, and then restarts the
    ''' camera. The button stays disabled until both requests return.
    ''' </summary>
    Private Sub cmdApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdApply.Click
        Dim UpdateString, Msg, restart_url, Framerate As String
        Dim bDoApply As Boolean
        cmdApply.Enabled = False
        bDoApply = False

        ' The parameter group follows the stream radio: MPEG for RBStreamType, H264 for
        ' RBStreamType2, MJPEG otherwise.
        If RBStreamType.Checked Then
            UpdateString = "http://" & txtIPAddress.Text & ":" & txtWebport.Text & "/cgi/admin/param.cgi?action=update&group=Image.MPEG"
        ElseIf RBStreamType2.Checked Then
            UpdateString = "http://" & txtIPAddress.Text & ":" & txtWebport.Text & "/cgi/admin/param.cgi?action=update&group=Image.H264"
        Else
            UpdateString = "http://" & txtIPAddress.Text & ":" & txtWebport.Text & "/cgi/admin/param.cgi?action=update&group=Image.MJPEG"
        End If

        ' Each setting is optional and is appended only if selected. bDoApply records whether at
        ' least one was added.
        If cboRate.SelectedIndex <> -1 Then
            Framerate = cboRate.Text
            ' The "auto" rate entry is sent as 30.
            If Framerate = "auto" Then
                Framerate = "30"
            End If

            UpdateString = UpdateString & "&Framerate=" & Framerate
            bDoApply = True
        End If
        If cboQuality.SelectedIndex <> -1 Then
            ' Quality is sent as the combo's index, not its text. The third entry, for example,
            ' sends "&Quality=2".
            UpdateString = UpdateString & "&Quality=" & cboQuality.SelectedIndex
            bDoApply = True
        End If
        If cboResolution.SelectedIndex <> -1 Then
            ' SXGA is always sent as 7, whatever its position in the list. Every other resolution
            ' sends its index. Example with MJPEG, rate 15 and the second resolution:
            ' ".../param.cgi?action=update&group=Image.MJPEG&Framerate=15&Resolution=1".
            If cboResolution.Text = "SXGA" Then
                UpdateString = UpdateString & "&Resolution=" & "7"
            Else
                UpdateString = UpdateString & "&Resolution=" & cboResolution.SelectedIndex
            End If
            bDoApply = True
        End If
        ' The update request goes first, then a MySleep(1) pause, then the restart request. Both
        ' use the entered account and password. When nothing was selected, no request is sent.
        If bDoApply = True Then
            restart_url = "http://" & txtIPAddress.Text & ":" & txtWebport.Text & "/cgi/admin/restart.cgi"
            Msg = Common.GetWebPage(UpdateString, txtConnectAct.Text, txtConnectPwd.Text, "")
            MySleep(1)
            Msg = Common.GetWebPage(restart_url, txtConnectAct.Text, txtConnectPwd.Text, "")
            MsgBox(GL("dv_msg15", "IP Camera now will reboot to take effect."))
        Else
            MsgBox(GL("dv_msg24", "Please setup the device information!"))
        End If
        cmdApply.Enabled = True
    End Sub
End Class
