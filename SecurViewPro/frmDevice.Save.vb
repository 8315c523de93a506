Option Strict Off
Option Explicit On
Partial Public Class frmDevice
    Inherits System.Windows.Forms.Form
#Region "Save"
    Private Sub cmdSaveDevice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaveDevice.Click
        ' Every Deviceinfo, Camerainfo and DEV_EW_REL statement in both cases goes through AMod,
        ' which points at AHERA.mdb under DBNewPath. EVENT_LIVE and Cam_Event rows go through a
        ' separate object opened on EVENT.mdb further down.
        Dim AMod As New AccessDB(DBNewPath & "\AHERA.mdb", "DB_PASSWORD")

        ' rs only ever receives the one-cell result of a max() query, which is how the handler
        ' learns the id of the row it has just inserted.
        Dim rs As DataTable
        Dim SQL As String
        Dim CmdRecNo As String
        ' cnt walks the DeviceCamera list rows during the free-channel search on the add path.
        Dim cnt As Integer
        Dim NoIO As Boolean
        ' These three defaults are used whenever no sensitivity is read: record types other than 2
        ' and 4, or an unrecognised reply. They must stay numeric text because they go through
        ' CInt at insert time.
        Dim sensitivities() As String = {"100", "100", "100"}

        ' Matched holds the recording channel chosen for a new camera. After the search, 0 means
        ' no channel is free, and any other value lies between 1 and TotalRecChannel.
        Dim Matched As Integer
        ' tmpAry holds the lines produced by Split. It is declared Object, so its indexing and
        ' UBound are resolved at run time under Option Strict Off.
        Dim tmpAry As Object
        ' RecNo and dno both carry a sch_sqno key. RecNo takes the cboSchedule selection (the
        ' first scheduled type) and dno takes the cboSchedule2 selection (the second scheduled
        ' type).
        Dim RecNo, dno As String
        ' channel is only used on the modify path, where it holds the channel already stored for
        ' the selected camera.
        Dim channel As Integer
        ' reci has two jobs: it is the candidate channel in the search loop and the line index
        ' while parsing a camera reply. The two uses never overlap in time.
        Dim reci As Integer
        ' si counts the sensitivity values stored so far, so it is also the next index into
        ' sensitivities.
        Dim si As Integer
        ' sCameraname is the trimmed title with apostrophes stripped. cameraid is the modify
        ' path's id, kept as text and placed unquoted into SQL.
        Dim sCameraname, cameraid As String
        Dim eventSql As String
        ' padLength counts the spaces appended to c_cstr. It runs from 0 to 4095, so exactly 4096
        ' spaces are added.
        Dim padLength As Integer
        Dim c_cstr As String
        ' recDevNo and recCamNo hold the newest deviceid and cameraid, read back right after each
        ' insert on the add path.
        Dim recDevNo, recCamNo As String
        ' recCmdIdx (add) and recCurIdx (modify) hold the same record-type code. It is written to
        ' rec_type, it decides the DEV_EW_REL writes, and it is passed to INS_CMD_REC.
        Dim recCmdIdx, recCurIdx As Integer

        ' The button stays disabled for the whole save so a second click cannot start another
        ' insert. Every early exit turns it back on, and so does the label at the end.
        cmdSaveDevice.Enabled = False

        ' DeviceMode picks between inserting a new camera ("New") and updating the selected one
        ' ("Modify"). Both cases run the same field checks in the same order before any SQL is
        ' executed.
        Select Case DeviceMode
            Case "New"
                ' Each failed check below shows its message, moves focus to the offending control
                ' where one applies, re-enables the button and leaves before this handler executes
                ' any SQL, so a rejected form writes nothing.
                If Trim(txtCameraTitle.Text) = "" Then
                    MsgBox(GL("dv_msg23", "Camera title can't be empty string."), MsgBoxStyle.Information)
                    cmdSaveDevice.Enabled = True
                    Exit Sub
                End If
                ' A SelectedIndex below 0 means no entry of cboModel is chosen, whatever text the
                ' combo shows.
                If cboModel.SelectedIndex < 0 Then
                    MsgBox(GL("dv_msg17", "You must input the model name."))
                    cboModel.Focus()
                    cmdSaveDevice.Enabled = True
                    Exit Sub
                End If


                ' When no model name is typed, the combo text is used. Only models outside the
                ' listed families cause a GetCameraInfo call to the camera.
                If Trim(txtModelName.Text) = "" Then
                    ' The combo text becomes the model name here. Every later model comparison in
                    ' this case reads txtModelName, so this copy decides the stream code, the
                    ' family code, the CGI path and the trigger step.
                    txtModelName.Text = cboModel.Text
                    If Trim(txtModelName.Text) = "TV-IP100-N" Or Trim(txtModelName.Text) = "TV-IP100W-N" _
                      Or Trim(txtModelName.Text) = "TV-IP400W" Or Trim(txtModelName.Text) = "TV-IP400" _
                      Or Trim(txtModelName.Text) = "TV-IP501P" Or Trim(txtModelName.Text) = "TV-IP501W" _
                      Or Trim(txtModelName.Text) = "TV-IP600W" Or Trim(txtModelName.Text) = "TV-IP600" Then
                        NoIO = True
                    ElseIf Trim(txtModelName.Text) = "TV-IP301W" Or Trim(txtModelName.Text) = "TV-IP301" Then
                        NoIO = True

                    ElseIf Trim(txtModelName.Text) = "TV-IP522P" Or Trim(txtModelName.Text) = "TV-IP512P" Or Trim(txtModelName.Text) = "TV-IP512WN" Then
                        NoIO = True

                    ElseIf Trim(txtModelName.Text) = "TV-IP201W" _
                        Or Trim(txtModelName.Text) = "TV-IP201P" _
                        Or Trim(txtModelName.Text) = "TV-IP201" Then
                        NoIO = True
                    Else
                        GetCameraInfo()
                        NoIO = False
                    End If
                    ' The button is switched back on while validation is still running. It is
                    ' disabled again together with the other controls before the first write.
                    cmdSaveDevice.Enabled = True
                End If

                If Trim(txtIPAddress.Text) = "" Then
                    MsgBox(GL("dv_msg18", "You must input ip address data."))
                    txtIPAddress.Focus()
                    cmdSaveDevice.Enabled = True
                    Exit Sub
                End If

                If Trim(txtWebport.Text) = "" Then
                    MsgBox(GL("dv_msg19", "You must input web port data."))
                    txtWebport.Focus()
                    cmdSaveDevice.Enabled = True
                    Exit Sub
                End If

                ' IsNumeric is tested first, and OrElse stops there on failure, so CLng only ever
                ' sees numeric text. For example, "8080" passes, "70000" fails the 65535 bound,
                ' and "abc" fails IsNumeric without reaching CLng.
                If Not IsNumeric(Trim(txtWebport.Text)) OrElse CLng(Trim(txtWebport.Text)) > 65535 Then
                    MsgBox(GL("sys_message2", "This is a error prot number!"))
                    txtWebport.Focus()
                    cmdSaveDevice.Enabled = True
                    Exit Sub
                End If

                If Trim(txtConnectAct.Text) = "" Then
                    MsgBox(GL("dv_msg20", "You must input account data."))
                    txtConnectAct.Focus()
                    cmdSaveDevice.Enabled = True
                    Exit Sub
                End If

                ' A schedule is demanded only when recording is on and one of the two scheduled
                ' types is chosen. Local scheduling needs cboSchedule and remote needs
                ' cboSchedule2.
                If (RBRecordType1.Checked And RBRecord1.Checked) AndAlso cboSchedule.Text = "" Then
                    MsgBox(GL("dv_msg21", "You must record schedule setting."))
                    cboSchedule.Focus()
                    cmdSaveDevice.Enabled = True
                    Exit Sub
                End If
                If (RBRecordType4.Checked And RBRecord1.Checked) AndAlso cboSchedule2.Text = "" Then
                    MsgBox(GL("dv_msg21", "You must record schedule setting."))
                    cboSchedule2.Focus()
                    cmdSaveDevice.Enabled = True
                    Exit Sub
                End If

                ' This message is informational only. The save continues after it is dismissed.
                If Trim(txtModelName.Text) = "TV-IP301" Or Trim(txtModelName.Text) = "TV-IP301W" Then
                    MsgBox(GL("dv_msg38", "Please be sure the setting of stream type is the same as network camera streaming."))
                End If
                ' Finds the lowest recording channel from 1 to TotalRecChannel that no row of
                ' DeviceCamera uses in column 3, and leaves it in Matched. Matched stays 0 when
                ' every channel is taken. With TotalRecChannel = 4 and channels 1, 2 and 4 in use,
                ' reci 1 and 2 hit and reset Matched to 0, reci 3 misses, so Matched = 3. With
                ' channels 1 to 4 all in use, reci reaches 5, finds no row, and then passes
                ' TotalRecChannel + 1, which forces Matched back to 0.
                reci = 1
                Matched = 0
                While Matched = 0
                    Matched = reci
                    ' Every row's column 3 must hold a whole number, because CInt throws on
                    ' anything else. The channel read here is the one the new camera must not
                    ' collide with.
                    For cnt = 0 To DeviceCamera.Items.Count - 1
                        If CInt(DeviceCamera.Items(cnt).SubItems(3).Text) = reci Then
                            Matched = 0
                            Exit For
                        End If
                    Next
                    reci = reci + 1
                    If reci > TotalRecChannel + 1 Then
                        Matched = 0
                        Exit While
                    End If
                End While
                ' Reaching this point with Matched = 0 is the only case that means all channels
                ' are occupied. Any value that gets past it lies between 1 and TotalRecChannel.
                If Matched = 0 Then
                    ' The limit message is built from TotalRecChannel directly. When it shows,
                    ' nothing has been written and the controls are still enabled.
                    MsgBox("The system can only manage up to " & CStr(TotalRecChannel) & " network cameras.")
                    cmdSaveDevice.Enabled = True
                    Exit Sub
                End If
                ' The trigger option's state is kept for the power management step, because the
                ' controls are disabled below for the length of the save.
                Dim bTriggerIO As Boolean = RBRecordType3.Enabled
                '
                cmdPreview.Enabled = False
                ' Every button that could start another action or leave the form is disabled next.
                ' Of these, this handler turns back on only cmdSaveDevice, at the exit label.
                cmdSearchDevice.Enabled = False
                cmdDisconnect.Enabled = False
                cmdCancelDevice.Enabled = False
                cmdBack.Enabled = False
                Button1.Enabled = False
                cmdSaveDevice.Enabled = False
                '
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
                '
                CmdRecNo = "4"
                ' CmdRecNo becomes dv_dm_sqno. Listed models get a fixed code. For an unlisted
                ' model, nStreamMode 1, 2 or 4 picks the code, and any other nStreamMode keeps the
                ' default "4". For example, an unlisted model with nStreamMode = 2 stores "2", and
                ' with nStreamMode = 3 it stores "4".
                If Trim(txtModelName.Text) = "TV-IP100-N" Or Trim(txtModelName.Text) = "TV-IP100W-N" _
                  Or Trim(txtModelName.Text) = "TV-IP400W" Or Trim(txtModelName.Text) = "TV-IP400" _
                  Or Trim(txtModelName.Text) = "TV-IP501P" Or Trim(txtModelName.Text) = "TV-IP501W" _
                  Or Trim(txtModelName.Text) = "TV-IP600W" Or Trim(txtModelName.Text) = "TV-IP600" Then
                    CmdRecNo = "2"
                ElseIf Trim(txtModelName.Text) = "TV-IP301W" Or Trim(txtModelName.Text) = "TV-IP301" Then
                    CmdRecNo = "1"
                ElseIf Trim(txtModelName.Text) = "TV-IP522P" Then
                    CmdRecNo = "4"
                ElseIf Trim(txtModelName.Text) = "TV-IP512P" Or Trim(txtModelName.Text) = "TV-IP512WN" Then
                    CmdRecNo = "1"
                ElseIf Trim(txtModelName.Text) = "TV-IP201W" _
                    Or Trim(txtModelName.Text) = "TV-IP201P" _
                    Or Trim(txtModelName.Text) = "TV-IP201" Then
                    CmdRecNo = "2"
                ElseIf nStreamMode = 1 Then
                    CmdRecNo = "1"
                ElseIf nStreamMode = 2 Then
                    CmdRecNo = "2"
                ElseIf nStreamMode = 4 Then
                    CmdRecNo = "4"
                End If
                ' The title is trimmed before apostrophes are stripped. A title of " Lobby's cam "
                ' therefore becomes "Lobbys cam".
                sCameraname = Trim(txtCameraTitle.Text)
                ' Apostrophes are removed from the camera name rather than doubled. The same
                ' sCameraname goes into Deviceinfo, Camerainfo and EVENT_LIVE, so those copies
                ' always match. The other text fields keep their apostrophes, doubled inside the
                ' SQL literals.
                sCameraname = Replace(sCameraname, "'", "")
                ' The Tcpport column receives a model-family code from 1 to 8. Every model not
                ' listed below gets "1".
                Dim ConnectMode As String
                ' The families tested here are grouped differently from the CmdRecNo groups.
                ' Models that share a stream code can still get different family codes, so the two
                ' chains must be edited separately.
                If Trim(txtModelName.Text) = "TV-IP100-N" Or Trim(txtModelName.Text) = "TV-IP100W-N" Then
                    ConnectMode = "2"
                ElseIf Trim(txtModelName.Text) = "TV-IP201W" Or Trim(txtModelName.Text) = "TV-IP201P" Or Trim(txtModelName.Text) = "TV-IP201" Then
                    ConnectMode = "3"
                ElseIf Trim(txtModelName.Text) = "TV-IP301W" Or Trim(txtModelName.Text) = "TV-IP301" Then
                    ConnectMode = "4"
                ElseIf Trim(txtModelName.Text) = "TV-IP400W" Or Trim(txtModelName.Text) = "TV-IP400" Then
                    ConnectMode = "5"
                ElseIf Trim(txtModelName.Text) = "TV-IP501P" Or Trim(txtModelName.Text) = "TV-IP501W" Then
                    ConnectMode = "6"
                ElseIf Trim(txtModelName.Text) = "TV-IP522P" Or Trim(txtModelName.Text) = "TV-IP512P" Or Trim(txtModelName.Text) = "TV-IP512WN" Then
                    ConnectMode = "7"
                ElseIf Trim(txtModelName.Text) = "TV-IP600W" Or Trim(txtModelName.Text) = "TV-IP600" Then
                    ConnectMode = "8"
                Else
                    ConnectMode = "1"
                End If

                ' The column list and the appended values must stay in the same order: nvrtype is
                ' the literal '1', nvrcam gets the channel, cstatus 2, then inputdate, inputuser
                ' and the dno schedule key.
                SQL = "Insert into Deviceinfo"
                ' dv_db_sqno is listed only when dev_BrandNo(0) is non-blank. Otherwise the column
                ' is left out of the insert entirely.
                If Trim(dev_BrandNo(0)) <> "" Then
                    ' dev_BrandNo(0) and CmdRecNo go in unquoted, so both must be numeric text.
                    ' Webport and Tcpport are written as quoted text.
                    SQL = SQL & "(dv_db_sqno,dv_dm_sqno,cameranum,Devicename,Deviceip,Webport,Tcpport,Account,Passwd,nvrtype,nvrcam,cstatus,inputdate,inputuser,dno) values (" & Trim(dev_BrandNo(0)) & "," & CmdRecNo & ",1,'" & sCameraname & "','" & Replace(Trim(txtIPAddress.Text), "'", "''") & "','" & Replace(Trim(txtWebport.Text), "'", "''") & "','" & ConnectMode & "','" & Replace(Trim(txtConnectAct.Text), "'", "''") & "','" & Replace(Trim(txtConnectPwd.Text), "'", "''") & "','1',"
                Else
                    SQL = SQL & "(dv_dm_sqno,cameranum,Devicename,Deviceip,Webport,Tcpport,Account,Passwd,nvrtype,nvrcam,cstatus,inputdate,inputuser,dno) values (" & CmdRecNo & ",1,'" & sCameraname & "','" & Replace(Trim(txtIPAddress.Text), "'", "''") & "','" & Replace(Trim(txtWebport.Text), "'", "''") & "','" & ConnectMode & "','" & Replace(Trim(txtConnectAct.Text), "'", "''") & "','" & Replace(Trim(txtConnectPwd.Text), "'", "''") & "','1',"
                End If

                ' After the search Matched lies between 1 and TotalRecChannel, so nvrcam receives
                ' the channel the search chose.
                If Matched <= TotalRecChannel Then
                    SQL = SQL & Matched & ","
                Else
                    SQL = SQL & 0 & ","
                End If
                ' cstatus is written as 2 for every new device, matching the value the modify path
                ' stores.
                SQL = SQL & 2 & ",'"

                ' The dno column holds the schedule key: sch_sqno at cboSchedule's index for type
                ' 1, at cboSchedule2's index for type 4, and 0 for every other type.
                If RBRecordType1.Checked Then
                    ' sch_sqno is indexed by the combo's SelectedIndex, so its entries must follow
                    ' the same order as cboSchedule's items. The key is placed unquoted and closes
                    ' the value list.
                    RecNo = sch_sqno(cboSchedule.SelectedIndex)
                    ' Now.ToString follows the current culture's date format, so the stored
                    ' inputdate text depends on the machine's regional settings.
                    SQL &= Now.ToString & "','" & LoginID & "'," & RecNo & ")"
                ElseIf RBRecordType4.Checked Then
                    ' Here the key comes from the cboSchedule2 index, under the same ordering rule
                    ' as cboSchedule and sch_sqno.
                    dno = sch_sqno(cboSchedule2.SelectedIndex)
                    SQL &= Now.ToString & "','" & LoginID & "'," & dno & ")"
                Else
                    ' For every type other than the two scheduled ones, dno is written as 0.
                    SQL &= Now.ToString & "','" & LoginID & "',0)"
                End If

                ' The Deviceinfo insert must run before the max(deviceid) read, because the new
                ' row's id is taken to be the largest one in the table.
                AMod.Execute(SQL)
                '
                rs = AMod.GetDataTable("select max(deviceid) from Deviceinfo")
                ' The largest deviceid becomes the Deviceid of the Camerainfo row. This holds only
                ' if no other insert into Deviceinfo lands between the two statements.
                recDevNo = rs.Rows(0)(0)
                '
                SQL = "Insert into Camerainfo (Deviceid,Camerano,Cameraname,nvrcam,rec_status,cam_format,inputdate,inputuser,rec_type,sensitivity1,sensitivity2,sensitivity3,remark) "
                ' Camerano is always 1 for a new device. The camera name is the same stripped
                ' sCameraname stored in Deviceinfo.
                SQL = SQL & "values (" & recDevNo & ",1,'" & sCameraname & "',"

                '
                If Matched <= TotalRecChannel Then
                    ' nvrcam in Camerainfo gets the same channel written to Deviceinfo, so the two
                    ' rows agree on the channel.
                    SQL = SQL & Matched & ","
                Else
                    SQL = SQL & 0 & ","
                End If
                ' rec_status is 0 only when RBRecord is checked; every record type writes 1.
                ' recCmdIdx records which type applies: 0 off, 1 for type 0, 4 for type 1
                ' (cboSchedule), 2 for type 2, 5 for type 4 (cboSchedule2), 3 for type 3. The
                ' later DEV_EW_REL and INS_CMD_REC steps branch on this value.
                If RBRecord.Checked Then
                    ' When recording is off, rec_status is 0, rec_type 0, no camera query runs,
                    ' and the sensitivities keep their defaults.
                    SQL = SQL & "0,"
                    recCmdIdx = 0
                Else
                    ' Each checked type appends its own rec_status value. The statement stays well
                    ' formed only when exactly one of these types is checked.
                    If RBRecordType0.Checked Then
                        SQL = SQL & "1,"
                        recCmdIdx = 1
                    End If
                    If RBRecordType1.Checked Then
                        SQL = SQL & "1,"
                        recCmdIdx = 4
                    End If
                    If RBRecordType2.Checked Then
                        SQL = SQL & "1,"
                        recCmdIdx = 2
                        ' Runs on the form's thread, so the window does not respond for these 2
                        ' seconds before the camera is queried.
                        Sleep(2000)

                        ' The three models in this branch are queried at motion.cgi. Every other
                        ' model is queried at md.cgi with action=listall.
                        If Trim(txtModelName.Text) = "TV-IP522P" Or Trim(txtModelName.Text) = "TV-IP512P" Or Trim(txtModelName.Text) = "TV-IP512WN" Then
                            ' c_cstr is padded to exactly 4096 spaces, the same size passed to
                            ' OnGetCGI with StrPtr(c_cstr). The reply is then read back from
                            ' c_cstr, so the padding length and the size argument must change
                            ' together.
                            c_cstr = ""
                            ' Building the 4096-space buffer happens before each call, so no part
                            ' of an earlier reply is left in it.
                            padLength = 0
                            While padLength <= 4095
                                c_cstr = c_cstr & " "
                                padLength = padLength + 1
                            End While
                            ' The Try covers the call and the parsing. Any exception leaves the
                            ' sensitivities as they stood and lets the save go on.
                            Try
                                ' The port is converted from the untrimmed text. Validation
                                ' already proved the trimmed text numeric, and CLng accepts the
                                ' surrounding spaces.
                                OnGetCGI(Trim(txtIPAddress.Text), CLng(txtWebport.Text), Trim(txtConnectAct.Text), Trim(txtConnectPwd.Text), "/config/motion.cgi", 4096, StrPtr(c_cstr))
                                ' Only a reply that starts with "enable=" is parsed; any other
                                ' reply leaves sensitivities at their defaults. The reply is split on
                                ' CRLF. The first element and the last element are skipped. Each
                                ' remaining line containing "sensitivity" gives the text after its
                                ' first "=". For example, "sensitivity2=55" has "=" at position
                                ' 13, so "55" is stored.
                                If Mid(c_cstr, 1, 7) = "enable=" Then
                                    ' For example, if c_cstr holds "enable=1", CRLF,
                                    ' "sensitivity1=40", CRLF and then other text, Split gives
                                    ' three elements. The loop visits only index 1 and stores "40"
                                    ' in sensitivities(0), so the other two stay "100".
                                    tmpAry = Split(c_cstr, vbCrLf)
                                    si = 0
                                    ' reci is reused as the loop counter here. The chosen channel
                                    ' lives in Matched, which this loop does not touch.
                                    For reci = 1 To UBound(tmpAry) - 1
                                        ' InStr uses binary comparison here, so only the lowercase
                                        ' word "sensitivity" matches.
                                        If InStr(tmpAry(reci), "sensitivity") > 0 Then
                                            ' sensitivities have room for three values only. Inside this
                                            ' Try, a fourth sensitivity line throws, the Catch
                                            ' swallows it, and the three values already stored are
                                            ' kept.
                                            sensitivities(si) = Mid(tmpAry(reci), InStr(tmpAry(reci), "=") + 1)
                                            ' si is never reset between lines, so the values fill
                                            ' sensitivities in the order the lines appear in the
                                            ' reply.
                                            si = si + 1
                                        End If
                                    Next
                                End If
                            Catch ex As Exception
                            End Try

                        Else
                            c_cstr = ""
                            padLength = 0
                            While padLength <= 4095
                                c_cstr = c_cstr & " "
                                padLength = padLength + 1
                            End While
                            ' Unlike the motion.cgi branch, neither this call nor its parsing is
                            ' inside a Try, so an exception thrown here leaves the handler.
                            OnGetCGI(Trim(txtIPAddress.Text), CLng(txtWebport.Text), Trim(txtConnectAct.Text), Trim(txtConnectPwd.Text), "/cgi/motion/md.cgi?action=listall", 4096, StrPtr(c_cstr))
                            ' For the other models the md.cgi reply must start with "id=" to be
                            ' parsed. The lines are handled with the same rules as the motion.cgi
                            ' reply, but with no Try here, sensitivity lines past the third are
                            ' skipped.
                            If Mid(c_cstr, 1, 3) = "id=" Then
                                tmpAry = Split(c_cstr, vbCrLf)
                                si = 0
                                For reci = 1 To UBound(tmpAry) - 1
                                    ' The si <= UBound(sensitivities) test caps the stores at
                                    ' three: si takes the values 0, 1 and 2, and at 3 any further
                                    ' sensitivity line is passed over.
                                    If InStr(tmpAry(reci), "sensitivity") > 0 And si <= UBound(sensitivities) Then
                                        sensitivities(si) = Mid(tmpAry(reci), InStr(tmpAry(reci), "=") + 1)
                                        si = si + 1
                                    End If
                                Next
                            End If
                        End If

                    End If
                    ' The second scheduled type repeats the same 2-second wait, query and parse as
                    ' the motion type. It fills the same sensitivities array and records code 5.
                    If RBRecordType4.Checked Then
                        SQL = SQL & "1,"
                        recCmdIdx = 5
                        Sleep(2000)
                        If Trim(txtModelName.Text) = "TV-IP522P" Or Trim(txtModelName.Text) = "TV-IP512P" Or Trim(txtModelName.Text) = "TV-IP512WN" Then
                            ' Here the Try also encloses building the buffer, not only the call
                            ' and the parsing.
                            Try
                                c_cstr = ""
                                padLength = 0
                                While padLength <= 4095
                                    c_cstr = c_cstr & " "
                                    padLength = padLength + 1
                                End While
                                OnGetCGI(Trim(txtIPAddress.Text), CLng(txtWebport.Text), Trim(txtConnectAct.Text), Trim(txtConnectPwd.Text), "/config/motion.cgi", 4096, StrPtr(c_cstr))
                                If Mid(c_cstr, 1, 7) = "enable=" Then
                                    tmpAry = Split(c_cstr, vbCrLf)
                                    si = 0
                                    For reci = 1 To UBound(tmpAry) - 1
                                        If InStr(tmpAry(reci), "sensitivity") > 0 Then
                                            sensitivities(si) = Mid(tmpAry(reci), InStr(tmpAry(reci), "=") + 1)
                                            si = si + 1
                                        End If
                                    Next
                                End If
                            Catch ex As Exception
                            End Try

                        Else
                            c_cstr = ""
                            padLength = 0
                            While padLength <= 4095
                                c_cstr = c_cstr & " "
                                padLength = padLength + 1
                            End While
                            OnGetCGI(Trim(txtIPAddress.Text), CLng(txtWebport.Text), Trim(txtConnectAct.Text), Trim(txtConnectPwd.Text), "/cgi/motion/md.cgi?action=listall", 4096, StrPtr(c_cstr))
                            If Mid(c_cstr, 1, 3) = "id=" Then
                                tmpAry = Split(c_cstr, vbCrLf)
                                si = 0
                                For reci = 1 To UBound(tmpAry) - 1
                                    If InStr(tmpAry(reci), "sensitivity") > 0 And si <= UBound(sensitivities) Then
                                        sensitivities(si) = Mid(tmpAry(reci), InStr(tmpAry(reci), "=") + 1)
                                        si = si + 1
                                    End If
                                Next
                            End If
                        End If
                    End If
                    ' Type 3 appends only its status and code. No camera is queried, so the
                    ' default sensitivities are stored.
                    If RBRecordType3.Checked Then
                        SQL = SQL & "1,"
                        recCmdIdx = 3
                    End If
                End If

                ' cam_format is 0 for RBStreamType, 2 for RBStreamType2, and 1 for anything else,
                ' including RBStreamType1.
                If RBStreamType.Checked Then
                    ' Each branch closes cam_format with an opening quote, so the inputdate text
                    ' appended next is inside a quoted literal.
                    SQL = SQL & "0,'"
                ElseIf RBStreamType2.Checked Then
                    SQL = SQL & "2,'"
                Else
                    SQL = SQL & "1,'"
                End If
                ' inputdate and inputuser are both quoted text, and LoginID is placed without
                ' doubling any apostrophes.
                SQL = SQL & Now.ToString & "','" & LoginID & "'"
                ' rec_type receives the record-type code. When recording is off it is 0, set in
                ' the RBRecord branch.
                SQL = SQL & "," & recCmdIdx & ","

                ' Each parsed sensitivity must convert with CInt, or the Camerainfo insert is
                ' never built. A value like "55" becomes 55; "100" is the untouched default.
                SQL &= CInt(sensitivities(0)) & "," & CInt(sensitivities(1)) & "," & CInt(sensitivities(2)) & ","
                ' remark takes the model name untrimmed, with apostrophes doubled, so it may
                ' differ by surrounding spaces from the trimmed name used in the comparisons.
                SQL &= "'" & Replace(txtModelName.Text, "'", "''") & "')"
                ' If this statement fails, the Deviceinfo row written earlier stays in place,
                ' because the two inserts are separate statements.
                AMod.Execute(SQL)




                '電力管理
                If bTriggerIO = True And RBRecord1.Checked = True Then
                    ' The trigger call is made only for a model outside every listed family, when
                    ' the trigger option was enabled before the controls were locked and recording
                    ' is on. Type 3 sends enable=1&triggerout=1, and any other type sends
                    ' enable=0&triggerout=0.
                    If (Not Trim(txtModelName.Text) = "TV-IP100-N" And Not Trim(txtModelName.Text) = "TV-IP100W-N" _
                        And Not Trim(txtModelName.Text) = "TV-IP400W" And Not Trim(txtModelName.Text) = "TV-IP400" _
                        And Not Trim(txtModelName.Text) = "TV-IP501P" And Not Trim(txtModelName.Text) = "TV-IP501W" _
                        And Not Trim(txtModelName.Text) = "TV-IP600W" And Not Trim(txtModelName.Text) = "TV-IP600") _
                        AndAlso (Not Trim(txtModelName.Text) = "TV-IP301W" And Not Trim(txtModelName.Text) = "TV-IP301") _
                        AndAlso (Not Trim(txtModelName.Text) = "TV-IP522P" And Not Trim(txtModelName.Text) = "TV-IP512P" And Not Trim(txtModelName.Text) = "TV-IP512WN") _
                        AndAlso (Not Trim(txtModelName.Text) = "TV-IP201W" And Not Trim(txtModelName.Text) = "TV-IP201P" And Not Trim(txtModelName.Text) = "TV-IP201") Then
                        If RBRecordType3.Checked Then
                            CGI_SET("/admin/gpiotrig.cgi?enable=1&triggerout=1")
                        Else
                            CGI_SET("/admin/gpiotrig.cgi?enable=0&triggerout=0")
                        End If
                    End If
                End If

                '

                rs = AMod.GetDataTable("select max(cameraid) from Camerainfo")
                ' The largest cameraid is taken as the new camera's id. It keys DEV_EW_REL,
                ' EVENT_LIVE, Cam_Event and the INS_CMD_REC call below.
                recCamNo = rs.Rows(0)(0)

                ' A schedule link is written only for the two scheduled types. Type 4 pairs the
                ' camera with cboSchedule's key, type 5 with cboSchedule2's key, together with the
                ' channel in Matched.
                If recCmdIdx = 4 Then
                    '*******本機排程儲存
                    RecNo = sch_sqno(cboSchedule.SelectedIndex)
                    ' The camera id, channel and schedule key are all placed unquoted, so each
                    ' must be numeric text.
                    SQL = "insert into DEV_EW_REL (der_cam_sqno,der_ch_id,der_ew_sqno) values (" & recCamNo & "," & Matched & "," & RecNo & ")"
                    AMod.Execute(SQL)
                End If
                ' Codes 4 and 5 are set by mutually exclusive branches of one record type each, so
                ' at most one schedule link is inserted for a new camera.
                If recCmdIdx = 5 Then
                    '*******遠端排程儲存
                    dno = sch_sqno(cboSchedule2.SelectedIndex)
                    ' The remote schedule link uses the cboSchedule2 key but the same camera and
                    ' channel as the local one.
                    SQL = "insert into DEV_EW_REL (der_cam_sqno,der_ch_id,der_ew_sqno) values (" & recCamNo & "," & Matched & "," & dno & ")"
                    AMod.Execute(SQL)
                End If


                '
                If Not FindProc("nvr stream server pro") Then
                    'NonNVR
                    Dim EventMod As New AccessDB(DBNewPath & "\EVENT.mdb", "DB_PASSWORD")
                    ' When FindProc reports that the named process is not running, the event rows
                    ' are written straight into EVENT.mdb instead of going through INS_CMD_REC.
                    ' el_type, el_smtp and el_ftp are written as fixed constants.
                    eventSql = "insert into EVENT_LIVE (el_cam_sqno,el_ch_id,el_dev_title,el_type,el_smtp,el_ftp) values("
                    eventSql = eventSql & recCamNo & "," & CStr(Matched) & ",'" & sCameraname & "',1,9,9)"
                    EventMod.Execute(eventSql)
                    MySleep(1)
                    ' Cam_Event gets one row per new camera, keyed by the same camera id and
                    ' channel as the EVENT_LIVE row.
                    eventSql = "insert into Cam_Event (el_cam_sqno,el_ch_id) values("
                    eventSql = eventSql & recCamNo & "," & CStr(Matched) & ")"
                    EventMod.Execute(eventSql)
                    MySleep(1)

                Else
                    ' The "1" passed here marks an add. The modify path passes "2" with the same
                    ' argument layout.
                    INS_CMD_REC(recCmdIdx, recCamNo, Matched, Trim(txtIPAddress.Text), Trim(txtWebport.Text), Trim(txtConnectAct.Text), Trim(txtConnectPwd.Text), sCameraname, "1", CInt(sensitivities(0)), CInt(sensitivities(1)), CInt(sensitivities(2)))
                    ' Both branches of this choice end with a MySleep call before the completion
                    ' messages appear.
                    MySleep(2)
                End If

                ' This is only a warning. The camera has already been saved when it appears.
                If RBRecord1.Checked AndAlso RecordPath = "" Then
                    ' RecordPath is checked only after every write has finished, so an empty path
                    ' never blocks the save.
                    MsgBox(GL("dv_msg43", "The video recording path is empty."))
                End If

                ' This success message appears only after every insert and the event step have run
                ' without throwing.
                MsgBox(GL("dv_msg22", "Device camera information set up finish."))
                ' cmdBack_Click is called directly with this handler's sender and e, after the
                ' success message has been dismissed.
                cmdBack_Click(sender, e)

                ' DeviceChangeMode is set only after cmdBack_Click returns, so any code run by
                ' that call still sees the earlier value.
                DeviceChangeMode = "New"


            ' Modify runs the same checks, but updates the rows tied to the selected list row and
            ' to txtCameraID. It runs no free-channel search, so the camera keeps its channel.
            Case "Modify"
                If Trim(txtCameraTitle.Text) = "" Then
                    MsgBox(GL("dv_msg23", "Camera title can't be empty string."), MsgBoxStyle.Information)
                    ' This jumps to the shared exit label, which re-enables the save button just
                    ' as the other early exits do.
                    GoTo cmdSaveDevice_ClickExit
                End If
                ' From here the checks match the add path one for one, including the model-name
                ' fallback and its GetCameraInfo call.
                If cboModel.SelectedIndex < 0 Then
                    MsgBox(GL("dv_msg17", "You must input the model name."))
                    cboModel.Focus()
                    cmdSaveDevice.Enabled = True
                    Exit Sub
                End If

                If Trim(txtModelName.Text) = "" Then
                    txtModelName.Text = cboModel.Text
                    If Trim(txtModelName.Text) = "TV-IP100-N" Or Trim(txtModelName.Text) = "TV-IP100W-N" _
                      Or Trim(txtModelName.Text) = "TV-IP400W" Or Trim(txtModelName.Text) = "TV-IP400" _
                      Or Trim(txtModelName.Text) = "TV-IP501P" Or Trim(txtModelName.Text) = "TV-IP501W" _
                      Or Trim(txtModelName.Text) = "TV-IP600W" Or Trim(txtModelName.Text) = "TV-IP600" Then
                        NoIO = True
                    ElseIf Trim(txtModelName.Text) = "TV-IP301W" Or Trim(txtModelName.Text) = "TV-IP301" Then
                        NoIO = True

                    ElseIf Trim(txtModelName.Text) = "TV-IP522P" Or Trim(txtModelName.Text) = "TV-IP512P" Or Trim(txtModelName.Text) = "TV-IP512WN" Then
                        NoIO = True

                    ElseIf Trim(txtModelName.Text) = "TV-IP201W" _
                        Or Trim(txtModelName.Text) = "TV-IP201P" _
                        Or Trim(txtModelName.Text) = "TV-IP201" Then
                        NoIO = True
                    Else
                        GetCameraInfo()
                        NoIO = False
                    End If
                    ' As on the add path, the button comes back on here, and it is disabled again
                    ' with the other controls before any write.
                    cmdSaveDevice.Enabled = True
                End If

                If Trim(txtIPAddress.Text) = "" Then
                    MsgBox(GL("dv_msg18", "You must input ip address data."))
                    txtIPAddress.Focus()
                    cmdSaveDevice.Enabled = True
                    Exit Sub
                End If

                If Trim(txtWebport.Text) = "" Then
                    MsgBox(GL("dv_msg19", "You must input web port data."))
                    txtWebport.Focus()
                    cmdSaveDevice.Enabled = True
                    Exit Sub
                End If

                ' The same port rule as the add path applies: numeric text up to 65535, with CLng
                ' reached only after IsNumeric passes.
                If Not IsNumeric(Trim(txtWebport.Text)) OrElse CLng(Trim(txtWebport.Text)) > 65535 Then
                    MsgBox(GL("sys_message2", "This is a error prot number!"))
                    txtWebport.Focus()
                    cmdSaveDevice.Enabled = True
                    Exit Sub
                End If

                If Trim(txtConnectAct.Text) = "" Then
                    MsgBox(GL("dv_msg20", "You must input account data."))
                    txtConnectAct.Focus()
                    cmdSaveDevice.Enabled = True
                    Exit Sub
                End If

                ' And and AndAlso share one precedence level and group from left to right, so this
                ' reads the same as the bracketed test on the add path.
                If RBRecordType1.Checked And RBRecord1.Checked AndAlso cboSchedule.Text = "" Then
                    MsgBox(GL("dv_msg21", "You must one record schedule setting."))
                    cboSchedule.Focus()
                    cmdSaveDevice.Enabled = True
                    Exit Sub
                End If
                If RBRecordType4.Checked And RBRecord1.Checked AndAlso cboSchedule2.Text = "" Then
                    MsgBox(GL("dv_msg21", "You must one record schedule setting."))
                    cboSchedule2.Focus()
                    cmdSaveDevice.Enabled = True
                    Exit Sub
                End If

                ' This notice is informational only, as on the add path.
                If Trim(txtModelName.Text) = "TV-IP301" Or Trim(txtModelName.Text) = "TV-IP301W" Then
                    MsgBox(GL("dv_msg38", "Please be sure the setting of stream type is the same as network camera streaming."))
                End If

                Dim bTriggerIO As Boolean = RBRecordType3.Enabled
                ' The same controls as the add path are disabled for the length of the update.
                ' Only cmdSaveDevice is turned back on, at the exit label.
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
                ' The title gets the same trim and apostrophe stripping as on add, so the updated
                ' name matches what the add path would store.
                sCameraname = Trim(txtCameraTitle.Text)
                sCameraname = Replace(sCameraname, "'", "")
                ' Passwd here takes txtConnectPwd.Text without Trim, while the add path trims it.
                ' cstatus is rewritten as 2 on every modify.
                SQL = "update Deviceinfo set Devicename='" & sCameraname & "',Deviceip='" & Replace(Trim(txtIPAddress.Text), "'", "''") & "',WebPort='" & Replace(Trim(txtWebport.Text), "'", "''") & "',Account='" & Replace(Trim(txtConnectAct.Text), "'", "''") & "',Passwd='" & Replace(txtConnectPwd.Text, "'", "''") & "',cstatus="
                ' Unlike the add path, the schedule key is kept only while recording is also on
                ' (RBRecord1). Otherwise dno is reset to 0.
                If RBRecordType1.Checked And RBRecord1.Checked Then
                    ' As on add, sch_sqno is indexed by the combo's SelectedIndex, so its order
                    ' must match cboSchedule's items.
                    RecNo = sch_sqno(cboSchedule.SelectedIndex)
                    SQL = SQL & 2 & ",dno=" & RecNo & " "
                ElseIf RBRecordType4.Checked And RBRecord1.Checked Then
                    dno = sch_sqno(cboSchedule2.SelectedIndex)
                    SQL = SQL & 2 & ",dno=" & dno & " "
                Else
                    SQL = SQL & 2 & ",dno=" & 0 & " "
                End If
                ' The brand key is overwritten only when dev_BrandNo(0) is non-blank. A blank
                ' entry keeps the value already stored.
                If Trim(dev_BrandNo(0)) <> "" Then
                    ' dv_db_sqno is placed unquoted after the dno clause, so the brand entry must
                    ' be numeric text.
                    SQL = SQL & ",dv_db_sqno=" & Trim(dev_BrandNo(0))
                End If
                ' The stream code mapping is identical to the add path's. An unlisted model again
                ' falls back to nStreamMode, and to "4" when nStreamMode is none of 1, 2 or 4.
                CmdRecNo = "4"
                If Trim(txtModelName.Text) = "TV-IP100-N" Or Trim(txtModelName.Text) = "TV-IP100W-N" _
                  Or Trim(txtModelName.Text) = "TV-IP400W" Or Trim(txtModelName.Text) = "TV-IP400" _
                  Or Trim(txtModelName.Text) = "TV-IP501P" Or Trim(txtModelName.Text) = "TV-IP501W" _
                  Or Trim(txtModelName.Text) = "TV-IP600W" Or Trim(txtModelName.Text) = "TV-IP600" Then
                    CmdRecNo = "2"
                ElseIf Trim(txtModelName.Text) = "TV-IP301W" Or Trim(txtModelName.Text) = "TV-IP301" Then
                    CmdRecNo = "1"
                ElseIf Trim(txtModelName.Text) = "TV-IP522P" Then
                    CmdRecNo = "4"
                ElseIf Trim(txtModelName.Text) = "TV-IP512P" Or Trim(txtModelName.Text) = "TV-IP512WN" Then
                    CmdRecNo = "1"
                ElseIf Trim(txtModelName.Text) = "TV-IP201W" _
                    Or Trim(txtModelName.Text) = "TV-IP201P" _
                    Or Trim(txtModelName.Text) = "TV-IP201" Then
                    CmdRecNo = "2"
                ElseIf nStreamMode = 1 Then
                    CmdRecNo = "1"
                ElseIf nStreamMode = 2 Then
                    CmdRecNo = "2"
                ElseIf nStreamMode = 4 Then
                    CmdRecNo = "4"
                End If

                ' Tcpport receives the same model-family code as on add, with "1" for every
                ' unlisted model.
                Dim ConnectMode As String
                If Trim(txtModelName.Text) = "TV-IP100-N" Or Trim(txtModelName.Text) = "TV-IP100W-N" Then
                    ConnectMode = "2"
                ElseIf Trim(txtModelName.Text) = "TV-IP201W" Or Trim(txtModelName.Text) = "TV-IP201P" Or Trim(txtModelName.Text) = "TV-IP201" Then
                    ConnectMode = "3"
                ElseIf Trim(txtModelName.Text) = "TV-IP301W" Or Trim(txtModelName.Text) = "TV-IP301" Then
                    ConnectMode = "4"
                ElseIf Trim(txtModelName.Text) = "TV-IP400W" Or Trim(txtModelName.Text) = "TV-IP400" Then
                    ConnectMode = "5"
                ElseIf Trim(txtModelName.Text) = "TV-IP501P" Or Trim(txtModelName.Text) = "TV-IP501W" Then
                    ConnectMode = "6"
                ElseIf Trim(txtModelName.Text) = "TV-IP522P" Or Trim(txtModelName.Text) = "TV-IP512P" Or Trim(txtModelName.Text) = "TV-IP512WN" Then
                    ConnectMode = "7"
                ElseIf Trim(txtModelName.Text) = "TV-IP600W" Or Trim(txtModelName.Text) = "TV-IP600" Then
                    ConnectMode = "8"
                Else
                    ConnectMode = "1"
                End If
                ' dv_dm_sqno and Tcpport are rewritten on every modify, so changing the model name
                ' changes both columns.
                SQL = SQL & ",dv_dm_sqno=" & CmdRecNo & ",Tcpport='" & ConnectMode & "'"
                ' The Deviceinfo row is picked by column 10 of the selected list item. A row must
                ' be selected, or SelectedItems(0) throws.
                SQL = SQL & " where deviceid=" & DeviceCamera.SelectedItems(0).SubItems(10).Text
                ' Only the Deviceinfo row whose deviceid matches the list row's column 10 is
                ' changed.
                AMod.Execute(SQL)


                ' Only Cameraname, rec_status, cam_format, rec_type, the three sensitivities and
                ' remark are set. Camerano, nvrcam, inputdate and inputuser keep the values stored
                ' at creation.
                SQL = "update Camerainfo set Cameraname='" & sCameraname & "',rec_status="
                ' recCurIdx follows the same mapping as recCmdIdx on add: 0 off, 1, 4, 2, 5 or 3
                ' according to the checked type.
                If RBRecord.Checked Then
                    SQL = SQL & "0,"
                    recCurIdx = 0
                Else
                    ' As on add, the statement stays well formed only when exactly one record type
                    ' is checked, because each one appends its own rec_status value and comma.
                    If RBRecordType0.Checked Then
                        SQL = SQL & "1,"
                        recCurIdx = 1
                    End If
                    If RBRecordType1.Checked Then
                        SQL = SQL & "1,"
                        recCurIdx = 4
                    End If
                    If RBRecordType2.Checked Then
                        SQL = SQL & "1,"
                        recCurIdx = 2
                        ' The same 2-second wait on the form's thread comes before the motion
                        ' query on modify.
                        Sleep(2000)
                        ' The camera is queried again on every modify of a motion type. A failed
                        ' or unrecognised reply resets nothing, so the defaults of "100" are
                        ' stored.
                        If Trim(txtModelName.Text) = "TV-IP522P" Or Trim(txtModelName.Text) = "TV-IP512P" Or Trim(txtModelName.Text) = "TV-IP512WN" Then
                            Try
                                c_cstr = ""
                                padLength = 0
                                While padLength <= 4095
                                    c_cstr = c_cstr & " "
                                    padLength = padLength + 1
                                End While
                                OnGetCGI(Trim(txtIPAddress.Text), CLng(txtWebport.Text), Trim(txtConnectAct.Text), Trim(txtConnectPwd.Text), "/config/motion.cgi", 4096, StrPtr(c_cstr))
                                If Mid(c_cstr, 1, 7) = "enable=" Then
                                    tmpAry = Split(c_cstr, vbCrLf)
                                    si = 0
                                    For reci = 1 To UBound(tmpAry) - 1
                                        If InStr(tmpAry(reci), "sensitivity") > 0 Then
                                            sensitivities(si) = Mid(tmpAry(reci), InStr(tmpAry(reci), "=") + 1)
                                            si = si + 1
                                        End If
                                    Next
                                End If
                            Catch ex As Exception
                            End Try

                        Else
                            c_cstr = ""
                            padLength = 0
                            While padLength <= 4095
                                c_cstr = c_cstr & " "
                                padLength = padLength + 1
                            End While
                            OnGetCGI(Trim(txtIPAddress.Text), CLng(txtWebport.Text), Trim(txtConnectAct.Text), Trim(txtConnectPwd.Text), "/cgi/motion/md.cgi?action=listall", 4096, StrPtr(c_cstr))
                            If Mid(c_cstr, 1, 3) = "id=" Then
                                tmpAry = Split(c_cstr, vbCrLf)
                                si = 0
                                For reci = 1 To UBound(tmpAry) - 1
                                    If InStr(tmpAry(reci), "sensitivity") > 0 And si <= UBound(sensitivities) Then
                                        sensitivities(si) = Mid(tmpAry(reci), InStr(tmpAry(reci), "=") + 1)
                                        si = si + 1
                                    End If
                                Next
                            End If
                        End If

                    End If
                    ' The second scheduled type repeats the query and records code 5, as on add.
                    If RBRecordType4.Checked Then
                        SQL = SQL & "1,"
                        recCurIdx = 5
                        Sleep(2000)

                        If Trim(txtModelName.Text) = "TV-IP522P" Or Trim(txtModelName.Text) = "TV-IP512P" Or Trim(txtModelName.Text) = "TV-IP512WN" Then
                            Try
                                c_cstr = ""
                                padLength = 0
                                While padLength <= 4095
                                    c_cstr = c_cstr & " "
                                    padLength = padLength + 1
                                End While
                                OnGetCGI(Trim(txtIPAddress.Text), CLng(txtWebport.Text), Trim(txtConnectAct.Text), Trim(txtConnectPwd.Text), "/config/motion.cgi", 4096, StrPtr(c_cstr))
                                If Mid(c_cstr, 1, 7) = "enable=" Then
                                    tmpAry = Split(c_cstr, vbCrLf)
                                    si = 0
                                    For reci = 1 To UBound(tmpAry) - 1
                                        If InStr(tmpAry(reci), "sensitivity") > 0 Then
                                            sensitivities(si) = Mid(tmpAry(reci), InStr(tmpAry(reci), "=") + 1)
                                            si = si + 1
                                        End If
                                    Next
                                End If
                            Catch ex As Exception
                            End Try

                        Else
                            c_cstr = ""
                            padLength = 0
                            While padLength <= 4095
                                c_cstr = c_cstr & " "
                                padLength = padLength + 1
                            End While
                            OnGetCGI(Trim(txtIPAddress.Text), CLng(txtWebport.Text), Trim(txtConnectAct.Text), Trim(txtConnectPwd.Text), "/cgi/motion/md.cgi?action=listall", 4096, StrPtr(c_cstr))
                            If Mid(c_cstr, 1, 3) = "id=" Then
                                tmpAry = Split(c_cstr, vbCrLf)
                                si = 0
                                For reci = 1 To UBound(tmpAry) - 1
                                    If InStr(tmpAry(reci), "sensitivity") > 0 And si <= UBound(sensitivities) Then
                                        sensitivities(si) = Mid(tmpAry(reci), InStr(tmpAry(reci), "=") + 1)
                                        si = si + 1
                                    End If
                                Next
                            End If
                        End If

                    End If
                    ' Type 3 writes rec_status 1 and code 3 with no camera query.
                    If RBRecordType3.Checked Then
                        SQL = SQL & "1,"
                        recCurIdx = 3
                    End If
                End If

                ' cam_format follows the same three-way rule as on add: 0, 2, or 1 for anything
                ' else.
                If RBStreamType.Checked Then
                    SQL = SQL & "cam_format=0 "
                ElseIf RBStreamType2.Checked Then
                    SQL = SQL & "cam_format=2 "
                Else
                    SQL = SQL & "cam_format=1 "
                End If

                ' rec_type is written from recCurIdx, so it is 0 when recording is off.
                SQL = SQL & ",rec_type=" & recCurIdx
                ' Each sensitivity must convert with CInt, or the update is never built or
                ' executed.
                SQL &= ",sensitivity1=" & CInt(sensitivities(0))
                SQL &= ",sensitivity2=" & CInt(sensitivities(1))
                SQL &= ",sensitivity3=" & CInt(sensitivities(2))
                ' remark takes the untrimmed model name with apostrophes doubled, as on add.
                SQL &= ",remark='" & Replace(txtModelName.Text, "'", "''") & "'"
                '
                SQL = SQL & " where cameraid=" & txtCameraID.Text
                ' The Camerainfo row is picked by txtCameraID.Text, placed unquoted. It and the
                ' selected list row must refer to the same camera for the two updates to stay
                ' consistent.
                AMod.Execute(SQL)

                '電力管理
                If bTriggerIO = True And RBRecord1.Checked = True Then
                    ' The trigger step uses the same conditions and the same two CGI requests as
                    ' on add.
                    If (Not Trim(txtModelName.Text) = "TV-IP100-N" And Not Trim(txtModelName.Text) = "TV-IP100W-N" _
                        And Not Trim(txtModelName.Text) = "TV-IP400W" And Not Trim(txtModelName.Text) = "TV-IP400" _
                        And Not Trim(txtModelName.Text) = "TV-IP501P" And Not Trim(txtModelName.Text) = "TV-IP501W" _
                        And Not Trim(txtModelName.Text) = "TV-IP600W" And Not Trim(txtModelName.Text) = "TV-IP600") _
                        AndAlso (Not Trim(txtModelName.Text) = "TV-IP301W" And Not Trim(txtModelName.Text) = "TV-IP301") _
                        AndAlso (Not Trim(txtModelName.Text) = "TV-IP522P" And Not Trim(txtModelName.Text) = "TV-IP512P" And Not Trim(txtModelName.Text) = "TV-IP512WN") _
                        AndAlso (Not Trim(txtModelName.Text) = "TV-IP201W" And Not Trim(txtModelName.Text) = "TV-IP201P" And Not Trim(txtModelName.Text) = "TV-IP201") Then
                        If RBRecordType3.Checked Then
                            CGI_SET("/admin/gpiotrig.cgi?enable=1&triggerout=1")
                        Else
                            CGI_SET("/admin/gpiotrig.cgi?enable=0&triggerout=0")
                        End If
                    End If
                End If


                ' cameraid stays text taken from txtCameraID. It keys the DEV_EW_REL delete and
                ' insert, the EVENT_LIVE update and the INS_CMD_REC call.
                cameraid = txtCameraID.Text
                ' On modify the channel is read from the selected list row and never reassigned. A
                ' changed camera keeps its original channel.
                channel = CInt(DeviceCamera.SelectedItems(0).SubItems(3).Text)
                ' Every DEV_EW_REL row for this camera is deleted first. At most one row is then
                ' re-added for type 4 or 5, so a camera never keeps a stale schedule link after a
                ' change of type.
                If (recCurIdx = 4) Or (recCurIdx = 5) Then
                    ' The delete runs before the insert. Without it, switching between the two
                    ' scheduled types would leave both links for one camera.
                    SQL = "delete from DEV_EW_REL where der_cam_sqno=" & cameraid
                    AMod.Execute(SQL)
                    ' The local schedule link pairs the kept channel with the cboSchedule key.
                    If recCurIdx = 4 Then
                        '*******本機排程儲存
                        RecNo = sch_sqno(cboSchedule.SelectedIndex)
                        SQL = "insert into DEV_EW_REL (der_cam_sqno,der_ch_id,der_ew_sqno) values (" & cameraid & "," & channel & "," & RecNo & ")"
                        AMod.Execute(SQL)

                    End If
                    ' The remote schedule link pairs the kept channel with the cboSchedule2 key.
                    If recCurIdx = 5 Then
                        '*******遠端排程儲存
                        dno = sch_sqno(cboSchedule2.SelectedIndex)
                        SQL = "insert into DEV_EW_REL (der_cam_sqno,der_ch_id,der_ew_sqno) values (" & cameraid & "," & channel & "," & dno & ")"
                        AMod.Execute(SQL)
                    End If
                Else
                    ' For every type other than the two scheduled ones, all of this camera's
                    ' schedule links are removed and none is added.
                    SQL = "delete from DEV_EW_REL where der_cam_sqno=" & cameraid
                    AMod.Execute(SQL)
                End If
                '
                If Not FindProc("nvr stream server pro") Then
                    'NonNVR
                    Dim EventMod As New AccessDB(DBNewPath & "\EVENT.mdb", "DB_PASSWORD")
                    ' Only the title in EVENT_LIVE follows a modify. The channel and Cam_Event
                    ' rows written at creation stay as they were.
                    eventSql = "update EVENT_LIVE set el_dev_title ='" & sCameraname & "'  "
                    ' The EVENT_LIVE row is matched on el_cam_sqno only. Every row for this camera
                    ' gets the new title.
                    eventSql = eventSql & " where el_cam_sqno = " & cameraid
                    EventMod.Execute(eventSql)
                    MySleep(2)
                Else
                    ' The kept channel and the text cameraid are passed, together with the
                    ' sensitivities just read or their defaults, in the same argument order as the
                    ' add call.
                    INS_CMD_REC(recCurIdx, cameraid, channel, Trim(txtIPAddress.Text), Trim(txtWebport.Text), Trim(txtConnectAct.Text), Trim(txtConnectPwd.Text), sCameraname, "2", CInt(sensitivities(0)), CInt(sensitivities(1)), CInt(sensitivities(2)))
                    MySleep(2)
                End If
                ' As on add, the empty recording path only triggers a warning after the save has
                ' finished.
                If RBRecord1.Checked AndAlso RecordPath = "" Then
                    MsgBox(GL("dv_msg43", "The video recording path is empty."))
                End If

                ' This message shows only after every update and the event step have run without
                ' throwing.
                MsgBox(GL("dv_msg22", "Device camera information set up finish."))
                ' cmdBack_Click is called with this handler's sender and e, before
                ' DeviceChangeMode is set.
                cmdBack_Click(sender, e)

                ' DeviceChangeMode is set only after cmdBack_Click returns, as on the add path.
                DeviceChangeMode = "Modify"
        End Select
' Reached by the GoTo above, by the end of either case, and by any DeviceMode other than "New" or
' "Modify", which changes nothing and only re-enables the button.
cmdSaveDevice_ClickExit:
        ' The button ends up enabled on every path that reaches this label, whether or not the
        ' save wrote anything.
        cmdSaveDevice.Enabled = True

    End Sub
#End Region
End Class
