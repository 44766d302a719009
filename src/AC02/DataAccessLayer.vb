Imports System.Data.SqlClient

Namespace Global.AC02.DBLibrary

    ''' <summary>
    ''' The one way the program reaches SQL Server. Every call opens its own connection from the
    ''' connection string that Sub Main sets.
    ''' </summary>
    Public Class DataAccessLayer

        Private connectionString As String
        Private serverName As String

        ''' <summary>True when the last executeMultiQuery committed.</summary>
        Public transacResult As Boolean

        Public Sub SetConnectionString(ByVal value As String)
            connectionString = value
        End Sub

        Public Sub SetServerName(ByVal value As String)
            serverName = value
        End Sub

        Private Function NewCommand(ByVal sql As String, ByVal parameters() As SqlParameter) As SqlCommand
            Dim command As New SqlCommand(sql, New SqlConnection(connectionString))
            If parameters IsNot Nothing Then command.Parameters.AddRange(parameters)
            Return command
        End Function

        ''' <summary>
        ''' A filled table, or Nothing after the error has been shown. Values go in as parameters.
        ''' </summary>
        Public Function GetDataTable(ByVal sql As String, ByVal ParamArray parameters() As SqlParameter) As DataTable
            Dim table As New DataTable
            Try
                Using command As SqlCommand = NewCommand(sql, parameters), adapter As New SqlDataAdapter(command)
                    adapter.Fill(table)
                    command.Connection.Dispose()
                End Using
                Return table
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return Nothing
            End Try
        End Function

        ''' <summary>An open reader; closing it closes its connection.</summary>
        Public Function getDataReader(ByVal sql As String) As SqlDataReader
            Dim command As SqlCommand = NewCommand(sql, Nothing)
            command.Connection.Open()
            Return command.ExecuteReader(CommandBehavior.CloseConnection)
        End Function

        ''' <summary>Runs one statement; a failure reaches the caller.</summary>
        Public Function runExecuteQuery(ByVal sql As String, ByVal ParamArray parameters() As SqlParameter) As Integer
            Using command As SqlCommand = NewCommand(sql, parameters), connection As SqlConnection = command.Connection
                connection.Open()
                Return command.ExecuteNonQuery()
            End Using
        End Function

        ''' <summary>
        ''' Runs every statement in one transaction: all are committed, or on the first error all are
        ''' rolled back and the error is shown.
        ''' </summary>
        Public Sub executeMultiQuery(ByVal statements As List(Of String))
            transacResult = False
            Using connection As New SqlConnection(connectionString)
                connection.Open()
                Dim transaction As SqlTransaction = connection.BeginTransaction()
                Try
                    For Each sql As String In statements
                        Using command As New SqlCommand(sql, connection, transaction)
                            command.ExecuteNonQuery()
                        End Using
                    Next
                    transaction.Commit()
                    transacResult = True
                Catch ex As Exception
                    transaction.Rollback()
                    MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End Using
        End Sub

    End Class

End Namespace
