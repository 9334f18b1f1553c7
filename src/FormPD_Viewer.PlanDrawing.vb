' Draws the plan from three shared recordsets of lines, arcs and text, each row tagged with an
' activity_id. findXScale sets XScale and the two origin offsets from the picture box size and the
' limit fields. Every drawing step then maps plan coordinates through that one transform, flipping
' Y so that a larger plan Y is higher on screen. ReadBackground and ShowBoundary draw the
' BACKGROUND and ZONES rows in fixed colours onto both thisG and thisG0. drawLines colours each
' activity by its status, feeds the activity panel through drawthisActivity and sizes the panel's
' controls; each method leaves the last filter it built in the shared thisFilter field.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging

Partial Public Class FormPD_Viewer

    ''' <summary>
    ''' Draws the BACKGROUND rows of the line, arc and text recordsets in siteColor onto both thisG
    ''' and thisG0, then shows thisBitmap in PB. It reads XScale and the offsets as they stand, so
    ''' findXScale has to run first.
    ''' </summary>
    Private Sub ReadBackground()
        Dim rsLines As New ADODB.Recordset()
        Dim rsArcs As New ADODB.Recordset()
        Dim rsText As New ADODB.Recordset()
        Dim endAngle As Double
        Dim startAngle As Double
        Dim radius As Double

        Dim sitePen As New Pen(Me.siteColor, 1)
        Dim siteBrush As New SolidBrush(Me.siteColor)

        Dim theString As String
        Dim fontSize As Single
        Dim textRotation As Single

        '***** LINE
        rsLines = rstLines.Clone(ADODB.LockTypeEnum.adLockUnspecified)
        ' A clone has its own cursor and filter, so filtering and walking it leaves rstLines'
        ' position and filter as they were. The same filter string is reused below for the arc and
        ' text clones.
        Me.thisFilter = "activity_id='BACKGROUND'"
        rsLines.Filter = Me.thisFilter

        While Not rsLines.EOF

            ' Plan X is scaled from limitXmin and shifted by the centring offset; Y is measured
            ' down from limitYmax. With PB 800 by 600 and limits X 0 to 200, Y 0 to 100,
            ' findXScale gives XScale 4 and offsets 0 and 100, so plan point (50, 100) lands at
            ' pixel (200, 100) and (50, 0) at (200, 500).
            x1 = Me.originXoffset + Me.XScale * (rsLines.Fields("x1").Value - limitXmin)
            x2 = Me.originXoffset + Me.XScale * (rsLines.Fields("x2").Value - limitXmin)
            y1 = CInt((limitYmax - limitYmin) * Me.XScale - Me.XScale * (rsLines.Fields("y1").Value - limitYmin)) + Me.originYoffset
            y2 = CInt((limitYmax - limitYmin) * Me.XScale - Me.XScale * (rsLines.Fields("y2").Value - limitYmin)) + Me.originYoffset

            ' Each shape goes to both thisG and thisG0, so both surfaces carry the same
            ' background.
            Me.thisG.DrawLine(sitePen, x1, y1, x2, y2)
            Me.thisG0.DrawLine(sitePen, x1, y1, x2, y2)
            rsLines.MoveNext()

        End While

        '***** ARC
        rsArcs = rstArcs.Clone(ADODB.LockTypeEnum.adLockUnspecified)
        rsArcs.Filter = Me.thisFilter

        While Not rsArcs.EOF

            x1 = Me.originXoffset + Me.XScale * (rsArcs.Fields("c_x").Value - limitXmin)
            y1 = CInt((limitYmax - limitYmin) * Me.XScale - Me.XScale * (rsArcs.Fields("c_y").Value - limitYmin)) + Me.originYoffset
            radius = (rsArcs.Fields("radius").Value * Me.XScale)

            ' A radius under one pixel is raised to one, so DrawArc always gets a bounding square
            ' of at least 2 by 2 pixels, even for tiny arcs at small scales.
            If radius < 1 Then radius = 1

            'to convert radia into grades
            startAngle = (((6.283185 - rsArcs.Fields("s_angle").Value) * 180) / 3.14)
            endAngle = (((6.283185 - rsArcs.Fields("e_angle").Value) * 180) / 3.14)

            ' DrawArc takes endAngle as its start and the reused startAngle as its sweep. For
            ' s_angle 0 and e_angle 1.5708, startAngle is about 360 and endAngle about 270, giving
            ' a sweep of about 90. When startAngle is not larger, 360 is added so the sweep stays
            ' positive, and equal angles give a full circle.
            If startAngle > endAngle Then
                startAngle = startAngle - endAngle
            Else
                startAngle = startAngle + 360 - endAngle
            End If

            ' The rectangle is the circle's bounding square around the mapped centre, rounded to
            ' whole pixels.
            Me.thisG.DrawArc(sitePen, CInt(x1 - radius), CInt(y1 - radius), CInt(radius * 2), CInt(radius * 2), CInt(endAngle), CInt(startAngle))
            Me.thisG0.DrawArc(sitePen, CInt(x1 - radius), CInt(y1 - radius), CInt(radius * 2), CInt(radius * 2), CInt(endAngle), CInt(startAngle))

            rsArcs.MoveNext()

        End While

        '***** TEXT
        rsText = rstText.Clone(ADODB.LockTypeEnum.adLockUnspecified)
        rsText.Filter = Me.thisFilter

        While Not rsText.EOF

            x1 = Me.originXoffset + Me.XScale * (rsText.Fields("x").Value - limitXmin)
            textRotation = rsText.Fields("rotation").Value()
            fontSize = rsText.Fields("ht").Value()
            ' ht is added to the stored y before the flip, so the drawing point sits one text
            ' height above the stored point; with ht 2.5 and XScale 4 that is 10 pixels higher.
            y1 = CInt((limitYmax - limitYmin) * Me.XScale - Me.XScale * (rsText.Fields("y").Value - limitYmin + fontSize)) + Me.originYoffset
            theString = rsText.Fields("content").Value()

            ' The font left in the_Font is disposed before the next one is made, so only one font
            ' object is held across rows and across calls.
            If Me.the_Font IsNot Nothing Then Me.the_Font.Dispose()
            ' The size is the text height in pixels, ht times XScale rounded, with a floor of 1 so
            ' tiny or zero heights still make a usable font; ht 2.5 at XScale 4 gives 10 pixels.
            Me.the_Font = New Font("Times New Roman", Math.Max(1, CInt(fontSize * Me.XScale)), FontStyle.Regular, GraphicsUnit.Pixel)

            Me.thisG.DrawString(theString, Me.the_Font, siteBrush, x1, y1, string_format)
            Me.thisG0.DrawString(theString, Me.the_Font, siteBrush, x1, y1, string_format)

            rsText.MoveNext()

        End While

        ' PB is given thisBitmap only after all three kinds of rows are drawn.
        Me.PB.Image = thisBitmap

    End Sub

    ''' <summary>
    ''' Same steps as ReadBackground, for the ZONES rows in zonesColor. Both write to the same two
    ''' surfaces, so where shapes overlap, whichever runs later is drawn on top.
    ''' </summary>
    Private Sub ShowBoundary()

        Dim rsLines As New ADODB.Recordset()
        Dim rsArcs As New ADODB.Recordset()
        Dim rsText As New ADODB.Recordset()
        Dim radius, startAngle, endAngle As Double

        Dim zonesPen As New Pen(Me.zonesColor, 1)
        Dim zonesBrush As New SolidBrush(Me.zonesColor)

        Dim theString As String
        Dim fontSize As Single
        Dim textRotation As Single

        '***** LINE
        rsLines = rstLines.Clone(ADODB.LockTypeEnum.adLockUnspecified)
        ' thisFilter is overwritten here and keeps the ZONES filter after this call.
        Me.thisFilter = "activity_id='ZONES'"
        rsLines.Filter = Me.thisFilter

        While Not rsLines.EOF

            x1 = Me.originXoffset + Me.XScale * (rsLines.Fields("x1").Value - limitXmin)
            x2 = Me.originXoffset + Me.XScale * (rsLines.Fields("x2").Value - limitXmin)
            y1 = CInt((limitYmax - limitYmin) * Me.XScale - Me.XScale * (rsLines.Fields("y1").Value - limitYmin)) + Me.originYoffset
            y2 = CInt((limitYmax - limitYmin) * Me.XScale - Me.XScale * (rsLines.Fields("y2").Value - limitYmin)) + Me.originYoffset

            Me.thisG.DrawLine(zonesPen, x1, y1, x2, y2)
            Me.thisG0.DrawLine(zonesPen, x1, y1, x2, y2)
            rsLines.MoveNext()

        End While

        '***** ARC
        rsArcs = rstArcs.Clone(ADODB.LockTypeEnum.adLockUnspecified)
        rsArcs.Filter = Me.thisFilter

        While Not rsArcs.EOF

            x1 = Me.originXoffset + Me.XScale * (rsArcs.Fields("c_x").Value - limitXmin)
            y1 = CInt((limitYmax - limitYmin) * Me.XScale - Me.XScale * (rsArcs.Fields("c_y").Value - limitYmin)) + Me.originYoffset

            radius = (rsArcs.Fields("radius").Value * Me.XScale)
            If radius < 1 Then radius = 1

            'to convert radia into grades
            startAngle = (((6.283185 - rsArcs.Fields("s_angle").Value) * 180) / 3.14)
            endAngle = (((6.283185 - rsArcs.Fields("e_angle").Value) * 180) / 3.14)

            If startAngle > endAngle Then
                startAngle = startAngle - endAngle
            Else
                startAngle = startAngle + 360 - endAngle
            End If

            Me.thisG.DrawArc(zonesPen, CInt(x1 - radius), CInt(y1 - radius), CInt(radius * 2), CInt(radius * 2), CInt(endAngle), CInt(startAngle))
            Me.thisG0.DrawArc(zonesPen, CInt(x1 - radius), CInt(y1 - radius), CInt(radius * 2), CInt(radius * 2), CInt(endAngle), CInt(startAngle))

            rsArcs.MoveNext()

        End While

        '***** TEXT
        rsText = rstText.Clone(ADODB.LockTypeEnum.adLockUnspecified)
        rsText.Filter = Me.thisFilter

        While Not rsText.EOF

            x1 = Me.originXoffset + Me.XScale * (rsText.Fields("x").Value - limitXmin)
            textRotation = rsText.Fields("rotation").Value()
            fontSize = rsText.Fields("ht").Value()
            y1 = CInt((limitYmax - limitYmin) * Me.XScale - Me.XScale * (rsText.Fields("y").Value - limitYmin + fontSize)) + Me.originYoffset
            theString = rsText.Fields("content").Value()

            If Me.the_Font IsNot Nothing Then Me.the_Font.Dispose()
            Me.the_Font = New Font("Times New Roman", Math.Max(1, CInt(fontSize * Me.XScale)), FontStyle.Regular, GraphicsUnit.Pixel)

            Me.thisG.DrawString(theString, Me.the_Font, zonesBrush, x1, y1, string_format)
            Me.thisG0.DrawString(theString, Me.the_Font, zonesBrush, x1, y1, string_format)

            rsText.MoveNext()

        End While

        Me.PB.Image = thisBitmap

    End Sub

    ''' <summary>
    ''' Picks one scale for both axes: the smaller of width over X range and height over Y range, so
    ''' the whole limit box fits in PB without distortion. The spare room on the other axis is split
    ''' evenly into the offsets, centring the drawing. In the 800 by 600 example the ratios are 4
    ''' and 6, so XScale is 4 and the Y offset is (600 - 400) / 2 = 100.
    ''' </summary>
    Private Sub findXScale()

        'to calculate the Xscale to adjust de limits in the Y axis

        Me.XScale = Me.PB.Width / (limitXmax - limitXmin)

        If Me.XScale > (Me.PB.Height / (limitYmax - limitYmin)) Then 'the limit appear in YScale 
            Me.XScale = Me.PB.Height / (limitYmax - limitYmin)
        End If

        Me.originXoffset = (Me.PB.Width - Me.XScale * (limitXmax - limitXmin)) / 2
        Me.originYoffset = (Me.PB.Height - Me.XScale * (limitYmax - limitYmin)) / 2
    End Sub

    ''' <summary>
    ''' Draws every activity in the colour of its status at currentDate for viewType, with the same
    ''' transform as ReadBackground, and lists each drawn activity in the activity panel. Activities
    ''' whose status is unticked are left out; while flashing, progressing ones go on thisG only.
    ''' </summary>
    Private Sub drawLines()
        Dim rsActs, rsLines, rsArcs, rsText As ADODB.Recordset
        Dim thisID, selectedID, theString, status As String
        Dim targetStart, targetFinish, plannedStart, plannedFinish, thisStart, thisFinish As Date
        Dim pct, plannedPct, fontSize As Single
        Dim thisColor As Color
        Dim isShown As Boolean
        Dim radius, startAngle, endAngle As Double

        ' The selected row is read before this pass writes ActIDDisplayed again.
        selectedID = ""
        ' Only a positive clickActivityIndex picks a selected activity; otherwise selectedID stays
        ' empty and no activity gets the wider pen.
        If clickActivityIndex > 0 Then selectedID = ActIDDisplayed(clickActivityIndex)
        ' lastActivityCount starts at zero on each pass; after the loop its value becomes
        ' numOfActivitiesToShow and sets the panel height.
        lastActivityCount = 0

        ' The list takes x = 0 to 1000 of activityBitmap and the bars the 1020 pixels after it. The
        ' controls are made that wide before the first row puts the SplitCBars splitter at the data
        ' date (a SplitContainer keeps its splitter within its width); CC_Settings scrolls where the
        ' window is narrower. SplitC keeps its panels' proportion as it widens: its splitter is put back.
        PBActs.Width = 1000
        PBBarsRight.Width = 1020
        SplitCBars.Width = 1020 + SplitCBars.SplitterWidth + 2
        Dim listWidth As Integer = SplitC.SplitterDistance
        SplitC.Width = listWidth + SplitC.SplitterWidth + SplitCBars.Right + 5
        SplitC.SplitterDistance = listWidth
        GroupBoxActivities.Width = SplitC.Right + 8

        ' The clone starts at its first row with no filter, and walking it leaves rstActivities'
        ' own cursor where it was.
        rsActs = rstActivities.Clone(ADODB.LockTypeEnum.adLockUnspecified)
        While Not rsActs.EOF
            thisID = rsActs.Fields("activity_id").Value
            pct = rsActs.Fields("pct").Value
            ' Missing dates come back from activityDate as Date.MaxValue. An activity without an
            ' actual finish therefore never counts as finished, and one without a target start
            ' never counts as delayed.
            targetStart = activityDate(rsActs, "e_s")
            targetFinish = activityDate(rsActs, "e_f")
            plannedStart = activityDate(rsActs, "p_s")
            plannedFinish = activityDate(rsActs, "p_f")
            actualStart = activityDate(rsActs, "a_s")
            actualFinish = activityDate(rsActs, "a_f")

            ' TARGET also overwrites the planned dates with the target ones, so planned progress
            ' and the bars use target dates in that view. Any view other than TARGET and PLANNED,
            ' DD included, uses the actual dates.
            Select Case viewType
                Case "TARGET"
                    thisStart = targetStart
                    thisFinish = targetFinish
                    plannedStart = targetStart
                    plannedFinish = targetFinish
                Case "PLANNED"
                    thisStart = plannedStart
                    thisFinish = plannedFinish
                Case Else
                    thisStart = actualStart
                    thisFinish = actualFinish
            End Select

            ' Present status goes by the percentage, the other views by their dates at currentDate.
            If viewType = "DD" Then
                ' Exactly 100 is Completed and any positive value below it is Progressing. A zero
                ' pct is Delayed only when the target start lies before ProjectDataDate.
                If pct = 100 Then
                    status = "Completed"
                ElseIf pct > 0 Then
                    status = "Progressing"
                ElseIf targetStart < ProjectDataDate Then
                    status = "Delayed"
                Else
                    status = "Pending"
                End If
            ElseIf thisFinish <= currentDate Then
                status = "Completed"
            ElseIf thisStart <= currentDate Then
                status = "Progressing"
            ElseIf targetStart < currentDate Then
                status = "Delayed"
            Else
                status = "Pending"
            End If

            ' Each status picks a colour and the tick box that decides whether the activity is
            ' drawn at all. Unticked activities are skipped whole and never reach drawthisActivity
            ' or the row count.
            Select Case status
                Case "Completed"
                    thisColor = completedColor
                    isShown = CheckShowCompleted.Checked
                Case "Progressing"
                    thisColor = progressingColor
                    isShown = CheckShowProgressing.Checked
                Case "Delayed"
                    thisColor = delayedColor
                    isShown = CheckShowDelayed.Checked
                Case Else
                    thisColor = pendingColor
                    isShown = CheckShowPending.Checked
            End Select

            If isShown Then
                ' isFlashing is checked at each draw call below, so every line, arc and text row
                ' of a flashing activity stays off thisG0.
                Dim isFlashing As Boolean = isToFlashProgressing And status = "Progressing"
                Dim thisPen As New Pen(thisColor, currentPenWidth)
                Dim thisBrush As New SolidBrush(thisColor)
                ' The selected activity is drawn with a wider pen so it stands out.
                If selectedID <> "" And thisID = selectedID Then thisPen.Width = currentPenWidth + 3
                ' Single quotes in the ID are doubled so the ADO filter literal stays valid; an ID
                ' A'1 becomes activity_id='A''1'.
                Me.thisFilter = "activity_id='" & Replace(thisID, "'", "''") & "'"

                '***** LINE
                rsLines = rstLines.Clone(ADODB.LockTypeEnum.adLockUnspecified)
                rsLines.Filter = Me.thisFilter
                While Not rsLines.EOF
                    x1 = Me.originXoffset + Me.XScale * (rsLines.Fields("x1").Value - limitXmin)
                    x2 = Me.originXoffset + Me.XScale * (rsLines.Fields("x2").Value - limitXmin)
                    y1 = CInt((limitYmax - limitYmin) * Me.XScale - Me.XScale * (rsLines.Fields("y1").Value - limitYmin)) + Me.originYoffset
                    y2 = CInt((limitYmax - limitYmin) * Me.XScale - Me.XScale * (rsLines.Fields("y2").Value - limitYmin)) + Me.originYoffset
                    Me.thisG.DrawLine(thisPen, x1, y1, x2, y2)
                    If Not isFlashing Then Me.thisG0.DrawLine(thisPen, x1, y1, x2, y2)
                    rsLines.MoveNext()
                End While

                '***** ARC
                rsArcs = rstArcs.Clone(ADODB.LockTypeEnum.adLockUnspecified)
                rsArcs.Filter = Me.thisFilter
                While Not rsArcs.EOF
                    x1 = Me.originXoffset + Me.XScale * (rsArcs.Fields("c_x").Value - limitXmin)
                    y1 = CInt((limitYmax - limitYmin) * Me.XScale - Me.XScale * (rsArcs.Fields("c_y").Value - limitYmin)) + Me.originYoffset
                    radius = (rsArcs.Fields("radius").Value * Me.XScale)
                    If radius < 1 Then radius = 1

                    'to convert radia into grades
                    startAngle = (((6.283185 - rsArcs.Fields("s_angle").Value) * 180) / 3.14)
                    endAngle = (((6.283185 - rsArcs.Fields("e_angle").Value) * 180) / 3.14)
                    If startAngle > endAngle Then
                        startAngle = startAngle - endAngle
                    Else
                        startAngle = startAngle + 360 - endAngle
                    End If

                    Me.thisG.DrawArc(thisPen, CInt(x1 - radius), CInt(y1 - radius), CInt(radius * 2), CInt(radius * 2), CInt(endAngle), CInt(startAngle))
                    If Not isFlashing Then Me.thisG0.DrawArc(thisPen, CInt(x1 - radius), CInt(y1 - radius), CInt(radius * 2), CInt(radius * 2), CInt(endAngle), CInt(startAngle))
                    rsArcs.MoveNext()
                End While

                '***** TEXT
                rsText = rstText.Clone(ADODB.LockTypeEnum.adLockUnspecified)
                rsText.Filter = Me.thisFilter
                While Not rsText.EOF
                    x1 = Me.originXoffset + Me.XScale * (rsText.Fields("x").Value - limitXmin)
                    fontSize = rsText.Fields("ht").Value()
                    y1 = CInt((limitYmax - limitYmin) * Me.XScale - Me.XScale * (rsText.Fields("y").Value - limitYmin + fontSize)) + Me.originYoffset
                    theString = rsText.Fields("content").Value()
                    If Me.the_Font IsNot Nothing Then Me.the_Font.Dispose()
                    Me.the_Font = New Font("Times New Roman", Math.Max(1, CInt(fontSize * Me.XScale)), FontStyle.Regular, GraphicsUnit.Pixel)
                    Me.thisG.DrawString(theString, Me.the_Font, thisBrush, x1, y1, string_format)
                    If Not isFlashing Then Me.thisG0.DrawString(theString, Me.the_Font, thisBrush, x1, y1, string_format)
                    rsText.MoveNext()
                End While

                ' Planned progress at the view date, straight-line over the planned dates.
                If currentDate >= plannedFinish Then
                    plannedPct = 100
                ElseIf currentDate <= plannedStart Then
                    plannedPct = 0
                Else
                    plannedPct = (currentDate - plannedStart).TotalDays / (plannedFinish - plannedStart).TotalDays * 100
                End If
                ' pct and plannedPct are passed whatever the status; the planned dates passed are
                ' the target dates in TARGET view.
                drawthisActivity(thisID, rsActs.Fields("activity_description").Value, pct, plannedPct, plannedStart, plannedFinish)
            End If

            rsActs.MoveNext()
        End While
        numOfActivitiesToShow = lastActivityCount

        ' The activity panel: the list on the left, the bars either side of the SplitCBars splitter.
        PBActs.Height = (numOfActivitiesToShow + 1) * ActHeight + 1
        PBBarsRight.Height = PBActs.Height
        ' Their containers grow and shrink with the rows (borders and margins as designed), so every
        ' row can be seen; CC_Settings scrolls where there are many.
        SplitCBars.Height = PBBarsRight.Height + 2
        SplitC.Height = SplitCBars.Bottom + 5
        GroupBoxActivities.Height = SplitC.Bottom + 8
        PBActs.Image = activityBitmap
        ' The bar band of activityBitmap, starting at x = 1000, is split at the SplitCBars
        ' splitter. With the splitter at 300, the left box shows x 1000 to 1300 and the right box
        ' x 1300 to 2020, together the full 1020-pixel band.
        PBBarsLeft.Image = CropImage(activityBitmap, New Size(SplitCBars.SplitterDistance, PBActs.Height), New Point(1000, 0))
        PBBarsRight.Image = CropImage(activityBitmap, New Size(1020 - SplitCBars.SplitterDistance, PBActs.Height), New Point(1000 + SplitCBars.SplitterDistance, 0))
    End Sub

    ''' <summary>
    ''' An activity's date; a date it does not have yet (Null) lies beyond every view date.
    ''' </summary>
    Private Function activityDate(ByVal rs As ADODB.Recordset, ByVal name As String) As Date
        If IsDBNull(rs.Fields(name).Value) Then Return Date.MaxValue
        ' Only a database Null is mapped; any other value becomes a Date through VB's implicit
        ' conversion, which throws if the field does not hold something convertible to a date.
        Return rs.Fields(name).Value
    End Function

End Class
