Partial Class frmViewConfig
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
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
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument
        Me.lblEnnergy = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblLatch = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.lblShutVl = New System.Windows.Forms.Label
        Me.lblAlarmVl = New System.Windows.Forms.Label
        Me.lblAlarmLvl = New System.Windows.Forms.Label
        Me.lblShut = New System.Windows.Forms.Label
        Me.lblMode = New System.Windows.Forms.Label
        Me.lblSensor = New System.Windows.Forms.Label
        Me.lblSensorIpType = New System.Windows.Forms.Label
        Me.lblSensVal = New System.Windows.Forms.Label
        Me.lblSensUnit = New System.Windows.Forms.Label
        Me.lblSensitivity = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.lblLoadVal = New System.Windows.Forms.Label
        Me.lblFullS = New System.Windows.Forms.Label
        Me.lblLower = New System.Windows.Forms.Label
        Me.lblCustomVl = New System.Windows.Forms.Label
        Me.lblMeasurement = New System.Windows.Forms.Label
        Me.lblCustom = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblFullScale = New System.Windows.Forms.Label
        Me.lblLowRange = New System.Windows.Forms.Label
        Me.lblPower = New System.Windows.Forms.Label
        Me.lblTrip = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.btnPrint = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.lblNote1 = New System.Windows.Forms.Label
        Me.lblNote2 = New System.Windows.Forms.Label
        Me.lblNote3 = New System.Windows.Forms.Label
        Me.lblNote4 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.btnClose = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblEnnergy
        '
        Me.lblEnnergy.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEnnergy.ForeColor = System.Drawing.Color.Purple
        Me.lblEnnergy.Location = New System.Drawing.Point(456, 160)
        Me.lblEnnergy.Name = "lblEnnergy"
        Me.lblEnnergy.Size = New System.Drawing.Size(160, 16)
        Me.lblEnnergy.TabIndex = 3
        Me.lblEnnergy.Text = "Label8"
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(320, 160)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(100, 16)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "Energized"
        '
        'lblLatch
        '
        Me.lblLatch.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLatch.ForeColor = System.Drawing.Color.Purple
        Me.lblLatch.Location = New System.Drawing.Point(456, 136)
        Me.lblLatch.Name = "lblLatch"
        Me.lblLatch.Size = New System.Drawing.Size(160, 16)
        Me.lblLatch.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(320, 136)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Latching"
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label12.Location = New System.Drawing.Point(320, 328)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(80, 32)
        Me.Label12.TabIndex = 6
        Me.Label12.Text = "Note 4"
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label11.Location = New System.Drawing.Point(320, 288)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(80, 32)
        Me.Label11.TabIndex = 4
        Me.Label11.Text = "Note 3"
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label10.Location = New System.Drawing.Point(320, 248)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(80, 32)
        Me.Label10.TabIndex = 2
        Me.Label10.Text = "Note 2"
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label9.Location = New System.Drawing.Point(320, 208)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(80, 32)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "Note 1"
        '
        'lblShutVl
        '
        Me.lblShutVl.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShutVl.ForeColor = System.Drawing.Color.Purple
        Me.lblShutVl.Location = New System.Drawing.Point(160, 352)
        Me.lblShutVl.Name = "lblShutVl"
        Me.lblShutVl.Size = New System.Drawing.Size(100, 16)
        Me.lblShutVl.TabIndex = 62
        Me.lblShutVl.Text = "Label15"
        '
        'lblAlarmVl
        '
        Me.lblAlarmVl.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAlarmVl.ForeColor = System.Drawing.Color.Purple
        Me.lblAlarmVl.Location = New System.Drawing.Point(160, 328)
        Me.lblAlarmVl.Name = "lblAlarmVl"
        Me.lblAlarmVl.Size = New System.Drawing.Size(88, 16)
        Me.lblAlarmVl.TabIndex = 61
        Me.lblAlarmVl.Text = "Label14"
        '
        'lblAlarmLvl
        '
        Me.lblAlarmLvl.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAlarmLvl.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblAlarmLvl.Location = New System.Drawing.Point(16, 328)
        Me.lblAlarmLvl.Name = "lblAlarmLvl"
        Me.lblAlarmLvl.Size = New System.Drawing.Size(96, 16)
        Me.lblAlarmLvl.TabIndex = 12
        Me.lblAlarmLvl.Text = "Alarm Level"
        '
        'lblShut
        '
        Me.lblShut.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShut.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblShut.Location = New System.Drawing.Point(16, 352)
        Me.lblShut.Name = "lblShut"
        Me.lblShut.Size = New System.Drawing.Size(120, 16)
        Me.lblShut.TabIndex = 23
        Me.lblShut.Text = "Shut Down Level"
        '
        'lblMode
        '
        Me.lblMode.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMode.ForeColor = System.Drawing.Color.Purple
        Me.lblMode.Location = New System.Drawing.Point(160, 280)
        Me.lblMode.Name = "lblMode"
        Me.lblMode.Size = New System.Drawing.Size(100, 16)
        Me.lblMode.TabIndex = 0
        Me.lblMode.Text = "Label8"
        '
        'lblSensor
        '
        Me.lblSensor.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSensor.ForeColor = System.Drawing.Color.Purple
        Me.lblSensor.Location = New System.Drawing.Point(160, 64)
        Me.lblSensor.Name = "lblSensor"
        Me.lblSensor.Size = New System.Drawing.Size(152, 16)
        Me.lblSensor.TabIndex = 5
        Me.lblSensor.Text = "Label13"
        '
        'lblSensorIpType
        '
        Me.lblSensorIpType.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSensorIpType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblSensorIpType.Location = New System.Drawing.Point(16, 64)
        Me.lblSensorIpType.Name = "lblSensorIpType"
        Me.lblSensorIpType.Size = New System.Drawing.Size(136, 16)
        Me.lblSensorIpType.TabIndex = 0
        Me.lblSensorIpType.Text = "Sensor Input Type"
        '
        'lblSensVal
        '
        Me.lblSensVal.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSensVal.ForeColor = System.Drawing.Color.Purple
        Me.lblSensVal.Location = New System.Drawing.Point(160, 112)
        Me.lblSensVal.Name = "lblSensVal"
        Me.lblSensVal.Size = New System.Drawing.Size(100, 16)
        Me.lblSensVal.TabIndex = 70
        Me.lblSensVal.Text = "Label15"
        '
        'lblSensUnit
        '
        Me.lblSensUnit.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSensUnit.ForeColor = System.Drawing.Color.Purple
        Me.lblSensUnit.Location = New System.Drawing.Point(160, 88)
        Me.lblSensUnit.Name = "lblSensUnit"
        Me.lblSensUnit.Size = New System.Drawing.Size(100, 16)
        Me.lblSensUnit.TabIndex = 3
        Me.lblSensUnit.Text = "Label13"
        '
        'lblSensitivity
        '
        Me.lblSensitivity.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSensitivity.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblSensitivity.Location = New System.Drawing.Point(16, 88)
        Me.lblSensitivity.Name = "lblSensitivity"
        Me.lblSensitivity.Size = New System.Drawing.Size(128, 16)
        Me.lblSensitivity.TabIndex = 2
        Me.lblSensitivity.Text = "Sensitivity Unit"
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label14.Location = New System.Drawing.Point(16, 112)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(128, 16)
        Me.Label14.TabIndex = 69
        Me.Label14.Text = "Sensitivity Value"
        '
        'lblLoadVal
        '
        Me.lblLoadVal.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLoadVal.ForeColor = System.Drawing.Color.Purple
        Me.lblLoadVal.Location = New System.Drawing.Point(160, 136)
        Me.lblLoadVal.Name = "lblLoadVal"
        Me.lblLoadVal.Size = New System.Drawing.Size(100, 16)
        Me.lblLoadVal.TabIndex = 0
        Me.lblLoadVal.Text = "Label8"
        '
        'lblFullS
        '
        Me.lblFullS.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFullS.ForeColor = System.Drawing.Color.Purple
        Me.lblFullS.Location = New System.Drawing.Point(160, 256)
        Me.lblFullS.Name = "lblFullS"
        Me.lblFullS.Size = New System.Drawing.Size(100, 16)
        Me.lblFullS.TabIndex = 68
        Me.lblFullS.Text = "Label8"
        '
        'lblLower
        '
        Me.lblLower.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLower.ForeColor = System.Drawing.Color.Purple
        Me.lblLower.Location = New System.Drawing.Point(160, 232)
        Me.lblLower.Name = "lblLower"
        Me.lblLower.Size = New System.Drawing.Size(100, 16)
        Me.lblLower.TabIndex = 67
        Me.lblLower.Text = "Label8"
        '
        'lblCustomVl
        '
        Me.lblCustomVl.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCustomVl.ForeColor = System.Drawing.Color.Purple
        Me.lblCustomVl.Location = New System.Drawing.Point(160, 208)
        Me.lblCustomVl.Name = "lblCustomVl"
        Me.lblCustomVl.Size = New System.Drawing.Size(100, 16)
        Me.lblCustomVl.TabIndex = 66
        Me.lblCustomVl.Text = "Label8"
        '
        'lblMeasurement
        '
        Me.lblMeasurement.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMeasurement.ForeColor = System.Drawing.Color.Purple
        Me.lblMeasurement.Location = New System.Drawing.Point(160, 184)
        Me.lblMeasurement.Name = "lblMeasurement"
        Me.lblMeasurement.Size = New System.Drawing.Size(100, 16)
        Me.lblMeasurement.TabIndex = 65
        Me.lblMeasurement.Text = "Label8"
        '
        'lblCustom
        '
        Me.lblCustom.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCustom.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblCustom.Location = New System.Drawing.Point(16, 208)
        Me.lblCustom.Name = "lblCustom"
        Me.lblCustom.Size = New System.Drawing.Size(128, 16)
        Me.lblCustom.TabIndex = 64
        Me.lblCustom.Text = "Custom Unit"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(16, 184)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(128, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Measurement Unit"
        '
        'lblFullScale
        '
        Me.lblFullScale.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFullScale.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblFullScale.Location = New System.Drawing.Point(16, 256)
        Me.lblFullScale.Name = "lblFullScale"
        Me.lblFullScale.Size = New System.Drawing.Size(120, 16)
        Me.lblFullScale.TabIndex = 7
        Me.lblFullScale.Text = "Full Scale Range"
        '
        'lblLowRange
        '
        Me.lblLowRange.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLowRange.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblLowRange.Location = New System.Drawing.Point(16, 232)
        Me.lblLowRange.Name = "lblLowRange"
        Me.lblLowRange.Size = New System.Drawing.Size(80, 16)
        Me.lblLowRange.TabIndex = 52
        Me.lblLowRange.Text = "Lower limit"
        '
        'lblPower
        '
        Me.lblPower.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPower.ForeColor = System.Drawing.Color.Purple
        Me.lblPower.Location = New System.Drawing.Point(456, 88)
        Me.lblPower.Name = "lblPower"
        Me.lblPower.Size = New System.Drawing.Size(96, 16)
        Me.lblPower.TabIndex = 24
        Me.lblPower.Text = "Label15"
        '
        'lblTrip
        '
        Me.lblTrip.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTrip.ForeColor = System.Drawing.Color.Purple
        Me.lblTrip.Location = New System.Drawing.Point(456, 64)
        Me.lblTrip.Name = "lblTrip"
        Me.lblTrip.Size = New System.Drawing.Size(96, 16)
        Me.lblTrip.TabIndex = 23
        Me.lblTrip.Text = "Label13"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(320, 64)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(120, 16)
        Me.Label3.TabIndex = 17
        Me.Label3.Text = "Trip Time Delay"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(320, 88)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(120, 16)
        Me.Label5.TabIndex = 20
        Me.Label5.Text = "Power up Delay"
        '
        'btnPrint
        '
        Me.btnPrint.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrint.Location = New System.Drawing.Point(224, 376)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.TabIndex = 2
        Me.btnPrint.Text = "Print"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(16, 40)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 16)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Sensor"
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(16, 136)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(128, 16)
        Me.Label6.TabIndex = 71
        Me.Label6.Text = "Load Resistance"
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(16, 160)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(128, 16)
        Me.Label8.TabIndex = 72
        Me.Label8.Text = "Full Scale Range"
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label13.Location = New System.Drawing.Point(16, 280)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(136, 16)
        Me.Label13.TabIndex = 73
        Me.Label13.Text = "Measurement Mode"
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(16, 304)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(88, 16)
        Me.Label15.TabIndex = 74
        Me.Label15.Text = "Trip Levels"
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(320, 40)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(64, 16)
        Me.Label16.TabIndex = 75
        Me.Label16.Text = "Delays"
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(320, 112)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(72, 16)
        Me.Label17.TabIndex = 76
        Me.Label17.Text = "Relays"
        '
        'Label18
        '
        Me.Label18.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(320, 184)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(160, 16)
        Me.Label18.TabIndex = 77
        Me.Label18.Text = "User Defined Notes"
        '
        'lblNote1
        '
        Me.lblNote1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNote1.Location = New System.Drawing.Point(408, 208)
        Me.lblNote1.Name = "lblNote1"
        Me.lblNote1.Size = New System.Drawing.Size(216, 32)
        Me.lblNote1.TabIndex = 78
        Me.lblNote1.Text = "lblNote1"
        '
        'lblNote2
        '
        Me.lblNote2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNote2.Location = New System.Drawing.Point(408, 248)
        Me.lblNote2.Name = "lblNote2"
        Me.lblNote2.Size = New System.Drawing.Size(216, 32)
        Me.lblNote2.TabIndex = 79
        Me.lblNote2.Text = "lblNote2"
        '
        'lblNote3
        '
        Me.lblNote3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNote3.Location = New System.Drawing.Point(408, 288)
        Me.lblNote3.Name = "lblNote3"
        Me.lblNote3.Size = New System.Drawing.Size(216, 32)
        Me.lblNote3.TabIndex = 80
        Me.lblNote3.Text = "lblNote3"
        '
        'lblNote4
        '
        Me.lblNote4.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNote4.Location = New System.Drawing.Point(408, 328)
        Me.lblNote4.Name = "lblNote4"
        Me.lblNote4.Size = New System.Drawing.Size(216, 32)
        Me.lblNote4.TabIndex = 81
        Me.lblNote4.Text = "lblNote4"
        '
        'Label19
        '
        Me.Label19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label19.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(0, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(632, 32)
        Me.Label19.TabIndex = 82
        Me.Label19.Text = "Current Configuration In Switch"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnClose
        '
        Me.btnClose.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.Location = New System.Drawing.Point(360, 376)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.TabIndex = 83
        Me.btnClose.Text = "Close"
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.lblTrip)
        Me.Panel1.Controls.Add(Me.lblPower)
        Me.Panel1.Controls.Add(Me.lblFullScale)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.lblCustom)
        Me.Panel1.Controls.Add(Me.lblCustomVl)
        Me.Panel1.Controls.Add(Me.lblLower)
        Me.Panel1.Controls.Add(Me.lblFullS)
        Me.Panel1.Controls.Add(Me.Label14)
        Me.Panel1.Controls.Add(Me.lblSensitivity)
        Me.Panel1.Controls.Add(Me.lblSensUnit)
        Me.Panel1.Controls.Add(Me.lblSensorIpType)
        Me.Panel1.Controls.Add(Me.lblSensor)
        Me.Panel1.Controls.Add(Me.lblShut)
        Me.Panel1.Controls.Add(Me.lblAlarmLvl)
        Me.Panel1.Controls.Add(Me.lblAlarmVl)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.lblShutVl)
        Me.Panel1.Controls.Add(Me.lblMode)
        Me.Panel1.Controls.Add(Me.lblSensVal)
        Me.Panel1.Controls.Add(Me.lblLoadVal)
        Me.Panel1.Controls.Add(Me.lblMeasurement)
        Me.Panel1.Controls.Add(Me.lblLowRange)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label16)
        Me.Panel1.Controls.Add(Me.lblNote2)
        Me.Panel1.Controls.Add(Me.btnClose)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.Label12)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.lblLatch)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.lblEnnergy)
        Me.Panel1.Controls.Add(Me.Label19)
        Me.Panel1.Controls.Add(Me.lblNote4)
        Me.Panel1.Controls.Add(Me.lblNote3)
        Me.Panel1.Controls.Add(Me.lblNote1)
        Me.Panel1.Controls.Add(Me.Label18)
        Me.Panel1.Controls.Add(Me.Label17)
        Me.Panel1.Controls.Add(Me.Label15)
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.btnPrint)
        Me.Panel1.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel1.Location = New System.Drawing.Point(8, 8)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(632, 408)
        Me.Panel1.TabIndex = 84
        '
        'frmViewConfig
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 16)
        Me.BackColor = System.Drawing.SystemColors.Menu
        Me.ClientSize = New System.Drawing.Size(648, 424)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Current Configuration Report"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblSensorIpType As System.Windows.Forms.Label
    Friend WithEvents lblSensitivity As System.Windows.Forms.Label
    Friend WithEvents lblCustom As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblFullScale As System.Windows.Forms.Label
    Friend WithEvents lblLowRange As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblLatch As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblEnnergy As System.Windows.Forms.Label
    Friend WithEvents lblMeasurement As System.Windows.Forms.Label
    Friend WithEvents lblCustomVl As System.Windows.Forms.Label
    Friend WithEvents lblLower As System.Windows.Forms.Label
    Friend WithEvents lblFullS As System.Windows.Forms.Label
    Friend WithEvents lblMode As System.Windows.Forms.Label
    Friend WithEvents lblAlarmLvl As System.Windows.Forms.Label
    Friend WithEvents lblShut As System.Windows.Forms.Label
    Friend WithEvents lblAlarmVl As System.Windows.Forms.Label
    Friend WithEvents lblShutVl As System.Windows.Forms.Label
    Friend WithEvents lblSensUnit As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents lblSensVal As System.Windows.Forms.Label
    Friend WithEvents lblSensor As System.Windows.Forms.Label
    Friend WithEvents lblTrip As System.Windows.Forms.Label
    Friend WithEvents lblPower As System.Windows.Forms.Label
    Friend WithEvents lblLoadVal As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents lblNote1 As System.Windows.Forms.Label
    Friend WithEvents lblNote2 As System.Windows.Forms.Label
    Friend WithEvents lblNote3 As System.Windows.Forms.Label
    Friend WithEvents lblNote4 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnPrint As System.Windows.Forms.Button
End Class
