''' <summary>
''' Drives FormLogin through the harness's LogIn and checks where each login leads, against rows
''' seeded in the server's database first. A valid login shows FormProjects with the user's own
''' projects in one list and the projects they monitor in the other, counts the login and opens
''' FormWebLink. A wrong password leaves FormProjects hidden and raises a message box. The SuperUser
''' login lists the projects of every user.
''' </summary>
Public Class LoginTests
    Inherits JobTest

    <Fact>
    Public Sub RightEmailAndPasswordOpenTheProjects()
        ' The client becomes user 2, after the seed's planner as user 1, so Mall is the client's.
        Sql("insert into dorlelio_users (user_full_name, user_email, password) values ('Client', 'client@example.com', 'client')")
        Sql("insert into OBVOBEX_projects (project_name, user_id) values ('Tower', 1)")
        Sql("insert into OBVOBEX_projects (project_name, user_id) values ('Mall', 2)")
        ' This row is what puts the client's Mall in user 1's monitor list.
        Sql("insert into OBVOBEX_monitor_users values (2, 1)")
        LogIn()

        Assert.True(Forms.FormProjects.Visible)
        Assert.Equal({"Tower"}, Forms.FormProjects.ListBoxProjects.Items.Cast(Of String)())
        Assert.Equal({"Mall"}, Forms.FormProjects.ListBoxMonitorProjects.Items.Cast(Of String)())
        Assert.Equal(1L, Scalar("select login_count_obvobex from dorlelio_users where user_id = 1"))
        Assert.Contains("FormWebLink", Dialogs.Seen)
    End Sub

    <Fact>
    Public Sub WrongPasswordIsRefused()
        LogIn(password:="wrong")

        Assert.False(Forms.FormProjects.Visible)
        Assert.Contains(Dialogs.Seen, Function(s) s.Contains("User Name and Password are not valid"))
    End Sub

    <Fact>
    Public Sub SuperUserSeesEveryUsersProjects()
        Sql("insert into dorlelio_users (user_full_name, user_email, password) values ('Super User', 'SuperUser', '<SUPERUSER_PASSWORD>')")
        Sql("insert into dorlelio_users (user_full_name, user_email, password) values ('Client', 'client@example.com', 'client')")
        Sql("insert into OBVOBEX_projects (project_name, user_id) values ('Tower', 1)")
        Sql("insert into OBVOBEX_projects (project_name, user_id) values ('Mall', 3)")
        LogIn("SuperUser", "<SUPERUSER_PASSWORD>")

        Assert.Equal({"Tower", "Mall"}, Forms.FormProjects.ListBoxProjects.Items.Cast(Of String)())
    End Sub
End Class
