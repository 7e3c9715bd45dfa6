<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmNotes
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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

    Friend WithEvents grpNotes As System.Windows.Forms.GroupBox
    Friend WithEvents txtNote4 As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtNote3 As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtNote2 As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtNote1 As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Protected Friend WithEvents nextBtn As System.Windows.Forms.Button
    Protected Friend WithEvents backBtn As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmNotes))
        Me.grpNotes = New System.Windows.Forms.GroupBox
        Me.txtNote4 = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtNote3 = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtNote2 = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtNote1 = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.nextBtn = New System.Windows.Forms.Button
        Me.backBtn = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.grpNotes.SuspendLayout()
        Me.SuspendLayout()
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
        Me.grpNotes.Location = New System.Drawing.Point(56, 112)
        Me.grpNotes.Name = "grpNotes"
        Me.grpNotes.Size = New System.Drawing.Size(392, 184)
        Me.grpNotes.TabIndex = 43
        Me.grpNotes.TabStop = False
        Me.grpNotes.Text = "User Defined Notes"
        '
        'txtNote4
        '
        Me.txtNote4.Location = New System.Drawing.Point(128, 144)
        Me.txtNote4.MaxLength = 50
        Me.txtNote4.Multiline = True
        Me.txtNote4.Name = "txtNote4"
        Me.txtNote4.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtNote4.Size = New System.Drawing.Size(144, 20)
        Me.txtNote4.TabIndex = 3
        Me.txtNote4.Text = ""
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(8, 144)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(112, 16)
        Me.Label12.TabIndex = 6
        Me.Label12.Text = "Note 4"
        '
        'txtNote3
        '
        Me.txtNote3.Location = New System.Drawing.Point(128, 104)
        Me.txtNote3.MaxLength = 50
        Me.txtNote3.Multiline = True
        Me.txtNote3.Name = "txtNote3"
        Me.txtNote3.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtNote3.Size = New System.Drawing.Size(144, 20)
        Me.txtNote3.TabIndex = 2
        Me.txtNote3.Text = ""
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(8, 104)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(112, 16)
        Me.Label11.TabIndex = 4
        Me.Label11.Text = "Note 3"
        '
        'txtNote2
        '
        Me.txtNote2.Location = New System.Drawing.Point(128, 64)
        Me.txtNote2.MaxLength = 50
        Me.txtNote2.Multiline = True
        Me.txtNote2.Name = "txtNote2"
        Me.txtNote2.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtNote2.Size = New System.Drawing.Size(144, 20)
        Me.txtNote2.TabIndex = 1
        Me.txtNote2.Text = ""
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(8, 64)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(112, 16)
        Me.Label10.TabIndex = 2
        Me.Label10.Text = "Note 2"
        '
        'txtNote1
        '
        Me.txtNote1.Location = New System.Drawing.Point(128, 24)
        Me.txtNote1.MaxLength = 50
        Me.txtNote1.Multiline = True
        Me.txtNote1.Name = "txtNote1"
        Me.txtNote1.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtNote1.Size = New System.Drawing.Size(144, 20)
        Me.txtNote1.TabIndex = 0
        Me.txtNote1.Text = ""
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(8, 24)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(112, 16)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "Note 1"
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
        'nextBtn
        '
        Me.nextBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nextBtn.BackColor = System.Drawing.Color.Gainsboro
        Me.nextBtn.Location = New System.Drawing.Point(368, 312)
        Me.nextBtn.Name = "nextBtn"
        Me.nextBtn.TabIndex = 5
        Me.nextBtn.Text = "Next>>"
        '
        'backBtn
        '
        Me.backBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.backBtn.BackColor = System.Drawing.Color.Gainsboro
        Me.backBtn.Location = New System.Drawing.Point(280, 312)
        Me.backBtn.Name = "backBtn"
        Me.backBtn.TabIndex = 4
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
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Cancel"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(48, 72)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(480, 32)
        Me.Label1.TabIndex = 53
        Me.Label1.Text = "Please enter any user defined information. This could be Tag, point or Machine n" & _
            "umber. These notes will be stored in the switch."
        '
        'frmNotes
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(568, 350)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.nextBtn)
        Me.Controls.Add(Me.backBtn)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.grpNotes)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmNotes"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Notes"
        Me.grpNotes.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
