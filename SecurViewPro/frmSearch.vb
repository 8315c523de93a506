Imports System.Net
Imports System.Net.Sockets
Imports System.Configuration

''' <summary>
''' Device Search of frmDevice: finds cameras on the LAN by UPnP discovery (an SSDP M-SEARCH to the
''' address of the SsdpAddress setting) and lists each answering device's address and web port.
''' The chosen one fills the owner's txtIPAddress and txtWebport.
''' </summary>
Public Class frmSearch

    Private Sub LoadString()
        Me.Text = GL("device_search", "Device Search")
        cmdSearch.Text = GL("device_search", "Device Search")
        cmdOK.Text = GL("login_ok", "OK")
        cmdClose.Text = GL("close_window", "Close Window")
        DeviceList.Columns.Clear()
        DeviceList.Columns.Add(GL("device_ip", "IP Address"), 200, HorizontalAlignment.Left)
        DeviceList.Columns.Add(GL("camera_webport", "Web Port"), 100, HorizontalAlignment.Left)
    End Sub

    Private Sub frmSearch_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        LoadString()
        cmdSearch_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Sends one M-SEARCH and collects the answers for three seconds. A device is listed once,
    ''' with the host and port of its LOCATION header (port 80 when it gives none).
    ''' </summary>
    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearch.Click
        Dim target As String() = Split(ConfigurationManager.AppSettings("SsdpAddress"), ":")
        Dim ep As New IPEndPoint(IPAddress.Parse(target(0)), CInt(target(1)))
        Dim req As Byte() = System.Text.Encoding.ASCII.GetBytes("M-SEARCH * HTTP/1.1" & vbCrLf & "HOST: " & target(0) & ":" & target(1) & vbCrLf & _
            "MAN: ""ssdp:discover""" & vbCrLf & "MX: 2" & vbCrLf & "ST: upnp:rootdevice" & vbCrLf & vbCrLf)
        Dim found As New List(Of String)
        Dim answer As String, host As String, port As String
        Dim until As Date = Now.AddSeconds(3)

        cmdSearch.Enabled = False
        DeviceList.Items.Clear()
        Using udp As New UdpClient(0)
            udp.Client.ReceiveTimeout = 500
            udp.Send(req, req.Length, ep)
            Do While Now < until
                Dim from As New IPEndPoint(IPAddress.Any, 0)
                Try
                    answer = System.Text.Encoding.ASCII.GetString(udp.Receive(from))
                Catch ex As SocketException
                    Application.DoEvents()
                    Continue Do
                End Try
                host = from.Address.ToString
                port = "80"
                For Each line As String In Split(answer, vbCrLf)
                    If LCase(line).StartsWith("location:") Then
                        Dim u As New Uri(Trim(Mid(line, 10)))
                        host = u.Host
                        port = u.Port
                    End If
                Next
                If Not found.Contains(host & ":" & port) Then
                    found.Add(host & ":" & port)
                    DeviceList.Items.Add(host).SubItems.Add(port)
                End If
            Loop
        End Using
        cmdSearch.Enabled = True
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click, DeviceList.DoubleClick
        If DeviceList.SelectedItems.Count = 0 Then Exit Sub
        Dim dev As frmDevice = Me.Owner
        dev.txtIPAddress.Text = DeviceList.SelectedItems(0).SubItems(0).Text
        dev.txtWebport.Text = DeviceList.SelectedItems(0).SubItems(1).Text
        Me.Close()
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
End Class
