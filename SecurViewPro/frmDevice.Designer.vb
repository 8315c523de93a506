Partial Class frmDevice
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDevice))
        Me.DeviceList = New System.Windows.Forms.Panel()
        Me.GroupBox27 = New System.Windows.Forms.GroupBox()
        Me.cmdRefresh = New System.Windows.Forms.Button()
        Me.cmdStartRec = New System.Windows.Forms.Button()
        Me.cmdStopRec = New System.Windows.Forms.Button()
        Me.DeviceCamera = New System.Windows.Forms.ListView()
        Me.cmdRemoveDevice = New System.Windows.Forms.Button()
        Me.cmdModifyDevice = New System.Windows.Forms.Button()
        Me.cmdNewDevice = New System.Windows.Forms.Button()
        Me.cmdSaveAll = New System.Windows.Forms.Button()
        Me.cmdSearchCamera = New System.Windows.Forms.Button()
        Me.txtIPAddressS = New System.Windows.Forms.TextBox()
        Me.Label126 = New System.Windows.Forms.Label()
        Me.txtCameraS = New System.Windows.Forms.TextBox()
        Me.Label127 = New System.Windows.Forms.Label()
        Me.Label125 = New System.Windows.Forms.Label()
        Me.DeviceSetting = New System.Windows.Forms.Panel()
        Me.titleDeviceSet = New System.Windows.Forms.Label()
        Me.TabControl4 = New System.Windows.Forms.TabControl()
        Me.Device = New System.Windows.Forms.TabPage()
        Me.Label131 = New System.Windows.Forms.Label()
        Me.cboModel = New System.Windows.Forms.ComboBox()
        Me.txtModelName = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.pnlResolution = New System.Windows.Forms.Panel()
        Me.Label99 = New System.Windows.Forms.Label()
        Me.cboQuality = New System.Windows.Forms.ComboBox()
        Me.Label91 = New System.Windows.Forms.Label()
        Me.cboRate = New System.Windows.Forms.ComboBox()
        Me.Label98 = New System.Windows.Forms.Label()
        Me.cmdApply = New System.Windows.Forms.Button()
        Me.cboResolution = New System.Windows.Forms.ComboBox()
        Me.pnlRecord = New System.Windows.Forms.Panel()
        Me.cboSchedule2 = New System.Windows.Forms.ComboBox()
        Me.RBRecordType4 = New System.Windows.Forms.RadioButton()
        Me.Add_Sch = New System.Windows.Forms.LinkLabel()
        Me.RBRecordType3 = New System.Windows.Forms.RadioButton()
        Me.RBRecordType2 = New System.Windows.Forms.RadioButton()
        Me.cboSchedule = New System.Windows.Forms.ComboBox()
        Me.RBRecordType1 = New System.Windows.Forms.RadioButton()
        Me.RBRecordType0 = New System.Windows.Forms.RadioButton()
        Me.txtCameraID = New System.Windows.Forms.TextBox()
        Me.cmdBack = New System.Windows.Forms.Button()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.Panel26 = New System.Windows.Forms.Panel()
        Me.dd4 = New AxDCSClientLib.AxNCSSDKStreamCtrl()
        Me.dd3 = New AxDCSClientLib.AxNCSSDKStreamCtrl()
        Me.dd2 = New AxDCSClientLib.AxNCSSDKStreamCtrl()
        Me.dd1 = New AxDCSClientLib.AxNCSSDKStreamCtrl()
        Me.AxUltraCamX2 = New AxUCamManagerLib.AxUCamManagerX()
        Me.cmdDisconnect = New System.Windows.Forms.Button()
        Me.cmdPreview = New System.Windows.Forms.Button()
        Me.Panel23 = New System.Windows.Forms.Panel()
        Me.RBRecord1 = New System.Windows.Forms.RadioButton()
        Me.RBRecord = New System.Windows.Forms.RadioButton()
        Me.Panel22 = New System.Windows.Forms.Panel()
        Me.RBStreamType2 = New System.Windows.Forms.RadioButton()
        Me.RBStreamType1 = New System.Windows.Forms.RadioButton()
        Me.RBStreamType = New System.Windows.Forms.RadioButton()
        Me.txtIPAddress = New System.Windows.Forms.TextBox()
        Me.txtConnectPwd = New System.Windows.Forms.TextBox()
        Me.txtConnectAct = New System.Windows.Forms.TextBox()
        Me.txtCameraTitle = New System.Windows.Forms.TextBox()
        Me.cmdCancelDevice = New System.Windows.Forms.Button()
        Me.cmdSaveDevice = New System.Windows.Forms.Button()
        Me.Label137 = New System.Windows.Forms.Label()
        Me.Label136 = New System.Windows.Forms.Label()
        Me.Label134 = New System.Windows.Forms.Label()
        Me.Label135 = New System.Windows.Forms.Label()
        Me.txtWebport = New System.Windows.Forms.MaskedTextBox()
        Me.Label133 = New System.Windows.Forms.Label()
        Me.cmdSearchDevice = New System.Windows.Forms.Button()
        Me.Label129 = New System.Windows.Forms.Label()
        Me.Label130 = New System.Windows.Forms.Label()
        Me.labMode = New System.Windows.Forms.Label()
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.DeviceList.SuspendLayout()
        Me.GroupBox27.SuspendLayout()
        Me.DeviceSetting.SuspendLayout()
        Me.TabControl4.SuspendLayout()
        Me.Device.SuspendLayout()
        Me.pnlResolution.SuspendLayout()
        Me.pnlRecord.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.Panel26.SuspendLayout()
        CType(Me.dd4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dd3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dd2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dd1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxUltraCamX2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel23.SuspendLayout()
        Me.Panel22.SuspendLayout()
        Me.SuspendLayout()
        '
        'DeviceList
        '
        Me.DeviceList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.DeviceList.BackColor = System.Drawing.Color.Transparent
        Me.DeviceList.Controls.Add(Me.GroupBox27)
        Me.DeviceList.Controls.Add(Me.Label125)
        Me.DeviceList.Location = New System.Drawing.Point(12, 9)
        Me.DeviceList.Margin = New System.Windows.Forms.Padding(0)
        Me.DeviceList.Name = "DeviceList"
        Me.DeviceList.Size = New System.Drawing.Size(867, 609)
        Me.DeviceList.TabIndex = 11
        '
        'GroupBox27
        '
        Me.GroupBox27.BackColor = System.Drawing.Color.White
        Me.GroupBox27.Controls.Add(Me.cmdRefresh)
        Me.GroupBox27.Controls.Add(Me.cmdStartRec)
        Me.GroupBox27.Controls.Add(Me.cmdStopRec)
        Me.GroupBox27.Controls.Add(Me.DeviceCamera)
        Me.GroupBox27.Controls.Add(Me.cmdRemoveDevice)
        Me.GroupBox27.Controls.Add(Me.cmdModifyDevice)
        Me.GroupBox27.Controls.Add(Me.cmdNewDevice)
        Me.GroupBox27.Controls.Add(Me.cmdSaveAll)
        Me.GroupBox27.Controls.Add(Me.cmdSearchCamera)
        Me.GroupBox27.Controls.Add(Me.txtIPAddressS)
        Me.GroupBox27.Controls.Add(Me.Label126)
        Me.GroupBox27.Controls.Add(Me.txtCameraS)
        Me.GroupBox27.Controls.Add(Me.Label127)
        Me.GroupBox27.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox27.Location = New System.Drawing.Point(3, 41)
        Me.GroupBox27.Name = "GroupBox27"
        Me.GroupBox27.Size = New System.Drawing.Size(853, 545)
        Me.GroupBox27.TabIndex = 7
        Me.GroupBox27.TabStop = False
        Me.GroupBox27.Text = "Device List"
        '
        'cmdRefresh
        '
        Me.cmdRefresh.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdRefresh.Location = New System.Drawing.Point(420, 498)
        Me.cmdRefresh.Name = "cmdRefresh"
        Me.cmdRefresh.Size = New System.Drawing.Size(87, 25)
        Me.cmdRefresh.TabIndex = 101
        Me.cmdRefresh.Text = "Refresh"
        Me.cmdRefresh.UseVisualStyleBackColor = False
        Me.cmdRefresh.Visible = False
        '
        'cmdStartRec
        '
        Me.cmdStartRec.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdStartRec.Location = New System.Drawing.Point(49, 498)
        Me.cmdStartRec.Name = "cmdStartRec"
        Me.cmdStartRec.Size = New System.Drawing.Size(154, 25)
        Me.cmdStartRec.TabIndex = 96
        Me.cmdStartRec.Text = "Set All Recording"
        Me.cmdStartRec.UseVisualStyleBackColor = False
        Me.cmdStartRec.Visible = False
        '
        'cmdStopRec
        '
        Me.cmdStopRec.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdStopRec.Location = New System.Drawing.Point(222, 498)
        Me.cmdStopRec.Name = "cmdStopRec"
        Me.cmdStopRec.Size = New System.Drawing.Size(154, 25)
        Me.cmdStopRec.TabIndex = 97
        Me.cmdStopRec.Text = "Stop All Recording"
        Me.cmdStopRec.UseVisualStyleBackColor = False
        Me.cmdStopRec.Visible = False
        '
        'DeviceCamera
        '
        Me.DeviceCamera.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DeviceCamera.FullRowSelect = True
        Me.DeviceCamera.HideSelection = False
        Me.DeviceCamera.HoverSelection = True
        Me.DeviceCamera.Location = New System.Drawing.Point(26, 30)
        Me.DeviceCamera.Name = "DeviceCamera"
        Me.DeviceCamera.Size = New System.Drawing.Size(805, 432)
        Me.DeviceCamera.TabIndex = 39
        Me.DeviceCamera.UseCompatibleStateImageBehavior = False
        '
        'cmdRemoveDevice
        '
        Me.cmdRemoveDevice.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdRemoveDevice.Location = New System.Drawing.Point(733, 485)
        Me.cmdRemoveDevice.Name = "cmdRemoveDevice"
        Me.cmdRemoveDevice.Size = New System.Drawing.Size(100, 30)
        Me.cmdRemoveDevice.TabIndex = 100
        Me.cmdRemoveDevice.Text = "Remove"
        Me.cmdRemoveDevice.UseVisualStyleBackColor = False
        '
        'cmdModifyDevice
        '
        Me.cmdModifyDevice.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdModifyDevice.Location = New System.Drawing.Point(623, 485)
        Me.cmdModifyDevice.Name = "cmdModifyDevice"
        Me.cmdModifyDevice.Size = New System.Drawing.Size(100, 30)
        Me.cmdModifyDevice.TabIndex = 99
        Me.cmdModifyDevice.Text = "Modify"
        Me.cmdModifyDevice.UseVisualStyleBackColor = False
        '
        'cmdNewDevice
        '
        Me.cmdNewDevice.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdNewDevice.Location = New System.Drawing.Point(513, 485)
        Me.cmdNewDevice.Name = "cmdNewDevice"
        Me.cmdNewDevice.Size = New System.Drawing.Size(100, 30)
        Me.cmdNewDevice.TabIndex = 98
        Me.cmdNewDevice.Text = "New"
        Me.cmdNewDevice.UseVisualStyleBackColor = False
        '
        'cmdSaveAll
        '
        Me.cmdSaveAll.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdSaveAll.Location = New System.Drawing.Point(85, 498)
        Me.cmdSaveAll.Name = "cmdSaveAll"
        Me.cmdSaveAll.Size = New System.Drawing.Size(147, 23)
        Me.cmdSaveAll.TabIndex = 34
        Me.cmdSaveAll.Text = "Save All Record or Not"
        Me.cmdSaveAll.UseVisualStyleBackColor = False
        Me.cmdSaveAll.Visible = False
        '
        'cmdSearchCamera
        '
        Me.cmdSearchCamera.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdSearchCamera.Location = New System.Drawing.Point(628, 35)
        Me.cmdSearchCamera.Name = "cmdSearchCamera"
        Me.cmdSearchCamera.Size = New System.Drawing.Size(75, 23)
        Me.cmdSearchCamera.TabIndex = 32
        Me.cmdSearchCamera.Text = "Search"
        Me.cmdSearchCamera.UseVisualStyleBackColor = False
        Me.cmdSearchCamera.Visible = False
        '
        'txtIPAddressS
        '
        Me.txtIPAddressS.Location = New System.Drawing.Point(433, 36)
        Me.txtIPAddressS.MaxLength = 20
        Me.txtIPAddressS.Name = "txtIPAddressS"
        Me.txtIPAddressS.Size = New System.Drawing.Size(168, 22)
        Me.txtIPAddressS.TabIndex = 31
        Me.txtIPAddressS.Visible = False
        '
        'Label126
        '
        Me.Label126.AutoSize = True
        Me.Label126.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label126.Location = New System.Drawing.Point(350, 38)
        Me.Label126.Name = "Label126"
        Me.Label126.Size = New System.Drawing.Size(76, 16)
        Me.Label126.TabIndex = 30
        Me.Label126.Text = "IP Address:"
        Me.Label126.Visible = False
        '
        'txtCameraS
        '
        Me.txtCameraS.Location = New System.Drawing.Point(166, 36)
        Me.txtCameraS.MaxLength = 20
        Me.txtCameraS.Name = "txtCameraS"
        Me.txtCameraS.Size = New System.Drawing.Size(168, 22)
        Me.txtCameraS.TabIndex = 29
        Me.txtCameraS.Visible = False
        '
        'Label127
        '
        Me.Label127.AutoSize = True
        Me.Label127.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label127.Location = New System.Drawing.Point(69, 38)
        Me.Label127.Name = "Label127"
        Me.Label127.Size = New System.Drawing.Size(85, 16)
        Me.Label127.TabIndex = 28
        Me.Label127.Text = "Camera Title:"
        Me.Label127.Visible = False
        '
        'Label125
        '
        Me.Label125.AutoSize = True
        Me.Label125.BackColor = System.Drawing.Color.Transparent
        Me.Label125.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label125.ForeColor = System.Drawing.Color.Black
        Me.Label125.Location = New System.Drawing.Point(0, 0)
        Me.Label125.Name = "Label125"
        Me.Label125.Size = New System.Drawing.Size(103, 16)
        Me.Label125.TabIndex = 6
        Me.Label125.Text = "Device > Setting"
        '
        'DeviceSetting
        '
        Me.DeviceSetting.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.DeviceSetting.BackColor = System.Drawing.Color.Transparent
        Me.DeviceSetting.Controls.Add(Me.titleDeviceSet)
        Me.DeviceSetting.Controls.Add(Me.TabControl4)
        Me.DeviceSetting.Location = New System.Drawing.Point(8, 9)
        Me.DeviceSetting.Margin = New System.Windows.Forms.Padding(0)
        Me.DeviceSetting.Name = "DeviceSetting"
        Me.DeviceSetting.Size = New System.Drawing.Size(870, 623)
        Me.DeviceSetting.TabIndex = 20
        Me.DeviceSetting.Visible = False
        '
        'titleDeviceSet
        '
        Me.titleDeviceSet.AutoSize = True
        Me.titleDeviceSet.BackColor = System.Drawing.Color.Transparent
        Me.titleDeviceSet.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.titleDeviceSet.ForeColor = System.Drawing.Color.Black
        Me.titleDeviceSet.Location = New System.Drawing.Point(0, 2)
        Me.titleDeviceSet.Name = "titleDeviceSet"
        Me.titleDeviceSet.Size = New System.Drawing.Size(129, 16)
        Me.titleDeviceSet.TabIndex = 5
        Me.titleDeviceSet.Text = "Device > New/Modify"
        '
        'TabControl4
        '
        Me.TabControl4.Controls.Add(Me.Device)
        Me.TabControl4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl4.Location = New System.Drawing.Point(3, 37)
        Me.TabControl4.Name = "TabControl4"
        Me.TabControl4.SelectedIndex = 0
        Me.TabControl4.Size = New System.Drawing.Size(859, 578)
        Me.TabControl4.TabIndex = 4
        '
        'Device
        '
        Me.Device.BackColor = System.Drawing.Color.White
        Me.Device.Controls.Add(Me.Label131)
        Me.Device.Controls.Add(Me.cboModel)
        Me.Device.Controls.Add(Me.txtModelName)
        Me.Device.Controls.Add(Me.Button1)
        Me.Device.Controls.Add(Me.pnlResolution)
        Me.Device.Controls.Add(Me.pnlRecord)
        Me.Device.Controls.Add(Me.txtCameraID)
        Me.Device.Controls.Add(Me.cmdBack)
        Me.Device.Controls.Add(Me.GroupBox9)
        Me.Device.Controls.Add(Me.Panel23)
        Me.Device.Controls.Add(Me.Panel22)
        Me.Device.Controls.Add(Me.txtIPAddress)
        Me.Device.Controls.Add(Me.txtConnectPwd)
        Me.Device.Controls.Add(Me.txtConnectAct)
        Me.Device.Controls.Add(Me.txtCameraTitle)
        Me.Device.Controls.Add(Me.cmdCancelDevice)
        Me.Device.Controls.Add(Me.cmdSaveDevice)
        Me.Device.Controls.Add(Me.Label137)
        Me.Device.Controls.Add(Me.Label136)
        Me.Device.Controls.Add(Me.Label134)
        Me.Device.Controls.Add(Me.Label135)
        Me.Device.Controls.Add(Me.txtWebport)
        Me.Device.Controls.Add(Me.Label133)
        Me.Device.Controls.Add(Me.cmdSearchDevice)
        Me.Device.Controls.Add(Me.Label129)
        Me.Device.Controls.Add(Me.Label130)
        Me.Device.Controls.Add(Me.labMode)
        Me.Device.Location = New System.Drawing.Point(4, 25)
        Me.Device.Name = "Device"
        Me.Device.Padding = New System.Windows.Forms.Padding(3)
        Me.Device.Size = New System.Drawing.Size(851, 549)
        Me.Device.TabIndex = 1
        Me.Device.Text = "Setting"
        '
        'Label131
        '
        Me.Label131.AutoSize = True
        Me.Label131.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label131.Location = New System.Drawing.Point(23, 70)
        Me.Label131.Name = "Label131"
        Me.Label131.Size = New System.Drawing.Size(47, 16)
        Me.Label131.TabIndex = 87
        Me.Label131.Text = "Model:"
        '
        'cboModel
        '
        Me.cboModel.FormattingEnabled = True
        Me.cboModel.Items.AddRange(New Object() {"TV-IP100-N", "TV-IP100W-N", "TV-IP110", "TV-IP110-F", "TV-IP110W", "TV-IP110W-F", "TV-IP110WN", "TV-IP121W", "TV-IP121W-F", "TV-IP121WN", "TV-IP201", "TV-IP201P", "TV-IP201W", "TV-IP212", "TV-IP212W", "TV-IP252P", "TV-IP262P", "TV-IP301", "TV-IP301W", "TV-IP312", "TV-IP312W", "TV-IP312WN", "TV-IP322P", "TV-IP332WN", "TV-IP400", "TV-IP400W", "TV-IP410", "TV-IP410W", "TV-IP410WN", "TV-IP422", "TV-IP422W", "TV-IP422WN", "TV-IP432WN", "TV-IP501P", "TV-IP501W", "TV-IP512P", "TV-IP512WN", "TV-IP522P", "TV-IP600", "TV-IP600W", "TV-VS1P", "TV-VS1"})
        Me.cboModel.Location = New System.Drawing.Point(160, 67)
        Me.cboModel.Name = "cboModel"
        Me.cboModel.Size = New System.Drawing.Size(121, 24)
        Me.cboModel.TabIndex = 86
        '
        'txtModelName
        '
        Me.txtModelName.Location = New System.Drawing.Point(323, 166)
        Me.txtModelName.MaxLength = 60
        Me.txtModelName.Name = "txtModelName"
        Me.txtModelName.Size = New System.Drawing.Size(53, 22)
        Me.txtModelName.TabIndex = 85
        Me.txtModelName.Visible = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Button1.Enabled = False
        Me.Button1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(423, 15)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(243, 30)
        Me.Button1.TabIndex = 80
        Me.Button1.Text = "Motion detection area"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'pnlResolution
        '
        Me.pnlResolution.Controls.Add(Me.Label99)
        Me.pnlResolution.Controls.Add(Me.cboQuality)
        Me.pnlResolution.Controls.Add(Me.Label91)
        Me.pnlResolution.Controls.Add(Me.cboRate)
        Me.pnlResolution.Controls.Add(Me.Label98)
        Me.pnlResolution.Controls.Add(Me.cmdApply)
        Me.pnlResolution.Controls.Add(Me.cboResolution)
        Me.pnlResolution.Location = New System.Drawing.Point(417, 440)
        Me.pnlResolution.Name = "pnlResolution"
        Me.pnlResolution.Size = New System.Drawing.Size(379, 71)
        Me.pnlResolution.TabIndex = 79
        Me.pnlResolution.Visible = False
        '
        'Label99
        '
        Me.Label99.AutoSize = True
        Me.Label99.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label99.Location = New System.Drawing.Point(209, 7)
        Me.Label99.Name = "Label99"
        Me.Label99.Size = New System.Drawing.Size(53, 16)
        Me.Label99.TabIndex = 84
        Me.Label99.Text = "Quality:"
        '
        'cboQuality
        '
        Me.cboQuality.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboQuality.FormattingEnabled = True
        Me.cboQuality.Location = New System.Drawing.Point(275, 7)
        Me.cboQuality.Name = "cboQuality"
        Me.cboQuality.Size = New System.Drawing.Size(79, 24)
        Me.cboQuality.TabIndex = 80
        '
        'Label91
        '
        Me.Label91.AutoSize = True
        Me.Label91.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label91.Location = New System.Drawing.Point(13, 40)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(80, 16)
        Me.Label91.TabIndex = 82
        Me.Label91.Text = "Frame Rate:"
        '
        'cboRate
        '
        Me.cboRate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRate.FormattingEnabled = True
        Me.cboRate.Location = New System.Drawing.Point(114, 40)
        Me.cboRate.Name = "cboRate"
        Me.cboRate.Size = New System.Drawing.Size(68, 24)
        Me.cboRate.TabIndex = 81
        '
        'Label98
        '
        Me.Label98.AutoSize = True
        Me.Label98.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label98.Location = New System.Drawing.Point(13, 7)
        Me.Label98.Name = "Label98"
        Me.Label98.Size = New System.Drawing.Size(73, 16)
        Me.Label98.TabIndex = 80
        Me.Label98.Text = "Resolution:"
        '
        'cmdApply
        '
        Me.cmdApply.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdApply.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdApply.Location = New System.Drawing.Point(232, 41)
        Me.cmdApply.Name = "cmdApply"
        Me.cmdApply.Size = New System.Drawing.Size(115, 23)
        Me.cmdApply.TabIndex = 82
        Me.cmdApply.Text = "Apply to Device"
        Me.cmdApply.UseVisualStyleBackColor = False
        '
        'cboResolution
        '
        Me.cboResolution.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboResolution.FormattingEnabled = True
        Me.cboResolution.Location = New System.Drawing.Point(114, 8)
        Me.cboResolution.Name = "cboResolution"
        Me.cboResolution.Size = New System.Drawing.Size(92, 24)
        Me.cboResolution.TabIndex = 79
        '
        'pnlRecord
        '
        Me.pnlRecord.Controls.Add(Me.cboSchedule2)
        Me.pnlRecord.Controls.Add(Me.RBRecordType4)
        Me.pnlRecord.Controls.Add(Me.Add_Sch)
        Me.pnlRecord.Controls.Add(Me.RBRecordType3)
        Me.pnlRecord.Controls.Add(Me.RBRecordType2)
        Me.pnlRecord.Controls.Add(Me.cboSchedule)
        Me.pnlRecord.Controls.Add(Me.RBRecordType1)
        Me.pnlRecord.Controls.Add(Me.RBRecordType0)
        Me.pnlRecord.Location = New System.Drawing.Point(122, 358)
        Me.pnlRecord.Name = "pnlRecord"
        Me.pnlRecord.Size = New System.Drawing.Size(295, 129)
        Me.pnlRecord.TabIndex = 76
        Me.pnlRecord.Visible = False
        '
        'cboSchedule2
        '
        Me.cboSchedule2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSchedule2.Enabled = False
        Me.cboSchedule2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSchedule2.FormattingEnabled = True
        Me.cboSchedule2.Location = New System.Drawing.Point(201, 78)
        Me.cboSchedule2.Name = "cboSchedule2"
        Me.cboSchedule2.Size = New System.Drawing.Size(91, 23)
        Me.cboSchedule2.TabIndex = 88
        '
        'RBRecordType4
        '
        Me.RBRecordType4.AutoSize = True
        Me.RBRecordType4.Enabled = False
        Me.RBRecordType4.Location = New System.Drawing.Point(6, 79)
        Me.RBRecordType4.Name = "RBRecordType4"
        Me.RBRecordType4.Size = New System.Drawing.Size(141, 20)
        Me.RBRecordType4.TabIndex = 87
        Me.RBRecordType4.Text = "Motion by Schedule"
        Me.RBRecordType4.UseVisualStyleBackColor = True
        '
        'Add_Sch
        '
        Me.Add_Sch.AutoSize = True
        Me.Add_Sch.Location = New System.Drawing.Point(162, 10)
        Me.Add_Sch.Name = "Add_Sch"
        Me.Add_Sch.Size = New System.Drawing.Size(89, 16)
        Me.Add_Sch.TabIndex = 86
        Me.Add_Sch.TabStop = True
        Me.Add_Sch.Text = "Add Schedule"
        '
        'RBRecordType3
        '
        Me.RBRecordType3.AutoSize = True
        Me.RBRecordType3.Enabled = False
        Me.RBRecordType3.Location = New System.Drawing.Point(6, 104)
        Me.RBRecordType3.Name = "RBRecordType3"
        Me.RBRecordType3.Size = New System.Drawing.Size(94, 20)
        Me.RBRecordType3.TabIndex = 75
        Me.RBRecordType3.Text = "Digital Input"
        Me.RBRecordType3.UseVisualStyleBackColor = True
        '
        'RBRecordType2
        '
        Me.RBRecordType2.AutoSize = True
        Me.RBRecordType2.Enabled = False
        Me.RBRecordType2.Location = New System.Drawing.Point(6, 57)
        Me.RBRecordType2.Name = "RBRecordType2"
        Me.RBRecordType2.Size = New System.Drawing.Size(65, 20)
        Me.RBRecordType2.TabIndex = 74
        Me.RBRecordType2.Text = "Motion"
        Me.RBRecordType2.UseVisualStyleBackColor = True
        '
        'cboSchedule
        '
        Me.cboSchedule.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSchedule.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSchedule.FormattingEnabled = True
        Me.cboSchedule.Location = New System.Drawing.Point(201, 34)
        Me.cboSchedule.Name = "cboSchedule"
        Me.cboSchedule.Size = New System.Drawing.Size(91, 23)
        Me.cboSchedule.TabIndex = 73
        '
        'RBRecordType1
        '
        Me.RBRecordType1.AutoSize = True
        Me.RBRecordType1.Location = New System.Drawing.Point(6, 33)
        Me.RBRecordType1.Name = "RBRecordType1"
        Me.RBRecordType1.Size = New System.Drawing.Size(80, 20)
        Me.RBRecordType1.TabIndex = 72
        Me.RBRecordType1.Text = "Schedule"
        Me.RBRecordType1.UseVisualStyleBackColor = True
        '
        'RBRecordType0
        '
        Me.RBRecordType0.AutoSize = True
        Me.RBRecordType0.Checked = True
        Me.RBRecordType0.Location = New System.Drawing.Point(6, 8)
        Me.RBRecordType0.Name = "RBRecordType0"
        Me.RBRecordType0.Size = New System.Drawing.Size(101, 20)
        Me.RBRecordType0.TabIndex = 71
        Me.RBRecordType0.TabStop = True
        Me.RBRecordType0.Text = "Continuously"
        Me.RBRecordType0.UseVisualStyleBackColor = True
        '
        'txtCameraID
        '
        Me.txtCameraID.Location = New System.Drawing.Point(323, 138)
        Me.txtCameraID.MaxLength = 60
        Me.txtCameraID.Name = "txtCameraID"
        Me.txtCameraID.Size = New System.Drawing.Size(53, 22)
        Me.txtCameraID.TabIndex = 75
        Me.txtCameraID.Visible = False
        '
        'cmdBack
        '
        Me.cmdBack.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdBack.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBack.Location = New System.Drawing.Point(245, 498)
        Me.cmdBack.Name = "cmdBack"
        Me.cmdBack.Size = New System.Drawing.Size(130, 30)
        Me.cmdBack.TabIndex = 78
        Me.cmdBack.Text = "Back to List"
        Me.cmdBack.UseVisualStyleBackColor = False
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.Panel26)
        Me.GroupBox9.Controls.Add(Me.cmdDisconnect)
        Me.GroupBox9.Controls.Add(Me.cmdPreview)
        Me.GroupBox9.Location = New System.Drawing.Point(423, 100)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(375, 327)
        Me.GroupBox9.TabIndex = 73
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Preview Window"
        '
        'Panel26
        '
        Me.Panel26.BackColor = System.Drawing.Color.Black
        Me.Panel26.Controls.Add(Me.dd4)
        Me.Panel26.Controls.Add(Me.dd3)
        Me.Panel26.Controls.Add(Me.dd2)
        Me.Panel26.Controls.Add(Me.dd1)
        Me.Panel26.Controls.Add(Me.AxUltraCamX2)
        Me.Panel26.Location = New System.Drawing.Point(29, 29)
        Me.Panel26.Name = "Panel26"
        Me.Panel26.Size = New System.Drawing.Size(330, 250)
        Me.Panel26.TabIndex = 60
        '
        'dd4
        '
        Me.dd4.Enabled = True
        Me.dd4.Location = New System.Drawing.Point(214, 17)
        Me.dd4.Name = "dd4"
        Me.dd4.OcxState = CType(resources.GetObject("dd4.OcxState"), System.Windows.Forms.AxHost.State)
        Me.dd4.Size = New System.Drawing.Size(71, 71)
        Me.dd4.TabIndex = 79
        Me.dd4.Visible = False
        '
        'dd3
        '
        Me.dd3.Enabled = True
        Me.dd3.Location = New System.Drawing.Point(228, 104)
        Me.dd3.Name = "dd3"
        Me.dd3.OcxState = CType(resources.GetObject("dd3.OcxState"), System.Windows.Forms.AxHost.State)
        Me.dd3.Size = New System.Drawing.Size(71, 71)
        Me.dd3.TabIndex = 78
        Me.dd3.Visible = False
        '
        'dd2
        '
        Me.dd2.Enabled = True
        Me.dd2.Location = New System.Drawing.Point(130, 90)
        Me.dd2.Name = "dd2"
        Me.dd2.OcxState = CType(resources.GetObject("dd2.OcxState"), System.Windows.Forms.AxHost.State)
        Me.dd2.Size = New System.Drawing.Size(71, 71)
        Me.dd2.TabIndex = 77
        Me.dd2.Visible = False
        '
        'dd1
        '
        Me.dd1.Enabled = True
        Me.dd1.Location = New System.Drawing.Point(27, 37)
        Me.dd1.Name = "dd1"
        Me.dd1.OcxState = CType(resources.GetObject("dd1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.dd1.Size = New System.Drawing.Size(71, 71)
        Me.dd1.TabIndex = 76
        Me.dd1.Visible = False
        '
        'AxUltraCamX2
        '
        Me.AxUltraCamX2.Location = New System.Drawing.Point(5, 5)
        Me.AxUltraCamX2.Name = "AxUltraCamX2"
        Me.AxUltraCamX2.OcxState = CType(resources.GetObject("AxUltraCamX2.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxUltraCamX2.Size = New System.Drawing.Size(320, 240)
        Me.AxUltraCamX2.TabIndex = 0
        Me.AxUltraCamX2.Visible = False
        '
        'cmdDisconnect
        '
        Me.cmdDisconnect.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdDisconnect.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDisconnect.Location = New System.Drawing.Point(214, 287)
        Me.cmdDisconnect.Name = "cmdDisconnect"
        Me.cmdDisconnect.Size = New System.Drawing.Size(100, 30)
        Me.cmdDisconnect.TabIndex = 75
        Me.cmdDisconnect.Text = "Disconnect"
        Me.cmdDisconnect.UseVisualStyleBackColor = False
        '
        'cmdPreview
        '
        Me.cmdPreview.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdPreview.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPreview.Location = New System.Drawing.Point(75, 287)
        Me.cmdPreview.Name = "cmdPreview"
        Me.cmdPreview.Size = New System.Drawing.Size(100, 30)
        Me.cmdPreview.TabIndex = 74
        Me.cmdPreview.Text = "Preview"
        Me.cmdPreview.UseVisualStyleBackColor = False
        '
        'Panel23
        '
        Me.Panel23.Controls.Add(Me.RBRecord1)
        Me.Panel23.Controls.Add(Me.RBRecord)
        Me.Panel23.Location = New System.Drawing.Point(122, 321)
        Me.Panel23.Name = "Panel23"
        Me.Panel23.Size = New System.Drawing.Size(161, 29)
        Me.Panel23.TabIndex = 72
        '
        'RBRecord1
        '
        Me.RBRecord1.AutoSize = True
        Me.RBRecord1.Location = New System.Drawing.Point(84, 3)
        Me.RBRecord1.Name = "RBRecord1"
        Me.RBRecord1.Size = New System.Drawing.Size(49, 20)
        Me.RBRecord1.TabIndex = 70
        Me.RBRecord1.TabStop = True
        Me.RBRecord1.Text = "Yes"
        Me.RBRecord1.UseVisualStyleBackColor = True
        '
        'RBRecord
        '
        Me.RBRecord.AutoSize = True
        Me.RBRecord.Checked = True
        Me.RBRecord.Location = New System.Drawing.Point(6, 3)
        Me.RBRecord.Name = "RBRecord"
        Me.RBRecord.Size = New System.Drawing.Size(42, 20)
        Me.RBRecord.TabIndex = 69
        Me.RBRecord.TabStop = True
        Me.RBRecord.Text = "No"
        Me.RBRecord.UseVisualStyleBackColor = True
        '
        'Panel22
        '
        Me.Panel22.Controls.Add(Me.RBStreamType2)
        Me.Panel22.Controls.Add(Me.RBStreamType1)
        Me.Panel22.Controls.Add(Me.RBStreamType)
        Me.Panel22.Location = New System.Drawing.Point(122, 275)
        Me.Panel22.Name = "Panel22"
        Me.Panel22.Size = New System.Drawing.Size(254, 36)
        Me.Panel22.TabIndex = 69
        '
        'RBStreamType2
        '
        Me.RBStreamType2.AutoSize = True
        Me.RBStreamType2.Location = New System.Drawing.Point(171, 7)
        Me.RBStreamType2.Name = "RBStreamType2"
        Me.RBStreamType2.Size = New System.Drawing.Size(60, 20)
        Me.RBStreamType2.TabIndex = 51
        Me.RBStreamType2.Text = "H.264"
        Me.RBStreamType2.UseVisualStyleBackColor = True
        '
        'RBStreamType1
        '
        Me.RBStreamType1.AutoSize = True
        Me.RBStreamType1.Location = New System.Drawing.Point(87, 8)
        Me.RBStreamType1.Name = "RBStreamType1"
        Me.RBStreamType1.Size = New System.Drawing.Size(71, 20)
        Me.RBStreamType1.TabIndex = 50
        Me.RBStreamType1.Text = "MJPEG"
        Me.RBStreamType1.UseVisualStyleBackColor = True
        '
        'RBStreamType
        '
        Me.RBStreamType.AutoSize = True
        Me.RBStreamType.Checked = True
        Me.RBStreamType.Location = New System.Drawing.Point(6, 8)
        Me.RBStreamType.Name = "RBStreamType"
        Me.RBStreamType.Size = New System.Drawing.Size(72, 20)
        Me.RBStreamType.TabIndex = 49
        Me.RBStreamType.TabStop = True
        Me.RBStreamType.Text = "MPEG4"
        Me.RBStreamType.UseVisualStyleBackColor = True
        '
        'txtIPAddress
        '
        Me.txtIPAddress.Location = New System.Drawing.Point(160, 138)
        Me.txtIPAddress.MaxLength = 60
        Me.txtIPAddress.Name = "txtIPAddress"
        Me.txtIPAddress.Size = New System.Drawing.Size(149, 22)
        Me.txtIPAddress.TabIndex = 65
        '
        'txtConnectPwd
        '
        Me.txtConnectPwd.Location = New System.Drawing.Point(160, 234)
        Me.txtConnectPwd.MaxLength = 32
        Me.txtConnectPwd.Name = "txtConnectPwd"
        Me.txtConnectPwd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtConnectPwd.Size = New System.Drawing.Size(120, 22)
        Me.txtConnectPwd.TabIndex = 68
        Me.txtConnectPwd.Text = "admin"
        '
        'txtConnectAct
        '
        Me.txtConnectAct.Location = New System.Drawing.Point(160, 202)
        Me.txtConnectAct.MaxLength = 32
        Me.txtConnectAct.Name = "txtConnectAct"
        Me.txtConnectAct.Size = New System.Drawing.Size(120, 22)
        Me.txtConnectAct.TabIndex = 67
        Me.txtConnectAct.Text = "admin"
        '
        'txtCameraTitle
        '
        Me.txtCameraTitle.Location = New System.Drawing.Point(160, 106)
        Me.txtCameraTitle.MaxLength = 50
        Me.txtCameraTitle.Name = "txtCameraTitle"
        Me.txtCameraTitle.Size = New System.Drawing.Size(199, 22)
        Me.txtCameraTitle.TabIndex = 64
        '
        'cmdCancelDevice
        '
        Me.cmdCancelDevice.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdCancelDevice.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancelDevice.Location = New System.Drawing.Point(135, 498)
        Me.cmdCancelDevice.Name = "cmdCancelDevice"
        Me.cmdCancelDevice.Size = New System.Drawing.Size(100, 30)
        Me.cmdCancelDevice.TabIndex = 77
        Me.cmdCancelDevice.Text = "Cancel"
        Me.cmdCancelDevice.UseVisualStyleBackColor = False
        '
        'cmdSaveDevice
        '
        Me.cmdSaveDevice.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdSaveDevice.Enabled = False
        Me.cmdSaveDevice.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSaveDevice.Location = New System.Drawing.Point(25, 498)
        Me.cmdSaveDevice.Name = "cmdSaveDevice"
        Me.cmdSaveDevice.Size = New System.Drawing.Size(100, 30)
        Me.cmdSaveDevice.TabIndex = 76
        Me.cmdSaveDevice.Text = "Save"
        Me.cmdSaveDevice.UseVisualStyleBackColor = False
        '
        'Label137
        '
        Me.Label137.AutoSize = True
        Me.Label137.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label137.Location = New System.Drawing.Point(23, 326)
        Me.Label137.Name = "Label137"
        Me.Label137.Size = New System.Drawing.Size(53, 16)
        Me.Label137.TabIndex = 49
        Me.Label137.Text = "Record:"
        '
        'Label136
        '
        Me.Label136.AutoSize = True
        Me.Label136.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label136.Location = New System.Drawing.Point(23, 284)
        Me.Label136.Name = "Label136"
        Me.Label136.Size = New System.Drawing.Size(54, 16)
        Me.Label136.TabIndex = 46
        Me.Label136.Text = "Stream:"
        '
        'Label134
        '
        Me.Label134.AutoSize = True
        Me.Label134.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label134.Location = New System.Drawing.Point(23, 205)
        Me.Label134.Name = "Label134"
        Me.Label134.Size = New System.Drawing.Size(60, 16)
        Me.Label134.TabIndex = 45
        Me.Label134.Text = "Account:"
        '
        'Label135
        '
        Me.Label135.AutoSize = True
        Me.Label135.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label135.Location = New System.Drawing.Point(23, 237)
        Me.Label135.Name = "Label135"
        Me.Label135.Size = New System.Drawing.Size(69, 16)
        Me.Label135.TabIndex = 43
        Me.Label135.Text = "Password:"
        '
        'txtWebport
        '
        Me.txtWebport.Location = New System.Drawing.Point(160, 170)
        Me.txtWebport.Mask = "00009"
        Me.txtWebport.Name = "txtWebport"
        Me.txtWebport.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.txtWebport.Size = New System.Drawing.Size(58, 22)
        Me.txtWebport.TabIndex = 66
        Me.txtWebport.Text = "80"
        '
        'Label133
        '
        Me.Label133.AutoSize = True
        Me.Label133.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label133.Location = New System.Drawing.Point(23, 172)
        Me.Label133.Name = "Label133"
        Me.Label133.Size = New System.Drawing.Size(67, 16)
        Me.Label133.TabIndex = 40
        Me.Label133.Text = "Web Port:"
        '
        'cmdSearchDevice
        '
        Me.cmdSearchDevice.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdSearchDevice.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSearchDevice.Location = New System.Drawing.Point(160, 15)
        Me.cmdSearchDevice.Name = "cmdSearchDevice"
        Me.cmdSearchDevice.Size = New System.Drawing.Size(130, 30)
        Me.cmdSearchDevice.TabIndex = 61
        Me.cmdSearchDevice.Text = "Device Search"
        Me.cmdSearchDevice.UseVisualStyleBackColor = False
        '
        'Label129
        '
        Me.Label129.AutoSize = True
        Me.Label129.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label129.Location = New System.Drawing.Point(23, 141)
        Me.Label129.Name = "Label129"
        Me.Label129.Size = New System.Drawing.Size(76, 16)
        Me.Label129.TabIndex = 31
        Me.Label129.Text = "IP Address:"
        '
        'Label130
        '
        Me.Label130.AutoSize = True
        Me.Label130.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label130.Location = New System.Drawing.Point(23, 109)
        Me.Label130.Name = "Label130"
        Me.Label130.Size = New System.Drawing.Size(95, 16)
        Me.Label130.TabIndex = 30
        Me.Label130.Text = "Camera Name:"
        '
        'labMode
        '
        Me.labMode.AutoSize = True
        Me.labMode.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labMode.Location = New System.Drawing.Point(23, 21)
        Me.labMode.Name = "labMode"
        Me.labMode.Size = New System.Drawing.Size(90, 16)
        Me.labMode.TabIndex = 4
        Me.labMode.Text = "New Camera"
        '
        'Timer2
        '
        Me.Timer2.Interval = 1000
        '
        'frmDevice
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(887, 627)
        Me.Controls.Add(Me.DeviceSetting)
        Me.Controls.Add(Me.DeviceList)
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDevice"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Device Setting"
        Me.DeviceList.ResumeLayout(False)
        Me.DeviceList.PerformLayout()
        Me.GroupBox27.ResumeLayout(False)
        Me.GroupBox27.PerformLayout()
        Me.DeviceSetting.ResumeLayout(False)
        Me.DeviceSetting.PerformLayout()
        Me.TabControl4.ResumeLayout(False)
        Me.Device.ResumeLayout(False)
        Me.Device.PerformLayout()
        Me.pnlResolution.ResumeLayout(False)
        Me.pnlResolution.PerformLayout()
        Me.pnlRecord.ResumeLayout(False)
        Me.pnlRecord.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.Panel26.ResumeLayout(False)
        CType(Me.dd4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dd3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dd2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dd1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxUltraCamX2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel23.ResumeLayout(False)
        Me.Panel23.PerformLayout()
        Me.Panel22.ResumeLayout(False)
        Me.Panel22.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
