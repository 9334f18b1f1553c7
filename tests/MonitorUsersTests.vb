''' <summary>
''' Opens Form_Monitor_Users from FormProjects' link and, while that modal dialog is shown, adds and
''' then removes a monitor by e-mail. Each step is checked in the dialog's list and through
''' readMonitorProjects run as user 2, the added monitor, whose project count follows the change. An
''' unknown e-mail raises a message box and leaves the list as it was.
''' </summary>
Public Class MonitorUsersTests
    Inherits JobTest

    <Fact>
    Public Sub AMonitorAddedByEmailSeesTheProjectUntilRemoved()
        Sql("insert into dorlelio_users (user_full_name, user_email, password) values ('Site Manager', 'site@example.com', 'site')")
        AttachedProject()
        Dim monitorsOf = Function()
                             OBVOBEX.Module1.userid = "2"
                             OBVOBEX.Module1.readMonitorProjects()
                             ' userid goes back to 1 so the dialog's later handlers still act for
                             ' the logged-in owner.
                             OBVOBEX.Module1.userid = "1"
                             Return OBVOBEX.Module1.numOfMonitorProjects
                         End Function

        During(Of OBVOBEX.Form_Monitor_Users)(
            Sub() Run(Forms.FormProjects, "LinkLabelDORLELIO_Users_LinkClicked", Nothing, New LinkLabelLinkClickedEventArgs(Nothing)),
            Sub(form)
                form.TextBoxEmail.Text = "site@example.com"
                Run(form, "ButtonAdd_Click")
                Assert.Equal({"Site Manager (site@example.com)"}, form.ListBoxUsers.Items.Cast(Of String)())
                Assert.Equal(1, monitorsOf())

                form.TextBoxEmail.Text = "nobody@example.com"
                Run(form, "ButtonAdd_Click")
                Assert.Contains(Dialogs.Seen, Function(s) s.Contains("No OBVOBEX user has the email nobody@example.com"))
                Assert.Equal(1, form.ListBoxUsers.Items.Count)

                form.ListBoxUsers.SelectedIndex = 0
                Run(form, "ButtonRemove_Click")
                Assert.Empty(form.ListBoxUsers.Items)
                Assert.Equal(0, monitorsOf())
            End Sub)
    End Sub
End Class
