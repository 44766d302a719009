Imports System.Data.SqlClient
Imports AC02SlsInv

Namespace Global.AC02

    ''' <summary>
    ''' The master lists the combos bind. Code combos show "Code - Name", the form that
    ''' validateComboBox writes back and getCode cuts.
    ''' </summary>
    Public Class MasterInterfaceLib

        ''' <summary>
        ''' Characters 5-6, a slash, then characters 1-4 turn a yyyyMM value into MM/yyyy. DESC puts
        ''' the highest period first.
        ''' </summary>
        Public Function GetMstPeriod(ByVal programID As String) As DataTable
            Return DAL.GetDataTable("SELECT Period AS DisplayValue, SUBSTRING(Period, 5, 2) + '/' + SUBSTRING(Period, 1, 4) AS DisplayText FROM SYS_Period WHERE ProgramID = @program ORDER BY Period DESC",
                New SqlParameter("@program", programID))
        End Function

        Public Function GetMstCustomer() As DataTable
            ' Only Status 'Y' customers are listed. The display column reuses the name
            ' CustomerName but holds "Code - Name", the text that validateComboBox checks against.
            Return DAL.GetDataTable("SELECT CustomerCode, CustomerCode + ' - ' + CustomerName AS CustomerName FROM MST_Customer WHERE Status = 'Y' ORDER BY CustomerCode")
        End Function

        Public Function GetMstCustomerName() As DataTable
            ' DISTINCT is used because several codes can share one name. frmEntry then calls
            ' GetMstCustomerByName to list the codes behind the chosen name, and selects the
            ' customer directly when there is exactly one.
            Return DAL.GetDataTable("SELECT DISTINCT CustomerName FROM MST_Customer WHERE Status = 'Y' ORDER BY CustomerName")
        End Function

        Public Function GetMstCustomerByName(ByVal name As String) As DataTable
            Return DAL.GetDataTable("SELECT CustomerCode, CustomerCode + ' - ' + CustomerName AS CustomerName FROM MST_Customer WHERE Status = 'Y' AND CustomerName = @name ORDER BY CustomerCode",
                New SqlParameter("@name", name))
        End Function

        Public Function GetMstCurrency() As DataTable
            Return DAL.GetDataTable("SELECT CurrencyCode, CurrencyCode + ' - ' + CurrencyName AS CurrencyName FROM MST_Currency WHERE Status = 'Y' ORDER BY CurrencyCode")
        End Function

        Public Function GetMststatusDoc() As DataTable
            ' The table is built in memory with no query: Y first, then N, with display texts from
            ' MStatusActive and MStatusInActive.
            Dim table As New DataTable
            table.Columns.Add("DisplayValue")
            table.Columns.Add("DisplayText")
            table.Rows.Add("Y", MStatusActive)
            table.Rows.Add("N", MStatusInActive)
            Return table
        End Function

        Public Function GetMstHandlingClass() As DataTable
            Return DAL.GetDataTable("SELECT HandlingClassCode, HandlingClassCode + ' - ' + HandlingClassName AS HandlingClassName FROM MST_Handling_Class WHERE Status = 'Y' ORDER BY HandlingClassCode")
        End Function

        Public Function GetMstLocation() As DataTable
            Return DAL.GetDataTable("SELECT LocationCode, LocationCode + ' - ' + LocationName AS LocationName FROM MST_Location WHERE Status = 'Y' ORDER BY LocationCode")
        End Function

        Public Function GetMstPlant(ByVal locationCode As String) As DataTable
            ' Plants are limited to the given location, so an unknown or blank code gives an empty
            ' table.
            Return DAL.GetDataTable("SELECT PlantCode, PlantCode + ' - ' + PlantName AS PlantName FROM MST_Plant WHERE Status = 'Y' AND LocationCode = @location ORDER BY PlantCode",
                New SqlParameter("@location", locationCode))
        End Function

        ''' <summary>True when this user already has an access log row for the program.</summary>
        Public Function checkExistSysLogUSerDetail(ByVal userID As String, ByVal programID As String) As Boolean
            Dim table As DataTable = DAL.GetDataTable("SELECT UserID FROM SYS_LogUser_Detail WHERE UserID = @user AND ProgramID = @program",
                New SqlParameter("@user", userID), New SqlParameter("@program", programID))
            ' A failed query, where GetDataTable returned Nothing, also reads as False, so a
            ' caller choosing between insert and update would insert.
            Return table IsNot Nothing AndAlso table.Rows.Count > 0
        End Function

        Public Sub insertLogUserDetail(ByVal userID As String, ByVal programID As String)
            ' Used when checkExistSysLogUSerDetail finds no row. The new row starts with a NULL
            ' exit time. runExecuteQuery lets a database error reach the caller, unlike the
            ' readers here.
            DAL.runExecuteQuery("INSERT INTO SYS_LogUser_Detail (UserID, ProgramID, LoginTimestamp, ExitTimestamp) VALUES (@user, @program, GETDATE(), NULL)",
                New SqlParameter("@user", userID), New SqlParameter("@program", programID))
        End Sub

        ''' <summary>Starts a new session on the row: a new login time and no exit time yet.</summary>
        Public Sub updateLogUserDetail(ByVal userID As String, ByVal programID As String)
            ' Matches on UserID and ProgramID together, so every row for that pair is reset.
            DAL.runExecuteQuery("UPDATE SYS_LogUser_Detail SET LoginTimestamp = GETDATE(), ExitTimestamp = NULL WHERE UserID = @user AND ProgramID = @program",
                New SqlParameter("@user", userID), New SqlParameter("@program", programID))
        End Sub

    End Class

End Namespace
