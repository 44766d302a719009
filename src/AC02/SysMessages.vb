Imports System.Data.SqlClient
Imports AC02SlsInv

Namespace Global.AC02

    ''' <summary>Reads the SYS_Message texts that ShowMessageBox shows.</summary>
    Public Class SysMessages

        Private Function GetMessageRow(ByVal code As String) As DataRow
            Dim table As DataTable = DAL.GetDataTable("SELECT MessageCode, Description, MessageType FROM SYS_Message WHERE MessageCode2 = @code", New SqlParameter("@code", code))
            If table Is Nothing OrElse table.Rows.Count = 0 Then Return Nothing
            Return table.Rows(0)
        End Function

        ''' <summary>
        ''' The text ShowMessageBox shows for the code: XX is filled with parm1 outside the last two
        ''' characters and YY with parm2 inside them. Nothing when the code has no row.
        ''' </summary>
        Public Function fGetSysMessage(ByVal parm1 As String, ByVal parm2 As String, ByVal code As String) As String
            Dim row As DataRow = GetMessageRow(code)
            If row Is Nothing Then Return Nothing
            Dim description As String = row("Description").ToString
            Dim filled As String = description.Replace("XX", parm1)
            Return (row("MessageCode").ToString & " - " & filled.Substring(0, Math.Max(0, filled.TrimEnd.Length - 2)) &
                Right(description, 2).Replace("YY", parm2)).Trim
        End Function

        Public Function fGetmessageType(ByVal code As String) As String
            Dim row As DataRow = GetMessageRow(code)
            If row Is Nothing Then Return Nothing
            Return row("MessageType").ToString.Trim
        End Function

    End Class

End Namespace
