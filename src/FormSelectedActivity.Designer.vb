<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormSelectedActivity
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
        Me.ListBoxActivity = New System.Windows.Forms.ListBox
        Me.SuspendLayout()
        '
        'ListBoxActivity
        '
        Me.ListBoxActivity.FormattingEnabled = True
        Me.ListBoxActivity.Location = New System.Drawing.Point(12, 12)
        Me.ListBoxActivity.Name = "ListBoxActivity"
        Me.ListBoxActivity.Size = New System.Drawing.Size(259, 108)
        Me.ListBoxActivity.TabIndex = 0
        '
        'FormSelectedActivity
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(284, 132)
        Me.Controls.Add(Me.ListBoxActivity)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormSelectedActivity"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Selected Activity"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ListBoxActivity As System.Windows.Forms.ListBox
End Class
