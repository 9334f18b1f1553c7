<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormProjectInfo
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
        Me.ListBoxProjectInfo = New System.Windows.Forms.ListBox
        Me.SuspendLayout()
        '
        'ListBoxProjectInfo
        '
        Me.ListBoxProjectInfo.FormattingEnabled = True
        Me.ListBoxProjectInfo.Location = New System.Drawing.Point(12, 12)
        Me.ListBoxProjectInfo.Name = "ListBoxProjectInfo"
        Me.ListBoxProjectInfo.Size = New System.Drawing.Size(300, 95)
        Me.ListBoxProjectInfo.TabIndex = 0
        '
        'FormProjectInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(324, 119)
        Me.Controls.Add(Me.ListBoxProjectInfo)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormProjectInfo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Project Info"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ListBoxProjectInfo As System.Windows.Forms.ListBox
End Class
