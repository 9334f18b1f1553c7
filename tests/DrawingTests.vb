Imports System.IO

Public Class DrawingTests
    Inherits JobTest

    ' A project with its drawing on the server and three activities: A100 done, A200 under way, A300 not started.
    Private Sub AttachedProject()
        Sql("update dorlelio_users set login_count_obvobex = 10")
        Sql("insert into OBVOBEX_projects (project_id, project_name, user_id, autocad_status, primavera_status, project_data_date, project_start_date, project_finish_date) values (7, 'Tower', 1, 1, 1, '2009-03-15', '2009-01-01', '2009-12-31')")
        Sql("insert into OBVOBEX_layers values (7, 'A100', 100, 'Foundations', '2009-01-05', '2009-02-01', '2009-01-05', '2009-02-01', '2009-01-06', '2009-02-03')")
        Sql("insert into OBVOBEX_layers (project_id, activity_id, pct, activity_description, e_s, e_f, p_s, p_f, a_s) values (7, 'A200', 40, 'Frame', '2009-02-01', '2009-05-01', '2009-02-01', '2009-05-01', '2009-02-10')")
        Sql("insert into OBVOBEX_layers (project_id, activity_id, pct, activity_description, e_s, e_f, p_s, p_f) values (7, 'A300', 0, 'Roof', '2009-03-01', '2009-04-01', '2009-03-01', '2009-04-01')")
        File.WriteAllText(Path.Combine(Server.DrawingFolder, "7.DWG"), Dxf())
        LogIn()
        Forms.FormProjects.ListBoxProjects.SelectedIndex = 0
    End Sub

    <Fact>
    Public Sub Step2ReadsTheLayerNamesForTheBaseline()
        AttachedProject()
        Run(Forms.FormProjects, "ButtonPrimaveraProject_Click")

        Assert.Contains("FormPrimaveraBaseline", Dialogs.Seen)
        Assert.Equal(6, OBVOBEX.Module1.numOfLayers)
        Assert.Equal({"0", "BACKGROUND", "ZONES", "A100", "A200", "A300"}, OBVOBEX.Module1.CADLayer.Skip(1).Take(6))
    End Sub

    <Fact>
    Public Sub ProgressDrawingColoursTheLayersAndDrawsTheLegend()
        AttachedProject()
        Run(Forms.FormProjects, "ButtonViewCAD_Click")

        Dim saved As String = File.ReadAllText(Directory.GetFiles(Directory.GetCurrentDirectory(), "Tower _ 15-3-2009.dwg", SearchOption.AllDirectories).Single())
        Assert.Contains("-layer s A100 c 3", saved)
        Assert.Contains("-layer s A200 c 2", saved)
        Assert.Contains("-layer s A300 c 1", saved)
        For Each legend As String In {"Completed", "Progressing", "Pending", "Delayed", "Foundations", "Data Date : 15/3/2009"}
            Assert.Contains(vbLf & "1" & vbLf & legend & vbLf, saved)
        Next
        ' a marker at the start of each activity line
        Assert.Contains("donut 0 0.3 10,10", saved)
        Assert.Contains("donut 0 0.3 60,40", saved)
    End Sub
End Class
