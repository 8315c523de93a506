''' <summary>
''' Motion detection windows of the owner frmDevice's camera: reads them from md.cgi, shows each
''' window's sensitivity, and sends the changed ones back with md.cgi's update.
''' </summary>
Public Class frmMotion
    ''' <summary>
    ''' The sensitivity each window had when read, so only changed ones are sent.
    ''' </summary>
    Private ReadValue As New Dictionary(Of String, String)

    Private Function CameraUrl(ByVal act As String) As String
        Dim dev As frmDevice = Me.Owner
        Return "http://" & Trim(dev.txtIPAddress.Text) & ":" & Trim(dev.txtWebport.Text) & "/cgi/motion/md.cgi?action=" & act
    End Function

    Private Function CameraGet(ByVal url As String) As String
        Dim dev As frmDevice = Me.Owner
        Return Common.GetWebPage(url, Trim(dev.txtConnectAct.Text), Trim(dev.txtConnectPwd.Text), "")
    End Function

    Private Sub LoadString()
        Me.Text = GL("set_motion", "Set Motion")
        colID.HeaderText = GL("md_window", "Window")
        colSensitivity.HeaderText = GL("md_sensitivity", "Sensitivity")
        cmdSave.Text = GL("device_save", "Save")
        cmdClose.Text = GL("close_window", "Close Window")
    End Sub

    ''' <summary>
    ''' The reply has one "id=" line per window, followed by that window's lines, among them
    ''' "sensitivity=".
    ''' </summary>
    Private Sub frmMotion_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim id As String = ""
        LoadString()
        Try
            For Each line As String In Split(CameraGet(CameraUrl("listall")), vbLf)
                line = Trim(Replace(line, vbCr, ""))
                If line.StartsWith("id=") Then
                    id = Mid(line, 4)
                ElseIf line.StartsWith("sensitivity=") AndAlso id <> "" Then
                    ReadValue(id) = Mid(line, 13)
                    dgvWindow.Rows.Add(id, ReadValue(id))
                End If
            Next
        Catch ex As Exception
            MsgBox(GL("dv_msg14", "Setting is worong or network fail, can not connect to the IP Camera!") & ex.Message)
        End Try
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim id, value As String
        cmdSave.Enabled = False
        Try
            For Each r As DataGridViewRow In dgvWindow.Rows
                id = r.Cells(0).Value & ""
                value = Trim(r.Cells(1).Value & "")
                If value <> ReadValue(id) Then
                    CameraGet(CameraUrl("update&id=" & id & "&sensitivity=" & value))
                    ReadValue(id) = value
                End If
            Next
            MsgBox(GL("md_msg1", "Motion detection area saved."))
        Catch ex As Exception
            MsgBox(GL("dv_msg14", "Setting is worong or network fail, can not connect to the IP Camera!") & ex.Message)
        End Try
        cmdSave.Enabled = True
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
End Class
