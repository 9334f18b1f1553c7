''' <summary>
''' On load, navigates Wb to the address held in the shared WebAddress field.
''' </summary>
Public Class FormWebLink

    Private Sub FormWebLink_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Wb.Navigate(WebAddress)
    End Sub
End Class
