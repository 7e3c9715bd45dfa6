<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProgress
    Inherits System.Windows.Forms.Form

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

    Friend WithEvents pgbConfig As System.Windows.Forms.ProgressBar
    Friend WithEvents lblStrPg As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblStrPg = New System.Windows.Forms.Label
        Me.pgbConfig = New System.Windows.Forms.ProgressBar
        Me.SuspendLayout()
        '
        'lblStrPg
        '
        Me.lblStrPg.Location = New System.Drawing.Point(16, 24)
        Me.lblStrPg.Name = "lblStrPg"
        Me.lblStrPg.Size = New System.Drawing.Size(304, 24)
        Me.lblStrPg.TabIndex = 0
        '
        'pgbConfig
        '
        Me.pgbConfig.Location = New System.Drawing.Point(16, 64)
        Me.pgbConfig.Name = "pgbConfig"
        Me.pgbConfig.Size = New System.Drawing.Size(304, 23)
        Me.pgbConfig.TabIndex = 1
        '
        'frmProgress
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(368, 110)
        Me.ControlBox = False
        Me.Controls.Add(Me.pgbConfig)
        Me.Controls.Add(Me.lblStrPg)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmProgress"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Please wait..."
        Me.ResumeLayout(False)

    End Sub

End Class
