' Handles the device settings page of frmDevice: the back and cancel buttons, the motion and
' schedule dialogs, probing a camera over HTTP for its model and capabilities, four preview
' routines, and the model selector that enables or disables stream and recording options. The
' model selector ties these together. For a listed model name it applies a fixed set of option
' states, and its first four branches match PreViewClass1 to PreViewClass4 in that order. For any
' other name it calls GetCameraInfo, whose flags nTriggerIn, nTriggerOut, nStreamMode and
' nMotionDetect decide the options. Those flags are form state shared by these methods, and both
' GetCameraInfo and the back button clear them.
Imports System.io
Imports DCSClientLib
Imports AxUCamManagerLib

Partial Public Class frmDevice
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Disconnect runs before the view switch. The probe flags are cleared so the next device does
    ''' not inherit the last camera's capabilities, and a new search then refreshes the list.
    ''' </summary>
    Private Sub cmdBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBack.Click
        cmdDisconnect_Click(sender, e)
        '-----------------------------
        DeviceList.Visible = True
        DeviceSetting.Visible = False
        '-----------------------------
        nTriggerOut = 0
        nTriggerIn = 0
        nStreamMode = 0
        nMotionDetect = 0

        cmdSearchCamera_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Cancel re-runs the handler for the current mode, New or Modify. Any other DeviceMode value
    ''' does nothing.
    ''' </summary>
    Private Sub cmdCancelDevice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancelDevice.Click
        Select Case Me.DeviceMode
            Case "New"
                cmdNewDevice_Click(sender, e)
            Case "Modify"
                cmdModifyDevice_Click(sender, e)
        End Select
    End Sub

    ''' <summary>
    ''' The button is disabled while the modal dialog is open and enabled again after it returns, so
    ''' it cannot open a second copy. Owner ties the dialog to this form.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Button1.Enabled = False
        Dim FM As New frmMotion
        FM.Owner = Me
        FM.ShowDialog()
        FM.Close()
        Button1.Enabled = True
    End Sub

    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        cmdSearchCamera_Click(sender, e)
    End Sub

    ''' <summary>
    ''' When the mask rejects a keystroke, focus goes back to the port box so the entry can be
    ''' corrected at once.
    ''' </summary>
    Private Sub txtWebport_MaskInputRejected(ByVal sender As Object, ByVal e As System.Windows.Forms.MaskInputRejectedEventArgs) Handles txtWebport.MaskInputRejected
        txtWebport.Focus()
    End Sub

    Private Sub Add_Sch_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles Add_Sch.LinkClicked

        Dim SF As New frmSchConfig
        SF.Owner = Me
        SF.ShowDialog()
        SF.Close()

        ' The schedule lists are reloaded only after the dialog closes, so they show any changes
        ' made there.
        Dim AC As New AccessDB(Module1.DBNewPath & "\AHERA.mdb", "DB_PASSWORD")
        Dim DT As DataTable
        Dim Sel As String
        Dim xi As Integer

        Sel = "select * from EVENT_WEEKLY order by ew_sqno"
        DT = AC.GetDataTable(Sel)

        ' Both combo boxes get the same entries in ew_sqno order, each prefixed with its 1-based
        ' position. sch_sqno holds the ew_sqno at the same index, so a combo index maps back to
        ' its row. Example: a first row titled Night with ew_sqno 7 shows as "(1)Night" and sets
        ' sch_sqno(0) = 7. With no rows the array is sized 0 To -1, which is empty, and both lists
        ' stay empty.
        ReDim sch_sqno(0 To DT.Rows.Count - 1)
        cboSchedule.Items.Clear()
        cboSchedule2.Items.Clear()
        For xi = 0 To DT.Rows.Count - 1
            cboSchedule.Items.Add("(" & xi + 1 & ")" & DT.Rows(xi).Item("ew_title"))
            cboSchedule2.Items.Add("(" & xi + 1 & ")" & DT.Rows(xi).Item("ew_title"))
            sch_sqno(xi) = CInt(DT.Rows(xi).Item("ew_sqno"))
        Next

    End Sub

    ''' <summary>
    ''' Probes the camera at the address, port and account entered on the form. It returns True only
    ''' when it finds a model name and at least one of H.264, MPEG4 or MJPEG. Along the way it sets
    ''' the four shared flags and m_nH264, m_nMPEG4 and m_nMJPEG. The flags are zeroed first so that
    ''' an early failure leaves no values from an earlier camera.
    ''' </summary>
    Private Function GetCameraInfo() As Boolean
        Dim strBuffer As String = ""
        Dim xi As Integer
        Dim rt As Integer
        nTriggerOut = 0
        nTriggerIn = 0
        nStreamMode = 0
        nMotionDetect = 0
        Dim strPosition1 As Integer
        Dim strPosition2 As Integer
        Dim txtAll As String = ""
        Dim txtGeneral As String = ""
        Dim txtHardware As String = ""
        Dim media_h264 As Integer = 0
        Dim media_mpeg4 As Integer = 0
        Dim media_mjpeg As Integer = 0
        Dim strModel As String = ""
        Dim sIndex As Integer
        ' Without an IP address no request is made.
        If Trim(txtIPAddress.Text) = "" Then
            GetCameraInfo = False
            Exit Function
        End If
        ' The buffer is filled to 4096 characters to match the size passed with its address to
        ' OnGetCGI.
        For xi = 0 To 4095
            strBuffer += " "
        Next
        rt = 0
        ' A return of 0 means the request failed. An empty port falls back to 80 and is written
        ' back, as in the previews.
        If Trim(txtWebport.Text) = "" Then txtWebport.Text = "80"
        rt = OnGetCGI(Trim(txtIPAddress.Text), CLng(txtWebport.Text), Trim(txtConnectAct.Text), Trim(txtConnectPwd.Text), "/cgi/admin/param.cgi?action=alllist", 4096, StrPtr(strBuffer))
        If rt = 0 Then
            GetCameraInfo = False
            Exit Function
        End If
        ' IndexOf is zero-based and Mid one-based, so sIndex + 1 starts the slice exactly at
        ' "[General]". Only the first 60 characters from there are searched for Brand and
        ' ProdFullName.
        sIndex = strBuffer.IndexOf("[General]")
        If sIndex = -1 Then
            GetCameraInfo = False
            Exit Function
        End If
        txtGeneral = Mid(strBuffer, sIndex + 1, 60)
        strPosition1 = txtGeneral.IndexOf("Brand")
        strPosition2 = txtGeneral.IndexOf("ProdFullName")
        ' Mid counts from 1 and IndexOf from 0, so strPosition1 + 7 skips the six characters of
        ' "Brand=" plus one. The length stops two characters before "ProdFullName". Example: Brand
        ' at index 10 and ProdFullName at 22 give start 17 and length 22 - 17 - 1 = 4. Without
        ' ProdFullName after Brand the model stays empty, and the probe fails below.
        If strPosition2 > strPosition1 + 7 Then strModel = Mid(txtGeneral, strPosition1 + 7, strPosition2 - (strPosition1 + 7) - 1)
        sIndex = strBuffer.IndexOf("[Hardware]")
        If sIndex = -1 Then
            GetCameraInfo = False
            Exit Function
        End If
        ' A capability counts only if its key falls within the first 200 characters from
        ' "[Hardware]". A codec or motion key must read "=1" to set its flag. For each trigger,
        ' any value other than 0 counts as present, and a missing key leaves the flag at 0.
        txtHardware = Mid(strBuffer, sIndex + 1, 200)
        If txtHardware.Contains("H.264=1") Then media_h264 = 1
        If txtHardware.Contains("MPEG4=1") Then media_mpeg4 = 1
        If txtHardware.Contains("MJPEG=1") Then media_mjpeg = 1
        If txtHardware.Contains("MotionDetect=1") Then nMotionDetect = 1
        If txtHardware.Contains("TriggerIn=") Then
            If txtHardware.Contains("TriggerIn=0") Then
                nTriggerIn = 0
            Else
                nTriggerIn = 1
            End If
        End If

        If txtHardware.Contains("TriggerOut=") Then
            If txtHardware.Contains("TriggerOut=0") Then
                nTriggerOut = 0
            Else
                nTriggerOut = 1
            End If
        End If
        ' These fields are stored before the model check, so they hold the probed codecs even when
        ' the function then returns False.
        m_nH264 = media_h264
        m_nMPEG4 = media_mpeg4
        m_nMJPEG = media_mjpeg
        ' All three codecs give nStreamMode 4, MPEG4 and MJPEG without H.264 give 1, and MJPEG
        ' alone gives 2. Any other mix, such as H.264 alone, leaves it at 0 even though the probe
        ' succeeds. Example: H.264=0, MPEG4=1, MJPEG=1 gives mode 1.
        If Trim(strModel) <> "" And (media_h264 = 1 Or media_mpeg4 = 1 Or media_mjpeg = 1) Then
            txtModelName.Text = Trim(strModel)
            If media_h264 = 1 And media_mpeg4 = 1 And media_mjpeg = 1 Then
                nStreamMode = 4
            ElseIf media_h264 = 0 And media_mpeg4 = 1 And media_mjpeg = 1 Then
                nStreamMode = 1
            ElseIf media_h264 = 0 And media_mpeg4 = 0 And media_mjpeg = 1 Then
                nStreamMode = 2
            End If
            GetCameraInfo = True
        Else
            GetCameraInfo = False
        End If

    End Function

    Private Sub DeviceCamera_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DeviceCamera.MouseDoubleClick
        If Me.DeviceCamera.SelectedItems.Count() > 0 Then
            Try
                Dim strIP As String = Me.DeviceCamera.SelectedItems(0).SubItems(1).Text
                Dim strPort As String = Me.DeviceCamera.SelectedItems(0).SubItems(2).Text
                System.Diagnostics.Process.Start("http://" & strIP & ":" & strPort)
            Catch ex As Exception
            End Try
        End If
    End Sub

    '===Add dd1 To Preview===
    Private Function PreViewClass1() As Boolean
        ' dd1 is set to a fixed 320 by 240 size at (5,5) with RemoteModel 16384, and the stream
        ' and record options then take the same states as the first model branch of
        ' cboModel_SelectedIndexChanged. dd1 is hidden first and stays hidden unless every step up
        ' to making it visible succeeds. An exception shows the localized message with the
        ' exception text appended.
        Try
            dd1.Visible = False
            ' The address and the account name must both be non-empty. The password may be empty.
            If Trim(Me.txtIPAddress.Text) <> "" And Trim(Me.txtConnectAct.Text) <> "" Then
                dd1.Left = 5
                dd1.Top = 5
                dd1.RemoteHost = Trim(Me.txtIPAddress.Text)
                ' An empty port falls back to 80 and is written back to the box, as GetCameraInfo
                ' does.
                If Trim(Me.txtWebport.Text) <> "" Then
                    dd1.RemotePort = txtWebport.Text
                Else
                    dd1.RemotePort = 80
                    txtWebport.Text = "80"
                End If
                dd1.Username = Trim(Me.txtConnectAct.Text)
                dd1.Password = Trim(Me.txtConnectPwd.Text)
                dd1.Width = 320
                dd1.Height = 240
                dd1.ProxyEnabled = 0
                dd1.RemoteModel = 16384
                dd1.StreamType = 0
                dd1.LiveStreamIn(1)
                ViewOCX_Flag2 = -1
                dd1.Visible = True
                dd1.BringToFront()

                Me.RBStreamType.Enabled = False
                Me.RBStreamType1.Enabled = True
                Me.RBStreamType2.Enabled = False

                If Me.RBStreamType.Checked = True Or Me.RBStreamType2.Checked = True Then
                    Me.RBStreamType1.Checked = True
                End If

                Me.RBRecordType2.Enabled = False
                Me.RBRecordType3.Enabled = False
                Me.RBRecordType4.Enabled = False
                Me.cboSchedule2.Enabled = False

                If Me.RBRecordType2.Checked = True Or Me.RBRecordType3.Checked = True Or Me.RBRecordType4.Checked = True Then
                    Me.RBRecordType0.Checked = True
                End If
            Else
                MsgBox(Module1.GL("dv_msg13", "Please setup the device information!"))
                dd1.Visible = False
                Exit Function
            End If
        Catch ex As Exception
            MsgBox(Module1.GL("dv_msg14", "Setting is worong or network fail, can not connect to the IP Camera!") & ex.Message)
        End Try
    End Function
    '===dd1 Preview===

    '===Add dd2 To Preview===
    Private Function PreViewClass2() As Boolean
        ' Follows the same steps as PreViewClass1, using RemoteModel 8192 and ViewOCX_Flag3. It
        ' leaves both RBStreamType and RBStreamType1 enabled and keeps RBRecordType3, matching the
        ' second model branch.
        Try
            dd2.Visible = False
            If Trim(Me.txtIPAddress.Text) <> "" And Trim(Me.txtConnectAct.Text) <> "" Then
                dd2.Left = 5
                dd2.Top = 5
                dd2.RemoteHost = Trim(Me.txtIPAddress.Text)
                If Trim(Me.txtWebport.Text) <> "" Then
                    dd2.RemotePort = txtWebport.Text
                Else
                    dd2.RemotePort = 80
                    txtWebport.Text = "80"
                End If
                dd2.Username = Trim(Me.txtConnectAct.Text)
                dd2.Password = Trim(Me.txtConnectPwd.Text)
                dd2.Width = 320
                dd2.Height = 240
                dd2.ProxyEnabled = 0
                dd2.RemoteModel = 8192
                dd2.StreamType = 0
                dd2.LiveStreamIn(1)
                ViewOCX_Flag3 = -1
                dd2.Visible = True
                dd2.BringToFront()

                Me.RBStreamType.Enabled = True
                Me.RBStreamType1.Enabled = True
                Me.RBStreamType2.Enabled = False

                If Me.RBStreamType2.Checked = True Then Me.RBStreamType.Checked = True

                Me.RBRecordType2.Enabled = False
                Me.RBRecordType3.Enabled = True
                Me.RBRecordType4.Enabled = False
                Me.cboSchedule2.Enabled = False

                If Me.RBRecordType2.Checked = True Or Me.RBRecordType4.Checked = True Then
                    Me.RBRecordType0.Checked = True
                End If

            Else
                MsgBox(Module1.GL("dv_msg13", "Please setup the device information!"))
                dd2.Visible = False
                Exit Function
            End If
        Catch ex As Exception
            MsgBox(Module1.GL("dv_msg14", "Setting is worong or network fail, can not connect to the IP Camera!") & ex.Message)
        End Try

    End Function
    '===dd2 Preview===

    '===Add dd3 To Preview===
    Private Function PreViewClass3() As Boolean

        ' Follows the same steps as PreViewClass1, using RemoteModel 256 and ViewOCX_Flag4. All
        ' record types and cboSchedule2 are enabled. RBStreamType2 is enabled only for the one
        ' model name tested here, matching the third model branch.
        Try
            dd3.Visible = False
            If Trim(Me.txtIPAddress.Text) <> "" And Trim(Me.txtConnectAct.Text) <> "" Then
                dd3.Left = 5
                dd3.Top = 5
                dd3.RemoteHost = Trim(Me.txtIPAddress.Text)
                If Trim(Me.txtWebport.Text) <> "" Then
                    dd3.RemotePort = txtWebport.Text
                Else
                    dd3.RemotePort = 80
                    txtWebport.Text = "80"
                End If
                dd3.Username = Trim(Me.txtConnectAct.Text)
                dd3.Password = Trim(Me.txtConnectPwd.Text)
                dd3.Width = 320
                dd3.Height = 240
                dd3.ProxyEnabled = 0
                dd3.RemoteModel = 256

                dd3.StreamType = 0
                dd3.LiveStreamIn(1)
                ViewOCX_Flag4 = -1
                dd3.Visible = True
                dd3.BringToFront()

                Me.RBStreamType.Enabled = True
                Me.RBStreamType1.Enabled = True
                If Trim(Me.txtModelName.Text) = "TV-IP522P" Then
                    Me.RBStreamType2.Enabled = True
                Else
                    Me.RBStreamType2.Enabled = False
                    If Me.RBStreamType2.Checked = True Then
                        Me.RBStreamType.Checked = True
                    End If
                End If

                Me.RBRecordType2.Enabled = True
                Me.RBRecordType3.Enabled = True
                Me.RBRecordType4.Enabled = True
                Me.cboSchedule2.Enabled = True

            Else
                MsgBox(Module1.GL("dv_msg13", "Please setup the device information!"))
                dd3.Visible = False
                Exit Function
            End If
        Catch ex As Exception
            MsgBox(Module1.GL("dv_msg14", "Setting is worong or network fail, can not connect to the IP Camera!") & ex.Message)
        End Try

    End Function
    '===dd3 Preview===

    '===Add dd4 To Preview===
    Private Function PreViewClass4() As Boolean

        ' Follows the same steps as PreViewClass1, using RemoteModel 20480 and ViewOCX_Flag5.
        ' RBStreamType1 is the only stream option and RBRecordType3 the only one of record types 2
        ' to 4 left enabled, matching the fourth model branch.
        Try
            dd4.Visible = False
            If Trim(Me.txtIPAddress.Text) <> "" And Trim(Me.txtConnectAct.Text) <> "" Then
                dd4.Left = 5
                dd4.Top = 5
                dd4.RemoteHost = Trim(Me.txtIPAddress.Text)
                If Trim(Me.txtWebport.Text) <> "" Then
                    dd4.RemotePort = txtWebport.Text
                Else
                    dd4.RemotePort = 80
                    txtWebport.Text = "80"
                End If
                dd4.Username = Trim(Me.txtConnectAct.Text)
                dd4.Password = Trim(Me.txtConnectPwd.Text)
                dd4.Width = 320
                dd4.Height = 240
                dd4.ProxyEnabled = 0
                dd4.RemoteModel = 20480

                dd4.StreamType = 0
                dd4.LiveStreamIn(1)
                ViewOCX_Flag5 = -1
                dd4.Visible = True
                dd4.BringToFront()

                Me.RBStreamType.Enabled = False
                Me.RBStreamType1.Enabled = True
                Me.RBStreamType2.Enabled = False

                If Me.RBStreamType.Checked = True Or Me.RBStreamType2.Checked = True Then Me.RBStreamType1.Checked = True

                Me.RBRecordType2.Enabled = False
                Me.RBRecordType3.Enabled = True
                Me.RBRecordType4.Enabled = False
                Me.cboSchedule2.Enabled = False
                If Me.RBRecordType2.Checked = True Or Me.RBRecordType4.Checked = True Then
                    Me.RBRecordType0.Checked = True
                End If
            Else
                MsgBox(Module1.GL("dv_msg13", "Please setup the device information!"))
                dd4.Visible = False
                Exit Function
            End If
        Catch ex As Exception
            MsgBox(Module1.GL("dv_msg14", "Setting is worong or network fail, can not connect to the IP Camera!") & ex.Message)
        End Try

    End Function
    '===dd4 Preview===

    Private Sub cboModel_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboModel.SelectedIndexChanged

        ' Everything is enabled first, but the motion area button, which only a probe that finds
        ' motion detection enables. Each branch below then disables what the model lacks, and a
        ' checked option that becomes disabled moves to one that stays enabled.
        Me.txtModelName.Text = Me.cboModel.Text
        Me.RBStreamType.Enabled = True
        Me.RBStreamType1.Enabled = True
        Me.RBStreamType2.Enabled = True
        Me.RBRecord.Enabled = True
        Me.RBRecord1.Enabled = True

        Me.RBRecordType0.Enabled = True
        Me.RBRecordType1.Enabled = True

        Me.Add_Sch.Enabled = True
        Me.cboSchedule.Enabled = True
        Me.RBRecordType2.Enabled = True
        Me.RBRecordType3.Enabled = True
        Me.RBRecordType4.Enabled = True
        Me.cboSchedule2.Enabled = True

        ' Each named-model branch sets fixed option states without contacting the camera. All
        ' comparisons use the trimmed name copied from cboModel.
        If (Trim(Me.txtModelName.Text) = "TV-IP100-N" Or Trim(Me.txtModelName.Text) = "TV-IP100W-N") Or (Trim(Me.txtModelName.Text) = "TV-IP400W" Or Trim(Me.txtModelName.Text) = "TV-IP400") Or (Trim(Me.txtModelName.Text) = "TV-IP501P" Or Trim(Me.txtModelName.Text) = "TV-IP501W") Or (Trim(Me.txtModelName.Text) = "TV-IP600W" Or Trim(Me.txtModelName.Text) = "TV-IP600") Then

            Me.RBStreamType.Enabled = False

            Me.RBStreamType1.Enabled = True
            Me.RBStreamType2.Enabled = False

            If Me.RBStreamType.Checked = True Or Me.RBStreamType2.Checked = True Then Me.RBStreamType1.Checked = True

            Me.RBRecordType2.Enabled = False
            Me.RBRecordType3.Enabled = False
            Me.RBRecordType4.Enabled = False
            Me.cboSchedule2.Enabled = False

            'dd1
            If Me.RBRecordType2.Checked = True Or Me.RBRecordType3.Checked = True Or Me.RBRecordType4.Checked = True Then
                Me.RBRecordType0.Checked = True
            End If

        ElseIf Trim(Me.txtModelName.Text) = "TV-IP301W" Or Trim(Me.txtModelName.Text) = "TV-IP301" Then

            Me.RBStreamType.Enabled = True

            Me.RBStreamType1.Enabled = True
            Me.RBStreamType2.Enabled = False
            If Me.RBStreamType2.Checked = True Then Me.RBStreamType.Checked = True

            Me.RBRecordType2.Enabled = False
            Me.RBRecordType3.Enabled = True
            Me.RBRecordType4.Enabled = False
            Me.cboSchedule2.Enabled = False
            'dd2
            If Me.RBRecordType2.Checked = True Or Me.RBRecordType4.Checked = True Then
                Me.RBRecordType0.Checked = True
            End If

        ElseIf Trim(Me.txtModelName.Text) = "TV-IP522P" Or Trim(Me.txtModelName.Text) = "TV-IP512P" Or Trim(Me.txtModelName.Text) = "TV-IP512WN" Then

            Me.RBStreamType.Enabled = True

            Me.RBStreamType1.Enabled = True
            If Trim(Me.txtModelName.Text) = "TV-IP522P" Then
                Me.RBStreamType2.Enabled = True
            Else
                Me.RBStreamType2.Enabled = False
                If Me.RBStreamType2.Checked = True Then
                    Me.RBStreamType.Checked = True
                End If
            End If

            Me.RBRecordType2.Enabled = True
            Me.RBRecordType3.Enabled = True
            Me.RBRecordType4.Enabled = True
            Me.cboSchedule2.Enabled = True
        ElseIf (Trim(Me.txtModelName.Text) = "TV-IP201W" Or Trim(Me.txtModelName.Text) = "TV-IP201P" Or Trim(Me.txtModelName.Text) = "TV-IP201") Then

            Me.RBStreamType.Enabled = False

            Me.RBStreamType1.Enabled = True
            Me.RBStreamType2.Enabled = False
            If Me.RBStreamType.Checked = True Or Me.RBStreamType2.Checked = True Then Me.RBStreamType1.Checked = True
            Me.RBRecordType2.Enabled = False
            Me.RBRecordType3.Enabled = True
            Me.RBRecordType4.Enabled = False

            Me.cboSchedule2.Enabled = False
            If Me.RBRecordType2.Checked = True Or Me.RBRecordType4.Checked = True Then
                Me.RBRecordType0.Checked = True
            End If

        ElseIf Trim(Me.txtModelName.Text) = "Generic H264" Or Trim(Me.txtModelName.Text) = "TV-VS1P" Or Trim(Me.txtModelName.Text) = "TV-VS1" Or Trim(Me.txtModelName.Text) = "TV-IP262P" Then

            ' These names leave every stream and record option enabled, the same as the state set
            ' above.
            Me.RBStreamType.Enabled = True
            Me.RBStreamType1.Enabled = True
            Me.RBStreamType2.Enabled = True

            Me.RBRecordType2.Enabled = True
            Me.RBRecordType3.Enabled = True
            Me.RBRecordType4.Enabled = True

            Me.cboSchedule2.Enabled = True

        ElseIf Trim(Me.txtModelName.Text) = "Generic MPEG4" Then

            Me.RBStreamType.Enabled = True
            Me.RBStreamType1.Enabled = True
            Me.RBStreamType2.Enabled = False
            If Me.RBStreamType2.Checked = True Then Me.RBStreamType.Checked = True

            Me.RBRecordType2.Enabled = True
            Me.RBRecordType3.Enabled = True
            Me.RBRecordType4.Enabled = True
            Me.cboSchedule2.Enabled = True
        ElseIf Trim(Me.txtModelName.Text) = "Generic MJPEG" Then

            ' This name allows only RBStreamType1 among stream options but keeps every record type
            ' enabled.
            Me.RBStreamType.Enabled = False
            Me.RBStreamType1.Enabled = True
            Me.RBStreamType2.Enabled = False
            If Me.RBStreamType.Checked = True Or Me.RBStreamType2.Checked = True Then Me.RBStreamType1.Checked = True

            Me.RBRecordType2.Enabled = True
            Me.RBRecordType3.Enabled = True
            Me.RBRecordType4.Enabled = True

            Me.cboSchedule2.Enabled = True
        Else
            ' A name not in the lists starts a live probe. If the probe fails, the options stay in
            ' the all-enabled state set above, and Button1 keeps whatever state it had.
            Dim bStatusFlag As Boolean = GetCameraInfo()
            If bStatusFlag = True Then
                'Motion Detect
                If nMotionDetect = 1 Then
                    Me.Button1.Enabled = True
                    Me.RBRecordType2.Enabled = True
                    Me.RBRecordType4.Enabled = True
                    Me.cboSchedule2.Enabled = True
                Else
                    Me.Button1.Enabled = False
                    Me.RBRecordType2.Enabled = False
                    Me.RBRecordType4.Enabled = False
                    Me.cboSchedule2.Enabled = False
                    If Me.RBRecordType2.Checked = True Or Me.RBRecordType4.Checked = True Then
                        Me.RBRecordType0.Checked = True
                    End If
                End If

                ' RBRecordType3 needs both TriggerIn and TriggerOut. If either is missing, it is
                ' disabled and a check on it falls back to RBRecordType0.
                If nTriggerIn = 1 And nTriggerOut = 1 Then
                    Me.RBRecordType3.Enabled = True
                Else
                    Me.RBRecordType3.Enabled = False
                    If Me.RBRecordType3.Checked = True Then
                        Me.RBRecordType0.Checked = True
                    End If
                End If

                ' Mode 1 drops RBStreamType2. Mode 2 leaves only RBStreamType1 and checks it
                ' whatever was checked before. Mode 4 enables all three. Mode 0 leaves them as set
                ' above.
                If nStreamMode = 1 Then
                    Me.RBStreamType.Enabled = True
                    Me.RBStreamType1.Enabled = True
                    Me.RBStreamType2.Enabled = False

                    If Me.RBStreamType2.Checked = True Then
                        Me.RBStreamType.Checked = True
                    End If

                ElseIf nStreamMode = 2 Then
                    Me.RBStreamType.Enabled = False
                    Me.RBStreamType1.Enabled = True
                    Me.RBStreamType2.Enabled = False
                    Me.RBStreamType1.Checked = True
                ElseIf nStreamMode = 4 Then
                    Me.RBStreamType.Enabled = True
                    Me.RBStreamType1.Enabled = True
                    Me.RBStreamType2.Enabled = True
                End If
            End If
        End If

    End Sub

End Class
