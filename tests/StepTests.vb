Imports System.IO

''' <summary>
''' Each test seeds one project, numbered 7 and owned by user 1, then drives either a separate
''' program process or the in-process forms. It then reads back the database rows and the files that
''' the step left behind.
''' </summary>
Public Class StepTests
    Inherits JobTest

    ''' <summary>
    ''' Every row of dorlelio_users gets login_count_obvobex set to 10 before the project row goes
    ''' in. Callers pass columns and values with their own leading ", " so that they append after
    ''' user_id and 1. Passing two empty strings leaves every other column at its table default.
    ''' </summary>
    Private Sub Project(ByVal columns As String, ByVal values As String)
        Sql("update dorlelio_users set login_count_obvobex = 10")
        Sql("insert into OBVOBEX_projects (project_id, project_name, user_id" & columns & ") values (7, 'Tower', 1" & values & ")")
    End Sub

    <Fact>
    Public Sub Step1SendsTheDrawingAndItsLimits()
        Project("", "")
        ' The path is made absolute because the open dialog receives it as typed text, not
        ' relative to the program's working directory.
        Dim drawing As String = Path.GetFullPath("tower.dwg")
        File.WriteAllText(drawing, Dxf())
        Using program As New ProgramProcess(Port)
            program.LogIn("planner@example.com", "planner")
            program.Click("My Projects", 20, 10)
            program.Click("AutoCAD Drawing...")
            program.Window("Open")
            program.Type(drawing)
            program.Key("Return")
            ' Answering the box titled OBVOBEX must let the program exit; the Ended assertion
            ' fails if it is still running.
            program.Window("OBVOBEX")
            program.Answer()
            Assert.True(program.Ended())
        End Using
        ' The expected row is an Object array, and Equal compares element types as well as values.
        ' The status is therefore written as 1L to match the Long that the database returns.
        Assert.Equal({0.0, 0.0, 100.0, 50.0, 1L}, Server.Rows("select xmin, ymin, xmax, ymax, autocad_status from OBVOBEX_projects")(0))
        ' The server keeps the upload under the project id, so project 7 is stored as 7.DWG, byte
        ' for byte the text written above.
        Assert.Equal(Dxf(), File.ReadAllText(Path.Combine(Server.DrawingFolder, "7.DWG")))
    End Sub

    <Fact>
    Public Sub Step1RefusesADrawingOverTheSizeLimit()
        ' A limit of 0.0001 MB is about a hundred bytes, so the drawing text exceeds it and the
        ' upload is refused.
        Project(", dwg_size_limit", ", 0.0001")
        Dim drawing As String = Path.GetFullPath("tower.dwg")
        File.WriteAllText(drawing, Dxf())
        LogIn()
        Forms.FormProjects.ListBoxProjects.SelectedIndex = 0
        ' The handler opens its own file dialog, so the file name is set on that dialog when it is
        ' shown rather than before the click.
        Dialogs.OnForm = Sub(f) Forms.FormProjects.OpenFileDialog1.FileName = drawing
        Run(Forms.FormProjects, "ButtonAttachCADDrawing_Click")

        Assert.Contains(Dialogs.Seen, Function(s) s.Contains("DWG file size exceed the limit. This project limit 0.0001 MB"))
        ' The refused upload must leave autocad_status at its default of 0.
        Assert.Equal(0L, Scalar("select autocad_status from OBVOBEX_projects"))
    End Sub

    ''' <summary>
    ''' Puts the drawing straight into the server's folder, as step 1 would, and optionally adds
    ''' activities A100 and A300. It then runs the program through Process and Start, and waits for
    ''' a window titled done. Every caller passes "OBVOBEX" as done.
    ''' </summary>
    Private Sub Process(ByVal done As String, Optional ByVal activities As Boolean = True, Optional ByVal language As String = Nothing)
        File.WriteAllText(Path.Combine(Server.DrawingFolder, "7.DWG"), Dxf())
        If activities Then
            Sql("insert into OBVOBEX_layers (project_id, activity_id, pct, activity_description, e_s, e_f, p_s, p_f) values (7, 'A100', 0, 'Foundations', '2009-01-05', '2009-02-01', '2009-01-05', '2009-02-01')")
            Sql("insert into OBVOBEX_layers (project_id, activity_id, pct, activity_description, e_s, e_f, p_s, p_f) values (7, 'A300', 0, 'Roof', '2009-03-01', '2009-04-01', '2009-03-01', '2009-04-01')")
        End If
        Using program As New ProgramProcess(Port, language)
            program.LogIn("planner@example.com", "planner")
            program.Click("My Projects", 20, 10)
            program.Click("Process...")
            program.Click("Start")
            program.Window(done)
            program.Answer()
            Assert.True(program.Ended())
        End Using
    End Sub

    <Fact>
    Public Sub Step3ReadsTheDrawingIntoTheServer()
        Project(", autocad_status, primavera_status", ", 1, 1")
        ' on a machine whose culture writes a decimal comma
        Process("OBVOBEX", language:="de_DE.UTF-8")

        ' BACKGROUND, ZONES and the layers with activities; A200 has none
        Assert.Equal({"A100", "A300", "BACKGROUND", "ZONES"}, Server.Rows("select activity_id from OBVOBEX_lines order by activity_id").Select(Function(r) r(0)))
        ' Both sides are rounded to six places, so an end angle stored with fewer digits still
        ' matches a right angle. Each value goes through CDbl whatever type the row holds.
        Assert.Equal({25.0, 20.0, 0.0, Math.Round(Math.PI / 2, 6), 5.0}, Server.Rows("select c_x, c_y, s_angle, e_angle, radius from OBVOBEX_arcs")(0).Select(Function(v) Math.Round(CDbl(v), 6)))
        ' The ampersand and angle brackets must survive the trip into the table unchanged.
        Assert.Equal({"Block C & D <2>", 2.0}, Server.Rows("select content, ht from OBVOBEX_text where activity_id = 'A300'")(0))
        Assert.Equal(1L, Scalar("select process_status from OBVOBEX_projects"))
    End Sub

    <Fact>
    Public Sub Step3ReadsTheSiteAndZonesOfADrawingWithNoActivities()
        Project(", autocad_status, primavera_status", ", 1, 1")
        Process("OBVOBEX", activities:=False)

        Assert.Equal({"BACKGROUND", "ZONES"}, Server.Rows("select activity_id from OBVOBEX_lines order by activity_id").Select(Function(r) r(0)))
        Assert.Equal(1L, Scalar("select process_status from OBVOBEX_projects"))
    End Sub

    <Fact>
    Public Sub Step3RefusesADrawingOverTheObjectLimit()
        ' With an object limit of 7 the drawing is refused during processing.
        Project(", autocad_status, primavera_status, autocad_object_limit", ", 1, 1, 7")
        Process("OBVOBEX")

        ' Refusal stores no lines at all, not just the first seven objects.
        Assert.Equal(0L, Scalar("select count(*) from OBVOBEX_lines"))
        Assert.Equal(0L, Scalar("select process_status from OBVOBEX_projects"))
    End Sub
End Class
