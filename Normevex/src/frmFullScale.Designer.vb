<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmFullScale
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblShutUnit As System.Windows.Forms.Label
    Friend WithEvents lblAlarmUnit As System.Windows.Forms.Label
    Friend WithEvents lblUnit As System.Windows.Forms.Label
    Friend WithEvents txtShutDown As System.Windows.Forms.TextBox
    Friend WithEvents lblShut As System.Windows.Forms.Label
    Friend WithEvents txtTripLevels As System.Windows.Forms.TextBox
    Friend WithEvents lblAlarmLvl As System.Windows.Forms.Label
    Friend WithEvents txtFullScale As System.Windows.Forms.TextBox
    Friend WithEvents lblFullScale As System.Windows.Forms.Label
    Protected Friend WithEvents nextBtn As System.Windows.Forms.Button
    Protected Friend WithEvents backBtn As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblLowRange As System.Windows.Forms.Label
    Friend WithEvents txtLowRange As System.Windows.Forms.TextBox
    Friend WithEvents lblLowUnit As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmFullScale))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblLowUnit = New System.Windows.Forms.Label
        Me.txtLowRange = New System.Windows.Forms.TextBox
        Me.lblLowRange = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblShutUnit = New System.Windows.Forms.Label
        Me.lblAlarmUnit = New System.Windows.Forms.Label
        Me.lblUnit = New System.Windows.Forms.Label
        Me.txtShutDown = New System.Windows.Forms.TextBox
        Me.lblShut = New System.Windows.Forms.Label
        Me.txtTripLevels = New System.Windows.Forms.TextBox
        Me.lblAlarmLvl = New System.Windows.Forms.Label
        Me.txtFullScale = New System.Windows.Forms.TextBox
        Me.lblFullScale = New System.Windows.Forms.Label
        Me.nextBtn = New System.Windows.Forms.Button
        Me.backBtn = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(568, 56)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 43
        Me.PictureBox1.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblLowUnit)
        Me.GroupBox1.Controls.Add(Me.txtLowRange)
        Me.GroupBox1.Controls.Add(Me.lblLowRange)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.lblShutUnit)
        Me.GroupBox1.Controls.Add(Me.lblAlarmUnit)
        Me.GroupBox1.Controls.Add(Me.lblUnit)
        Me.GroupBox1.Controls.Add(Me.txtShutDown)
        Me.GroupBox1.Controls.Add(Me.lblShut)
        Me.GroupBox1.Controls.Add(Me.txtTripLevels)
        Me.GroupBox1.Controls.Add(Me.lblAlarmLvl)
        Me.GroupBox1.Controls.Add(Me.txtFullScale)
        Me.GroupBox1.Controls.Add(Me.lblFullScale)
        Me.GroupBox1.Location = New System.Drawing.Point(48, 104)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(512, 208)
        Me.GroupBox1.TabIndex = 56
        Me.GroupBox1.TabStop = False
        '
        'lblLowUnit
        '
        Me.lblLowUnit.Location = New System.Drawing.Point(272, 24)
        Me.lblLowUnit.Name = "lblLowUnit"
        Me.lblLowUnit.Size = New System.Drawing.Size(64, 16)
        Me.lblLowUnit.TabIndex = 70
        '
        'txtLowRange
        '
        Me.txtLowRange.Location = New System.Drawing.Point(136, 24)
        Me.txtLowRange.MaxLength = 5
        Me.txtLowRange.Name = "txtLowRange"
        Me.txtLowRange.Size = New System.Drawing.Size(128, 20)
        Me.txtLowRange.TabIndex = 0
        Me.txtLowRange.Text = ""
        '
        'lblLowRange
        '
        Me.lblLowRange.Location = New System.Drawing.Point(16, 24)
        Me.lblLowRange.Name = "lblLowRange"
        Me.lblLowRange.Size = New System.Drawing.Size(112, 16)
        Me.lblLowRange.TabIndex = 68
        Me.lblLowRange.Text = "Lower range"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(344, 64)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(120, 24)
        Me.Label4.TabIndex = 67
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(344, 152)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(136, 40)
        Me.Label3.TabIndex = 66
        Me.Label3.Text = "Maximum Shut down level  should be 90% of full scale"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(344, 104)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(136, 40)
        Me.Label2.TabIndex = 65
        Me.Label2.Text = "Alarm Level should be less than shut down"
        '
        'lblShutUnit
        '
        Me.lblShutUnit.Location = New System.Drawing.Point(272, 160)
        Me.lblShutUnit.Name = "lblShutUnit"
        Me.lblShutUnit.Size = New System.Drawing.Size(56, 24)
        Me.lblShutUnit.TabIndex = 64
        '
        'lblAlarmUnit
        '
        Me.lblAlarmUnit.Location = New System.Drawing.Point(272, 112)
        Me.lblAlarmUnit.Name = "lblAlarmUnit"
        Me.lblAlarmUnit.Size = New System.Drawing.Size(64, 24)
        Me.lblAlarmUnit.TabIndex = 63
        '
        'lblUnit
        '
        Me.lblUnit.Location = New System.Drawing.Point(272, 72)
        Me.lblUnit.Name = "lblUnit"
        Me.lblUnit.Size = New System.Drawing.Size(64, 16)
        Me.lblUnit.TabIndex = 62
        '
        'txtShutDown
        '
        Me.txtShutDown.Location = New System.Drawing.Point(136, 160)
        Me.txtShutDown.MaxLength = 5
        Me.txtShutDown.Name = "txtShutDown"
        Me.txtShutDown.Size = New System.Drawing.Size(128, 20)
        Me.txtShutDown.TabIndex = 3
        Me.txtShutDown.Text = ""
        '
        'lblShut
        '
        Me.lblShut.Location = New System.Drawing.Point(16, 160)
        Me.lblShut.Name = "lblShut"
        Me.lblShut.Size = New System.Drawing.Size(104, 16)
        Me.lblShut.TabIndex = 60
        Me.lblShut.Text = "Shut Down Level"
        '
        'txtTripLevels
        '
        Me.txtTripLevels.Location = New System.Drawing.Point(136, 112)
        Me.txtTripLevels.MaxLength = 5
        Me.txtTripLevels.Name = "txtTripLevels"
        Me.txtTripLevels.Size = New System.Drawing.Size(128, 20)
        Me.txtTripLevels.TabIndex = 2
        Me.txtTripLevels.Text = ""
        '
        'lblAlarmLvl
        '
        Me.lblAlarmLvl.Location = New System.Drawing.Point(16, 112)
        Me.lblAlarmLvl.Name = "lblAlarmLvl"
        Me.lblAlarmLvl.Size = New System.Drawing.Size(72, 16)
        Me.lblAlarmLvl.TabIndex = 58
        Me.lblAlarmLvl.Text = "Alarm Level"
        '
        'txtFullScale
        '
        Me.txtFullScale.Location = New System.Drawing.Point(136, 64)
        Me.txtFullScale.MaxLength = 5
        Me.txtFullScale.Name = "txtFullScale"
        Me.txtFullScale.Size = New System.Drawing.Size(128, 20)
        Me.txtFullScale.TabIndex = 1
        Me.txtFullScale.Text = ""
        '
        'lblFullScale
        '
        Me.lblFullScale.AutoSize = True
        Me.lblFullScale.Location = New System.Drawing.Point(16, 64)
        Me.lblFullScale.Name = "lblFullScale"
        Me.lblFullScale.Size = New System.Drawing.Size(84, 16)
        Me.lblFullScale.TabIndex = 56
        Me.lblFullScale.Text = "Full scale range"
        '
        'nextBtn
        '
        Me.nextBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nextBtn.BackColor = System.Drawing.Color.Gainsboro
        Me.nextBtn.Location = New System.Drawing.Point(368, 320)
        Me.nextBtn.Name = "nextBtn"
        Me.nextBtn.TabIndex = 5
        Me.nextBtn.Text = "Next>>"
        '
        'backBtn
        '
        Me.backBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.backBtn.BackColor = System.Drawing.Color.Gainsboro
        Me.backBtn.Location = New System.Drawing.Point(280, 320)
        Me.backBtn.Name = "backBtn"
        Me.backBtn.TabIndex = 4
        Me.backBtn.Text = "<<Back"
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.Gainsboro
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCancel.Location = New System.Drawing.Point(456, 320)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 23)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Cancel"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(16, 64)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(528, 40)
        Me.Label1.TabIndex = 60
        Me.Label1.Text = "The full scale range defines the measurement range the switch will work with. Alarm level and shut down levels are used to set trip levels for relays."
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'frmFullScale
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(568, 350)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.nextBtn)
        Me.Controls.Add(Me.backBtn)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFullScale"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Full Scale Range & Trip Levels"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
