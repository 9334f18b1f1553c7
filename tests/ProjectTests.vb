Imports System.IO

Public Class ProjectTests
    Inherits JobTest

    <Fact>
    Public Sub StartWithNoServerSaysSoAndEnds()
        ' Nothing listens on Port + 1, so the program's first request fails; it shows a message
        ' box and ends once that is answered.
        Using program As New ProgramProcess(Port + 1)
            program.Answer()
            Assert.True(program.Ended())
        End Using
    End Sub

    <Fact>
    Public Sub AnotherLatestVersionEndsTheProgram()
        ' A latest_version other than the program's makes it show New Version Released after login
        ' and end.
        Sql("update config set latest_version = '2.0'")
        Using program As New ProgramProcess(Port)
            program.LogIn("planner@example.com", "planner")
            program.Window("New Version Released")
            program.Answer()
            Assert.True(program.Ended())
        End Using
    End Sub

    <Fact>
    Public Sub CreateInsertsTheNewProject()
        Sql("update dorlelio_users set login_count_obvobex = 10")
        Using program As New ProgramProcess(Port)
            program.LogIn("planner@example.com", "planner")
            program.Click("New Project")
            program.Type("Bridge")
            program.Click("Create")
            program.Window("New Project")
            program.Answer()
            Assert.True(program.Ended())
        End Using
        ' The Using block ends first, so the row is read after the program has exited; user 1 is
        ' the seed's planner.
        Assert.Equal(1L, Scalar("select user_id from OBVOBEX_projects where project_name = 'Bridge'"))
    End Sub

    <Fact>
    Public Sub NewProjectNeedsANameAndRoomUnderTheLimit()
        LogIn()
        ' Button2_Click is run with no project name entered.
        Run(Forms.FormProjects, "Button2_Click")
        Sql("update config set max_projects = 0")
        ' readconfig reloads the config row, so max_projects 0 holds for the Button1_Click that
        ' follows.
        Forms.FormProjects.readconfig()
        Run(Forms.FormProjects, "Button1_Click")

        Assert.Contains(Dialogs.Seen, Function(s) s.Contains("Please enter a project name"))
        Assert.Contains(Dialogs.Seen, Function(s) s.Contains("The maximum limit of projects has been exceeded"))
        ' Neither attempt inserted a row.
        Assert.Equal(0L, Scalar("select count(*) from OBVOBEX_projects"))
    End Sub

    <Fact>
    Public Sub ChoosingAProjectSetsTheStepsFromItsStatuses()
        Sql("insert into OBVOBEX_projects (project_name, user_id, autocad_status) values ('Drawn', 1, 1)")
        Sql("insert into OBVOBEX_projects (project_name, user_id, autocad_status, primavera_status, process_status, locked) values ('Locked', 1, 1, 1, 1, 1)")
        LogIn()
        Dim projects As OBVOBEX.FormProjects = Forms.FormProjects

        ' Drawn has only autocad_status set, so the drawing button is black, the next step red,
        ' and the later steps stay disabled.
        projects.ListBoxProjects.SelectedIndex = 0
        Assert.Equal(Color.Black, projects.ButtonAttachCADDrawing.ForeColor)
        Assert.Equal(Color.Red, projects.ButtonPrimaveraProject.ForeColor)
        Assert.False(projects.ButtonProcess.Enabled)
        Assert.False(projects.ButtonPDViewer.Enabled)

        projects.ListBoxProjects.SelectedIndex = 1
        ' Locked has every status and locked set: its drawing and properties can't be changed, but
        ' the viewer opens.
        Assert.False(projects.ButtonAttachCADDrawing.Enabled)
        Assert.False(projects.GroupBoxProperties.Enabled)
        Assert.True(projects.ButtonPDViewer.Enabled)
    End Sub

    <Fact>
    Public Sub DeleteRemovesTheProjectFromServerAndList()
        Sql("insert into OBVOBEX_projects (project_name, user_id) values ('Old', 1)")
        Sql("insert into OBVOBEX_projects (project_name, user_id) values ('Kept', 1)")
        LogIn()
        Forms.FormProjects.ListBoxProjects.SelectedIndex = 0
        Run(Forms.FormProjects, "ButtonDeleteProject_Click")

        Assert.Equal({"Kept"}, Forms.FormProjects.ListBoxProjects.Items.Cast(Of String)())
        ' The project is gone from the server's table as well as from the list.
        Assert.Equal({"Kept"}, Server.Rows("select project_name from OBVOBEX_projects").Select(Function(r) r(0)))
    End Sub
End Class
