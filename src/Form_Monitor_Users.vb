Public Class Form_Monitor_Users

    Dim monitorUsersData As Object
    Dim numOfMonitorUsers As Integer

    Private Sub Form_Monitor_Users_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TextBoxEmail.Text = ""
        readMonitorUsers()
    End Sub

    'ask the server for a page and open its answer as a recordset
    Private Function readPage(ByVal page As String) As ADODB.Recordset
        Dim data As New MSXML2.DOMDocument
        Dim xmlDoc As MSXML2.DOMDocument
        Dim xmlHTTP As New MSXML2.XMLHTTP

        xmlHTTP.open("GET", webXML_Path & page, False)
        xmlHTTP.send(data.xml)
        xmlDoc = New MSXML2.DOMDocument
        xmlDoc.load(xmlHTTP.responseStream)
        readPage = New ADODB.Recordset
        readPage.Open(xmlDoc)
    End Function

    Private Sub readMonitorUsers()
        With readPage("send_monitor_users.asp?project_id=" & projectID)
            numOfMonitorUsers = .RecordCount
            ListBoxUsers.Items.Clear()
            If numOfMonitorUsers > 0 Then
                monitorUsersData = .GetRows
                For i = 1 To numOfMonitorUsers
                    ListBoxUsers.Items.Add(monitorUsersData(1, i - 1) & " (" & monitorUsersData(2, i - 1) & ")")
                Next
            End If
        End With
    End Sub

    Private Sub ButtonAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAdd.Click
        If TextBoxEmail.Text = "" Then
            MsgBox("Please enter the email of the user to add")
            Exit Sub
        End If

        With readPage("add_monitor_user.asp?project_id=" & projectID & "&user_email=" & Uri.EscapeDataString(TextBoxEmail.Text))
            If .RecordCount = 0 Then
                MsgBox("No OBVOBEX user has the email " & TextBoxEmail.Text, MsgBoxStyle.Exclamation, "Project Monitor Users")
                Exit Sub
            End If
        End With

        TextBoxEmail.Text = ""
        readMonitorUsers()
    End Sub

    Private Sub ButtonRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRemove.Click
        If ListBoxUsers.SelectedIndex < 0 Then Exit Sub

        readPage("delete_monitor_user.asp?project_id=" & projectID & "&user_id=" & monitorUsersData(0, ListBoxUsers.SelectedIndex))
        readMonitorUsers()
    End Sub
End Class
