' Shows live video from one camera. On load the form reads that camera's database row and treats
' its Tcpport column as a connection mode. The mode picks one of five player controls, which is
' given the device's host, port and credentials, a 320x240 area at left 1, top 24, and then
' started. Any error while a control is being set up is shown in a message box, and the form stays
' open. On closing, the form disposes AxUltraCamX1 and calls StopLiveStreamIn(1) on all four dd
' controls, whichever one was started.
Imports AxUCamManagerLib
Public Class frmMapView

    ''' <summary>
    ''' Sets the window title and the close button caption from GL, passing each key with an English
    ''' default text.
    ''' </summary>
    Private Sub LoadString()
        Me.Text = GL("emap_live", "Live Monitor")
        cmdClose.Text = GL("close_window", "Close Window")


    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Left empty, so activating the form does nothing.
    ''' </summary>
    Private Sub frmMapView_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
    End Sub

    ''' <summary>
    ''' Stops every dd control without checking which one Load started, so no record of the chosen
    ''' mode is needed. The argument 1 matches the LiveStreamIn(1) call used to start them.
    ''' </summary>
    Private Sub frmMapView_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        AxUltraCamX1.Dispose()

        dd1.StopLiveStreamIn(1)
        dd2.StopLiveStreamIn(1)
        dd3.StopLiveStreamIn(1)
        dd4.StopLiveStreamIn(1)
    End Sub

    Private Sub frmMapView_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Captions are set before the query, so the window shows its title even when no camera row
        ' is found.
        LoadString()

        Dim db As AccessDB = New AccessDB(DBNewPath & "\AHERA.mdb", "DB_PASSWORD_PLACEHOLDER")
        Dim dt As DataTable
        ' ShowCameraID goes through Val and CLng, so non-numeric text becomes 0 and the query asks
        ' for cameraid=0. Only the first returned row is read below.
        dt = db.GetDataTable("select * from vDeviceCamera where cameraid=" & CLng(Val(ShowCameraID)) & " order by camerainfo.nvrcam")
        ' With no matching row nothing is configured, the camera label keeps its designer text and
        ' no player starts.
        If dt.Rows.Count > 0 Then
            labCamera.Text = GL("camera_name", "Camera Name") & ":" & dt.Rows(0).Item("cameraname")
            ' The mode is compared as text. Modes 2, 5, 6 and 8 go to dd1, 4 to dd2, 7 to dd3 and
            ' 3 to dd4, while 1 and every unlisted value use AxUltraCamX1.
            Dim connectMode As String = dt.Rows(0).Item("Tcpport")
            ' This branch and the final Else branch run the same code.
            If connectMode = "1" Then                                                'ActiveX程式
                Try
                    AxUltraCamX1.Visible = False
                    ' The account and password are joined with a colon before b64encs. For
                    ' example, account "admin" and password "1234" give "admin:1234".
                    Dim accountVar As String = dt.Rows(0).Item("account") & ":" & dt.Rows(0).Item("passwd")
                    accountVar = b64encs(accountVar)
                    AxUltraCamX1.Top = 24
                    AxUltraCamX1.Left = 1
                    AxUltraCamX1.Width = 320
                    AxUltraCamX1.Height = 240
                    AxUltraCamX1.RemoteHost = dt.Rows(0).Item("deviceip")
                    AxUltraCamX1.RemotePort = dt.Rows(0).Item("webport")
                    AxUltraCamX1.AccountCode = accountVar
                    ' Scaling and the message to show while there is no video are set before
                    ' PlayWindow starts playback.
                    AxUltraCamX1.SetAutoScale(1)
                    AxUltraCamX1.SetUnavailableMsg(80, RGB(0, 0, 0), RGB(255, 204, 0), 32, GL("live_unavailablemsg", "Connecting..."))
                    ' cam_format values 0, 1 and 2 are passed to PlayWindow unchanged, and any
                    ' other value falls back to 0. For example, a cam_format of 5 plays as
                    ' PlayWindow(0, 320, 240).
                    Select Case dt.Rows(0).Item("cam_format")
                        Case 0
                            AxUltraCamX1.PlayWindow(0, 320, 240) '320, 240
                        Case 1
                            AxUltraCamX1.PlayWindow(1, 320, 240) '320, 240
                        Case 2
                            AxUltraCamX1.PlayWindow(2, 320, 240) '320, 240
                        Case Else
                            AxUltraCamX1.PlayWindow(0, 320, 240) '320, 240
                    End Select
                    ' The control becomes visible only after every setting succeeds. If one
                    ' throws, it stays hidden and the message is shown instead.
                    AxUltraCamX1.Visible = True
                Catch ex As Exception
                    ' The exception text is appended straight after the localized message, with no
                    ' separator.
                    MsgBox(GL("dv_msg14", "Setting is worong or network fail, can not connect to the IP Camera!") & ex.Message)
                End Try
            ElseIf connectMode = "2" Or connectMode = "5" Or connectMode = "6" Or connectMode = "8" Then               '2, 5, 6, 8  
                Try
                    ' Each dd branch keeps the same order: hide the control, place and size it,
                    ' give it host, port and credentials, set the model and stream type, start
                    ' LiveStreamIn(1), then show it.
                    dd1.Visible = False
                    dd1.Left = 1
                    dd1.Top = 24
                    dd1.RemoteHost = dt.Rows(0).Item("deviceip")
                    dd1.RemotePort = dt.Rows(0).Item("webport")
                    dd1.Username = dt.Rows(0).Item("account")
                    dd1.Password = dt.Rows(0).Item("passwd")
                    dd1.Width = 320
                    dd1.Height = 240
                    ' ProxyEnabled is cleared, so the control connects directly to deviceip and
                    ' webport.
                    dd1.ProxyEnabled = 0
                    ' RemoteModel is the only setting that differs between the four dd branches,
                    ' apart from which control is used.
                    dd1.RemoteModel = &H4000
                    dd1.StreamType = 0 'for video stream
                    dd1.LiveStreamIn(1)
                    dd1.Visible = True                                   'for video stream

                    ' BringToFront raises the started control above the others that share the same
                    ' area.
                    dd1.BringToFront()
                Catch ex As Exception
                    MsgBox(GL("dv_msg14", "Setting is worong or network fail, can not connect to the IP Camera!") & ex.Message)
                End Try
            ElseIf connectMode = "4" Then                                  '4
                Try
                    dd2.Visible = False
                    dd2.Left = 1
                    dd2.Top = 24
                    dd2.RemoteHost = dt.Rows(0).Item("deviceip")
                    dd2.RemotePort = dt.Rows(0).Item("webport")
                    dd2.Username = dt.Rows(0).Item("account")
                    dd2.Password = dt.Rows(0).Item("passwd")
                    dd2.Width = 320
                    dd2.Height = 240
                    dd2.ProxyEnabled = 0
                    dd2.RemoteModel = &H2000        'for AS
                    dd2.StreamType = 0
                    dd2.LiveStreamIn(1)
                    dd2.Visible = True
                    dd2.BringToFront()
                Catch ex As Exception
                    MsgBox(GL("dv_msg14", "Setting is worong or network fail, can not connect to the IP Camera!") & ex.Message)
                End Try
            ElseIf connectMode = "7" Then                                 '7
                Try
                    dd3.Visible = False
                    dd3.Left = 1
                    dd3.Top = 24
                    dd3.RemoteHost = dt.Rows(0).Item("deviceip")
                    dd3.RemotePort = dt.Rows(0).Item("webport")
                    dd3.Username = dt.Rows(0).Item("account")
                    dd3.Password = dt.Rows(0).Item("passwd")
                    dd3.Width = 320
                    dd3.Height = 240
                    dd3.ProxyEnabled = 0
                    dd3.RemoteModel = &H100        'for hi3511
                    dd3.StreamType = 0          'for video stream
                    dd3.LiveStreamIn(1)
                    dd3.Visible = True
                    dd3.BringToFront()
                Catch ex As Exception
                    MsgBox(GL("dv_msg14", "Setting is worong or network fail, can not connect to the IP Camera!") & ex.Message)
                End Try

            ElseIf connectMode = "3" Then                                  '3
                Try
                    dd4.Visible = False
                    dd4.Left = 1
                    dd4.Top = 24
                    dd4.RemoteHost = dt.Rows(0).Item("deviceip")
                    dd4.RemotePort = dt.Rows(0).Item("webport")
                    dd4.Username = dt.Rows(0).Item("account")
                    dd4.Password = dt.Rows(0).Item("passwd")
                    dd4.Width = 320
                    dd4.Height = 240
                    dd4.ProxyEnabled = 0
                    dd4.RemoteModel = &H5000        'for SE
                    dd4.StreamType = 0
                    dd4.LiveStreamIn(1)
                    dd4.Visible = True
                    dd4.BringToFront()
                Catch ex As Exception
                    MsgBox(GL("dv_msg14", "Setting is worong or network fail, can not connect to the IP Camera!") & ex.Message)
                End Try
            Else
                ' Reached for mode "1" and for any mode not matched above, including an empty
                ' string. It sets up AxUltraCamX1 exactly as the first branch does.
                Try
                    AxUltraCamX1.Visible = False
                    Dim accountVar As String = dt.Rows(0).Item("account") & ":" & dt.Rows(0).Item("passwd")
                    accountVar = b64encs(accountVar)
                    AxUltraCamX1.Top = 24
                    AxUltraCamX1.Left = 1
                    AxUltraCamX1.Width = 320
                    AxUltraCamX1.Height = 240
                    AxUltraCamX1.RemoteHost = dt.Rows(0).Item("deviceip")
                    AxUltraCamX1.RemotePort = dt.Rows(0).Item("webport")
                    AxUltraCamX1.AccountCode = accountVar
                    AxUltraCamX1.SetAutoScale(1)
                    AxUltraCamX1.SetUnavailableMsg(80, RGB(0, 0, 0), RGB(255, 204, 0), 32, GL("live_unavailablemsg", "Connecting..."))
                    ' Any cam_format outside 0, 1 and 2 falls back to PlayWindow(0, 320, 240), as
                    ' in the first branch.
                    Select Case dt.Rows(0).Item("cam_format")
                        Case 0
                            AxUltraCamX1.PlayWindow(0, 320, 240) '320, 240
                        Case 1
                            AxUltraCamX1.PlayWindow(1, 320, 240) '320, 240
                        Case 2
                            AxUltraCamX1.PlayWindow(2, 320, 240) '320, 240
                        Case Else
                            AxUltraCamX1.PlayWindow(0, 320, 240) '320, 240
                    End Select
                    AxUltraCamX1.Visible = True
                Catch ex As Exception
                    MsgBox(GL("dv_msg14", "Setting is worong or network fail, can not connect to the IP Camera!") & ex.Message)
                End Try
            End If
        End If
    End Sub
   
End Class
