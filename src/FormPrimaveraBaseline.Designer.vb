<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormPrimaveraBaseline
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormPrimaveraBaseline))
        Me.GroupBoxPrimaveraVersion = New System.Windows.Forms.GroupBox
        Me.RadioButtonP6 = New System.Windows.Forms.RadioButton
        Me.RadioButtonP3 = New System.Windows.Forms.RadioButton
        Me.GroupBoxP3 = New System.Windows.Forms.GroupBox
        Me.GroupBoxP3Project = New System.Windows.Forms.GroupBox
        Me.TextBoxP3BaselineProject = New System.Windows.Forms.TextBox
        Me.ButtonOpenP3BaselineProject = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.TextBoxP3BaselinePath = New System.Windows.Forms.TextBox
        Me.GroupBoxConnectP3 = New System.Windows.Forms.GroupBox
        Me.GroupBoxP3UserInfo = New System.Windows.Forms.GroupBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.TextBoxP3Password = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.TextBoxP3username = New System.Windows.Forms.TextBox
        Me.ButtonTestP3Connection = New System.Windows.Forms.Button
        Me.GroupBoxP3ProjectInfo = New System.Windows.Forms.GroupBox
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.ButtonLoadP3baselineProject = New System.Windows.Forms.Button
        Me.TextBoxP3ProjectTitle = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.GroupBoxP6 = New System.Windows.Forms.GroupBox
        Me.GroupBoxP6ProjectInfo = New System.Windows.Forms.GroupBox
        Me.ListBox2 = New System.Windows.Forms.ListBox
        Me.ButtonLoadP6baselineProject = New System.Windows.Forms.Button
        Me.ComboBoxP6Baseline = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.ButtonConnectP6 = New System.Windows.Forms.Button
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabelStatus = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripProgressBar = New System.Windows.Forms.ToolStripProgressBar
        Me.ButtonHelp = New System.Windows.Forms.Button
        Me.ButtonClose = New System.Windows.Forms.Button
        Me.OpenFileDialogP3 = New System.Windows.Forms.OpenFileDialog
        Me.ComboBoxZones = New System.Windows.Forms.ComboBox
        Me.GroupBoxPrimaveraVersion.SuspendLayout()
        Me.GroupBoxP3.SuspendLayout()
        Me.GroupBoxP3Project.SuspendLayout()
        Me.GroupBoxConnectP3.SuspendLayout()
        Me.GroupBoxP3UserInfo.SuspendLayout()
        Me.GroupBoxP3ProjectInfo.SuspendLayout()
        Me.GroupBoxP6.SuspendLayout()
        Me.GroupBoxP6ProjectInfo.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBoxPrimaveraVersion
        '
        Me.GroupBoxPrimaveraVersion.Controls.Add(Me.RadioButtonP6)
        Me.GroupBoxPrimaveraVersion.Controls.Add(Me.RadioButtonP3)
        Me.GroupBoxPrimaveraVersion.Location = New System.Drawing.Point(13, 13)
        Me.GroupBoxPrimaveraVersion.Name = "GroupBoxPrimaveraVersion"
        Me.GroupBoxPrimaveraVersion.Size = New System.Drawing.Size(383, 68)
        Me.GroupBoxPrimaveraVersion.TabIndex = 0
        Me.GroupBoxPrimaveraVersion.TabStop = False
        Me.GroupBoxPrimaveraVersion.Text = "Primavera Version"
        '
        'RadioButtonP6
        '
        Me.RadioButtonP6.AutoSize = True
        Me.RadioButtonP6.Location = New System.Drawing.Point(235, 32)
        Me.RadioButtonP6.Name = "RadioButtonP6"
        Me.RadioButtonP6.Size = New System.Drawing.Size(62, 17)
        Me.RadioButtonP6.TabIndex = 1
        Me.RadioButtonP6.Text = "P5 / P6"
        Me.RadioButtonP6.UseVisualStyleBackColor = True
        '
        'RadioButtonP3
        '
        Me.RadioButtonP3.AutoSize = True
        Me.RadioButtonP3.Checked = True
        Me.RadioButtonP3.Location = New System.Drawing.Point(21, 32)
        Me.RadioButtonP3.Name = "RadioButtonP3"
        Me.RadioButtonP3.Size = New System.Drawing.Size(169, 17)
        Me.RadioButtonP3.TabIndex = 0
        Me.RadioButtonP3.TabStop = True
        Me.RadioButtonP3.Text = "P3 (Primavera Project Planner)"
        Me.RadioButtonP3.UseVisualStyleBackColor = True
        '
        'GroupBoxP3
        '
        Me.GroupBoxP3.Controls.Add(Me.GroupBoxP3Project)
        Me.GroupBoxP3.Controls.Add(Me.GroupBoxConnectP3)
        Me.GroupBoxP3.Controls.Add(Me.GroupBoxP3ProjectInfo)
        Me.GroupBoxP3.Location = New System.Drawing.Point(13, 87)
        Me.GroupBoxP3.Name = "GroupBoxP3"
        Me.GroupBoxP3.Size = New System.Drawing.Size(383, 356)
        Me.GroupBoxP3.TabIndex = 1
        Me.GroupBoxP3.TabStop = False
        Me.GroupBoxP3.Text = "P3"
        '
        'GroupBoxP3Project
        '
        Me.GroupBoxP3Project.Controls.Add(Me.TextBoxP3BaselineProject)
        Me.GroupBoxP3Project.Controls.Add(Me.ButtonOpenP3BaselineProject)
        Me.GroupBoxP3Project.Controls.Add(Me.Label1)
        Me.GroupBoxP3Project.Controls.Add(Me.TextBoxP3BaselinePath)
        Me.GroupBoxP3Project.Location = New System.Drawing.Point(6, 144)
        Me.GroupBoxP3Project.Name = "GroupBoxP3Project"
        Me.GroupBoxP3Project.Size = New System.Drawing.Size(371, 62)
        Me.GroupBoxP3Project.TabIndex = 6
        Me.GroupBoxP3Project.TabStop = False
        Me.GroupBoxP3Project.Text = "Project"
        '
        'TextBoxP3BaselineProject
        '
        Me.TextBoxP3BaselineProject.Location = New System.Drawing.Point(244, 21)
        Me.TextBoxP3BaselineProject.Name = "TextBoxP3BaselineProject"
        Me.TextBoxP3BaselineProject.Size = New System.Drawing.Size(40, 20)
        Me.TextBoxP3BaselineProject.TabIndex = 4
        '
        'ButtonOpenP3BaselineProject
        '
        Me.ButtonOpenP3BaselineProject.Location = New System.Drawing.Point(290, 19)
        Me.ButtonOpenP3BaselineProject.Name = "ButtonOpenP3BaselineProject"
        Me.ButtonOpenP3BaselineProject.Size = New System.Drawing.Size(75, 23)
        Me.ButtonOpenP3BaselineProject.TabIndex = 3
        Me.ButtonOpenP3BaselineProject.Text = "Browse..."
        Me.ButtonOpenP3BaselineProject.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(47, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Baseline"
        '
        'TextBoxP3BaselinePath
        '
        Me.TextBoxP3BaselinePath.Location = New System.Drawing.Point(63, 21)
        Me.TextBoxP3BaselinePath.Name = "TextBoxP3BaselinePath"
        Me.TextBoxP3BaselinePath.ReadOnly = True
        Me.TextBoxP3BaselinePath.Size = New System.Drawing.Size(174, 20)
        Me.TextBoxP3BaselinePath.TabIndex = 2
        '
        'GroupBoxConnectP3
        '
        Me.GroupBoxConnectP3.Controls.Add(Me.GroupBoxP3UserInfo)
        Me.GroupBoxConnectP3.Controls.Add(Me.ButtonTestP3Connection)
        Me.GroupBoxConnectP3.Location = New System.Drawing.Point(6, 19)
        Me.GroupBoxConnectP3.Name = "GroupBoxConnectP3"
        Me.GroupBoxConnectP3.Size = New System.Drawing.Size(371, 119)
        Me.GroupBoxConnectP3.TabIndex = 5
        Me.GroupBoxConnectP3.TabStop = False
        Me.GroupBoxConnectP3.Text = "Connection"
        '
        'GroupBoxP3UserInfo
        '
        Me.GroupBoxP3UserInfo.Controls.Add(Me.Label6)
        Me.GroupBoxP3UserInfo.Controls.Add(Me.TextBoxP3Password)
        Me.GroupBoxP3UserInfo.Controls.Add(Me.Label7)
        Me.GroupBoxP3UserInfo.Controls.Add(Me.TextBoxP3username)
        Me.GroupBoxP3UserInfo.Location = New System.Drawing.Point(165, 19)
        Me.GroupBoxP3UserInfo.Name = "GroupBoxP3UserInfo"
        Me.GroupBoxP3UserInfo.Size = New System.Drawing.Size(200, 88)
        Me.GroupBoxP3UserInfo.TabIndex = 5
        Me.GroupBoxP3UserInfo.TabStop = False
        Me.GroupBoxP3UserInfo.Text = "P3 User Info"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(17, 23)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(55, 13)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "Username"
        '
        'TextBoxP3Password
        '
        Me.TextBoxP3Password.Location = New System.Drawing.Point(92, 50)
        Me.TextBoxP3Password.Name = "TextBoxP3Password"
        Me.TextBoxP3Password.Size = New System.Drawing.Size(100, 20)
        Me.TextBoxP3Password.TabIndex = 4
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(17, 53)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(53, 13)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "Password"
        '
        'TextBoxP3username
        '
        Me.TextBoxP3username.Location = New System.Drawing.Point(92, 23)
        Me.TextBoxP3username.Name = "TextBoxP3username"
        Me.TextBoxP3username.Size = New System.Drawing.Size(100, 20)
        Me.TextBoxP3username.TabIndex = 3
        '
        'ButtonTestP3Connection
        '
        Me.ButtonTestP3Connection.Location = New System.Drawing.Point(15, 42)
        Me.ButtonTestP3Connection.Name = "ButtonTestP3Connection"
        Me.ButtonTestP3Connection.Size = New System.Drawing.Size(108, 23)
        Me.ButtonTestP3Connection.TabIndex = 0
        Me.ButtonTestP3Connection.Text = "Connect..."
        Me.ButtonTestP3Connection.UseVisualStyleBackColor = True
        '
        'GroupBoxP3ProjectInfo
        '
        Me.GroupBoxP3ProjectInfo.Controls.Add(Me.ComboBoxZones)
        Me.GroupBoxP3ProjectInfo.Controls.Add(Me.ListBox1)
        Me.GroupBoxP3ProjectInfo.Controls.Add(Me.ButtonLoadP3baselineProject)
        Me.GroupBoxP3ProjectInfo.Controls.Add(Me.TextBoxP3ProjectTitle)
        Me.GroupBoxP3ProjectInfo.Controls.Add(Me.Label2)
        Me.GroupBoxP3ProjectInfo.Location = New System.Drawing.Point(6, 212)
        Me.GroupBoxP3ProjectInfo.Name = "GroupBoxP3ProjectInfo"
        Me.GroupBoxP3ProjectInfo.Size = New System.Drawing.Size(371, 138)
        Me.GroupBoxP3ProjectInfo.TabIndex = 4
        Me.GroupBoxP3ProjectInfo.TabStop = False
        Me.GroupBoxP3ProjectInfo.Text = "Project Info"
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Location = New System.Drawing.Point(15, 115)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(342, 17)
        Me.ListBox1.TabIndex = 11
        '
        'ButtonLoadP3baselineProject
        '
        Me.ButtonLoadP3baselineProject.Location = New System.Drawing.Point(184, 85)
        Me.ButtonLoadP3baselineProject.Name = "ButtonLoadP3baselineProject"
        Me.ButtonLoadP3baselineProject.Size = New System.Drawing.Size(121, 23)
        Me.ButtonLoadP3baselineProject.TabIndex = 10
        Me.ButtonLoadP3baselineProject.Text = "Load"
        Me.ButtonLoadP3baselineProject.UseVisualStyleBackColor = True
        '
        'TextBoxP3ProjectTitle
        '
        Me.TextBoxP3ProjectTitle.Location = New System.Drawing.Point(85, 31)
        Me.TextBoxP3ProjectTitle.Name = "TextBoxP3ProjectTitle"
        Me.TextBoxP3ProjectTitle.ReadOnly = True
        Me.TextBoxP3ProjectTitle.Size = New System.Drawing.Size(220, 20)
        Me.TextBoxP3ProjectTitle.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(20, 34)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(27, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Title"
        '
        'GroupBoxP6
        '
        Me.GroupBoxP6.Controls.Add(Me.GroupBoxP6ProjectInfo)
        Me.GroupBoxP6.Controls.Add(Me.GroupBox2)
        Me.GroupBoxP6.Location = New System.Drawing.Point(436, 87)
        Me.GroupBoxP6.Name = "GroupBoxP6"
        Me.GroupBoxP6.Size = New System.Drawing.Size(383, 356)
        Me.GroupBoxP6.TabIndex = 2
        Me.GroupBoxP6.TabStop = False
        Me.GroupBoxP6.Text = "P5 / P6"
        Me.GroupBoxP6.Visible = False
        '
        'GroupBoxP6ProjectInfo
        '
        Me.GroupBoxP6ProjectInfo.Controls.Add(Me.ListBox2)
        Me.GroupBoxP6ProjectInfo.Controls.Add(Me.ButtonLoadP6baselineProject)
        Me.GroupBoxP6ProjectInfo.Controls.Add(Me.ComboBoxP6Baseline)
        Me.GroupBoxP6ProjectInfo.Controls.Add(Me.Label8)
        Me.GroupBoxP6ProjectInfo.Location = New System.Drawing.Point(6, 116)
        Me.GroupBoxP6ProjectInfo.Name = "GroupBoxP6ProjectInfo"
        Me.GroupBoxP6ProjectInfo.Size = New System.Drawing.Size(371, 234)
        Me.GroupBoxP6ProjectInfo.TabIndex = 3
        Me.GroupBoxP6ProjectInfo.TabStop = False
        Me.GroupBoxP6ProjectInfo.Text = "Project Info"
        '
        'ListBox2
        '
        Me.ListBox2.FormattingEnabled = True
        Me.ListBox2.Location = New System.Drawing.Point(16, 199)
        Me.ListBox2.Name = "ListBox2"
        Me.ListBox2.Size = New System.Drawing.Size(295, 17)
        Me.ListBox2.TabIndex = 3
        '
        'ButtonLoadP6baselineProject
        '
        Me.ButtonLoadP6baselineProject.Location = New System.Drawing.Point(191, 147)
        Me.ButtonLoadP6baselineProject.Name = "ButtonLoadP6baselineProject"
        Me.ButtonLoadP6baselineProject.Size = New System.Drawing.Size(121, 23)
        Me.ButtonLoadP6baselineProject.TabIndex = 2
        Me.ButtonLoadP6baselineProject.Text = "Load"
        Me.ButtonLoadP6baselineProject.UseVisualStyleBackColor = True
        '
        'ComboBoxP6Baseline
        '
        Me.ComboBoxP6Baseline.FormattingEnabled = True
        Me.ComboBoxP6Baseline.Location = New System.Drawing.Point(95, 77)
        Me.ComboBoxP6Baseline.Name = "ComboBoxP6Baseline"
        Me.ComboBoxP6Baseline.Size = New System.Drawing.Size(217, 21)
        Me.ComboBoxP6Baseline.TabIndex = 2
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(30, 83)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(40, 13)
        Me.Label8.TabIndex = 1
        Me.Label8.Text = "Project"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.ButtonConnectP6)
        Me.GroupBox2.Location = New System.Drawing.Point(7, 20)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(370, 90)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Connection"
        '
        'ButtonConnectP6
        '
        Me.ButtonConnectP6.Location = New System.Drawing.Point(32, 38)
        Me.ButtonConnectP6.Name = "ButtonConnectP6"
        Me.ButtonConnectP6.Size = New System.Drawing.Size(75, 23)
        Me.ButtonConnectP6.TabIndex = 2
        Me.ButtonConnectP6.Text = "Connect..."
        Me.ButtonConnectP6.UseVisualStyleBackColor = True
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 480)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(831, 22)
        Me.StatusStrip1.TabIndex = 3
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabelStatus
        '
        Me.ToolStripStatusLabelStatus.Name = "ToolStripStatusLabelStatus"
        Me.ToolStripStatusLabelStatus.Size = New System.Drawing.Size(38, 17)
        Me.ToolStripStatusLabelStatus.Text = "Ready"
        '
        'ToolStripProgressBar
        '
        Me.ToolStripProgressBar.Name = "ToolStripProgressBar"
        Me.ToolStripProgressBar.Size = New System.Drawing.Size(300, 16)
        Me.ToolStripProgressBar.Visible = False
        '
        'ButtonHelp
        '
        Me.ButtonHelp.Location = New System.Drawing.Point(13, 449)
        Me.ButtonHelp.Name = "ButtonHelp"
        Me.ButtonHelp.Size = New System.Drawing.Size(75, 23)
        Me.ButtonHelp.TabIndex = 4
        Me.ButtonHelp.Text = "Help"
        Me.ButtonHelp.UseVisualStyleBackColor = True
        '
        'ButtonClose
        '
        Me.ButtonClose.Location = New System.Drawing.Point(321, 449)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(75, 23)
        Me.ButtonClose.TabIndex = 5
        Me.ButtonClose.Text = "Close"
        Me.ButtonClose.UseVisualStyleBackColor = True
        '
        'OpenFileDialogP3
        '
        Me.OpenFileDialogP3.FileName = "OpenFileDialogP3"
        '
        'ComboBoxZones
        '
        Me.ComboBoxZones.FormattingEnabled = True
        Me.ComboBoxZones.Location = New System.Drawing.Point(23, 57)
        Me.ComboBoxZones.Name = "ComboBoxZones"
        Me.ComboBoxZones.Size = New System.Drawing.Size(121, 21)
        Me.ComboBoxZones.TabIndex = 12
        Me.ComboBoxZones.Visible = False
        '
        'FormPrimaveraBaseline
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(831, 502)
        Me.Controls.Add(Me.ButtonClose)
        Me.Controls.Add(Me.ButtonHelp)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.GroupBoxP6)
        Me.Controls.Add(Me.GroupBoxP3)
        Me.Controls.Add(Me.GroupBoxPrimaveraVersion)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormPrimaveraBaseline"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "OBVOBEX (Primavera Project)"
        Me.GroupBoxPrimaveraVersion.ResumeLayout(False)
        Me.GroupBoxPrimaveraVersion.PerformLayout()
        Me.GroupBoxP3.ResumeLayout(False)
        Me.GroupBoxP3Project.ResumeLayout(False)
        Me.GroupBoxP3Project.PerformLayout()
        Me.GroupBoxConnectP3.ResumeLayout(False)
        Me.GroupBoxP3UserInfo.ResumeLayout(False)
        Me.GroupBoxP3UserInfo.PerformLayout()
        Me.GroupBoxP3ProjectInfo.ResumeLayout(False)
        Me.GroupBoxP3ProjectInfo.PerformLayout()
        Me.GroupBoxP6.ResumeLayout(False)
        Me.GroupBoxP6ProjectInfo.ResumeLayout(False)
        Me.GroupBoxP6ProjectInfo.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBoxPrimaveraVersion As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonP6 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonP3 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBoxP3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBoxP6 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBoxP3ProjectInfo As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ButtonOpenP3BaselineProject As System.Windows.Forms.Button
    Friend WithEvents TextBoxP3BaselinePath As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ButtonTestP3Connection As System.Windows.Forms.Button
    Friend WithEvents TextBoxP3ProjectTitle As System.Windows.Forms.TextBox
    Friend WithEvents ButtonLoadP3baselineProject As System.Windows.Forms.Button
    Friend WithEvents GroupBoxConnectP3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TextBoxP3Password As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxP3username As System.Windows.Forms.TextBox
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabelStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripProgressBar As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents ButtonHelp As System.Windows.Forms.Button
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBoxP6ProjectInfo As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBoxP6Baseline As System.Windows.Forms.ComboBox
    Friend WithEvents ButtonLoadP6baselineProject As System.Windows.Forms.Button
    Friend WithEvents ButtonConnectP6 As System.Windows.Forms.Button
    Friend WithEvents GroupBoxP3Project As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBoxP3UserInfo As System.Windows.Forms.GroupBox
    Friend WithEvents OpenFileDialogP3 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents TextBoxP3BaselineProject As System.Windows.Forms.TextBox
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents ListBox2 As System.Windows.Forms.ListBox
    Friend WithEvents ComboBoxZones As System.Windows.Forms.ComboBox
End Class
