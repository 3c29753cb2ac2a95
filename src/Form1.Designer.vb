<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Friend Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.onBtn = New System.Windows.Forms.RadioButton()
        Me.offBtn = New System.Windows.Forms.RadioButton()
        Me.tabs = New System.Windows.Forms.TabControl()
        Me.mainTab = New System.Windows.Forms.TabPage()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.strictBox = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.pb2 = New System.Windows.Forms.PictureBox()
        Me.pb1 = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.acceptsTab = New System.Windows.Forms.TabPage()
        Me.resetBtn = New System.Windows.Forms.Button()
        Me.selectallBtn = New System.Windows.Forms.Button()
        Me.removeBtn = New System.Windows.Forms.Button()
        Me.AcceptListView = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader()
        Me.denyTab = New System.Windows.Forms.TabPage()
        Me.clearlogBtn = New System.Windows.Forms.Button()
        Me.denylistView = New System.Windows.Forms.ListView()
        Me.prodenied = New System.Windows.Forms.ColumnHeader()
        Me.settingsTab = New System.Windows.Forms.TabPage()
        Me.emailBox = New System.Windows.Forms.CheckBox()
        Me.browseBox = New System.Windows.Forms.CheckBox()
        Me.LaunchBox = New System.Windows.Forms.CheckBox()
        Me.startminBox = New System.Windows.Forms.CheckBox()
        Me.soundBox = New System.Windows.Forms.CheckBox()
        Me.startwBox = New System.Windows.Forms.CheckBox()
        Me.aboutTab = New System.Windows.Forms.TabPage()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.passvar = New System.Windows.Forms.Label()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.okBtn = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.OnToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.OffToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.StrictRulesOnOffToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConfigureToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DenyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.exititem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.exitBtn = New System.Windows.Forms.Button()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.tabs.SuspendLayout()
        Me.mainTab.SuspendLayout()
        CType(Me.pb2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.acceptsTab.SuspendLayout()
        Me.denyTab.SuspendLayout()
        Me.settingsTab.SuspendLayout()
        Me.aboutTab.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'onBtn
        '
        Me.onBtn.AutoSize = True
        Me.onBtn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.onBtn.Location = New System.Drawing.Point(65, 108)
        Me.onBtn.Name = "onBtn"
        Me.onBtn.Size = New System.Drawing.Size(131, 17)
        Me.onBtn.TabIndex = 0
        Me.onBtn.Text = "On (recommended)"
        Me.ToolTip1.SetToolTip(Me.onBtn, "Turns on Application Firewall.")
        Me.onBtn.UseVisualStyleBackColor = True
        '
        'offBtn
        '
        Me.offBtn.AutoSize = True
        Me.offBtn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.offBtn.Location = New System.Drawing.Point(65, 263)
        Me.offBtn.Name = "offBtn"
        Me.offBtn.Size = New System.Drawing.Size(154, 17)
        Me.offBtn.TabIndex = 1
        Me.offBtn.Text = "Off (not recommended)"
        Me.ToolTip1.SetToolTip(Me.offBtn, "Turns off Application Firewall")
        Me.offBtn.UseVisualStyleBackColor = True
        '
        'tabs
        '
        Me.tabs.Controls.Add(Me.mainTab)
        Me.tabs.Controls.Add(Me.acceptsTab)
        Me.tabs.Controls.Add(Me.denyTab)
        Me.tabs.Controls.Add(Me.settingsTab)
        Me.tabs.Controls.Add(Me.aboutTab)
        Me.tabs.Location = New System.Drawing.Point(7, 8)
        Me.tabs.Name = "tabs"
        Me.tabs.SelectedIndex = 0
        Me.tabs.Size = New System.Drawing.Size(415, 399)
        Me.tabs.TabIndex = 2
        '
        'mainTab
        '
        Me.mainTab.Controls.Add(Me.Label5)
        Me.mainTab.Controls.Add(Me.Label4)
        Me.mainTab.Controls.Add(Me.strictBox)
        Me.mainTab.Controls.Add(Me.Label3)
        Me.mainTab.Controls.Add(Me.Label2)
        Me.mainTab.Controls.Add(Me.pb2)
        Me.mainTab.Controls.Add(Me.pb1)
        Me.mainTab.Controls.Add(Me.Label1)
        Me.mainTab.Controls.Add(Me.onBtn)
        Me.mainTab.Controls.Add(Me.offBtn)
        Me.mainTab.Controls.Add(Me.PictureBox1)
        Me.mainTab.Location = New System.Drawing.Point(4, 22)
        Me.mainTab.Name = "mainTab"
        Me.mainTab.Padding = New System.Windows.Forms.Padding(3)
        Me.mainTab.Size = New System.Drawing.Size(407, 373)
        Me.mainTab.TabIndex = 0
        Me.mainTab.Text = "Main"
        Me.mainTab.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(289, 352)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(40, 13)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "ver 1.5"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(84, 201)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(314, 39)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Only applications that you previously had chosen to " & vbCrLf & "be allowed to run will run, any new applications" & vbCrLf & "or processes will automatically be killed. (Systray notification Only)" & vbCrLf
        '
        'strictBox
        '
        Me.strictBox.AutoSize = True
        Me.strictBox.Location = New System.Drawing.Point(87, 181)
        Me.strictBox.Name = "strictBox"
        Me.strictBox.Size = New System.Drawing.Size(109, 17)
        Me.strictBox.TabIndex = 7
        Me.strictBox.Text = "Apply Strict Rules"
        Me.ToolTip1.SetToolTip(Me.strictBox, "Applies Strict Rules.")
        Me.strictBox.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(84, 287)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(284, 34)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Avoid using this setting.  Turning off Application Firewall may result in your computer becoming compromised." & vbCrLf
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(81, 132)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(283, 39)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "This setting blocks any software from trying to launch itself " & vbCrLf & "without your permission.  This dissallows viruses, malware, " & vbCrLf & "and spyware. (Prompt with choice.)" & vbCrLf
        '
        'pb2
        '
        Me.pb2.Location = New System.Drawing.Point(19, 255)
        Me.pb2.Name = "pb2"
        Me.pb2.Size = New System.Drawing.Size(32, 32)
        Me.pb2.TabIndex = 4
        Me.pb2.TabStop = False
        Me.pb2.Visible = False
        '
        'pb1
        '
        Me.pb1.Location = New System.Drawing.Point(19, 100)
        Me.pb1.Name = "pb1"
        Me.pb1.Size = New System.Drawing.Size(32, 32)
        Me.pb1.TabIndex = 3
        Me.pb1.TabStop = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(16, 55)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(373, 40)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Application Firewall helps protect your computer by not allowing malicious" & vbCrLf & "software to be run without your prior knowledge or understanding." & vbCrLf
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(8, 21)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(381, 30)
        Me.PictureBox1.TabIndex = 13
        Me.PictureBox1.TabStop = False
        '
        'acceptsTab
        '
        Me.acceptsTab.Controls.Add(Me.resetBtn)
        Me.acceptsTab.Controls.Add(Me.selectallBtn)
        Me.acceptsTab.Controls.Add(Me.removeBtn)
        Me.acceptsTab.Controls.Add(Me.AcceptListView)
        Me.acceptsTab.Location = New System.Drawing.Point(4, 22)
        Me.acceptsTab.Name = "acceptsTab"
        Me.acceptsTab.Padding = New System.Windows.Forms.Padding(3)
        Me.acceptsTab.Size = New System.Drawing.Size(407, 373)
        Me.acceptsTab.TabIndex = 1
        Me.acceptsTab.Text = "Accepts List"
        Me.acceptsTab.UseVisualStyleBackColor = True
        '
        'resetBtn
        '
        Me.resetBtn.Location = New System.Drawing.Point(6, 344)
        Me.resetBtn.Name = "resetBtn"
        Me.resetBtn.Size = New System.Drawing.Size(75, 23)
        Me.resetBtn.TabIndex = 3
        Me.resetBtn.Text = "Reset"
        Me.resetBtn.UseVisualStyleBackColor = True
        '
        'selectallBtn
        '
        Me.selectallBtn.Location = New System.Drawing.Point(245, 344)
        Me.selectallBtn.Name = "selectallBtn"
        Me.selectallBtn.Size = New System.Drawing.Size(75, 23)
        Me.selectallBtn.TabIndex = 2
        Me.selectallBtn.Text = "Select All"
        Me.selectallBtn.UseVisualStyleBackColor = True
        '
        'removeBtn
        '
        Me.removeBtn.Location = New System.Drawing.Point(326, 344)
        Me.removeBtn.Name = "removeBtn"
        Me.removeBtn.Size = New System.Drawing.Size(75, 23)
        Me.removeBtn.TabIndex = 1
        Me.removeBtn.Text = "Remove"
        Me.removeBtn.UseVisualStyleBackColor = True
        '
        'AcceptListView
        '
        Me.AcceptListView.AllowColumnReorder = True
        Me.AcceptListView.CheckBoxes = True
        Me.AcceptListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3})
        Me.AcceptListView.FullRowSelect = True
        Me.AcceptListView.Location = New System.Drawing.Point(6, 6)
        Me.AcceptListView.Name = "AcceptListView"
        Me.AcceptListView.Size = New System.Drawing.Size(395, 332)
        Me.AcceptListView.TabIndex = 0
        Me.AcceptListView.UseCompatibleStateImageBehavior = False
        Me.AcceptListView.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "ProcessName"
        Me.ColumnHeader1.Width = 125
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "ApplicationName"
        Me.ColumnHeader2.Width = 145
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Path"
        Me.ColumnHeader3.Width = 350
        '
        'denyTab
        '
        Me.denyTab.Controls.Add(Me.clearlogBtn)
        Me.denyTab.Controls.Add(Me.denylistView)
        Me.denyTab.Location = New System.Drawing.Point(4, 22)
        Me.denyTab.Name = "denyTab"
        Me.denyTab.Padding = New System.Windows.Forms.Padding(3)
        Me.denyTab.Size = New System.Drawing.Size(407, 373)
        Me.denyTab.TabIndex = 2
        Me.denyTab.Text = "Deny Log"
        Me.denyTab.UseVisualStyleBackColor = True
        '
        'clearlogBtn
        '
        Me.clearlogBtn.Location = New System.Drawing.Point(326, 344)
        Me.clearlogBtn.Name = "clearlogBtn"
        Me.clearlogBtn.Size = New System.Drawing.Size(75, 23)
        Me.clearlogBtn.TabIndex = 1
        Me.clearlogBtn.Text = "Clear All"
        Me.clearlogBtn.UseVisualStyleBackColor = True
        '
        'denylistView
        '
        Me.denylistView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.prodenied})
        Me.denylistView.Location = New System.Drawing.Point(6, 6)
        Me.denylistView.Name = "denylistView"
        Me.denylistView.Size = New System.Drawing.Size(395, 332)
        Me.denylistView.TabIndex = 0
        Me.denylistView.UseCompatibleStateImageBehavior = False
        Me.denylistView.View = System.Windows.Forms.View.Details
        '
        'prodenied
        '
        Me.prodenied.Text = "Processes denied to run log."
        Me.prodenied.Width = 380
        '
        'settingsTab
        '
        Me.settingsTab.Controls.Add(Me.emailBox)
        Me.settingsTab.Controls.Add(Me.browseBox)
        Me.settingsTab.Controls.Add(Me.LaunchBox)
        Me.settingsTab.Controls.Add(Me.startminBox)
        Me.settingsTab.Controls.Add(Me.soundBox)
        Me.settingsTab.Controls.Add(Me.startwBox)
        Me.settingsTab.Location = New System.Drawing.Point(4, 22)
        Me.settingsTab.Name = "settingsTab"
        Me.settingsTab.Padding = New System.Windows.Forms.Padding(3)
        Me.settingsTab.Size = New System.Drawing.Size(407, 373)
        Me.settingsTab.TabIndex = 4
        Me.settingsTab.Text = "Settings"
        Me.settingsTab.UseVisualStyleBackColor = True
        '
        'emailBox
        '
        Me.emailBox.AutoSize = True
        Me.emailBox.Location = New System.Drawing.Point(39, 156)
        Me.emailBox.Name = "emailBox"
        Me.emailBox.Size = New System.Drawing.Size(354, 17)
        Me.emailBox.TabIndex = 21
        Me.emailBox.Text = "Automatically enter strict mode while checking email. (Recommended)"
        Me.emailBox.UseVisualStyleBackColor = True
        '
        'browseBox
        '
        Me.browseBox.AutoSize = True
        Me.browseBox.Location = New System.Drawing.Point(39, 132)
        Me.browseBox.Name = "browseBox"
        Me.browseBox.Size = New System.Drawing.Size(325, 17)
        Me.browseBox.TabIndex = 20
        Me.browseBox.Text = "Automatically enter strict mode while browsing. (Recommended)" & vbCrLf
        Me.browseBox.UseVisualStyleBackColor = True
        '
        'LaunchBox
        '
        Me.LaunchBox.AutoSize = True
        Me.LaunchBox.Location = New System.Drawing.Point(39, 108)
        Me.LaunchBox.Name = "LaunchBox"
        Me.LaunchBox.Size = New System.Drawing.Size(268, 17)
        Me.LaunchBox.TabIndex = 19
        Me.LaunchBox.Text = "Attempt to relaunch processes added to accept list."
        Me.ToolTip1.SetToolTip(Me.LaunchBox, "Check this to have processes that are added to the accept list automatically relaunched.")
        Me.LaunchBox.UseVisualStyleBackColor = True
        '
        'startminBox
        '
        Me.startminBox.AutoSize = True
        Me.startminBox.Location = New System.Drawing.Point(39, 84)
        Me.startminBox.Name = "startminBox"
        Me.startminBox.Size = New System.Drawing.Size(109, 17)
        Me.startminBox.TabIndex = 18
        Me.startminBox.Text = "Minimize on Start."
        Me.startminBox.UseVisualStyleBackColor = True
        '
        'soundBox
        '
        Me.soundBox.AutoSize = True
        Me.soundBox.Location = New System.Drawing.Point(39, 38)
        Me.soundBox.Name = "soundBox"
        Me.soundBox.Size = New System.Drawing.Size(127, 17)
        Me.soundBox.TabIndex = 17
        Me.soundBox.Text = "Disable Alert Sounds."
        Me.soundBox.UseVisualStyleBackColor = True
        '
        'startwBox
        '
        Me.startwBox.AutoSize = True
        Me.startwBox.Location = New System.Drawing.Point(39, 61)
        Me.startwBox.Name = "startwBox"
        Me.startwBox.Size = New System.Drawing.Size(120, 17)
        Me.startwBox.TabIndex = 16
        Me.startwBox.Text = "Start with Windows."
        Me.startwBox.UseVisualStyleBackColor = True
        '
        'aboutTab
        '
        Me.aboutTab.Controls.Add(Me.Label6)
        Me.aboutTab.Controls.Add(Me.passvar)
        Me.aboutTab.Controls.Add(Me.LinkLabel1)
        Me.aboutTab.Location = New System.Drawing.Point(4, 22)
        Me.aboutTab.Name = "aboutTab"
        Me.aboutTab.Padding = New System.Windows.Forms.Padding(3)
        Me.aboutTab.Size = New System.Drawing.Size(407, 373)
        Me.aboutTab.TabIndex = 3
        Me.aboutTab.Text = "About"
        Me.aboutTab.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(103, 171)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(207, 13)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "Intrusion Detection Software for Everyone." & vbCrLf
        '
        'passvar
        '
        Me.passvar.AutoSize = True
        Me.passvar.Location = New System.Drawing.Point(43, 232)
        Me.passvar.Name = "passvar"
        Me.passvar.Size = New System.Drawing.Size(0, 13)
        Me.passvar.TabIndex = 1
        Me.passvar.Visible = False
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Location = New System.Drawing.Point(152, 113)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(101, 13)
        Me.LinkLabel1.TabIndex = 0
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "www.renravio.net"
        '
        'okBtn
        '
        Me.okBtn.Location = New System.Drawing.Point(179, 412)
        Me.okBtn.Name = "okBtn"
        Me.okBtn.Size = New System.Drawing.Size(75, 23)
        Me.okBtn.TabIndex = 3
        Me.okBtn.Text = "OK" & vbCrLf
        Me.okBtn.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(260, 412)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 4
        Me.Button2.Text = "Cancel"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.BalloonTipIcon = System.Windows.Forms.ToolTipIcon.Warning
        Me.NotifyIcon1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "Application Firewall"
        Me.NotifyIcon1.Visible = True
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OnToolStripMenuItem1, Me.OffToolStripMenuItem1, Me.StrictRulesOnOffToolStripMenuItem1, Me.ConfigureToolStripMenuItem, Me.exititem})
        Me.ContextMenuStrip1.Name = "Menu"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(177, 136)
        '
        'OnToolStripMenuItem1
        '
        Me.OnToolStripMenuItem1.Name = "OnToolStripMenuItem1"
        Me.OnToolStripMenuItem1.Size = New System.Drawing.Size(176, 22)
        Me.OnToolStripMenuItem1.Text = "On"
        '
        'OffToolStripMenuItem1
        '
        Me.OffToolStripMenuItem1.Name = "OffToolStripMenuItem1"
        Me.OffToolStripMenuItem1.Size = New System.Drawing.Size(176, 22)
        Me.OffToolStripMenuItem1.Text = "Off"
        '
        'StrictRulesOnOffToolStripMenuItem1
        '
        Me.StrictRulesOnOffToolStripMenuItem1.Name = "StrictRulesOnOffToolStripMenuItem1"
        Me.StrictRulesOnOffToolStripMenuItem1.Size = New System.Drawing.Size(176, 22)
        Me.StrictRulesOnOffToolStripMenuItem1.Text = "Strict Rules On/Off"
        '
        'ConfigureToolStripMenuItem
        '
        Me.ConfigureToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddToolStripMenuItem, Me.DenyToolStripMenuItem, Me.SettingsToolStripMenuItem})
        Me.ConfigureToolStripMenuItem.Name = "ConfigureToolStripMenuItem"
        Me.ConfigureToolStripMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.ConfigureToolStripMenuItem.Text = "View"
        '
        'AddToolStripMenuItem
        '
        Me.AddToolStripMenuItem.Name = "AddToolStripMenuItem"
        Me.AddToolStripMenuItem.Size = New System.Drawing.Size(137, 22)
        Me.AddToolStripMenuItem.Text = "Accept List"
        '
        'DenyToolStripMenuItem
        '
        Me.DenyToolStripMenuItem.Name = "DenyToolStripMenuItem"
        Me.DenyToolStripMenuItem.Size = New System.Drawing.Size(137, 22)
        Me.DenyToolStripMenuItem.Text = "Deny Log"
        '
        'SettingsToolStripMenuItem
        '
        Me.SettingsToolStripMenuItem.Name = "SettingsToolStripMenuItem"
        Me.SettingsToolStripMenuItem.Size = New System.Drawing.Size(137, 22)
        Me.SettingsToolStripMenuItem.Text = "Settings"
        '
        'exititem
        '
        Me.exititem.Name = "exititem"
        Me.exititem.Size = New System.Drawing.Size(176, 22)
        Me.exititem.Text = "Exit"
        '
        'exitBtn
        '
        Me.exitBtn.Location = New System.Drawing.Point(341, 412)
        Me.exitBtn.Name = "exitBtn"
        Me.exitBtn.Size = New System.Drawing.Size(75, 23)
        Me.exitBtn.TabIndex = 5
        Me.exitBtn.Text = "Exit"
        Me.exitBtn.UseVisualStyleBackColor = True
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "Checkmark.ico")
        Me.ImageList1.Images.SetKeyName(1, "ApplicationFirewallNewLaunching.ico")
        Me.ImageList1.Images.SetKeyName(2, "ApplicationFirewallNew.ico")
        Me.ImageList1.Images.SetKeyName(3, "ApplicationFirewallNew.ico")
        Me.ImageList1.Images.SetKeyName(4, "ApplicationFirewallNewLaunching.ico")
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ClientSize = New System.Drawing.Size(427, 447)
        Me.Controls.Add(Me.exitBtn)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.okBtn)
        Me.Controls.Add(Me.tabs)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Application Firewall "
        Me.tabs.ResumeLayout(False)
        Me.mainTab.ResumeLayout(False)
        Me.mainTab.PerformLayout()
        CType(Me.pb2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.acceptsTab.ResumeLayout(False)
        Me.denyTab.ResumeLayout(False)
        Me.settingsTab.ResumeLayout(False)
        Me.settingsTab.PerformLayout()
        Me.aboutTab.ResumeLayout(False)
        Me.aboutTab.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents onBtn As System.Windows.Forms.RadioButton
    Friend WithEvents offBtn As System.Windows.Forms.RadioButton
    Friend WithEvents tabs As System.Windows.Forms.TabControl
    Friend WithEvents mainTab As System.Windows.Forms.TabPage
    Friend WithEvents acceptsTab As System.Windows.Forms.TabPage
    Friend WithEvents denyTab As System.Windows.Forms.TabPage
    Friend WithEvents aboutTab As System.Windows.Forms.TabPage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents okBtn As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents pb2 As System.Windows.Forms.PictureBox
    Friend WithEvents pb1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents exititem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConfigureToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DenyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents strictBox As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents AcceptListView As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents removeBtn As System.Windows.Forms.Button
    Friend WithEvents selectallBtn As System.Windows.Forms.Button
    Friend WithEvents exitBtn As System.Windows.Forms.Button
    Friend WithEvents resetBtn As System.Windows.Forms.Button
    Friend WithEvents denylistView As System.Windows.Forms.ListView
    Friend WithEvents clearlogBtn As System.Windows.Forms.Button
    Friend WithEvents prodenied As System.Windows.Forms.ColumnHeader
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents settingsTab As System.Windows.Forms.TabPage
    Friend WithEvents soundBox As System.Windows.Forms.CheckBox
    Friend WithEvents startwBox As System.Windows.Forms.CheckBox
    Friend WithEvents startminBox As System.Windows.Forms.CheckBox
    Friend WithEvents LaunchBox As System.Windows.Forms.CheckBox
    Friend WithEvents browseBox As System.Windows.Forms.CheckBox
    Friend WithEvents passvar As System.Windows.Forms.Label
    Friend WithEvents OnToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OffToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StrictRulesOnOffToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents SettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents emailBox As System.Windows.Forms.CheckBox
End Class
