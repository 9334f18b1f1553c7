Imports MSXML2
Imports ADODB
Public Class FormProcess
  Dim AutoCADRemoteFile As String
  Dim acadApp, acadDoc, acadEntity As Object
  Dim sqlQuery As String
  Dim XMLfileString As String
  Dim itemCount As Integer
  Dim numOfRemoteLayers As Integer
  Dim layersData As ADODB.Recordset

  ''' <summary>
  ''' Runs the whole import in order: the button is disabled and the label updated first, then
  ''' stored lines, arcs and text for the project are deleted and that batch is posted, then layer
  ''' data is read, and only then is the drawing processed. readLayersData must run before
  ''' OpenRemoteDwgFile, because the entity loop filters layersData.
  ''' </summary>
  Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

    Button1.Enabled = False
    LabelCount.Text = "Please wait..."
    LabelCount.Refresh()

    'XML string reset in each time :
    startXML1()

    ' Clear any data stored for this project
    sqlQuery = "delete OBVOBEX_lines where project_id='" & projectID & "'"
    XMLfileString += vbNewLine & "<z:row sql_query=""" & sqlQuery & """" & "/>"
    sqlQuery = "delete OBVOBEX_arcs where project_id='" & projectID & "'"
    XMLfileString += vbNewLine & "<z:row sql_query=""" & sqlQuery & """" & "/>"
    sqlQuery = "delete OBVOBEX_text where project_id='" & projectID & "'"
    XMLfileString += vbNewLine & "<z:row sql_query=""" & sqlQuery & """" & "/>"
    endXML1()

    ' Fills layersData and numOfRemoteLayers, which the per-entity layer check in
    ' OpenRemoteDwgFile depends on.
    readLayersData()

    'Important note: it is better to download first and to process dwg file from local hard drive.
    'Because accessing remote dwg files is very slow (by large files), due to low bandwidth.
    LabelCount.Text = "Opening Drawing File, Please wait..."
    LabelCount.Refresh()
    OpenRemoteDwgFile()

    FormProjects.ButtonPDViewer.Enabled = True
    MsgBox("This project is ready to monitor. " & vbNewLine & "Click on  OBVOBEX Viewer button", MsgBoxStyle.Information)
  End Sub

  ''' <summary>
  ''' Fetches the project's layer records with a synchronous GET and loads the XML reply straight
  ''' into an ADO recordset. For example, three returned rows give numOfRemoteLayers = 3, and an
  ''' empty reply leaves it at 0.
  ''' </summary>
  Public Sub readLayersData()
    Dim rstResults As New ADODB.Recordset
    Dim data As New MSXML2.DOMDocument
    Dim xmlDoc As MSXML2.DOMDocument
    Dim xmlHTTP As New MSXML2.XMLHTTP
    Dim urlLayerData As String

    urlLayerData = "http://www.drawing-portal.example/xml/obvobex/send_layer_data.asp?" & "project_id=" & projectID 'initial Layer Data

    xmlHTTP.open("GET", urlLayerData, False)
    xmlHTTP.send(data.xml)

    xmlDoc = New MSXML2.DOMDocumentClass
    xmlDoc.load(xmlHTTP.responseStream)
    rstResults = New ADODB.Recordset
    ' The DOM document is opened as a persisted ADO rowset, so the reply must already be in rowset
    ' XML form.
    rstResults.Open(xmlDoc)

    numOfRemoteLayers = 0
    ' A clone is kept so that each entity can take its own filtered copy later without moving this
    ' cursor.
    layersData = rstResults.Clone(LockTypeEnum.adLockUnspecified)
    'check if record is empty
    If rstResults.RecordCount > 0 Then
      numOfRemoteLayers = rstResults.RecordCount
    End If
  End Sub

  Private Sub OpenRemoteDwgFile()
    Dim layerName As String
    Dim filteredLayerData As ADODB.Recordset


    AutoCADRemoteFile = "http://www.drawing-portal.example/free_OBVOBEX_dwg/" & projectID & ".DWG"

    acadApp = CreateObject("AutoCad.Application")
    acadApp.Visible = True

    acadApp.Documents.Open(AutoCADRemoteFile)

    acadDoc = acadApp.ActiveDocument

    startXML()
    sqlQuery = "delete from OBVOBEX_lines where project_id='" & projectID & "'"
    XMLfileString += vbNewLine & "<z:row sql_query=""" & sqlQuery & """" & "/>"
    sqlQuery = "delete from OBVOBEX_arcs where project_id='" & projectID & "'"
    XMLfileString += vbNewLine & "<z:row sql_query=""" & sqlQuery & """" & "/>"
    endXML()

    startXML1()
    itemCount = 0
    filteredLayerData = New ADODB.Recordset
    Dim cx, cy, sa, ea As Double
    Dim ra As Single
    Dim textHeight, textRotation As Single
    Dim txString As String
    Dim a1, a2 As Object
    Dim x2, y2 As Double

    Dim loopCount As Integer = 0
    Dim indexCount As Integer = 0
    ' Model space holds every drawn entity, so this count covers all types and all layers, not
    ' just the ones that will be stored.
    Dim AutoCADobjectCount As Integer = acadDoc.modelspace.count

    ' A drawing over the limit is closed and AutoCAD is quit before the message, and End then
    ' stops the whole application, so nothing is uploaded.
    If AutoCADobjectCount > AutoCADobjectLimit Then
      acadDoc.close()
      acadApp.quit()
      MsgBox("Total number of objects in the AutoCAD file exceeds the limit of this project." + vbNewLine + _
             "Please reduce the drawing elements to " + CStr(AutoCADobjectLimit) + _
             " and upload the drawing again." + vbNewLine + _
             "If you want to increase the limit, contact support.", MsgBoxStyle.Critical)
      End
    End If

    acadApp.visible = False

    LabelCount.Text = "Processing, Please wait..."
    ProgressBar1.Visible = True
    ' indexCount counts every entity visited, so the progress value never goes past this maximum.
    ProgressBar1.Maximum = AutoCADobjectCount
    LabelCount.Refresh()
    Me.Refresh()
    For Each acadEntity In acadDoc.modelspace
      indexCount += 1
      ' Builds an ADO filter on activity_id, doubling any single quote so names with apostrophes
      ' still filter. For example, layer A'1 becomes activity_id='A''1'.
      layerName = "activity_id='" & Replace(CStr(acadEntity.layer), "'", "''") & "'"
      ' The filter goes on a fresh clone, so layersData itself always stays unfiltered for the
      ' next entity.
      filteredLayerData = layersData.Clone(LockTypeEnum.adLockUnspecified)
      filteredLayerData.Filter = layerName

      'store drawing data if the layer is ZONES, BACKGROUND or has layer data
      If UCase(acadEntity.layer) = "ZONES" Or UCase(acadEntity.layer) = "BACKGROUND" Or filteredLayerData.RecordCount > 0 Then

        ' layerName is reused here as the quote-escaped SQL literal for the activity_id column.
        layerName = Replace(CStr(acadEntity.layer), "'", "''")

        ' Only lines, arcs, circles and single-line text are stored. Other object types on a kept
        ' layer are skipped, and they leave itemCount unchanged.
        Select Case UCase(acadEntity.objectname)

          Case "ACDBLINE"
            itemCount += 1
            a1 = acadEntity.startpoint
            a2 = acadEntity.endpoint
            ' Index 0 and 1 of the AutoCAD point array are X and Y. The Z value is not stored.
            cx = a1(0)
            cy = a1(1)
            x2 = a2(0)
            y2 = a2(1)
            sqlQuery = "insert into OBVOBEX_lines (project_id,activity_id,x1,y1,x2,y2) values(" & projectID & ",'" & layerName & "','" & numberText(cx) & "','" & numberText(cy) & "','" & numberText(x2) & "','" & numberText(y2) & "')"
            ' Escape turns quotes, ampersands and angle brackets into entities, so the SQL text
            ' fits inside the double-quoted sql_query attribute.
            XMLfileString += vbNewLine & "<z:row sql_query=""" & System.Security.SecurityElement.Escape(sqlQuery) & """" & "/>"

          Case "ACDBARC"
            itemCount += 1
            a1 = acadEntity.center
            cx = a1(0)
            cy = a1(1)
            sa = acadEntity.startangle
            ea = acadEntity.endangle
            ra = acadEntity.radius

            sqlQuery = "insert into OBVOBEX_arcs (project_id,activity_id,c_x,c_y,s_angle,e_angle,radius) " & _
              "values(" & projectID & ",'" & layerName & "','" & numberText(cx) & "','" & numberText(cy) & "','" & numberText(sa) & "','" & numberText(ea) & _
              "','" & numberText(ra) & "')"
            XMLfileString += vbNewLine & "<z:row sql_query=""" & System.Security.SecurityElement.Escape(sqlQuery) & """" & "/>"

          Case "ACDBCIRCLE"
            'each circle is a 0 to 360 arc
            itemCount += 1
            a1 = acadEntity.center
            cx = a1(0)
            cy = a1(1)
            sa = 0
            ' The circle is stored in the arcs table with a 0 to 360 sweep, so the viewer can draw
            ' it as an ordinary arc.
            ea = 360
            ra = acadEntity.radius

            sqlQuery = "insert into OBVOBEX_arcs (project_id,activity_id,c_x,c_y,s_angle,e_angle,radius) " & _
              "values(" & projectID & ",'" & layerName & "','" & numberText(cx) & "','" & numberText(cy) & "','" & numberText(sa) & "','" & numberText(ea) & _
              "','" & numberText(ra) & "')"
            XMLfileString += vbNewLine & "<z:row sql_query=""" & System.Security.SecurityElement.Escape(sqlQuery) & """" & "/>"

          Case "ACDBTEXT"
            itemCount += 1
            a1 = acadEntity.insertionpoint
            cx = a1(0)
            cy = a1(1)
            ' Single quotes in the text are doubled before the value goes inside the quoted SQL
            ' literal.
            txString = Replace(CStr(acadEntity.textstring), "'", "''")
            textRotation = acadEntity.rotation
            textHeight = acadEntity.height
            sqlQuery = "insert into OBVOBEX_text (project_id,activity_id,x,y,content,ht,rotation) " & _
              "values(" & projectID & ",'" & layerName & "','" & numberText(cx) & "','" & numberText(cy) & "','" & txString & _
              "','" & numberText(textHeight) & "','" & numberText(textRotation) & "')"
            XMLfileString += vbNewLine & "<z:row sql_query=""" & System.Security.SecurityElement.Escape(sqlQuery) & """" & "/>"

        End Select

        ' Flushes every 500 stored rows. The loopCount check stops a second post when itemCount
        ' stays at a multiple of 500 across skipped entities. For example, at itemCount 500,
        ' loopCount becomes 500, and it only flushes again at 1000.
        If (itemCount > loopCount) And (itemCount Mod 500 = 0) Then
          loopCount += 500
          LabelCount.Text = "Processing " & CStr(loopCount) & " of " & CStr(AutoCADobjectCount)
          Me.Refresh()
          LabelCount.Refresh()
          ProgressBar1.Value = indexCount
          ProgressBar1.Refresh()
          Me.Refresh()
          ' Posts the current batch and starts a new rowset document, which keeps each upload to
          ' at most 500 rows.
          endXML1()
          startXML1()
        End If

      End If 'end of storing drawing data
    Next
    ' Posts the last partial batch. If the total was an exact multiple of 500, this document holds
    ' no rows.
    endXML1()

    acadDoc.close()
    acadApp.quit()

    LabelCount.Text = "Done"
    LabelCount.Refresh()
    ProgressBar1.Visible = False

    'Change OBVOBEX process status to 1 
    startXML1()
    ' Marks the project as processed only after every geometry batch has been posted.
    sqlQuery = "update OBVOBEX_projects set process_status='1' where project_id='" & projectID & "'"
    XMLfileString += vbNewLine & "<z:row sql_query=""" & sqlQuery & """" & "/>"
    endXML1()

    MsgBox("Process Completed, now your project is ready to monitor" & vbNewLine & _
           "Restart OBVOBEX and use OBVOBEX viewer button to monitor this project", MsgBoxStyle.Information)
    End
    Me.Close()
  End Sub

  ''' <summary>
  ''' Resets the shared XMLfileString to the header of an ADO persisted rowset. The header declares
  ''' one required string attribute, sql_query, of up to 1024 characters. Rows are then appended as
  ''' z:row elements until endXML1 closes the document.
  ''' </summary>
  Public Sub startXML1()
    XMLfileString = "<xml xmlns:s=""uuid:BDC6E3F0-6DA3-11d1-A2A3-00AA00C14882""" + _
        " xmlns:dt=""uuid:C2F41010-65B3-11d1-A29F-00AA00C14882""" + _
        " xmlns:rs=""urn:schemas-microsoft-com:rowset"" xmlns:z=""#RowsetSchema"">"
    XMLfileString += vbNewLine & "<s:Schema id=""RowsetSchema"">"
    XMLfileString += vbNewLine & "<s:ElementType name=""row"" content=""eltOnly"" rs:CommandTimeout=""30"">"
    XMLfileString += vbNewLine & "<s:AttributeType name=""sql_query"" rs:number=""1"" rs:writeunknown=""true"">"
    XMLfileString += vbNewLine & "<s:datatype dt:type=""string"" rs:dbtype=""str"" dt:maxLength=""1024"" rs:maybenull=""false""/>"
    XMLfileString += vbNewLine & "</s:AttributeType>"
    XMLfileString += vbNewLine & "<s:extends type=""rs:rowbase""/>"
    XMLfileString += vbNewLine & "</s:ElementType>"
    XMLfileString += vbNewLine & "</s:Schema>"
    XMLfileString += vbNewLine & "<rs:data>"

  End Sub

  ''' <summary>
  ''' Closes the rs:data and xml elements, parses the buffer and posts it synchronously. The UI
  ''' waits until the upload returns. startXML1 must have been called since the last post, or the
  ''' closing tags would follow an already closed document.
  ''' </summary>
  Public Sub endXML1()
    Dim Doc As New MSXML2.DOMDocument
    Dim xmlHTTP As New MSXML2.XMLHTTP
    XMLfileString += vbNewLine & "</rs:data>"
    XMLfileString += vbNewLine & "</xml>"

    Doc.loadXML(XMLfileString)
    xmlHTTP.open("POST", "http://www.drawing-portal.example/xml/OBVOBEX/upload.asp", False)
    xmlHTTP.send(Doc)
  End Sub

  ''' <summary>
  ''' Each time the form opens, the button is re-enabled and the progress bar stays hidden until
  ''' processing starts.
  ''' </summary>
  Private Sub FormProcess_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Button1.Enabled = True
    ProgressBar1.Visible = False
  End Sub
End Class
