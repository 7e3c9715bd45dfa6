<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDelay
#Region "Form Variables"

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox

    Friend WithEvents grpLatch As System.Windows.Forms.GroupBox
    Friend WithEvents rdbNonLatching As System.Windows.Forms.RadioButton
    Friend WithEvents rdbLatching As System.Windows.Forms.RadioButton
    Friend WithEvents grpEnergized As System.Windows.Forms.GroupBox
    Friend WithEvents rdbNonEnergized As System.Windows.Forms.RadioButton
    Friend WithEvents txtTripTimeDelay As System.Windows.Forms.TextBox
    Friend WithEvents txtPowerUpDelay As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblPowerupUnit As System.Windows.Forms.Label
    Friend WithEvents lblTripUnit As System.Windows.Forms.Label
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Protected Friend WithEvents nextBtn As System.Windows.Forms.Button
    Protected Friend WithEvents backBtn As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents rdbEnergized As System.Windows.Forms.RadioButton
#End Region

#Region "Windows Form Designer generated code"
    'NOTE : The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmDelay))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.grpLatch = New System.Windows.Forms.GroupBox
        Me.rdbNonLatching = New System.Windows.Forms.RadioButton
        Me.rdbLatching = New System.Windows.Forms.RadioButton
        Me.grpEnergized = New System.Windows.Forms.GroupBox
        Me.rdbNonEnergized = New System.Windows.Forms.RadioButton
        Me.rdbEnergized = New System.Windows.Forms.RadioButton
        Me.txtTripTimeDelay = New System.Windows.Forms.TextBox
        Me.txtPowerUpDelay = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblPowerupUnit = New System.Windows.Forms.Label
        Me.lblTripUnit = New System.Windows.Forms.Label
        Me.nextBtn = New System.Windows.Forms.Button
        Me.backBtn = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider
        Me.Label1 = New System.Windows.Forms.Label
        Me.grpLatch.SuspendLayout()
        Me.grpEnergized.SuspendLayout()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(568, 56)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 41
        Me.PictureBox1.TabStop = False
        '
        'grpLatch
        '
        Me.grpLatch.Controls.Add(Me.rdbNonLatching)
        Me.grpLatch.Controls.Add(Me.rdbLatching)
        Me.grpLatch.Location = New System.Drawing.Point(56, 192)
        Me.grpLatch.Name = "grpLatch"
        Me.grpLatch.Size = New System.Drawing.Size(304, 48)
        Me.grpLatch.TabIndex = 48
        Me.grpLatch.TabStop = False
        Me.grpLatch.Text = "Latching/Non Latching"
        '
        'rdbNonLatching
        '
        Me.rdbNonLatching.Location = New System.Drawing.Point(136, 16)
        Me.rdbNonLatching.Name = "rdbNonLatching"
        Me.rdbNonLatching.Size = New System.Drawing.Size(120, 24)
        Me.rdbNonLatching.TabIndex = 3
        Me.rdbNonLatching.TabStop = True
        Me.rdbNonLatching.Text = "Non Latching"
        '
        'rdbLatching
        '
        Me.rdbLatching.Location = New System.Drawing.Point(8, 16)
        Me.rdbLatching.Name = "rdbLatching"
        Me.rdbLatching.Size = New System.Drawing.Size(96, 24)
        Me.rdbLatching.TabIndex = 2
        Me.rdbLatching.TabStop = True
        Me.rdbLatching.Text = "Latching"
        '
        'grpEnergized
        '
        Me.grpEnergized.Controls.Add(Me.rdbNonEnergized)
        Me.grpEnergized.Controls.Add(Me.rdbEnergized)
        Me.grpEnergized.Location = New System.Drawing.Point(56, 248)
        Me.grpEnergized.Name = "grpEnergized"
        Me.grpEnergized.Size = New System.Drawing.Size(304, 56)
        Me.grpEnergized.TabIndex = 49
        Me.grpEnergized.TabStop = False
        Me.grpEnergized.Text = "Energized (fail safe)/Non Energized"
        '
        'rdbNonEnergized
        '
        Me.rdbNonEnergized.Location = New System.Drawing.Point(144, 24)
        Me.rdbNonEnergized.Name = "rdbNonEnergized"
        Me.rdbNonEnergized.Size = New System.Drawing.Size(112, 16)
        Me.rdbNonEnergized.TabIndex = 5
        Me.rdbNonEnergized.TabStop = True
        Me.rdbNonEnergized.Text = "Non Energized"
        '
        'rdbEnergized
        '
        Me.rdbEnergized.Location = New System.Drawing.Point(8, 24)
        Me.rdbEnergized.Name = "rdbEnergized"
        Me.rdbEnergized.Size = New System.Drawing.Size(128, 16)
        Me.rdbEnergized.TabIndex = 4
        Me.rdbEnergized.TabStop = True
        Me.rdbEnergized.Text = "Energized (fail safe)"
        '
        'txtTripTimeDelay
        '
        Me.txtTripTimeDelay.Location = New System.Drawing.Point(152, 120)
        Me.txtTripTimeDelay.MaxLength = 3
        Me.txtTripTimeDelay.Name = "txtTripTimeDelay"
        Me.txtTripTimeDelay.Size = New System.Drawing.Size(144, 20)
        Me.txtTripTimeDelay.TabIndex = 0
        Me.txtTripTimeDelay.Text = ""
        '
        'txtPowerUpDelay
        '
        Me.txtPowerUpDelay.Location = New System.Drawing.Point(152, 160)
        Me.txtPowerUpDelay.MaxLength = 3
        Me.txtPowerUpDelay.Name = "txtPowerUpDelay"
        Me.txtPowerUpDelay.Size = New System.Drawing.Size(144, 20)
        Me.txtPowerUpDelay.TabIndex = 1
        Me.txtPowerUpDelay.Text = ""
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(56, 120)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 16)
        Me.Label3.TabIndex = 42
        Me.Label3.Text = "Trip Time Delay"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(56, 160)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(88, 24)
        Me.Label5.TabIndex = 45
        Me.Label5.Text = "Power up Delay"
        '
        'lblPowerupUnit
        '
        Me.lblPowerupUnit.Location = New System.Drawing.Point(296, 160)
        Me.lblPowerupUnit.Name = "lblPowerupUnit"
        Me.lblPowerupUnit.Size = New System.Drawing.Size(48, 24)
        Me.lblPowerupUnit.TabIndex = 44
        Me.lblPowerupUnit.Text = "seconds"
        '
        'lblTripUnit
        '
        Me.lblTripUnit.Location = New System.Drawing.Point(296, 120)
        Me.lblTripUnit.Name = "lblTripUnit"
        Me.lblTripUnit.Size = New System.Drawing.Size(48, 24)
        Me.lblTripUnit.TabIndex = 47
        Me.lblTripUnit.Text = "seconds"
        '
        'nextBtn
        '
        Me.nextBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nextBtn.BackColor = System.Drawing.Color.Gainsboro
        Me.nextBtn.Location = New System.Drawing.Point(368, 312)
        Me.nextBtn.Name = "nextBtn"
        Me.nextBtn.TabIndex = 7
        Me.nextBtn.Text = "Next>>"
        '
        'backBtn
        '
        Me.backBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.backBtn.BackColor = System.Drawing.Color.Gainsboro
        Me.backBtn.Location = New System.Drawing.Point(280, 312)
        Me.backBtn.Name = "backBtn"
        Me.backBtn.TabIndex = 6
        Me.backBtn.Text = "<<Back"
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.Gainsboro
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCancel.Location = New System.Drawing.Point(456, 312)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 23)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "Cancel"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(48, 64)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(480, 32)
        Me.Label1.TabIndex = 50
        Me.Label1.Text = "Please enter the Trip Delay and the Power Up Delay. Value should be between 1-20 " & _
        "seconds for Trip Delay and 20-30 seconds for Power Up Delay."
        '
        'frmDelay
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(568, 350)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.nextBtn)
        Me.Controls.Add(Me.backBtn)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.grpLatch)
        Me.Controls.Add(Me.grpEnergized)
        Me.Controls.Add(Me.txtTripTimeDelay)
        Me.Controls.Add(Me.txtPowerUpDelay)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lblPowerupUnit)
        Me.Controls.Add(Me.lblTripUnit)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDelay"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Delay, Alarm Type and Relay Type"
        Me.grpLatch.ResumeLayout(False)
        Me.grpEnergized.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region
End Class
