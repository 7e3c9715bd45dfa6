<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMessage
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

    Friend WithEvents lblTestMessage As System.Windows.Forms.Label
    Friend WithEvents pgbTestMessage As System.Windows.Forms.ProgressBar
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblTestMessage = New System.Windows.Forms.Label
        Me.pgbTestMessage = New System.Windows.Forms.ProgressBar
        Me.SuspendLayout()
        '
        'lblTestMessage
        '
        Me.lblTestMessage.Location = New System.Drawing.Point(16, 15)
        Me.lblTestMessage.Name = "lblTestMessage"
        Me.lblTestMessage.Size = New System.Drawing.Size(264, 24)
        Me.lblTestMessage.TabIndex = 1
        Me.lblTestMessage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pgbTestMessage
        '
        Me.pgbTestMessage.Location = New System.Drawing.Point(8, 48)
        Me.pgbTestMessage.Name = "pgbTestMessage"
        Me.pgbTestMessage.Size = New System.Drawing.Size(296, 23)
        Me.pgbTestMessage.TabIndex = 2
        Me.pgbTestMessage.Visible = False
        '
        'frmMessage
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(339, 97)
        Me.ControlBox = False
        Me.Controls.Add(Me.pgbTestMessage)
        Me.Controls.Add(Me.lblTestMessage)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMessage"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Please wait..."
        Me.ResumeLayout(False)

    End Sub

End Class
