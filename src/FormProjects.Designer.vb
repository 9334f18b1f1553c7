<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormProjects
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormProjects))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.TabControlProjects = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.ListBoxProjects = New System.Windows.Forms.ListBox
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.ListBoxMonitorProjects = New System.Windows.Forms.ListBox
        Me.GroupBoxOutput = New System.Windows.Forms.GroupBox
        Me.ButtonPDViewer = New System.Windows.Forms.Button
        Me.LinkLabelProgressDrawing = New System.Windows.Forms.LinkLabel
        Me.ButtonViewCAD = New System.Windows.Forms.Button
        Me.GroupBoxProperties = New System.Windows.Forms.GroupBox
        Me.LinkLabelDORLELIO_Users = New System.Windows.Forms.LinkLabel
        Me.ButtonDeleteProject = New System.Windows.Forms.Button
        Me.LinkLabelProcess = New System.Windows.Forms.LinkLabel
        Me.ButtonProcess = New System.Windows.Forms.Button
        Me.LinkLabelPrimaveraProject = New System.Windows.Forms.LinkLabel
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.ButtonPrimaveraProject = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.LinkLabelAttachCAD = New System.Windows.Forms.LinkLabel
        Me.ButtonAttachCADDrawing = New System.Windows.Forms.Button
        Me.LinkLabelSampleProject = New System.Windows.Forms.LinkLabel
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripProgressBar1 = New System.Windows.Forms.ToolStripProgressBar
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.Button1 = New System.Windows.Forms.Button
        Me.txtprojectname = New System.Windows.Forms.TextBox
        Me.Button2 = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.GroupBoxNewProject = New System.Windows.Forms.GroupBox
        Me.ButtonCancelNewProject = New System.Windows.Forms.Button
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.ToolStripProgressBar2 = New System.Windows.Forms.ToolStripProgressBar
        Me.GroupBox1.SuspendLayout()
        Me.TabControlProjects.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBoxOutput.SuspendLayout()
        Me.GroupBoxProperties.SuspendLayout()
        Me.GroupBoxNewProject.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TabControlProjects)
        Me.GroupBox1.Controls.Add(Me.GroupBoxOutput)
        Me.GroupBox1.Controls.Add(Me.GroupBoxProperties)
        Me.GroupBox1.Location = New System.Drawing.Point(13, 46)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(727, 349)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Projects"
        '
        'TabControlProjects
        '
        Me.TabControlProjects.Controls.Add(Me.TabPage1)
        Me.TabControlProjects.Controls.Add(Me.TabPage2)
        Me.TabControlProjects.Location = New System.Drawing.Point(8, 19)
        Me.TabControlProjects.Name = "TabControlProjects"
        Me.TabControlProjects.SelectedIndex = 0
        Me.TabControlProjects.Size = New System.Drawing.Size(707, 108)
        Me.TabControlProjects.TabIndex = 3
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.ListBoxProjects)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(699, 82)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "My Projects"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'ListBoxProjects
        '
        Me.ListBoxProjects.FormattingEnabled = True
        Me.ListBoxProjects.Location = New System.Drawing.Point(6, 6)
        Me.ListBoxProjects.Name = "ListBoxProjects"
        Me.ListBoxProjects.Size = New System.Drawing.Size(687, 69)
        Me.ListBoxProjects.TabIndex = 0
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.ListBoxMonitorProjects)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(699, 82)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Monitor Projects"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'ListBoxMonitorProjects
        '
        Me.ListBoxMonitorProjects.FormattingEnabled = True
        Me.ListBoxMonitorProjects.Location = New System.Drawing.Point(7, 7)
        Me.ListBoxMonitorProjects.Name = "ListBoxMonitorProjects"
        Me.ListBoxMonitorProjects.Size = New System.Drawing.Size(686, 69)
        Me.ListBoxMonitorProjects.TabIndex = 0
        '
        'GroupBoxOutput
        '
        Me.GroupBoxOutput.Controls.Add(Me.ButtonPDViewer)
        Me.GroupBoxOutput.Controls.Add(Me.LinkLabelProgressDrawing)
        Me.GroupBoxOutput.Controls.Add(Me.ButtonViewCAD)
        Me.GroupBoxOutput.Enabled = False
        Me.GroupBoxOutput.Location = New System.Drawing.Point(353, 162)
        Me.GroupBoxOutput.Name = "GroupBoxOutput"
        Me.GroupBoxOutput.Size = New System.Drawing.Size(362, 139)
        Me.GroupBoxOutput.TabIndex = 2
        Me.GroupBoxOutput.TabStop = False
        Me.GroupBoxOutput.Text = "Output"
        '
        'ButtonPDViewer
        '
        Me.ButtonPDViewer.Location = New System.Drawing.Point(55, 64)
        Me.ButtonPDViewer.Name = "ButtonPDViewer"
        Me.ButtonPDViewer.Size = New System.Drawing.Size(195, 23)
        Me.ButtonPDViewer.TabIndex = 7
        Me.ButtonPDViewer.Text = "Load OBVOBEX Viewer..."
        Me.ButtonPDViewer.UseVisualStyleBackColor = True
        '
        'LinkLabelProgressDrawing
        '
        Me.LinkLabelProgressDrawing.AutoSize = True
        Me.LinkLabelProgressDrawing.Location = New System.Drawing.Point(256, 69)
        Me.LinkLabelProgressDrawing.Name = "LinkLabelProgressDrawing"
        Me.LinkLabelProgressDrawing.Size = New System.Drawing.Size(71, 13)
        Me.LinkLabelProgressDrawing.TabIndex = 6
        Me.LinkLabelProgressDrawing.TabStop = True
        Me.LinkLabelProgressDrawing.Text = "What is this ?"
        '
        'ButtonViewCAD
        '
        Me.ButtonViewCAD.Location = New System.Drawing.Point(-49, 106)
        Me.ButtonViewCAD.Name = "ButtonViewCAD"
        Me.ButtonViewCAD.Size = New System.Drawing.Size(195, 23)
        Me.ButtonViewCAD.TabIndex = 0
        Me.ButtonViewCAD.Text = "View Progress Drawing..."
        Me.ButtonViewCAD.UseVisualStyleBackColor = True
        Me.ButtonViewCAD.Visible = False
        '
        'GroupBoxProperties
        '
        Me.GroupBoxProperties.Controls.Add(Me.LinkLabelDORLELIO_Users)
        Me.GroupBoxProperties.Controls.Add(Me.ButtonDeleteProject)
        Me.GroupBoxProperties.Controls.Add(Me.LinkLabelProcess)
        Me.GroupBoxProperties.Controls.Add(Me.ButtonProcess)
        Me.GroupBoxProperties.Controls.Add(Me.LinkLabelPrimaveraProject)
        Me.GroupBoxProperties.Controls.Add(Me.Label2)
        Me.GroupBoxProperties.Controls.Add(Me.Label3)
        Me.GroupBoxProperties.Controls.Add(Me.ButtonPrimaveraProject)
        Me.GroupBoxProperties.Controls.Add(Me.Label1)
        Me.GroupBoxProperties.Controls.Add(Me.LinkLabelAttachCAD)
        Me.GroupBoxProperties.Controls.Add(Me.ButtonAttachCADDrawing)
        Me.GroupBoxProperties.Enabled = False
        Me.GroupBoxProperties.Location = New System.Drawing.Point(8, 133)
        Me.GroupBoxProperties.Name = "GroupBoxProperties"
        Me.GroupBoxProperties.Size = New System.Drawing.Size(339, 201)
        Me.GroupBoxProperties.TabIndex = 1
        Me.GroupBoxProperties.TabStop = False
        Me.GroupBoxProperties.Text = "Properties"
        '
        'LinkLabelDORLELIO_Users
        '
        Me.LinkLabelDORLELIO_Users.AutoSize = True
        Me.LinkLabelDORLELIO_Users.Location = New System.Drawing.Point(52, 177)
        Me.LinkLabelDORLELIO_Users.Name = "LinkLabelDORLELIO_Users"
        Me.LinkLabelDORLELIO_Users.Size = New System.Drawing.Size(108, 13)
        Me.LinkLabelDORLELIO_Users.TabIndex = 8
        Me.LinkLabelDORLELIO_Users.TabStop = True
        Me.LinkLabelDORLELIO_Users.Text = "Project Monitor Users"
        '
        'ButtonDeleteProject
        '
        Me.ButtonDeleteProject.Enabled = False
        Me.ButtonDeleteProject.Location = New System.Drawing.Point(175, 172)
        Me.ButtonDeleteProject.Name = "ButtonDeleteProject"
        Me.ButtonDeleteProject.Size = New System.Drawing.Size(75, 23)
        Me.ButtonDeleteProject.TabIndex = 3
        Me.ButtonDeleteProject.Text = "Delete"
        Me.ButtonDeleteProject.UseVisualStyleBackColor = True
        '
        'LinkLabelProcess
        '
        Me.LinkLabelProcess.AutoSize = True
        Me.LinkLabelProcess.Location = New System.Drawing.Point(256, 135)
        Me.LinkLabelProcess.Name = "LinkLabelProcess"
        Me.LinkLabelProcess.Size = New System.Drawing.Size(71, 13)
        Me.LinkLabelProcess.TabIndex = 7
        Me.LinkLabelProcess.TabStop = True
        Me.LinkLabelProcess.Text = "What is this ?"
        '
        'ButtonProcess
        '
        Me.ButtonProcess.Location = New System.Drawing.Point(56, 125)
        Me.ButtonProcess.Name = "ButtonProcess"
        Me.ButtonProcess.Size = New System.Drawing.Size(194, 23)
        Me.ButtonProcess.TabIndex = 6
        Me.ButtonProcess.Text = "Process..."
        Me.ButtonProcess.UseVisualStyleBackColor = True
        '
        'LinkLabelPrimaveraProject
        '
        Me.LinkLabelPrimaveraProject.AutoSize = True
        Me.LinkLabelPrimaveraProject.Location = New System.Drawing.Point(256, 84)
        Me.LinkLabelPrimaveraProject.Name = "LinkLabelPrimaveraProject"
        Me.LinkLabelPrimaveraProject.Size = New System.Drawing.Size(71, 13)
        Me.LinkLabelPrimaveraProject.TabIndex = 3
        Me.LinkLabelPrimaveraProject.TabStop = True
        Me.LinkLabelPrimaveraProject.Text = "What is this ?"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(11, 84)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(38, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Step 2"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(11, 130)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(38, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Step 3"
        '
        'ButtonPrimaveraProject
        '
        Me.ButtonPrimaveraProject.Location = New System.Drawing.Point(55, 79)
        Me.ButtonPrimaveraProject.Name = "ButtonPrimaveraProject"
        Me.ButtonPrimaveraProject.Size = New System.Drawing.Size(195, 23)
        Me.ButtonPrimaveraProject.TabIndex = 2
        Me.ButtonPrimaveraProject.Text = "Primavera Project..."
        Me.ButtonPrimaveraProject.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(11, 39)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(38, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Step 1"
        '
        'LinkLabelAttachCAD
        '
        Me.LinkLabelAttachCAD.AutoSize = True
        Me.LinkLabelAttachCAD.Location = New System.Drawing.Point(256, 39)
        Me.LinkLabelAttachCAD.Name = "LinkLabelAttachCAD"
        Me.LinkLabelAttachCAD.Size = New System.Drawing.Size(71, 13)
        Me.LinkLabelAttachCAD.TabIndex = 1
        Me.LinkLabelAttachCAD.TabStop = True
        Me.LinkLabelAttachCAD.Text = "What is this ?"
        '
        'ButtonAttachCADDrawing
        '
        Me.ButtonAttachCADDrawing.Location = New System.Drawing.Point(55, 34)
        Me.ButtonAttachCADDrawing.Name = "ButtonAttachCADDrawing"
        Me.ButtonAttachCADDrawing.Size = New System.Drawing.Size(195, 23)
        Me.ButtonAttachCADDrawing.TabIndex = 0
        Me.ButtonAttachCADDrawing.Text = "AutoCAD Drawing..."
        Me.ButtonAttachCADDrawing.UseVisualStyleBackColor = True
        '
        'LinkLabelSampleProject
        '
        Me.LinkLabelSampleProject.AutoSize = True
        Me.LinkLabelSampleProject.Location = New System.Drawing.Point(111, 18)
        Me.LinkLabelSampleProject.Name = "LinkLabelSampleProject"
        Me.LinkLabelSampleProject.Size = New System.Drawing.Size(104, 13)
        Me.LinkLabelSampleProject.TabIndex = 4
        Me.LinkLabelSampleProject.TabStop = True
        Me.LinkLabelSampleProject.Text = "Get a sample project"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(38, 17)
        Me.ToolStripStatusLabel1.Text = "Ready"
        '
        'ToolStripProgressBar1
        '
        Me.ToolStripProgressBar1.Name = "ToolStripProgressBar1"
        Me.ToolStripProgressBar1.Size = New System.Drawing.Size(300, 16)
        Me.ToolStripProgressBar1.Visible = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(21, 13)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(84, 23)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "New Project"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'txtprojectname
        '
        Me.txtprojectname.Location = New System.Drawing.Point(83, 13)
        Me.txtprojectname.Name = "txtprojectname"
        Me.txtprojectname.Size = New System.Drawing.Size(167, 20)
        Me.txtprojectname.TabIndex = 3
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(256, 11)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(83, 23)
        Me.Button2.TabIndex = 4
        Me.Button2.Text = "Create"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(71, 13)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Project Name"
        '
        'GroupBoxNewProject
        '
        Me.GroupBoxNewProject.Controls.Add(Me.ButtonCancelNewProject)
        Me.GroupBoxNewProject.Controls.Add(Me.Button2)
        Me.GroupBoxNewProject.Controls.Add(Me.Label4)
        Me.GroupBoxNewProject.Controls.Add(Me.txtprojectname)
        Me.GroupBoxNewProject.Location = New System.Drawing.Point(308, 2)
        Me.GroupBoxNewProject.Name = "GroupBoxNewProject"
        Me.GroupBoxNewProject.Size = New System.Drawing.Size(432, 45)
        Me.GroupBoxNewProject.TabIndex = 3
        Me.GroupBoxNewProject.TabStop = False
        Me.GroupBoxNewProject.Text = "New Project"
        Me.GroupBoxNewProject.Visible = False
        '
        'ButtonCancelNewProject
        '
        Me.ButtonCancelNewProject.Location = New System.Drawing.Point(345, 13)
        Me.ButtonCancelNewProject.Name = "ButtonCancelNewProject"
        Me.ButtonCancelNewProject.Size = New System.Drawing.Size(75, 23)
        Me.ButtonCancelNewProject.TabIndex = 6
        Me.ButtonCancelNewProject.Text = "Cancel"
        Me.ButtonCancelNewProject.UseVisualStyleBackColor = True
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripProgressBar2})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 407)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(751, 22)
        Me.StatusStrip1.TabIndex = 4
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripProgressBar2
        '
        Me.ToolStripProgressBar2.Name = "ToolStripProgressBar2"
        Me.ToolStripProgressBar2.Size = New System.Drawing.Size(300, 16)
        '
        'FormProjects
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(751, 429)
        Me.Controls.Add(Me.LinkLabelSampleProject)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.GroupBoxNewProject)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormProjects"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "OBVOBEX (Projects)"
        Me.GroupBox1.ResumeLayout(False)
        Me.TabControlProjects.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBoxOutput.ResumeLayout(False)
        Me.GroupBoxOutput.PerformLayout()
        Me.GroupBoxProperties.ResumeLayout(False)
        Me.GroupBoxProperties.PerformLayout()
        Me.GroupBoxNewProject.ResumeLayout(False)
        Me.GroupBoxNewProject.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBoxProperties As System.Windows.Forms.GroupBox
    Friend WithEvents ButtonPrimaveraProject As System.Windows.Forms.Button
    Friend WithEvents LinkLabelAttachCAD As System.Windows.Forms.LinkLabel
    Friend WithEvents ButtonAttachCADDrawing As System.Windows.Forms.Button
    Friend WithEvents ListBoxProjects As System.Windows.Forms.ListBox
    Friend WithEvents GroupBoxOutput As System.Windows.Forms.GroupBox
    Friend WithEvents LinkLabelProgressDrawing As System.Windows.Forms.LinkLabel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ButtonViewCAD As System.Windows.Forms.Button
    Friend WithEvents LinkLabelPrimaveraProject As System.Windows.Forms.LinkLabel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripProgressBar1 As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents txtprojectname As System.Windows.Forms.TextBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBoxNewProject As System.Windows.Forms.GroupBox
    Friend WithEvents ButtonCancelNewProject As System.Windows.Forms.Button
    Friend WithEvents ButtonDeleteProject As System.Windows.Forms.Button
    Friend WithEvents LinkLabelSampleProject As System.Windows.Forms.LinkLabel
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripProgressBar2 As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents ButtonPDViewer As System.Windows.Forms.Button
    Friend WithEvents ButtonProcess As System.Windows.Forms.Button
    Friend WithEvents LinkLabelProcess As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelDORLELIO_Users As System.Windows.Forms.LinkLabel
    Friend WithEvents TabControlProjects As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents ListBoxMonitorProjects As System.Windows.Forms.ListBox

End Class
