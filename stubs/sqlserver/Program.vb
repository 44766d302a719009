' SQL Server stand-in: no SQL Server can be had on these machines, so this small program speaks
' SQL Server's wire protocol (TDS 7.4, as System.Data.SqlClient speaks it) on 127.0.0.1 and hands
' every statement to PostgreSQL, rewriting the T-SQL forms that PostgreSQL lacks (TSql.vb). Every
' result comes from PostgreSQL. Sign-in is not rebuilt: any user and password are let in.
'
'   SqlServerStandIn --pg "<Npgsql connection string>" [--port N] [--load file.sql ...]
'
' The port also comes from SQLSERVER_STANDIN_PORT (default 14330). Each --load file is a T-SQL
' script of batches separated by GO lines, run through the same rewriting before it listens.
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports System.Text.RegularExpressions
Imports Npgsql

Module Program

    Public PostgresConnectionString As String

    Function Main(ByVal args As String()) As Integer
        Dim port As Integer = CInt(If(Environment.GetEnvironmentVariable("SQLSERVER_STANDIN_PORT"), "14330"))
        Dim loads As New List(Of String)
        For i As Integer = 0 To args.Length - 2
            Select Case args(i)
                Case "--pg" : PostgresConnectionString = args(i + 1)
                Case "--port" : port = CInt(args(i + 1))
                Case "--load" : loads.Add(args(i + 1))
            End Select
        Next
        If PostgresConnectionString Is Nothing Then
            Console.Error.WriteLine("usage: SqlServerStandIn --pg <connection string> [--port N] [--load file.sql ...]")
            Return 2
        End If

        Using connection As New NpgsqlConnection(PostgresConnectionString)
            connection.Open()
            Run(connection, File.ReadAllText(Path.Combine(AppContext.BaseDirectory, "setup.sql")))
            For Each script As String In loads
                Dim source As String = File.ReadAllText(script)
                TSql.LearnNames(source)
                For Each batch As String In Regex.Split(source, "^\s*GO\s*$", RegexOptions.Multiline Or RegexOptions.IgnoreCase)
                    If batch.Trim <> "" Then Run(connection, TSql.Rewrite(batch))
                Next
            Next
        End Using

        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Console.WriteLine("listening on 127.0.0.1," & port)
        Do
            Dim client As TcpClient = listener.AcceptTcpClient()
            Dim session As New TdsSession(client)
            Dim thread As New Thread(AddressOf session.Run) With {.IsBackground = True}
            thread.Start()
        Loop
    End Function

    Private Sub Run(ByVal connection As NpgsqlConnection, ByVal sql As String)
        Using command As New NpgsqlCommand(sql, connection)
            command.ExecuteNonQuery()
        End Using
    End Sub

End Module
