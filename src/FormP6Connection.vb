''' <summary>
''' Fills the text boxes from the shared connection values on load; OK writes the edits back to
''' those values and saves them as attributes of a single root element in settings.xml before
''' closing.
''' </summary>
Public Class FormP6Connection
    Private Sub FormP6Connection_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TextBoxServerName.Text = vservername
        TextBoxDBName.Text = vdbname
        TextBoxUsername.Text = vusername
        TextBoxPassword.Text = vpassword
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        ' The shared values change before the save runs, so they keep the edits even if saving
        ' throws.
        vservername = TextBoxServerName.Text
        vdbname = TextBoxDBName.Text
        vusername = TextBoxUsername.Text
        vpassword = TextBoxPassword.Text

        'keep the connection in settings.xml, where ButtonConnectP6_Click reads it next time
        Dim sDoc As New Xml.XmlDocument
        Dim root As Xml.XmlElement = sDoc.CreateElement("root")
        root.SetAttribute("servername", vservername)
        root.SetAttribute("dbname", vdbname)
        root.SetAttribute("username", vusername)
        root.SetAttribute("password", vpassword)
        sDoc.AppendChild(root)
        ' The path uses the process's current working directory, and Save replaces any existing
        ' file there.
        sDoc.Save(System.IO.Directory.GetCurrentDirectory() & "\settings.xml")

        Me.Close()
    End Sub
End Class
