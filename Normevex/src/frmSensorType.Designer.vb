Partial Public Class frmSensorType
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
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbSensorInp As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents rdbHundred As System.Windows.Forms.RadioButton
    Friend WithEvents rdbTen As System.Windows.Forms.RadioButton
    Friend WithEvents lblLoadResis As System.Windows.Forms.Label
    Protected Friend WithEvents nextBtn As System.Windows.Forms.Button
    Protected Friend WithEvents backBtn As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmSensorType))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.rdbHundred = New System.Windows.Forms.RadioButton
        Me.rdbTen = New System.Windows.Forms.RadioButton
        Me.lblLoadResis = New System.Windows.Forms.Label
        Me.cmbSensorInp = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.nextBtn = New System.Windows.Forms.Button
        Me.backBtn = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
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
        Me.PictureBox1.TabIndex = 40
        Me.PictureBox1.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rdbHundred)
        Me.GroupBox1.Controls.Add(Me.rdbTen)
        Me.GroupBox1.Controls.Add(Me.lblLoadResis)
        Me.GroupBox1.Controls.Add(Me.cmbSensorInp)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(40, 128)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(432, 120)
        Me.GroupBox1.TabIndex = 43
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Select Sensor Input"
        '
        'rdbHundred
        '
        Me.rdbHundred.Enabled = False
        Me.rdbHundred.Location = New System.Drawing.Point(304, 88)
        Me.rdbHundred.Name = "rdbHundred"
        Me.rdbHundred.Size = New System.Drawing.Size(88, 16)
        Me.rdbHundred.TabIndex = 2
        Me.rdbHundred.TabStop = True
        Me.rdbHundred.Text = "100k"
        Me.rdbHundred.Visible = False
        '
        'rdbTen
        '
        Me.rdbTen.Enabled = False
        Me.rdbTen.Location = New System.Drawing.Point(200, 88)
        Me.rdbTen.Name = "rdbTen"
        Me.rdbTen.Size = New System.Drawing.Size(80, 16)
        Me.rdbTen.TabIndex = 1
        Me.rdbTen.TabStop = True
        Me.rdbTen.Text = "10k"
        Me.rdbTen.Visible = False
        '
        'lblLoadResis
        '
        Me.lblLoadResis.Location = New System.Drawing.Point(40, 88)
        Me.lblLoadResis.Name = "lblLoadResis"
        Me.lblLoadResis.Size = New System.Drawing.Size(128, 24)
        Me.lblLoadResis.TabIndex = 45
        Me.lblLoadResis.Text = "Select Load Resistance"
        Me.lblLoadResis.Visible = False
        '
        'cmbSensorInp
        '
        Me.cmbSensorInp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSensorInp.Location = New System.Drawing.Point(192, 40)
        Me.cmbSensorInp.Name = "cmbSensorInp"
        Me.cmbSensorInp.Size = New System.Drawing.Size(168, 21)
        Me.cmbSensorInp.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(40, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(144, 24)
        Me.Label1.TabIndex = 43
        Me.Label1.Text = "Sensor Input Type"
        '
        'nextBtn
        '
        Me.nextBtn.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
        Me.nextBtn.BackColor = System.Drawing.Color.Gainsboro
        Me.nextBtn.Location = New System.Drawing.Point(352, 304)
        Me.nextBtn.Name = "nextBtn"
        Me.nextBtn.TabIndex = 4
        Me.nextBtn.Text = "Next>>"
        '
        'backBtn
        '
        Me.backBtn.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
        Me.backBtn.BackColor = System.Drawing.Color.Gainsboro
        Me.backBtn.Enabled = False
        Me.backBtn.Location = New System.Drawing.Point(264, 304)
        Me.backBtn.Name = "backBtn"
        Me.backBtn.TabIndex = 3
        Me.backBtn.Text = "<<Back"
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.Gainsboro
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCancel.Location = New System.Drawing.Point(440, 304)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 23)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Cancel"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(48, 88)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(416, 32)
        Me.Label2.TabIndex = 50
        Me.Label2.Text = "Selected sensor input type is shown in following list."
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'frmSensorType
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(568, 350)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.nextBtn)
        Me.Controls.Add(Me.backBtn)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSensorType"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Sensor Type Selection"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
