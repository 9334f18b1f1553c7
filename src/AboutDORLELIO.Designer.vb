<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AboutDORLELIO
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
        Me.LogoPictureBox = New System.Windows.Forms.PictureBox
        Me.TextBoxDescription = New System.Windows.Forms.TextBox
        Me.LinkLabelLearnMore = New System.Windows.Forms.LinkLabel
        Me.LinkLabelRegisterNow = New System.Windows.Forms.LinkLabel
        Me.Button1 = New System.Windows.Forms.Button
        CType(Me.LogoPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LogoPictureBox
        '
        Me.LogoPictureBox.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.LogoPictureBox.Image = My.Resources.Resources.logo_small
        Me.LogoPictureBox.Location = New System.Drawing.Point(12, 12)
        Me.LogoPictureBox.Name = "LogoPictureBox"
        Me.LogoPictureBox.Size = New System.Drawing.Size(247, 99)
        Me.LogoPictureBox.TabIndex = 1
        Me.LogoPictureBox.TabStop = False
        '
        'TextBoxDescription
        '
        Me.TextBoxDescription.Location = New System.Drawing.Point(284, 12)
        Me.TextBoxDescription.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.TextBoxDescription.Multiline = True
        Me.TextBoxDescription.Name = "TextBoxDescription"
        Me.TextBoxDescription.ReadOnly = True
        Me.TextBoxDescription.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextBoxDescription.Size = New System.Drawing.Size(294, 99)
        Me.TextBoxDescription.TabIndex = 2
        Me.TextBoxDescription.TabStop = False
        Me.TextBoxDescription.Text = "This program has been licensed to all DORLELIO members" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "DORLELIO - Fab" & _
            "rikam Planning Group" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "FREE to register in DORLELIO" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ww" & _
            "w.fabrikam-planning.example" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'LinkLabelLearnMore
        '
        Me.LinkLabelLearnMore.AutoSize = True
        Me.LinkLabelLearnMore.Location = New System.Drawing.Point(12, 118)
        Me.LinkLabelLearnMore.Name = "LinkLabelLearnMore"
        Me.LinkLabelLearnMore.Size = New System.Drawing.Size(61, 13)
        Me.LinkLabelLearnMore.TabIndex = 3
        Me.LinkLabelLearnMore.TabStop = True
        Me.LinkLabelLearnMore.Text = "Learn More"
        '
        'LinkLabelRegisterNow
        '
        Me.LinkLabelRegisterNow.AutoSize = True
        Me.LinkLabelRegisterNow.Location = New System.Drawing.Point(165, 118)
        Me.LinkLabelRegisterNow.Name = "LinkLabelRegisterNow"
        Me.LinkLabelRegisterNow.Size = New System.Drawing.Size(94, 13)
        Me.LinkLabelRegisterNow.TabIndex = 4
        Me.LinkLabelRegisterNow.TabStop = True
        Me.LinkLabelRegisterNow.Text = "FREE Registration"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(503, 118)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 5
        Me.Button1.Text = "OK"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'AboutDORLELIO
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(590, 150)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.LinkLabelRegisterNow)
        Me.Controls.Add(Me.LinkLabelLearnMore)
        Me.Controls.Add(Me.TextBoxDescription)
        Me.Controls.Add(Me.LogoPictureBox)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AboutDORLELIO"
        Me.Padding = New System.Windows.Forms.Padding(9)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "About"
        CType(Me.LogoPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LogoPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents TextBoxDescription As System.Windows.Forms.TextBox
    Friend WithEvents LinkLabelLearnMore As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelRegisterNow As System.Windows.Forms.LinkLabel
    Friend WithEvents Button1 As System.Windows.Forms.Button

End Class
