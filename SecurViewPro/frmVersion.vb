''' <summary>
''' Shows the program's version window. On load it fills the captions through GL lookups and shifts
''' two panels for one language setting. It then records the screen change in PreFun and NowFun and
''' reads the version, date and support link. These values come first from the systeminfo table's
''' first row, and the first three lines of a version_data file beside the executable replace them
''' when that file exists. Clicking the link label starts a process with the label's text.
''' </summary>
Public Class frmVersion

    Private Sub LoadString()
        Me.Text = GL("menu_system", "System") + GL("menu_system_version", "Version")
        Label16.Text = GL("menu_system", "System") & " > " & GL("menu_system_version", "Version")

        Label31.Text = GL("system_name", "SecurView Pro")
        Label15.Text = GL("version", "Version") & ":"
        Label17.Text = GL("last_update", "Last update") & ":"
        Label21.Text = GL("support", "Support") & ":"
        ' The notice is built from five separately looked-up lines, each ending in a line break,
        ' so a translation keeps the same line layout.
        Dim st As String = GL("version_copyright_1", "Warning: This computer program is protected by copyright law and ") & vbNewLine
        st = st & GL("version_copyright_2", "international treaties. Unauthorized reproduction or distribution of this") & vbNewLine
        st = st & GL("version_copyright_3", "program, or any portion of it, or the use with a registration key without the") & vbNewLine
        st = st & GL("version_copyright_4", "explicit permission may result in severe criminal and civil penalties, and will") & vbNewLine
        st = st & GL("version_copyright_5", "be prosecuted to the maximum extent possible under law.") & vbNewLine
        labMsg.Text = st
    End Sub

    Private Sub LoadSysInfo()
        Dim Fn As Integer
        Dim VerFile As String
        Dim DBO As New AccessDB(DBNewPath & "\AHERA.mdb", "YOUR_DB_PASSWORD")
        Dim DT As DataTable
        Dim Sql As String = "select * from systeminfo"
        DT = DBO.GetDataTable(Sql)
        ' An empty table leaves the designer's text in place, and the file read below can still
        ' supply values.
        If DT.Rows.Count > 0 Then
            PnlVersion.Text = DT.Rows(0).Item("sysno")
            pnlSysDate.Text = DT.Rows(0).Item("sysdate")
            LinkLabel1.Text = DT.Rows(0).Item("website")
        End If

        Fn = 0

        VerFile = Application.StartupPath & "\version_data"
        If My.Computer.FileSystem.FileExists(VerFile) Then
            Try
                Fn = FreeFile()
                FileOpen(Fn, VerFile, OpenMode.Input)
                ' A file with fewer than three lines makes LineInput throw; this inner catch keeps
                ' the values already read and still reaches FileClose.
                Try
                    PnlVersion.Text = LineInput(Fn) & vbCrLf
                    pnlSysDate.Text = LineInput(Fn) & vbCrLf
                    LinkLabel1.Text = LineInput(Fn) & vbCrLf

                Catch ex As Exception

                End Try
                FileClose(Fn)

            Catch ex As Exception

            End Try

        End If
    End Sub

    Private Sub frmVersion_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call LoadString()
        ' Language 6 places both panels 30 pixels further right (241 instead of 211).
        If syslang = 6 Then
            PnlVersion.Left = 241
            pnlSysDate.Left = 241
        Else
            PnlVersion.Left = 211
            pnlSysDate.Left = 211
        End If

        ' NowFun is copied into PreFun before it is overwritten, so the previous screen name is
        ' kept.
        PreFun = NowFun
        NowFun = "Version"
        Call LoadSysInfo()
        Call SaveSystemLog("Version")
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        System.Diagnostics.Process.Start(LinkLabel1.Text)
    End Sub
End Class
