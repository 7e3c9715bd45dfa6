<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOverView

#Region "Windows Form Designer generated code"
    'NOTE : The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.mnuConfig = New System.Windows.Forms.MenuItem
        Me.mnuOverview = New System.Windows.Forms.MenuItem
        Me.mnuWizard = New System.Windows.Forms.MenuItem
        Me.mnuTemplate = New System.Windows.Forms.MenuItem
        Me.mnuTempCreate = New System.Windows.Forms.MenuItem
        Me.mnuLoadtemp = New System.Windows.Forms.MenuItem
        Me.mnuSaveTemp = New System.Windows.Forms.MenuItem
        Me.mnuSend = New System.Windows.Forms.MenuItem
        Me.mnuClose = New System.Windows.Forms.MenuItem
        Me.mnuExit = New System.Windows.Forms.MenuItem
        Me.mnuDevice = New System.Windows.Forms.MenuItem
        Me.mnuShowInfo = New System.Windows.Forms.MenuItem
        Me.mnuCurrConfig = New System.Windows.Forms.MenuItem
        Me.mnuDiagnostics = New System.Windows.Forms.MenuItem
        Me.mnuStart = New System.Windows.Forms.MenuItem
        Me.mnuHelp = New System.Windows.Forms.MenuItem
        Me.mnuShowHelp = New System.Windows.Forms.MenuItem
        Me.mnuAbout = New System.Windows.Forms.MenuItem
        Me.menuBarOperator = New System.Windows.Forms.MainMenu
        Me.mnuConfig_Op = New System.Windows.Forms.MenuItem
        Me.mnuConfigure = New System.Windows.Forms.MenuItem
        Me.mnuDevice_Op = New System.Windows.Forms.MenuItem
        Me.mnuHelp_Op = New System.Windows.Forms.MenuItem
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.grpModel = New System.Windows.Forms.GroupBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.cmbModel = New System.Windows.Forms.ComboBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.cmbSensorTypeInp = New System.Windows.Forms.ComboBox
        Me.btnModelOK = New System.Windows.Forms.Button
        Me.btnCan = New System.Windows.Forms.Button
        Me.pnlFilter = New System.Windows.Forms.Panel
        Me.lblCut = New System.Windows.Forms.Label
        Me.txtCut = New System.Windows.Forms.TextBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.pnlAboutHelp = New System.Windows.Forms.Panel
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.btnCloseHelp = New System.Windows.Forms.Button
        Me.pnlDeviceInfo = New System.Windows.Forms.Panel
        Me.grpDevice = New System.Windows.Forms.GroupBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.lblSerialNumber = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.lblModelNo = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.lblFirmware = New System.Windows.Forms.Label
        Me.Button2 = New System.Windows.Forms.Button
        Me.pnlConfig = New System.Windows.Forms.Panel
        Me.grpConfiguration = New System.Windows.Forms.GroupBox
        Me.grpSensor = New System.Windows.Forms.GroupBox
        Me.lblSensorIpType = New System.Windows.Forms.Label
        Me.cmbSensorIpType = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbSensorUnit = New System.Windows.Forms.ComboBox
        Me.grpSensitivity = New System.Windows.Forms.GroupBox
        Me.lblSensitivity = New System.Windows.Forms.Label
        Me.cmbSensUnit = New System.Windows.Forms.ComboBox
        Me.txtSensitivity = New System.Windows.Forms.TextBox
        Me.cmbSenseForVel = New System.Windows.Forms.ComboBox
        Me.lblSensitivityUnit = New System.Windows.Forms.Label
        Me.grpLoadResi = New System.Windows.Forms.GroupBox
        Me.rdbTen = New System.Windows.Forms.RadioButton
        Me.rdbHundred = New System.Windows.Forms.RadioButton
        Me.grpFullScale = New System.Windows.Forms.GroupBox
        Me.lblFullScale = New System.Windows.Forms.Label
        Me.txtFullScale = New System.Windows.Forms.TextBox
        Me.lblFRUnit = New System.Windows.Forms.Label
        Me.lblCustom = New System.Windows.Forms.Label
        Me.txtCustomUnit = New System.Windows.Forms.TextBox
        Me.btnApply = New System.Windows.Forms.Button
        Me.lblLowRange = New System.Windows.Forms.Label
        Me.txtLowRange = New System.Windows.Forms.TextBox
        Me.lblLowUnit = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.grpMeasurements = New System.Windows.Forms.GroupBox
        Me.rdbRMS = New System.Windows.Forms.RadioButton
        Me.rdbPeak = New System.Windows.Forms.RadioButton
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.lblAlarmLvl = New System.Windows.Forms.Label
        Me.txtTripLevels = New System.Windows.Forms.TextBox
        Me.lblAlarmUnit = New System.Windows.Forms.Label
        Me.lblShut = New System.Windows.Forms.Label
        Me.txtShutDown = New System.Windows.Forms.TextBox
        Me.lblShutdownUnit = New System.Windows.Forms.Label
        Me.grpDelays = New System.Windows.Forms.GroupBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtTripTimeDelay = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtPowerUpDelay = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.grpRelay = New System.Windows.Forms.GroupBox
        Me.grpLatch = New System.Windows.Forms.GroupBox
        Me.rdbLatching = New System.Windows.Forms.RadioButton
        Me.rdbNonLatching = New System.Windows.Forms.RadioButton
        Me.grpEnergized = New System.Windows.Forms.GroupBox
        Me.rdbEnergized = New System.Windows.Forms.RadioButton
        Me.rdbNonEnergized = New System.Windows.Forms.RadioButton
        Me.grpNotes = New System.Windows.Forms.GroupBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtNote1 = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtNote2 = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtNote3 = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtNote4 = New System.Windows.Forms.TextBox
        Me.btnBack = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnSend = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.txtStatus = New System.Windows.Forms.TextBox
        Me.grpNone = New System.Windows.Forms.GroupBox
        Me.pnlNone = New System.Windows.Forms.Panel
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider
        Me.grpModel.SuspendLayout()
        Me.pnlFilter.SuspendLayout()
        Me.pnlAboutHelp.SuspendLayout()
        Me.pnlDeviceInfo.SuspendLayout()
        Me.grpDevice.SuspendLayout()
        Me.pnlConfig.SuspendLayout()
        Me.grpConfiguration.SuspendLayout()
        Me.grpSensor.SuspendLayout()
        Me.grpSensitivity.SuspendLayout()
        Me.grpLoadResi.SuspendLayout()
        Me.grpFullScale.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.grpMeasurements.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.grpDelays.SuspendLayout()
        Me.grpRelay.SuspendLayout()
        Me.grpLatch.SuspendLayout()
        Me.grpEnergized.SuspendLayout()
        Me.grpNotes.SuspendLayout()
        Me.grpNone.SuspendLayout()
        Me.pnlNone.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConfig, Me.mnuDevice, Me.mnuDiagnostics, Me.mnuHelp})
        '
        'mnuConfig
        '
        Me.mnuConfig.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuOverview, Me.mnuWizard, Me.mnuTemplate, Me.mnuSend, Me.mnuClose, Me.mnuExit})
        Me.mnuConfig.Index = 0
        Me.mnuConfig.Text = "Configuration"
        '
        'mnuOverview
        '
        Me.mnuOverview.Index = 0
        Me.mnuOverview.Text = "Overview"
        '
        'mnuWizard
        '
        Me.mnuWizard.Index = 1
        Me.mnuWizard.Text = "Wizard"
        '
        'mnuTemplate
        '
        Me.mnuTemplate.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuTempCreate, Me.mnuLoadtemp, Me.mnuSaveTemp})
        Me.mnuTemplate.Index = 2
        Me.mnuTemplate.Text = "Template"
        '
        'mnuTempCreate
        '
        Me.mnuTempCreate.Index = 0
        Me.mnuTempCreate.Text = "Create"
        '
        'mnuLoadtemp
        '
        Me.mnuLoadtemp.Index = 1
        Me.mnuLoadtemp.Text = "Load"
        '
        'mnuSaveTemp
        '
        Me.mnuSaveTemp.Enabled = False
        Me.mnuSaveTemp.Index = 2
        Me.mnuSaveTemp.Text = "Save"
        '
        'mnuSend
        '
        Me.mnuSend.Enabled = False
        Me.mnuSend.Index = 3
        Me.mnuSend.Text = "Send"
        '
        'mnuClose
        '
        Me.mnuClose.Index = 4
        Me.mnuClose.Text = "Close"
        '
        'mnuExit
        '
        Me.mnuExit.Index = 5
        Me.mnuExit.Text = "Exit"
        '
        'mnuDevice
        '
        Me.mnuDevice.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuShowInfo, Me.mnuCurrConfig})
        Me.mnuDevice.Index = 1
        Me.mnuDevice.Text = "Device"
        '
        'mnuShowInfo
        '
        Me.mnuShowInfo.Index = 0
        Me.mnuShowInfo.Text = "Show Information"
        '
        'mnuCurrConfig
        '
        Me.mnuCurrConfig.Index = 1
        Me.mnuCurrConfig.Text = "Current Configuration"
        '
        'mnuDiagnostics
        '
        Me.mnuDiagnostics.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuStart})
        Me.mnuDiagnostics.Index = 2
        Me.mnuDiagnostics.Text = "Diagnostics"
        '
        'mnuStart
        '
        Me.mnuStart.Index = 0
        Me.mnuStart.Text = "Start"
        '
        'mnuHelp
        '
        Me.mnuHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuShowHelp, Me.mnuAbout})
        Me.mnuHelp.Index = 3
        Me.mnuHelp.Text = "Help"
        '
        'mnuShowHelp
        '
        Me.mnuShowHelp.Index = 0
        Me.mnuShowHelp.Text = "Help Topics"
        '
        'mnuAbout
        '
        Me.mnuAbout.Index = 1
        Me.mnuAbout.Text = "About"
        '
        'menuBarOperator
        '
        Me.menuBarOperator.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConfig_Op, Me.mnuDevice_Op, Me.mnuHelp_Op})
        '
        'mnuConfig_Op
        '
        Me.mnuConfig_Op.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConfigure})
        Me.mnuConfig_Op.Index = 0
        Me.mnuConfig_Op.Text = "Configuration"
        '
        'mnuConfigure
        '
        Me.mnuConfigure.Index = 0
        Me.mnuConfigure.Text = "Configure"
        '
        'mnuDevice_Op
        '
        Me.mnuDevice_Op.Index = 1
        Me.mnuDevice_Op.Text = "Device"
        '
        'mnuHelp_Op
        '
        Me.mnuHelp_Op.Index = 2
        Me.mnuHelp_Op.Text = "Help"
        '
        'PictureBox1
        '
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(648, 56)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'grpModel
        '
        Me.grpModel.Controls.Add(Me.btnCan)
        Me.grpModel.Controls.Add(Me.btnModelOK)
        Me.grpModel.Controls.Add(Me.cmbSensorTypeInp)
        Me.grpModel.Controls.Add(Me.Label15)
        Me.grpModel.Controls.Add(Me.cmbModel)
        Me.grpModel.Controls.Add(Me.Label14)
        Me.grpModel.Location = New System.Drawing.Point(168, 80)
        Me.grpModel.Name = "grpModel"
        Me.grpModel.Size = New System.Drawing.Size(312, 152)
        Me.grpModel.TabIndex = 1
        Me.grpModel.Text = "Select Model"
        Me.grpModel.Visible = False
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(16, 32)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(104, 16)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "Model Number"
        '
        'cmbModel
        '
        Me.cmbModel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbModel.Items.AddRange(New Object() {"440SR", "440DR", "6000SR", "6000DR", "450SR", "450DR", "450SR MODULE ONLY", "450DR MODULE ONLY"})
        Me.cmbModel.Location = New System.Drawing.Point(128, 28)
        Me.cmbModel.Name = "cmbModel"
        Me.cmbModel.Size = New System.Drawing.Size(168, 21)
        Me.cmbModel.TabIndex = 1
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(16, 72)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(104, 16)
        Me.Label15.TabIndex = 2
        Me.Label15.Text = "Sensor Type"
        '
        'cmbSensorTypeInp
        '
        Me.cmbSensorTypeInp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSensorTypeInp.Items.AddRange(New Object() {"Internal Sensor", "External Sensor"})
        Me.cmbSensorTypeInp.Location = New System.Drawing.Point(128, 68)
        Me.cmbSensorTypeInp.Name = "cmbSensorTypeInp"
        Me.cmbSensorTypeInp.Size = New System.Drawing.Size(168, 21)
        Me.cmbSensorTypeInp.TabIndex = 3
        '
        'btnModelOK
        '
        Me.btnModelOK.Location = New System.Drawing.Point(120, 112)
        Me.btnModelOK.Name = "btnModelOK"
        Me.btnModelOK.Size = New System.Drawing.Size(75, 23)
        Me.btnModelOK.TabIndex = 4
        Me.btnModelOK.Text = "OK"
        '
        'btnCan
        '
        Me.btnCan.Location = New System.Drawing.Point(208, 112)
        Me.btnCan.Name = "btnCan"
        Me.btnCan.Size = New System.Drawing.Size(75, 23)
        Me.btnCan.TabIndex = 5
        Me.btnCan.Text = "Cancel"
        Me.btnCan.Visible = False
        '
        'pnlFilter
        '
        Me.pnlFilter.Controls.Add(Me.Button3)
        Me.pnlFilter.Controls.Add(Me.Button1)
        Me.pnlFilter.Controls.Add(Me.txtCut)
        Me.pnlFilter.Controls.Add(Me.lblCut)
        Me.pnlFilter.Location = New System.Drawing.Point(0, 56)
        Me.pnlFilter.Name = "pnlFilter"
        Me.pnlFilter.Size = New System.Drawing.Size(648, 552)
        Me.pnlFilter.TabIndex = 2
        Me.pnlFilter.Visible = False
        '
        'lblCut
        '
        Me.lblCut.Location = New System.Drawing.Point(16, 24)
        Me.lblCut.Name = "lblCut"
        Me.lblCut.Size = New System.Drawing.Size(100, 16)
        Me.lblCut.TabIndex = 0
        Me.lblCut.Text = "Cut Off"
        '
        'txtCut
        '
        Me.txtCut.Location = New System.Drawing.Point(120, 20)
        Me.txtCut.Name = "txtCut"
        Me.txtCut.Size = New System.Drawing.Size(80, 20)
        Me.txtCut.TabIndex = 1
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(120, 56)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "OK"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(208, 56)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(75, 23)
        Me.Button3.TabIndex = 3
        Me.Button3.Text = "Cancel"
        '
        'pnlAboutHelp
        '
        Me.pnlAboutHelp.Controls.Add(Me.btnCloseHelp)
        Me.pnlAboutHelp.Controls.Add(Me.Label8)
        Me.pnlAboutHelp.Controls.Add(Me.Label7)
        Me.pnlAboutHelp.Controls.Add(Me.Label2)
        Me.pnlAboutHelp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlAboutHelp.Location = New System.Drawing.Point(0, 56)
        Me.pnlAboutHelp.Name = "pnlAboutHelp"
        Me.pnlAboutHelp.Size = New System.Drawing.Size(648, 552)
        Me.pnlAboutHelp.TabIndex = 3
        Me.pnlAboutHelp.Visible = False
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label2.Location = New System.Drawing.Point(160, 96)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(328, 24)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "PRO Configuration Software"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(160, 136)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(328, 24)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "Configures and tests PRO vibration switches."
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(160, 168)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(328, 24)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "Version 1.0"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnCloseHelp
        '
        Me.btnCloseHelp.Location = New System.Drawing.Point(286, 216)
        Me.btnCloseHelp.Name = "btnCloseHelp"
        Me.btnCloseHelp.Size = New System.Drawing.Size(75, 23)
        Me.btnCloseHelp.TabIndex = 3
        Me.btnCloseHelp.Text = "Close"
        '
        'pnlDeviceInfo
        '
        Me.pnlDeviceInfo.Controls.Add(Me.Button2)
        Me.pnlDeviceInfo.Controls.Add(Me.grpDevice)
        Me.pnlDeviceInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDeviceInfo.Location = New System.Drawing.Point(0, 56)
        Me.pnlDeviceInfo.Name = "pnlDeviceInfo"
        Me.pnlDeviceInfo.Size = New System.Drawing.Size(648, 552)
        Me.pnlDeviceInfo.TabIndex = 4
        Me.pnlDeviceInfo.Visible = False
        '
        'grpDevice
        '
        Me.grpDevice.Controls.Add(Me.lblFirmware)
        Me.grpDevice.Controls.Add(Me.Label22)
        Me.grpDevice.Controls.Add(Me.lblModelNo)
        Me.grpDevice.Controls.Add(Me.Label21)
        Me.grpDevice.Controls.Add(Me.lblSerialNumber)
        Me.grpDevice.Controls.Add(Me.Label20)
        Me.grpDevice.Controls.Add(Me.Label13)
        Me.grpDevice.Controls.Add(Me.Label19)
        Me.grpDevice.Location = New System.Drawing.Point(160, 64)
        Me.grpDevice.Name = "grpDevice"
        Me.grpDevice.Size = New System.Drawing.Size(328, 144)
        Me.grpDevice.TabIndex = 0
        Me.grpDevice.Text = "Device Information"
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(16, 28)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(128, 16)
        Me.Label19.TabIndex = 0
        Me.Label19.Text = "Device ID"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(152, 28)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(160, 16)
        Me.Label13.TabIndex = 1
        Me.Label13.Text = ""
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(16, 54)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(128, 16)
        Me.Label20.TabIndex = 2
        Me.Label20.Text = "Serial Number"
        '
        'lblSerialNumber
        '
        Me.lblSerialNumber.Location = New System.Drawing.Point(152, 54)
        Me.lblSerialNumber.Name = "lblSerialNumber"
        Me.lblSerialNumber.Size = New System.Drawing.Size(160, 16)
        Me.lblSerialNumber.TabIndex = 3
        Me.lblSerialNumber.Text = ""
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(16, 80)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(128, 16)
        Me.Label21.TabIndex = 4
        Me.Label21.Text = "Model Number"
        '
        'lblModelNo
        '
        Me.lblModelNo.Location = New System.Drawing.Point(152, 80)
        Me.lblModelNo.Name = "lblModelNo"
        Me.lblModelNo.Size = New System.Drawing.Size(160, 16)
        Me.lblModelNo.TabIndex = 5
        Me.lblModelNo.Text = ""
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(16, 106)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(128, 16)
        Me.Label22.TabIndex = 6
        Me.Label22.Text = "Firmware Version"
        '
        'lblFirmware
        '
        Me.lblFirmware.Location = New System.Drawing.Point(152, 106)
        Me.lblFirmware.Name = "lblFirmware"
        Me.lblFirmware.Size = New System.Drawing.Size(160, 16)
        Me.lblFirmware.TabIndex = 7
        Me.lblFirmware.Text = ""
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(286, 224)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 1
        Me.Button2.Text = "Close"
        '
        'pnlConfig
        '
        Me.pnlConfig.Controls.Add(Me.grpConfiguration)
        Me.pnlConfig.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlConfig.Location = New System.Drawing.Point(0, 56)
        Me.pnlConfig.Name = "pnlConfig"
        Me.pnlConfig.Size = New System.Drawing.Size(648, 552)
        Me.pnlConfig.TabIndex = 5
        Me.pnlConfig.Visible = False
        '
        'grpConfiguration
        '
        Me.grpConfiguration.Controls.Add(Me.txtStatus)
        Me.grpConfiguration.Controls.Add(Me.btnCancel)
        Me.grpConfiguration.Controls.Add(Me.btnSend)
        Me.grpConfiguration.Controls.Add(Me.btnSave)
        Me.grpConfiguration.Controls.Add(Me.btnBack)
        Me.grpConfiguration.Controls.Add(Me.grpNotes)
        Me.grpConfiguration.Controls.Add(Me.grpRelay)
        Me.grpConfiguration.Controls.Add(Me.grpDelays)
        Me.grpConfiguration.Controls.Add(Me.GroupBox1)
        Me.grpConfiguration.Controls.Add(Me.grpSensor)
        Me.grpConfiguration.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpConfiguration.Location = New System.Drawing.Point(0, 0)
        Me.grpConfiguration.Name = "grpConfiguration"
        Me.grpConfiguration.Size = New System.Drawing.Size(648, 552)
        Me.grpConfiguration.TabIndex = 0
        Me.grpConfiguration.Text = ""
        Me.grpConfiguration.Visible = False
        '
        'grpSensor
        '
        Me.grpSensor.Controls.Add(Me.grpFullScale)
        Me.grpSensor.Controls.Add(Me.grpLoadResi)
        Me.grpSensor.Controls.Add(Me.grpSensitivity)
        Me.grpSensor.Controls.Add(Me.cmbSensorUnit)
        Me.grpSensor.Controls.Add(Me.Label1)
        Me.grpSensor.Controls.Add(Me.cmbSensorIpType)
        Me.grpSensor.Controls.Add(Me.lblSensorIpType)
        Me.grpSensor.Location = New System.Drawing.Point(8, 24)
        Me.grpSensor.Name = "grpSensor"
        Me.grpSensor.Size = New System.Drawing.Size(344, 256)
        Me.grpSensor.TabIndex = 0
        Me.grpSensor.Text = "Sensor"
        '
        'lblSensorIpType
        '
        Me.lblSensorIpType.Location = New System.Drawing.Point(8, 24)
        Me.lblSensorIpType.Name = "lblSensorIpType"
        Me.lblSensorIpType.Size = New System.Drawing.Size(112, 16)
        Me.lblSensorIpType.TabIndex = 0
        Me.lblSensorIpType.Text = "Sensor Input Type"
        '
        'cmbSensorIpType
        '
        Me.cmbSensorIpType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSensorIpType.Location = New System.Drawing.Point(120, 20)
        Me.cmbSensorIpType.Name = "cmbSensorIpType"
        Me.cmbSensorIpType.Size = New System.Drawing.Size(208, 21)
        Me.cmbSensorIpType.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 52)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(112, 16)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Measurement Unit"
        '
        'cmbSensorUnit
        '
        Me.cmbSensorUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSensorUnit.Location = New System.Drawing.Point(120, 48)
        Me.cmbSensorUnit.Name = "cmbSensorUnit"
        Me.cmbSensorUnit.Size = New System.Drawing.Size(208, 21)
        Me.cmbSensorUnit.TabIndex = 3
        '
        'grpSensitivity
        '
        Me.grpSensitivity.Controls.Add(Me.lblSensitivityUnit)
        Me.grpSensitivity.Controls.Add(Me.cmbSenseForVel)
        Me.grpSensitivity.Controls.Add(Me.txtSensitivity)
        Me.grpSensitivity.Controls.Add(Me.cmbSensUnit)
        Me.grpSensitivity.Controls.Add(Me.lblSensitivity)
        Me.grpSensitivity.Location = New System.Drawing.Point(8, 72)
        Me.grpSensitivity.Name = "grpSensitivity"
        Me.grpSensitivity.Size = New System.Drawing.Size(328, 48)
        Me.grpSensitivity.TabIndex = 4
        Me.grpSensitivity.Text = "Sensitivity"
        '
        'lblSensitivity
        '
        Me.lblSensitivity.Location = New System.Drawing.Point(8, 26)
        Me.lblSensitivity.Name = "lblSensitivity"
        Me.lblSensitivity.Size = New System.Drawing.Size(104, 16)
        Me.lblSensitivity.TabIndex = 0
        Me.lblSensitivity.Text = "Sensitivity"
        '
        'cmbSensUnit
        '
        Me.cmbSensUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSensUnit.Location = New System.Drawing.Point(120, 24)
        Me.cmbSensUnit.Name = "cmbSensUnit"
        Me.cmbSensUnit.Size = New System.Drawing.Size(72, 21)
        Me.cmbSensUnit.TabIndex = 1
        '
        'txtSensitivity
        '
        Me.txtSensitivity.Location = New System.Drawing.Point(200, 24)
        Me.txtSensitivity.Name = "txtSensitivity"
        Me.txtSensitivity.Size = New System.Drawing.Size(64, 20)
        Me.txtSensitivity.TabIndex = 2
        '
        'cmbSenseForVel
        '
        Me.cmbSenseForVel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSenseForVel.Location = New System.Drawing.Point(200, 24)
        Me.cmbSenseForVel.Name = "cmbSenseForVel"
        Me.cmbSenseForVel.Size = New System.Drawing.Size(64, 21)
        Me.cmbSenseForVel.TabIndex = 3
        Me.cmbSenseForVel.Visible = False
        '
        'lblSensitivityUnit
        '
        Me.lblSensitivityUnit.Location = New System.Drawing.Point(272, 26)
        Me.lblSensitivityUnit.Name = "lblSensitivityUnit"
        Me.lblSensitivityUnit.Size = New System.Drawing.Size(52, 16)
        Me.lblSensitivityUnit.TabIndex = 4
        Me.lblSensitivityUnit.Text = ""
        '
        'grpLoadResi
        '
        Me.grpLoadResi.Controls.Add(Me.rdbHundred)
        Me.grpLoadResi.Controls.Add(Me.rdbTen)
        Me.grpLoadResi.Location = New System.Drawing.Point(8, 120)
        Me.grpLoadResi.Name = "grpLoadResi"
        Me.grpLoadResi.Size = New System.Drawing.Size(328, 48)
        Me.grpLoadResi.TabIndex = 5
        Me.grpLoadResi.Text = "Load Resistance"
        '
        'rdbTen
        '
        Me.rdbTen.Location = New System.Drawing.Point(120, 20)
        Me.rdbTen.Name = "rdbTen"
        Me.rdbTen.Size = New System.Drawing.Size(72, 16)
        Me.rdbTen.TabIndex = 0
        Me.rdbTen.Text = "10k"
        '
        'rdbHundred
        '
        Me.rdbHundred.Location = New System.Drawing.Point(200, 20)
        Me.rdbHundred.Name = "rdbHundred"
        Me.rdbHundred.Size = New System.Drawing.Size(72, 16)
        Me.rdbHundred.TabIndex = 1
        Me.rdbHundred.Text = "100k"
        '
        'grpFullScale
        '
        Me.grpFullScale.Controls.Add(Me.lblLowUnit)
        Me.grpFullScale.Controls.Add(Me.txtLowRange)
        Me.grpFullScale.Controls.Add(Me.lblLowRange)
        Me.grpFullScale.Controls.Add(Me.btnApply)
        Me.grpFullScale.Controls.Add(Me.txtCustomUnit)
        Me.grpFullScale.Controls.Add(Me.lblCustom)
        Me.grpFullScale.Controls.Add(Me.lblFRUnit)
        Me.grpFullScale.Controls.Add(Me.txtFullScale)
        Me.grpFullScale.Controls.Add(Me.lblFullScale)
        Me.grpFullScale.Location = New System.Drawing.Point(8, 168)
        Me.grpFullScale.Name = "grpFullScale"
        Me.grpFullScale.Size = New System.Drawing.Size(320, 80)
        Me.grpFullScale.TabIndex = 6
        Me.grpFullScale.Text = "Full Scale Range"
        '
        'lblFullScale
        '
        Me.lblFullScale.Location = New System.Drawing.Point(8, 24)
        Me.lblFullScale.Name = "lblFullScale"
        Me.lblFullScale.Size = New System.Drawing.Size(104, 16)
        Me.lblFullScale.TabIndex = 0
        Me.lblFullScale.Text = "Full Scale"
        '
        'txtFullScale
        '
        Me.txtFullScale.Location = New System.Drawing.Point(120, 20)
        Me.txtFullScale.Name = "txtFullScale"
        Me.txtFullScale.Size = New System.Drawing.Size(80, 20)
        Me.txtFullScale.TabIndex = 1
        '
        'lblFRUnit
        '
        Me.lblFRUnit.Location = New System.Drawing.Point(208, 24)
        Me.lblFRUnit.Name = "lblFRUnit"
        Me.lblFRUnit.Size = New System.Drawing.Size(104, 16)
        Me.lblFRUnit.TabIndex = 2
        Me.lblFRUnit.Text = ""
        '
        'lblCustom
        '
        Me.lblCustom.Location = New System.Drawing.Point(8, 52)
        Me.lblCustom.Name = "lblCustom"
        Me.lblCustom.Size = New System.Drawing.Size(104, 16)
        Me.lblCustom.TabIndex = 3
        Me.lblCustom.Text = "Custom Unit"
        '
        'txtCustomUnit
        '
        Me.txtCustomUnit.Enabled = False
        Me.txtCustomUnit.Location = New System.Drawing.Point(120, 48)
        Me.txtCustomUnit.MaxLength = 4
        Me.txtCustomUnit.Name = "txtCustomUnit"
        Me.txtCustomUnit.Size = New System.Drawing.Size(80, 20)
        Me.txtCustomUnit.TabIndex = 4
        '
        'btnApply
        '
        Me.btnApply.Enabled = False
        Me.btnApply.Location = New System.Drawing.Point(248, 48)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(64, 23)
        Me.btnApply.TabIndex = 5
        Me.btnApply.Text = "Apply"
        '
        'lblLowRange
        '
        Me.lblLowRange.Location = New System.Drawing.Point(8, 72)
        Me.lblLowRange.Name = "lblLowRange"
        Me.lblLowRange.Size = New System.Drawing.Size(104, 16)
        Me.lblLowRange.TabIndex = 6
        Me.lblLowRange.Text = "Lower Range"
        Me.lblLowRange.Visible = False
        '
        'txtLowRange
        '
        Me.txtLowRange.Location = New System.Drawing.Point(120, 80)
        Me.txtLowRange.Name = "txtLowRange"
        Me.txtLowRange.Size = New System.Drawing.Size(80, 20)
        Me.txtLowRange.TabIndex = 7
        Me.txtLowRange.Visible = False
        '
        'lblLowUnit
        '
        Me.lblLowUnit.Location = New System.Drawing.Point(240, 80)
        Me.lblLowUnit.Name = "lblLowUnit"
        Me.lblLowUnit.Size = New System.Drawing.Size(72, 16)
        Me.lblLowUnit.TabIndex = 8
        Me.lblLowUnit.Text = ""
        Me.lblLowUnit.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.grpMeasurements)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 288)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(344, 192)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.Text = ""
        '
        'grpMeasurements
        '
        Me.grpMeasurements.Controls.Add(Me.rdbPeak)
        Me.grpMeasurements.Controls.Add(Me.rdbRMS)
        Me.grpMeasurements.Location = New System.Drawing.Point(8, 16)
        Me.grpMeasurements.Name = "grpMeasurements"
        Me.grpMeasurements.Size = New System.Drawing.Size(328, 48)
        Me.grpMeasurements.TabIndex = 0
        Me.grpMeasurements.Text = "Measurement Mode"
        '
        'rdbRMS
        '
        Me.rdbRMS.Location = New System.Drawing.Point(120, 20)
        Me.rdbRMS.Name = "rdbRMS"
        Me.rdbRMS.Size = New System.Drawing.Size(72, 16)
        Me.rdbRMS.TabIndex = 0
        Me.rdbRMS.Text = "RMS"
        '
        'rdbPeak
        '
        Me.rdbPeak.Location = New System.Drawing.Point(200, 20)
        Me.rdbPeak.Name = "rdbPeak"
        Me.rdbPeak.Size = New System.Drawing.Size(88, 16)
        Me.rdbPeak.TabIndex = 1
        Me.rdbPeak.Text = "True Peak"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblShutdownUnit)
        Me.GroupBox2.Controls.Add(Me.txtShutDown)
        Me.GroupBox2.Controls.Add(Me.lblShut)
        Me.GroupBox2.Controls.Add(Me.lblAlarmUnit)
        Me.GroupBox2.Controls.Add(Me.txtTripLevels)
        Me.GroupBox2.Controls.Add(Me.lblAlarmLvl)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 64)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(328, 104)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.Text = "Trip Levels"
        '
        'lblAlarmLvl
        '
        Me.lblAlarmLvl.Location = New System.Drawing.Point(8, 28)
        Me.lblAlarmLvl.Name = "lblAlarmLvl"
        Me.lblAlarmLvl.Size = New System.Drawing.Size(104, 16)
        Me.lblAlarmLvl.TabIndex = 0
        Me.lblAlarmLvl.Text = "Alarm Level"
        '
        'txtTripLevels
        '
        Me.txtTripLevels.Location = New System.Drawing.Point(120, 24)
        Me.txtTripLevels.Name = "txtTripLevels"
        Me.txtTripLevels.Size = New System.Drawing.Size(80, 20)
        Me.txtTripLevels.TabIndex = 1
        '
        'lblAlarmUnit
        '
        Me.lblAlarmUnit.Location = New System.Drawing.Point(208, 28)
        Me.lblAlarmUnit.Name = "lblAlarmUnit"
        Me.lblAlarmUnit.Size = New System.Drawing.Size(104, 16)
        Me.lblAlarmUnit.TabIndex = 2
        Me.lblAlarmUnit.Text = ""
        '
        'lblShut
        '
        Me.lblShut.Location = New System.Drawing.Point(8, 64)
        Me.lblShut.Name = "lblShut"
        Me.lblShut.Size = New System.Drawing.Size(104, 16)
        Me.lblShut.TabIndex = 3
        Me.lblShut.Text = "Shut Down Level"
        '
        'txtShutDown
        '
        Me.txtShutDown.Location = New System.Drawing.Point(120, 60)
        Me.txtShutDown.Name = "txtShutDown"
        Me.txtShutDown.Size = New System.Drawing.Size(80, 20)
        Me.txtShutDown.TabIndex = 4
        '
        'lblShutdownUnit
        '
        Me.lblShutdownUnit.Location = New System.Drawing.Point(208, 64)
        Me.lblShutdownUnit.Name = "lblShutdownUnit"
        Me.lblShutdownUnit.Size = New System.Drawing.Size(104, 16)
        Me.lblShutdownUnit.TabIndex = 5
        Me.lblShutdownUnit.Text = ""
        '
        'grpDelays
        '
        Me.grpDelays.Controls.Add(Me.Label6)
        Me.grpDelays.Controls.Add(Me.txtPowerUpDelay)
        Me.grpDelays.Controls.Add(Me.Label5)
        Me.grpDelays.Controls.Add(Me.Label4)
        Me.grpDelays.Controls.Add(Me.txtTripTimeDelay)
        Me.grpDelays.Controls.Add(Me.Label3)
        Me.grpDelays.Location = New System.Drawing.Point(360, 24)
        Me.grpDelays.Name = "grpDelays"
        Me.grpDelays.Size = New System.Drawing.Size(272, 80)
        Me.grpDelays.TabIndex = 2
        Me.grpDelays.Text = "Delays"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 28)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(104, 16)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Trip Time Delay"
        '
        'txtTripTimeDelay
        '
        Me.txtTripTimeDelay.Location = New System.Drawing.Point(120, 24)
        Me.txtTripTimeDelay.Name = "txtTripTimeDelay"
        Me.txtTripTimeDelay.Size = New System.Drawing.Size(80, 20)
        Me.txtTripTimeDelay.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(208, 28)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 16)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "seconds"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 52)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(104, 16)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "Power up Delay"
        '
        'txtPowerUpDelay
        '
        Me.txtPowerUpDelay.Location = New System.Drawing.Point(120, 48)
        Me.txtPowerUpDelay.Name = "txtPowerUpDelay"
        Me.txtPowerUpDelay.Size = New System.Drawing.Size(80, 20)
        Me.txtPowerUpDelay.TabIndex = 4
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(208, 52)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(56, 16)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "seconds"
        '
        'grpRelay
        '
        Me.grpRelay.Controls.Add(Me.grpEnergized)
        Me.grpRelay.Controls.Add(Me.grpLatch)
        Me.grpRelay.Location = New System.Drawing.Point(360, 112)
        Me.grpRelay.Name = "grpRelay"
        Me.grpRelay.Size = New System.Drawing.Size(272, 136)
        Me.grpRelay.TabIndex = 3
        Me.grpRelay.Text = "Relays"
        '
        'grpLatch
        '
        Me.grpLatch.Controls.Add(Me.rdbNonLatching)
        Me.grpLatch.Controls.Add(Me.rdbLatching)
        Me.grpLatch.Location = New System.Drawing.Point(8, 16)
        Me.grpLatch.Name = "grpLatch"
        Me.grpLatch.Size = New System.Drawing.Size(256, 52)
        Me.grpLatch.TabIndex = 0
        Me.grpLatch.Text = ""
        '
        'rdbLatching
        '
        Me.rdbLatching.Location = New System.Drawing.Point(8, 20)
        Me.rdbLatching.Name = "rdbLatching"
        Me.rdbLatching.Size = New System.Drawing.Size(112, 16)
        Me.rdbLatching.TabIndex = 0
        Me.rdbLatching.Text = "Latching"
        '
        'rdbNonLatching
        '
        Me.rdbNonLatching.Location = New System.Drawing.Point(128, 20)
        Me.rdbNonLatching.Name = "rdbNonLatching"
        Me.rdbNonLatching.Size = New System.Drawing.Size(120, 16)
        Me.rdbNonLatching.TabIndex = 1
        Me.rdbNonLatching.Text = "Non Latching"
        '
        'grpEnergized
        '
        Me.grpEnergized.Controls.Add(Me.rdbNonEnergized)
        Me.grpEnergized.Controls.Add(Me.rdbEnergized)
        Me.grpEnergized.Location = New System.Drawing.Point(8, 72)
        Me.grpEnergized.Name = "grpEnergized"
        Me.grpEnergized.Size = New System.Drawing.Size(256, 56)
        Me.grpEnergized.TabIndex = 1
        Me.grpEnergized.Text = ""
        '
        'rdbEnergized
        '
        Me.rdbEnergized.Location = New System.Drawing.Point(8, 22)
        Me.rdbEnergized.Name = "rdbEnergized"
        Me.rdbEnergized.Size = New System.Drawing.Size(112, 16)
        Me.rdbEnergized.TabIndex = 0
        Me.rdbEnergized.Text = "Energized"
        '
        'rdbNonEnergized
        '
        Me.rdbNonEnergized.Location = New System.Drawing.Point(128, 22)
        Me.rdbNonEnergized.Name = "rdbNonEnergized"
        Me.rdbNonEnergized.Size = New System.Drawing.Size(120, 16)
        Me.rdbNonEnergized.TabIndex = 1
        Me.rdbNonEnergized.Text = "Non Energized"
        '
        'grpNotes
        '
        Me.grpNotes.Controls.Add(Me.txtNote4)
        Me.grpNotes.Controls.Add(Me.Label12)
        Me.grpNotes.Controls.Add(Me.txtNote3)
        Me.grpNotes.Controls.Add(Me.Label11)
        Me.grpNotes.Controls.Add(Me.txtNote2)
        Me.grpNotes.Controls.Add(Me.Label10)
        Me.grpNotes.Controls.Add(Me.txtNote1)
        Me.grpNotes.Controls.Add(Me.Label9)
        Me.grpNotes.Location = New System.Drawing.Point(360, 256)
        Me.grpNotes.Name = "grpNotes"
        Me.grpNotes.Size = New System.Drawing.Size(272, 224)
        Me.grpNotes.TabIndex = 4
        Me.grpNotes.Text = "User Defined Notes"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(8, 28)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(48, 16)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "Note 1"
        '
        'txtNote1
        '
        Me.txtNote1.Location = New System.Drawing.Point(64, 24)
        Me.txtNote1.MaxLength = 50
        Me.txtNote1.Name = "txtNote1"
        Me.txtNote1.Size = New System.Drawing.Size(200, 20)
        Me.txtNote1.TabIndex = 1
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(8, 68)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(48, 16)
        Me.Label10.TabIndex = 2
        Me.Label10.Text = "Note 2"
        '
        'txtNote2
        '
        Me.txtNote2.Location = New System.Drawing.Point(64, 64)
        Me.txtNote2.MaxLength = 50
        Me.txtNote2.Name = "txtNote2"
        Me.txtNote2.Size = New System.Drawing.Size(200, 20)
        Me.txtNote2.TabIndex = 3
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(8, 108)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(48, 16)
        Me.Label11.TabIndex = 4
        Me.Label11.Text = "Note 3"
        '
        'txtNote3
        '
        Me.txtNote3.Location = New System.Drawing.Point(64, 104)
        Me.txtNote3.MaxLength = 50
        Me.txtNote3.Name = "txtNote3"
        Me.txtNote3.Size = New System.Drawing.Size(200, 20)
        Me.txtNote3.TabIndex = 5
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(8, 148)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(48, 16)
        Me.Label12.TabIndex = 6
        Me.Label12.Text = "Note 4"
        '
        'txtNote4
        '
        Me.txtNote4.Location = New System.Drawing.Point(64, 144)
        Me.txtNote4.MaxLength = 50
        Me.txtNote4.Name = "txtNote4"
        Me.txtNote4.Size = New System.Drawing.Size(200, 20)
        Me.txtNote4.TabIndex = 7
        '
        'btnBack
        '
        Me.btnBack.Location = New System.Drawing.Point(160, 488)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(75, 23)
        Me.btnBack.TabIndex = 5
        Me.btnBack.Text = "<<Back"
        Me.btnBack.Visible = False
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(240, 488)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.TabIndex = 6
        Me.btnSave.Text = "Save"
        Me.btnSave.Visible = False
        '
        'btnSend
        '
        Me.btnSend.Location = New System.Drawing.Point(320, 488)
        Me.btnSend.Name = "btnSend"
        Me.btnSend.Size = New System.Drawing.Size(75, 23)
        Me.btnSend.TabIndex = 7
        Me.btnSend.Text = "Send"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(408, 488)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "Cancel"
        '
        'txtStatus
        '
        Me.txtStatus.Location = New System.Drawing.Point(8, 516)
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.ReadOnly = True
        Me.txtStatus.Size = New System.Drawing.Size(624, 20)
        Me.txtStatus.TabIndex = 9
        Me.txtStatus.Visible = False
        '
        'grpNone
        '
        Me.grpNone.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpNone.Location = New System.Drawing.Point(0, 56)
        Me.grpNone.Name = "grpNone"
        Me.grpNone.Size = New System.Drawing.Size(648, 552)
        Me.grpNone.TabIndex = 6
        Me.grpNone.Text = ""
        '
        'pnlNone
        '
        Me.pnlNone.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlNone.Location = New System.Drawing.Point(0, 56)
        Me.pnlNone.Name = "pnlNone"
        Me.pnlNone.Size = New System.Drawing.Size(648, 552)
        Me.pnlNone.TabIndex = 7
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'frmOverView
        '
        Me.ClientSize = New System.Drawing.Size(648, 608)
        Me.Controls.Add(Me.grpModel)
        Me.Controls.Add(Me.pnlFilter)
        Me.Controls.Add(Me.pnlAboutHelp)
        Me.Controls.Add(Me.pnlDeviceInfo)
        Me.Controls.Add(Me.pnlConfig)
        Me.Controls.Add(Me.grpNone)
        Me.Controls.Add(Me.pnlNone)
        Me.Controls.Add(Me.PictureBox1)
        Me.Menu = Me.MainMenu1
        Me.Name = "frmOverView"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "PRO Configuration Software"
        Me.pnlNone.ResumeLayout(False)
        Me.grpNone.ResumeLayout(False)
        Me.grpNotes.ResumeLayout(False)
        Me.grpEnergized.ResumeLayout(False)
        Me.grpLatch.ResumeLayout(False)
        Me.grpRelay.ResumeLayout(False)
        Me.grpDelays.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.grpMeasurements.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.grpFullScale.ResumeLayout(False)
        Me.grpLoadResi.ResumeLayout(False)
        Me.grpSensitivity.ResumeLayout(False)
        Me.grpSensor.ResumeLayout(False)
        Me.grpConfiguration.ResumeLayout(False)
        Me.pnlConfig.ResumeLayout(False)
        Me.grpDevice.ResumeLayout(False)
        Me.pnlDeviceInfo.ResumeLayout(False)
        Me.pnlAboutHelp.ResumeLayout(False)
        Me.pnlFilter.ResumeLayout(False)
        Me.grpModel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
