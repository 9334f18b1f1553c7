' A small drawing kept as DXF text, as the AutoCAD stand-in reads it: a BACKGROUND and a ZONES
' layer, and activity layers A100 (a line and an arc), A200 (a line and a circle), A300 (a line and
' a text), within limits 0,0 to 100,50.
Public Module Drawing
    Public Function Dxf(Optional ByVal extraLines As Integer = 0) As String
        s = New Text.StringBuilder
        pairs(0, "SECTION", 2, "HEADER", 9, "$LIMMIN", 10, 0, 20, 0, 9, "$LIMMAX", 10, 100, 20, 50, 0, "ENDSEC")
        pairs(0, "SECTION", 2, "TABLES", 0, "TABLE", 2, "LAYER")
        For Each layer As String In {"0", "BACKGROUND", "ZONES", "A100", "A200", "A300"}
            pairs(0, "LAYER", 2, layer, 70, 0, 62, 7)
        Next
        pairs(0, "ENDTAB", 0, "ENDSEC", 0, "SECTION", 2, "ENTITIES")
        pairs(0, "LINE", 8, "BACKGROUND", 10, 0, 20, 0, 11, 100, 21, 0)
        pairs(0, "LINE", 8, "ZONES", 10, 50, 20, 0, 11, 50, 21, 50)
        pairs(0, "LINE", 8, "A100", 10, 10, 20, 10, 11, 40, 21, 10)
        pairs(0, "ARC", 8, "A100", 10, 25, 20, 20, 40, 5, 50, 0, 51, 90)
        pairs(0, "LINE", 8, "A200", 10, 10, 20, 30, 11, 40, 21, 30)
        pairs(0, "CIRCLE", 8, "A200", 10, 70, 20, 20, 40, 4)
        pairs(0, "LINE", 8, "A300", 10, 60, 20, 40, 11, 90, 21, 40)
        pairs(0, "TEXT", 8, "A300", 10, 60, 20, 42, 40, 2, 1, "Block C & D <2>", 50, 0)
        For i As Integer = 1 To extraLines
            pairs(0, "LINE", 8, "BACKGROUND", 10, 0, 20, i, 11, 1, 21, i)
        Next
        pairs(0, "ENDSEC", 0, "EOF")
        Return s.ToString()
    End Function

    Private s As Text.StringBuilder

    Private Sub pairs(ParamArray items As Object())
        s.Append(String.Join(vbLf, items.Select(Function(x) Convert.ToString(x, Globalization.CultureInfo.InvariantCulture))) & vbLf)
    End Sub
End Module
