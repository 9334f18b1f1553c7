' Draws the activity table and its Gantt-style bars onto an off-screen bitmap, one row per call,
' and sets up the viewer form when it loads. The form's Load handler sets colours, string format
' and font, then reads the drawing data and creates the Graphics objects that later drawing uses.
' After that it sizes the trackbar to the project span and refreshes the date-dependent views.
' drawthisActivity depends on shared form state: activityG, lastActivityCount, currentDate, the
' actual start and finish dates and the project dates. lastActivityCount places each row and
' decides when the header and the time bar are drawn.
Imports System.Drawing.Drawing2D
Imports System.Math
Partial Public Class FormPD_Viewer

    Private Sub highlightCurrentActivity()

        Dim hID As String = ActIDSelected(clickActivityIndex)

    End Sub

    ''' <summary>
    ''' Each call appends one row at y = lastActivityCount * ActHeight after incrementing the
    ''' counter, so row 0 holds the header and the first activity lands at row 1. Callers reset
    ''' lastActivityCount before redrawing a list. The actual bar uses the shared actualStart and
    ''' actualFinish fields rather than parameters, so these must be set for this activity before
    ''' the call.
    ''' </summary>
    Private Sub drawthisActivity(ByVal thisID As String, ByVal thisDescription As String, ByVal actualPct As Single, ByVal plannedPct As Single, ByVal plannedStartDate As Date, ByVal plannedFinishDate As Date)
        lastActivityCount += 1
        Dim actPct, plnPct As String
        Dim barStartX, barLength As Integer
        Dim baseStartX As Integer = 1010
        Dim spanLength, spanOffset As TimeSpan
        ' The font is disposed and recreated on every row, so the_Font always holds exactly one
        ' live instance.
        If the_Font IsNot Nothing Then the_Font.Dispose()
        the_Font = New Font("Times New Roman", 12, FontStyle.Regular, GraphicsUnit.Pixel)

        ' The coral header band and column titles are drawn only with the first row. Their x
        ' positions match the per-row DrawString calls below.
        If lastActivityCount = 1 Then
            activityG.FillRectangle(Brushes.Coral, New Rectangle(0, 0, 2020, ActHeight))
            activityG.DrawString("Activity ID", the_Font, Brushes.Black, 10.0F, 2.0F, string_format)
            activityG.DrawString("Activity Description", the_Font, Brushes.Black, 100.0F, 2.0F, string_format)
            activityG.DrawString("Planned", the_Font, Brushes.Black, 400.0F, 2.0F, string_format)
            activityG.DrawString("Actual", the_Font, Brushes.Black, 450.0F, 2.0F, string_format)
            activityG.DrawString("Planned Start", the_Font, Brushes.Black, 500.0F, 2.0F, string_format)
            activityG.DrawString("Planned Finish", the_Font, Brushes.Black, 600.0F, 2.0F, string_format)
            activityG.DrawString("Actual Start", the_Font, Brushes.Black, 700.0F, 2.0F, string_format)
            activityG.DrawString("Actual Finish", the_Font, Brushes.Black, 800.0F, 2.0F, string_format)
        End If


        activityG.DrawRectangle(Pens.Black, New Rectangle(0, lastActivityCount * ActHeight, 2020, ActHeight))
        activityG.DrawString(thisID, the_Font, Brushes.Black, 10.0F, lastActivityCount * ActHeight + 2, string_format)
        ' Descriptions longer than 45 characters are cut to fit the column. A 50-character text
        ' becomes its first 45 characters plus "...".
        If Len(thisDescription) > 45 Then
            thisDescription = Mid(thisDescription, 1, 45) & "..."
        End If
        activityG.DrawString(thisDescription, the_Font, Brushes.Black, 100.0F, lastActivityCount * ActHeight + 2, string_format)

        Select Case viewType
            ' In DD mode both percentages are shown exactly as passed in, with at most one decimal
            ' place.
            Case "DD"
                plnPct = (plannedPct.ToString("0.#")) & "%"
                actPct = (actualPct.ToString("0.#")) & "%"
            ' In TARGET mode the planned percentage is the linear share of the planned span
            ' elapsed at currentDate, clamped to 0 before the start and 100 after the finish. For
            ' example, start day 0, finish day 10 and current day 5 gives 5 / 10 * 100, shown as
            ' "50%". The actual column is left blank.
            Case "TARGET"
                Dim thisDate As Date = currentDate
                If thisDate > plannedFinishDate Then
                    plannedPct = 100
                Else
                    If thisDate < plannedStartDate Then
                        plannedPct = 0
                    Else
                        dur1 = currentDate - plannedStartDate
                        dur2 = plannedFinishDate - plannedStartDate
                        plannedPct = dur1.TotalDays / dur2.TotalDays * 100
                    End If
                End If
                plnPct = (plannedPct.ToString("0.#")) & "%"
                actPct = ""

            Case "PLANNED"

            ' In ACTUAL mode, a date at or past actualFinish forces 100. Otherwise a started
            ' activity is rescaled to currentDate. A completed one (100) is measured against its
            ' own actual span. An in-progress one is measured as days since actual start over the
            ' planned duration, capped at 100. An activity at 0 stays at 0.
            Case "ACTUAL"
                If currentDate >= actualFinish Then
                    actualPct = 100
                Else
                    If actualPct > 0 Then
                        If currentDate >= actualStart Then
                            If actualPct = 100 Then
                                dur1 = currentDate - actualStart
                                dur2 = actualFinish - actualStart
                                actualPct = dur1.TotalDays / dur2.TotalDays * 100
                            Else
                                dur1 = currentDate - actualStart
                                dur2 = plannedFinishDate - plannedStartDate
                                actualPct = dur1.TotalDays / dur2.TotalDays * 100
                                If actualPct > 100 Then
                                    actualPct = 100
                                End If
                            End If
                        End If
                    End If
                End If

                ' This is the same clamped linear planned-percentage calculation as in TARGET
                ' mode.
                Dim thisDate As Date = currentDate
                If thisDate > plannedFinishDate Then
                    plannedPct = 100
                Else
                    If thisDate < plannedStartDate Then
                        plannedPct = 0
                    Else
                        dur1 = currentDate - plannedStartDate
                        dur2 = plannedFinishDate - plannedStartDate
                        plannedPct = dur1.TotalDays / dur2.TotalDays * 100
                    End If
                End If
                plnPct = (plannedPct.ToString("0.#")) & "%"
                actPct = (actualPct.ToString("0.#")) & "%"

        End Select
        activityG.DrawString(plnPct, the_Font, Brushes.Black, 400.0F, lastActivityCount * ActHeight + 2, string_format)
        activityG.DrawString(actPct, the_Font, Brushes.Black, 450.0F, lastActivityCount * ActHeight + 2, string_format)
        activityG.DrawString(plannedStartDate.Day & "-" & plannedStartDate.Month & "-" & plannedStartDate.Year, the_Font, Brushes.Black, 500.0F, lastActivityCount * ActHeight + 2, string_format)
        activityG.DrawString(plannedFinishDate.Day & "-" & plannedFinishDate.Month & "-" & plannedFinishDate.Year, the_Font, Brushes.Black, 600.0F, lastActivityCount * ActHeight + 2, string_format)
        ' The actual start date appears only once some progress exists, and the actual finish only
        ' at exactly 100. Dates are written day-month-year without padding, so Day 5, Month 3
        ' gives "5-3-" followed by the year.
        If actualPct > 0 Then
            activityG.DrawString(actualStart.Day & "-" & actualStart.Month & "-" & actualStart.Year, the_Font, Brushes.Black, 700.0F, lastActivityCount * ActHeight + 2, string_format)
        End If
        If actualPct = 100 Then
            activityG.DrawString(actualFinish.Day & "-" & actualFinish.Month & "-" & actualFinish.Year, the_Font, Brushes.Black, 800.0F, lastActivityCount * ActHeight + 2, string_format)
        End If

        ' The bar area begins at x = 1010 and spans the project length plus 7 days. A 100-day
        ' project gives 1010 / 107, about 9.44 pixels per day. An activity starting 20 days in
        ' then begins at 1010 + CInt(188.8) = 1199.
        spanLength = ProjectFinishDate - ProjectStartDate
        barScale = baseStartX / (spanLength.TotalDays + 7)
        ' The actual bar sits 2 pixels below the row top. Completed activities span actualStart to
        ' actualFinish. Partly done ones span actualStart to ProjectDataDate. Zero progress draws
        ' no actual bar. Small end caps mark both ends.
        Select Case actualPct

            Case 0 ' no drawing and do nothing

            Case 100
                spanLength = actualFinish - actualStart
                spanOffset = actualStart - ProjectStartDate
                barStartX = baseStartX + CInt(spanOffset.TotalDays * barScale)
                barLength = CInt(spanLength.TotalDays * barScale)
                activityG.FillRectangle(Brushes.Blue, New Rectangle(barStartX, lastActivityCount * ActHeight + 2, barLength, 8))
                activityG.DrawRectangle(Pens.Gray, New Rectangle(barStartX, lastActivityCount * ActHeight + 2, barLength, 8))
                activityG.FillRectangle(Brushes.GreenYellow, New Rectangle(barStartX, lastActivityCount * ActHeight + 2, 4, 8))
                activityG.DrawRectangle(Pens.Black, New Rectangle(barStartX, lastActivityCount * ActHeight + 2, 4, 8))
                activityG.FillRectangle(Brushes.GreenYellow, New Rectangle(barStartX + barLength, lastActivityCount * ActHeight + 2, 4, 8))
                activityG.DrawRectangle(Pens.Black, New Rectangle(barStartX + barLength, lastActivityCount * ActHeight + 2, 4, 8))

            Case Else
                spanLength = ProjectDataDate - actualStart
                spanOffset = actualStart - ProjectStartDate
                barStartX = baseStartX + CInt(spanOffset.TotalDays * barScale)
                barLength = CInt(spanLength.TotalDays * barScale)


                activityG.FillRectangle(Brushes.Blue, New Rectangle(barStartX, lastActivityCount * ActHeight + 2, barLength, 8))
                activityG.DrawRectangle(Pens.Gray, New Rectangle(barStartX, lastActivityCount * ActHeight + 2, barLength, 8))
                activityG.FillRectangle(Brushes.GreenYellow, New Rectangle(barStartX, lastActivityCount * ActHeight + 2, 4, 8))
                activityG.DrawRectangle(Pens.Black, New Rectangle(barStartX, lastActivityCount * ActHeight + 2, 4, 8))
                activityG.FillRectangle(Brushes.GreenYellow, New Rectangle(barStartX + barLength, lastActivityCount * ActHeight + 2, 4, 8))
                activityG.DrawRectangle(Pens.Black, New Rectangle(barStartX + barLength, lastActivityCount * ActHeight + 2, 4, 8))


        End Select

        ' The planned bar is drawn 8 pixels lower than the actual bar, at offset 10, so the two
        ' stack within one row.
        spanOffset = plannedStartDate - ProjectStartDate
        spanLength = plannedFinishDate - plannedStartDate
        barStartX = baseStartX + CInt(spanOffset.TotalDays * barScale)
        barLength = CInt(spanLength.TotalDays * barScale)

        activityG.FillRectangle(Brushes.Yellow, New Rectangle(barStartX, lastActivityCount * ActHeight + 10, barLength, 8))
        activityG.DrawRectangle(Pens.Gray, New Rectangle(barStartX, lastActivityCount * ActHeight + 10, barLength, 8))
        activityG.FillRectangle(Brushes.Red, New Rectangle(barStartX, lastActivityCount * ActHeight + 10, 4, 8))
        activityG.DrawRectangle(Pens.Black, New Rectangle(barStartX, lastActivityCount * ActHeight + 10, 4, 8))
        activityG.FillRectangle(Brushes.Red, New Rectangle(barStartX + barLength, lastActivityCount * ActHeight + 10, 4, 8))
        activityG.DrawRectangle(Pens.Black, New Rectangle(barStartX + barLength, lastActivityCount * ActHeight + 10, 4, 8))

        spanOffset = ProjectDataDate - ProjectStartDate
        barStartX = baseStartX + CInt(spanOffset.TotalDays * barScale)
        activityG.DrawLine(Pens.Blue, barStartX, lastActivityCount * ActHeight, barStartX, (lastActivityCount + 1) * ActHeight)
        activityG.DrawLine(Pens.Blue, barStartX + 2, lastActivityCount * ActHeight, barStartX + 2, (lastActivityCount + 1) * ActHeight)
        ' Before the form finishes loading, the first row positions the bar splitter just past the
        ' data-date line.
        If Not isLoaded And lastActivityCount = 1 Then
            SplitCBars.SplitterDistance = barStartX - 1000 + 2
        End If
        If lastActivityCount = 1 Then
            drawTimeBar()
        End If
        ' This records which activity ID occupies each row index.
        ActIDDisplayed(lastActivityCount) = thisID
    End Sub

    ''' <summary>
    ''' End stops the whole application when this form closes.
    ''' </summary>
    Private Sub FormPD_Viewer_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        End

    End Sub

    ''' <summary>
    ''' The order here matters. Colours, view mode and the string format are set first. The line,
    ''' arc, text and layer data are read next. The Graphics objects are then created over the
    ''' bitmaps, and only after that do resizing, trackbar loading and date-dependent refresh run.
    ''' </summary>
    Private Sub FormPD_Viewer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        viewType = "DD"
        lockDateMove()
        progressingColor = Color.Yellow
        completedColor = Color.Lime
        pendingColor = Color.DimGray
        delayedColor = Color.Red
        backgroundColor = Color.Black
        siteColor = Color.DarkGreen
        zonesColor = Color.Gray
        isActivitiesHidden = True
        CC_Settings.Visible = False
        showBackground = True
        SplashWait.Show()
        SplashWait.Refresh()
        mouseClickMode = "None"

        string_format.Alignment = StringAlignment.Near
        string_format.FormatFlags = StringFormatFlags.LineLimit
        string_format.Trimming = StringTrimming.Word
        the_Font = New Font("Times New Roman", 12, FontStyle.Regular, GraphicsUnit.Pixel)
        webXML_Path = "http://www.contoso-sites.example/xml/OBVOBEX/"

        getLineData()
        getArcData()
        getTextData()
        Call readLayersData()

        ' Each Graphics wraps its bitmap for the rest of the session, and later drawing goes
        ' through these three objects.
        thisG = Graphics.FromImage(thisBitmap)
        thisG0 = Graphics.FromImage(thisBitmap0)
        activityG = Graphics.FromImage(activityBitmap)

        ToolStripLabelViewDate.Text = "View Date : " & ProjectDataDate.Day & "/" & ProjectDataDate.Month & "/" & ProjectDataDate.Year
        applyResize()
        PB.Image = thisBitmap
        loadTrackBar()
        effectOfDateChange()
        showDateControl()
        applyColorCell()
        ' isLoaded becomes True only here, after the refresh calls above. Code that tests it, such
        ' as the splitter placement in drawthisActivity, sees False during those calls.
        TrackBarDate.Enabled = False
        isLoaded = True
        TimerFlash.Enabled = True

        SplashWait.Visible = False
        ' The project-monitor users menu is disabled for monitor projects and enabled otherwise.
        If isMonitorProject Then
            ProjectMonitorUsersToolStripMenuItem.Enabled = False
        Else
            ProjectMonitorUsersToolStripMenuItem.Enabled = True
        End If

    End Sub
    ''' <summary>
    ''' The done and ahead list boxes share 90% of the trackbar width in proportion to its position.
    ''' A width of 500 with value 40 of 120 gives a done width of 150 and an ahead width of 300. The
    ''' ahead box starts one pixel inside the done box's right edge.
    ''' </summary>
    Private Sub showDateControl()
        ListBox_Done.Width = TrackBarDate.Width * 0.9 * TrackBarDate.Value / TrackBarDate.Maximum
        ListBox_Ahead.Left = ListBox_Done.Left + ListBox_Done.Width - 1
        ListBox_Ahead.Width = TrackBarDate.Width * 0.9 - ListBox_Done.Width
    End Sub

    ''' <summary>
    ''' Maximum is the project length in days and Value the days from the project start to the data date.
    ''' </summary>
    Private Sub loadTrackBar()
        ' The total days are assigned to the Integer Maximum and Value properties, so fractional
        ' days are rounded. currentDate starts at the data date.
        dur = ProjectFinishDate - ProjectStartDate
        ProjectDuration = dur.TotalDays
        TrackBarDate.Maximum = ProjectDuration
        dur = ProjectDataDate - ProjectStartDate
        TrackBarDate.Value = dur.TotalDays
        currentDate = ProjectDataDate
    End Sub


End Class
