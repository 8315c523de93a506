<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMapView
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMapView))
        Me.labCamera = New System.Windows.Forms.Label
        Me.cmdClose = New System.Windows.Forms.Button
        Me.AxUltraCamX1 = New AxUCamManagerLib.AxUCamManagerX
        Me.dd3 = New AxDCSClientLib.AxNCSSDKStreamCtrl
        Me.dd2 = New AxDCSClientLib.AxNCSSDKStreamCtrl
        Me.dd1 = New AxDCSClientLib.AxNCSSDKStreamCtrl
        Me.dd4 = New AxDCSClientLib.AxNCSSDKStreamCtrl
        CType(Me.AxUltraCamX1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dd3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dd2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dd1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dd4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'labCamera
        '
        Me.labCamera.BackColor = System.Drawing.Color.CornflowerBlue
        Me.labCamera.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labCamera.Location = New System.Drawing.Point(0, 0)
        Me.labCamera.Name = "labCamera"
        Me.labCamera.Size = New System.Drawing.Size(320, 24)
        Me.labCamera.TabIndex = 0
        Me.labCamera.Text = "Camera Name:"
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdClose.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClose.Location = New System.Drawing.Point(101, 275)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(110, 23)
        Me.cmdClose.TabIndex = 2
        Me.cmdClose.Text = "Close Window"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'AxUltraCamX1
        '
        Me.AxUltraCamX1.Location = New System.Drawing.Point(1, 24)
        Me.AxUltraCamX1.Name = "AxUltraCamX1"
        Me.AxUltraCamX1.OcxState = CType(resources.GetObject("AxUltraCamX1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxUltraCamX1.Size = New System.Drawing.Size(320, 240)
        Me.AxUltraCamX1.TabIndex = 3
        '
        'dd3
        '
        Me.dd3.Enabled = True
        Me.dd3.Location = New System.Drawing.Point(225, 153)
        Me.dd3.Name = "dd3"
        Me.dd3.OcxState = CType(resources.GetObject("dd3.OcxState"), System.Windows.Forms.AxHost.State)
        Me.dd3.Size = New System.Drawing.Size(71, 71)
        Me.dd3.TabIndex = 81
        Me.dd3.Visible = False
        '
        'dd2
        '
        Me.dd2.Enabled = True
        Me.dd2.Location = New System.Drawing.Point(127, 139)
        Me.dd2.Name = "dd2"
        Me.dd2.OcxState = CType(resources.GetObject("dd2.OcxState"), System.Windows.Forms.AxHost.State)
        Me.dd2.Size = New System.Drawing.Size(71, 71)
        Me.dd2.TabIndex = 80
        Me.dd2.Visible = False
        '
        'dd1
        '
        Me.dd1.Enabled = True
        Me.dd1.Location = New System.Drawing.Point(24, 86)
        Me.dd1.Name = "dd1"
        Me.dd1.OcxState = CType(resources.GetObject("dd1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.dd1.Size = New System.Drawing.Size(71, 71)
        Me.dd1.TabIndex = 79
        Me.dd1.Visible = False
        '
        'dd4
        '
        Me.dd4.Enabled = True
        Me.dd4.Location = New System.Drawing.Point(225, 54)
        Me.dd4.Name = "dd4"
        Me.dd4.OcxState = CType(resources.GetObject("dd4.OcxState"), System.Windows.Forms.AxHost.State)
        Me.dd4.Size = New System.Drawing.Size(71, 71)
        Me.dd4.TabIndex = 82
        Me.dd4.Visible = False
        '
        'frmMapView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(320, 310)
        Me.Controls.Add(Me.dd4)
        Me.Controls.Add(Me.dd3)
        Me.Controls.Add(Me.dd2)
        Me.Controls.Add(Me.dd1)
        Me.Controls.Add(Me.AxUltraCamX1)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.labCamera)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMapView"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Live Monitor"
        CType(Me.AxUltraCamX1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dd3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dd2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dd1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dd4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents labCamera As System.Windows.Forms.Label
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents AxUltraCamX1 As AxUCamManagerLib.AxUCamManagerX
    Friend WithEvents dd3 As AxDCSClientLib.AxNCSSDKStreamCtrl
    Friend WithEvents dd2 As AxDCSClientLib.AxNCSSDKStreamCtrl
    Friend WithEvents dd1 As AxDCSClientLib.AxNCSSDKStreamCtrl
    Friend WithEvents dd4 As AxDCSClientLib.AxNCSSDKStreamCtrl
End Class
