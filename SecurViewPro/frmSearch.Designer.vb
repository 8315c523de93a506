<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSearch
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.DeviceList = New System.Windows.Forms.ListView
        Me.cmdSearch = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'DeviceList
        '
        Me.DeviceList.FullRowSelect = True
        Me.DeviceList.HideSelection = False
        Me.DeviceList.Location = New System.Drawing.Point(12, 12)
        Me.DeviceList.MultiSelect = False
        Me.DeviceList.Name = "DeviceList"
        Me.DeviceList.Size = New System.Drawing.Size(400, 200)
        Me.DeviceList.TabIndex = 0
        Me.DeviceList.View = System.Windows.Forms.View.Details
        '
        'cmdSearch
        '
        Me.cmdSearch.Location = New System.Drawing.Point(136, 222)
        Me.cmdSearch.Name = "cmdSearch"
        Me.cmdSearch.Size = New System.Drawing.Size(88, 26)
        Me.cmdSearch.TabIndex = 1
        Me.cmdSearch.Text = "Search"
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(230, 222)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(88, 26)
        Me.cmdOK.TabIndex = 2
        Me.cmdOK.Text = "OK"
        '
        'cmdClose
        '
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.Location = New System.Drawing.Point(324, 222)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(88, 26)
        Me.cmdClose.TabIndex = 3
        Me.cmdClose.Text = "Close"
        '
        'frmSearch
        '
        Me.CancelButton = Me.cmdClose
        Me.ClientSize = New System.Drawing.Size(424, 260)
        Me.Controls.Add(Me.DeviceList)
        Me.Controls.Add(Me.cmdSearch)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSearch"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Device Search"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DeviceList As System.Windows.Forms.ListView
    Friend WithEvents cmdSearch As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button
End Class
