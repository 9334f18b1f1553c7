' Lays out and redraws a scaled line chart in PB and an activity strip in PBActs, loads line, arc
' and text data over HTTP into recordsets, and reacts to the form's controls. Nearly every handler
' ends in applyResize, which sizes PB, clears the shared bitmaps and paints the layers again from
' shared state: the limit fields, XScale, the origin offsets, viewType, currentDate and the show
' flags. A left click on PB first turns the pixel into chart units in newCx and newCy, and only
' then do ZoomIn or findClicked read them. The isLoaded and tempHold flags stop checkbox handlers
' from redrawing during loading or while code changes a checkbox itself.
Partial Public Class FormPD_Viewer

    ''' <summary>
    ''' Full redraw: it sets PB's bounds from which panels are visible, paints the layers onto the
    ''' bitmaps, shows the result in PB and then decides whether the logo fits in the side panel.
    ''' </summary>
    Private Sub applyResize()
        ToolStripStatusLabel1.Text = "Working on your request, Please Wait...."
        ' Refreshing here paints the status text and the splash before the blocking work below
        ' starts.
        Me.Refresh()
        SplashWait.Show()
        SplashWait.Refresh()

        If CC_Side.Visible = False Then
            PB.Left = 0
            PB.Width = Me.Width - 10
        Else
            PB.Left = CC_Side.Width
            PB.Width = Me.Width - CC_Side.Width - 10
        End If

        If CC_Settings.Visible = False Then
            ' The menu strip height is subtracted twice, plus 13 pixels: with a form height of
            ' 800, status 22, menu 24 and tool strip 25, PB is 800-22-48-25-13 = 692 high, or 542
            ' if a settings panel of 150 is also shown.
            PB.Height = Me.Height - StatusStrip1.Height - (MenuStrip1.Height * 2) - ToolStrip1.Height - 13
        Else
            PB.Height = Me.Height - CC_Settings.Height - StatusStrip1.Height - (MenuStrip1.Height * 2) - ToolStrip1.Height - 13
        End If
        PB.Top = MenuStrip1.Height + ToolStrip1.Height


        initData()
        findXScale()

        ' The areas cleared are fixed sizes and do not follow PB's current size, so a larger PB
        ' gets no larger clear.
        Dim thisBrush As New SolidBrush(backgroundColor)
        thisG.FillRectangle(thisBrush, New Rectangle(0, 0, 1400, 1000))
        thisG0.FillRectangle(thisBrush, New Rectangle(0, 0, 1400, 1000))
        activityG.FillRectangle(Brushes.White, New Rectangle(0, 0, 2020, 1000))

        ' The layers are painted in this order, so the lines from drawLines go on after the
        ' background and the boundary.
        If showBackground = True Then
            ReadBackground()
        End If
        If isToShowBoundary = True Then
            ShowBoundary()
        End If
        drawLines()


        PB.Image = thisBitmap
        SplashWait.Visible = False
        CC_Settings.VerticalScroll.Value = 0


        ' The logo shows only when the side panel is taller than its four group boxes plus one and
        ' a half logo heights, and then it is pinned 10 pixels above the panel's bottom.
        If (CC_Side.Height > (GroupBoxView.Height + GroupBoxDate.Height + _
            GroupBoxShowActivities.Height + GroupBoxShow.Height) + (PictureBoxLogo.Height * 1.5)) Then

            PictureBoxLogo.Top = CC_Side.Height - PictureBoxLogo.Height - 10
            PictureBoxLogo.Visible = True
        Else
            PictureBoxLogo.Visible = False
        End If

        ToolStripStatusLabel1.Text = ""
    End Sub

    Private Sub initData()
        Dim dur As TimeSpan = ProjectFinishDate - ProjectStartDate
        dur = ProjectDataDate - ProjectStartDate
    End Sub


    ''' <summary>
    ''' Fetches the line records for projectID with a blocking GET and opens rstLines from the XML
    ''' that comes back; findClicked later reads fields x1, y1, x2, y2 and activity_id from it.
    ''' </summary>
    Private Sub getLineData()
        Dim xmlDoc As New MSXML2.DOMDocument
        Dim xmlHTTP As New MSXML2.XMLHTTP
        Dim loadedXML As MSXML2.DOMDocument

        ' Any error in the request, the parse or the open jumps to LOADERR, where End stops the
        ' whole program after the message.
        On Error GoTo LOADERR
        Me.Show()
        Me.Refresh()
        ' The last argument False makes the request synchronous, so the form is shown and
        ' refreshed first to stay painted while it waits.
        xmlHTTP.open("GET", webXML_Path & "send_PD_lines_data.asp?project_id=" & projectID, False)
        xmlHTTP.send(xmlDoc.xml)

        loadedXML = New MSXML2.DOMDocument
        ' The response stream is parsed as XML and handed to the recordset's Open, which builds
        ' the records from that document.
        loadedXML.load(xmlHTTP.responseStream)
        rstLines.Open(loadedXML)

        Exit Sub
LOADERR:
        MsgBox("Unable to Connect OBVOBEX Server." & vbCrLf & "Please check your internet connection and try again.", MsgBoxStyle.Critical, "Internet Connection Error")
        End
    End Sub

    ''' <summary>
    ''' Same steps and failure path as getLineData, but reads the arcs endpoint into rstArcs.
    ''' </summary>
    Private Sub getArcData()
        Dim xmlDoc As New MSXML2.DOMDocument
        Dim xmlHTTP As New MSXML2.XMLHTTP
        Dim loadedXML As MSXML2.DOMDocument

        On Error GoTo LOADERR
        Me.Show()
        Me.Refresh()
        xmlHTTP.open("GET", webXML_Path & "send_PD_arcs_data.asp?project_id=" & projectID, False)
        xmlHTTP.send(xmlDoc.xml)

        loadedXML = New MSXML2.DOMDocument
        loadedXML.load(xmlHTTP.responseStream)
        rstArcs.Open(loadedXML)

        Exit Sub
LOADERR:
        MsgBox("Unable to Connect OBVOBEX Server." & vbCrLf & "Please check your internet connection and try again.", MsgBoxStyle.Critical, "Internet Connection Error")
        End
    End Sub

    ''' <summary>
    ''' Same steps and failure path as getLineData, but reads the text endpoint into rstText.
    ''' </summary>
    Private Sub getTextData()
        Dim xmlDoc As New MSXML2.DOMDocument
        Dim xmlHTTP As New MSXML2.XMLHTTP
        Dim loadedXML As MSXML2.DOMDocument

        On Error GoTo LOADERR
        Me.Show()
        Me.Refresh()
        xmlHTTP.open("GET", webXML_Path & "send_PD_text_data.asp?project_id=" & projectID, False)
        xmlHTTP.send(xmlDoc.xml)

        loadedXML = New MSXML2.DOMDocument
        loadedXML.load(xmlHTTP.responseStream)
        rstText.Open(loadedXML)

        Exit Sub
LOADERR:
        MsgBox("Unable to Connect OBVOBEX Server." & vbCrLf & "Please check your internet connection and try again.", MsgBoxStyle.Critical, "Internet Connection Error")
        End
    End Sub

    Private Sub CC_Settings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CC_Settings.Click

    End Sub

    Private Sub Splitter1_SplitterMoved(ByVal sender As System.Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles Splitter1.SplitterMoved
        applyResize()
    End Sub

    ''' <summary>
    ''' While flashing is on, the show-progressing box is locked so it cannot be cleared under it,
    ''' and the picked activity row is reset to 0.
    ''' </summary>
    Private Sub CheckFlashProgressing_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckFlashProgressing.CheckedChanged
        If CheckFlashProgressing.Checked = True Then
            CheckShowProgressing.Enabled = False
            isToFlashProgressing = True
            clickActivityIndex = 0
        Else
            CheckShowProgressing.Enabled = True
            isToFlashProgressing = False
        End If

        ' tempHold is set by findClicked and PBActs_MouseClick so they can clear this checkbox
        ' without starting a second redraw.
        If tempHold = True Then Exit Sub
        If isLoaded = True Then applyResize()
    End Sub

    ''' <summary>
    ''' Each tick swaps PB between thisBitmap and thisBitmap0 and makes the label of the current
    ''' view blink in step, visible while thisBitmap0 is shown.
    ''' </summary>
    Private Sub TimerFlash_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerFlash.Tick
        If flashFrame0 = True Then
            flashFrame0 = False
            PB.Image = thisBitmap

        Else
            flashFrame0 = True
            PB.Image = thisBitmap0

        End If

        ' All four labels are reset first, so after a view change only the current view's label
        ' blinks; a viewType outside the four cases leaves them all visible.
        LB_DD.Visible = True
        LB_Target.Visible = True
        LB_Actual.Visible = True
        LB_Planned.Visible = True

        Select Case viewType
            Case "DD"
                If flashFrame0 Then
                    LB_DD.Visible = True
                Else
                    LB_DD.Visible = False
                End If
            Case "TARGET"
                If flashFrame0 Then
                    LB_Target.Visible = True
                Else
                    LB_Target.Visible = False
                End If
            Case "ACTUAL"
                If flashFrame0 Then
                    LB_Actual.Visible = True
                Else
                    LB_Actual.Visible = False
                End If
            Case "PLANNED"
                If flashFrame0 Then
                    LB_Planned.Visible = True
                Else
                    LB_Planned.Visible = False
                End If
        End Select
    End Sub

    Private Sub CheckShowPending_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckShowPending.CheckedChanged
        If isLoaded = True Then applyResize()
    End Sub

    Private Sub CheckShowCompleted_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckShowCompleted.CheckedChanged
        If isLoaded = True Then applyResize()
    End Sub

    Private Sub CheckShowDelayed_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckShowDelayed.CheckedChanged
        If isLoaded = True Then applyResize()
    End Sub

    ''' <summary>
    ''' The chart is redrawn before the flash box is enabled or disabled; disabling it does not
    ''' clear its check.
    ''' </summary>
    Private Sub CheckShowProgressing_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckShowProgressing.CheckedChanged
        If isLoaded = True Then applyResize()
        If CheckShowProgressing.Checked = False Then
            CheckFlashProgressing.Enabled = False
        Else
            CheckFlashProgressing.Enabled = True
        End If
    End Sub

    Private Sub PBActs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBActs.Click

    End Sub

    ''' <summary>
    ''' Picks an activity row from the click height, marks it selected and outlines it on the
    ''' activity bitmap.
    ''' </summary>
    Private Sub PBActs_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PBActs.MouseClick
        ' Half a row is taken off before dividing, so rounding to a whole row maps any Y within a
        ' row to that row: with ActHeight 20, Y 35 gives 1.25 and row 1, Y 45 gives 1.75 and row
        ' 2.
        clickActivityIndex = (e.Y - (ActHeight / 2)) / ActHeight
        ' Flashing is cleared before the one redraw below, which would otherwise run again after
        ' the box is drawn and erase it.
        tempHold = True
        CheckFlashProgressing.Checked = False
        tempHold = False
        applyResize()
        ' The outline is 395 wide from x 2 and is inset 2 pixels from the row's top and bottom,
        ' which keeps it left of x 1000, where drawTimeBar starts.
        activityG.DrawRectangle(Pens.Blue, New Rectangle(2, (clickActivityIndex * ActHeight) + 2, 395, ActHeight - 4))
        ActIDSelected(clickActivityIndex) = True
        PBActs.Image = activityBitmap
    End Sub

    Private Sub PBActs_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PBActs.MouseDoubleClick
        highlightCurrentActivity()
    End Sub

    ''' <summary>
    ''' Ignored until loading is done, since the crop and the trackbar need the bitmaps and the date
    ''' range.
    ''' </summary>
    Private Sub SplitCBars_SplitterMoved(ByVal sender As System.Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles SplitCBars.SplitterMoved
        If isLoaded = False Then Exit Sub
        ' Shows the part of the activity bitmap right of the split: with Panel1 300 wide, a strip
        ' 720 wide taken from x 1300.
        PBBarsRight.Image = CropImage(activityBitmap, New Size(1020 - SplitCBars.Panel1.Width, PBActs.Height), New Point(1000 + SplitCBars.Panel1.Width, 0))
        showActivityCount()
        ' barScale is pixels per day here, so with barScale 2 and the splitter at 300 the date
        ' moves to day 150; Math.Min keeps it at or below the trackbar's Maximum.
        TrackBarDate.Value = Math.Min(SplitCBars.SplitterDistance / barScale, TrackBarDate.Maximum)
        effectOfDateChange()

    End Sub

    ''' <summary>
    ''' Draws a month and year scale across the top of the activity bitmap, from x 1000, with one
    ''' month per w pixels.
    ''' </summary>
    Private Sub drawTimeBar()
        Dim projectFinishDay, projectStartDay As Date
        Dim timeBarWidth, i, thisYear As Integer
        ' Thirteen slots so a month number indexes its name directly; slot 0 is never set.
        Dim theMonths(12) As String
        Dim h As Integer = 10

        theMonths(1) = "JAN"
        theMonths(2) = "FEB"
        theMonths(3) = "MAR"
        theMonths(4) = "APR"
        theMonths(5) = "MAY"
        theMonths(6) = "JUN"
        theMonths(7) = "JUL"
        theMonths(8) = "AUG"
        theMonths(9) = "SEP"
        theMonths(10) = "OCT"
        theMonths(11) = "NOV"
        theMonths(12) = "DEC"

        projectStartDay = ProjectStartDate
        projectFinishDay = ProjectFinishDate

        Dim deltaAfter As Integer
        ' w is the pixel width of a month (30.5 days at barScale) and is stored as a whole number.
        Dim w As Integer = barScale * 30.5
        Dim deltaBefore As Integer
        Dim deltaYearLength As Integer = w * 12

        ' deltaBefore spans the start month through December, deltaAfter spans January through the
        ' finish month.
        deltaBefore = (13 - projectStartDay.Month) * w
        deltaAfter = projectFinishDay.Month * w
        ' Example with barScale 2 (w 61), a March start and a February finish two years later: 610
        ' + 122 + 1 * 732 = 1464 pixels. Within one year it still works: March to June gives 10w +
        ' 6w - 12w = 4 months.
        timeBarWidth = deltaBefore + deltaAfter + ((projectFinishDay.Year - projectStartDay.Year - 1) * deltaYearLength)
        activityG.DrawRectangle(Pens.Black, New Rectangle(1000, 0, timeBarWidth - 1, h - 1))

        Dim posX As Integer

        the_Font = New Font("Times New Roman", 9, FontStyle.Regular, GraphicsUnit.Pixel)
        ' In a single-year project only the first-year branch runs, so months are labelled from
        ' the start month through December.
        For thisYear = projectStartDay.Year To projectFinishDay.Year

            If thisYear = projectStartDay.Year Then ' first year
                ' A line is drawn at each year boundary: the first year draws it at its end
                ' (deltaBefore), each middle year at its own end.
                activityG.DrawLine(Pens.Black, 1000 + deltaBefore, 0, 1000 + deltaBefore, ActHeight - 1)
                For i = projectStartDay.Month To 12
                    posX = 1000 + (i - projectStartDay.Month + 0.5) * w
                    activityG.DrawString(theMonths(i), the_Font, Brushes.Black, posX, CInt(h / 2) + 3, string_format)
                Next i
                posX = 1000 + deltaBefore / 2

            ElseIf thisYear = projectFinishDay.Year Then ' last year
                For i = 1 To projectFinishDay.Month
                    posX = 1000 + deltaBefore + (thisYear - projectStartDay.Year - 1) * deltaYearLength + (i - 0.5) * w
                    activityG.DrawString(theMonths(i), the_Font, Brushes.Black, posX, CInt(h / 2) + 3, string_format)
                Next i
                posX = 1000 + deltaBefore + (thisYear - projectStartDay.Year - 1) * deltaYearLength + deltaAfter / 2
            Else
                ' Here posX is the end of this middle year, one year length past the end of the
                ' previous one.
                posX = 1000 + deltaBefore + (thisYear - projectStartDay.Year) * deltaYearLength
                activityG.DrawLine(Pens.Black, posX, 0, posX, ActHeight - 1)
                For i = 1 To 12
                    posX = 1000 + deltaBefore + (thisYear - projectStartDay.Year - 1) * deltaYearLength + (i - 0.5) * w
                    activityG.DrawString(theMonths(i), the_Font, Brushes.Black, posX, CInt(h / 2) + 3, string_format)
                Next i
                ' Each year label is placed at the middle of that year's span on the bar, above
                ' the month labels.
                posX = 1000 + deltaBefore + (thisYear - projectStartDay.Year - 0.5) * deltaYearLength
            End If

            activityG.DrawString(CStr(thisYear), the_Font, Brushes.Black, posX, -1, string_format)
        Next thisYear
    End Sub

    Private Sub CheckBoxBackground_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxBackground.CheckedChanged
        If isLoaded = False Then Exit Sub
        If CheckBoxBackground.Checked = True Then
            showBackground = True
        Else
            showBackground = False
        End If
        applyResize()
    End Sub

    Private Sub CheckBoxBoundary_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxBoundary.CheckedChanged
        If CheckBoxBoundary.Checked = True Then
            isToShowBoundary = True
        Else
            isToShowBoundary = False
        End If
        applyResize()
    End Sub

    ''' <summary>
    ''' Restores the four limits saved in the 0-suffixed fields and redraws, which undoes any zoom.
    ''' </summary>
    Private Sub zoomMax()
        limitYmax = limitYmax0
        limitYmin = limitYmin0
        limitXmax = limitXmax0
        limitXmin = limitXmin0
        applyResize()
    End Sub

    ''' <summary>
    ''' Finds the displayed line nearest the click at newCx, newCy, shows that activity's details in
    ''' a modal dialog, and then clears the pick again.
    ''' </summary>
    Private Sub findClicked()
        Dim thisX1, thisY1, thisX2, thisY2 As Double
        Dim clickedRecordset As ADODB.Recordset
        Dim lengthSquared, minimumDistance As Double
        Dim nominatedX1, nominatedY1, nominatedX2, nominatedY2, fractionAlong, approachingX, approachingY As Double

        ' Clearing the flash box under tempHold avoids a redraw from its handler here; applyResize
        ' below does it once.
        tempHold = True
        ' A click near no displayed line picks nothing: no earlier pick is shown again.
        ActivityIDClicked = ""
        clickActivityIndex = 0
        CheckFlashProgressing.Checked = False
        tempHold = False

        ' A clone with a filter is searched, so the filter never touches rstLines itself; lines
        ' tagged BACKGROUND can never be picked.
        Dim myLines As New ADODB.Recordset
        myLines = rstLines.Clone(ADODB.LockTypeEnum.adLockUnspecified)
        thisFilter = "activity_id <> 'BACKGROUND'"
        myLines.Filter = thisFilter

        ' Starting distance larger than any real one, so the first line that passes the tests is
        ' taken.
        minimumDistance = 999999999999.0 'use as MAXIMUM_VALUE

        Do While Not myLines.EOF
            thisX1 = myLines.Fields("x1").Value
            thisY1 = myLines.Fields("y1").Value
            thisX2 = myLines.Fields("x2").Value
            thisY2 = myLines.Fields("y2").Value

            ' Squared segment length, the divisor in the projection below.
            lengthSquared = thisX1 - thisX2
            lengthSquared = lengthSquared * lengthSquared + (thisY1 - thisY2) * (thisY1 - thisY2)

            ' Projects the click onto the line: fractionAlong runs from 0 at point 1 to 1 at point 2.
            ' A zero-length segment gives NaN, which fails the distance test below, so it is never
            ' picked.
            fractionAlong = ((newCx - thisX1) * (thisX2 - thisX1) + (newCy - thisY1) * (thisY2 - thisY1)) / lengthSquared

            approachingX = thisX1 + fractionAlong * (thisX2 - thisX1)
            approachingY = thisY1 + fractionAlong * (thisY2 - thisY1)

            ' Only lines closer than the best so far are tested further. Example: segment
            ' (0,0)-(10,0) and click (4,3) give fractionAlong 0.4, foot (4,0), distance 3.
            If minimumDistance > Math.Sqrt((approachingX - newCx) * (approachingX - newCx) + _
                (approachingY - newCy) * (approachingY - newCy)) Then
                ' The line must belong to an activity now in ActIDDisplayed; the first matching
                ' index is the one kept.
                For i = 1 To numOfActivitiesToShow
                    If myLines.Fields("activity_id").Value = ActIDDisplayed(i) Then
                        ' The foot must fall within the segment's bounding box: for a click at
                        ' (14,3) on the segment above, the foot (14,0) fails |0-14| <= 10, so it
                        ' is skipped even though its distance is only 3.
                        If (Math.Abs(thisX1 - approachingX) <= Math.Abs(thisX1 - thisX2) And _
                            Math.Abs(thisX2 - approachingX) <= Math.Abs(thisX1 - thisX2) And _
                            Math.Abs(thisY1 - approachingY) <= Math.Abs(thisY1 - thisY2) And _
                            Math.Abs(thisY2 - approachingY) <= Math.Abs(thisY1 - thisY2)) Then

                            minimumDistance = Math.Sqrt((approachingX - newCx) * (approachingX - newCx) + _
                                (approachingY - newCy) * (approachingY - newCy))
                            ActivityIDClicked = myLines.Fields("activity_id").Value
                            clickActivityIndex = i
                            nominatedX1 = thisX1
                            nominatedX2 = thisX2
                            nominatedY1 = thisY1
                            nominatedY2 = thisY2

                            Exit For
                        End If
                    End If
                Next i
            End If

            myLines.MoveNext()
        Loop

        applyResize()
        nominatedX1 = CInt(originXoffset + XScale * (nominatedX1 - limitXmin))
        nominatedX2 = CInt(originXoffset + XScale * (nominatedX2 - limitXmin))

        nominatedY1 = CInt((limitYmax - limitYmin) * XScale - XScale * (nominatedY1 - limitYmin)) + originYoffset
        nominatedY2 = CInt((limitYmax - limitYmin) * XScale - XScale * (nominatedY2 - limitYmin)) + originYoffset
        PB.Image = thisBitmap

        clickedRecordset = New ADODB.Recordset
        ' Single quotes in the id are doubled so the id stays one quoted literal inside the ADO
        ' filter.
        thisFilter = "activity_id='" & Replace(ActivityIDClicked, "'", "''") & "'"
        clickedRecordset = rstActivities.Clone(ADODB.LockTypeEnum.adLockUnspecified)
        clickedRecordset.Filter = thisFilter

        ' If no activity record matches, the three detail lines are blanked before the dialog
        ' opens.
        If clickedRecordset.RecordCount > 0 Then

            SelectedActivityDetails(1) = "Activity ID : " & clickedRecordset.Fields("activity_id").Value
            SelectedActivityDetails(2) = "Description : " & clickedRecordset.Fields("activity_description").Value
            SelectedActivityDetails(3) = "Progress : " & clickedRecordset.Fields("pct").Value & "%"

        Else
            SelectedActivityDetails(1) = ""
            SelectedActivityDetails(2) = ""
            SelectedActivityDetails(3) = ""
        End If
        FormSelectedActivity.ShowDialog()

        ' After the modal dialog closes, the row pick is dropped and the chart is redrawn without
        ' it.
        clickActivityIndex = 0
        applyResize()
    End Sub

    Private Sub PB_MouseCaptureChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB.MouseCaptureChanged

    End Sub

    ''' <summary>
    ''' Turns the click pixel into chart units first, then acts on them by button and by the current
    ''' click mode.
    ''' </summary>
    Private Sub PB_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB.MouseClick

        mouseX = e.X
        mouseY = e.Y

        ' The same XScale is used for both axes. Example: limitXmin 100, originXoffset 20, XScale
        ' 0.5, X 220 gives 100 + 200 / 0.5 = 500.
        newCx = limitXmin + (e.X - originXoffset) / XScale
        ' Y is measured up from PB's bottom edge, since chart Y grows upward while pixel Y grows
        ' downward.
        newCy = limitYmin + (PB.Height - e.Y - originYoffset) / XScale

        Select Case e.Button
            Case MouseButtons.Left
                Select Case mouseClickMode
                    Case "ZOOM"
                        ZoomIn()
                    Case "FIND"
                        findClicked()
                End Select
            Case MouseButtons.Right
                ' The menu position is offset by PB's Left and Top.
                ContextMenuGraphics.Show(e.X + PB.Left, e.Y + PB.Top)
        End Select
    End Sub

    ''' <summary>
    ''' Re-centres the view on the click and shrinks each axis to two thirds: an X span of 900 gives
    ''' deltaX 300 and a new span of 600 around newCx.
    ''' </summary>
    Private Sub ZoomIn()
        Dim deltaX, deltaY As Integer
        ' The deltas are whole numbers, so the thirds are rounded.
        deltaY = (limitYmax - limitYmin) / 3
        deltaX = (limitXmax - limitXmin) / 3

        limitYmax = newCy + deltaY
        limitYmin = newCy - deltaY
        limitXmax = newCx + deltaX
        limitXmin = newCx - deltaX

        applyResize()

    End Sub

    Private Sub PB_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB.MouseDoubleClick
        zoomMax()
    End Sub

    Private Sub ZoomToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ZoomToolStripMenuItem.Click
        zoomMax()
    End Sub

    Private Sub ToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click
        ' The two menu items act as a pair: checking one unchecks the other, and the cursor shows
        ' the mode.
        mouseClickMode = "ZOOM"
        PB.Cursor = Cursors.SizeNESW

        ToolStripMenuItem2.Checked = True
        FindActivityToolStripMenuItem.Checked = False
    End Sub

    Private Sub FindActivityToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FindActivityToolStripMenuItem.Click
        mouseClickMode = "FIND"
        PB.Cursor = Cursors.NoMove2D

        FindActivityToolStripMenuItem.Checked = True
        ToolStripMenuItem2.Checked = False
    End Sub


    Private Sub PB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB.Click

    End Sub

    ''' <summary>
    ''' Scroll only updates the date labels; the redraw waits until the mouse is released.
    ''' </summary>
    Private Sub TrackBarDate_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TrackBarDate.MouseUp
        effectOfDateChange()
    End Sub

    ''' <summary>
    ''' Puts the date labels in line with the slider, pulls the slider back to the data date where
    ''' the view does not allow the date chosen, then redraws.
    ''' </summary>
    Private Sub effectOfDateChange()
        showActivityCount()

        Select Case viewType
            Case "DD"
                ' The DD view is always held at the data date, ProjectDataDate - ProjectStartDate
                ' days into the slider.
                dur = ProjectDataDate - ProjectStartDate
                TrackBarDate.Value = dur.TotalDays
                showActivityCount()
            Case "ACTUAL"
                ' ACTUAL cannot go past the data date: with the data date 120 days in and the
                ' slider at 150, it goes back to 120. PLANNED below cannot go before it, and
                ' TARGET is never moved.
                If currentDate > ProjectDataDate Then
                    dur = ProjectDataDate - ProjectStartDate
                    TrackBarDate.Value = dur.TotalDays
                    showActivityCount()
                End If
            Case "PLANNED"
                If currentDate < ProjectDataDate Then
                    dur = ProjectDataDate - ProjectStartDate
                    TrackBarDate.Value = dur.TotalDays
                    showActivityCount()
                End If
        End Select

        applyResize()
    End Sub

    Private Sub TrackBarDate_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrackBarDate.Scroll
        showActivityCount()
    End Sub

    ''' <summary>
    ''' currentDate is the project start plus the slider value in days, and both labels are set from
    ''' it.
    ''' </summary>
    Private Sub showActivityCount()
        currentDate = ProjectStartDate.AddDays(TrackBarDate.Value)
        ToolStripLabelViewDate.Text = viewType & " : " + currentDate.ToLongDateString
        ' The group box shows day/month/year without zero padding, such as 5/3 followed by the
        ' year.
        GroupBoxDate.Text = "Date (" & currentDate.Day & "/" & currentDate.Month & "/" & currentDate.Year & ")"
    End Sub

    ''' <summary>
    ''' CheckedChanged also fires on the button being cleared, so only the newly checked one goes
    ''' on.
    ''' </summary>
    Private Sub RadioButtonDD_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonDD.CheckedChanged
        If isLoaded = False Then Exit Sub
        If RadioButtonDD.Checked = False Then Exit Sub

        ' DD reloads the trackbar range and disables the slider, since this view stays at the data
        ' date.
        loadTrackBar()
        TrackBarDate.Enabled = False
        ' viewType is set before the redraw so it paints the new view, and the labels are updated
        ' last so they show its name.
        viewType = "DD"
        applyResize()
        lockDateMove()
        showActivityCount()
    End Sub

    Private Sub RadioButtonPlanning_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonPlanning.CheckedChanged
        If isLoaded = False Then Exit Sub
        If RadioButtonPlanning.Checked = False Then Exit Sub
        TrackBarDate.Enabled = True
        viewType = "PLANNED"
        applyResize()
        unlockDateMove()
        showActivityCount()
    End Sub

    Private Sub RadioButtonTarget_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonTarget.CheckedChanged
        If isLoaded = False Then Exit Sub
        If RadioButtonTarget.Checked = False Then Exit Sub
        TrackBarDate.Enabled = True
        viewType = "TARGET"
        applyResize()
        unlockDateMove()
        showActivityCount()
    End Sub

    Private Sub RadioButtonActual_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonActual.CheckedChanged
        If isLoaded = False Then Exit Sub
        If RadioButtonActual.Checked = False Then Exit Sub
        TrackBarDate.Enabled = True
        viewType = "ACTUAL"
        applyResize()
        unlockDateMove()
        showActivityCount()
    End Sub

    ''' <summary>
    ''' In ZOOMWINDOW mode each press saves the chart point in newCx2, newCy2 and the pixel in
    ''' lastX, lastY, and toggles rubber-banding: one press starts the band there, the next ends it.
    ''' </summary>
    Private Sub PB_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB.MouseDown

        If mouseClickMode <> "ZOOMWINDOW" Then Exit Sub

        newCx2 = limitXmin + (e.X - originXoffset) / XScale
        newCy2 = limitYmin + (PB.Height - e.Y - originYoffset) / XScale

        lastX = e.X
        lastY = e.Y

        _bRubberBandingOn = Not _bRubberBandingOn
        If _bRubberBandingOn = True Then
            _pClickStart.X = e.X
            _pClickStart.Y = e.Y

            _pNow.X = e.X
            _pNow.Y = e.Y
        End If

        Invalidate()

    End Sub

    Private Sub PB_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB.MouseMove

        ' The last mouse position is stored in every mode, before the mode check.
        LastMX = e.X
        LastMY = e.Y

        ' While a band is active, each move updates its moving corner and invalidates the form so
        ' it is repainted.
        If mouseClickMode <> "ZOOMWINDOW" Then Exit Sub


        If _bRubberBandingOn Then
            _pNow.X = e.X
            _pNow.Y = e.Y

            Me.Invalidate()
        End If
    End Sub

End Class
