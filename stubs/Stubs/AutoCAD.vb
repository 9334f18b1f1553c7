' Stand-in for AutoCAD, the CAD system that the program drives through
' CreateObject("AutoCad.Application"). AutoCAD is not rebuilt: this plain stand-in reads a drawing
' kept as DXF text (whatever the file's extension), from a path or an http address, and gives the
' program its limits, layers and LINE, ARC, CIRCLE and TEXT entities as AutoCAD names them. It runs
' no AutoCAD command: it keeps each command it is sent, and saveas writes the drawing back as DXF
' with the texts added and the kept commands as DXF comments.
Imports System.Globalization
Imports System.IO
Imports System.Runtime.InteropServices

Namespace AutoCAD

    <ProgId("AutoCad.Application")>
    Public Class AcadApplication
        Public Property Visible As Boolean
        Public ReadOnly Property Documents As New AcadDocuments(Me)
        Public Property ActiveDocument As AcadDocument

        Public Sub quit()
            ' Only the active document is dropped, whereas AutoCAD's Quit closes the application
            ' itself.
            ActiveDocument = Nothing
        End Sub
    End Class

    Public Class AcadDocuments
        Private ReadOnly application As AcadApplication

        Friend Sub New(ByVal application As AcadApplication)
            Me.application = application
        End Sub

        Public Function Open(ByVal name As String) As AcadDocument
            Dim text As String
            If name.StartsWith("http://", StringComparison.OrdinalIgnoreCase) Then
                text = New Net.WebClient().DownloadString(name)
            Else
                text = File.ReadAllText(name)
            End If
            application.ActiveDocument = New AcadDocument(text)
            Return application.ActiveDocument
        End Function
    End Class

    Public Class AcadDocument
        Public ReadOnly Property limits As Double() = {0, 0, 0, 0}
        Public ReadOnly Property layers As New AcadLayers
        Public ReadOnly Property modelspace As New AcadModelSpace
        Private ReadOnly commands As New List(Of String)

        ''' <summary>Reads DXF group code and value pairs: $LIMMIN and $LIMMAX, the LAYER table, and the entities.</summary>
        Friend Sub New(ByVal dxf As String)
            Dim lines As String() = dxf.Replace(vbCr, "").Split(ControlChars.Lf)
            Dim current As AcadEntity = Nothing
            Dim variable As String = ""
            Dim inLayer As Boolean
            For i As Integer = 0 To lines.Length - 2 Step 2
                Dim code As Integer = CInt(lines(i).Trim())
                Dim value As String = lines(i + 1).Trim()
                If code = 0 Then
                    current = Nothing
                    inLayer = value = "LAYER"
                    Select Case value
                        Case "LINE", "ARC", "CIRCLE", "TEXT"
                            current = New AcadEntity("AcDb" & value.Substring(0, 1) & value.Substring(1).ToLower())
                            modelspace.Add(current)
                    End Select
                ElseIf code = 9 Then
                    variable = value
                ElseIf code = 2 And inLayer Then
                    layers.Add(value)
                ElseIf current Is Nothing Then
                    If variable = "$LIMMIN" And code = 10 Then limits(0) = Number(value)
                    If variable = "$LIMMIN" And code = 20 Then limits(1) = Number(value)
                    If variable = "$LIMMAX" And code = 10 Then limits(2) = Number(value)
                    If variable = "$LIMMAX" And code = 20 Then limits(3) = Number(value)
                Else
                    current.Read(code, value)
                    If code = 8 Then layers.Add(value)
                End If
            Next
        End Sub

        Friend Shared Function Number(ByVal text As String) As Double
            Return Double.Parse(text, CultureInfo.InvariantCulture)
        End Function

        Public Sub SendCommand(ByVal command As String)
            commands.Add(command)
        End Sub

        Public Sub saveas(ByVal name As String)
            Dim dxf As New Text.StringBuilder
            For Each command As String In commands
                Pair(dxf, 999, command.Replace(vbCr, " "))
            Next
            Pair(dxf, 0, "SECTION") : Pair(dxf, 2, "HEADER")
            Pair(dxf, 9, "$LIMMIN") : Pair(dxf, 10, limits(0)) : Pair(dxf, 20, limits(1))
            Pair(dxf, 9, "$LIMMAX") : Pair(dxf, 10, limits(2)) : Pair(dxf, 20, limits(3))
            Pair(dxf, 0, "ENDSEC")
            Pair(dxf, 0, "SECTION") : Pair(dxf, 2, "TABLES") : Pair(dxf, 0, "TABLE") : Pair(dxf, 2, "LAYER")
            For Each layer As AcadLayer In layers
                Pair(dxf, 0, "LAYER") : Pair(dxf, 2, layer.name)
            Next
            Pair(dxf, 0, "ENDTAB") : Pair(dxf, 0, "ENDSEC")
            Pair(dxf, 0, "SECTION") : Pair(dxf, 2, "ENTITIES")
            For Each entity As AcadEntity In modelspace
                entity.Write(dxf)
            Next
            Pair(dxf, 0, "ENDSEC") : Pair(dxf, 0, "EOF")
            ' A Windows path's folders are folders here too.
            name = name.Replace("\", "/")
            Directory.CreateDirectory(Path.GetDirectoryName(Path.GetFullPath(name)))
            File.WriteAllText(name, dxf.ToString())
        End Sub

        Friend Shared Sub Pair(ByVal dxf As Text.StringBuilder, ByVal code As Integer, ByVal value As Object)
            dxf.Append(code).Append(vbLf).Append(Convert.ToString(value, CultureInfo.InvariantCulture)).Append(vbLf)
        End Sub

        ''' <summary>
        ''' Does nothing and leaves ActiveDocument set, whereas AutoCAD's Close closes the drawing.
        ''' </summary>
        Public Sub close()
        End Sub
    End Class

    Public Class AcadLayer
        Public ReadOnly Property name As String

        Friend Sub New(ByVal name As String)
            Me.name = name
        End Sub
    End Class

    Public Class AcadLayers
        Inherits List(Of AcadLayer)

        Friend Overloads Sub Add(ByVal name As String)
            If item(name) Is Nothing Then MyBase.Add(New AcadLayer(name))
        End Sub

        Public Function item(ByVal name As String) As AcadLayer
            ' A name with no layer gives Nothing here, unlike AutoCAD, whose Item raises an error
            ' for a missing key.
            Return Find(Function(l) String.Equals(l.name, name, StringComparison.OrdinalIgnoreCase))
        End Function
    End Class

    Public Class AcadModelSpace
        Inherits List(Of AcadEntity)

        Public Function addtext(ByVal textString As String, ByVal insertionPoint As Object, ByVal height As Double) As AcadEntity
            ' The new text goes on layer 0 whatever layer is current, and the z of the insertion
            ' point is replaced by 0. AutoCAD puts new text on the current layer at the given z.
            Dim text As New AcadEntity("AcDbText")
            text.textstring = textString
            text.insertionpoint = {CDbl(insertionPoint(0)), CDbl(insertionPoint(1)), 0}
            text.height = height
            Add(text)
            Return text
        End Function
    End Class

    ''' <summary>A LINE, ARC, CIRCLE or TEXT; points are {x, y, z} and angles in radians, as AutoCAD gives them.</summary>
    Public Class AcadEntity
        Public ReadOnly Property objectname As String
        Public Property layer As String = "0"
        Public Property startpoint As Double() = {0, 0, 0}
        Public Property endpoint As Double() = {0, 0, 0}
        Public Property center As Double() = {0, 0, 0}
        Public Property insertionpoint As Double() = {0, 0, 0}
        Public Property radius As Double
        Public Property startangle As Double
        Public Property endangle As Double
        Public Property textstring As String = ""
        Public Property height As Double
        Public Property rotation As Double

        Friend Sub New(ByVal objectname As String)
            Me.objectname = objectname
        End Sub

        Private ReadOnly Property first As Double()
            Get
                Select Case objectname
                    Case "AcDbLine" : Return startpoint
                    Case "AcDbText" : Return insertionpoint
                End Select
                Return center
            End Get
        End Property

        Friend Sub Read(ByVal code As Integer, ByVal value As String)
            ' Group codes 30 and 31 are ignored, so every point's z stays 0, where AutoCAD reports
            ' each point's z from the drawing.
            Select Case code
                Case 8 : layer = value
                Case 1 : textstring = value
                Case 10 : first(0) = AcadDocument.Number(value)
                Case 20 : first(1) = AcadDocument.Number(value)
                Case 11 : endpoint(0) = AcadDocument.Number(value)
                Case 21 : endpoint(1) = AcadDocument.Number(value)
                Case 40 : If objectname = "AcDbText" Then height = AcadDocument.Number(value) Else radius = AcadDocument.Number(value)
                Case 50 : If objectname = "AcDbText" Then rotation = Radians(value) Else startangle = Radians(value)
                Case 51 : endangle = Radians(value)
            End Select
        End Sub

        Private Shared Function Radians(ByVal degrees As String) As Double
            Return AcadDocument.Number(degrees) * Math.PI / 180
        End Function

        Friend Sub Write(ByVal dxf As Text.StringBuilder)
            AcadDocument.Pair(dxf, 0, objectname.Substring(4).ToUpper())
            AcadDocument.Pair(dxf, 8, layer)
            AcadDocument.Pair(dxf, 10, first(0))
            AcadDocument.Pair(dxf, 20, first(1))
            Select Case objectname
                Case "AcDbLine"
                    AcadDocument.Pair(dxf, 11, endpoint(0)) : AcadDocument.Pair(dxf, 21, endpoint(1))
                Case "AcDbText"
                    AcadDocument.Pair(dxf, 40, height) : AcadDocument.Pair(dxf, 1, textstring) : AcadDocument.Pair(dxf, 50, rotation * 180 / Math.PI)
                Case Else
                    AcadDocument.Pair(dxf, 40, radius)
                    If objectname = "AcDbArc" Then AcadDocument.Pair(dxf, 50, startangle * 180 / Math.PI) : AcadDocument.Pair(dxf, 51, endangle * 180 / Math.PI)
            End Select
        End Sub
    End Class

End Namespace
