''' <summary>
''' Holds program-wide state as public module fields shared by the forms, plus helpers for images,
''' short paths and number text. Each read routine makes a blocking HTTP GET to an ASP page under
''' webXML_Path, built from userid (or projectID for layers), so that value must be set first. It
''' then opens the reply as an ADO persisted XML rowset and keeps a GetRows array with its row
''' count. startXML and endXML bracket an upload: startXML writes a rowset header, anything appended
''' to XMLfileString between the two calls lands inside rs:data, and endXML closes the document and
''' POSTs it.
''' </summary>
Module Module1
    ''' <summary>
    ''' Upper bound 10 gives eleven slots, 0 to 10; the activity form reads slots 1 to 3.
    ''' </summary>
    Public SelectedActivityDetails(10) As String
    Public rstActivities As New ADODB.Recordset
    Public rstLines As New ADODB.Recordset
    Public rstArcs As New ADODB.Recordset
    Public rstText As New ADODB.Recordset
    ''' <summary>
    ''' Upper bound 125 gives 126 slots, 0 to 125.
    ''' </summary>
    Public CADLayer(125) As String

    Public isMonitorProject As Boolean
    Public AutoCADobjectLimit As Integer
    Public limitXmin, limitXmax, limitYmin, limitYmax As Double
    Public limitXmin0, limitXmax0, limitYmin0, limitYmax0 As Double

    Public isSuperUser As Boolean = False

    Public userFullName As String
    Public userEmail As String

    Public ProjectDuration As Integer
    Public currentDate As Date

    Public XMLfileString As String

    Public vservername As String
    Public vdbname As String
    Public vusername As String
    Public vpassword As String

    ''' <summary>
    ''' Untyped; after a read it holds the two-dimensional GetRows array indexed (field, row), with
    ''' numOfProjects as its row count.
    ''' </summary>
    Public ProjectSData
    Public numOfProjects As Integer

    Public MonitorProjectSData
    Public numOfMonitorProjects As Integer

    ''' <summary>
    ''' Both names are String.
    ''' </summary>
    Public ProjectName, sqlQuery As String

    Public ProjectDataDate As Date
    Public ProjectStartDate As Date
    Public ProjectFinishDate As Date

    Public StatusDWG As Boolean
    Public StatusPrimavera As Boolean
    Public StatusProject As Boolean

    Public numOfRemoteLayers As Integer

    Public DWGsizeLimit As Single
    ''' <summary>
    ''' GetRows array from readLayersData, with numOfRemoteLayers as its row count.
    ''' </summary>
    Public LayersData

    Public thisVersion As String
    Public latestVersion As String

    Public userid As String
    ''' <summary>
    ''' Both are Integer; projectID selects which layers readLayersData asks for.
    ''' </summary>
    Public i, projectID As Integer
    Public webXML_Path As String

    Public retVal
    Public numOfLayers As Integer

    Public WebAddress As String

#Region "Resize image as to lower TSM extension price"
    ' Resize the supplied bitmap to sye sXSize x iYSize.
    Public Function resizeThisImage(ByVal bm_source As Bitmap, ByVal xSize As Integer, ByVal ySize As Integer) As Bitmap
        Dim bm_dest As New Bitmap(xSize, ySize)
        Dim gr_dest As Graphics = Graphics.FromImage(bm_dest)
        ' Draws one pixel past the target on each axis so the last column and row are covered; a
        ' 200x100 target is drawn at 201x101.
        gr_dest.DrawImage(bm_source, 0, 0, bm_dest.Width + 1, bm_dest.Height + 1)
        gr_dest.Dispose()
        Return bm_dest
    End Function
#End Region

    'Get the shortpath instead of longpath  
    Public Declare Auto Function GetShortPathName Lib "kernel32" (ByVal lpszLongPath As String, ByVal lpszShortPath As String, ByVal cchBuffer As Integer) As Integer

    Public Function GetDosFolderPath(ByVal longPath As String) As String
        ' The API writes the short form into this 1000-character buffer and returns its length,
        ' which Left uses to trim the padding; a result of 0 yields an empty string.
        Dim shortPath As String = Space(1000)
        Dim result As Long
        'store the call result

        result = GetShortPathName(longPath, shortPath, Len(shortPath))
        GetDosFolderPath = Left(shortPath, result)
    End Function

    Public Sub readMonitorProjects()

        Dim rstResults As ADODB.Recordset

        Dim data As New MSXML2.DOMDocument
        Dim xmlDoc As MSXML2.DOMDocument

        Dim xmlHTTP As New MSXML2.XMLHTTP
        ' The last argument False makes the request synchronous, so the call blocks until the
        ' server replies.
        xmlHTTP.open("GET", webXML_Path & "send_monitor_project_info.asp?his_user_id=" & userid, False)
        xmlHTTP.send(data.xml)
        xmlDoc = New MSXML2.DOMDocument
        xmlDoc.load(xmlHTTP.responseStream)
        rstResults = New ADODB.Recordset

        With rstResults
            ' Loads the persisted rowset from the DOM document.
            .Open(xmlDoc)
            ' Reset before the check, so an empty reply gives a count of 0 while
            ' MonitorProjectSData keeps its earlier array.
            numOfMonitorProjects = 0
            If .RecordCount > 0 Then
                MonitorProjectSData = .GetRows
                numOfMonitorProjects = .RecordCount
            End If
        End With
    End Sub

    ''' <summary>
    ''' Fills the same ProjectSData and numOfProjects as readALLProjects, so whichever of the two
    ''' ran last decides the data; the two differ only in the page requested.
    ''' </summary>
    Public Sub readProjects()
        Dim rstResults As ADODB.Recordset

        Dim data As New MSXML2.DOMDocument
        Dim xmlDoc As MSXML2.DOMDocument

        Dim xmlHTTP As New MSXML2.XMLHTTP
        xmlHTTP.open("GET", webXML_Path & "send_project_info.asp?user_id=" & userid, False)
        xmlHTTP.send(data.xml)
        xmlDoc = New MSXML2.DOMDocument
        xmlDoc.load(xmlHTTP.responseStream)
        rstResults = New ADODB.Recordset

        With rstResults
            .Open(xmlDoc)
            numOfProjects = 0
            If .RecordCount > 0 Then
                ProjectSData = .GetRows
                numOfProjects = .RecordCount
            End If
        End With
    End Sub

    Public Sub readALLProjects()
        Dim rstResults As ADODB.Recordset

        Dim data As New MSXML2.DOMDocument
        Dim xmlDoc As MSXML2.DOMDocument

        Dim xmlHTTP As New MSXML2.XMLHTTP
        xmlHTTP.open("GET", webXML_Path & "send_all_project_info.asp?user_id=" & userid, False)
        xmlHTTP.send(data.xml)
        xmlDoc = New MSXML2.DOMDocument
        xmlDoc.load(xmlHTTP.responseStream)
        rstResults = New ADODB.Recordset
        With rstResults
            .Open(xmlDoc)
            numOfProjects = 0
            If .RecordCount > 0 Then
                ProjectSData = .GetRows
                numOfProjects = .RecordCount
            End If
        End With
    End Sub

    ''' <summary>
    ''' Requests layer rows for projectID and fills LayersData and numOfRemoteLayers the same way as
    ''' the project reads.
    ''' </summary>
    Public Sub readLayersData()
        Dim rstResults As ADODB.Recordset

        Dim data As New MSXML2.DOMDocument
        Dim xmlDoc As MSXML2.DOMDocument

        Dim xmlHTTP As New MSXML2.XMLHTTP
        xmlHTTP.open("GET", webXML_Path & "send_layer_data.asp?project_id=" & projectID, False)
        xmlHTTP.send(data.xml)
        xmlDoc = New MSXML2.DOMDocument
        xmlDoc.load(xmlHTTP.responseStream)

        rstResults = New ADODB.Recordset
        With rstResults
            .Open(xmlDoc)
            numOfRemoteLayers = 0

            If .RecordCount > 0 Then
                LayersData = .GetRows
                ' Replaces the shared rstActivities with a clone that shares these rows but has
                ' its own cursor on the first record, while GetRows has left this one at the end;
                ' with no rows, rstActivities is left as it was.
                rstActivities = .Clone
                numOfRemoteLayers = .RecordCount
            End If
        End With
    End Sub

    Public Sub startXML()
        ' Assigns rather than appends, so any earlier unsent content is discarded.
        XMLfileString = "<xml xmlns:s=""uuid:BDC6E3F0-6DA3-11d1-A2A3-00AA00C14882"" xmlns:dt=""uuid:C2F41010-65B3-11d1-A29F-00AA00C14882"" xmlns:rs=""urn:schemas-microsoft-com:rowset"" xmlns:z=""#RowsetSchema"">"
        XMLfileString = XMLfileString & vbNewLine & "<s:Schema id=""RowsetSchema"">"
        XMLfileString = XMLfileString & vbNewLine & "<s:ElementType name=""row"" content=""eltOnly"" rs:CommandTimeout=""30"">"
        ' The schema declares a single non-null string attribute, sql_query, of up to 1024
        ' characters, so each row element placed in rs:data carries one query text.
        XMLfileString = XMLfileString & vbNewLine & "<s:AttributeType name=""sql_query"" rs:number=""1"" rs:writeunknown=""true"">"
        XMLfileString = XMLfileString & vbNewLine & "<s:datatype dt:type=""string"" rs:dbtype=""str"" dt:maxLength=""1024"" rs:maybenull=""false""/>"
        XMLfileString = XMLfileString & vbNewLine & "</s:AttributeType>"
        XMLfileString = XMLfileString & vbNewLine & "<s:extends type=""rs:rowbase""/>"
        XMLfileString = XMLfileString & vbNewLine & "</s:ElementType>"
        XMLfileString = XMLfileString & vbNewLine & "</s:Schema>"
        XMLfileString = XMLfileString & vbNewLine & "<rs:data>"
    End Sub

    ''' <summary>
    ''' Assumes startXML ran first; it closes the rs:data and xml elements that startXML opened.
    ''' </summary>
    Public Sub endXML()
        Dim Doc As New MSXML2.DOMDocument
        Dim xmlHTTP As New MSXML2.XMLHTTP
        XMLfileString = XMLfileString & vbNewLine & "</rs:data>"
        XMLfileString = XMLfileString & vbNewLine & "</xml>"

        Doc.loadXML(XMLfileString)
        xmlHTTP.open("POST", "http://www.obvobex-server.example/xml/OBVOBEX/upload.asp", False)
        ' Parses the text into a DOM document and sends it as the body of a blocking POST.
        xmlHTTP.send(Doc)
    End Sub

    'A number as AutoCAD's command line and the server read it: a decimal point whatever the culture
    Public Function numberText(ByVal value As Object) As String
        ' For example 3.5 becomes "3.5" even where the current culture would write "3,5".
        Return Convert.ToString(value, Globalization.CultureInfo.InvariantCulture)
    End Function

    Public Function CropImage(ByVal SrcBmp As Bitmap, ByVal NewSize As Size, ByVal StartPoint As Point) As Bitmap
        ' Copies the source region whose top-left corner is StartPoint and whose size is NewSize
        ' to position 0,0 of the result; with StartPoint (10,20) and size 50x40, source pixels x
        ' 10 to 59 and y 20 to 59 are copied.
        Dim SrcRect As New Rectangle(StartPoint.X, StartPoint.Y, NewSize.Width, NewSize.Height)
        Dim DstRect As New Rectangle(0, 0, NewSize.Width, NewSize.Height)
        ' A new 32-bit ARGB bitmap starts fully transparent, so any part of the region lying
        ' outside the source stays transparent.
        Dim DstBmp As New Bitmap(NewSize.Width, NewSize.Height, System.Drawing.Imaging.PixelFormat.Format32bppArgb)
        Dim g As Graphics = Graphics.FromImage(DstBmp)
        ' Draw specified rectangle part of SrcBmp over all of DstBmp
        g.DrawImage(SrcBmp, DstRect, SrcRect, GraphicsUnit.Pixel)
        g.Dispose()
        Return DstBmp
    End Function

  
End Module
