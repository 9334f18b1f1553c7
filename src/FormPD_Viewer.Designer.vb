Partial Class FormPD_Viewer
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormPD_Viewer))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.MenuToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutOBVOBEXToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CloseOBVOBEXToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProjectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProjectInfoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveCurrentViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveCurrentViewToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProjectMonitorUsersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ColorSchemeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LightToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DarkToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChangeColorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProgressingActivitiesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PendingActivitiesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CompletedActivitiesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DelayedActivitiesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.SiteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZonesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.BackgroundToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.PenWidthToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PixelDefaultToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PixelsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PixelsToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.ActivitiesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ControlsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.PB = New System.Windows.Forms.PictureBox()
        Me.CC_Settings = New System.Windows.Forms.ContainerControl()
        Me.GroupBoxActivities = New System.Windows.Forms.GroupBox()
        Me.SplitC = New System.Windows.Forms.SplitContainer()
        Me.PBActs = New System.Windows.Forms.PictureBox()
        Me.SplitCBars = New System.Windows.Forms.SplitContainer()
        Me.PBBarsLeft = New System.Windows.Forms.PictureBox()
        Me.PBBarsRight = New System.Windows.Forms.PictureBox()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.TimerFlash = New System.Windows.Forms.Timer(Me.components)
        Me.CheckBoxBoundary = New System.Windows.Forms.CheckBox()
        Me.CheckBoxBackground = New System.Windows.Forms.CheckBox()
        Me.GroupBoxShowActivities = New System.Windows.Forms.GroupBox()
        Me.ColorProgressing = New System.Windows.Forms.Label()
        Me.ColorPending = New System.Windows.Forms.Label()
        Me.CheckShowProgressing = New System.Windows.Forms.CheckBox()
        Me.ColorCompleted = New System.Windows.Forms.Label()
        Me.CheckShowDelayed = New System.Windows.Forms.CheckBox()
        Me.ColorDelayed = New System.Windows.Forms.Label()
        Me.CheckShowPending = New System.Windows.Forms.CheckBox()
        Me.CheckShowCompleted = New System.Windows.Forms.CheckBox()
        Me.CheckFlashProgressing = New System.Windows.Forms.CheckBox()
        Me.CC_Side = New System.Windows.Forms.ContainerControl()
        Me.PictureBoxLogo = New System.Windows.Forms.PictureBox()
        Me.GroupBoxDate = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ListBox_Ahead = New System.Windows.Forms.ListBox()
        Me.ListBox_Done = New System.Windows.Forms.ListBox()
        Me.TrackBarDate = New System.Windows.Forms.TrackBar()
        Me.GroupBoxShow = New System.Windows.Forms.GroupBox()
        Me.ColorZones = New System.Windows.Forms.Label()
        Me.ColorSite = New System.Windows.Forms.Label()
        Me.ColorBackground = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBoxView = New System.Windows.Forms.GroupBox()
        Me.RadioButtonDD = New System.Windows.Forms.RadioButton()
        Me.LB_DD = New System.Windows.Forms.ListBox()
        Me.LB_Planned = New System.Windows.Forms.ListBox()
        Me.LB_Actual = New System.Windows.Forms.ListBox()
        Me.LB_Target = New System.Windows.Forms.ListBox()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.RadioButtonActual = New System.Windows.Forms.RadioButton()
        Me.RadioButtonPlanning = New System.Windows.Forms.RadioButton()
        Me.RadioButtonTarget = New System.Windows.Forms.RadioButton()
        Me.ContextMenuGraphics = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ZoomToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FindActivityToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZoomWindowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClearSelectionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TimerMouse = New System.Windows.Forms.Timer(Me.components)
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripButton6 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton7 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripLabel3 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripButton8 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabelViewDate = New System.Windows.Forms.ToolStripLabel()
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.MenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        CType(Me.PB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CC_Settings.SuspendLayout()
        Me.GroupBoxActivities.SuspendLayout()
        Me.SplitC.Panel1.SuspendLayout()
        Me.SplitC.Panel2.SuspendLayout()
        Me.SplitC.SuspendLayout()
        CType(Me.PBActs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitCBars.Panel1.SuspendLayout()
        Me.SplitCBars.Panel2.SuspendLayout()
        Me.SplitCBars.SuspendLayout()
        CType(Me.PBBarsLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PBBarsRight, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxShowActivities.SuspendLayout()
        Me.CC_Side.SuspendLayout()
        CType(Me.PictureBoxLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxDate.SuspendLayout()
        CType(Me.TrackBarDate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxShow.SuspendLayout()
        Me.GroupBoxView.SuspendLayout()
        Me.ContextMenuGraphics.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuToolStripMenuItem, Me.ProjectToolStripMenuItem, Me.SettingsToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(863, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'MenuToolStripMenuItem
        '
        Me.MenuToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutOBVOBEXToolStripMenuItem, Me.HelpToolStripMenuItem, Me.CloseOBVOBEXToolStripMenuItem})
        Me.MenuToolStripMenuItem.Name = "MenuToolStripMenuItem"
        Me.MenuToolStripMenuItem.Size = New System.Drawing.Size(39, 20)
        Me.MenuToolStripMenuItem.Text = "OBVOBEX"
        '
        'AboutOBVOBEXToolStripMenuItem
        '
        Me.AboutOBVOBEXToolStripMenuItem.Name = "AboutOBVOBEXToolStripMenuItem"
        Me.AboutOBVOBEXToolStripMenuItem.Size = New System.Drawing.Size(138, 22)
        Me.AboutOBVOBEXToolStripMenuItem.Text = "About OBVOBEX..."
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(138, 22)
        Me.HelpToolStripMenuItem.Text = "Help..."
        '
        'CloseOBVOBEXToolStripMenuItem
        '
        Me.CloseOBVOBEXToolStripMenuItem.Name = "CloseOBVOBEXToolStripMenuItem"
        Me.CloseOBVOBEXToolStripMenuItem.Size = New System.Drawing.Size(138, 22)
        Me.CloseOBVOBEXToolStripMenuItem.Text = "Close OBVOBEX"
        '
        'ProjectToolStripMenuItem
        '
        Me.ProjectToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ProjectInfoToolStripMenuItem, Me.SaveCurrentViewToolStripMenuItem, Me.PrintToolStripMenuItem, Me.SaveCurrentViewToolStripMenuItem1, Me.ProjectMonitorUsersToolStripMenuItem})
        Me.ProjectToolStripMenuItem.Name = "ProjectToolStripMenuItem"
        Me.ProjectToolStripMenuItem.Size = New System.Drawing.Size(53, 20)
        Me.ProjectToolStripMenuItem.Text = "Project"
        '
        'ProjectInfoToolStripMenuItem
        '
        Me.ProjectInfoToolStripMenuItem.Name = "ProjectInfoToolStripMenuItem"
        Me.ProjectInfoToolStripMenuItem.Size = New System.Drawing.Size(189, 22)
        Me.ProjectInfoToolStripMenuItem.Text = "Project Info..."
        '
        'SaveCurrentViewToolStripMenuItem
        '
        Me.SaveCurrentViewToolStripMenuItem.Name = "SaveCurrentViewToolStripMenuItem"
        Me.SaveCurrentViewToolStripMenuItem.Size = New System.Drawing.Size(189, 22)
        Me.SaveCurrentViewToolStripMenuItem.Text = "Print Settings..."
        '
        'PrintToolStripMenuItem
        '
        Me.PrintToolStripMenuItem.Name = "PrintToolStripMenuItem"
        Me.PrintToolStripMenuItem.Size = New System.Drawing.Size(189, 22)
        Me.PrintToolStripMenuItem.Text = "Print..."
        '
        'SaveCurrentViewToolStripMenuItem1
        '
        Me.SaveCurrentViewToolStripMenuItem1.Name = "SaveCurrentViewToolStripMenuItem1"
        Me.SaveCurrentViewToolStripMenuItem1.Size = New System.Drawing.Size(189, 22)
        Me.SaveCurrentViewToolStripMenuItem1.Text = "Save Current View"
        '
        'ProjectMonitorUsersToolStripMenuItem
        '
        Me.ProjectMonitorUsersToolStripMenuItem.Name = "ProjectMonitorUsersToolStripMenuItem"
        Me.ProjectMonitorUsersToolStripMenuItem.Size = New System.Drawing.Size(189, 22)
        Me.ProjectMonitorUsersToolStripMenuItem.Text = "Project Monitor Users..."
        '
        'SettingsToolStripMenuItem
        '
        Me.SettingsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ColorSchemeToolStripMenuItem, Me.ChangeColorToolStripMenuItem, Me.ToolStripSeparator8, Me.PenWidthToolStripMenuItem, Me.ToolStripSeparator9, Me.ActivitiesToolStripMenuItem, Me.ControlsToolStripMenuItem})
        Me.SettingsToolStripMenuItem.Name = "SettingsToolStripMenuItem"
        Me.SettingsToolStripMenuItem.Size = New System.Drawing.Size(58, 20)
        Me.SettingsToolStripMenuItem.Text = "Settings"
        '
        'ColorSchemeToolStripMenuItem
        '
        Me.ColorSchemeToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LightToolStripMenuItem, Me.DarkToolStripMenuItem})
        Me.ColorSchemeToolStripMenuItem.Name = "ColorSchemeToolStripMenuItem"
        Me.ColorSchemeToolStripMenuItem.Size = New System.Drawing.Size(139, 22)
        Me.ColorSchemeToolStripMenuItem.Text = "Color Scheme"
        '
        'LightToolStripMenuItem
        '
        Me.LightToolStripMenuItem.Name = "LightToolStripMenuItem"
        Me.LightToolStripMenuItem.Size = New System.Drawing.Size(156, 22)
        Me.LightToolStripMenuItem.Text = "Light Background"
        '
        'DarkToolStripMenuItem
        '
        Me.DarkToolStripMenuItem.Name = "DarkToolStripMenuItem"
        Me.DarkToolStripMenuItem.Size = New System.Drawing.Size(156, 22)
        Me.DarkToolStripMenuItem.Text = "Dark Background"
        '
        'ChangeColorToolStripMenuItem
        '
        Me.ChangeColorToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ProgressingActivitiesToolStripMenuItem, Me.PendingActivitiesToolStripMenuItem, Me.CompletedActivitiesToolStripMenuItem, Me.DelayedActivitiesToolStripMenuItem, Me.ToolStripSeparator6, Me.SiteToolStripMenuItem, Me.ZonesToolStripMenuItem, Me.ToolStripSeparator7, Me.BackgroundToolStripMenuItem})
        Me.ChangeColorToolStripMenuItem.Name = "ChangeColorToolStripMenuItem"
        Me.ChangeColorToolStripMenuItem.Size = New System.Drawing.Size(139, 22)
        Me.ChangeColorToolStripMenuItem.Text = "Change Color"
        '
        'ProgressingActivitiesToolStripMenuItem
        '
        Me.ProgressingActivitiesToolStripMenuItem.Name = "ProgressingActivitiesToolStripMenuItem"
        Me.ProgressingActivitiesToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.ProgressingActivitiesToolStripMenuItem.Text = "Progressing Activities..."
        '
        'PendingActivitiesToolStripMenuItem
        '
        Me.PendingActivitiesToolStripMenuItem.Name = "PendingActivitiesToolStripMenuItem"
        Me.PendingActivitiesToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.PendingActivitiesToolStripMenuItem.Text = "Pending Activities..."
        '
        'CompletedActivitiesToolStripMenuItem
        '
        Me.CompletedActivitiesToolStripMenuItem.Name = "CompletedActivitiesToolStripMenuItem"
        Me.CompletedActivitiesToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.CompletedActivitiesToolStripMenuItem.Text = "Completed Activities..."
        '
        'DelayedActivitiesToolStripMenuItem
        '
        Me.DelayedActivitiesToolStripMenuItem.Name = "DelayedActivitiesToolStripMenuItem"
        Me.DelayedActivitiesToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.DelayedActivitiesToolStripMenuItem.Text = "Delayed Activities..."
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(185, 6)
        '
        'SiteToolStripMenuItem
        '
        Me.SiteToolStripMenuItem.Name = "SiteToolStripMenuItem"
        Me.SiteToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.SiteToolStripMenuItem.Text = "Site..."
        '
        'ZonesToolStripMenuItem
        '
        Me.ZonesToolStripMenuItem.Name = "ZonesToolStripMenuItem"
        Me.ZonesToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.ZonesToolStripMenuItem.Text = "Zones..."
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(185, 6)
        '
        'BackgroundToolStripMenuItem
        '
        Me.BackgroundToolStripMenuItem.Name = "BackgroundToolStripMenuItem"
        Me.BackgroundToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.BackgroundToolStripMenuItem.Text = "Background..."
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(136, 6)
        '
        'PenWidthToolStripMenuItem
        '
        Me.PenWidthToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PixelDefaultToolStripMenuItem, Me.PixelsToolStripMenuItem, Me.PixelsToolStripMenuItem1})
        Me.PenWidthToolStripMenuItem.Name = "PenWidthToolStripMenuItem"
        Me.PenWidthToolStripMenuItem.Size = New System.Drawing.Size(139, 22)
        Me.PenWidthToolStripMenuItem.Text = "Pen Width"
        '
        'PixelDefaultToolStripMenuItem
        '
        Me.PixelDefaultToolStripMenuItem.Checked = True
        Me.PixelDefaultToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PixelDefaultToolStripMenuItem.Name = "PixelDefaultToolStripMenuItem"
        Me.PixelDefaultToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.PixelDefaultToolStripMenuItem.Text = "Small (1 Pix.)"
        '
        'PixelsToolStripMenuItem
        '
        Me.PixelsToolStripMenuItem.Name = "PixelsToolStripMenuItem"
        Me.PixelsToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.PixelsToolStripMenuItem.Text = "Medium (2 Pix.)"
        '
        'PixelsToolStripMenuItem1
        '
        Me.PixelsToolStripMenuItem1.Name = "PixelsToolStripMenuItem1"
        Me.PixelsToolStripMenuItem1.Size = New System.Drawing.Size(148, 22)
        Me.PixelsToolStripMenuItem1.Text = "Large (3 Pix.)"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(136, 6)
        '
        'ActivitiesToolStripMenuItem
        '
        Me.ActivitiesToolStripMenuItem.Name = "ActivitiesToolStripMenuItem"
        Me.ActivitiesToolStripMenuItem.Size = New System.Drawing.Size(139, 22)
        Me.ActivitiesToolStripMenuItem.Text = "Activities"
        '
        'ControlsToolStripMenuItem
        '
        Me.ControlsToolStripMenuItem.Checked = True
        Me.ControlsToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ControlsToolStripMenuItem.Name = "ControlsToolStripMenuItem"
        Me.ControlsToolStripMenuItem.Size = New System.Drawing.Size(139, 22)
        Me.ControlsToolStripMenuItem.Text = "Controls"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 592)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(863, 22)
        Me.StatusStrip1.TabIndex = 1
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(38, 17)
        Me.ToolStripStatusLabel1.Text = "Status"
        '
        'PB
        '
        Me.PB.BackColor = System.Drawing.Color.Black
        Me.PB.Cursor = System.Windows.Forms.Cursors.Default
        Me.PB.Location = New System.Drawing.Point(300, 52)
        Me.PB.Name = "PB"
        Me.PB.Size = New System.Drawing.Size(505, 262)
        Me.PB.TabIndex = 0
        Me.PB.TabStop = False
        '
        'CC_Settings
        '
        Me.CC_Settings.AutoScroll = True
        Me.CC_Settings.Controls.Add(Me.GroupBoxActivities)
        Me.CC_Settings.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.CC_Settings.Location = New System.Drawing.Point(0, 390)
        Me.CC_Settings.Name = "CC_Settings"
        Me.CC_Settings.Size = New System.Drawing.Size(863, 202)
        Me.CC_Settings.TabIndex = 3
        Me.CC_Settings.Text = "ContainerControl1"
        '
        'GroupBoxActivities
        '
        Me.GroupBoxActivities.Controls.Add(Me.SplitC)
        Me.GroupBoxActivities.Location = New System.Drawing.Point(7, 6)
        Me.GroupBoxActivities.Name = "GroupBoxActivities"
        Me.GroupBoxActivities.Size = New System.Drawing.Size(672, 166)
        Me.GroupBoxActivities.TabIndex = 1
        Me.GroupBoxActivities.TabStop = False
        Me.GroupBoxActivities.Text = "Activities"
        '
        'SplitC
        '
        Me.SplitC.BackColor = System.Drawing.Color.Gray
        Me.SplitC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitC.Location = New System.Drawing.Point(8, 19)
        Me.SplitC.Name = "SplitC"
        '
        'SplitC.Panel1
        '
        Me.SplitC.Panel1.Controls.Add(Me.PBActs)
        '
        'SplitC.Panel2
        '
        Me.SplitC.Panel2.Controls.Add(Me.SplitCBars)
        Me.SplitC.Size = New System.Drawing.Size(658, 65)
        Me.SplitC.SplitterDistance = 189
        Me.SplitC.TabIndex = 1
        '
        'PBActs
        '
        Me.PBActs.BackColor = System.Drawing.Color.White
        Me.PBActs.Location = New System.Drawing.Point(3, 3)
        Me.PBActs.Name = "PBActs"
        Me.PBActs.Size = New System.Drawing.Size(133, 50)
        Me.PBActs.TabIndex = 0
        Me.PBActs.TabStop = False
        '
        'SplitCBars
        '
        Me.SplitCBars.BackColor = System.Drawing.Color.Blue
        Me.SplitCBars.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitCBars.Location = New System.Drawing.Point(3, 3)
        Me.SplitCBars.Name = "SplitCBars"
        '
        'SplitCBars.Panel1
        '
        Me.SplitCBars.Panel1.Controls.Add(Me.PBBarsLeft)
        '
        'SplitCBars.Panel2
        '
        Me.SplitCBars.Panel2.Controls.Add(Me.PBBarsRight)
        Me.SplitCBars.Size = New System.Drawing.Size(295, 50)
        Me.SplitCBars.SplitterDistance = 160
        Me.SplitCBars.TabIndex = 1
        '
        'PBBarsLeft
        '
        Me.PBBarsLeft.BackColor = System.Drawing.Color.White
        Me.PBBarsLeft.Location = New System.Drawing.Point(-1, -1)
        Me.PBBarsLeft.Name = "PBBarsLeft"
        Me.PBBarsLeft.Size = New System.Drawing.Size(194, 37)
        Me.PBBarsLeft.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PBBarsLeft.TabIndex = 0
        Me.PBBarsLeft.TabStop = False
        '
        'PBBarsRight
        '
        Me.PBBarsRight.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.PBBarsRight.Location = New System.Drawing.Point(-2, 0)
        Me.PBBarsRight.Name = "PBBarsRight"
        Me.PBBarsRight.Size = New System.Drawing.Size(100, 50)
        Me.PBBarsRight.TabIndex = 0
        Me.PBBarsRight.TabStop = False
        '
        'Splitter1
        '
        Me.Splitter1.BackColor = System.Drawing.SystemColors.ButtonShadow
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Splitter1.Location = New System.Drawing.Point(0, 387)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(863, 3)
        Me.Splitter1.TabIndex = 4
        Me.Splitter1.TabStop = False
        '
        'TimerFlash
        '
        Me.TimerFlash.Interval = 500
        '
        'CheckBoxBoundary
        '
        Me.CheckBoxBoundary.AutoSize = True
        Me.CheckBoxBoundary.Location = New System.Drawing.Point(14, 50)
        Me.CheckBoxBoundary.Name = "CheckBoxBoundary"
        Me.CheckBoxBoundary.Size = New System.Drawing.Size(86, 17)
        Me.CheckBoxBoundary.TabIndex = 10
        Me.CheckBoxBoundary.Text = "Show Zones"
        Me.CheckBoxBoundary.UseVisualStyleBackColor = True
        '
        'CheckBoxBackground
        '
        Me.CheckBoxBackground.AutoSize = True
        Me.CheckBoxBackground.Checked = True
        Me.CheckBoxBackground.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxBackground.Location = New System.Drawing.Point(14, 28)
        Me.CheckBoxBackground.Name = "CheckBoxBackground"
        Me.CheckBoxBackground.Size = New System.Drawing.Size(74, 17)
        Me.CheckBoxBackground.TabIndex = 5
        Me.CheckBoxBackground.Text = "Show Site"
        Me.CheckBoxBackground.UseVisualStyleBackColor = True
        '
        'GroupBoxShowActivities
        '
        Me.GroupBoxShowActivities.Controls.Add(Me.ColorProgressing)
        Me.GroupBoxShowActivities.Controls.Add(Me.ColorPending)
        Me.GroupBoxShowActivities.Controls.Add(Me.CheckShowProgressing)
        Me.GroupBoxShowActivities.Controls.Add(Me.ColorCompleted)
        Me.GroupBoxShowActivities.Controls.Add(Me.CheckShowDelayed)
        Me.GroupBoxShowActivities.Controls.Add(Me.ColorDelayed)
        Me.GroupBoxShowActivities.Controls.Add(Me.CheckShowPending)
        Me.GroupBoxShowActivities.Controls.Add(Me.CheckShowCompleted)
        Me.GroupBoxShowActivities.Location = New System.Drawing.Point(4, 242)
        Me.GroupBoxShowActivities.Name = "GroupBoxShowActivities"
        Me.GroupBoxShowActivities.Size = New System.Drawing.Size(195, 120)
        Me.GroupBoxShowActivities.TabIndex = 4
        Me.GroupBoxShowActivities.TabStop = False
        Me.GroupBoxShowActivities.Text = "Activities"
        '
        'ColorProgressing
        '
        Me.ColorProgressing.AutoSize = True
        Me.ColorProgressing.BackColor = System.Drawing.Color.Yellow
        Me.ColorProgressing.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ColorProgressing.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ColorProgressing.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ColorProgressing.ForeColor = System.Drawing.Color.Yellow
        Me.ColorProgressing.Location = New System.Drawing.Point(95, 21)
        Me.ColorProgressing.Name = "ColorProgressing"
        Me.ColorProgressing.Size = New System.Drawing.Size(13, 14)
        Me.ColorProgressing.TabIndex = 0
        Me.ColorProgressing.Text = "[]"
        '
        'ColorPending
        '
        Me.ColorPending.AutoSize = True
        Me.ColorPending.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ColorPending.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ColorPending.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ColorPending.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ColorPending.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ColorPending.Location = New System.Drawing.Point(95, 43)
        Me.ColorPending.Name = "ColorPending"
        Me.ColorPending.Size = New System.Drawing.Size(13, 14)
        Me.ColorPending.TabIndex = 3
        Me.ColorPending.Text = "[]"
        '
        'CheckShowProgressing
        '
        Me.CheckShowProgressing.AutoSize = True
        Me.CheckShowProgressing.Checked = True
        Me.CheckShowProgressing.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckShowProgressing.Location = New System.Drawing.Point(14, 19)
        Me.CheckShowProgressing.Name = "CheckShowProgressing"
        Me.CheckShowProgressing.Size = New System.Drawing.Size(76, 17)
        Me.CheckShowProgressing.TabIndex = 0
        Me.CheckShowProgressing.Text = "Progresing"
        Me.CheckShowProgressing.UseVisualStyleBackColor = True
        '
        'ColorCompleted
        '
        Me.ColorCompleted.AutoSize = True
        Me.ColorCompleted.BackColor = System.Drawing.Color.Lime
        Me.ColorCompleted.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ColorCompleted.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ColorCompleted.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ColorCompleted.ForeColor = System.Drawing.Color.Lime
        Me.ColorCompleted.Location = New System.Drawing.Point(95, 69)
        Me.ColorCompleted.Name = "ColorCompleted"
        Me.ColorCompleted.Size = New System.Drawing.Size(13, 14)
        Me.ColorCompleted.TabIndex = 2
        Me.ColorCompleted.Text = "[]"
        '
        'CheckShowDelayed
        '
        Me.CheckShowDelayed.AutoSize = True
        Me.CheckShowDelayed.Checked = True
        Me.CheckShowDelayed.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckShowDelayed.Location = New System.Drawing.Point(14, 91)
        Me.CheckShowDelayed.Name = "CheckShowDelayed"
        Me.CheckShowDelayed.Size = New System.Drawing.Size(65, 17)
        Me.CheckShowDelayed.TabIndex = 3
        Me.CheckShowDelayed.Text = "Delayed"
        Me.CheckShowDelayed.UseVisualStyleBackColor = True
        '
        'ColorDelayed
        '
        Me.ColorDelayed.AutoSize = True
        Me.ColorDelayed.BackColor = System.Drawing.Color.Red
        Me.ColorDelayed.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ColorDelayed.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ColorDelayed.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ColorDelayed.ForeColor = System.Drawing.Color.Red
        Me.ColorDelayed.Location = New System.Drawing.Point(95, 93)
        Me.ColorDelayed.Name = "ColorDelayed"
        Me.ColorDelayed.Size = New System.Drawing.Size(13, 14)
        Me.ColorDelayed.TabIndex = 1
        Me.ColorDelayed.Text = "[]"
        '
        'CheckShowPending
        '
        Me.CheckShowPending.AutoSize = True
        Me.CheckShowPending.Checked = True
        Me.CheckShowPending.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckShowPending.Location = New System.Drawing.Point(14, 43)
        Me.CheckShowPending.Name = "CheckShowPending"
        Me.CheckShowPending.Size = New System.Drawing.Size(65, 17)
        Me.CheckShowPending.TabIndex = 1
        Me.CheckShowPending.Text = "Pending"
        Me.CheckShowPending.UseVisualStyleBackColor = True
        '
        'CheckShowCompleted
        '
        Me.CheckShowCompleted.AutoSize = True
        Me.CheckShowCompleted.Checked = True
        Me.CheckShowCompleted.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckShowCompleted.Location = New System.Drawing.Point(14, 67)
        Me.CheckShowCompleted.Name = "CheckShowCompleted"
        Me.CheckShowCompleted.Size = New System.Drawing.Size(76, 17)
        Me.CheckShowCompleted.TabIndex = 2
        Me.CheckShowCompleted.Text = "Completed"
        Me.CheckShowCompleted.UseVisualStyleBackColor = True
        '
        'CheckFlashProgressing
        '
        Me.CheckFlashProgressing.AutoSize = True
        Me.CheckFlashProgressing.Checked = True
        Me.CheckFlashProgressing.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckFlashProgressing.Location = New System.Drawing.Point(14, 73)
        Me.CheckFlashProgressing.Name = "CheckFlashProgressing"
        Me.CheckFlashProgressing.Size = New System.Drawing.Size(154, 17)
        Me.CheckFlashProgressing.TabIndex = 0
        Me.CheckFlashProgressing.Text = "Flash Progressing Activities"
        Me.CheckFlashProgressing.UseVisualStyleBackColor = True
        '
        'CC_Side
        '
        Me.CC_Side.AutoScroll = True
        Me.CC_Side.Controls.Add(Me.PictureBoxLogo)
        Me.CC_Side.Controls.Add(Me.GroupBoxDate)
        Me.CC_Side.Controls.Add(Me.GroupBoxShow)
        Me.CC_Side.Controls.Add(Me.GroupBoxView)
        Me.CC_Side.Controls.Add(Me.GroupBoxShowActivities)
        Me.CC_Side.Dock = System.Windows.Forms.DockStyle.Left
        Me.CC_Side.Location = New System.Drawing.Point(0, 24)
        Me.CC_Side.Name = "CC_Side"
        Me.CC_Side.Size = New System.Drawing.Size(211, 363)
        Me.CC_Side.TabIndex = 5
        Me.CC_Side.Text = "ContainerControl1"
        '
        'PictureBoxLogo
        '
        Me.PictureBoxLogo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBoxLogo.Image = My.Resources.Resources.logo_small
        Me.PictureBoxLogo.Location = New System.Drawing.Point(14, 554)
        Me.PictureBoxLogo.Name = "PictureBoxLogo"
        Me.PictureBoxLogo.Size = New System.Drawing.Size(171, 59)
        Me.PictureBoxLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBoxLogo.TabIndex = 21
        Me.PictureBoxLogo.TabStop = False
        '
        'GroupBoxDate
        '
        Me.GroupBoxDate.Controls.Add(Me.Label2)
        Me.GroupBoxDate.Controls.Add(Me.Label1)
        Me.GroupBoxDate.Controls.Add(Me.ListBox_Ahead)
        Me.GroupBoxDate.Controls.Add(Me.ListBox_Done)
        Me.GroupBoxDate.Controls.Add(Me.TrackBarDate)
        Me.GroupBoxDate.Location = New System.Drawing.Point(4, 136)
        Me.GroupBoxDate.Name = "GroupBoxDate"
        Me.GroupBoxDate.Size = New System.Drawing.Size(195, 100)
        Me.GroupBoxDate.TabIndex = 20
        Me.GroupBoxDate.TabStop = False
        Me.GroupBoxDate.Text = "Date"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(154, 21)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(21, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "FD"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(15, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(22, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "SD"
        '
        'ListBox_Ahead
        '
        Me.ListBox_Ahead.BackColor = System.Drawing.Color.Yellow
        Me.ListBox_Ahead.FormattingEnabled = True
        Me.ListBox_Ahead.Items.AddRange(New Object() {"DD"})
        Me.ListBox_Ahead.Location = New System.Drawing.Point(80, 62)
        Me.ListBox_Ahead.Name = "ListBox_Ahead"
        Me.ListBox_Ahead.Size = New System.Drawing.Size(82, 17)
        Me.ListBox_Ahead.TabIndex = 2
        '
        'ListBox_Done
        '
        Me.ListBox_Done.BackColor = System.Drawing.Color.Blue
        Me.ListBox_Done.FormattingEnabled = True
        Me.ListBox_Done.Location = New System.Drawing.Point(23, 62)
        Me.ListBox_Done.Name = "ListBox_Done"
        Me.ListBox_Done.Size = New System.Drawing.Size(47, 17)
        Me.ListBox_Done.TabIndex = 1
        '
        'TrackBarDate
        '
        Me.TrackBarDate.Location = New System.Drawing.Point(10, 32)
        Me.TrackBarDate.Name = "TrackBarDate"
        Me.TrackBarDate.Size = New System.Drawing.Size(165, 45)
        Me.TrackBarDate.TabIndex = 0
        Me.TrackBarDate.TickFrequency = 0
        '
        'GroupBoxShow
        '
        Me.GroupBoxShow.Controls.Add(Me.ColorZones)
        Me.GroupBoxShow.Controls.Add(Me.ColorSite)
        Me.GroupBoxShow.Controls.Add(Me.ColorBackground)
        Me.GroupBoxShow.Controls.Add(Me.Label3)
        Me.GroupBoxShow.Controls.Add(Me.CheckBoxBackground)
        Me.GroupBoxShow.Controls.Add(Me.CheckBoxBoundary)
        Me.GroupBoxShow.Controls.Add(Me.CheckFlashProgressing)
        Me.GroupBoxShow.Location = New System.Drawing.Point(4, 368)
        Me.GroupBoxShow.Name = "GroupBoxShow"
        Me.GroupBoxShow.Size = New System.Drawing.Size(195, 128)
        Me.GroupBoxShow.TabIndex = 19
        Me.GroupBoxShow.TabStop = False
        Me.GroupBoxShow.Text = "Options"
        '
        'ColorZones
        '
        Me.ColorZones.AutoSize = True
        Me.ColorZones.BackColor = System.Drawing.Color.DarkGray
        Me.ColorZones.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ColorZones.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ColorZones.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ColorZones.ForeColor = System.Drawing.Color.DarkGray
        Me.ColorZones.Location = New System.Drawing.Point(95, 52)
        Me.ColorZones.Name = "ColorZones"
        Me.ColorZones.Size = New System.Drawing.Size(13, 14)
        Me.ColorZones.TabIndex = 14
        Me.ColorZones.Text = "[]"
        '
        'ColorSite
        '
        Me.ColorSite.AutoSize = True
        Me.ColorSite.BackColor = System.Drawing.Color.DarkGray
        Me.ColorSite.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ColorSite.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ColorSite.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ColorSite.ForeColor = System.Drawing.Color.DarkGray
        Me.ColorSite.Location = New System.Drawing.Point(95, 30)
        Me.ColorSite.Name = "ColorSite"
        Me.ColorSite.Size = New System.Drawing.Size(13, 14)
        Me.ColorSite.TabIndex = 13
        Me.ColorSite.Text = "[]"
        '
        'ColorBackground
        '
        Me.ColorBackground.AutoSize = True
        Me.ColorBackground.BackColor = System.Drawing.Color.Black
        Me.ColorBackground.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ColorBackground.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ColorBackground.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ColorBackground.ForeColor = System.Drawing.Color.Black
        Me.ColorBackground.Location = New System.Drawing.Point(95, 95)
        Me.ColorBackground.Name = "ColorBackground"
        Me.ColorBackground.Size = New System.Drawing.Size(13, 14)
        Me.ColorBackground.TabIndex = 12
        Me.ColorBackground.Text = "[]"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(10, 96)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(65, 13)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "Background"
        '
        'GroupBoxView
        '
        Me.GroupBoxView.Controls.Add(Me.RadioButtonDD)
        Me.GroupBoxView.Controls.Add(Me.LB_DD)
        Me.GroupBoxView.Controls.Add(Me.LB_Planned)
        Me.GroupBoxView.Controls.Add(Me.LB_Actual)
        Me.GroupBoxView.Controls.Add(Me.LB_Target)
        Me.GroupBoxView.Controls.Add(Me.ListBox1)
        Me.GroupBoxView.Controls.Add(Me.RadioButtonActual)
        Me.GroupBoxView.Controls.Add(Me.RadioButtonPlanning)
        Me.GroupBoxView.Controls.Add(Me.RadioButtonTarget)
        Me.GroupBoxView.Location = New System.Drawing.Point(4, 1)
        Me.GroupBoxView.Name = "GroupBoxView"
        Me.GroupBoxView.Size = New System.Drawing.Size(195, 129)
        Me.GroupBoxView.TabIndex = 5
        Me.GroupBoxView.TabStop = False
        Me.GroupBoxView.Text = "View"
        '
        'RadioButtonDD
        '
        Me.RadioButtonDD.AutoSize = True
        Me.RadioButtonDD.Checked = True
        Me.RadioButtonDD.Location = New System.Drawing.Point(80, 22)
        Me.RadioButtonDD.Name = "RadioButtonDD"
        Me.RadioButtonDD.Size = New System.Drawing.Size(94, 17)
        Me.RadioButtonDD.TabIndex = 5
        Me.RadioButtonDD.TabStop = True
        Me.RadioButtonDD.Text = "Present Status"
        Me.RadioButtonDD.UseVisualStyleBackColor = True
        '
        'LB_DD
        '
        Me.LB_DD.BackColor = System.Drawing.Color.Blue
        Me.LB_DD.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LB_DD.FormattingEnabled = True
        Me.LB_DD.ItemHeight = 16
        Me.LB_DD.Location = New System.Drawing.Point(86, 27)
        Me.LB_DD.Name = "LB_DD"
        Me.LB_DD.Size = New System.Drawing.Size(2, 84)
        Me.LB_DD.TabIndex = 12
        '
        'LB_Planned
        '
        Me.LB_Planned.BackColor = System.Drawing.Color.Yellow
        Me.LB_Planned.FormattingEnabled = True
        Me.LB_Planned.Items.AddRange(New Object() {"Look ahead"})
        Me.LB_Planned.Location = New System.Drawing.Point(86, 84)
        Me.LB_Planned.Name = "LB_Planned"
        Me.LB_Planned.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.LB_Planned.Size = New System.Drawing.Size(89, 17)
        Me.LB_Planned.TabIndex = 13
        '
        'LB_Actual
        '
        Me.LB_Actual.BackColor = System.Drawing.Color.Blue
        Me.LB_Actual.ForeColor = System.Drawing.Color.White
        Me.LB_Actual.FormattingEnabled = True
        Me.LB_Actual.Items.AddRange(New Object() {"Work done"})
        Me.LB_Actual.Location = New System.Drawing.Point(22, 84)
        Me.LB_Actual.Name = "LB_Actual"
        Me.LB_Actual.Size = New System.Drawing.Size(66, 17)
        Me.LB_Actual.TabIndex = 11
        '
        'LB_Target
        '
        Me.LB_Target.BackColor = System.Drawing.Color.Lime
        Me.LB_Target.FormattingEnabled = True
        Me.LB_Target.Items.AddRange(New Object() {"Target (BL)"})
        Me.LB_Target.Location = New System.Drawing.Point(22, 59)
        Me.LB_Target.Name = "LB_Target"
        Me.LB_Target.Size = New System.Drawing.Size(153, 17)
        Me.LB_Target.TabIndex = 10
        '
        'ListBox1
        '
        Me.ListBox1.Enabled = False
        Me.ListBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.ItemHeight = 15
        Me.ListBox1.Location = New System.Drawing.Point(22, 48)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(153, 64)
        Me.ListBox1.TabIndex = 9
        '
        'RadioButtonActual
        '
        Me.RadioButtonActual.AutoSize = True
        Me.RadioButtonActual.Location = New System.Drawing.Point(6, 84)
        Me.RadioButtonActual.Name = "RadioButtonActual"
        Me.RadioButtonActual.Size = New System.Drawing.Size(125, 17)
        Me.RadioButtonActual.TabIndex = 8
        Me.RadioButtonActual.TabStop = True
        Me.RadioButtonActual.Text = "Actual (History so far)"
        Me.RadioButtonActual.UseVisualStyleBackColor = True
        '
        'RadioButtonPlanning
        '
        Me.RadioButtonPlanning.AutoSize = True
        Me.RadioButtonPlanning.Location = New System.Drawing.Point(60, 84)
        Me.RadioButtonPlanning.Name = "RadioButtonPlanning"
        Me.RadioButtonPlanning.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RadioButtonPlanning.Size = New System.Drawing.Size(131, 17)
        Me.RadioButtonPlanning.TabIndex = 6
        Me.RadioButtonPlanning.Text = "Look Ahead (Planned)"
        Me.RadioButtonPlanning.UseVisualStyleBackColor = True
        '
        'RadioButtonTarget
        '
        Me.RadioButtonTarget.AutoSize = True
        Me.RadioButtonTarget.Location = New System.Drawing.Point(6, 61)
        Me.RadioButtonTarget.Name = "RadioButtonTarget"
        Me.RadioButtonTarget.Size = New System.Drawing.Size(112, 17)
        Me.RadioButtonTarget.TabIndex = 7
        Me.RadioButtonTarget.Text = "Target (Base Line)"
        Me.RadioButtonTarget.UseVisualStyleBackColor = True
        '
        'ContextMenuGraphics
        '
        Me.ContextMenuGraphics.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ZoomToolStripMenuItem, Me.ToolStripMenuItem2, Me.FindActivityToolStripMenuItem, Me.ZoomWindowToolStripMenuItem, Me.ClearSelectionToolStripMenuItem})
        Me.ContextMenuGraphics.Name = "ContextMenuGraphics"
        Me.ContextMenuGraphics.Size = New System.Drawing.Size(146, 114)
        '
        'ZoomToolStripMenuItem
        '
        Me.ZoomToolStripMenuItem.Name = "ZoomToolStripMenuItem"
        Me.ZoomToolStripMenuItem.Size = New System.Drawing.Size(145, 22)
        Me.ZoomToolStripMenuItem.Text = "Zoom Max"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Checked = True
        Me.ToolStripMenuItem2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(145, 22)
        Me.ToolStripMenuItem2.Text = "Zoom In"
        '
        'FindActivityToolStripMenuItem
        '
        Me.FindActivityToolStripMenuItem.Name = "FindActivityToolStripMenuItem"
        Me.FindActivityToolStripMenuItem.Size = New System.Drawing.Size(145, 22)
        Me.FindActivityToolStripMenuItem.Text = "Find Activity"
        '
        'ZoomWindowToolStripMenuItem
        '
        Me.ZoomWindowToolStripMenuItem.Name = "ZoomWindowToolStripMenuItem"
        Me.ZoomWindowToolStripMenuItem.Size = New System.Drawing.Size(145, 22)
        Me.ZoomWindowToolStripMenuItem.Text = "Zoom Window"
        '
        'ClearSelectionToolStripMenuItem
        '
        Me.ClearSelectionToolStripMenuItem.Name = "ClearSelectionToolStripMenuItem"
        Me.ClearSelectionToolStripMenuItem.Size = New System.Drawing.Size(145, 22)
        Me.ClearSelectionToolStripMenuItem.Text = "Clear Selection"
        '
        'TimerMouse
        '
        Me.TimerMouse.Enabled = True
        Me.TimerMouse.Interval = 3000
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1, Me.ToolStripSeparator1, Me.ToolStripButton2, Me.ToolStripSeparator2, Me.ToolStripButton3, Me.ToolStripLabel1, Me.ToolStripButton4, Me.ToolStripSeparator3, Me.ToolStripButton5, Me.ToolStripLabel2, Me.ToolStripButton6, Me.ToolStripSeparator4, Me.ToolStripButton7, Me.ToolStripLabel3, Me.ToolStripButton8, Me.ToolStripSeparator5, Me.ToolStripLabelViewDate})
        Me.ToolStrip1.Location = New System.Drawing.Point(211, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(652, 25)
        Me.ToolStrip1.TabIndex = 6
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(75, 22)
        Me.ToolStripButton1.Text = "Hide Controls"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(83, 22)
        Me.ToolStripButton2.Text = "Show Activities"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton3.Image = CType(resources.GetObject("ToolStripButton3.Image"), System.Drawing.Image)
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton3.Text = "<"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(26, 22)
        Me.ToolStripLabel1.Text = "Day"
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton4.Image = CType(resources.GetObject("ToolStripButton4.Image"), System.Drawing.Image)
        Me.ToolStripButton4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton4.Text = ">"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton5
        '
        Me.ToolStripButton5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton5.Image = CType(resources.GetObject("ToolStripButton5.Image"), System.Drawing.Image)
        Me.ToolStripButton5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton5.Name = "ToolStripButton5"
        Me.ToolStripButton5.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton5.Text = "<"
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(34, 22)
        Me.ToolStripLabel2.Text = "Week"
        '
        'ToolStripButton6
        '
        Me.ToolStripButton6.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton6.Image = CType(resources.GetObject("ToolStripButton6.Image"), System.Drawing.Image)
        Me.ToolStripButton6.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton6.Name = "ToolStripButton6"
        Me.ToolStripButton6.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton6.Text = ">"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton7
        '
        Me.ToolStripButton7.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton7.Image = CType(resources.GetObject("ToolStripButton7.Image"), System.Drawing.Image)
        Me.ToolStripButton7.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton7.Name = "ToolStripButton7"
        Me.ToolStripButton7.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton7.Text = "<"
        '
        'ToolStripLabel3
        '
        Me.ToolStripLabel3.Name = "ToolStripLabel3"
        Me.ToolStripLabel3.Size = New System.Drawing.Size(37, 22)
        Me.ToolStripLabel3.Text = "Month"
        '
        'ToolStripButton8
        '
        Me.ToolStripButton8.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton8.Image = CType(resources.GetObject("ToolStripButton8.Image"), System.Drawing.Image)
        Me.ToolStripButton8.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton8.Name = "ToolStripButton8"
        Me.ToolStripButton8.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton8.Text = ">"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripLabelViewDate
        '
        Me.ToolStripLabelViewDate.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripLabelViewDate.ForeColor = System.Drawing.Color.Black
        Me.ToolStripLabelViewDate.Name = "ToolStripLabelViewDate"
        Me.ToolStripLabelViewDate.Size = New System.Drawing.Size(77, 22)
        Me.ToolStripLabelViewDate.Text = "View Date :"
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.Visible = False
        '
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
        '
        'FormPD_Viewer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(863, 614)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.PB)
        Me.Controls.Add(Me.CC_Side)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.CC_Settings)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MinimizeBox = False
        Me.Name = "FormPD_Viewer"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "OBVOBEX Viewer"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        CType(Me.PB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CC_Settings.ResumeLayout(False)
        Me.GroupBoxActivities.ResumeLayout(False)
        Me.SplitC.Panel1.ResumeLayout(False)
        Me.SplitC.Panel2.ResumeLayout(False)
        Me.SplitC.ResumeLayout(False)
        CType(Me.PBActs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitCBars.Panel1.ResumeLayout(False)
        Me.SplitCBars.Panel1.PerformLayout()
        Me.SplitCBars.Panel2.ResumeLayout(False)
        Me.SplitCBars.ResumeLayout(False)
        CType(Me.PBBarsLeft, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PBBarsRight, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxShowActivities.ResumeLayout(False)
        Me.GroupBoxShowActivities.PerformLayout()
        Me.CC_Side.ResumeLayout(False)
        CType(Me.PictureBoxLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxDate.ResumeLayout(False)
        Me.GroupBoxDate.PerformLayout()
        CType(Me.TrackBarDate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxShow.ResumeLayout(False)
        Me.GroupBoxShow.PerformLayout()
        Me.GroupBoxView.ResumeLayout(False)
        Me.GroupBoxView.PerformLayout()
        Me.ContextMenuGraphics.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents MenuToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents PB As System.Windows.Forms.PictureBox
    Friend WithEvents CC_Settings As System.Windows.Forms.ContainerControl
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents GroupBoxActivities As System.Windows.Forms.GroupBox
    Friend WithEvents TimerFlash As System.Windows.Forms.Timer
    Friend WithEvents PBActs As System.Windows.Forms.PictureBox
    Friend WithEvents SplitC As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitCBars As System.Windows.Forms.SplitContainer
    Friend WithEvents PBBarsLeft As System.Windows.Forms.PictureBox
    Friend WithEvents PBBarsRight As System.Windows.Forms.PictureBox
    Friend WithEvents CheckFlashProgressing As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBoxShowActivities As System.Windows.Forms.GroupBox
    Friend WithEvents ColorProgressing As System.Windows.Forms.Label
    Friend WithEvents ColorPending As System.Windows.Forms.Label
    Friend WithEvents CheckShowProgressing As System.Windows.Forms.CheckBox
    Friend WithEvents ColorCompleted As System.Windows.Forms.Label
    Friend WithEvents CheckShowDelayed As System.Windows.Forms.CheckBox
    Friend WithEvents ColorDelayed As System.Windows.Forms.Label
    Friend WithEvents CheckShowPending As System.Windows.Forms.CheckBox
    Friend WithEvents CheckShowCompleted As System.Windows.Forms.CheckBox
    Friend WithEvents CC_Side As System.Windows.Forms.ContainerControl
    Friend WithEvents CheckBoxBackground As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxBoundary As System.Windows.Forms.CheckBox
    Friend WithEvents ContextMenuGraphics As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ZoomToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FindActivityToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBoxView As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonTarget As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonPlanning As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonDD As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonActual As System.Windows.Forms.RadioButton
    Friend WithEvents ZoomWindowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ClearSelectionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutOBVOBEXToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CloseOBVOBEXToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBoxShow As System.Windows.Forms.GroupBox
    Friend WithEvents TimerMouse As System.Windows.Forms.Timer
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents LB_DD As System.Windows.Forms.ListBox
    Friend WithEvents LB_Planned As System.Windows.Forms.ListBox
    Friend WithEvents LB_Actual As System.Windows.Forms.ListBox
    Friend WithEvents LB_Target As System.Windows.Forms.ListBox
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripLabel2 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripButton6 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton7 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripLabel3 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripButton8 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TrackBarDate As System.Windows.Forms.TrackBar
    Friend WithEvents ToolStripLabelViewDate As System.Windows.Forms.ToolStripLabel
    Friend WithEvents GroupBoxDate As System.Windows.Forms.GroupBox
    Friend WithEvents ListBox_Ahead As System.Windows.Forms.ListBox
    Friend WithEvents ListBox_Done As System.Windows.Forms.ListBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBoxLogo As System.Windows.Forms.PictureBox
    Friend WithEvents ColorBackground As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ColorZones As System.Windows.Forms.Label
    Friend WithEvents ColorSite As System.Windows.Forms.Label
    Friend WithEvents SettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ColorSchemeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LightToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DarkToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ProjectToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveCurrentViewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveCurrentViewToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents ProjectInfoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChangeColorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProgressingActivitiesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PendingActivitiesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CompletedActivitiesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DelayedActivitiesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SiteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ZonesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
End Class
