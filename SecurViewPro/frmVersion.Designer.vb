<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVersion
    Inherits System.Windows.Forms.Form

    'Form 覆寫 Dispose 以清除元件清單。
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

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer

    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Version = New System.Windows.Forms.Panel()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Panel15 = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.labMsg = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.pnlSysDate = New System.Windows.Forms.Label()
        Me.PnlVersion = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Version.SuspendLayout()
        Me.Panel15.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Version
        '
        Me.Version.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Version.AutoScroll = True
        Me.Version.BackColor = System.Drawing.Color.Transparent
        Me.Version.Controls.Add(Me.Label16)
        Me.Version.Controls.Add(Me.Panel15)
        Me.Version.Location = New System.Drawing.Point(9, 9)
        Me.Version.Margin = New System.Windows.Forms.Padding(0)
        Me.Version.Name = "Version"
        Me.Version.Size = New System.Drawing.Size(649, 407)
        Me.Version.TabIndex = 18
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.Black
        Me.Label16.Location = New System.Drawing.Point(0, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(113, 16)
        Me.Label16.TabIndex = 5
        Me.Label16.Text = "System > Version"
        '
        'Panel15
        '
        Me.Panel15.BackColor = System.Drawing.Color.White
        Me.Panel15.Controls.Add(Me.Panel1)
        Me.Panel15.Controls.Add(Me.Label31)
        Me.Panel15.Controls.Add(Me.LinkLabel1)
        Me.Panel15.Controls.Add(Me.Label22)
        Me.Panel15.Controls.Add(Me.Label21)
        Me.Panel15.Controls.Add(Me.pnlSysDate)
        Me.Panel15.Controls.Add(Me.PnlVersion)
        Me.Panel15.Controls.Add(Me.Label17)
        Me.Panel15.Controls.Add(Me.Label15)
        Me.Panel15.Location = New System.Drawing.Point(3, 42)
        Me.Panel15.Name = "Panel15"
        Me.Panel15.Size = New System.Drawing.Size(642, 362)
        Me.Panel15.TabIndex = 4
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.labMsg)
        Me.Panel1.Location = New System.Drawing.Point(85, 167)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(515, 159)
        Me.Panel1.TabIndex = 13
        '
        'labMsg
        '
        Me.labMsg.AutoSize = True
        Me.labMsg.BackColor = System.Drawing.Color.White
        Me.labMsg.Location = New System.Drawing.Point(3, 1)
        Me.labMsg.Name = "labMsg"
        Me.labMsg.Size = New System.Drawing.Size(45, 15)
        Me.labMsg.TabIndex = 0
        Me.labMsg.Text = "Label1"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.ForeColor = System.Drawing.Color.Blue
        Me.Label31.Location = New System.Drawing.Point(84, 48)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(94, 16)
        Me.Label31.TabIndex = 12
        Me.Label31.Text = "SecurView Pro"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LinkLabel1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel1.Location = New System.Drawing.Point(184, 167)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(153, 16)
        Me.LinkLabel1.TabIndex = 11
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "http://www.vendor.example/"
        Me.LinkLabel1.Visible = False
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.Blue
        Me.Label22.Location = New System.Drawing.Point(84, 336)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(281, 16)
        Me.Label22.TabIndex = 9
        Me.Label22.Text = "2009 Sample Vendor Co.  All Rights Reserved. "
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(84, 167)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(57, 16)
        Me.Label21.TabIndex = 7
        Me.Label21.Text = "Support:"
        Me.Label21.Visible = False
        '
        'pnlSysDate
        '
        Me.pnlSysDate.AutoSize = True
        Me.pnlSysDate.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlSysDate.ForeColor = System.Drawing.Color.Blue
        Me.pnlSysDate.Location = New System.Drawing.Point(211, 123)
        Me.pnlSysDate.Name = "pnlSysDate"
        Me.pnlSysDate.Size = New System.Drawing.Size(65, 16)
        Me.pnlSysDate.TabIndex = 6
        Me.pnlSysDate.Text = "2009/4/21"
        '
        'PnlVersion
        '
        Me.PnlVersion.AutoSize = True
        Me.PnlVersion.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PnlVersion.ForeColor = System.Drawing.Color.Blue
        Me.PnlVersion.Location = New System.Drawing.Point(211, 86)
        Me.PnlVersion.Name = "PnlVersion"
        Me.PnlVersion.Size = New System.Drawing.Size(48, 16)
        Me.PnlVersion.TabIndex = 5
        Me.PnlVersion.Text = "1.0.0.0"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(84, 123)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(80, 16)
        Me.Label17.TabIndex = 4
        Me.Label17.Text = "Last update:"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(84, 86)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(56, 16)
        Me.Label15.TabIndex = 3
        Me.Label15.Text = "Version:"
        '
        'frmVersion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(667, 425)
        Me.Controls.Add(Me.Version)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmVersion"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "System Version"
        Me.Version.ResumeLayout(False)
        Me.Version.PerformLayout()
        Me.Panel15.ResumeLayout(False)
        Me.Panel15.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Version As System.Windows.Forms.Panel
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Panel15 As System.Windows.Forms.Panel
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents pnlSysDate As System.Windows.Forms.Label
    Friend WithEvents PnlVersion As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents labMsg As System.Windows.Forms.Label
End Class
