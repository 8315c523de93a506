<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMotion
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
        Me.dgvWindow = New System.Windows.Forms.DataGridView
        Me.colID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colSensitivity = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.cmdSave = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        CType(Me.dgvWindow, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgvWindow
        '
        Me.dgvWindow.AllowUserToAddRows = False
        Me.dgvWindow.AllowUserToDeleteRows = False
        Me.dgvWindow.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colID, Me.colSensitivity})
        Me.dgvWindow.Location = New System.Drawing.Point(12, 12)
        Me.dgvWindow.Name = "dgvWindow"
        Me.dgvWindow.RowHeadersVisible = False
        Me.dgvWindow.Size = New System.Drawing.Size(300, 150)
        Me.dgvWindow.TabIndex = 0
        '
        'colID
        '
        Me.colID.HeaderText = "Window"
        Me.colID.Name = "colID"
        Me.colID.ReadOnly = True
        '
        'colSensitivity
        '
        Me.colSensitivity.HeaderText = "Sensitivity"
        Me.colSensitivity.Name = "colSensitivity"
        Me.colSensitivity.Width = 150
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(130, 172)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(88, 26)
        Me.cmdSave.TabIndex = 1
        Me.cmdSave.Text = "Save"
        '
        'cmdClose
        '
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.Location = New System.Drawing.Point(224, 172)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(88, 26)
        Me.cmdClose.TabIndex = 2
        Me.cmdClose.Text = "Close"
        '
        'frmMotion
        '
        Me.CancelButton = Me.cmdClose
        Me.ClientSize = New System.Drawing.Size(324, 210)
        Me.Controls.Add(Me.dgvWindow)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMotion"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Motion detection area"
        CType(Me.dgvWindow, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgvWindow As System.Windows.Forms.DataGridView
    Friend WithEvents colID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSensitivity As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button
End Class
