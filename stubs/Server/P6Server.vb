' Stand-in for the SQL Server that holds a Primavera P6 database, which can't be had. It speaks as
' much of SQL Server's TDS protocol as Mono's SqlClient uses here (pre-login with no encryption,
' login, SQL batches, and the sp_executesql RPC of a command with parameters) on loopback, and
' answers from a SQLite database made from p6.sql where there is none yet, passing the command's
' parameters on.
Imports System.IO
Imports System.Net.Sockets
Imports System.Text
Imports Microsoft.Data.Sqlite

Public Class P6Server
    Private ReadOnly listener As TcpListener
    Private ReadOnly connectionString As String
    Private Const PacketSize As Integer = 4096

    Public Sub New(ByVal port As Integer, ByVal folder As String)
        Dim database As String = Path.Combine(folder, "p6.db")
        connectionString = "Pooling=False;Data Source=" & database
        If Not File.Exists(database) Then Execute(File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "p6.sql")))
        listener = Server.Listen(port, AddressOf Serve)
    End Sub

    Public Sub [Stop]()
        listener.Stop()
    End Sub

    ''' <summary>Runs SQL on the P6 database; for p6.sql and the tests.</summary>
    Public Sub Execute(ByVal sql As String)
        Using connection As New SqliteConnection(connectionString), command As New SqliteCommand(sql, connection)
            connection.Open()
            command.ExecuteNonQuery()
        End Using
    End Sub

    Private Sub Serve(ByVal client As TcpClient)
        Using client
            Dim stream As NetworkStream = client.GetStream()
            Try
                Do
                    Dim type As Integer
                    Dim message As Byte() = ReadMessage(stream, type)
                    If message Is Nothing Then Exit Do
                    Dim reply As New MemoryStream
                    Select Case type
                        Case &H12 : PreLogin(reply)
                        Case &H10 : Login(reply)
                        Case &H1 : Batch(message, reply)
                        Case &H3 : Rpc(message, reply)
                        Case Else : Done(reply, &HFD, 0, 0)
                    End Select
                    Send(stream, reply.ToArray())
                Loop
            Catch ex As IOException
                ' the client went away
            End Try
        End Using
    End Sub

    ' A message is one or more packets: type, status (1 = last), length, spid, packet id, window.
    Private Shared Function ReadMessage(ByVal stream As Stream, ByRef type As Integer) As Byte()
        Dim message As New MemoryStream
        Do
            Dim header As Byte() = ReadExactly(stream, 8)
            If header Is Nothing Then Return Nothing
            type = header(0)
            Dim length As Integer = header(2) * 256 + header(3)
            message.Write(ReadExactly(stream, length - 8), 0, length - 8)
            If (header(1) And 1) = 1 Then Return message.ToArray()
        Loop
    End Function

    Private Shared Function ReadExactly(ByVal stream As Stream, ByVal count As Integer) As Byte()
        Dim data(count - 1) As Byte
        Dim got As Integer = 0
        While got < count
            Dim n As Integer = stream.Read(data, got, count - got)
            If n = 0 Then Return Nothing
            got += n
        End While
        Return data
    End Function

    Private Shared Sub Send(ByVal stream As Stream, ByVal data As Byte())
        Dim offset As Integer = 0
        Dim id As Byte = 1
        Do
            Dim size As Integer = Math.Min(PacketSize - 8, data.Length - offset)
            Dim last As Boolean = offset + size = data.Length
            Dim header As Byte() = {4, CByte(If(last, 1, 0)), CByte((size + 8) >> 8), CByte((size + 8) And 255), 0, 0, id, 0}
            stream.Write(header, 0, 8)
            stream.Write(data, offset, size)
            offset += size
            id = CByte((id + 1) Mod 256)
            If last Then Exit Do
        Loop
    End Sub

    ''' <summary>Options: version, encryption not supported, instance, thread id, no MARS.</summary>
    Private Shared Sub PreLogin(ByVal reply As MemoryStream)
        Dim options As Byte()() = {New Byte() {11, 0, 0, 0, 0, 0}, New Byte() {2}, New Byte() {0}, New Byte() {}, New Byte() {0}}
        Dim offset As Integer = options.Length * 5 + 1
        For token As Integer = 0 To options.Length - 1
            reply.Write({CByte(token), CByte(offset >> 8), CByte(offset And 255), 0, CByte(options(token).Length)}, 0, 5)
            offset += options(token).Length
        Next
        reply.WriteByte(&HFF)
        For Each data As Byte() In options
            reply.Write(data, 0, data.Length)
        Next
    End Sub

    ''' <summary>Any login is taken: the database, collation and packet size, then LOGINACK and DONE.</summary>
    Private Shared Sub Login(ByVal reply As MemoryStream)
        EnvChange(reply, 1, BVarChar("p6"), BVarChar("master"))
        EnvChange(reply, 7, {5, 9, 4, &HD0, 0, &H34}, {0})
        EnvChange(reply, 4, BVarChar(PacketSize.ToString()), BVarChar(PacketSize.ToString()))
        Dim ack As New MemoryStream
        ack.WriteByte(1)
        ack.Write({&H74, 0, 0, 4}, 0, 4)
        Dim name As Byte() = BVarChar("P6 stand-in")
        ack.Write(name, 0, name.Length)
        ack.Write({11, 0, 0, 0}, 0, 4)
        Token(reply, &HAD, ack.ToArray())
        Done(reply, &HFD, 0, 0)
    End Sub

    Private Shared Sub EnvChange(ByVal reply As MemoryStream, ByVal type As Byte, ByVal newValue As Byte(), ByVal oldValue As Byte())
        Token(reply, &HE3, New Byte() {type}.Concat(newValue).Concat(oldValue).ToArray())
    End Sub

    Private Shared Sub Token(ByVal reply As MemoryStream, ByVal token As Byte, ByVal data As Byte())
        reply.WriteByte(token)
        reply.Write(BitConverter.GetBytes(CUShort(data.Length)), 0, 2)
        reply.Write(data, 0, data.Length)
    End Sub

    Private Shared Function BVarChar(ByVal text As String) As Byte()
        Return New Byte() {CByte(text.Length)}.Concat(Encoding.Unicode.GetBytes(text)).ToArray()
    End Function

    Private Shared Sub Done(ByVal reply As MemoryStream, ByVal token As Byte, ByVal status As Integer, ByVal count As Long)
        reply.WriteByte(token)
        reply.Write(BitConverter.GetBytes(CUShort(status)), 0, 2)
        reply.Write(BitConverter.GetBytes(CUShort(&HC1)), 0, 2)
        reply.Write(BitConverter.GetBytes(count), 0, 8)
    End Sub

    ' ALL_HEADERS opens a batch or an RPC: its first four bytes are its length.
    Private Shared Function AfterHeaders(ByVal message As Byte()) As Integer
        Return BitConverter.ToInt32(message, 0)
    End Function

    Private Sub Batch(ByVal message As Byte(), ByVal reply As MemoryStream)
        Dim start As Integer = AfterHeaders(message)
        Query(Encoding.Unicode.GetString(message, start, message.Length - start), New Dictionary(Of String, Object), reply, False)
    End Sub

    ''' <summary>sp_executesql: @stmt, @params, then the parameters' values, passed on by name.</summary>
    Private Sub Rpc(ByVal message As Byte(), ByVal reply As MemoryStream)
        Dim r As New BinaryReader(New MemoryStream(message))
        r.BaseStream.Position = AfterHeaders(message)
        Dim nameLength As Integer = r.ReadUInt16()
        If nameLength = &HFFFF Then r.ReadUInt16() Else r.ReadBytes(nameLength * 2)
        r.ReadUInt16()
        Dim values As New List(Of KeyValuePair(Of String, Object))
        While r.BaseStream.Position < message.Length
            Dim name As String = Encoding.Unicode.GetString(r.ReadBytes(r.ReadByte() * 2))
            r.ReadByte()
            values.Add(New KeyValuePair(Of String, Object)(name, ReadValue(r)))
        End While
        Dim parameters As New Dictionary(Of String, Object)
        For Each value As KeyValuePair(Of String, Object) In values.Skip(2)
            parameters(value.Key) = value.Value
        Next
        Query(CStr(values(0).Value), parameters, reply, True)
    End Sub

    ''' <summary>A parameter's TYPE_INFO and value: the types SqlClient sends for strings and numbers.</summary>
    Private Shared Function ReadValue(ByVal r As BinaryReader) As Object
        Dim type As Byte = r.ReadByte()
        Select Case type
            Case &HE7, &HEF, &HA7, &HAF ' nvarchar, nchar, varchar, char
                Dim maxLength As Integer = r.ReadUInt16()
                r.ReadBytes(5)
                Dim data As Byte()
                If maxLength = &HFFFF Then
                    Dim total As ULong = r.ReadUInt64()
                    If total = ULong.MaxValue Then Return DBNull.Value
                    Dim parts As New MemoryStream
                    Dim chunk As Integer = r.ReadInt32()
                    While chunk > 0
                        parts.Write(r.ReadBytes(chunk), 0, chunk)
                        chunk = r.ReadInt32()
                    End While
                    data = parts.ToArray()
                Else
                    Dim length As Integer = r.ReadUInt16()
                    If length = &HFFFF Then Return DBNull.Value
                    data = r.ReadBytes(length)
                End If
                Return If(type = &HE7 Or type = &HEF, Encoding.Unicode.GetString(data), Encoding.Default.GetString(data))
            Case &H26 ' intn
                r.ReadByte()
                Select Case r.ReadByte()
                    Case 0 : Return DBNull.Value
                    Case 1 : Return CLng(r.ReadByte())
                    Case 2 : Return CLng(r.ReadInt16())
                    Case 4 : Return CLng(r.ReadInt32())
                    Case Else : Return r.ReadInt64()
                End Select
            Case &H6D ' floatn
                r.ReadByte()
                Select Case r.ReadByte()
                    Case 0 : Return DBNull.Value
                    Case 4 : Return CDbl(r.ReadSingle())
                    Case Else : Return r.ReadDouble()
                End Select
        End Select
        Throw New NotSupportedException("parameter type " & type)
    End Function

    ''' <summary>Runs the query and writes its columns (int, float, datetime or nvarchar by their declared type), rows and DONE.</summary>
    Private Sub Query(ByVal sql As String, ByVal parameters As Dictionary(Of String, Object), ByVal reply As MemoryStream, ByVal isRpc As Boolean)
        Using connection As New SqliteConnection(connectionString), command As New SqliteCommand(sql, connection)
            connection.Open()
            For Each p As KeyValuePair(Of String, Object) In parameters
                command.Parameters.AddWithValue(p.Key, p.Value)
            Next
            Dim count As Long = 0
            Using reader As SqliteDataReader = command.ExecuteReader()
                If reader.FieldCount > 0 Then
                    Dim kinds(reader.FieldCount - 1) As Char
                    Dim meta As New MemoryStream
                    meta.Write(BitConverter.GetBytes(CUShort(reader.FieldCount)), 0, 2)
                    For i As Integer = 0 To reader.FieldCount - 1
                        Dim declared As String = reader.GetDataTypeName(i).ToLowerInvariant()
                        kinds(i) = If(declared.Contains("date"), "d"c, If(declared.Contains("int"), "i"c, If(declared.Contains("real") Or declared.Contains("float"), "f"c, "s"c)))
                        meta.Write({0, 0, 0, 0, 1, 0}, 0, 6)
                        Select Case kinds(i)
                            Case "d"c : meta.Write({&H6F, 8}, 0, 2)
                            Case "i"c : meta.Write({&H26, 8}, 0, 2)
                            Case "f"c : meta.Write({&H6D, 8}, 0, 2)
                            Case Else : meta.Write({&HE7, &H40, &H1F, 9, 4, &HD0, 0, &H34}, 0, 8)
                        End Select
                        Dim name As Byte() = BVarChar(reader.GetName(i))
                        meta.Write(name, 0, name.Length)
                    Next
                    reply.WriteByte(&H81)
                    reply.Write(meta.ToArray(), 0, CInt(meta.Length))
                    While reader.Read()
                        count += 1
                        reply.WriteByte(&HD1)
                        For i As Integer = 0 To reader.FieldCount - 1
                            WriteValue(reply, kinds(i), If(reader.IsDBNull(i), Nothing, reader.GetValue(i)))
                        Next
                    End While
                End If
            End Using
            If isRpc Then
                Done(reply, &HFF, &H10, count)
                reply.Write({&H79, 0, 0, 0, 0}, 0, 5)
                Done(reply, &HFE, 0, 0)
            Else
                Done(reply, &HFD, &H10, count)
            End If
        End Using
    End Sub

    Private Shared Sub WriteValue(ByVal reply As MemoryStream, ByVal kind As Char, ByVal value As Object)
        If value Is Nothing Then
            If kind = "s"c Then reply.Write({&HFF, &HFF}, 0, 2) Else reply.WriteByte(0)
            Return
        End If
        Dim data As Byte()
        Select Case kind
            Case "d"c
                Dim moment As Date = Date.Parse(CStr(value), Globalization.CultureInfo.InvariantCulture)
                Dim days As Integer = CInt((moment.Date - New Date(1900, 1, 1)).TotalDays)
                data = BitConverter.GetBytes(days).Concat(BitConverter.GetBytes(CUInt(moment.TimeOfDay.TotalMilliseconds * 3 / 10))).ToArray()
            Case "i"c : data = BitConverter.GetBytes(Convert.ToInt64(value))
            Case "f"c : data = BitConverter.GetBytes(Convert.ToDouble(value))
            Case Else
                data = Encoding.Unicode.GetBytes(Convert.ToString(value, Globalization.CultureInfo.InvariantCulture))
                reply.Write(BitConverter.GetBytes(CUShort(data.Length)), 0, 2)
                reply.Write(data, 0, data.Length)
                Return
        End Select
        reply.WriteByte(CByte(data.Length))
        reply.Write(data, 0, data.Length)
    End Sub
End Class
