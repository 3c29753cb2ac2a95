<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form2
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'Form2
        '
        Me.ClientSize = New System.Drawing.Size(284, 262)
        Me.Name = "Form2"
        Me.ShowInTaskbar = False
        Me.Text = "Application Firewall"
        Me.ResumeLayout(False)

    End Sub
End Class
