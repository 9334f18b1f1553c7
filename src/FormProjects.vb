Imports System.Net
Imports System.IO
Imports System.Threading

Public Class FormProjects

    ''' <summary>
    ''' Text, insertion point and height act as the parameters of DrawText. Callers set them and
    ''' then call it. Values that are not reset carry over, so consecutive legend lines change only
    ''' the Y coordinate and, where needed, the height.
    ''' </summary>
    Dim textTEXT As String
    ''' <summary>
    ''' An upper bound of 2 gives three elements, X, Y and Z, which is the point form AddText takes.
    ''' Z is always left at 0.
    ''' </summary>
    Dim TEXTinPoint(2) As Double
    Dim TEXTheight As Double

    ''' <summary>
    ''' FormProjects_Load sets this base address before readconfig runs, and readconfig builds its
    ''' request from it.
    ''' </summary>
    Dim webxml_path As String
    ''' <summary>
    ''' readconfig fills this from Recordset.GetRows, so it is indexed (field, row) and only row 0
    ''' is read. Field 0 is the project count limit, 1 the FTP base address, 2 and 3 the FTP user
    ''' and password, and 4 the latest version.
    ''' </summary>
    Dim configdata As Object
    ''' <summary>
    ''' The local path picked in the attach dialog. OpenDwg_GetLimits opens it and UploadDWg reads
    ''' its bytes, so it must be set before either runs.
    ''' </summary>
    Dim autocadFile As String

    ''' <summary>
    ''' One AutoCAD session and its document, shared by the open, colour, marker and save methods.
    ''' Whichever method opened them last decides which drawing the others act on.
    ''' </summary>
    Dim acadApp, acadDoc As Object
    Dim AutoCADLocalFile, AutoCADRemoteFile As String
    ''' <summary>
    ''' thisAct is a field, so updateColoursOnLayers and drawMarkers both loop with it. The loop
    ''' counter also serves as the colour index of each activity's marker.
    ''' </summary>
    Dim thisAct As Integer, textString As String

    ''' <summary>
    ''' The donut diameter, 0.3 % of the drawing width. updateColoursOnLayers sets it and
    ''' drawMarkers reads it, so it is meaningful only after the former has run.
    ''' </summary>
    Dim markerSize As Double


    ''' <summary>
    ''' Opens the chosen drawing in a hidden AutoCAD, reads its limits, stores them against the
    ''' current project and then quits AutoCAD. Limits returns four numbers: lower-left X and Y,
    ''' then upper-right X and Y.
    ''' </summary>
    Private Sub OpenDwg_GetLimits()

        acadApp = CreateObject("AutoCad.Application")
        acadApp.Visible = False
        acadApp.Documents.Open(autocadFile)
        acadDoc = acadApp.ActiveDocument

        limitXmin = acadDoc.limits(0)
        limitYmin = acadDoc.limits(1)
        limitXmax = acadDoc.limits(2)
        limitYmax = acadDoc.limits(3)

        startXML()
        ' The limits land in the same variables the project selection fills, so for the rest of
        ' this run they reflect the newly chosen drawing.
        sqlQuery = "update OBVOBEX_projects set xmin='" & numberText(limitXmin) & "', ymin='" & numberText(limitYmin) & "',xmax='" & numberText(limitXmax) & "',ymax='" & numberText(limitYmax) & "' where project_id='" & projectID & "'"
        ' Each database change is sent as one z:row element whose sql_query attribute holds the
        ' statement, wrapped between startXML and endXML. The upload status, the project insert
        ' and the delete use the same pattern.
        XMLfileString = XMLfileString & vbCrLf & "<z:row sql_query=" & Chr(34) & sqlQuery & Chr(34) & "/>"
        endXML()

        acadDoc.close()
        acadApp.quit()

    End Sub

    ''' <summary>
    ''' Step 1 of the workflow: confirm a re-upload, pick a DWG, check its size, record its limits
    ''' and then upload it.
    ''' </summary>
    Private Sub ButtonAttachCADDrawing_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAttachCADDrawing.Click

        ' StatusDWG comes from the selected project's drawing status column, so a project that
        ' already has a drawing asks before replacing it.
        If StatusDWG = True Then
            retVal = MsgBox("An AutoCAD file already been uploaded, do you want to upload again.", MsgBoxStyle.YesNo, "AutoCAD File Upload")
            If retVal = vbNo Then Exit Sub
        End If

        GroupBoxNewProject.Visible = False

        OpenFileDialog1.FileName = ""
        OpenFileDialog1.Filter = "AutoCAD files (*.dwg)|*.dwg"
        OpenFileDialog1.ShowDialog()

        ' An empty name after the dialog means the user cancelled, because the name was cleared
        ' just before the dialog was shown.
        If OpenFileDialog1.FileName = "" Then Exit Sub

        autocadFile = OpenFileDialog1.FileName

        ' DWGsizeLimit is in megabytes. For a limit of 5 the cutoff is 5 × 1024 × 1024 = 5,242,880
        ' bytes, and a file of exactly that size still passes.
        If GetFileSize(autocadFile) > DWGsizeLimit * 1024 * 1024 Then
            MsgBox("DWG file size exceed the limit. This project limit " & DWGsizeLimit & " MB", MsgBoxStyle.Critical, "Contact Support")
            Exit Sub
        End If

        ' Repaints the form and the wait splash before the long AutoCAD and upload work. That work
        ' runs on the UI thread and would otherwise leave both unpainted.
        Refresh()
        SplashWait.Show()
        SplashWait.Refresh()

        ' The limits are read and stored before the file is uploaded. Both steps work from
        ' autocadFile.
        OpenDwg_GetLimits()

        'upload dwg file to server
        UploadDWg()

        SplashWait.Visible = False
        ' The End that follows this message terminates the whole application, which is why the
        ' message asks the user to restart.
        MsgBox("AutoCAD DWG file uploaded. Restart the program and attach Primavera Project using step 2 button.")

        End

        'update project info
        readProjects()
        showProjects()

    End Sub

    ''' <summary>
    ''' Length is in bytes and throws FileNotFoundException for a missing file. In this form the
    ''' only caller passes the path taken from the open dialog.
    ''' </summary>
    Private Function GetFileSize(ByVal MyFilePath As String) As Long
        'Create new FileInfo object and get the Length.
        Dim objFI As New FileInfo(MyFilePath)
        Return objFI.Length
    End Function


    ''' <summary>
    ''' Step 2 helper. It opens the project's uploaded drawing by its server address in a hidden
    ''' AutoCAD, collects every layer name into CADLayer, quits AutoCAD and then shows the baseline
    ''' form.
    ''' </summary>
    Private Sub OpenLocalDwgFile()

        SplashWait.Show()
        SplashWait.Refresh()

        'open local dwg file
        AutoCADLocalFile = "http://www.vendorhost.example/free_obvobex_dwg/" & projectID & ".DWG"


        acadApp = CreateObject("AutoCad.Application")
        acadApp.Visible = False
        acadApp.Documents.Open(AutoCADLocalFile)
        acadDoc = acadApp.ActiveDocument

        ' CADLayer is filled from index 1. After the loop, numOfLayers equals the layer count and
        ' slots 1 to numOfLayers hold the names, so a drawing with n layers needs CADLayer to
        ' reach index n.
        numOfLayers = 0

        Dim lay As Object
        For Each lay In acadDoc.layers
            numOfLayers = numOfLayers + 1
            CADLayer(numOfLayers) = lay.name
        Next

        ' AutoCAD is quit before the baseline dialog opens, so no AutoCAD session stays alive
        ' while that dialog is shown.
        acadDoc.close()
        acadApp.quit()

        SplashWait.Visible = False

        FormPrimaveraBaseline.ShowDialog()

    End Sub

    ''' <summary>
    ''' Step 3 helper. It opens the progress drawing from the server in a visible AutoCAD and leaves
    ''' it open, because ButtonViewCAD_Click then colours layers, draws the legend and saves through
    ''' the same acadDoc. It refills CADLayer the same way OpenLocalDwgFile does.
    ''' </summary>
    Private Sub OpenRemoteDwgFile()

        AutoCADRemoteFile = "http://www.vendorhost.example/free_progress_drawings_dwg/" & projectID & ".DWG"

        acadApp = CreateObject("AutoCad.Application")
        acadApp.Visible = True
        acadApp.Documents.Open(AutoCADRemoteFile)
        acadDoc = acadApp.ActiveDocument

        numOfLayers = 0

        Dim lay As Object
        For Each lay In acadDoc.layers
            numOfLayers = numOfLayers + 1
            CADLayer(numOfLayers) = lay.name
        Next

    End Sub

    ''' <summary>
    ''' Requires the drawing step to be done. It opens the uploaded drawing to gather its layers,
    ''' refreshes the project list and highlights the process button as the next step.
    ''' </summary>
    Private Sub ButtonPrimaveraProject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPrimaveraProject.Click

        GroupBoxNewProject.Visible = False

        If StatusDWG = False Then
            MsgBox("Pleasde upload AutoCAD file before doing this operation", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        OpenLocalDwgFile()

        readProjects()
        showProjects()
        MsgBox("Restart the program, select this project and click on step 3 button.")

        ' A red fore colour marks the button to press next, the same convention the selection
        ' handler uses.
        ButtonProcess.ForeColor = Color.Red
        ButtonProcess.Enabled = True

    End Sub

    ''' <summary>
    ''' Both earlier steps must be done. The order is fixed: the drawing must be open before layer
    ''' data is applied, and saveDwg comes last so the saved file contains the legend and markers.
    ''' </summary>
    Private Sub ButtonViewCAD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonViewCAD.Click

        GroupBoxNewProject.Visible = False

        If StatusDWG = False Or StatusPrimavera = False Then
            MsgBox("Please complete the above steps before monitoring a progress drawing", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        OpenRemoteDwgFile()

        ' updateColoursOnLayers and drawMarkers read LayersData and numOfRemoteLayers, so they run
        ' after this call.
        readLayersData()
        updateColoursOnLayers()
        saveDwg()

    End Sub

    ''' <summary>
    ''' Saves the open drawing in a fixed folder as "&lt;project name&gt; _ D-M-YYYY.dwg", using the
    ''' data date without zero padding. Day 5 of month 3 gives "_ 5-3-YYYY.dwg".
    ''' </summary>
    Private Sub saveDwg()

        Dim dir As String
        dir = "c:\Progress Drawings"

        'Create the directory if it doesnt exists
        Dim MyDirInfo As New DirectoryInfo(dir)
        ' Create leaves an existing folder as it is, so this can run on every save.
        MyDirInfo.Create()

        ' Splitting on the invalid file-name characters and rejoining with "_" replaces each such
        ' character with an underscore, so "A/B:C" becomes "A_B_C".
        acadDoc.saveas(dir & "\" & String.Join("_", ProjectName.Split(Path.GetInvalidFileNameChars())) & " _ " & ProjectDataDate.Day & "-" & ProjectDataDate.Month & "-" & ProjectDataDate.Year & ".dwg")

    End Sub

    ''' <summary>
    ''' Adds one text entity to model space from the three DrawText fields, which the caller must
    ''' set first.
    ''' </summary>
    Private Sub DrawText()

        acadDoc.modelspace.addtext(textTEXT, TEXTinPoint, TEXTheight)

    End Sub

    ''' <summary>
    ''' Colours each activity layer by its progress and draws a legend panel right of the drawing
    ''' limits. The panel has one row per activity with actual and planned bars, and drawMarkers
    ''' then marks line start points.
    ''' </summary>
    Private Sub updateColoursOnLayers()

        Dim percentComplete As Single
        Dim SL, FL As Date
        Dim d1, d2 As TimeSpan
        Dim plannedPercent As Single
        Dim layerItem As Object


        ' LayersData is indexed (column, row) with 0-based rows, hence i - 1. Column 0 is the
        ' layer name, 1 percent complete, 2 description, 3 start date and 4 finish date.
        For i = 1 To numOfRemoteLayers

            layerItem = acadDoc.layers.item(LayersData(0, i - 1))
            SL = LayersData(3, i - 1)

            ' Exact values pick the colour. 0 gives colour 1 (Delayed) if the start is before the
            ' data date, otherwise 8 (Pending). 100 gives 3 (Completed), and any other value, even
            ' 99.5, gives 2 (Progressing), matching the legend drawn below.
            Select Case LayersData(1, i - 1)
                Case 0
                    If SL < ProjectDataDate Then
                        ' The -LAYER script sets the named layer current and assigns its colour.
                        ' The trailing returns accept the defaults and end the command.
                        acadDoc.SendCommand("-layer" & vbCr & "s" & vbCr & LayersData(0, i - 1) & vbCr & "c" & vbCr & "1" & vbCr & vbCr & vbCr)
                    Else
                        acadDoc.SendCommand("-layer" & vbCr & "s" & vbCr & LayersData(0, i - 1) & vbCr & "c" & vbCr & "8" & vbCr & vbCr & vbCr)
                    End If
                Case 100
                    acadDoc.SendCommand("-layer" & vbCr & "s" & vbCr & LayersData(0, i - 1) & vbCr & "c" & vbCr & "3" & vbCr & vbCr & vbCr)
                Case Else
                    acadDoc.SendCommand("-layer" & vbCr & "s" & vbCr & LayersData(0, i - 1) & vbCr & "c" & vbCr & "2" & vbCr & vbCr & vbCr)
            End Select

        Next

        ' For a drawing 1000 units wide, markerSize is 3.
        markerSize = 0.003 * (acadDoc.limits(2) - acadDoc.limits(0))

        acadDoc.SendCommand("-layer" & vbCr & "M" & vbCr & "Progress Drawing" & vbCr & vbCr)
        ' The first rectangle outlines the drawing limits. The second adds a full-height panel on
        ' the right, 20 % of the width wide; for X limits 0 to 1000 it spans X 1000 to 1200.
        acadDoc.SendCommand("rectang" & vbCr & numberText(acadDoc.limits(0)) & "," & numberText(acadDoc.limits(1)) & vbCr & numberText(acadDoc.limits(2)) & "," & numberText(acadDoc.limits(3)) & vbCr)
        acadDoc.SendCommand("rectang" & vbCr & numberText(acadDoc.limits(2)) & "," & numberText(acadDoc.limits(1)) & vbCr & numberText(acadDoc.limits(2) + 0.2 * (acadDoc.limits(2) - acadDoc.limits(0))) & "," & numberText(acadDoc.limits(3)) & vbCr)

        ' Zoom Extents, so the view takes in the new panel.
        acadDoc.SendCommand("zoom" & vbCr & "e" & vbCr)

        Dim thisX, thisY As Double
        Dim textSpacing As Single


        ' textSpacing is 1 % of the width (0.2 × 0.05). For a width of 1000 it is 10, so titles
        ' start 10 units right of the limit and 20 below the top.
        textSpacing = 0.2 * 0.05 * (acadDoc.limits(2) - acadDoc.limits(0))
        thisX = acadDoc.limits(2) + textSpacing
        thisY = acadDoc.limits(3) - 2 * textSpacing

        textTEXT = "Progerss Drawings"
        TEXTinPoint(0) = thisX
        TEXTinPoint(1) = thisY
        TEXTinPoint(2) = 0
        TEXTheight = textSpacing
        DrawText()

        ' Separator lines cross the full panel width, half a spacing below the text just drawn.
        acadDoc.SendCommand("line" & vbCr & numberText(acadDoc.limits(2)) & "," & numberText(thisY - 0.5 * textSpacing) & vbCr & numberText(acadDoc.limits(2) + 0.2 * (acadDoc.limits(2) - acadDoc.limits(0))) & "," & numberText(thisY - 0.5 * textSpacing) & vbCr & vbCr)

        thisY = thisY - 2 * textSpacing
        TEXTinPoint(1) = thisY

        textTEXT = ProjectName
        DrawText()

        thisY = thisY - 2 * textSpacing
        TEXTinPoint(1) = thisY

        textTEXT = "Data Date : " & ProjectDataDate.Day & "/" & ProjectDataDate.Month & "/" & ProjectDataDate.Year
        DrawText()

        acadDoc.SendCommand("line" & vbCr & numberText(acadDoc.limits(2)) & "," & numberText(thisY - 0.5 * textSpacing) & vbCr & numberText(acadDoc.limits(2) + 0.2 * (acadDoc.limits(2) - acadDoc.limits(0))) & "," & numberText(thisY - 0.5 * textSpacing) & vbCr & vbCr)
        thisY = thisY - 2 * textSpacing
        TEXTinPoint(1) = thisY

        textTEXT = "Generated from www.productsite.example"
        ' The footer lines use half height, and their vertical step drops to one textSpacing.
        TEXTheight = textSpacing / 2
        DrawText()

        thisY = thisY - textSpacing
        TEXTinPoint(1) = thisY

        textTEXT = "Generated on: " & Now()
        DrawText()

        'draw a line
        acadDoc.SendCommand("line" & vbCr & numberText(acadDoc.limits(2)) & "," & numberText(thisY - 0.5 * textSpacing) & vbCr & numberText(acadDoc.limits(2) + 0.2 * (acadDoc.limits(2) - acadDoc.limits(0))) & "," & numberText(thisY - 0.5 * textSpacing) & vbCr & vbCr)
        thisY = thisY - 2 * textSpacing

        'draw complete etc.
        acadDoc.SendCommand("line" & vbCr & numberText(acadDoc.limits(2) + textSpacing) & "," & numberText(thisY) & vbCr & numberText(acadDoc.limits(2) + 0.05 * (acadDoc.limits(2) - acadDoc.limits(0))) & "," & numberText(thisY) & vbCr & vbCr)
        ' CHPROP with "l" picks the last created object, the line just drawn, and recolours it.
        ' Each legend swatch thus gets its label's colour: 3 Completed, 2 Progressing, 8 Pending,
        ' 1 Delayed, the same indices used on the layers.
        acadDoc.SendCommand("chprop" & vbCr & "l" & vbCr & vbCr & "c" & vbCr & "3" & vbCr & vbCr)
        ' Legend labels start 5 % of the width right of thisX, past the swatch lines.
        TEXTinPoint(0) = thisX + 0.05 * (acadDoc.limits(2) - acadDoc.limits(0))
        TEXTinPoint(1) = thisY
        textTEXT = "Completed"
        TEXTheight = textSpacing / 2
        DrawText()

        thisY = thisY - 1 * textSpacing
        TEXTinPoint(1) = thisY
        textTEXT = "Progressing"
        TEXTheight = textSpacing / 2
        DrawText()

        acadDoc.SendCommand("line" & vbCr & numberText(acadDoc.limits(2) + textSpacing) & "," & numberText(thisY) & vbCr & numberText(acadDoc.limits(2) + 0.05 * (acadDoc.limits(2) - acadDoc.limits(0))) & "," & numberText(thisY) & vbCr & vbCr)
        acadDoc.SendCommand("chprop" & vbCr & "l" & vbCr & vbCr & "c" & vbCr & "2" & vbCr & vbCr)

        thisY = thisY - 1 * textSpacing
        TEXTinPoint(1) = thisY
        textTEXT = "Pending"
        TEXTheight = textSpacing / 2
        DrawText()

        acadDoc.SendCommand("line" & vbCr & numberText(acadDoc.limits(2) + textSpacing) & "," & numberText(thisY) & vbCr & numberText(acadDoc.limits(2) + 0.05 * (acadDoc.limits(2) - acadDoc.limits(0))) & "," & numberText(thisY) & vbCr & vbCr)
        acadDoc.SendCommand("chprop" & vbCr & "l" & vbCr & vbCr & "c" & vbCr & "8" & vbCr & vbCr)

        thisY = thisY - 1 * textSpacing
        TEXTinPoint(1) = thisY
        textTEXT = "Delayed"
        TEXTheight = textSpacing / 2
        DrawText()

        acadDoc.SendCommand("line" & vbCr & numberText(acadDoc.limits(2) + textSpacing) & "," & numberText(thisY) & vbCr & numberText(acadDoc.limits(2) + 0.05 * (acadDoc.limits(2) - acadDoc.limits(0))) & "," & numberText(thisY) & vbCr & vbCr)
        acadDoc.SendCommand("chprop" & vbCr & "l" & vbCr & vbCr & "c" & vbCr & "1" & vbCr & vbCr)

        Dim delayMargin As Double
        ' delayMargin equals the panel width. The bars run from 60 % to 85 % of it, e.g. X 1120 to
        ' 1170 for a drawing from 0 to 1000.
        delayMargin = 0.2 * (acadDoc.limits(2) - acadDoc.limits(0))

        Dim x1, x2, y1, y2 As Double

        For thisAct = 1 To numOfRemoteLayers

            percentComplete = LayersData(1, thisAct - 1)

            SL = LayersData(3, thisAct - 1)
            FL = LayersData(4, thisAct - 1)

            ' Planned percent from the data date: 100 once the finish is on or before it, 0 while
            ' the start is after it, otherwise the elapsed share of the duration. A start 10 days
            ' before and a finish 30 days after the data date gives 10 / 40 × 100 = 25.
            If FL <= ProjectDataDate Then
                plannedPercent = 100
            ElseIf SL > ProjectDataDate Then
                plannedPercent = 0
            Else
                d1 = ProjectDataDate - SL
                d2 = FL - SL
                ' Only whole days count, and the clamps keep the result between 0 and 100.
                plannedPercent = (d1.Days / d2.Days) * 100
                If plannedPercent > 100 Then plannedPercent = 100
                If plannedPercent < 0 Then plannedPercent = 0
            End If

            thisY = thisY - 2 * textSpacing
            textString = LayersData(2, thisAct - 1)

            ' Descriptions longer than 25 characters are cut to the first 25 plus "...", keeping
            ' rows inside the panel.
            If textString.Length > 25 Then
                textString = Mid(textString, 1, 25) & "..."
            End If

            ' The legend donut uses colour index thisAct, the same index drawMarkers gives that
            ' activity's markers, so a marker in the drawing can be matched to its row.
            acadDoc.SendCommand("-color" & vbCr & thisAct & vbCr)
            acadDoc.SendCommand("donut" & vbCr & "0" & vbCr & numberText(markerSize) & vbCr & numberText(thisX + textSpacing / 2) & "," & numberText(thisY + textSpacing / 2) & vbCr & vbCr)
            acadDoc.SendCommand("-color" & vbCr & "7" & vbCr)
            TEXTinPoint(0) = thisX + textSpacing
            TEXTinPoint(1) = thisY
            textTEXT = textString
            TEXTheight = textSpacing / 2
            DrawText()

            ' The row frame runs from thisX to one spacing short of the panel's right edge. It is
            ' two spacings tall and starts half a spacing below the row baseline.
            x1 = thisX
            y1 = thisY - textSpacing / 2
            x2 = acadDoc.limits(2) + 0.2 * (acadDoc.limits(2) - acadDoc.limits(0)) - textSpacing
            y2 = y1 + 2 * textSpacing
            acadDoc.SendCommand("rectang" & vbCr & x1 & "," & y1 & vbCr & x2 & "," & y2 & vbCr)

            x1 = acadDoc.limits(2) + 0.6 * delayMargin
            x2 = acadDoc.limits(2) + 0.85 * delayMargin

            ' The upper strip, from thisY + ts/2 to thisY + ts, holds the actual bar. The planned
            ' bar below uses thisY to thisY + ts/2.
            y1 = thisY + textSpacing / 2
            y2 = thisY + textSpacing

            If percentComplete > 0 Then
                acadDoc.SendCommand("-color" & vbCr & "5" & vbCr)
                ' SOLID takes the corners in the order start-bottom, start-top, end-bottom,
                ' end-top, which fills a rectangle. Its length is percent/100 of the bar, so 40 %
                ' of a 50-unit bar is 20 units.
                acadDoc.SendCommand("solid" & vbCr & x1 & "," & y1 & vbCr & x1 & "," & y2 & vbCr & x1 + percentComplete * (x2 - x1) / 100 & "," & y1 & vbCr & x1 + percentComplete * (x2 - x1) / 100 & "," & y2 & vbCr & vbCr)
                acadDoc.SendCommand("-color" & vbCr & "7" & vbCr)
            End If
            acadDoc.SendCommand("rectang" & vbCr & x1 & "," & y1 & vbCr & x2 & "," & y2 & vbCr)

            TEXTinPoint(0) = x2 + textSpacing / 3
            TEXTinPoint(1) = y2 - textSpacing / 2
            ' Mid turns the number into text and keeps at most four characters, so 33.33333 shows
            ' as "33.3" and 100 as "100".
            textTEXT = Mid(percentComplete, 1, 4) & "%"
            TEXTheight = textSpacing / 3
            DrawText()

            TEXTinPoint(1) = y2 - textSpacing
            textTEXT = Mid(plannedPercent, 1, 4) & "%"
            TEXTheight = textSpacing / 3
            DrawText()

            ' y1 stays at the strip midline, so setting y2 to thisY moves the planned bar into the
            ' lower half.
            y2 = thisY

            If plannedPercent > 0 Then
                acadDoc.SendCommand("-color" & vbCr & "2" & vbCr)
                acadDoc.SendCommand("solid" & vbCr & x1 & "," & y1 & vbCr & x1 & "," & y2 & vbCr & x1 + plannedPercent * (x2 - x1) / 100 & "," & y1 & vbCr & x1 + plannedPercent * (x2 - x1) / 100 & "," & y2 & vbCr & vbCr)
                acadDoc.SendCommand("-color" & vbCr & "7" & vbCr)
            End If

            acadDoc.SendCommand("rectang" & vbCr & x1 & "," & y1 & vbCr & x2 & "," & y2 & vbCr)

        Next

        ' Runs after the legend; it relies on markerSize, which was set earlier in this method.
        drawMarkers()

        'return standard font style
        acadDoc.SendCommand("-style" & vbCr & vbCr & "arial.ttf" & vbCr & vbCr & vbCr & vbCr & vbCr & vbCr)

    End Sub


    ''' <summary>
    ''' Makes the Marks layer current, then checks every model-space entity against the activity
    ''' layer names, ignoring case. Each line on an activity layer gets a donut at its start point
    ''' in that activity's colour; other entity types are skipped. The work grows with entities
    ''' times activities.
    ''' </summary>
    Private Sub drawMarkers()

        'draw markers 
        acadDoc.SendCommand("-layer" & vbCr & "m" & vbCr & "Marks" & vbCr & vbCr)

        Dim item As Object
        Dim textString As String
        Dim thisPt As Object

        For Each item In acadDoc.modelspace

            For thisAct = 1 To numOfRemoteLayers

                textString = LayersData(0, thisAct - 1)

                If UCase(item.layer) = UCase(textString) Then

                    If item.objectname = "AcDbLine" Then

                        thisPt = item.startpoint
                        acadDoc.SendCommand("-color" & vbCr & thisAct & vbCr)
                        acadDoc.SendCommand("donut" & vbCr & "0" & vbCr & numberText(markerSize) & vbCr & numberText(thisPt(0)) & "," & numberText(thisPt(1)) & vbCr & vbCr)

                    End If

                End If

            Next

        Next

    End Sub

    ''' <summary>
    ''' The list order follows the row order of ProjectSData, so a list index maps straight to a
    ''' ProjectSData row in ListBoxProjects_SelectedIndexChanged.
    ''' </summary>
    Private Sub showProjects()

        ListBoxProjects.Items.Clear()

        For i = 1 To numOfProjects
            ListBoxProjects.Items.Add(ProjectSData(1, i - 1))
        Next

    End Sub

    ''' <summary>
    ''' Gives the monitor list the same index-to-row mapping onto MonitorProjectSData.
    ''' </summary>
    Private Sub showMonitorProjects()

        ListBoxMonitorProjects.Items.Clear()

        For i = 1 To numOfMonitorProjects
            ListBoxMonitorProjects.Items.Add(MonitorProjectSData(1, i - 1))
        Next

    End Sub


    ''' <summary>
    ''' End stops the whole process, so closing this form exits the application, including any other
    ''' open forms.
    ''' </summary>
    Private Sub FormProjects_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        End
    End Sub

    ''' <summary>
    ''' readconfig must run after webxml_path is set and before any handler reads configdata. On a
    ''' version mismatch it ends the program before the lists are filled.
    ''' </summary>
    Private Sub FormProjects_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        webxml_path = "http://www.vendorhost.example/xml/OBVOBEX/"

        readconfig()

        'update projects listbox
        showProjects()

        'update monitor projects listbox
        showMonitorProjects()

        'hide user please wait form
        FormLogin.Visible = False

        ToolStripProgressBar2.Visible = False

    End Sub

    ''' <summary>
    ''' Makes a synchronous GET (third argument False) for the configuration and loads the reply
    ''' into a DOM with external resolution off. It then opens an ADO recordset from that XML and
    ''' copies it out with GetRows.
    ''' </summary>
    Sub readconfig()

        Dim xmldoc As New MSXML2.DOMDocument
        Dim XmlHttpRequest As New MSXML2.XMLHTTP

        XmlHttpRequest.open("GET", webxml_path & "send_config.asp", False)
        ' The request body is the XML of an empty document; the GET carries no parameters.
        XmlHttpRequest.send(xmldoc.xml)

        Dim xmldoc_result As New MSXML2.DOMDocument

        xmldoc_result.resolveExternals = False
        xmldoc_result.load(XmlHttpRequest.responseStream)

        Dim rs_result As New ADODB.Recordset

        rs_result.Open(xmldoc_result)

        ' GetRows returns a (field, row) array, so configdata(4, 0) is field 4 of the first row.
        configdata = rs_result.GetRows()

        latestVersion = configdata(4, 0)

        ' Any difference between thisVersion and the server value ends the program, whether the
        ' server value is newer or older.
        If thisVersion <> latestVersion Then
            MsgBox("Please download and install the new version from www.vendorhost.example and try again", MsgBoxStyle.Critical, "New Version Released")
            End
        End If


    End Sub

    ''' <summary>
    ''' Uploads the chosen file over FTP to the configured base address plus "&lt;projectID&gt;.DWG"
    ''' with the configured user and password. It writes in 100 steps that drive the progress bar,
    ''' then marks the project's drawing as present.
    ''' </summary>
    Private Sub UploadDWg()

        Dim request As FtpWebRequest = WebRequest.Create(configdata(1, 0) & projectID & ".DWG")
        ' A null proxy sends the request directly instead of through the system proxy.
        request.Proxy = Nothing

        request.Credentials = New NetworkCredential(CStr(configdata(2, 0)), CStr(configdata(3, 0)))

        request.Method = WebRequestMethods.Ftp.UploadFile
        ' Reads the whole file into memory; the size check in the attach handler bounds how large
        ' it can be.
        Dim dwgfiledata As Byte() = File.ReadAllBytes(autocadFile)

        Dim filestream As Stream = request.GetRequestStream()

        ToolStripProgressBar2.Visible = True

        Dim myInc As Integer
        Dim myStart As Integer
        Dim val As Integer

        ' Assigning the Double quotient to an Integer rounds to the nearest whole number, halves
        ' to even. For 1,050 bytes the step is 10 (10.5 rounds down): 100 steps write 1,000 bytes,
        ' and the check after the loop writes the last 50.
        myInc = dwgfiledata.Length / 100
        ToolStripProgressBar2.Maximum = 100

        For val = 1 To 100

            ' The clamp matters when rounding went up. For 150 bytes the step is 2, so all bytes
            ' are sent after 75 steps and later steps write 0 bytes.
            If myStart + myInc > dwgfiledata.Length Then
                myInc = (dwgfiledata.Length - myStart)
            End If

            filestream.Write(dwgfiledata, myStart, myInc)
            myStart = myStart + myInc

            ToolStripProgressBar2.Value = val

        Next

        ' Catches the bytes left over when rounding went down, including files of 50 bytes or
        ' fewer, where the step is 0.
        If myStart < dwgfiledata.Length Then
            filestream.Write(dwgfiledata, myStart, dwgfiledata.Length - myStart)
        End If

        ' Closing the request stream finishes sending the file; the FTP response is not read here.
        filestream.Close()
        filestream.Dispose()

        ToolStripProgressBar2.Visible = False

        'update database
        startXML()
        ' The status is set only after the upload stream has been closed.
        sqlQuery = "update OBVOBEX_projects set autocad_status='1' where project_id='" & projectID & "'"
        XMLfileString = XMLfileString & vbCrLf & "<z:row sql_query=" & Chr(34) & sqlQuery & Chr(34) & "/>"
        endXML()


    End Sub

    Private Sub GroupBox1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox1.Enter

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        txtprojectname.Text = ""

        ' configdata(0, 0) is the maximum number of projects; reaching it blocks new ones.
        If numOfProjects >= configdata(0, 0) Then
            MsgBox("The maximum limit of projects has been exceeded")
            Exit Sub
        End If

        GroupBoxNewProject.Visible = True
        txtprojectname.Focus()

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        If txtprojectname.Text = "" Then
            MsgBox("Please enter a project name")
            Exit Sub
        End If

        GroupBoxNewProject.Visible = False

        ' Quotes are doubled for the SQL literal first and XML-escaped second. "Site's <A>"
        ' becomes "Site''s <A>", then "Site&apos;&apos;s &lt;A&gt;", which the attribute reads
        ' back as Site''s <A>.
        Dim safeName As String = System.Security.SecurityElement.Escape(Replace(txtprojectname.Text, "'", "''"))
        Dim safeUser As String = System.Security.SecurityElement.Escape(Replace(userid, "'", "''"))

        startXML()
        sqlQuery = "insert into OBVOBEX_projects (project_name,user_id) values('" & safeName & "','" & safeUser & "')"
        XMLfileString = XMLfileString & vbCrLf & "<z:row sql_query=" & Chr(34) & sqlQuery & Chr(34) & "/>"
        endXML()

        ' The End after this message terminates the application, so the new project appears only
        ' on the next start.
        MsgBox("New Project has been created. Run the program again to take the changes into effect", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "New Project")
        End

        'update project details
        readProjects()

        'update project listbox
        showProjects()

    End Sub

    ''' <summary>
    ''' Loads the selected row into the shared project variables and sets the buttons, with a red
    ''' fore colour marking a step still to do.
    ''' </summary>
    Private Sub ListBoxProjects_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBoxProjects.SelectedIndexChanged

        isMonitorProject = False

        If ListBoxProjects.SelectedIndex < 0 Then

            ' With no selection, projectID is cleared and the property and output groups are
            ' disabled.
            projectID = 0
            ButtonDeleteProject.Enabled = False
            GroupBoxProperties.Enabled = False
            GroupBoxOutput.Enabled = False

        Else

            GroupBoxProperties.Enabled = True
            ButtonAttachCADDrawing.Enabled = True
            ButtonPrimaveraProject.Enabled = True
            ButtonProcess.Enabled = True
            ButtonPDViewer.Enabled = True
            GroupBoxProperties.Enabled = True
            GroupBoxOutput.Enabled = True

            ' ProjectSData columns by use: 0 id, 1 name, 2 data date, 3 drawing status, 4 schedule
            ' status, 6 to 9 limits, 10 and 11 start and finish, 12 viewer flag, 13 lock flag, 14
            ' object limit, 15 size limit in MB.
            projectID = ProjectSData(0, ListBoxProjects.SelectedIndex)
            ProjectName = ProjectSData(1, ListBoxProjects.SelectedIndex)
            ProjectDataDate = ProjectSData(2, ListBoxProjects.SelectedIndex)

            limitXmin = ProjectSData(6, ListBoxProjects.SelectedIndex)
            limitYmin = ProjectSData(7, ListBoxProjects.SelectedIndex)
            limitXmax = ProjectSData(8, ListBoxProjects.SelectedIndex)
            limitYmax = ProjectSData(9, ListBoxProjects.SelectedIndex)

            AutoCADobjectLimit = ProjectSData(14, ListBoxProjects.SelectedIndex)
            DWGsizeLimit = ProjectSData(15, ListBoxProjects.SelectedIndex)

            ' OpenDwg_GetLimits can overwrite the working limits; the *0 copies keep the values
            ' loaded from the row.
            limitXmin0 = limitXmin
            limitXmax0 = limitXmax
            limitYmin0 = limitYmin
            limitYmax0 = limitYmax

            If ProjectSData(3, ListBoxProjects.SelectedIndex) = 0 Then
                StatusDWG = False
                ButtonAttachCADDrawing.ForeColor = Color.Red
            Else
                StatusDWG = True
                ButtonAttachCADDrawing.ForeColor = Color.Black
            End If

            If ProjectSData(4, ListBoxProjects.SelectedIndex) = 0 Then
                StatusPrimavera = False
                ButtonPrimaveraProject.ForeColor = Color.Red
                ButtonProcess.ForeColor = Color.Black
                ButtonProcess.Enabled = False
            Else
                StatusPrimavera = True

                ' Start and finish are read only once the schedule step is done; otherwise the
                ' values from an earlier selection remain.
                ProjectStartDate = ProjectSData(10, ListBoxProjects.SelectedIndex)
                ProjectFinishDate = ProjectSData(11, ListBoxProjects.SelectedIndex)

                ButtonPrimaveraProject.ForeColor = Color.Black
                ButtonProcess.Enabled = True
                ButtonProcess.ForeColor = Color.Red
            End If

            If StatusDWG = False Or StatusPrimavera = False Then
                StatusProject = False
                ButtonViewCAD.ForeColor = Color.Red
            Else
                StatusProject = True
                ButtonViewCAD.ForeColor = Color.Black
            End If

            ButtonDeleteProject.Enabled = True

            If ProjectSData(12, ListBoxProjects.SelectedIndex) = 0 Then
                ButtonPDViewer.Enabled = False
            Else
                ButtonPDViewer.Enabled = True
            End If

            ' Runs last, so a locked project (column 13 = 1) overrides the enabling above and
            ' leaves only the viewer available.
            If ProjectSData(13, ListBoxProjects.SelectedIndex) = 1 Then
                ButtonAttachCADDrawing.Enabled = False
                ButtonPrimaveraProject.Enabled = False
                ButtonProcess.Enabled = False
                ButtonPDViewer.Enabled = True
                GroupBoxProperties.Enabled = False
            End If

        End If

    End Sub


    Private Sub ButtonDeleteProject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDeleteProject.Click

        GroupBoxNewProject.Visible = False

        ' Only an explicit No cancels; the delete then goes out by projectID and both list and
        ' array are reloaded.
        retVal = MsgBox("Do you want to delete the selected project ?", MsgBoxStyle.YesNo, "Delete Project")
        If retVal = vbNo Then Exit Sub


        ToolStripStatusLabel1.Visible = True
        ToolStripStatusLabel1.Text = "Deleting..."

        startXML()
        sqlQuery = "delete from OBVOBEX_projects where project_id='" & projectID & "'"
        XMLfileString = XMLfileString & vbCrLf & "<z:row sql_query=" & Chr(34) & sqlQuery & Chr(34) & "/>"
        endXML()

        ToolStripStatusLabel1.Text = "Done"

        readProjects()
        showProjects()

    End Sub


    Private Sub ButtonCancelNewProject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancelNewProject.Click
        GroupBoxNewProject.Visible = False
    End Sub

    ''' <summary>
    ''' Each help link sets the shared WebAddress before opening FormWebLink modally, so the dialog
    ''' shows that page.
    ''' </summary>
    Private Sub LinkLabelAttachCAD_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelAttachCAD.LinkClicked

        GroupBoxNewProject.Visible = False

        WebAddress = "http://www.vendorhost.example/products/Help_OBVOBEX_AutoCAD.htm"
        FormWebLink.ShowDialog()

    End Sub

    Private Sub LinkLabelPrimaveraProject_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelPrimaveraProject.LinkClicked

        GroupBoxNewProject.Visible = False

        WebAddress = "http://www.vendorhost.example/products/Help_OBVOBEX_Primavera.htm"
        FormWebLink.ShowDialog()

    End Sub

    Private Sub LinkLabelProgressDrawing_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelProgressDrawing.LinkClicked

        GroupBoxNewProject.Visible = False

        WebAddress = "http://www.vendorhost.example/products/Help_OBVOBEX_Viewer.htm"
        FormWebLink.ShowDialog()

    End Sub

    Private Sub GroupBoxOutput_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBoxOutput.Enter

    End Sub
    Private Sub LinkLabelSampleProject_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelSampleProject.LinkClicked

        WebAddress = "http://www.vendorhost.example/products/sample_2.htm"
        FormWebLink.ShowDialog()

    End Sub

    ''' <summary>
    ''' Hides this form, then shows the viewer modally; ShowDialog blocks until the viewer closes.
    ''' </summary>
    Private Sub ButtonPDViewer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPDViewer.Click
        Me.Visible = False
        FormPD_Viewer.ShowDialog()

    End Sub

    Private Sub ButtonProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonProcess.Click
        FormProcess.ShowDialog()
    End Sub

    Private Sub LinkLabelProcess_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelProcess.LinkClicked

        WebAddress = "http://www.vendorhost.example/products/Help_OBVOBEX_Process.htm"
        FormWebLink.ShowDialog()
    End Sub


    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub LinkLabelDORLELIO_Users_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelDORLELIO_Users.LinkClicked
        Form_Monitor_Users.ShowDialog()
    End Sub


    ''' <summary>
    ''' Selecting a monitor project always disables the property group, so only output actions
    ''' apply, and the status flags are left unchanged. isMonitorProject records which list supplied
    ''' projectID.
    ''' </summary>
    Private Sub ListBoxMonitorProjects_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBoxMonitorProjects.SelectedIndexChanged

        isMonitorProject = True

        GroupBoxProperties.Enabled = False

        If ListBoxMonitorProjects.SelectedIndex < 0 Then

            projectID = 0
            GroupBoxOutput.Enabled = False

        Else

            GroupBoxOutput.Enabled = True

            projectID = MonitorProjectSData(0, ListBoxMonitorProjects.SelectedIndex)
            ProjectName = MonitorProjectSData(1, ListBoxMonitorProjects.SelectedIndex)
            ProjectDataDate = MonitorProjectSData(2, ListBoxMonitorProjects.SelectedIndex)

            limitXmin = MonitorProjectSData(6, ListBoxMonitorProjects.SelectedIndex)
            limitYmin = MonitorProjectSData(7, ListBoxMonitorProjects.SelectedIndex)
            limitXmax = MonitorProjectSData(8, ListBoxMonitorProjects.SelectedIndex)
            limitYmax = MonitorProjectSData(9, ListBoxMonitorProjects.SelectedIndex)

            limitXmin0 = limitXmin
            limitXmax0 = limitXmax
            limitYmin0 = limitYmin
            limitYmax0 = limitYmax

            ' Start and finish come from the row unconditionally, unlike the own-project handler,
            ' which reads them only once the schedule step is done.
            ProjectStartDate = MonitorProjectSData(10, ListBoxMonitorProjects.SelectedIndex)
            ProjectFinishDate = MonitorProjectSData(11, ListBoxMonitorProjects.SelectedIndex)


            If MonitorProjectSData(12, ListBoxMonitorProjects.SelectedIndex) = 0 Then
                ButtonPDViewer.Enabled = False
            Else
                ButtonPDViewer.Enabled = True
            End If

        End If

    End Sub
End Class
