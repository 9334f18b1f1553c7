Imports System.IO

Public Class DrawingTests
    Inherits JobTest

    <Fact>
    Public Sub Step2ReadsTheLayerNamesForTheBaseline()
        ' AttachedProject writes project 7's drawing to the server, logs in and selects the
        ' project, which the step 2 handler needs.
        AttachedProject()
        Run(Forms.FormProjects, "ButtonPrimaveraProject_Click")

        Assert.Contains("FormPrimaveraBaseline", Dialogs.Seen)
        Assert.Equal(6, OBVOBEX.Module1.numOfLayers)
        Assert.Equal({"0", "BACKGROUND", "ZONES", "A100", "A200", "A300"}, OBVOBEX.Module1.CADLayer.Skip(1).Take(6))
    End Sub

    <Fact>
    Public Sub ProgressDrawingColoursTheLayersAndDrawsTheLegend()
        AttachedProject()
        ' on a machine whose culture writes a decimal comma
        Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        ' de-DE writes 0.3 as 0,3, so the donut checks below fail if the saved commands follow the
        ' thread's culture.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            Run(Forms.FormProjects, "ButtonViewCAD_Click")
        Finally
            ' The culture is restored even on failure, so the tests that follow keep their own
            ' culture.
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try

        Dim saved As String = File.ReadAllText(Directory.GetFiles(Directory.GetCurrentDirectory(), "Tower _ 15-3-2009.dwg", SearchOption.AllDirectories).Single())
        ' Each layer's colour follows its progress: A100 at 100 percent gets 3, A200 at 40 gets 2,
        ' A300 at 0 gets 1.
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
