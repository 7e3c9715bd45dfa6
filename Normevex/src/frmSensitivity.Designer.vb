Partial Class frmSensitivity
	Inherits System.Windows.Forms.Form

	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not components Is Nothing Then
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
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents lblSensUnit As System.Windows.Forms.Label
	Friend WithEvents txtSensitivity As System.Windows.Forms.TextBox
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Protected Friend WithEvents nextBtn As System.Windows.Forms.Button
	Protected Friend WithEvents backBtn As System.Windows.Forms.Button
	Friend WithEvents btnCancel As System.Windows.Forms.Button
	Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents cmbSensUnit As System.Windows.Forms.ComboBox
	Friend WithEvents Label5 As System.Windows.Forms.Label
	Friend WithEvents cmbSenseForVel As System.Windows.Forms.ComboBox
	Friend WithEvents rdbHundred As System.Windows.Forms.RadioButton
	Friend WithEvents rdbTen As System.Windows.Forms.RadioButton
	Friend WithEvents lblLoadResis As System.Windows.Forms.Label
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmSensitivity))
		Me.PictureBox1 = New System.Windows.Forms.PictureBox
		Me.GroupBox1 = New System.Windows.Forms.GroupBox
		Me.rdbHundred = New System.Windows.Forms.RadioButton
		Me.rdbTen = New System.Windows.Forms.RadioButton
		Me.lblLoadResis = New System.Windows.Forms.Label
		Me.Label5 = New System.Windows.Forms.Label
		Me.cmbSensUnit = New System.Windows.Forms.ComboBox
		Me.Label2 = New System.Windows.Forms.Label
		Me.lblSensUnit = New System.Windows.Forms.Label
		Me.txtSensitivity = New System.Windows.Forms.TextBox
		Me.Label3 = New System.Windows.Forms.Label
		Me.cmbSenseForVel = New System.Windows.Forms.ComboBox
		Me.nextBtn = New System.Windows.Forms.Button
		Me.backBtn = New System.Windows.Forms.Button
		Me.btnCancel = New System.Windows.Forms.Button
		Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider
		Me.Label1 = New System.Windows.Forms.Label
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
		Me.PictureBox1.TabIndex = 42
		Me.PictureBox1.TabStop = False
		'
		'GroupBox1
		'
		Me.GroupBox1.Controls.Add(Me.rdbHundred)
		Me.GroupBox1.Controls.Add(Me.rdbTen)
		Me.GroupBox1.Controls.Add(Me.lblLoadResis)
		Me.GroupBox1.Controls.Add(Me.Label5)
		Me.GroupBox1.Controls.Add(Me.cmbSensUnit)
		Me.GroupBox1.Controls.Add(Me.Label2)
		Me.GroupBox1.Controls.Add(Me.lblSensUnit)
		Me.GroupBox1.Controls.Add(Me.txtSensitivity)
		Me.GroupBox1.Controls.Add(Me.Label3)
		Me.GroupBox1.Controls.Add(Me.cmbSenseForVel)
		Me.GroupBox1.Location = New System.Drawing.Point(40, 152)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Size = New System.Drawing.Size(512, 104)
		Me.GroupBox1.TabIndex = 46
		Me.GroupBox1.TabStop = False
		Me.GroupBox1.Text = "Sensitivity"
		'
		'rdbHundred
		'
		Me.rdbHundred.Enabled = False
		Me.rdbHundred.Location = New System.Drawing.Point(304, 104)
		Me.rdbHundred.Name = "rdbHundred"
		Me.rdbHundred.Size = New System.Drawing.Size(88, 16)
		Me.rdbHundred.TabIndex = 59
		Me.rdbHundred.TabStop = True
		Me.rdbHundred.Text = "100k"
		Me.rdbHundred.Visible = False
		'
		'rdbTen
		'
		Me.rdbTen.Enabled = False
		Me.rdbTen.Location = New System.Drawing.Point(200, 104)
		Me.rdbTen.Name = "rdbTen"
		Me.rdbTen.Size = New System.Drawing.Size(80, 16)
		Me.rdbTen.TabIndex = 58
		Me.rdbTen.TabStop = True
		Me.rdbTen.Text = "10k"
		Me.rdbTen.Visible = False
		'
		'lblLoadResis
		'
		Me.lblLoadResis.Location = New System.Drawing.Point(40, 104)
		Me.lblLoadResis.Name = "lblLoadResis"
		Me.lblLoadResis.Size = New System.Drawing.Size(128, 32)
		Me.lblLoadResis.TabIndex = 60
		Me.lblLoadResis.Text = "Select Load Resistance"
		Me.lblLoadResis.Visible = False
		'
		'Label5
		'
		Me.Label5.Location = New System.Drawing.Point(384, 64)
		Me.Label5.Name = "Label5"
		Me.Label5.Size = New System.Drawing.Size(120, 32)
		Me.Label5.TabIndex = 51
		Me.Label5.Text = "Range: "
		'
		'cmbSensUnit
		'
		Me.cmbSensUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbSensUnit.Location = New System.Drawing.Point(184, 24)
		Me.cmbSensUnit.Name = "cmbSensUnit"
		Me.cmbSensUnit.Size = New System.Drawing.Size(128, 21)
		Me.cmbSensUnit.TabIndex = 0
		'
		'Label2
		'
		Me.Label2.Location = New System.Drawing.Point(40, 24)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(136, 24)
		Me.Label2.TabIndex = 49
		Me.Label2.Text = "Sensitivity Unit"
		'
		'lblSensUnit
		'
		Me.lblSensUnit.Location = New System.Drawing.Point(320, 64)
		Me.lblSensUnit.Name = "lblSensUnit"
		Me.lblSensUnit.Size = New System.Drawing.Size(64, 32)
		Me.lblSensUnit.TabIndex = 48
		'
		'txtSensitivity
		'
		Me.txtSensitivity.Location = New System.Drawing.Point(184, 64)
		Me.txtSensitivity.MaxLength = 5
		Me.txtSensitivity.Name = "txtSensitivity"
		Me.txtSensitivity.Size = New System.Drawing.Size(128, 20)
		Me.txtSensitivity.TabIndex = 1
		Me.txtSensitivity.Text = ""
		'
		'Label3
		'
		Me.Label3.Location = New System.Drawing.Point(40, 64)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(136, 24)
		Me.Label3.TabIndex = 46
		Me.Label3.Text = "Enter Sensitivity"
		'
		'cmbSenseForVel
		'
		Me.cmbSenseForVel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbSenseForVel.Location = New System.Drawing.Point(328, 16)
		Me.cmbSenseForVel.Name = "cmbSenseForVel"
		Me.cmbSenseForVel.Size = New System.Drawing.Size(128, 21)
		Me.cmbSenseForVel.TabIndex = 57
		Me.cmbSenseForVel.Visible = False
		'
		'nextBtn
		'
		Me.nextBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.nextBtn.BackColor = System.Drawing.Color.Gainsboro
		Me.nextBtn.Location = New System.Drawing.Point(352, 312)
		Me.nextBtn.Name = "nextBtn"
		Me.nextBtn.TabIndex = 3
		Me.nextBtn.Text = "Next>>"
		'
		'backBtn
		'
		Me.backBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.backBtn.BackColor = System.Drawing.Color.Gainsboro
		Me.backBtn.Location = New System.Drawing.Point(264, 312)
		Me.backBtn.Name = "backBtn"
		Me.backBtn.TabIndex = 2
		Me.backBtn.Text = "<<Back"
		'
		'btnCancel
		'
		Me.btnCancel.BackColor = System.Drawing.Color.Gainsboro
		Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
		Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.btnCancel.Location = New System.Drawing.Point(440, 312)
		Me.btnCancel.Name = "btnCancel"
		Me.btnCancel.Size = New System.Drawing.Size(80, 23)
		Me.btnCancel.TabIndex = 4
		Me.btnCancel.Text = "Cancel"
		'
		'ErrorProvider1
		'
		Me.ErrorProvider1.ContainerControl = Me
		'
		'Label1
		'
		Me.Label1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.Location = New System.Drawing.Point(40, 88)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(456, 32)
		Me.Label1.TabIndex = 56
		Me.Label1.Text = "Please select sensitivity unit and Sensitivity Value of the selected transducer."
		'
		'frmSensitivity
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
		Me.Name = "frmSensitivity"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Sensitivity"
		Me.GroupBox1.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub

End Class
