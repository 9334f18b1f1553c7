''' <summary>
''' Fills the list with entries one to three of the shared SelectedActivityDetails array when the
''' form loads, after placing the form at screen point 100,100.
''' </summary>
Public Class FormSelectedActivity
    Private Sub FormSelectedActivity_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Left = 100
        Me.Top = 100
        ListBoxActivity.Items.Clear()
        ListBoxActivity.Items.Add(SelectedActivityDetails(1))
        ListBoxActivity.Items.Add(SelectedActivityDetails(2))
        ListBoxActivity.Items.Add(SelectedActivityDetails(3))
    End Sub
End Class
