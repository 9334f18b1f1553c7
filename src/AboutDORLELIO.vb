''' <summary>
''' Modal about dialog whose button ends it with an OK result, and whose two link labels each store
''' a web address in WebAddress before showing FormWebLink modally.
''' </summary>
Public NotInheritable Class AboutDORLELIO


    Private Sub AboutDORLELIO_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub LabelVersion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Ends the dialog without disposing this form instance, so it can be shown again.
        DialogResult = DialogResult.OK
    End Sub

    Private Sub LinkLabelRegisterNow_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelRegisterNow.LinkClicked
        WebAddress = "http://www.fabrikam-planning.example/index_new_user.asp"
        ' ShowDialog blocks here until FormWebLink closes, and WebAddress is set first so it
        ' already holds this link's address when that form opens.
        FormWebLink.ShowDialog()
    End Sub

    Private Sub LinkLabelLearnMore_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelLearnMore.LinkClicked
        ' WebAddress is overwritten on each click, so it always holds the address of the last link
        ' clicked.
        WebAddress = "http://www.fabrikam-planning.example/products/details_2.htm"
        FormWebLink.ShowDialog()
    End Sub
End Class
