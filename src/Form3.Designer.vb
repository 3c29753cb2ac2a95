<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form3
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.idLabel = New System.Windows.Forms.Label()
        Me.varpass = New System.Windows.Forms.Label()
        Me.windowLabel = New System.Windows.Forms.Label()
        Me.allowBtn = New System.Windows.Forms.Button()
        Me.denyBtn = New System.Windows.Forms.Button()
        Me.searchBtn = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(320, 30)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "A program that is not in your Accepts List is trying to run." & vbCrLf & "Allow it to run?"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(12, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Process ID:"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(12, 70)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Process:"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(12, 92)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Window:"
        '
        'idLabel
        '
        Me.idLabel.Location = New System.Drawing.Point(98, 48)
        Me.idLabel.Name = "idLabel"
        Me.idLabel.Size = New System.Drawing.Size(234, 13)
        Me.idLabel.TabIndex = 4
        '
        'varpass
        '
        Me.varpass.Location = New System.Drawing.Point(98, 70)
        Me.varpass.Name = "varpass"
        Me.varpass.Size = New System.Drawing.Size(234, 13)
        Me.varpass.TabIndex = 5
        '
        'windowLabel
        '
        Me.windowLabel.Location = New System.Drawing.Point(98, 92)
        Me.windowLabel.Name = "windowLabel"
        Me.windowLabel.Size = New System.Drawing.Size(234, 13)
        Me.windowLabel.TabIndex = 6
        '
        'allowBtn
        '
        Me.allowBtn.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.allowBtn.Location = New System.Drawing.Point(95, 120)
        Me.allowBtn.Name = "allowBtn"
        Me.allowBtn.Size = New System.Drawing.Size(75, 23)
        Me.allowBtn.TabIndex = 7
        Me.allowBtn.Text = "Allow"
        '
        'denyBtn
        '
        Me.denyBtn.DialogResult = System.Windows.Forms.DialogResult.No
        Me.denyBtn.Location = New System.Drawing.Point(176, 120)
        Me.denyBtn.Name = "denyBtn"
        Me.denyBtn.Size = New System.Drawing.Size(75, 23)
        Me.denyBtn.TabIndex = 8
        Me.denyBtn.Text = "Deny"
        '
        'searchBtn
        '
        Me.searchBtn.Location = New System.Drawing.Point(257, 120)
        Me.searchBtn.Name = "searchBtn"
        Me.searchBtn.Size = New System.Drawing.Size(75, 23)
        Me.searchBtn.TabIndex = 9
        Me.searchBtn.Text = "Search"
        '
        'Form3
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.denyBtn
        Me.ClientSize = New System.Drawing.Size(344, 155)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.idLabel)
        Me.Controls.Add(Me.varpass)
        Me.Controls.Add(Me.windowLabel)
        Me.Controls.Add(Me.allowBtn)
        Me.Controls.Add(Me.denyBtn)
        Me.Controls.Add(Me.searchBtn)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form3"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Application Firewall Warning!"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents idLabel As System.Windows.Forms.Label
    Friend WithEvents varpass As System.Windows.Forms.Label
    Friend WithEvents windowLabel As System.Windows.Forms.Label
    Friend WithEvents allowBtn As System.Windows.Forms.Button
    Friend WithEvents denyBtn As System.Windows.Forms.Button
    Friend WithEvents searchBtn As System.Windows.Forms.Button
End Class
