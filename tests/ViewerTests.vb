Imports System.IO

Public Class ViewerTests
    Inherits JobTest

    ''' <summary>
    ''' Set by InViewer just before each check runs. ColourAt, Listed and every check read it, so it
    ''' is only meaningful while the viewer is open.
    ''' </summary>
    Private viewer As OBVOBEX.FormPD_Viewer

    ' A processed project, data date 15 March 2009: A100 completed, A200 progressing, A300 delayed
    ' (its target start has passed), A400 pending. It opens in the viewer, where check runs.
    Private Sub InViewer(ByVal check As Action)
        Sql("update dorlelio_users set login_count_obvobex = 10")
        ' The limits 0, 0, 100, 50 give the drawing a 2:1 area. The project start sits 73 days
        ' before the data date, which the DD view relies on later.
        Sql("insert into OBVOBEX_projects (project_id, project_name, user_id, autocad_status, primavera_status, process_status, project_data_date, project_start_date, project_finish_date, xmin, ymin, xmax, ymax) values (7, 'Tower', 1, 1, 1, 1, '2009-03-15', '2009-01-01', '2009-12-31', 0, 0, 100, 50)")
        ' A100 fills every column positionally. Its trailing two dates follow a_s, and together
        ' with pct 100 they make it the completed activity.
        Sql("insert into OBVOBEX_layers values (7, 'A100', 100, 'Foundations', '2009-01-05', '2009-02-01', '2009-01-05', '2009-02-01', '2009-01-06', '2009-02-03')")
        Sql("insert into OBVOBEX_layers (project_id, activity_id, pct, activity_description, e_s, e_f, p_s, p_f, a_s) values (7, 'A200', 40, 'Frame', '2009-02-01', '2009-05-01', '2009-02-01', '2009-05-01', '2009-02-10')")
        Sql("insert into OBVOBEX_layers (project_id, activity_id, pct, activity_description, e_s, e_f, p_s, p_f) values (7, 'A300', 0, 'Roof', '2009-03-01', '2009-04-01', '2009-03-20', '2009-04-20')")
        Sql("insert into OBVOBEX_layers (project_id, activity_id, pct, activity_description, e_s, e_f, p_s, p_f) values (7, 'A400', 0, 'Fit-out', '2009-06-01', '2009-08-01', '2009-06-01', '2009-08-01')")
        ' Each string supplies activity_id, x1, y1, x2, y2. BACKGROUND runs along y = 1 and ZONES
        ' is the vertical line x = 50. A100 and A200 run across x 10 to 40 at y = 10 and y = 30,
        ' and A300 and A400 run across x 60 to 90 at y = 40 and y = 20.
        For Each line As String In {"'BACKGROUND', 0, 1, 100, 1", "'ZONES', 50, 0, 50, 50", "'A100', 10, 10, 40, 10", "'A200', 10, 30, 40, 30", "'A300', 60, 40, 90, 40", "'A400', 60, 20, 90, 20"}
            Sql("insert into OBVOBEX_lines values (7, " & line & ")")
        Next
        ' A quarter arc for A100 of radius 5 about (25, 20), whose end at a right angle reaches
        ' (25, 25).
        Sql("insert into OBVOBEX_arcs values (7, 'A100', 25, 20, 0, 1.5707963, 5)")
        Sql("insert into OBVOBEX_text values (7, 'A400', 60, 24, 'Fit-out zone', 2, 0)")
        LogIn()
        Forms.FormProjects.ListBoxProjects.SelectedIndex = 0
        ' The first action clicks the button that opens the viewer. The second receives that
        ' viewer while it is open, stores it and runs the check.
        During(Of OBVOBEX.FormPD_Viewer)(Sub() Run(Forms.FormProjects, "ButtonPDViewer_Click"),
                                         Sub(f)
                                             viewer = f
                                             check()
                                         End Sub)
    End Sub

    ''' <summary>The colour drawn nearest to the drawing's point x, y, within two pixels.</summary>
    Private Function ColourAt(ByVal x As Double, ByVal y As Double, Optional ByVal bitmap As String = "thisBitmap") As Color
        ' XScale serves for both axes. The limits are read live from Module1, so a zoom moves the
        ' mapping too. The y term flips the axis: with limits 0 to 100 and 0 to 50, the point (25,
        ' 10) lands at column originXoffset + 25·scale and row 40·scale + originYoffset.
        Dim scale As Single = Field(viewer, "XScale")
        Dim px As Integer = CInt(Field(viewer, "originXoffset") + scale * (x - OBVOBEX.Module1.limitXmin))
        Dim py As Integer = CInt((OBVOBEX.Module1.limitYmax - OBVOBEX.Module1.limitYmin) * scale - scale * (y - OBVOBEX.Module1.limitYmin) + Field(viewer, "originYoffset"))
        Dim image As Bitmap = Field(viewer, bitmap)
        Dim background As Color = Field(viewer, "backgroundColor")
        ' Only rows above and below are probed, nearest first, so a horizontal line drawn up to
        ' two pixels off is still found. A point where every probe shows the background returns
        ' the background colour.
        For Each d As Integer In {0, -1, 1, -2, 2}
            Dim c As Color = image.GetPixel(px, py + d)
            If c.ToArgb() <> background.ToArgb() Then Return c
        Next
        Return background
    End Function

    Private Function Listed() As String()
        ' Slot 0 of ActIDDisplayed is skipped, and only the first numOfActivitiesToShow entries
        ' after it count.
        Return CType(Field(viewer, "ActIDDisplayed"), String()).Skip(1).Take(CInt(Field(viewer, "numOfActivitiesToShow"))).ToArray()
    End Function

    <Fact>
    Public Sub OpensWithEachActivityInItsStatusColour()
        InViewer(Sub()
                     ' Each status gets its own colour at the midpoint of its line: A100
                     ' completed, A200 progressing, A300 delayed and A400 pending.
                     Assert.Equal(Color.Lime.ToArgb(), ColourAt(25, 10).ToArgb())
                     Assert.Equal(Color.Yellow.ToArgb(), ColourAt(25, 30).ToArgb())
                     Assert.Equal(Color.Red.ToArgb(), ColourAt(75, 40).ToArgb())
                     Assert.Equal(Color.DimGray.ToArgb(), ColourAt(75, 20).ToArgb())
                     ' The site line at y = 1 is drawn too.
                     Assert.Equal(Color.DarkGreen.ToArgb(), ColourAt(25, 1).ToArgb())
                     ' (25, 25) lies on A100's arc, not on any line, so arcs take their activity's
                     ' colour.
                     Assert.Equal(Color.Lime.ToArgb(), ColourAt(25, 25).ToArgb())
                     ' progressing flashes: it is missing from the other frame
                     Assert.Equal(Color.Black.ToArgb(), ColourAt(25, 30, "thisBitmap0").ToArgb())
                     ' the others, and the site, draw in their own colours in that frame too
                     Assert.Equal(Color.Red.ToArgb(), ColourAt(75, 40, "thisBitmap0").ToArgb())
                     Assert.Equal(Color.DarkGreen.ToArgb(), ColourAt(25, 1, "thisBitmap0").ToArgb())
                     Assert.Equal({"A100", "A200", "A300", "A400"}, Listed())
                     ' Same, not Equal: the list box shows the activityBitmap object itself.
                     Assert.Same(Field(viewer, "activityBitmap"), viewer.PBActs.Image)
                     Assert.NotNull(viewer.PBBarsRight.Image)
                     ' every listed row, and its bars, can be seen
                     For Each lastRow As Point In {viewer.PBActs.PointToScreen(New Point(0, viewer.PBActs.Height - 1)), viewer.PBBarsRight.PointToScreen(New Point(2, viewer.PBBarsRight.Height - 1))}
                         Assert.True(viewer.SplitC.RectangleToScreen(viewer.SplitC.ClientRectangle).Contains(lastRow))
                         Assert.True(viewer.GroupBoxActivities.RectangleToScreen(viewer.GroupBoxActivities.ClientRectangle).Contains(lastRow))
                     Next
                     ' The label uses the long date pattern of the running culture, so the
                     ' expected text is built the same way.
                     Assert.Equal("DD : " & New Date(2009, 3, 15).ToLongDateString(), viewer.ToolStripLabelViewDate.Text)
                 End Sub)
    End Sub

    <Fact>
    Public Sub ViewsAndDatesRecolourTheActivities()
        InViewer(Sub()
                     ' In the target view A300 has started by the data date but not finished, so
                     ' it turns from delayed to progressing.
                     viewer.RadioButtonTarget.Checked = True
                     Assert.Equal(Color.Yellow.ToArgb(), ColourAt(75, 40).ToArgb())
                     ' The viewing date ends up 30 days past the data date. That is after A300's
                     ' target finish, so A300 shows as completed.
                     Run(viewer, "ToolStripButton8_Click")
                     Assert.Equal(New Date(2009, 4, 14), OBVOBEX.Module1.currentDate)
                     Assert.Equal(Color.Lime.ToArgb(), ColourAt(75, 40).ToArgb())
                     ' Taken together, these two buttons move the date back eight days.
                     Run(viewer, "ToolStripButton5_Click")
                     Run(viewer, "ToolStripButton3_Click")
                     Assert.Equal(New Date(2009, 4, 6), OBVOBEX.Module1.currentDate)

                     viewer.RadioButtonPlanning.Checked = True
                     ' Day 60 of the project falls before the data date on day 73. The change
                     ' handler is run by hand and must hold the date at the data date.
                     viewer.TrackBarDate.Value = 60
                     Run(viewer, "effectOfDateChange")
                     ' look ahead does not go before the data date
                     Assert.Equal(New Date(2009, 3, 15), OBVOBEX.Module1.currentDate)
                     Assert.Equal(Color.Red.ToArgb(), ColourAt(75, 40).ToArgb())

                     viewer.RadioButtonActual.Checked = True
                     Assert.Equal(Color.Red.ToArgb(), ColourAt(75, 40).ToArgb())
                     Assert.Equal(Color.Yellow.ToArgb(), ColourAt(25, 30).ToArgb())

                     viewer.RadioButtonDD.Checked = True
                     ' The DD view puts the track bar at 73, the days from the project start to
                     ' the data date (31 + 28 + 14).
                     Assert.Equal(73, viewer.TrackBarDate.Value)
                     Assert.Equal(New Date(2009, 3, 15), OBVOBEX.Module1.currentDate)
                 End Sub)
    End Sub

    <Fact>
    Public Sub TheBarsSplitterMovesTheDateInTheTargetView()
        InViewer(Sub()
                     viewer.RadioButtonTarget.Checked = True
                     ' dragged to 1 July 2009, day 181 of the project
                     viewer.SplitCBars.SplitterDistance = CInt(181 * Field(viewer, "barScale"))
                     Run(viewer, "SplitCBars_SplitterMoved", viewer.SplitCBars, Nothing)
                     Assert.Equal(181, viewer.TrackBarDate.Value)
                     Assert.Equal(New Date(2009, 7, 1), OBVOBEX.Module1.currentDate)
                     ' dragged to its right end, past the project's finish
                     viewer.SplitCBars.SplitterDistance = viewer.SplitCBars.Width - viewer.SplitCBars.SplitterWidth - viewer.SplitCBars.Panel2MinSize
                     Run(viewer, "SplitCBars_SplitterMoved", viewer.SplitCBars, Nothing)
                     Assert.Equal(viewer.TrackBarDate.Maximum, viewer.TrackBarDate.Value)
                     Assert.Equal(New Date(2009, 12, 31), OBVOBEX.Module1.currentDate)
                 End Sub)
    End Sub

    <Fact>
    Public Sub TextTooSmallToSeeLeavesTheSiteZonesAndActivitiesDrawn()
        ' Text 0.01 high on the site and zones layers must not stop the site, zones or activities
        ' from being drawn.
        Sql("insert into OBVOBEX_text values (7, 'BACKGROUND', 5, 5, 'tiny', 0.01, 0)")
        Sql("insert into OBVOBEX_text values (7, 'ZONES', 5, 45, 'tiny', 0.01, 0)")
        InViewer(Sub()
                     Assert.Equal(Color.Lime.ToArgb(), ColourAt(25, 10).ToArgb())
                     viewer.CheckBoxBoundary.Checked = True
                     ' The boundary checkbox draws ZONES in gray along x = 50.
                     Assert.Equal(Color.Gray.ToArgb(), ColourAt(50, 45).ToArgb())
                     Assert.Equal(Color.Lime.ToArgb(), ColourAt(25, 10).ToArgb())
                 End Sub)
    End Sub

    <Fact>
    Public Sub StatusesSiteAndZonesCanBeHidden()
        InViewer(Sub()
                     ' With completed and pending hidden, only A200 and A300 stay listed, and
                     ' A100's line and the site line leave the background.
                     viewer.CheckShowCompleted.Checked = False
                     viewer.CheckShowPending.Checked = False
                     viewer.CheckBoxBackground.Checked = False
                     viewer.CheckBoxBoundary.Checked = True
                     Assert.Equal({"A200", "A300"}, Listed())
                     Assert.Equal(Color.Black.ToArgb(), ColourAt(25, 10).ToArgb())
                     Assert.Equal(Color.Black.ToArgb(), ColourAt(25, 1).ToArgb())
                     Assert.Equal(Color.Gray.ToArgb(), ColourAt(50, 45).ToArgb())
                     ' With flashing off, A200 is drawn in both frames.
                     viewer.CheckFlashProgressing.Checked = False
                     Assert.Equal(Color.Yellow.ToArgb(), ColourAt(25, 30, "thisBitmap0").ToArgb())
                     viewer.CheckShowDelayed.Checked = False
                     viewer.CheckShowProgressing.Checked = False
                     Assert.Empty(Listed())
                 End Sub)
    End Sub

    <Fact>
    Public Sub ZoomFindAndPick()
        InViewer(Sub()
                     Dim scale As Single = Field(viewer, "XScale")
                     ' Builds a left click at the pixel of a drawing point while the limits start
                     ' at 0. Unlike ColourAt, it flips y against the picture box height.
                     Dim at = Function(x As Double, y As Double) New MouseEventArgs(MouseButtons.Left, 1, CInt(Field(viewer, "originXoffset") + scale * x), CInt(viewer.PB.Height - Field(viewer, "originYoffset") - scale * y), 0)

                     Run(viewer, "FindActivityToolStripMenuItem_Click")
                     Dim shown As String() = Nothing
                     Dialogs.OnForm = Sub(f) shown = CType(f, OBVOBEX.FormSelectedActivity).ListBoxActivity.Items.Cast(Of String)().ToArray()
                     ' The click lands 0.2 units above A200's line, close enough to pick A200.
                     Run(viewer, "PB_MouseClick", viewer.PB, at(25, 30.2))
                     Assert.Equal({"Activity ID : A200", "Description : Frame", "Progress : 40%"}, shown)
                     ' near no line of a listed activity: nothing is picked (the dialog is made anew)
                     Forms.FormSelectedActivity.Dispose()
                     ' (50, 45) lies on the zones line only, so the new dialog lists nothing but
                     ' empty strings.
                     Run(viewer, "PB_MouseClick", viewer.PB, at(50, 45))
                     Assert.Empty(shown.Where(Function(s) s <> ""))

                     Run(viewer, "ToolStripMenuItem2_Click")
                     ' This zoom centres on the click at (50, 25) and shrinks each span to about
                     ' two-thirds: x becomes 17 to 83 and y becomes 8 to 42.
                     Run(viewer, "PB_MouseClick", viewer.PB, at(50, 25))
                     Assert.Equal({17.0, 83.0, 8.0, 42.0}, {OBVOBEX.Module1.limitXmin, OBVOBEX.Module1.limitXmax, OBVOBEX.Module1.limitYmin, OBVOBEX.Module1.limitYmax}.Select(Function(v) Math.Round(v)))

                     ' A double click brings back the full extent. Later pixel checks depend on
                     ' it, because ColourAt follows the live limits.
                     Run(viewer, "PB_MouseDoubleClick", viewer.PB, at(0, 0))
                     Assert.Equal({0.0, 100.0}, {OBVOBEX.Module1.limitXmin, OBVOBEX.Module1.limitXmax})

                     Run(viewer, "ZoomWindowToolStripMenuItem_Click")
                     ' The window is dragged from top left to bottom right, and its corners become
                     ' the limits 10 to 40 on both axes. They are rounded because the corners pass
                     ' through whole pixels.
                     Run(viewer, "PB_MouseDown", viewer.PB, at(10, 40))
                     Run(viewer, "PB_MouseUp", viewer.PB, at(40, 10))
                     Assert.Equal({10.0, 40.0, 10.0, 40.0}, {OBVOBEX.Module1.limitXmin, OBVOBEX.Module1.limitXmax, OBVOBEX.Module1.limitYmin, OBVOBEX.Module1.limitYmax}.Select(Function(v) Math.Round(v)))
                     Run(viewer, "PB_MouseDoubleClick", viewer.PB, at(0, 0))

                     ' the second row of the list stands out in the drawing
                     Run(viewer, "PBActs_MouseClick", viewer.PBActs, New MouseEventArgs(MouseButtons.Left, 1, 50, 45, 0))
                     Assert.Equal(2, Field(viewer, "clickActivityIndex"))
                     ' 2 / scale turns two pixels into drawing units. Colour there shows A200
                     ' drawn wider than usual, while A100 shows none at the same offset.
                     Assert.Equal(Color.Yellow.ToArgb(), ColourAt(25, 30 + 2 / scale).ToArgb())
                     Assert.Equal(Color.Black.ToArgb(), ColourAt(25, 10 + 2 / scale).ToArgb())
                 End Sub)
    End Sub

    <Fact>
    Public Sub ColoursPenWidthAndPanels()
        InViewer(Sub()
                     ' Any dialog that opens here has Blue chosen in it, so the completed colour
                     ' becomes blue.
                     Dialogs.OnForm = Sub(f) Dialogs.Choose(f, Color.Blue)
                     Run(viewer, "ColorCompleted_Click")
                     Assert.Equal(Color.Blue.ToArgb(), ColourAt(25, 10).ToArgb())
                     Assert.Equal(Color.Blue, viewer.ColorCompleted.BackColor)

                     Run(viewer, "LightToolStripMenuItem_Click")
                     ' The light theme paints a white background and brings the completed colour
                     ' back to lime, not the blue chosen above.
                     Assert.Equal(Color.White.ToArgb(), CType(Field(viewer, "thisBitmap"), Bitmap).GetPixel(1, 1).ToArgb())
                     Assert.Equal(Color.Lime.ToArgb(), ColourAt(25, 10).ToArgb())
                     Run(viewer, "DarkToolStripMenuItem_Click")
                     Assert.Equal(Color.Black.ToArgb(), CType(Field(viewer, "thisBitmap"), Bitmap).GetPixel(1, 1).ToArgb())

                     Dim scale As Single = Field(viewer, "XScale")
                     Assert.Equal(Color.Black.ToArgb(), ColourAt(25, 10 + 2 / scale).ToArgb())
                     ' After this item, completed lines reach one pixel further out, where the
                     ' default width left the background two pixels out.
                     Run(viewer, "PixelsToolStripMenuItem1_Click")
                     Assert.Equal(Color.Lime.ToArgb(), ColourAt(25, 10 + 1 / scale).ToArgb())

                     ' Hiding the side panel lets the picture box start at the form's left edge.
                     Run(viewer, "ToolStripButton1_Click")
                     Assert.False(viewer.CC_Side.Visible)
                     Assert.Equal(0, viewer.PB.Left)
                     Run(viewer, "ToolStripButton2_Click")
                     Assert.True(viewer.CC_Settings.Visible)
                 End Sub)
    End Sub

    <Fact>
    Public Sub ProjectInfoShowsTheOpenProject()
        ' The array is declared outside InViewer because it is asserted after the viewer has
        ' closed.
        Dim shown As String() = Nothing
        InViewer(Sub()
                     Dialogs.OnForm = Sub(f) shown = CType(f, OBVOBEX.FormProjectInfo).ListBoxProjectInfo.Items.Cast(Of String)().ToArray()
                     Run(viewer, "ProjectInfoToolStripMenuItem_Click")
                 End Sub)
        ' Dates are listed as day/month/year without leading zeros.
        Assert.Equal({"Project Name : Tower", "Project ID : 7", "Data Date : 15/3/2009", "Start Date : 1/1/2009", "Finish Date : 31/12/2009"}, shown)
    End Sub

    <Fact>
    Public Sub SavesTheViewAsJpg()
        Dim saved As String = Path.GetFullPath("view.jpg")
        InViewer(Sub()
                     Dialogs.OnForm = Sub(f) Dialogs.Choose(f, saved)
                     Run(viewer, "SaveCurrentViewToolStripMenuItem1_Click")
                 End Sub)
        ' Every JPEG file starts with these two bytes, so they show the view was written in that
        ' format.
        Assert.Equal({&HFF, &HD8}, File.ReadAllBytes(saved).Take(2).Select(Function(b) CInt(b)))
        Assert.Contains(Dialogs.Seen, Function(s) s.Contains("Saved to " & saved))
    End Sub

    <Fact>
    Public Sub PrintPreviewShowsTheSavedViewOnThePage()
        Dim page As Bitmap = Nothing
        InViewer(Sub()
                     Dialogs.OnForm = Sub(f)
                                          ' the preview makes its page when it first paints
                                          Dim preview As PrintPreviewControl = CType(f, PrintPreviewDialog).PrintPreviewControl
                                          ' Waits up to ten seconds, pumping messages, for the
                                          ' preview to fill its page_infos field. The single page
                                          ' image is then copied into a new Bitmap that outlives
                                          ' the dialog.
                                          Dim deadline As Date = Now.AddSeconds(10)
                                          While Field(preview, "page_infos") Is Nothing And Now < deadline
                                              Application.DoEvents()
                                          End While
                                          page = New Bitmap(CType(Field(preview, "page_infos"), Printing.PreviewPageInfo()).Single().Image)
                                      End Sub
                     Run(viewer, "PrintToolStripMenuItem_Click")
                 End Sub)
        ' the saved view, as PrintPage scaled it, stands on the white page inside its one-inch
        ' margins: it differs from the page there far less than from a blank page (the page's
        ' resampling may shift a pixel sideways)
        Dim whole As Bitmap = Field(viewer, "outputImage")
        Dim settings As Printing.PageSettings = viewer.PrintDocument1.DefaultPageSettings
        ' PaperSize is in hundredths of an inch, so subtracting 200 leaves room for two one-inch
        ' margins. The view scales by the tighter of the two ratios: for example, 850 by 1100
        ' paper and a 1000 by 600 view give min(0.65, 1.5) = 0.65, which makes 648 by 388 after
        ' the minus 2.
        Dim ratio As Double = Math.Min((settings.PaperSize.Width - 200) / whole.Width, (settings.PaperSize.Height - 200) / whole.Height)
        Dim view As Bitmap = OBVOBEX.Module1.resizeThisImage(whole, CInt(whole.Width * ratio) - 2, CInt(whole.Height * ratio) - 2)
        Assert.InRange(view.Width, 500, 827 - 200)
        ' Sums the absolute differences of the three channels, from 0 for equal colours up to 765.
        Dim difference As Func(Of Color, Color, Integer) = Function(a, b) Math.Abs(CInt(a.R) - b.R) + Math.Abs(CInt(a.G) - b.G) + Math.Abs(CInt(a.B) - b.B)
        Dim fromPage, fromBlank As Long
        ' The outer columns are skipped, so the sideways tolerance of one pixel only ever compares
        ' against columns inside the view's area.
        For x As Integer = 1 To view.Width - 2
            For y As Integer = 0 To view.Height - 1
                Dim c As Color = view.GetPixel(x, y)
                ' The view's corner sits at (100, 100) on the page. Each pixel takes its closest
                ' match among the page pixels one column either side.
                fromPage += {-1, 0, 1}.Min(Function(dx) difference(c, page.GetPixel(100 + x + dx, 100 + y)))
                fromBlank += difference(c, Color.Black)
            Next
        Next
        ' The total distance from the page must be at most a tenth of the total distance from
        ' black.
        Assert.InRange(fromPage, 0, fromBlank \ 10)
        ' Inside the margin the page stays white.
        Assert.Equal(Color.White.ToArgb(), page.GetPixel(50, 50).ToArgb())
    End Sub
End Class
