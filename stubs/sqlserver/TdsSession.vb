' One client connection of the SQL Server stand-in: TDS 7.4 messages in, PostgreSQL's answers out.
' Each connection holds one PostgreSQL session, so a SqlTransaction is a PostgreSQL transaction.
Imports System.Net.Sockets
Imports System.Numerics
Imports Npgsql

Public Class TdsSession

    Private Const PacketSize As Integer = 4096

    Private ReadOnly client As TcpClient
    Private ReadOnly stream As NetworkStream
    Private postgres As NpgsqlConnection
    Private transaction As NpgsqlTransaction
    Private transactionId As Long
    Private packetId As Byte

    Public Sub New(ByVal client As TcpClient)
        Me.client = client
        stream = client.GetStream()
    End Sub

    Public Sub Run()
        Try
            Do
                Dim type As Byte, status As Byte
                Dim message As Byte() = ReadMessage(type, status)
                If message Is Nothing Then Exit Do
                Dim reply As New TokenWriter
                ' Both reset bits roll back the open transaction, though SQL Server keeps the
                ' transaction when only the skip-transaction bit (0x10) is set; no other state of
                ' the PostgreSQL session is reset, unlike SQL Server's reset.
                If (status And &H18) <> 0 Then
                    ' A pooled connection is handed on: what the last user left open is undone.
                    EndTransaction(False)
                    reply.EnvChange(18, {0}, {0})
                End If
                Select Case type
                    Case &H12 : Send(PreLoginReply())
                    Case &H10 : Login(message, reply)
                    Case &H1 : Batch(message, reply)
                    Case &H3 : Rpc(message, reply)
                    Case &HE : TransactionRequest(message, reply)
                    ' The attention is only acknowledged: each request is answered in full before
                    ' the next message is read, so there is nothing to cancel, whereas SQL Server
                    ' stops the running request.
                    Case &H6 : reply.Done(&H20, 0, 0, &HFD)
                    Case Else : reply.Error("Unsupported TDS message type " & type) : reply.Done(2, 0, 0, &HFD)
                End Select
                If type <> &H12 Then Send(reply.ToArray())
            Loop
        Catch ex As IOException
        Catch ex As SocketException
        Finally
            transaction?.Dispose()
            postgres?.Dispose()
            client.Dispose()
        End Try
    End Sub

    Private Function ReadMessage(ByRef type As Byte, ByRef status As Byte) As Byte()
        Dim body As New MemoryStream
        Dim header(7) As Byte
        Do
            If Not ReadExactly(header) Then Return Nothing
            If body.Length = 0 Then status = header(1)
            type = header(0)
            Dim payload(((CInt(header(2)) << 8) Or header(3)) - 9) As Byte
            If Not ReadExactly(payload) Then Return Nothing
            body.Write(payload, 0, payload.Length)
            If (header(1) And 1) <> 0 Then Return body.ToArray()
        Loop
    End Function

    Private Function ReadExactly(ByVal buffer As Byte()) As Boolean
        Dim done As Integer = 0
        Do While done < buffer.Length
            Dim read As Integer = stream.Read(buffer, done, buffer.Length - done)
            If read = 0 Then Return False
            done += read
        Loop
        Return True
    End Function

    Private Sub Send(ByVal data As Byte())
        Dim offset As Integer = 0
        Do
            Dim size As Integer = Math.Min(PacketSize - 8, data.Length - offset)
            Dim last As Boolean = offset + size >= data.Length
            Dim packet(size + 7) As Byte
            packet(0) = 4
            packet(1) = If(last, CByte(1), CByte(0))
            packet(2) = CByte((size + 8) >> 8)
            packet(3) = CByte((size + 8) And &HFF)
            packet(5) = 51
            packetId = CByte((packetId + 1) Mod 256)
            packet(6) = packetId
            Array.Copy(data, offset, packet, 8, size)
            stream.Write(packet, 0, packet.Length)
            offset += size
            If last Then Exit Do
        Loop
    End Sub

    Private Shared Function PreLoginReply() As Byte()
        ' VERSION, ENCRYPTION (not supported), INSTOPT, THREADID, MARS (off).
        Dim options As Byte()() = {New Byte() {15, 0, 7, 208, 0, 0}, New Byte() {2}, New Byte() {0}, New Byte() {0, 0, 0, 0}, New Byte() {0}}
        Dim result As New MemoryStream
        Dim offset As Integer = options.Length * 5 + 1
        For i As Integer = 0 To options.Length - 1
            result.Write({CByte(i), CByte(offset >> 8), CByte(offset And &HFF), 0, CByte(options(i).Length)}, 0, 5)
            offset += options(i).Length
        Next
        result.WriteByte(&HFF)
        For Each value In options
            result.Write(value, 0, value.Length)
        Next
        Return result.ToArray()
    End Function

    Private Sub Login(ByVal message As Byte(), ByVal reply As TokenWriter)
        Dim database As String = Encoding.Unicode.GetString(message, BitConverter.ToUInt16(message, 68), BitConverter.ToUInt16(message, 70) * 2)
        ' The database named in the login is only echoed back in the ENVCHANGE; every connection
        ' opens the one PostgreSQL database, where SQL Server would switch to the named one.
        postgres = New NpgsqlConnection(PostgresConnectionString)
        postgres.Open()
        reply.EnvChange(1, TokenWriter.BVarChar(database), TokenWriter.BVarChar("master"))
        reply.EnvChange(7, TokenWriter.BVarByte(TokenWriter.Collation), {0})
        reply.EnvChange(4, TokenWriter.BVarChar(PacketSize.ToString), TokenWriter.BVarChar(PacketSize.ToString))
        reply.LoginAck()
        reply.Done(0, 0, 0, &HFD)
    End Sub

    ''' <summary>Skips ALL_HEADERS, whose first four bytes give its whole length.</summary>
    Private Shared Function AfterHeaders(ByVal message As Byte()) As Integer
        Return BitConverter.ToInt32(message, 0)
    End Function

    Private Sub Batch(ByVal message As Byte(), ByVal reply As TokenWriter)
        Dim start As Integer = AfterHeaders(message)
        Execute(Encoding.Unicode.GetString(message, start, message.Length - start), New List(Of NpgsqlParameter), reply, False)
    End Sub

    ''' <summary>sp_executesql: the statement, its parameter list, then the typed values.</summary>
    Private Sub Rpc(ByVal message As Byte(), ByVal reply As TokenWriter)
        Dim reader As New TdsReader(message, AfterHeaders(message))
        Dim nameLength As Integer = reader.Word()
        Dim procedure As String = If(nameLength = &HFFFF, "#" & reader.Word(), reader.Chars(nameLength))
        reader.Word()
        Dim values As New List(Of KeyValuePair(Of String, Object))
        Do While reader.Position < message.Length
            Dim name As String = reader.Chars(reader.Byte1())
            reader.Byte1()
            values.Add(New KeyValuePair(Of String, Object)(name, reader.Value()))
        Loop
        If procedure <> "#10" AndAlso procedure.ToLowerInvariant <> "sp_executesql" Then
            reply.Error("Only sp_executesql is supported, not " & procedure)
            reply.Done(2, 0, 0, &HFE)
            Return
        End If
        Dim parameters As List(Of NpgsqlParameter) = values.Skip(2).Select(Function(v) New NpgsqlParameter(v.Key.TrimStart("@"c), v.Value)).ToList()
        Execute(CStr(values(0).Value), parameters, reply, True)
    End Sub

    Private Sub TransactionRequest(ByVal message As Byte(), ByVal reply As TokenWriter)
        Dim request As Integer = BitConverter.ToUInt16(message, AfterHeaders(message))
        ' Only begin (5), commit (7) and rollback (8) act; any other request, such as a save
        ' point, gets a plain DONE and changes nothing, unlike SQL Server.
        Select Case request
            Case 5
                EndTransaction(False)
                ' The isolation level and name in the request are not read, so PostgreSQL's
                ' default level applies rather than the one the client asked for.
                transaction = postgres.BeginTransaction()
                transactionId += 1
                reply.EnvChange(8, TokenWriter.BVarByte(BitConverter.GetBytes(transactionId)), {0})
            Case 7, 8
                Dim id As Byte() = BitConverter.GetBytes(transactionId)
                Try
                    EndTransaction(request = 7)
                Catch ex As PostgresException
                    reply.Error(ex.MessageText)
                End Try
                reply.EnvChange(If(request = 7, CByte(9), CByte(10)), {0}, TokenWriter.BVarByte(id))
        End Select
        reply.Done(0, 0, 0, &HFD)
    End Sub

    Private Sub EndTransaction(ByVal commit As Boolean)
        If transaction Is Nothing Then Return
        Try
            If commit Then transaction.Commit() Else transaction.Rollback()
        Finally
            transaction.Dispose()
            transaction = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Runs the statements and writes each result set; a failure goes back as an ERROR token with
    ''' PostgreSQL's message, and the connection stays usable.
    ''' </summary>
    Private Sub Execute(ByVal sql As String, ByVal parameters As List(Of NpgsqlParameter), ByVal reply As TokenWriter, ByVal inProcedure As Boolean)
        Dim doneToken As Byte = If(inProcedure, CByte(&HFF), CByte(&HFD))
        Dim spellings As Dictionary(Of String, String) = TSql.NameSpellings(sql)
        Dim failed As Boolean = False
        Try
            Using command As New NpgsqlCommand(TSql.Rewrite(sql), postgres, transaction)
                command.Parameters.AddRange(parameters.ToArray())
                Using reader As NpgsqlDataReader = command.ExecuteReader()
                    Do
                        If reader.FieldCount > 0 Then
                            Dim columns As List(Of TdsColumn) = TdsColumn.Describe(reader, spellings)
                            Dim rows As New List(Of Object())
                            ' Each result set is read in full before any of it is written, so all
                            ' its rows sit in memory, whereas SQL Server streams rows as they
                            ' come.
                            Do While reader.Read()
                                Dim row(reader.FieldCount - 1) As Object
                                reader.GetValues(row)
                                rows.Add(row)
                            Loop
                            TdsColumn.FitScales(columns, rows)
                            reply.ColumnMetadata(columns)
                            For Each row In rows
                                reply.Row(columns, row)
                            Next
                            reply.Done(&H11, &HC1, rows.Count, doneToken)
                        End If
                    Loop While reader.NextResult()
                    If reader.RecordsAffected >= 0 Then reply.Done(&H11, 0, reader.RecordsAffected, doneToken)
                End Using
            End Using
        Catch ex As Exception When TypeOf ex Is NpgsqlException OrElse TypeOf ex Is InvalidCastException OrElse TypeOf ex Is ArgumentException
            failed = True
            reply.Error(If(TryCast(ex, PostgresException)?.MessageText, ex.Message))
            reply.Done(2, 0, 0, doneToken)
        End Try
        If inProcedure Then
            reply.ReturnStatus(If(failed, 1, 0))
            reply.Done(If(failed, 2, 0), 0, 0, &HFE)
        Else
            reply.Done(If(failed, 2, 0), 0, 0, &HFD)
        End If
    End Sub

End Class

''' <summary>Reads the values of an RPC request.</summary>
Public Class TdsReader

    Private ReadOnly data As Byte()
    Public Position As Integer

    Public Sub New(ByVal data As Byte(), ByVal position As Integer)
        Me.data = data
        Me.Position = position
    End Sub

    Public Function Byte1() As Integer
        Position += 1
        Return data(Position - 1)
    End Function

    Public Function Word() As Integer
        Position += 2
        Return BitConverter.ToUInt16(data, Position - 2)
    End Function

    Public Function Bytes(ByVal count As Integer) As Byte()
        Dim result(count - 1) As Byte
        Array.Copy(data, Position, result, 0, count)
        Position += count
        Return result
    End Function

    Public Function Chars(ByVal count As Integer) As String
        Return Encoding.Unicode.GetString(Bytes(count * 2))
    End Function

    ''' <summary>One TYPE_INFO and its value, as a CLR value or DBNull.</summary>
    Public Function Value() As Object
        Dim type As Integer = Byte1()
        Select Case type
            Case &H26, &H68, &H6D, &H6F, &H6E ' INTN, BITN, FLTN, DATETIMEN, MONEYN
                Byte1()
                Dim length As Integer = Byte1()
                If length = 0 Then Return DBNull.Value
                Dim raw As Byte() = Bytes(length)
                Select Case type
                    Case &H68 : Return raw(0) <> 0
                    Case &H6D : Return If(length = 4, CDbl(BitConverter.ToSingle(raw, 0)), BitConverter.ToDouble(raw, 0))
                    Case &H6E : Return If(length = 4, BitConverter.ToInt32(raw, 0), (CLng(BitConverter.ToInt32(raw, 0)) << 32) Or BitConverter.ToUInt32(raw, 4)) / 10000D
                    Case &H6F
                        If length = 4 Then Return New DateTime(1900, 1, 1).AddDays(BitConverter.ToUInt16(raw, 0)).AddMinutes(BitConverter.ToUInt16(raw, 2))
                        Return New DateTime(1900, 1, 1).AddDays(BitConverter.ToInt32(raw, 0)).AddMilliseconds(Math.Round(BitConverter.ToUInt32(raw, 4) * 10 / 3.0))
                    Case Else
                        Select Case length
                            Case 1 : Return CShort(raw(0))
                            Case 2 : Return BitConverter.ToInt16(raw, 0)
                            Case 4 : Return BitConverter.ToInt32(raw, 0)
                            Case Else : Return BitConverter.ToInt64(raw, 0)
                        End Select
                End Select
            Case &H6A, &H6C ' DECIMALN, NUMERICN
                Byte1()
                Byte1()
                Dim scale As Integer = Byte1()
                Dim length As Integer = Byte1()
                If length = 0 Then Return DBNull.Value
                Dim sign As Integer = Byte1()
                Dim magnitude As New BigInteger(Bytes(length - 1).Concat({CByte(0)}).ToArray())
                Dim result As Decimal = CDec(magnitude) / CDec(Math.Pow(10, scale))
                Return If(sign = 0, -result, result)
            Case &HE7, &HA7, &HA5, &HAD ' NVARCHAR, VARCHAR, VARBINARY, BINARY
                Dim maxLength As Integer = Word()
                ' The five collation bytes are skipped, so varchar text is always read as Latin-1,
                ' where SQL Server decodes it with the collation's code page.
                If type <> &HA5 AndAlso type <> &HAD Then Bytes(5)
                Dim raw As Byte()
                If maxLength = &HFFFF Then
                    raw = PartiallyLengthPrefixed()
                Else
                    Dim length As Integer = Word()
                    raw = If(length = &HFFFF, Nothing, Bytes(length))
                End If
                If raw Is Nothing Then Return DBNull.Value
                If type = &HE7 Then Return Encoding.Unicode.GetString(raw)
                If type = &HA7 Then Return Encoding.Latin1.GetString(raw)
                Return raw
            Case Else
                ' Types outside these, such as uniqueidentifier, date or datetime2, are refused,
                ' though SQL Server accepts them as parameters.
                Throw New ArgumentException("Unsupported parameter type 0x" & type.ToString("X2"))
        End Select
    End Function

    Private Function PartiallyLengthPrefixed() As Byte()
        Dim total As ULong = BitConverter.ToUInt64(Bytes(8), 0)
        If total = ULong.MaxValue Then Return Nothing
        Dim result As New MemoryStream
        Do
            Dim chunk As Integer = BitConverter.ToInt32(Bytes(4), 0)
            If chunk = 0 Then Exit Do
            result.Write(Bytes(chunk), 0, chunk)
        Loop
        Return result.ToArray()
    End Function

End Class
