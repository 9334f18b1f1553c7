' Stand-in for Microsoft's ADODB COM library, which Mono does not have. A Recordset here opens
' ADO's XML rowset format from an MSXML2.DOMDocument (the form the server sends and
' Module1.startXML writes) and offers the cursor members the program calls.
Imports System.Globalization
Imports System.Text.RegularExpressions
Imports System.Xml

Namespace ADODB

    Public Enum LockTypeEnum
        adLockUnspecified = -1
    End Enum

    Public Enum DataTypeEnum
        adInteger = 3
        adDouble = 5
        adDate = 7
        adBoolean = 11
        adVarWChar = 202
    End Enum

    Public Class Field
        Private ReadOnly owner As Recordset
        Friend ReadOnly Ordinal As Integer
        Public ReadOnly Name As String
        Public ReadOnly Type As DataTypeEnum

        Friend Sub New(ByVal owner As Recordset, ByVal ordinal As Integer, ByVal name As String, ByVal type As DataTypeEnum)
            Me.owner = owner
            Me.Ordinal = ordinal
            Me.Name = name
            Me.Type = type
        End Sub

        ''' <summary>
        ''' This property is read-only here, whereas ADO's Field.Value can also be set.
        ''' </summary>
        Public ReadOnly Property Value As Object
            Get
                Return owner.CurrentRow()(Ordinal)
            End Get
        End Property
    End Class

    Public Class Fields
        Private ReadOnly items As New List(Of Field)

        Friend Sub Add(ByVal f As Field)
            items.Add(f)
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return items.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Object) As Field
            Get
                If TypeOf index Is String Then
                    For Each f As Field In items
                        If String.Equals(f.Name, CStr(index), StringComparison.OrdinalIgnoreCase) Then Return f
                    Next
                ElseIf CInt(index) >= 0 And CInt(index) < items.Count Then
                    Return items(CInt(index))
                End If
                Throw New ArgumentException("Item cannot be found in the collection corresponding to the requested name or ordinal.")
            End Get
        End Property
    End Class

    Public Class Recordset
        Private fieldList As New Fields
        Private rows As New List(Of Object())
        Private visible As New List(Of Object())
        Private position As Integer
        Private filterText As Object = ""

        ''' <summary>Opens a rowset document: one s:AttributeType a column, one z:row a record.</summary>
        Public Sub Open(ByVal source As Object)
            ' Only an MSXML2 DOMDocument is accepted as the source, whereas ADO's Open also takes
            ' a connection, a command, a file name or a stream, along with cursor and lock
            ' arguments, none of which this stub has.
            Dim doc As XmlDocument = CType(source, MSXML2.DOMDocument).Document
            If doc Is Nothing Then Throw New InvalidOperationException("Recordset cannot be created. Source XML is incomplete or invalid.")
            Dim columns As New SortedList(Of Integer, XmlElement)
            For Each at As XmlElement In doc.GetElementsByTagName("AttributeType", "uuid:BDC6E3F0-6DA3-11d1-A2A3-00AA00C14882")
                columns.Add(CInt(at.GetAttribute("number", "urn:schemas-microsoft-com:rowset")), at)
            Next
            fieldList = New Fields
            For Each at As XmlElement In columns.Values
                Dim dtType As String = ""
                For Each child As XmlNode In at.ChildNodes
                    If child.LocalName = "datatype" Then dtType = CType(child, XmlElement).GetAttribute("type", "uuid:C2F41010-65B3-11d1-A29F-00AA00C14882")
                Next
                fieldList.Add(New Field(Me, fieldList.Count, at.GetAttribute("name"), TypeOf_(dtType)))
            Next
            rows = New List(Of Object())
            For Each row As XmlElement In doc.GetElementsByTagName("row", "#RowsetSchema")
                Dim values(fieldList.Count - 1) As Object
                For c As Integer = 0 To fieldList.Count - 1
                    Dim f As Field = fieldList(c)
                    values(c) = If(row.HasAttribute(f.Name), Convert_(row.GetAttribute(f.Name), f.Type), DBNull.Value)
                Next
                rows.Add(values)
            Next
            Filter = ""
        End Sub

        Private Shared Function TypeOf_(ByVal dtType As String) As DataTypeEnum
            Select Case LCase(dtType)
                Case "int", "i1", "i2", "i4", "i8", "ui1", "ui2", "ui4", "ui8"
                    Return DataTypeEnum.adInteger
                Case "r4", "r8", "float", "number", "fixed.14.4"
                    Return DataTypeEnum.adDouble
                Case "datetime", "date", "datetime.tz"
                    Return DataTypeEnum.adDate
                Case "boolean"
                    Return DataTypeEnum.adBoolean
            End Select
            Return DataTypeEnum.adVarWChar
        End Function

        Private Shared Function Convert_(ByVal text As String, ByVal type As DataTypeEnum) As Object
            Select Case type
                Case DataTypeEnum.adInteger
                    Return Integer.Parse(text, CultureInfo.InvariantCulture)
                Case DataTypeEnum.adDouble
                    Return Double.Parse(text, CultureInfo.InvariantCulture)
                Case DataTypeEnum.adDate
                    Return Date.Parse(text, CultureInfo.InvariantCulture)
                Case DataTypeEnum.adBoolean
                    Return text = "1" Or LCase(text) = "true"
            End Select
            Return text
        End Function

        Friend Function CurrentRow() As Object()
            If position >= visible.Count Then Throw New InvalidOperationException("Either BOF or EOF is True, or the current record has been deleted. Requested operation requires a current record.")
            Return visible(position)
        End Function

        Public ReadOnly Property Fields As Fields
            Get
                Return fieldList
            End Get
        End Property

        Public ReadOnly Property RecordCount As Integer
            Get
                Return visible.Count
            End Get
        End Property

        Public ReadOnly Property EOF As Boolean
            Get
                Return position >= visible.Count
            End Get
        End Property

        Public Sub MoveNext()
            CurrentRow()
            position += 1
        End Sub

        ''' <summary>The records from the current one to the end, indexed (field, record); leaves the cursor at EOF.</summary>
        Public Function GetRows() As Object
            ' None of ADO's Rows, Start and Fields arguments are taken: every remaining record and
            ' every field are always returned.
            Dim result(fieldList.Count - 1, visible.Count - position - 1) As Object
            For r As Integer = position To visible.Count - 1
                For c As Integer = 0 To fieldList.Count - 1
                    result(c, r - position) = visible(r)(c)
                Next
            Next
            position = visible.Count
            Return result
        End Function

        ''' <summary>A new cursor on the same records, unfiltered, at the first one.</summary>
        Public Function Clone(Optional ByVal lockType As LockTypeEnum = LockTypeEnum.adLockUnspecified) As Recordset
            ' The lockType argument is ignored, where ADO uses it to set the clone's locking.
            Dim copy As New Recordset
            copy.fieldList = New Fields
            For c As Integer = 0 To fieldList.Count - 1
                copy.fieldList.Add(New Field(copy, c, fieldList(c).Name, fieldList(c).Type))
            Next
            copy.rows = rows
            copy.Filter = ""
            Return copy
        End Function

        ''' <summary>"field = 'value'" and "field &lt;&gt; 'value'" terms joined by AND; "" shows every record.</summary>
        Public Property Filter As Object
            Get
                Return filterText
            End Get
            Set(ByVal value As Object)
                Dim terms As New List(Of Tuple(Of Integer, Boolean, String))
                Dim text As String = If(TypeOf value Is String, CStr(value), "")
                ' Text that this pattern does not match adds no term. A filter using <, >, LIKE or
                ' OR is therefore not applied and every record stays visible, where ADO would
                ' filter on it.
                For Each m As Match In Regex.Matches(text, "\s*(\w+)\s*(=|<>)\s*'((?:[^']|'')*)'\s*(AND|$)", RegexOptions.IgnoreCase)
                    terms.Add(Tuple.Create(fieldList(m.Groups(1).Value).Ordinal, m.Groups(2).Value = "=", m.Groups(3).Value.Replace("''", "'")))
                Next
                visible = rows.Where(Function(r) terms.All(Function(t) Matches(r(t.Item1), t.Item3) = t.Item2)).ToList()
                filterText = value
                position = 0
            End Set
        End Property

        Private Shared Function Matches(ByVal value As Object, ByVal literal As String) As Boolean
            If IsDBNull(value) Then Return False
            If TypeOf value Is Integer Or TypeOf value Is Double Then
                Dim number As Double
                Return Double.TryParse(literal, NumberStyles.Float, CultureInfo.InvariantCulture, number) AndAlso CDbl(value) = number
            End If
            Return String.Equals(CStr(value), literal)
        End Function
    End Class

End Namespace
