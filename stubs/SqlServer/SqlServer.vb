' Stand-in for Microsoft SQL Server, which cannot be had on this machine. It listens on 127.0.0.1,
' speaks the part of the TDS 7.4 protocol that Mono's System.Data.SqlClient uses (pre-login without
' encryption, login, SQL batches, sp_executesql calls with parameters, result sets, row counts and
' errors) and runs each statement for real on a SQLite database file through Mono.Data.Sqlite.
' A new file is created from the T-SQL schema file.
'
' Usage: SqlServer.exe [port, 1433] [database file, File_Tracking.db] [schema, File_Tracking.sql beside this program]

Public Module Program
    Sub Main(args() As String)
        Dim port As Integer = If(args.Length > 0, CInt(args(0)), 1433)
        Dim file As String = If(args.Length > 1, args(1), "File_Tracking.db")
        Dim schema As String = If(args.Length > 2, args(2), IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "File_Tracking.sql"))
        Dim server As New Server(port, file, schema)
        Console.WriteLine("SQL Server stand-in listening on 127.0.0.1," & server.Port & " with " & file)
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub
End Module

<SqliteFunction(Name:="getdate", Arguments:=0, FuncType:=FunctionType.Scalar)>
Public Class GetDateFunction
    Inherits SqliteFunction

    ''' <summary>
    ''' This stub returns getdate() as text in the form yyyy-MM-dd HH:mm:ss.fff, whereas SQL
    ''' Server's GETDATE returns a datetime value.
    ''' </summary>
    Public Overrides Function Invoke(args() As Object) As Object
        Return DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss.fff")
    End Function
End Class

Public Class Server
    Private Const DatabaseName As String = "File_Tracking"
    Private Const PacketSize As Integer = 4096
    Private ReadOnly database As SqliteConnection
    Private ReadOnly listener As TcpListener

    ''' <summary>Port 0 takes a free port; Port then tells which.</summary>
    Public Sub New(port As Integer, file As String, schema As String)
        Dim isNew As Boolean = Not IO.File.Exists(file)
        SqliteFunction.RegisterFunction(GetType(GetDateFunction))
        database = New SqliteConnection("Data Source=" & file)
        database.Open()
        If isNew Then
            For Each batch As String In Regex.Split(IO.File.ReadAllText(schema), "^\s*GO\s*$", RegexOptions.Multiline Or RegexOptions.IgnoreCase)
                If batch.Trim() = "" Then Continue For
                Dim sqlite As String = Regex.Replace(batch, "\bint\s+identity\s*\(\s*\d+\s*,\s*\d+\s*\)\s+primary\s+key", "integer primary key", RegexOptions.IgnoreCase)
                Using command As New SqliteCommand(sqlite, database)
                    command.ExecuteNonQuery()
                End Using
            Next
        End If
        listener = New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Dim accepting As New Thread(AddressOf Accept) With {.IsBackground = True}
        accepting.Start()
    End Sub

    Public ReadOnly Property Port As Integer
        Get
            Return CType(listener.LocalEndpoint, IPEndPoint).Port
        End Get
    End Property

    ''' <summary>The program leaves connections open, so each is served on a thread of its own.</summary>
    Private Sub Accept()
        Do
            Dim client As TcpClient = listener.AcceptTcpClient()
            Dim serving As New Thread(Sub() Serve(client)) With {.IsBackground = True}
            serving.Start()
        Loop
    End Sub

    Private Sub Serve(client As TcpClient)
        Try
            Using client
                Dim stream As NetworkStream = client.GetStream()
                Do
                    Dim type As Byte
                    Dim message As Byte() = ReadMessage(stream, type)
                    If message Is Nothing Then Exit Do
                    Dim reply As New Tokens
                    Select Case type
                        Case &H12 : PreLogin(reply)
                        Case &H10 : Login(reply)
                        Case &H1
                            Dim headers As Integer = BitConverter.ToInt32(message, 0)
                            Execute(Encoding.Unicode.GetString(message, headers, message.Length - headers), New Dictionary(Of String, Object), reply, False)
                        Case &H3 : Rpc(message, reply)
                        ' Any other packet type, such as an attention (cancel) request, ends the
                        ' connection here, whereas SQL Server acknowledges a cancel and keeps the
                        ' session open.
                        Case Else : Exit Do
                    End Select
                    Send(stream, reply.ToArray())
                Loop
            End Using
        Catch ex As IO.IOException
        Catch ex As SocketException
        End Try
    End Sub

    ''' <summary>Joins the packets of one message; Nothing once the client has gone.</summary>
    Private Shared Function ReadMessage(stream As NetworkStream, ByRef type As Byte) As Byte()
        Dim message As New IO.MemoryStream
        Do
            Dim header As Byte() = ReadExactly(stream, 8)
            If header Is Nothing Then Return Nothing
            type = header(0)
            Dim payload As Byte() = ReadExactly(stream, (header(2) * 256 + header(3)) - 8)
            If payload Is Nothing Then Return Nothing
            message.Write(payload, 0, payload.Length)
            If (header(1) And 1) = 1 Then Return message.ToArray()
        Loop
    End Function

    Private Shared Function ReadExactly(stream As NetworkStream, count As Integer) As Byte()
        Dim buffer(count - 1) As Byte
        Dim done As Integer = 0
        While done < count
            Dim read As Integer = stream.Read(buffer, done, count - done)
            If read = 0 Then Return Nothing
            done += read
        End While
        Return buffer
    End Function

    Private Shared Sub Send(stream As NetworkStream, message As Byte())
        Dim offset As Integer = 0
        Dim packet As Byte = 1
        Do
            Dim size As Integer = Math.Min(PacketSize - 8, message.Length - offset)
            Dim last As Boolean = offset + size = message.Length
            Dim length As Integer = size + 8
            Dim header As Byte() = {&H4, If(last, CByte(1), CByte(0)), CByte(length >> 8), CByte(length And &HFF), 0, 0, packet, 0}
            stream.Write(header, 0, 8)
            stream.Write(message, offset, size)
            offset += size
            packet = CByte((packet + 1) Mod 256)
            If last Then Exit Do
        Loop
    End Sub

    ''' <summary>VERSION, ENCRYPTION (not supported), INSTOPT, THREADID and MARS, then their data.</summary>
    Private Shared Sub PreLogin(reply As Tokens)
        Dim options As Byte()() = {New Byte() {16, 0, 0, 0, 0, 0}, New Byte() {2}, New Byte() {0}, New Byte() {}, New Byte() {0}}
        Dim offset As Integer = options.Length * 5 + 1
        For i As Integer = 0 To options.Length - 1
            reply.Write(CByte(i))
            reply.WriteBigEndian(offset)
            reply.WriteBigEndian(options(i).Length)
            offset += options(i).Length
        Next
        reply.Write(CByte(&HFF))
        For Each data As Byte() In options
            reply.Write(data)
        Next
    End Sub

    ''' <summary>Any login is taken: the database, the collation, LOGINACK and DONE.</summary>
    Private Shared Sub Login(reply As Tokens)
        Dim name As Byte() = Encoding.Unicode.GetBytes(DatabaseName)
        reply.Write(CByte(&HE3))
        reply.Write(CUShort(3 + name.Length))
        reply.Write(CByte(1))
        reply.Write(CByte(DatabaseName.Length))
        reply.Write(name)
        reply.Write(CByte(0))
        reply.Write(CByte(&HE3))
        reply.Write(CUShort(3 + Tokens.Collation.Length))
        reply.Write(CByte(7))
        reply.Write(CByte(Tokens.Collation.Length))
        reply.Write(Tokens.Collation)
        reply.Write(CByte(0))
        Dim program As String = "SqlServer"
        reply.Write(CByte(&HAD))
        reply.Write(CUShort(10 + 2 * program.Length))
        reply.Write(CByte(1))
        reply.Write(New Byte() {&H74, 0, 0, &H4})
        reply.WriteText(program)
        reply.Write(New Byte() {16, 0, 0, 0})
        reply.Done(&HFD, 0, 0)
    End Sub

    ''' <summary>sp_executesql: the statement, its declarations, then the values by name.</summary>
    Private Sub Rpc(message As Byte(), reply As Tokens)
        Dim reader As New IO.BinaryReader(New IO.MemoryStream(message))
        reader.ReadBytes(reader.ReadInt32() - 4)
        Dim procedure As Integer = If(reader.ReadUInt16() = &HFFFF, reader.ReadUInt16(), 0)
        reader.ReadUInt16()
        Dim values As New List(Of Object)
        Dim parameters As New Dictionary(Of String, Object)
        Try
            While reader.BaseStream.Position < reader.BaseStream.Length
                Dim name As String = Encoding.Unicode.GetString(reader.ReadBytes(reader.ReadByte() * 2))
                reader.ReadByte()
                Dim value As Object = ReadValue(reader)
                values.Add(value)
                If values.Count > 2 Then parameters(name.ToLowerInvariant()) = value
            End While
            If procedure <> 10 OrElse values.Count < 1 Then Throw New NotSupportedException("Only sp_executesql is served.")
        Catch ex As Exception
            reply.Failure(ex.Message)
            Return
        End Try
        Execute(CStr(values(0)), parameters, reply, True)
    End Sub

    Private Shared Function ReadValue(reader As IO.BinaryReader) As Object
        Dim type As Byte = reader.ReadByte()
        Select Case type
            Case &H26
                reader.ReadByte()
                Dim length As Byte = reader.ReadByte()
                If length = 0 Then Return DBNull.Value
                Dim data As Byte() = reader.ReadBytes(length)
                Select Case length
                    Case 1 : Return CInt(data(0))
                    Case 2 : Return CInt(BitConverter.ToInt16(data, 0))
                    Case 4 : Return BitConverter.ToInt32(data, 0)
                    Case Else : Return BitConverter.ToInt64(data, 0)
                End Select
            Case &HE7
                reader.ReadBytes(2 + 5)
                Dim length As UShort = reader.ReadUInt16()
                If length = &HFFFF Then Return DBNull.Value
                Return Encoding.Unicode.GetString(reader.ReadBytes(length))
            Case Else
                ' Only INTN and NVARCHAR parameters are read; a parameter of any other type, such
                ' as datetime or bit, fails the whole call, whereas SQL Server accepts these
                ' types.
                Throw New NotSupportedException("Parameter type 0x" & type.ToString("X2") & " is not served.")
        End Select
    End Function

    ''' <summary>
    ''' Runs one statement on SQLite under one lock, with the parameters that it names (ignoring
    ''' case, as SQL Server does), and writes its rows or its count, or its error.
    ''' </summary>
    Private Sub Execute(sql As String, parameters As Dictionary(Of String, Object), reply As Tokens, isRpc As Boolean)
        Dim columns As New List(Of String)
        Dim rows As New List(Of Object())
        Dim count As Integer
        Try
            ' All clients share this one SQLite connection, so their statements run one at a time
            ' and share any open transaction, unlike SQL Server, where each connection has its own
            ' session.
            SyncLock database
                Using command As New SqliteCommand(Regex.Replace(sql, "@\w+", Function(m) m.Value.ToLowerInvariant()), database)
                    For Each name As String In Regex.Matches(sql, "@\w+").Cast(Of Match).Select(Function(m) m.Value.ToLowerInvariant()).Distinct()
                        If parameters.ContainsKey(name) Then command.Parameters.AddWithValue(name, parameters(name))
                    Next
                    Using reader As SqliteDataReader = command.ExecuteReader()
                        ' SQLite names a column as it was declared, SQL Server as the select list spells it.
                        Dim list As String = Regex.Match(sql, "^\s*select\b(.*?)\bfrom\b", RegexOptions.IgnoreCase Or RegexOptions.Singleline).Groups(1).Value
                        For i As Integer = 0 To reader.FieldCount - 1
                            Dim spelled As Match = Regex.Match(list, "\b" & Regex.Escape(reader.GetName(i)) & "\b", RegexOptions.IgnoreCase)
                            columns.Add(If(spelled.Success, spelled.Value, reader.GetName(i)))
                        Next
                        While reader.Read()
                            Dim row(reader.FieldCount - 1) As Object
                            reader.GetValues(row)
                            rows.Add(row)
                        End While
                        count = If(columns.Count > 0, rows.Count, Math.Max(reader.RecordsAffected, 0))
                    End Using
                End Using
            End SyncLock
        Catch ex As Exception
            ' The error text sent back is SQLite's own, such as "no such table: x", not the
            ' message SQL Server would give for the same statement.
            reply.Failure(ex.Message)
            Return
        End Try
        If columns.Count > 0 Then reply.Rows(columns, rows)
        If isRpc Then
            reply.Done(&HFF, &H11, count)
            reply.Write(CByte(&H79))
            reply.Write(0)
            reply.Done(&HFE, 0, 0)
        Else
            reply.Done(&HFD, &H10, count)
        End If
    End Sub
End Class

''' <summary>A reply being written, little-endian as TDS tokens are.</summary>
Public Class Tokens
    Inherits IO.BinaryWriter

    Public Shared ReadOnly Collation As Byte() = {&H9, &H4, &HD0, &H0, &H34}

    Public Sub New()
        MyBase.New(New IO.MemoryStream)
    End Sub

    Public Function ToArray() As Byte()
        Return CType(BaseStream, IO.MemoryStream).ToArray()
    End Function

    Public Sub WriteBigEndian(value As Integer)
        Write(CByte(value >> 8))
        Write(CByte(value And &HFF))
    End Sub

    ''' <summary>A 1-byte character count, then the text in UTF-16LE.</summary>
    Public Sub WriteText(text As String)
        Write(CByte(text.Length))
        Write(Encoding.Unicode.GetBytes(text))
    End Sub

    Public Sub Done(token As Byte, status As UShort, count As Long)
        Write(token)
        Write(status)
        Write(CUShort(0))
        Write(count)
    End Sub

    ''' <summary>ERROR, then DONE with its error bit; SqlClient throws SqlException with the text.</summary>
    Public Sub Failure(message As String)
        Dim text As Byte() = Encoding.Unicode.GetBytes(message)
        Write(CByte(&HAA))
        Write(CUShort(4 + 1 + 1 + 2 + text.Length + 1 + 1 + 4))
        ' Every error goes out as number 50000, state 1, class 16, whatever failed, whereas SQL
        ' Server sends the number and severity of the actual error.
        Write(50000)
        Write(CByte(1))
        Write(CByte(16))
        Write(CUShort(message.Length))
        Write(text)
        Write(CByte(0))
        Write(CByte(0))
        Write(0)
        Done(&HFD, &H2, 0)
    End Sub

    ''' <summary>
    ''' COLMETADATA and a ROW each. A column of whole numbers goes as INTN 8, anything else as
    ''' NVARCHAR, dates as text.
    ''' </summary>
    Public Sub Rows(columns As List(Of String), rows As List(Of Object()))
        Dim types(columns.Count - 1) As Byte
        For i As Integer = 0 To columns.Count - 1
            Dim column As Integer = i
            Dim values As List(Of Object) = rows.Select(Function(row) row(column)).Where(Function(v) Not IsDBNull(v)).ToList()
            types(i) = If(values.Count > 0 AndAlso values.All(Function(v) TypeOf v Is Long OrElse TypeOf v Is Integer), CByte(&H26), CByte(&HE7))
        Next
        Write(CByte(&H81))
        Write(CUShort(columns.Count))
        For i As Integer = 0 To columns.Count - 1
            Write(0)
            Write(CUShort(1))
            Write(types(i))
            If types(i) = &HE7 Then
                Write(CUShort(8000))
                Write(Collation)
            Else
                Write(CByte(8))
            End If
            WriteText(columns(i))
        Next
        For Each row As Object() In rows
            Write(CByte(&HD1))
            For i As Integer = 0 To columns.Count - 1
                If IsDBNull(row(i)) Then
                    If types(i) = &HE7 Then Write(UShort.MaxValue) Else Write(CByte(0))
                ElseIf types(i) = &H26 Then
                    Write(CByte(8))
                    Write(Convert.ToInt64(row(i)))
                Else
                    Dim value As String = If(TypeOf row(i) Is Date, CDate(row(i)).ToString("yyyy-MM-dd HH:mm:ss.fff"), Convert.ToString(row(i), Globalization.CultureInfo.InvariantCulture))
                    Dim text As Byte() = Encoding.Unicode.GetBytes(value)
                    ' Text longer than 8000 bytes (4000 UTF-16 characters) is cut off here,
                    ' whereas SQL Server sends an nvarchar(max) value in full.
                    Write(CUShort(Math.Min(text.Length, 8000)))
                    Write(text, 0, Math.Min(text.Length, 8000))
                End If
            Next
        Next
    End Sub
End Class
