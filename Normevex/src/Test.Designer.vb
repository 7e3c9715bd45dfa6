Partial Class Test
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents grpRelay As System.Windows.Forms.GroupBox
    Friend WithEvents chkShut As System.Windows.Forms.CheckBox
    Friend WithEvents chkAlarm As System.Windows.Forms.CheckBox
    Friend WithEvents grpDigitalInp As System.Windows.Forms.GroupBox
    Friend WithEvents rdbAllOn As System.Windows.Forms.RadioButton
    Friend WithEvents rdbMenu As System.Windows.Forms.RadioButton
    Friend WithEvents rdbEnterKey As System.Windows.Forms.RadioButton
    Friend WithEvents rdbDownArrow As System.Windows.Forms.RadioButton
    Friend WithEvents rdbRightArrow As System.Windows.Forms.RadioButton
    Friend WithEvents rdbEight As System.Windows.Forms.RadioButton
    Friend WithEvents rdbTwelve As System.Windows.Forms.RadioButton
    Friend WithEvents rdbFour As System.Windows.Forms.RadioButton
    Friend WithEvents rdbSixteen As System.Windows.Forms.RadioButton
    Friend WithEvents rdbTwenty As System.Windows.Forms.RadioButton
    Friend WithEvents grpDisplay As System.Windows.Forms.GroupBox
    Friend WithEvents grpCurrent As System.Windows.Forms.GroupBox
    Friend WithEvents grpKey As System.Windows.Forms.GroupBox
    Friend WithEvents btnTest As System.Windows.Forms.Button
    Friend WithEvents rdbRelay As System.Windows.Forms.RadioButton
    Friend WithEvents rdbDisplay As System.Windows.Forms.RadioButton
    Friend WithEvents rdbCurrent As System.Windows.Forms.RadioButton
    Friend WithEvents rdbDigital As System.Windows.Forms.RadioButton
    Friend WithEvents rdbKey As System.Windows.Forms.RadioButton
    Friend WithEvents rdbReset As System.Windows.Forms.RadioButton
    Friend WithEvents rdbBypass As System.Windows.Forms.RadioButton
    Friend WithEvents rdbSelf As System.Windows.Forms.RadioButton
    Friend WithEvents rdbPower As System.Windows.Forms.RadioButton
    Friend WithEvents grpPower As System.Windows.Forms.GroupBox
    Friend WithEvents rdb24V As System.Windows.Forms.RadioButton
    Friend WithEvents rdbBypassOn As System.Windows.Forms.RadioButton
    Friend WithEvents rdbAlarmOn As System.Windows.Forms.RadioButton
    Friend WithEvents rdbLED As System.Windows.Forms.RadioButton
    Friend WithEvents GrpTotal As System.Windows.Forms.GroupBox
    Friend WithEvents grpLed As System.Windows.Forms.GroupBox
    Friend WithEvents rdbShutLedOn As System.Windows.Forms.RadioButton
    Friend WithEvents rdbSensorOkOn As System.Windows.Forms.RadioButton
    Friend WithEvents rdbsensornoton As System.Windows.Forms.RadioButton
    Friend WithEvents btnCancel As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Test))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.GrpTotal = New System.Windows.Forms.GroupBox()
        Me.grpLed = New System.Windows.Forms.GroupBox()
        Me.rdbsensornoton = New System.Windows.Forms.RadioButton()
        Me.rdbSensorOkOn = New System.Windows.Forms.RadioButton()
        Me.rdbShutLedOn = New System.Windows.Forms.RadioButton()
        Me.rdbAlarmOn = New System.Windows.Forms.RadioButton()
        Me.rdbBypassOn = New System.Windows.Forms.RadioButton()
        Me.rdbLED = New System.Windows.Forms.RadioButton()
        Me.grpPower = New System.Windows.Forms.GroupBox()
        Me.rdb24V = New System.Windows.Forms.RadioButton()
        Me.rdbPower = New System.Windows.Forms.RadioButton()
        Me.rdbSelf = New System.Windows.Forms.RadioButton()
        Me.rdbKey = New System.Windows.Forms.RadioButton()
        Me.rdbDigital = New System.Windows.Forms.RadioButton()
        Me.rdbCurrent = New System.Windows.Forms.RadioButton()
        Me.rdbDisplay = New System.Windows.Forms.RadioButton()
        Me.rdbRelay = New System.Windows.Forms.RadioButton()
        Me.grpCurrent = New System.Windows.Forms.GroupBox()
        Me.rdbTwenty = New System.Windows.Forms.RadioButton()
        Me.rdbSixteen = New System.Windows.Forms.RadioButton()
        Me.rdbFour = New System.Windows.Forms.RadioButton()
        Me.rdbTwelve = New System.Windows.Forms.RadioButton()
        Me.rdbEight = New System.Windows.Forms.RadioButton()
        Me.grpKey = New System.Windows.Forms.GroupBox()
        Me.rdbRightArrow = New System.Windows.Forms.RadioButton()
        Me.rdbDownArrow = New System.Windows.Forms.RadioButton()
        Me.rdbEnterKey = New System.Windows.Forms.RadioButton()
        Me.rdbMenu = New System.Windows.Forms.RadioButton()
        Me.grpDisplay = New System.Windows.Forms.GroupBox()
        Me.rdbAllOn = New System.Windows.Forms.RadioButton()
        Me.grpDigitalInp = New System.Windows.Forms.GroupBox()
        Me.rdbReset = New System.Windows.Forms.RadioButton()
        Me.rdbBypass = New System.Windows.Forms.RadioButton()
        Me.grpRelay = New System.Windows.Forms.GroupBox()
        Me.chkShut = New System.Windows.Forms.CheckBox()
        Me.chkAlarm = New System.Windows.Forms.CheckBox()
        Me.btnTest = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.GrpTotal.SuspendLayout()
        Me.grpLed.SuspendLayout()
        Me.grpPower.SuspendLayout()
        Me.grpCurrent.SuspendLayout()
        Me.grpKey.SuspendLayout()
        Me.grpDisplay.SuspendLayout()
        Me.grpDigitalInp.SuspendLayout()
        Me.grpRelay.SuspendLayout()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(600, 56)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 59
        Me.PictureBox1.TabStop = False
        '
        'GrpTotal
        '
        Me.GrpTotal.Controls.Add(Me.grpLed)
        Me.GrpTotal.Controls.Add(Me.rdbLED)
        Me.GrpTotal.Controls.Add(Me.grpPower)
        Me.GrpTotal.Controls.Add(Me.rdbPower)
        Me.GrpTotal.Controls.Add(Me.rdbSelf)
        Me.GrpTotal.Controls.Add(Me.rdbKey)
        Me.GrpTotal.Controls.Add(Me.rdbDigital)
        Me.GrpTotal.Controls.Add(Me.rdbCurrent)
        Me.GrpTotal.Controls.Add(Me.rdbDisplay)
        Me.GrpTotal.Controls.Add(Me.rdbRelay)
        Me.GrpTotal.Controls.Add(Me.grpCurrent)
        Me.GrpTotal.Controls.Add(Me.grpKey)
        Me.GrpTotal.Controls.Add(Me.grpDisplay)
        Me.GrpTotal.Controls.Add(Me.grpDigitalInp)
        Me.GrpTotal.Controls.Add(Me.grpRelay)
        Me.GrpTotal.Location = New System.Drawing.Point(8, 64)
        Me.GrpTotal.Name = "GrpTotal"
        Me.GrpTotal.Size = New System.Drawing.Size(560, 432)
        Me.GrpTotal.TabIndex = 62
        Me.GrpTotal.TabStop = False
        '
        'grpLed
        '
        Me.grpLed.Controls.Add(Me.rdbsensornoton)
        Me.grpLed.Controls.Add(Me.rdbSensorOkOn)
        Me.grpLed.Controls.Add(Me.rdbShutLedOn)
        Me.grpLed.Controls.Add(Me.rdbAlarmOn)
        Me.grpLed.Controls.Add(Me.rdbBypassOn)
        Me.grpLed.Enabled = False
        Me.grpLed.Location = New System.Drawing.Point(288, 264)
        Me.grpLed.Name = "grpLed"
        Me.grpLed.Size = New System.Drawing.Size(264, 120)
        Me.grpLed.TabIndex = 85
        Me.grpLed.TabStop = False
        Me.grpLed.Text = "LED"
        '
        'rdbsensornoton
        '
        Me.rdbsensornoton.Location = New System.Drawing.Point(120, 56)
        Me.rdbsensornoton.Name = "rdbsensornoton"
        Me.rdbsensornoton.Size = New System.Drawing.Size(112, 24)
        Me.rdbsensornoton.TabIndex = 8
        Me.rdbsensornoton.Text = "Sensor not ok"
        '
        'rdbSensorOkOn
        '
        Me.rdbSensorOkOn.Location = New System.Drawing.Point(16, 64)
        Me.rdbSensorOkOn.Name = "rdbSensorOkOn"
        Me.rdbSensorOkOn.Size = New System.Drawing.Size(104, 16)
        Me.rdbSensorOkOn.TabIndex = 6
        Me.rdbSensorOkOn.Text = "Sensor Ok"
        '
        'rdbShutLedOn
        '
        Me.rdbShutLedOn.Location = New System.Drawing.Point(64, 96)
        Me.rdbShutLedOn.Name = "rdbShutLedOn"
        Me.rdbShutLedOn.Size = New System.Drawing.Size(104, 16)
        Me.rdbShutLedOn.TabIndex = 4
        Me.rdbShutLedOn.Text = "Shut down LED"
        '
        'rdbAlarmOn
        '
        Me.rdbAlarmOn.Location = New System.Drawing.Point(128, 24)
        Me.rdbAlarmOn.Name = "rdbAlarmOn"
        Me.rdbAlarmOn.Size = New System.Drawing.Size(96, 24)
        Me.rdbAlarmOn.TabIndex = 2
        Me.rdbAlarmOn.Text = "Alarm LED"
        '
        'rdbBypassOn
        '
        Me.rdbBypassOn.Location = New System.Drawing.Point(16, 24)
        Me.rdbBypassOn.Name = "rdbBypassOn"
        Me.rdbBypassOn.Size = New System.Drawing.Size(88, 16)
        Me.rdbBypassOn.TabIndex = 0
        Me.rdbBypassOn.Text = "Bypass LED"
        '
        'rdbLED
        '
        Me.rdbLED.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdbLED.Location = New System.Drawing.Point(288, 240)
        Me.rdbLED.Name = "rdbLED"
        Me.rdbLED.Size = New System.Drawing.Size(104, 16)
        Me.rdbLED.TabIndex = 84
        Me.rdbLED.Text = "LED Test"
        '
        'grpPower
        '
        Me.grpPower.Controls.Add(Me.rdb24V)
        Me.grpPower.Enabled = False
        Me.grpPower.Location = New System.Drawing.Point(16, 336)
        Me.grpPower.Name = "grpPower"
        Me.grpPower.Size = New System.Drawing.Size(256, 48)
        Me.grpPower.TabIndex = 83
        Me.grpPower.TabStop = False
        Me.grpPower.Text = "Power Supply"
        '
        'rdb24V
        '
        Me.rdb24V.Location = New System.Drawing.Point(88, 24)
        Me.rdb24V.Name = "rdb24V"
        Me.rdb24V.Size = New System.Drawing.Size(64, 16)
        Me.rdb24V.TabIndex = 0
        Me.rdb24V.Text = "24 V"
        '
        'rdbPower
        '
        Me.rdbPower.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdbPower.Location = New System.Drawing.Point(16, 312)
        Me.rdbPower.Name = "rdbPower"
        Me.rdbPower.Size = New System.Drawing.Size(152, 16)
        Me.rdbPower.TabIndex = 82
        Me.rdbPower.Text = "Power Supply Monitor"
        '
        'rdbSelf
        '
        Me.rdbSelf.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdbSelf.Location = New System.Drawing.Point(224, 400)
        Me.rdbSelf.Name = "rdbSelf"
        Me.rdbSelf.Size = New System.Drawing.Size(128, 16)
        Me.rdbSelf.TabIndex = 79
        Me.rdbSelf.Text = "Internal Signal Test"
        '
        'rdbKey
        '
        Me.rdbKey.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdbKey.Location = New System.Drawing.Point(288, 112)
        Me.rdbKey.Name = "rdbKey"
        Me.rdbKey.Size = New System.Drawing.Size(104, 16)
        Me.rdbKey.TabIndex = 78
        Me.rdbKey.Text = "Key Test"
        '
        'rdbDigital
        '
        Me.rdbDigital.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdbDigital.Location = New System.Drawing.Point(16, 232)
        Me.rdbDigital.Name = "rdbDigital"
        Me.rdbDigital.Size = New System.Drawing.Size(112, 16)
        Me.rdbDigital.TabIndex = 77
        Me.rdbDigital.Text = "Digital Input Test"
        '
        'rdbCurrent
        '
        Me.rdbCurrent.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdbCurrent.Location = New System.Drawing.Point(16, 128)
        Me.rdbCurrent.Name = "rdbCurrent"
        Me.rdbCurrent.Size = New System.Drawing.Size(128, 16)
        Me.rdbCurrent.TabIndex = 76
        Me.rdbCurrent.Text = "Current Output Test"
        '
        'rdbDisplay
        '
        Me.rdbDisplay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdbDisplay.Location = New System.Drawing.Point(288, 16)
        Me.rdbDisplay.Name = "rdbDisplay"
        Me.rdbDisplay.Size = New System.Drawing.Size(104, 16)
        Me.rdbDisplay.TabIndex = 75
        Me.rdbDisplay.Text = "Display Test"
        '
        'rdbRelay
        '
        Me.rdbRelay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdbRelay.Location = New System.Drawing.Point(16, 16)
        Me.rdbRelay.Name = "rdbRelay"
        Me.rdbRelay.Size = New System.Drawing.Size(104, 16)
        Me.rdbRelay.TabIndex = 74
        Me.rdbRelay.Text = "Relay Test"
        '
        'grpCurrent
        '
        Me.grpCurrent.Controls.Add(Me.rdbTwenty)
        Me.grpCurrent.Controls.Add(Me.rdbSixteen)
        Me.grpCurrent.Controls.Add(Me.rdbFour)
        Me.grpCurrent.Controls.Add(Me.rdbTwelve)
        Me.grpCurrent.Controls.Add(Me.rdbEight)
        Me.grpCurrent.Enabled = False
        Me.grpCurrent.Location = New System.Drawing.Point(16, 152)
        Me.grpCurrent.Name = "grpCurrent"
        Me.grpCurrent.Size = New System.Drawing.Size(256, 72)
        Me.grpCurrent.TabIndex = 73
        Me.grpCurrent.TabStop = False
        Me.grpCurrent.Text = "Current Output"
        '
        'rdbTwenty
        '
        Me.rdbTwenty.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdbTwenty.Location = New System.Drawing.Point(112, 48)
        Me.rdbTwenty.Name = "rdbTwenty"
        Me.rdbTwenty.Size = New System.Drawing.Size(80, 16)
        Me.rdbTwenty.TabIndex = 4
        Me.rdbTwenty.Text = "20 mA"
        '
        'rdbSixteen
        '
        Me.rdbSixteen.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdbSixteen.Location = New System.Drawing.Point(40, 48)
        Me.rdbSixteen.Name = "rdbSixteen"
        Me.rdbSixteen.Size = New System.Drawing.Size(72, 16)
        Me.rdbSixteen.TabIndex = 3
        Me.rdbSixteen.Text = "16 mA"
        '
        'rdbFour
        '
        Me.rdbFour.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdbFour.Location = New System.Drawing.Point(8, 24)
        Me.rdbFour.Name = "rdbFour"
        Me.rdbFour.Size = New System.Drawing.Size(56, 16)
        Me.rdbFour.TabIndex = 2
        Me.rdbFour.Text = "4 mA"
        '
        'rdbTwelve
        '
        Me.rdbTwelve.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdbTwelve.Location = New System.Drawing.Point(144, 24)
        Me.rdbTwelve.Name = "rdbTwelve"
        Me.rdbTwelve.Size = New System.Drawing.Size(64, 16)
        Me.rdbTwelve.TabIndex = 1
        Me.rdbTwelve.Text = "12 mA"
        '
        'rdbEight
        '
        Me.rdbEight.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdbEight.Location = New System.Drawing.Point(80, 24)
        Me.rdbEight.Name = "rdbEight"
        Me.rdbEight.Size = New System.Drawing.Size(56, 16)
        Me.rdbEight.TabIndex = 0
        Me.rdbEight.Text = "8 mA"
        '
        'grpKey
        '
        Me.grpKey.Controls.Add(Me.rdbRightArrow)
        Me.grpKey.Controls.Add(Me.rdbDownArrow)
        Me.grpKey.Controls.Add(Me.rdbEnterKey)
        Me.grpKey.Controls.Add(Me.rdbMenu)
        Me.grpKey.Enabled = False
        Me.grpKey.Location = New System.Drawing.Point(288, 136)
        Me.grpKey.Name = "grpKey"
        Me.grpKey.Size = New System.Drawing.Size(256, 88)
        Me.grpKey.TabIndex = 71
        Me.grpKey.TabStop = False
        Me.grpKey.Text = "Key"
        '
        'rdbRightArrow
        '
        Me.rdbRightArrow.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdbRightArrow.Location = New System.Drawing.Point(128, 56)
        Me.rdbRightArrow.Name = "rdbRightArrow"
        Me.rdbRightArrow.Size = New System.Drawing.Size(104, 16)
        Me.rdbRightArrow.TabIndex = 3
        Me.rdbRightArrow.Text = "Right Arrow"
        '
        'rdbDownArrow
        '
        Me.rdbDownArrow.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdbDownArrow.Location = New System.Drawing.Point(16, 56)
        Me.rdbDownArrow.Name = "rdbDownArrow"
        Me.rdbDownArrow.Size = New System.Drawing.Size(104, 16)
        Me.rdbDownArrow.TabIndex = 2
        Me.rdbDownArrow.Text = "Down Arrow"
        '
        'rdbEnterKey
        '
        Me.rdbEnterKey.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdbEnterKey.Location = New System.Drawing.Point(128, 24)
        Me.rdbEnterKey.Name = "rdbEnterKey"
        Me.rdbEnterKey.Size = New System.Drawing.Size(56, 16)
        Me.rdbEnterKey.TabIndex = 1
        Me.rdbEnterKey.Text = "Enter"
        '
        'rdbMenu
        '
        Me.rdbMenu.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdbMenu.Location = New System.Drawing.Point(16, 24)
        Me.rdbMenu.Name = "rdbMenu"
        Me.rdbMenu.Size = New System.Drawing.Size(56, 16)
        Me.rdbMenu.TabIndex = 0
        Me.rdbMenu.Text = "Menu"
        '
        'grpDisplay
        '
        Me.grpDisplay.Controls.Add(Me.rdbAllOn)
        Me.grpDisplay.Enabled = False
        Me.grpDisplay.Location = New System.Drawing.Point(288, 40)
        Me.grpDisplay.Name = "grpDisplay"
        Me.grpDisplay.Size = New System.Drawing.Size(240, 64)
        Me.grpDisplay.TabIndex = 69
        Me.grpDisplay.TabStop = False
        Me.grpDisplay.Text = "Display"
        '
        'rdbAllOn
        '
        Me.rdbAllOn.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdbAllOn.Location = New System.Drawing.Point(64, 32)
        Me.rdbAllOn.Name = "rdbAllOn"
        Me.rdbAllOn.Size = New System.Drawing.Size(88, 16)
        Me.rdbAllOn.TabIndex = 0
        Me.rdbAllOn.Text = "All On"
        '
        'grpDigitalInp
        '
        Me.grpDigitalInp.Controls.Add(Me.rdbReset)
        Me.grpDigitalInp.Controls.Add(Me.rdbBypass)
        Me.grpDigitalInp.Enabled = False
        Me.grpDigitalInp.Location = New System.Drawing.Point(16, 256)
        Me.grpDigitalInp.Name = "grpDigitalInp"
        Me.grpDigitalInp.Size = New System.Drawing.Size(256, 48)
        Me.grpDigitalInp.TabIndex = 67
        Me.grpDigitalInp.TabStop = False
        Me.grpDigitalInp.Text = "Digital Input"
        '
        'rdbReset
        '
        Me.rdbReset.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdbReset.Location = New System.Drawing.Point(136, 24)
        Me.rdbReset.Name = "rdbReset"
        Me.rdbReset.Size = New System.Drawing.Size(96, 16)
        Me.rdbReset.TabIndex = 1
        Me.rdbReset.Text = "Test Reset"
        '
        'rdbBypass
        '
        Me.rdbBypass.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdbBypass.Location = New System.Drawing.Point(8, 24)
        Me.rdbBypass.Name = "rdbBypass"
        Me.rdbBypass.Size = New System.Drawing.Size(96, 16)
        Me.rdbBypass.TabIndex = 0
        Me.rdbBypass.Text = "Test Bypass"
        '
        'grpRelay
        '
        Me.grpRelay.Controls.Add(Me.chkShut)
        Me.grpRelay.Controls.Add(Me.chkAlarm)
        Me.grpRelay.Enabled = False
        Me.grpRelay.Location = New System.Drawing.Point(16, 40)
        Me.grpRelay.Name = "grpRelay"
        Me.grpRelay.Size = New System.Drawing.Size(256, 80)
        Me.grpRelay.TabIndex = 65
        Me.grpRelay.TabStop = False
        Me.grpRelay.Text = "Relay"
        '
        'chkShut
        '
        Me.chkShut.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShut.Location = New System.Drawing.Point(120, 32)
        Me.chkShut.Name = "chkShut"
        Me.chkShut.Size = New System.Drawing.Size(128, 16)
        Me.chkShut.TabIndex = 1
        Me.chkShut.Text = "Shut Down Relay"
        Me.chkShut.Visible = False
        '
        'chkAlarm
        '
        Me.chkAlarm.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAlarm.Location = New System.Drawing.Point(8, 32)
        Me.chkAlarm.Name = "chkAlarm"
        Me.chkAlarm.Size = New System.Drawing.Size(104, 16)
        Me.chkAlarm.TabIndex = 0
        Me.chkAlarm.Text = "Alarm Relay"
        '
        'btnTest
        '
        Me.btnTest.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.btnTest.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTest.Image = CType(resources.GetObject("btnTest.Image"), System.Drawing.Image)
        Me.btnTest.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnTest.Location = New System.Drawing.Point(232, 504)
        Me.btnTest.Name = "btnTest"
        Me.btnTest.Size = New System.Drawing.Size(72, 24)
        Me.btnTest.TabIndex = 63
        Me.btnTest.Text = "Test"
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.Gainsboro
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCancel.Location = New System.Drawing.Point(320, 504)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 23)
        Me.btnCancel.TabIndex = 64
        Me.btnCancel.Text = "Cancel"
        '
        'Test
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(600, 542)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnTest)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.GrpTotal)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Test"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Diagnostic"
        Me.GrpTotal.ResumeLayout(False)
        Me.grpLed.ResumeLayout(False)
        Me.grpPower.ResumeLayout(False)
        Me.grpCurrent.ResumeLayout(False)
        Me.grpKey.ResumeLayout(False)
        Me.grpDisplay.ResumeLayout(False)
        Me.grpDigitalInp.ResumeLayout(False)
        Me.grpRelay.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
