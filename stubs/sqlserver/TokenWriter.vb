' The tokens of a TDS reply, and the column types the stand-in sends PostgreSQL's values as.
Imports System.Numerics
Imports Npgsql

Public Class TokenWriter

    Private ReadOnly buffer As New MemoryStream
    Public Shared ReadOnly Collation As Byte() = {&H9, &H4, &HD0, &H0, &H34}

    Public Function ToArray() As Byte()
        Return buffer.ToArray()
    End Function

    Private Sub Write(ByVal ParamArray data As Byte())
        buffer.Write(data, 0, data.Length)
    End Sub

    Private Sub WriteUShort(ByVal value As Integer)
        Write(BitConverter.GetBytes(CUShort(value)))
    End Sub

    Public Shared Function BVarChar(ByVal text As String) As Byte()
        Return {CByte(text.Length)}.Concat(Encoding.Unicode.GetBytes(text)).ToArray()
    End Function

    Public Shared Function BVarByte(ByVal data As Byte()) As Byte()
        Return {CByte(data.Length)}.Concat(data).ToArray()
    End Function

    Public Sub EnvChange(ByVal type As Byte, ByVal newValue As Byte(), ByVal oldValue As Byte())
        Write(&HE3)
        WriteUShort(1 + newValue.Length + oldValue.Length)
        Write(type)
        Write(newValue)
        Write(oldValue)
    End Sub

    Public Sub LoginAck()
        Dim name As Byte() = BVarChar("Microsoft SQL Server")
        Write(&HAD)
        WriteUShort(1 + 4 + name.Length + 4)
        Write(1, &H74, 0, 0, 4)
        Write(name)
        Write(15, 0, 7, 208)
    End Sub

    Public Sub Done(ByVal status As Integer, ByVal command As Integer, ByVal count As Long, ByVal token As Byte)
        Write(token)
        WriteUShort(status)
        WriteUShort(command)
        Write(BitConverter.GetBytes(count))
    End Sub

    Public Sub ReturnStatus(ByVal value As Integer)
        Write(&H79)
        Write(BitConverter.GetBytes(value))
    End Sub

    Public Sub [Error](ByVal message As String)
        Dim server As Byte() = BVarChar("standin")
        Dim text As Byte() = Encoding.Unicode.GetBytes(message)
        Write(&HAA)
        WriteUShort(4 + 1 + 1 + 2 + text.Length + server.Length + 1 + 4)
        Write(BitConverter.GetBytes(50000))
        Write(1, 16)
        WriteUShort(message.Length)
        Write(text)
        Write(server)
        Write(0)
        Write(BitConverter.GetBytes(1))
    End Sub

    Public Sub ColumnMetadata(ByVal columns As List(Of TdsColumn))
        Write(&H81)
        WriteUShort(columns.Count)
        For Each column In columns
            ' Every column is declared nullable, whatever PostgreSQL's column allows, where SQL
            ' Server reports each column's real nullability.
            Write(0, 0, 0, 0)
            WriteUShort(1)
            Write(column.Type)
            Select Case column.Type
                Case &HE7 : WriteUShort(8000) : Write(Collation)
                Case &HA5 : WriteUShort(8000)
                ' Every decimal column is declared with precision 38, unlike SQL Server, which
                ' gives the column's own precision.
                Case &H6A : Write(17, 38, CByte(column.Scale))
                Case Else : Write(CByte(column.Length))
            End Select
            Write(BVarChar(column.Name))
        Next
    End Sub

    Public Sub Row(ByVal columns As List(Of TdsColumn), ByVal values As Object())
        Write(&HD1)
        For i As Integer = 0 To columns.Count - 1
            Dim value As Object = values(i)
            Dim column As TdsColumn = columns(i)
            If value Is Nothing OrElse value Is DBNull.Value Then
                If column.Type = &HE7 OrElse column.Type = &HA5 Then WriteUShort(&HFFFF) Else Write(0)
                Continue For
            End If
            Select Case column.Type
                Case &HE7
                    ' Text longer than 4000 characters is cut to 4000, since every text column is
                    ' declared as nvarchar(4000); SQL Server would send the whole value.
                    Dim text As Byte() = Encoding.Unicode.GetBytes(Left(TdsColumn.AsText(value), 4000))
                    WriteUShort(text.Length)
                    Write(text)
                Case &HA5
                    Dim data As Byte() = CType(value, Byte())
                    WriteUShort(data.Length)
                    Write(data)
                Case &H26
                    Write(CByte(column.Length))
                    Write(If(column.Length = 8, BitConverter.GetBytes(Convert.ToInt64(value)), BitConverter.GetBytes(Convert.ToInt32(value))))
                Case &H68
                    Write(1, If(CBool(value), CByte(1), CByte(0)))
                Case &H6D
                    Write(8)
                    Write(BitConverter.GetBytes(Convert.ToDouble(value)))
                Case &H6F
                    Dim moment As DateTime = CDate(value)
                    Write(8)
                    Write(BitConverter.GetBytes(CInt((moment.Date - New DateTime(1900, 1, 1)).TotalDays)))
                    Write(BitConverter.GetBytes(CUInt(Math.Round(moment.TimeOfDay.TotalMilliseconds * 3 / 10))))
                Case &H6A
                    Dim number As Decimal = Convert.ToDecimal(value)
                    Dim scaled As BigInteger = New BigInteger(Math.Round(Math.Abs(number) * CDec(Math.Pow(10, column.Scale))))
                    Dim magnitude(15) As Byte
                    Dim raw As Byte() = scaled.ToByteArray()
                    Array.Copy(raw, magnitude, Math.Min(raw.Length, 16))
                    Write(17, If(number < 0, CByte(0), CByte(1)))
                    Write(magnitude)
            End Select
        Next
    End Sub

End Class

''' <summary>A result column: its TDS type chosen from the CLR type PostgreSQL's value comes as.</summary>
Public Class TdsColumn
    Public Name As String
    Public Type As Byte
    Public Length As Integer
    Public Scale As Integer = -1

    Public Shared Function Describe(ByVal reader As NpgsqlDataReader, ByVal spellings As Dictionary(Of String, String)) As List(Of TdsColumn)
        Dim schema = reader.GetColumnSchema()
        Dim result As New List(Of TdsColumn)
        For i As Integer = 0 To reader.FieldCount - 1
            Dim column As New TdsColumn With {.Name = TSql.ColumnName(reader.GetName(i), spellings)}
            Dim clr As Type = reader.GetFieldType(i)
            If clr Is GetType(Integer) OrElse clr Is GetType(Short) OrElse clr Is GetType(Byte) Then
                column.Type = &H26 : column.Length = 4
            ElseIf clr Is GetType(Long) Then
                column.Type = &H26 : column.Length = 8
            ElseIf clr Is GetType(Decimal) Then
                column.Type = &H6A
                If schema(i).NumericScale.HasValue AndAlso schema(i).NumericPrecision.HasValue AndAlso schema(i).NumericPrecision.Value > 0 Then column.Scale = schema(i).NumericScale.Value
            ElseIf clr Is GetType(DateTime) Then
                column.Type = &H6F : column.Length = 8
            ElseIf clr Is GetType(Boolean) Then
                column.Type = &H68 : column.Length = 1
            ElseIf clr Is GetType(Double) OrElse clr Is GetType(Single) Then
                column.Type = &H6D : column.Length = 8
            ElseIf clr Is GetType(Byte()) Then
                column.Type = &HA5
            Else
                column.Type = &HE7
            End If
            result.Add(column)
        Next
        Return result
    End Function

    ''' <summary>A numeric column without a declared scale takes the largest scale of its values.</summary>
    Public Shared Sub FitScales(ByVal columns As List(Of TdsColumn), ByVal rows As List(Of Object()))
        For i As Integer = 0 To columns.Count - 1
            If columns(i).Type <> &H6A OrElse columns(i).Scale >= 0 Then Continue For
            columns(i).Scale = rows.Select(Function(r) If(TypeOf r(i) Is Decimal, (Decimal.GetBits(CDec(r(i)))(3) >> 16) And &HFF, 0)).DefaultIfEmpty(0).Max()
        Next
    End Sub

    Public Shared Function AsText(ByVal value As Object) As String
        If TypeOf value Is String Then Return CStr(value)
        Return Convert.ToString(value, Globalization.CultureInfo.InvariantCulture)
    End Function
End Class
