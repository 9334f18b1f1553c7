<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormWebLink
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormWebLink))
        Me.Wb = New System.Windows.Forms.WebBrowser
        Me.SuspendLayout()
        '
        'Wb
        '
        Me.Wb.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Wb.Location = New System.Drawing.Point(0, 0)
        Me.Wb.MinimumSize = New System.Drawing.Size(20, 20)
        Me.Wb.Name = "Wb"
        Me.Wb.Size = New System.Drawing.Size(710, 457)
        Me.Wb.TabIndex = 0
        '
        'FormWebLink
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(710, 457)
        Me.Controls.Add(Me.Wb)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FormWebLink"
        Me.Text = "OBVOBEX (Help)"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Wb As System.Windows.Forms.WebBrowser
End Class
