' Menu, toolbar, mouse and printing handlers for the viewer form. They share form-level state:
' mouseClickMode, the colour fields, the two panel-visibility flags and the date trackbar value.
' Nearly every change ends with applyResize, which redraws the view from that state. Zoom-window
' mode is a string flag: the menu item sets it to "ZOOMWINDOW", the MouseUp and Paint handlers act
' only while it holds that value, and zoomThisWindow or Clear Selection set it back to "None". For
' saving and printing, printPreview must run first, because it draws the annotations and fills
' outputImage, which SaveCurrentView and the PrintPage handler then read.
Partial Public Class FormPD_Viewer

    '
    '
    ' Private Settings for colors
    '

    '
    '

    '
    ' Store the state of the display when user selects an activity rectangle
    '

    Private Sub PB_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB.MouseUp
        ' Gets coords of user click to define the bounds of the window in Cx1, Cy1, Cx2 and Cy2
        '
        '
        If mouseClickMode <> "ZOOMWINDOW" Then
            ' A release outside zoom-window mode does nothing here.
            Exit Sub
        End If
        ' Maps the release point from pixels to drawing units: subtract the origin offset, divide
        ' by XScale, add the current lower limit. For example, limitXmin 0, originXoffset 20,
        ' XScale 2 and e.X 120 give newCx1 = 50. Y is flipped first with PB.Height - e.Y because
        ' pixel rows grow downward. For Height 400, e.Y 100 and originYoffset 20 that gives
        ' limitYmin + 140. Both axes are divided by XScale.
        newCx1 = limitXmin + ((e.X - originXoffset) / XScale)
        newCy1 = limitYmin + ((PB.Height - e.Y) - originYoffset) / XScale
        '
        If Math.Abs(lastX - e.X) < 10 Or Math.Abs(lastY - e.Y) < 10 Then
            ' Because of the Or, a drag under 10 pixels on either axis is refused. For example,
            ' from (100,100) to (105,200) the X span is 5, so nothing zooms, even though the Y
            ' span is 100.
            MsgBox("Selected area is too small to display", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        ' Each accepted release flips the rubber-band flag. When the flag ends up off, the release
        ' point is stored as the fixed end of the rectangle that PB_Paint draws.
        _bRubberBandingOn = Not _bRubberBandingOn
        '
        If Not _bRubberBandingOn Then
            _pClickStop.X = e.X
            _pClickStop.Y = e.Y
            Invalidate()
        End If
        '
        If mouseClickMode = "ZOOMWINDOW" Then
            ' The mode was already checked at the top, so any release that gets this far zooms.
            zoomThisWindow()
        End If

    End Sub

    ''' <summary>
    ''' Sets the visible limits from two corners. newCx2 and newCy2 are read but not set here, so
    ''' they must already hold the other corner. The corners are ordered so the drag direction does
    ''' not matter. For example, newCx1 50 and newCx2 30 give limitXmin 30 and limitXmax 50.
    ''' </summary>
    Private Sub zoomThisWindow()
        ' Given a set of coords in newCx1 / Cy1 and Cx2 / Cy2 zoom into that area
        If newCx2 < newCx1 Then
            limitXmin = newCx2
            limitXmax = newCx1
        Else
            limitXmin = newCx1
            limitXmax = newCx2
        End If
        '
        If newCy2 < newCy1 Then
            limitYmax = newCy1
            limitYmin = newCy2
        Else
            limitYmax = newCy2
            limitYmin = newCy1
        End If
        applyResize()
        ' Leaves zoom mode after one zoom. The next drag does nothing until the menu item is
        ' chosen again.
        mouseClickMode = "None"
        PB.Cursor = Cursors.Default
        ToolStripMenuItem2.Checked = True
        FindActivityToolStripMenuItem.Checked = False
    End Sub

    Private Sub PB_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PB.Paint
        ' Outside zoom mode the rubber-band flag is cleared and nothing is drawn. A stale flag
        ' therefore cannot carry into the next zoom session.
        If mouseClickMode <> "ZOOMWINDOW" Then
            _bRubberBandingOn = False
            Exit Sub
        End If
        Dim myRect As New Rectangle()   ' Selected Rectangle
        Dim myPen As New Pen(Color.White, 1) ' Color
        '
        myRect.X = _pClickStart.X
        myRect.Y = _pClickStart.Y
        '
        If _bRubberBandingOn Then
            ' While dragging, the rectangle runs from the start point to the live point in _pNow.
            ' After release it runs to _pClickStop. Dragging up or left gives a negative width or
            ' height.
            myRect.Width = _pNow.X - _pClickStart.X
            myRect.Height = _pNow.Y - _pClickStart.Y
        Else
            myRect.Width = _pClickStop.X - _pClickStart.X
            myRect.Height = _pClickStop.Y - _pClickStart.Y
        End If
        ' The outline is dashed white, one pixel wide. The pen is disposed once the rectangle has
        ' been drawn.
        myPen.DashStyle = Drawing2D.DashStyle.Dash
        e.Graphics.DrawRectangle(myPen, myRect)
        myPen.Dispose()
    End Sub

    ''' <summary>
    ''' The cross cursor marks zoom mode until zoomThisWindow or Clear Selection restores the
    ''' default cursor.
    ''' </summary>
    Private Sub ZoomWindowToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ZoomWindowToolStripMenuItem.Click
        ' Puts the view into zoom into window mode
        mouseClickMode = "ZOOMWINDOW"
        PB.Cursor = Cursors.Cross
    End Sub

    ''' <summary>
    ''' Sets clickActivityIndex to 0 and leaves zoom mode, then redraws through applyResize.
    ''' </summary>
    Private Sub ClearSelectionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearSelectionToolStripMenuItem.Click
        '
        ' clear any current selection in the View
        clickActivityIndex = 0
        PB.Cursor = Cursors.Default
        mouseClickMode = "None"
        applyResize()
        '
    End Sub

    ''' <summary>
    ''' VB's End statement stops the process at once, so form closing events and Dispose code do not
    ''' run.
    ''' </summary>
    Private Sub CloseOBVOBEXToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseOBVOBEXToolStripMenuItem.Click
        ' close the entire application
        End
    End Sub

    Private Sub AboutOBVOBEXToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutOBVOBEXToolStripMenuItem.Click
        ' Display the about box
        AboutDORLELIO.ShowDialog()
    End Sub

    Private Sub PB_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB.MouseHover
        ' No longer works

    End Sub

    ' Mouse Movement Handling

    Private Sub TimerMouse_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerMouse.Tick
        ' no longer used

    End Sub

    Private Sub PB_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB.MouseEnter
        ' no longer used

    End Sub

    ' Toolbar buttons

    Private Sub PBBarsRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBBarsRight.Click
    End Sub


    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        changeControlsVisibility()
        ' The check set here overrides the one made inside changeControlsVisibility. As a result
        ' the menu item ends up checked only while the controls panel is shown.
        If isSideBarHidden = True Then
            ControlsToolStripMenuItem.Checked = False
        Else
            ControlsToolStripMenuItem.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Toggles isSideBarHidden and the CC_Side panel. The button caption names the action the next
    ''' click will take. The redraw is needed because hiding the panel changes the space left for
    ''' the view.
    ''' </summary>
    Private Sub changeControlsVisibility()
        If isSideBarHidden = True Then
            isSideBarHidden = False
            CC_Side.Visible = True
            ToolStripButton1.Text = "Hide Controls"
            ControlsToolStripMenuItem.Checked = False
        Else
            isSideBarHidden = True
            CC_Side.Visible = False
            ToolStripButton1.Text = "Show Controls"
            ControlsToolStripMenuItem.Checked = True
        End If
        applyResize()
    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        changeActivitiesVisibility()
    End Sub

    ''' <summary>
    ''' Same toggle pattern as changeControlsVisibility, for CC_Settings. Here the menu check is set
    ''' directly to match visibility, so callers need not correct it.
    ''' </summary>
    Private Sub changeActivitiesVisibility()
        '
        ' Hide the Activity Master List
        ' 
        If isActivitiesHidden = True Then
            isActivitiesHidden = False
            CC_Settings.Visible = True
            ToolStripButton2.Text = "Hide Activities"
            ActivitiesToolStripMenuItem.Checked = True
        Else
            isActivitiesHidden = True
            CC_Settings.Visible = False
            ToolStripButton2.Text = "Show Activities"
            ActivitiesToolStripMenuItem.Checked = False
        End If
        applyResize()
    End Sub

    ''' <summary>
    ''' Forward steps of 1, 7 and 30 move only when the result stays strictly below
    ''' TrackBarDate.Maximum, so these buttons never reach Maximum itself. For example, with Value
    ''' 25 and Maximum 30, +7 would give 32 and is ignored, while +1 moves to 26. On a move, the
    ''' activity count is refreshed before the view is redrawn.
    ''' </summary>
    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        ' Increase Date by 1 day
        If TrackBarDate.Value + 1 < TrackBarDate.Maximum Then
            TrackBarDate.Value = TrackBarDate.Value + 1
            showActivityCount()
            applyResize()
        End If
    End Sub

    Private Sub ToolStripButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton6.Click
        ' Increase Date by 7 days
        If TrackBarDate.Value + 7 < TrackBarDate.Maximum Then
            TrackBarDate.Value = TrackBarDate.Value + 7
            showActivityCount()
            applyResize()
        End If
    End Sub

    Private Sub ToolStripButton8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton8.Click
        ' Increase Date by 30 days
        If TrackBarDate.Value + 30 < TrackBarDate.Maximum Then
            TrackBarDate.Value = TrackBarDate.Value + 30
            showActivityCount()
            applyResize()
        End If
    End Sub

    Private Sub ButtonDayPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)


    End Sub

    Private Sub ButtonDayNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub


    ''' <summary>
    ''' Backward steps of 1, 7 and 30 move only when the result stays strictly above 0, so these
    ''' buttons never reach 0. For example, Value 7 minus 7 gives 0 and is ignored, while Value 8
    ''' moves to 1.
    ''' </summary>
    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        ' Moves date backwards  by 1
        If TrackBarDate.Value - 1 > 0 Then
            TrackBarDate.Value = TrackBarDate.Value - 1
            showActivityCount()
            applyResize()
        End If

    End Sub

    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        ' Moves date Backwards 7 days
        If TrackBarDate.Value - 7 > 0 Then
            TrackBarDate.Value = TrackBarDate.Value - 7
            showActivityCount()
            applyResize()
        End If

    End Sub

    Private Sub ToolStripButton7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton7.Click
        ' Moves date backward 30 days
        If TrackBarDate.Value - 30 > 0 Then
            TrackBarDate.Value = TrackBarDate.Value - 30
            showActivityCount()
            applyResize()
        End If

    End Sub

    ''' <summary>
    ''' Disables all six date-step buttons together. unlockDateMove re-enables the same six.
    ''' </summary>
    Private Sub lockDateMove()
        ToolStripButton3.Enabled = False
        ToolStripButton4.Enabled = False
        ToolStripButton5.Enabled = False
        ToolStripButton6.Enabled = False
        ToolStripButton7.Enabled = False
        ToolStripButton8.Enabled = False

    End Sub

    Private Sub unlockDateMove()
        ToolStripButton3.Enabled = True
        ToolStripButton4.Enabled = True
        ToolStripButton5.Enabled = True
        ToolStripButton6.Enabled = True
        ToolStripButton7.Enabled = True
        ToolStripButton8.Enabled = True
    End Sub

#Region "Color Settings"

#Region "Main Activities Colors"
    ' Color Change for the Activities
    Private Sub ColorProgressing_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ColorProgressing.Click
        changeProgressingColor()
    End Sub

    ''' <summary>
    ''' Each colour changer follows one pattern. The dialog opens on the current colour, so Cancel
    ''' leaves everything as it was. On OK, the colour field and the swatch cell's back and fore
    ''' colours are all set, so the cell shows a solid block. The view is then redrawn with the new
    ''' colour.
    ''' </summary>
    Private Sub changeProgressingColor()
        ' shows the dialog to pick up a new colour for Progressing Activities
        Dim colorPicker As New ColorDialog()
        colorPicker.Color = progressingColor
        '   
        ' Update the text box color if the user clicks OK 
        If colorPicker.ShowDialog() = DialogResult.OK Then
            progressingColor = colorPicker.Color
            ColorProgressing.BackColor = progressingColor
            ColorProgressing.ForeColor = progressingColor
            applyResize()
        End If
    End Sub



    Private Sub ColorPending_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ColorPending.Click
        changePendingColor()
    End Sub
    Private Sub changePendingColor()
        ' shows the dialog to pick up a new color for Pending Activities
        Dim colorPicker As New ColorDialog()
        colorPicker.Color = pendingColor
        '   
        ' Update the text box color if the user clicks OK 
        If colorPicker.ShowDialog() = DialogResult.OK Then
            pendingColor = colorPicker.Color
            ColorPending.BackColor = pendingColor
            ColorPending.ForeColor = pendingColor
            applyResize()
        End If
    End Sub

    Private Sub ColorCompleted_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ColorCompleted.Click
        changeCompletedColor()
    End Sub

    Private Sub changeCompletedColor()
        ' shows the dialog to pick a new color for Completed Activities
        Dim colorPicker As New ColorDialog()
        colorPicker.Color = completedColor
        '   
        ' Update the text box color if the user clicks OK 
        If colorPicker.ShowDialog() = DialogResult.OK Then
            completedColor = colorPicker.Color
            ColorCompleted.BackColor = completedColor
            ColorCompleted.ForeColor = completedColor
            applyResize()
        End If
    End Sub





    Private Sub ColorDelayed_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ColorDelayed.Click
        changeDelayedColor()
    End Sub
    Private Sub changeDelayedColor()
        ' shows the dialog to pick a new color for Delayed Activities
        Dim colorPicker As New ColorDialog()
        colorPicker.Color = delayedColor
        '   
        ' Update the text box color if the user clicks OK 
        If colorPicker.ShowDialog() = DialogResult.OK Then
            delayedColor = colorPicker.Color
            ColorDelayed.BackColor = delayedColor
            ColorDelayed.ForeColor = delayedColor
            applyResize()
        End If
    End Sub


#End Region

#Region "Back, Background and Zone Colors"




    Private Sub ColorBackground_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ColorBackground.Click
        changeBackgroundColor()
    End Sub

    Private Sub changeBackgroundColor()
        Dim colorPicker As New ColorDialog()
        colorPicker.Color = backgroundColor
        '   
        ' Update the text box color if the user clicks OK 
        If colorPicker.ShowDialog() = DialogResult.OK Then
            backgroundColor = colorPicker.Color
            ColorBackground.BackColor = backgroundColor
            ColorBackground.ForeColor = backgroundColor
            applyResize()
        End If
    End Sub

    Private Sub ColorSite_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ColorSite.Click
        changeSiteColor()
    End Sub

    Private Sub changeSiteColor()
        ' shows the dialog to pick a new color for the Site Boundary
        Dim colorPicker As New ColorDialog()
        colorPicker.Color = siteColor
        '   
        ' Update the text box color if the user clicks OK 
        If colorPicker.ShowDialog() = DialogResult.OK Then
            siteColor = colorPicker.Color
            ColorSite.BackColor = siteColor
            ColorSite.ForeColor = siteColor
            applyResize()
        End If
    End Sub

    Private Sub ColorZones_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ColorZones.Click
        changeZonesColor()
    End Sub

    Private Sub changeZonesColor()
        ' Show the dialog to pick a new color for the Zones
        Dim colorPicker As New ColorDialog()
        colorPicker.Color = zonesColor
        '   
        ' Update the text box color if the user clicks OK 
        If colorPicker.ShowDialog() = DialogResult.OK Then
            zonesColor = colorPicker.Color
            ColorZones.BackColor = zonesColor
            ColorZones.ForeColor = zonesColor
            applyResize()
        End If
    End Sub

    ''' <summary>
    ''' Sets all seven colour fields. applyColorCell must follow so the swatches match the fields,
    ''' and then the view is redrawn.
    ''' </summary>
    Private Sub lightColorScheme()
        ' sets the colors to a light background
        progressingColor = Color.Yellow
        completedColor = Color.Lime
        pendingColor = Color.Beige
        delayedColor = Color.Red
        '
        backgroundColor = Color.White
        siteColor = Color.Bisque
        zonesColor = Color.Gray
        applyColorCell()
        applyResize()

    End Sub

    ''' <summary>
    ''' Copies each of the seven colour fields into its swatch cell as both fore and back colour,
    ''' the same way the single-colour changers do.
    ''' </summary>
    Private Sub applyColorCell()
        ' colors the cells
        ColorProgressing.ForeColor = progressingColor
        ColorCompleted.ForeColor = completedColor
        ColorPending.ForeColor = pendingColor
        ColorDelayed.ForeColor = delayedColor
        ColorSite.ForeColor = siteColor
        ColorZones.ForeColor = zonesColor
        ColorBackground.ForeColor = backgroundColor
        '
        ColorProgressing.BackColor = progressingColor
        ColorCompleted.BackColor = completedColor
        ColorPending.BackColor = pendingColor
        ColorDelayed.BackColor = delayedColor
        ColorSite.BackColor = siteColor
        ColorZones.BackColor = zonesColor
        ColorBackground.BackColor = backgroundColor
    End Sub

    ''' <summary>
    ''' Same as the light scheme except for pending, background and site. The black background here
    ''' is the case printPreview checks when it picks a white text brush.
    ''' </summary>
    Private Sub darkColorScheme()
        ' sets the colors to a dark background
        progressingColor = Color.Yellow
        completedColor = Color.Lime
        pendingColor = Color.DimGray
        delayedColor = Color.Red
        '
        backgroundColor = Color.Black
        siteColor = Color.DarkGreen
        zonesColor = Color.Gray
        applyColorCell()
        applyResize()

    End Sub

    Private Sub LightToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LightToolStripMenuItem.Click
        lightColorScheme()
    End Sub

    Private Sub DarkToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DarkToolStripMenuItem.Click
        darkColorScheme()
    End Sub

#End Region

#End Region

    Private Sub FormPD_Viewer_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Resize events are ignored until isLoaded is set, so no redraw is attempted before the
        ' form's data is ready.
        If Not isLoaded Then
            Exit Sub
        End If
        applyResize()

    End Sub

    Private Sub FormPD_Viewer_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd

    End Sub

#Region "Print Preview functions"
    ''' <summary>
    ''' Builds the image used for both saving and printing. If either side panel is visible, both
    ''' are hidden with their captions updated, and the view is redrawn. Titles and a colour legend
    ''' are then drawn onto thisG, and the result is kept in outputImage.
    ''' </summary>
    Private Sub printPreview()
        ' Creates an image to print or save
        If isSideBarHidden = False Or isActivitiesHidden = False Then
            isSideBarHidden = True
            CC_Side.Visible = False
            ToolStripButton1.Text = "Show Controls"
            '
            isActivitiesHidden = True
            CC_Settings.Visible = False
            ToolStripButton2.Text = "Show Activities"
            applyResize()

        End If
        Dim myText As String
        Dim myBrush As New SolidBrush(Color.Black)

        ' The text brush is black unless the background colour equals Color.Black, in which case
        ' it is white.
        If backgroundColor = Color.Black Then  ' Cannot print with dark background
            myBrush.Color = Color.White
        End If
        the_Font = New Font("Times New Roman", 11, FontStyle.Regular, GraphicsUnit.Pixel)
        ' The header shows viewType and the current date as day/month/year without padding. The
        ' project line goes at the top right, 50 pixels in from the edge. The bottom corners hold
        ' the project name and the time the image was generated.
        myText = viewType & " on : " & currentDate.Day & "/" & currentDate.Month & "/" & currentDate.Year
        thisG.DrawString(myText, the_Font, myBrush, 2, 3, string_format)
        myText = "OBVOBEX " & projectID
        thisG.DrawString(myText, the_Font, myBrush, PB.Width - 50, 3, string_format)
        myText = ProjectName
        thisG.DrawString(myText, the_Font, myBrush, 2, PB.Height - 15, string_format)
        myText = "Generated : " & Now.Day & "/" & Now.Month & "/" & Now.Year & "  " & Now.ToShortTimeString
        thisG.DrawString(myText, the_Font, myBrush, PB.Width - 180, PB.Height - 15, string_format)

        ' put color scheme
        Dim myPen As New Pen(Color.Black, 1)

        ' The legend rows start 90 pixels above the bottom and step down by 15 pixels. Each row
        ' has a sample line from Width-180 to Width-100 at 6 pixels below the text top, with the
        ' label at Width-90. For example, with PB 800 by 600, the Completed line runs from x 620
        ' to 700 at y 516.
        myPen.Color = completedColor
        x1 = PB.Width - 180
        x2 = PB.Width - 100
        y1 = PB.Height - 90
        myText = "Completed"
        ' "[x]" is appended when the matching show checkbox is unchecked.
        If Not CheckShowCompleted.Checked Then
            myText = myText & "[x]"
        End If
        thisG.DrawString(myText, the_Font, myBrush, PB.Width - 90, y1, string_format)
        thisG.DrawLine(myPen, x1, y1 + 6, x2, y1 + 6)

        y1 = PB.Height - 75
        myPen.Color = progressingColor
        myText = "Progressing"
        If Not CheckShowProgressing.Checked Then
            myText = myText & "[x]"
        End If
        thisG.DrawString(myText, the_Font, myBrush, PB.Width - 90, y1, string_format)
        thisG.DrawLine(myPen, x1, y1 + 6, x2, y1 + 6)
        '
        y1 = PB.Height - 60
        myPen.Color = delayedColor
        myText = "Delayed"
        If Not CheckShowDelayed.Checked Then
            myText = myText & "[x]"
        End If
        thisG.DrawString(myText, the_Font, myBrush, PB.Width - 90, y1, string_format)
        thisG.DrawLine(myPen, x1, y1 + 6, x2, y1 + 6)

        '
        y1 = PB.Height - 45
        myPen.Color = pendingColor
        myText = "Pending"
        If Not CheckShowPending.Checked Then
            myText = myText & "[x]"
        End If

        thisG.DrawString(myText, the_Font, myBrush, PB.Width - 90, y1, string_format)
        thisG.DrawLine(myPen, x1, y1 + 6, x2, y1 + 6)
        '
        y1 = PB.Height - 30
        ' The last row holds two entries side by side. Site has a short line from Width-180 to
        ' Width-150 with its label at Width-140, tied to CheckBoxBackground. Zones has a line from
        ' Width-100 to Width-70 with its label at Width-55, tied to CheckBoxBoundary.
        myPen.Color = siteColor
        myText = "Site"
        If Not CheckBoxBackground.Checked Then
            myText = myText & "[x]"
        End If
        thisG.DrawString(myText, the_Font, myBrush, PB.Width - 140, y1, string_format)
        thisG.DrawLine(myPen, x1, y1 + 6, PB.Width - 150, y1 + 6)
        '
        myPen.Color = zonesColor
        myText = "Zones"
        If Not CheckBoxBoundary.Checked Then
            myText = myText & "[x]"
        End If
        thisG.DrawString(myText, the_Font, myBrush, PB.Width - 55, y1, string_format)
        thisG.DrawLine(myPen, PB.Width - 100, y1 + 6, PB.Width - 70, y1 + 6)
        '
        myPen.Color = Color.Black ' surround everything with black rectangle
        ' The border is drawn at Width-1 and Height-1 so its right and bottom edges fall on the
        ' last pixel row and column rather than beyond them.
        thisG.DrawRectangle(myPen, New Rectangle(0, 0, PB.Width - 1, PB.Height - 1))
        '
        outputImage = CropImage(thisBitmap, New Size(PB.Width + 3, PB.Height + 3), New Point(0, 0))
    End Sub

    ''' <summary>
    ''' The suggested file name uses hyphens in the date because slashes cannot appear in a file
    ''' name. OverwritePrompt makes the dialog ask before an existing file is replaced.
    ''' </summary>
    Private Sub SaveCurrentView()
        ' Saves current image in print mode
        saveFileName = "OBVOBEX_" & projectID & "_" & viewType & "_" & currentDate.Day & "-" & currentDate.Month & "-" & currentDate.Year
        With SaveFileDialog
            .DefaultExt = "JPG"
            .FileName = saveFileName
            .Filter = "Image files (*.jpg)|*.jpg"
            .FilterIndex = 1
            .OverwritePrompt = True
            .Title = "Save to File as an Image"
        End With
        '
        If SaveFileDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            '
            saveFileName = SaveFileDialog.FileName
            ' Writes outputImage as a JPEG, so printPreview must have filled it first. If the
            ' dialog is cancelled, nothing is written.
            outputImage.Save(saveFileName, System.Drawing.Imaging.ImageFormat.Jpeg)
            MsgBox("Saved to " & saveFileName, MsgBoxStyle.Information, "Image File Created")
            Exit Sub
        End If

    End Sub

    Private Sub SaveCurrentViewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveCurrentViewToolStripMenuItem.Click

        ' A printer is chosen first. Its default page settings are copied into PrintDocument1 so
        ' the PrintPage handler scales to that paper. Only then is the image built and previewed.
        If PrintDialog1.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            PrintDocument1.DefaultPageSettings = PrintDialog1.PrinterSettings.DefaultPageSettings

            printPreview()
            PrintPreviewDialog1.Document = PrintDocument1
            PrintPreviewDialog1.ShowDialog()
        End If
    End Sub

    Private Sub SaveCurrentViewToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveCurrentViewToolStripMenuItem1.Click
        ' fills the print picture box with the current view,
        printPreview()
        SaveCurrentView()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    ''' <summary>
    ''' Scales the saved view to fit inside the paper margins. The printer Graphics works in
    ''' hundredths of an inch by default, the same unit as the page settings. pageWidth is the
    ''' printable span across the page, matched against the image width, and pageHeight the span
    ''' down it. In landscape the long paper edge runs across the page, so the roles of
    ''' PaperSize.Width and Height swap.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim myG As Graphics

        Dim theWidth As Double
        Dim theHeight As Double
        Dim pageScale As Double
        Dim pageWidth As Double
        Dim pageHeight As Double

        If PrintDocument1.DefaultPageSettings.Landscape = True Then
            pageWidth = PrintDocument1.DefaultPageSettings.PaperSize.Height - PrintDocument1.DefaultPageSettings.Margins.Left - PrintDocument1.DefaultPageSettings.Margins.Right
            pageHeight = PrintDocument1.DefaultPageSettings.PaperSize.Width - PrintDocument1.DefaultPageSettings.Margins.Top - PrintDocument1.DefaultPageSettings.Margins.Bottom
        Else
            pageWidth = PrintDocument1.DefaultPageSettings.PaperSize.Width - PrintDocument1.DefaultPageSettings.Margins.Left - PrintDocument1.DefaultPageSettings.Margins.Right
            pageHeight = PrintDocument1.DefaultPageSettings.PaperSize.Height - PrintDocument1.DefaultPageSettings.Margins.Top - PrintDocument1.DefaultPageSettings.Margins.Bottom
        End If

        theWidth = outputImage.Width
        theHeight = outputImage.Height

        'Start scaling:
        pageScale = pageWidth / theWidth

        ' The smaller of the two fit ratios is kept, so the image fits both ways and keeps its
        ' aspect. For example, portrait paper 850 by 1100 with 100 margins gives 650 by 900. An
        ' 803 by 603 image gives a width ratio of about 0.809 and a height ratio of about 1.49, so
        ' 0.809 is kept. That yields a 648 by 486 drawing after the 2-unit trim.
        If pageScale > (pageHeight / theHeight) Then
            pageScale = pageHeight / theHeight
        End If


        ' The image is placed at the top-left margin. HasMorePages is never set, so each print job
        ' is a single page.
        myG = e.Graphics
        ' The page gets a scaled copy; outputImage stays whole for the next page or print.
        Dim pageImage As Bitmap = resizeThisImage(outputImage, CInt(theWidth * pageScale) - 2, CInt(theHeight * pageScale) - 2)
        myG.DrawImage(pageImage, PrintDocument1.DefaultPageSettings.Margins.Left, PrintDocument1.DefaultPageSettings.Margins.Top)
        pageImage.Dispose()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Unlike the menu item that opens the printer dialog, this previews with whatever page
    ''' settings PrintDocument1 already holds.
    ''' </summary>
    Private Sub PrintToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripMenuItem.Click
        printPreview()
        PrintPreviewDialog1.Document = PrintDocument1
        PrintPreviewDialog1.ShowDialog()
    End Sub

#End Region

#Region "Project Attributes"

    Private Sub ProjectInfoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProjectInfoToolStripMenuItem.Click
        ' Show the project info
        FormProjectInfo.ShowDialog()
    End Sub


    Private Sub LB_Target_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LB_Target.GotFocus

    End Sub

    Private Sub LB_Target_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LB_Target.SelectedIndexChanged

    End Sub

#End Region

#Region "Change Our Colors"
    Private Sub ProgressingActivitiesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProgressingActivitiesToolStripMenuItem.Click
        changeProgressingColor()
    End Sub
    Private Sub PendingActivitiesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PendingActivitiesToolStripMenuItem.Click
        changePendingColor()
    End Sub

    Private Sub CompletedActivitiesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CompletedActivitiesToolStripMenuItem.Click
        changeCompletedColor()
    End Sub

    Private Sub DelayedActivitiesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DelayedActivitiesToolStripMenuItem.Click
        changeDelayedColor()

    End Sub

    Private Sub SiteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SiteToolStripMenuItem.Click
        changeSiteColor()
    End Sub

    Private Sub ZonesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ZonesToolStripMenuItem.Click
        changeZonesColor()
    End Sub

    Private Sub BackgroundToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BackgroundToolStripMenuItem.Click
        changeBackgroundColor()
    End Sub

    ''' <summary>
    ''' The three line-width items behave like radio buttons. Each sets currentPenWidth to 1, 2 or
    ''' 3, checks itself, unchecks the other two and redraws.
    ''' </summary>
    Private Sub PixelDefaultToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PixelDefaultToolStripMenuItem.Click
        ' set line width to default (1 pixel)
        currentPenWidth = 1
        PixelDefaultToolStripMenuItem.Checked = True
        PixelsToolStripMenuItem.Checked = False
        PixelsToolStripMenuItem1.Checked = False
        applyResize()
    End Sub

    Private Sub PixelsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PixelsToolStripMenuItem.Click
        currentPenWidth = 2
        PixelsToolStripMenuItem.Checked = True
        PixelDefaultToolStripMenuItem.Checked = False
        PixelsToolStripMenuItem1.Checked = False
        applyResize()
    End Sub

    Private Sub PixelsToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PixelsToolStripMenuItem1.Click
        currentPenWidth = 3
        PixelsToolStripMenuItem1.Checked = True
        PixelDefaultToolStripMenuItem.Checked = False
        PixelsToolStripMenuItem.Checked = False
        applyResize()
    End Sub

    ''' <summary>
    ''' Same sequence as ToolStripButton1_Click. The check set after the toggle decides the final
    ''' menu state.
    ''' </summary>
    Private Sub ControlsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ControlsToolStripMenuItem.Click
        changeControlsVisibility()
        If isSideBarHidden = True Then
            ControlsToolStripMenuItem.Checked = False
        Else
            ControlsToolStripMenuItem.Checked = True
        End If
    End Sub


    Private Sub ActivitiesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ActivitiesToolStripMenuItem.Click
        changeActivitiesVisibility()
    End Sub

    Private Sub ProjectMonitorUsersToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProjectMonitorUsersToolStripMenuItem.Click
        ' open the Active Connections form
        Form_Monitor_Users.ShowDialog()
    End Sub

#End Region

End Class
