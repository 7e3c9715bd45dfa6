Partial Class frmRMS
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
    Friend WithEvents lblRMS As System.Windows.Forms.Label
    Friend WithEvents rdbRMS As System.Windows.Forms.RadioButton
    Friend WithEvents rdbPeak As System.Windows.Forms.RadioButton
    Protected Friend WithEvents nextBtn As System.Windows.Forms.Button
    Protected Friend WithEvents backBtn As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmRMS))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.lblRMS = New System.Windows.Forms.Label
        Me.rdbRMS = New System.Windows.Forms.RadioButton
        Me.rdbPeak = New System.Windows.Forms.RadioButton
        Me.nextBtn = New System.Windows.Forms.Button
        Me.backBtn = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(568, 56)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 44
        Me.PictureBox1.TabStop = False
        '
        'lblRMS
        '
        Me.lblRMS.Location = New System.Drawing.Point(64, 152)
        Me.lblRMS.Name = "lblRMS"
        Me.lblRMS.Size = New System.Drawing.Size(136, 32)
        Me.lblRMS.TabIndex = 47
        Me.lblRMS.Text = "RMS / True Peak Measurement Mode"
        '
        'rdbRMS
        '
        Me.rdbRMS.Location = New System.Drawing.Point(216, 160)
        Me.rdbRMS.Name = "rdbRMS"
        Me.rdbRMS.Size = New System.Drawing.Size(56, 16)
        Me.rdbRMS.TabIndex = 0
        Me.rdbRMS.TabStop = True
        Me.rdbRMS.Text = "RMS"
        '
        'rdbPeak
        '
        Me.rdbPeak.Location = New System.Drawing.Point(296, 160)
        Me.rdbPeak.Name = "rdbPeak"
        Me.rdbPeak.Size = New System.Drawing.Size(104, 16)
        Me.rdbPeak.TabIndex = 1
        Me.rdbPeak.TabStop = True
        Me.rdbPeak.Text = "True Peak"
        '
        'nextBtn
        '
        Me.nextBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nextBtn.BackColor = System.Drawing.Color.Gainsboro
        Me.nextBtn.Location = New System.Drawing.Point(360, 296)
        Me.nextBtn.Name = "nextBtn"
        Me.nextBtn.TabIndex = 3
        Me.nextBtn.Text = "Next>>"
        '
        'backBtn
        '
        Me.backBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.backBtn.BackColor = System.Drawing.Color.Gainsboro
        Me.backBtn.Location = New System.Drawing.Point(272, 296)
        Me.backBtn.Name = "backBtn"
        Me.backBtn.TabIndex = 2
        Me.backBtn.Text = "<<Back"
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.Gainsboro
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCancel.Location = New System.Drawing.Point(448, 296)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 23)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(24, 72)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(528, 40)
        Me.Label1.TabIndex = 63
        Me.Label1.Text = "This helps to select the method for measuring the overall vibration level. This i" & _
        "s measure of AC signal component."
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'frmRMS
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(568, 350)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.nextBtn)
        Me.Controls.Add(Me.backBtn)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.lblRMS)
        Me.Controls.Add(Me.rdbRMS)
        Me.Controls.Add(Me.rdbPeak)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRMS"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Measurement Mode"
        Me.ResumeLayout(False)

    End Sub

End Class
