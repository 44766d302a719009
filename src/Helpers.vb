' Holds program-wide state and the helpers that forms call. Main reads eleven positional
' command-line arguments into module fields (server, database, credentials, login and permission
' flags), builds the SQL connection string, passes it and the server instance to DAL, then runs
' frmSearch. The form helpers look for controls by exact name (pnlBtn, pnlEntry, gbParam and so
' on) and set their Enabled, ReadOnly and colour from a state string and the "Y"/"N" permission
' flags. The validators check typed text against MST_ master tables, or against the date and
' number rules, and report failures through ShowMessageBox, which reads its text from SYS_Message.
' Many helpers leave their result in shared fields (strSelect, SharedTable, strVal, flgVal,
' CheckBoxChecked), so each of those holds only what the most recent call put there.
Imports System.Data.SqlClient
Imports System.Data.Sql
Imports System.Data.OleDb
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine

''' <summary>
''' Members of a Module are shared and reachable by bare name from every form in the project, so
''' each field below is one program-wide instance rather than one per form.
''' </summary>
Module Helpers

    ''' <summary>
    ''' Main gives DAL its connection string and server name before any form opens, and every query
    ''' in this module goes through it.
    ''' </summary>
    Public DAL As New AC02.DBLibrary.DataAccessLayer
    ''' <summary>
    ''' fSecureDate, fFreeze and ShowMessageBox each reassign this field, so read it right after the
    ''' call that filled it, before any message box or validation runs.
    ''' </summary>
    Public SharedTable As New DataTable
    Public SecondaryTable As New DataTable
    Public SysMsg As New AC02.SysMessages
    Public MasterLibrary As New AC02.MasterInterfaceLib
    Public SalesInvoice As New AC02.AC02SlsInv
    Public SharedDataSet As New DataSet

    Public ConnectionString As String
    ''' <summary>
    ''' strSelect is reassigned by fSecureDate, the combo validators, fFreeze and ShowMessageBox, so
    ''' after a failed validation it holds the message lookup, not the validation query.
    ''' </summary>
    Public strInsert, strUpdate, strDelete, strSelect As String
    Public timeStamp, DONumber, InvoiceNumber, FakturNumber As String
    ''' <summary>
    ''' The characters a numeric field would accept: digits, '.', Backspace, Enter, Tab and the
    ''' current culture's decimal separator. In a culture that uses ',' as the separator, both '.'
    ''' and ',' are in the set.
    ''' </summary>
    Public numDecimal As String = "0123456789." & ControlChars.Back & ControlChars.Cr & ControlChars.Tab & System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
    Public strCollections As New List(Of String)
    Public strTimeStamp, strServerName, strDatabaseName As String
    ''' <summary>
    ''' strVal is the shared result slot of chkString and getValCheckBox, so it is overwritten on
    ''' each call to either.
    ''' </summary>
    Public strUserDb, strPassDb, strUserLogin, strAdminStatus, strVal, strCCNo, strtArrNum As String

    Public DataAdapter As New SqlClient.SqlDataAdapter
    Public Connection As New SqlClient.SqlConnection
    Public cmd As New SqlClient.SqlCommand
    Public Reader As SqlClient.SqlDataReader
    Public xlsOleCmd As OleDbCommand
    Public xlsOleAdt As OleDbDataAdapter
    Public xlsDs As DataSet
    Public xlsDt As DataTable

    Public transacResult As Boolean
    Public transaction As SqlClient.SqlTransaction
    ''' <summary>
    ''' btnFlag treats only the exact text "Y" as granted; any other value, including Nothing,
    ''' counts as not granted.
    ''' </summary>
    Public cmbKeyPress, validateForm, flagRead, flagAdd, flagEdit, flagDelete, flagSuperUser As String
    ''' <summary>
    ''' btnState and fieldState compare against the literals "new", "search" and "edit", which these
    ''' three fields match, so either form of a state can be passed.
    ''' </summary>
    Public stateNew As String = "new"
    Public stateSearch As String = "search"
    Public stateEdit As String = "edit"
    ''' <summary>
    ''' CheckBoxChecked is written by chkCheckBox and holds its last result.
    ''' </summary>
    Public stateCon, stateDgvEntry, btnAddClick, CheckBoxChecked, rbStatus As Boolean
    Public flagValidate As Boolean
    ''' <summary>
    ''' flgVal holds the last result of validateMandatory or validateDecimal.
    ''' </summary>
    Public flgVal As Boolean
    Public MStatusActive As String = "Active"
    Public MStatusInActive As String = "Inactive"
    Public mWarning As String = "Warning"
    Public mArgumentNotFound As String = "Argument not found !."
    Public excelPath As String
    Public excelConstring, workSheetName As String
    ''' <summary>
    ''' Read from the culture once, when the module's fields are first initialised, so a culture
    ''' change made later in the run does not reach this field.
    ''' </summary>
    Public decimalSeparator As String = System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator()
    Public mError As String = "Error"
    Public AlreadyReceipt, SelectedCCNo As Boolean
    ''' <summary>
    ''' btnFlag reads stateList and validateDateFormat reads stateEntry, so forms must set them
    ''' before calling those helpers.
    ''' </summary>
    Public includeVAT, conStr, status, stateEntry, stateList, spath, fileName, strExtension, tempName As String
    ''' <summary>
    ''' FormattingNoDecimalValue fills DefaultCurrency on its first call and reuses it after that.
    ''' </summary>
    Public DefaultCurrency, currencySelected As String

    ''' <summary>
    ''' A composite format string: {0} takes the workbook path and {1} the HDR value, where YES
    ''' treats the first sheet row as column headers and NO treats it as data.
    ''' </summary>
    Public Excel07ConString As String = "Provider= Microsoft.ACE.OLEDB.12.0;Data Source={0};Extended Properties='Excel 8.0;HDR={1}'"

    ''' <summary>
    ''' The arguments are positional: server, database, database user, database password, login
    ''' user, admin status, then the read, add, edit, delete and super-user flags. With no arguments
    ''' only a warning is shown and the program ends. With one to ten arguments, indexing past the
    ''' end throws IndexOutOfRangeException before any form opens.
    ''' </summary>
    Sub Main(ParamArray args As String())
        Dim serverInstance As String

        Application.EnableVisualStyles()

        If args.Length = 0 Then
            MessageBox.Show(mArgumentNotFound, mWarning, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            strServerName = args(0)
            strDatabaseName = args(1)
            strUserDb = args(2)
            strPassDb = args(3)
            strUserLogin = args(4)
            strAdminStatus = args(5)
            flagRead = args(6)
            flagAdd = args(7)
            flagEdit = args(8)
            flagDelete = args(9)
            flagSuperUser = args(10)

            ' The connection string is built from the fields just read, so it must come after the
            ' argument assignments and before DAL is used.
            ConnectionString = fTextConnectionString()
            DAL.SetConnectionString(ConnectionString)

            ' A server given as "host,port" is cut at the first comma, so "db01,1433" hands "db01"
            ' to SetServerName. The full text, port included, stays in the connection string.
            Dim strCol() As String = Split(strServerName, ",")
            serverInstance = strCol(0)

            DAL.SetServerName(serverInstance)

            ' frmSearch is the form's default instance. Application.Run blocks until it closes,
            ' and then Main returns and the program ends.
            Application.Run(frmSearch)

        End If
    End Sub

    Private Function fTextConnectionString() As String
        ' Uses SQL Server authentication with the user and password from the command line. The
        ' text is also kept in the shared conStr field.
        conStr = " Server= " & strServerName & "; initial Catalog = " & strDatabaseName & ";  User ID= " & strUserDb & ";  Password= " & strPassDb & " "

        Return conStr
    End Function

    Private Function SqlText(ByVal value As String) As String
        ' Doubles each single quote so the text can sit inside a '...' T-SQL literal, so it's
        ' becomes it''s. A Nothing argument becomes an empty string instead of failing.
        Return If(value, "").Replace("'", "''")
    End Function

    ''' <summary>
    ''' Clears only the top-level Panels or GroupBoxes named pnlEntry, gbParam, gbDetail, pnlCreated
    ''' or pnlModified. Inside them it reaches direct children and one level into nested GroupBoxes;
    ''' controls in nested Panels or deeper are left as they are. The untyped loop variables are
    ''' Object, so the property calls are late-bound.
    ''' </summary>
    Sub clearFields(ByRef frm As Form)
        For Each controls As Control In frm.Controls
            If TypeOf controls Is Panel Or TypeOf controls Is GroupBox Then
                If controls.Name = "pnlEntry" Or controls.Name = "gbParam" Or controls.Name = "gbDetail" Or _
                  controls.Name = "pnlCreated" Or controls.Name = "pnlModified" Then
                    For Each cntrl In controls.Controls
                        If TypeOf cntrl Is GroupBox Then
                            For Each ctrl In cntrl.Controls
                                If TypeOf ctrl Is ComboBox Then
                                    ' In a nested GroupBox a ComboBox only has its SelectedValue
                                    ' reset, while a ComboBox placed directly in the panel also
                                    ' has its Text cleared.
                                    ctrl.SelectedValue = ""
                                ElseIf TypeOf ctrl Is TextBox Then
                                    ctrl.Text = ""
                                ElseIf TypeOf ctrl Is DataGridView Then
                                    ctrl.Rows.Clear()
                                End If
                            Next
                        End If
                        ' A nested GroupBox is none of these types, so after its inner loop
                        ' nothing more is done to the group itself.
                        If TypeOf cntrl Is TextBox Or TypeOf cntrl Is MaskedTextBox Then
                            cntrl.clear()
                        ElseIf TypeOf cntrl Is ComboBox Then
                            cntrl.SelectedValue = ""
                            cntrl.Text = ""
                        ElseIf TypeOf cntrl Is DataGridView Then
                            cntrl.Rows.Clear()
                        End If
                    Next

                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Applies the permission flags to the buttons and labels directly inside pnlBtn. Search needs
    ''' read or super-user; New needs add or super-user; Cancel needs add, edit or super-user. Edit
    ''' needs the edit flag, or super-user while stateList is "search"; Delete needs delete or
    ''' super-user, and in both cases stateList must be "search". A disabled control's text is also
    ''' turned gray.
    ''' </summary>
    Sub btnFlag(ByRef frm As Form)
        For Each controls As Control In frm.Controls
            If TypeOf controls Is Panel Then
                If controls.Name = "pnlBtn" Then
                    For Each cntrl In controls.Controls
                        If TypeOf cntrl Is Button Or TypeOf cntrl Is Label Then
                            If cntrl.Name = "btnSearch" Or cntrl.Name = "lblSearch" Then
                                If flagRead = "Y" Or flagSuperUser = "Y" Then
                                    cntrl.Enabled = True
                                    cntrl.ForeColor = Color.Black
                                Else
                                    cntrl.Enabled = False
                                    cntrl.ForeColor = Color.Gray
                                End If
                            ElseIf cntrl.Name = "btnNew" Or cntrl.Name = "lblNew" Then
                                If flagAdd = "Y" Then
                                    cntrl.Enabled = True
                                    cntrl.ForeColor = Color.Black
                                ElseIf flagSuperUser = "Y" Then
                                    cntrl.Enabled = True
                                    cntrl.ForeColor = Color.Black
                                Else
                                    cntrl.Enabled = False
                                    cntrl.ForeColor = Color.Gray
                                End If
                            ElseIf cntrl.Name = "btnEdit" Or cntrl.Name = "lblEdit" Then
                                If flagEdit = "Y" Then
                                    cntrl.Enabled = True
                                    cntrl.ForeColor = Color.Black
                                ElseIf flagSuperUser = "Y" And stateList = "search" Then
                                    cntrl.Enabled = True
                                    cntrl.ForeColor = Color.Black
                                Else
                                    cntrl.Enabled = False
                                    cntrl.ForeColor = Color.Gray
                                End If
                            ElseIf cntrl.Name = "btnCancel" Or cntrl.Name = "lblCancel" Then
                                If flagAdd = "Y" Or flagEdit = "Y" Or flagSuperUser = "Y" Then
                                    cntrl.Enabled = True
                                    cntrl.ForeColor = Color.Black
                                Else
                                    cntrl.Enabled = False
                                    cntrl.ForeColor = Color.Gray
                                End If
                            ElseIf cntrl.Name = "btnDelete" Or cntrl.Name = "lblDelete" Then
                                ' Delete is tied to stateList "search" even for a holder of the
                                ' delete flag. For example, flagDelete "Y" with stateList "new"
                                ' leaves Delete gray.
                                If flagDelete = "Y" And stateList = "search" Then
                                    cntrl.Enabled = True
                                    cntrl.ForeColor = Color.Black
                                ElseIf flagSuperUser = "Y" And stateList = "search" Then
                                    cntrl.Enabled = True
                                    cntrl.ForeColor = Color.Black
                                Else
                                    cntrl.Enabled = False
                                    cntrl.ForeColor = Color.Gray
                                End If
                            Else
                                ' Every other button or label in pnlBtn, such as Save or Preview,
                                ' is enabled here without any flag check, so only a later btnState
                                ' call grays them.
                                cntrl.Enabled = True
                                cntrl.ForeColor = Color.Black
                            End If
                        End If
                    Next
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Changes only the buttons and labels named for the given state and leaves the rest as they
    ''' were, so the result depends on earlier calls; an unknown state changes nothing. No
    ''' permission flag is read here, so after "cancel" Delete is enabled whatever flagDelete holds,
    ''' until btnFlag runs again.
    ''' </summary>
    Sub btnState(ByRef frm As Form, ByRef state As String)
        For Each controls As Control In frm.Controls
            If TypeOf controls Is Panel Then
                If controls.Name = "pnlBtn" Then
                    For Each cntrl In controls.Controls
                        If TypeOf cntrl Is Button Or TypeOf cntrl Is Label Then
                            ' While a record is being created, only Save and Cancel stay usable.
                            If state = "new" Then
                                If cntrl.Name = "btnEdit" Or cntrl.Name = "btnNew" Or cntrl.Name = "btnDelete" Or _
                                    cntrl.Name = "lblEdit" Or cntrl.Name = "lblNew" Or cntrl.Name = "lblDelete" Or _
                                    cntrl.Name = "btnPreview" Or cntrl.Name = "lblPreview" Then
                                    cntrl.Enabled = False
                                    cntrl.ForeColor = Color.Gray
                                ElseIf cntrl.Name = "btnSave" Or cntrl.Name = "btnCancel" Or cntrl.Name = "lblSave" Or _
                                    cntrl.Name = "lblCancel" Then
                                    cntrl.Enabled = True
                                    cntrl.ForeColor = Color.Black
                                End If
                            ElseIf state = "cancel" Then
                                If cntrl.Name = "btnCancel" Or cntrl.Name = "btnSave" Or cntrl.Name = "lblCancel" Or _
                                    cntrl.Name = "lblSave" Then
                                    cntrl.Enabled = False
                                    cntrl.ForeColor = Color.Gray
                                ElseIf cntrl.Name = "btnDelete" Or cntrl.Name = "lblDelete" Or cntrl.Name = "btnPreview" Or _
                                    cntrl.Name = "lblPreview" Then
                                    cntrl.Enabled = True
                                    cntrl.ForeColor = Color.Black
                                End If
                            ElseIf state = "save" Then
                                If cntrl.Name = "btnCancel" Or cntrl.Name = "btnSave" Or cntrl.Name = "lblCancel" Or _
                                    cntrl.Name = "lblSave" Then
                                    cntrl.Enabled = False
                                    cntrl.ForeColor = Color.Gray
                                End If
                            ElseIf state = "edit" Then
                                If cntrl.Name = "btnNew" Or cntrl.Name = "btnEdit" Or cntrl.Name = "btnDelete" Or _
                                    cntrl.Name = "lblEdit" Or cntrl.Name = "lblDelete" Or cntrl.Name = "lblNew" Or _
                                    cntrl.Name = "btnPreview" Or cntrl.Name = "lblPreview" Then
                                    cntrl.Enabled = False
                                    cntrl.ForeColor = Color.Gray
                                ElseIf cntrl.Name = "btnCancel" Or cntrl.Name = "btnSave" Or cntrl.Name = "lblCancel" Or _
                                    cntrl.Name = "lblSave" Then
                                    cntrl.Enabled = True
                                    cntrl.ForeColor = Color.Black
                                End If
                            ElseIf state = "delete" Then
                                If cntrl.Name = "btnCancel" Or cntrl.Name = "btnSave" Or cntrl.Name = "btnDelete" Or _
                                    cntrl.Name = "btnEdit" Or cntrl.Name = "lblCancel" Or cntrl.Name = "lblSave" Or _
                                  cntrl.Name = "lblDelete" Or cntrl.Name = "lblEdit" Then
                                    cntrl.Enabled = False
                                    cntrl.ForeColor = Color.Gray
                                End If
                            ElseIf state = "search" Then
                                If cntrl.Name = "btnCancel" Or cntrl.Name = "btnSave" Or cntrl.Name = "lblCancel" Or _
                                    cntrl.Name = "lblSave" Then
                                    cntrl.Enabled = False
                                    cntrl.ForeColor = Color.Gray
                                End If
                            End If
                        End If
                    Next
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Sets pnlEntry's direct children, and the inside of its nested GroupBoxes, for the given
    ''' state. "new" unlocks entry, "edit" unlocks it with a few more locks, and "save", "cancel",
    ''' "search" and "delete" lock it. pnlIncStatus is enabled only in "new", and any other
    ''' top-level Panel, pnlBtn included, is always enabled. With an unknown state pnlEntry is left
    ''' untouched.
    ''' </summary>
    Sub fieldState(ByRef frm As Form, ByRef state As String)
        For Each controls As Control In frm.Controls
            If TypeOf controls Is Panel Then
                If controls.Name = "pnlEntry" Then
                    For Each cntrl In controls.Controls
                        If state = "new" Then
                            If TypeOf cntrl Is TextBox Or TypeOf cntrl Is MaskedTextBox Then
                                ' These six total fields stay read-only even for a new record, so
                                ' their values can be set only from code.
                                If cntrl.Name = "txtTotalCase" Or cntrl.Name = "txtTotalQty" Or cntrl.Name = "txtTotalWeight" Or _
                                    cntrl.Name = "txtTotalAmount" Or cntrl.Name = "txtVAT" Or cntrl.Name = "txtGrandTotal" Then
                                    cntrl.readonly = True
                                Else
                                    cntrl.readonly = False
                                End If
                            ElseIf TypeOf cntrl Is ComboBox Or TypeOf cntrl Is DateTimePicker Then
                                cntrl.enabled = True
                            ElseIf TypeOf cntrl Is Panel Or TypeOf cntrl Is Button Then
                                cntrl.enabled = True
                            ElseIf TypeOf cntrl Is GroupBox Then
                                cntrl.enabled = True
                                For Each ctrl In cntrl.Controls
                                    If TypeOf ctrl Is Button Then
                                        ctrl.enabled = True
                                    ElseIf TypeOf ctrl Is Label Then
                                        ctrl.ForeColor = Color.Black
                                    ElseIf TypeOf ctrl Is TextBox Then
                                        ctrl.readonly = False
                                    End If
                                Next
                            End If
                        ElseIf state = "edit" Then
                            If TypeOf cntrl Is TextBox Or TypeOf cntrl Is MaskedTextBox Then
                                ' Besides the totals, txtInvoiceNo is locked in edit mode, so an
                                ' existing record's invoice number cannot be retyped.
                                If cntrl.Name = "txtTotalCase" Or cntrl.Name = "txtTotalQty" Or cntrl.Name = "txtTotalWeight" Or _
                               cntrl.Name = "txtTotalAmount" Or cntrl.Name = "txtVAT" Or cntrl.Name = "txtGrandTotal" Or cntrl.Name = "txtInvoiceNo" Then
                                    cntrl.readonly = True
                                Else
                                    cntrl.readonly = False
                                End If
                            ElseIf TypeOf cntrl Is ComboBox Or TypeOf cntrl Is DateTimePicker Or TypeOf cntrl Is CheckBox Then
                                ' CbPostPeriod stays disabled while editing, although it is
                                ' enabled in "new".
                                If cntrl.Name = "CbPostPeriod" Then
                                    cntrl.enabled = False
                                Else
                                    cntrl.enabled = True
                                End If
                            ElseIf TypeOf cntrl Is Panel Then
                                cntrl.enabled = False
                            ElseIf TypeOf cntrl Is GroupBox Then
                                cntrl.enabled = True
                                For Each ctrl In cntrl.Controls
                                    If TypeOf ctrl Is Button Then
                                        ctrl.enabled = True
                                    ElseIf TypeOf ctrl Is Label Then
                                        ctrl.ForeColor = Color.Black
                                    ElseIf TypeOf ctrl Is TextBox Then
                                        ctrl.readonly = False
                                    End If
                                Next
                            End If
                        ElseIf state = "save" Or state = "cancel" Or state = "search" Or state = "delete" Then
                            If TypeOf cntrl Is TextBox Or TypeOf cntrl Is MaskedTextBox Then
                                cntrl.readonly = True
                            ElseIf TypeOf cntrl Is ComboBox Or TypeOf cntrl Is DateTimePicker Or TypeOf cntrl Is CheckBox Or TypeOf cntrl Is Button Then
                                cntrl.enabled = False
                            ElseIf TypeOf cntrl Is Panel Then
                                cntrl.enabled = False
                            ElseIf TypeOf cntrl Is GroupBox Then
                                ' The group stays enabled while its buttons are disabled and its
                                ' text boxes read-only, so its contents can still be read and
                                ' scrolled.
                                cntrl.enabled = True
                                For Each ctrl In cntrl.Controls
                                    If TypeOf ctrl Is Button Then
                                        ctrl.enabled = False
                                    ElseIf TypeOf ctrl Is TextBox Then
                                        ctrl.readonly = True
                                    End If
                                Next
                            End If
                        End If
                    Next
                ElseIf controls.Name = "pnlIncStatus" Then
                    ' The pnlIncStatus panel is usable only while a record is being created.
                    If state = "new" Then
                        controls.Enabled = True
                    Else
                        controls.Enabled = False
                    End If
                Else
                    ' Every other top-level Panel, including pnlBtn, is enabled whatever the
                    ' state, and so are the TextBoxes directly inside it.
                    controls.Enabled = True
                    For Each ctrl In controls.Controls
                        If TypeOf ctrl Is TextBox Then
                            ctrl.enabled = True
                        End If
                    Next
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Only the exact text "Active" maps to "Y". Under the default binary compare, "active", "" and
    ''' Nothing all give "N".
    ''' </summary>
    Function getStatus(ByVal st As String) As String
        If st = "Active" Then
            Return "Y"
        Else
            Return "N"
        End If
    End Function

    ''' <summary>
    ''' Inverse of getStatus: only "Y" gives "Active"; every other value, including Nothing, gives
    ''' "Inactive".
    ''' </summary>
    Function getCmbStatus(ByVal st As String) As String
        If st = "Y" Then
            Return "Active"
        Else
            Return "Inactive"
        End If
    End Function

    ''' <summary>
    ''' Asks the database scalar function dbo.fsecuredate about a program ID and date text. "Y"
    ''' gives True and "N" gives False. Any other result, or no row, reaches End Function without a
    ''' Return, so the Boolean default False comes back.
    ''' </summary>
    Function fSecureDate(ByVal programID As String, ByVal dtSecure As String) As Boolean
        strSelect = "select dbo.fsecuredate('" & SqlText(programID) & "', '" & SqlText(dtSecure) & "') as Result"

        SharedTable = DAL.GetDataTable(strSelect)
        If SharedTable.Rows.Count > 0 Then
            Dim Result As String = SharedTable.Rows(0)("Result").ToString.Trim
            If Result = "Y" Then
                Return True
            ElseIf Result = "N" Then
                Return False
            End If
        End If

    End Function

    ''' <summary>
    ''' Nothing, "" and whitespace-only text all give the four-letter word NULL. Any other text is
    ''' returned exactly as given, untrimmed. The result is also left in strVal.
    ''' </summary>
    Function chkString(ByVal str As String) As String

        If String.IsNullOrEmpty(str) Or String.IsNullOrWhiteSpace(str) Then
            strVal = "NULL"
        Else
            strVal = str
        End If

        Return strVal
    End Function

    ''' <summary>
    ''' Only "Y" checks the box, so "y", "" or Nothing give False. The result is also left in
    ''' CheckBoxChecked.
    ''' </summary>
    Function chkCheckBox(ByVal str As String) As Boolean
        If str = "Y" Then
            CheckBoxChecked = True
        Else
            CheckBoxChecked = False
        End If
        Return CheckBoxChecked
    End Function

    ''' <summary>
    ''' Inverse of chkCheckBox: True gives "Y" and False gives "N". The result is also left in
    ''' strVal.
    ''' </summary>
    Function getValCheckBox(ByVal bl As Boolean) As String
        If bl = True Then
            strVal = "Y"
        Else
            strVal = "N"
        End If
        Return strVal
    End Function

    ''' <summary>
    ''' Looks at direct children of any control named gbParam or pnlEntry. cmbStatus is enabled only
    ''' when str is "Y", and every other ComboBox there is always enabled.
    ''' </summary>
    Sub setCmbStatus(ByVal str As String, ByRef frm As Form)
        For Each controls As Control In frm.Controls
            If controls.Name = "gbParam" Or controls.Name = "pnlEntry" Then
                For Each cntrl In controls.Controls
                    If TypeOf cntrl Is ComboBox Then
                        If cntrl.Name = "cmbStatus" And str = "Y" Then
                            cntrl.Enabled = True
                        ElseIf cntrl.Name = "cmbStatus" And str <> "Y" Then
                            cntrl.Enabled = False
                        Else
                            cntrl.Enabled = True
                        End If
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns a boxed Boolean. Char.IsLetter accepts any Unicode letter, so "é" passes, and an
    ''' empty string gives True; Nothing throws at .Length.
    ''' </summary>
    Function CheckForAlphaCharacters(ByVal StringToCheck As String) As Object
        For i As Integer = 0 To StringToCheck.Length - 1
            If Not Char.IsLetter(StringToCheck(i)) Then
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Checks one character at a time with Like "[A-Za-z]", so only ASCII letters pass under binary
    ''' compare. "AB1" exits False at position 3. For an empty string or Nothing, Len is 0, no value
    ''' is assigned and the result is False.
    ''' </summary>
    Function IsAlphaBetical(ByVal TestString As String) As Boolean
        Dim iPosition As Integer
        Dim strTesting As String
        With TestString
            Dim iLength As Integer
            iLength = Len(TestString)
            If iLength > 0 Then
                For iPosition = 1 To iLength
                    strTesting = Mid(TestString, iPosition, 1)
                    If Not strTesting Like "[A-Za-z]" Then
                        IsAlphaBetical = False
                        Exit Function
                    End If
                Next
                IsAlphaBetical = True
            End If
        End With
    End Function

    ''' <summary>
    ''' Works the same way as IsAlphaBetical with ASCII letters and digits: "A1b2" gives True, "A-1"
    ''' gives False, and empty text gives False.
    ''' </summary>
    Function IsAlphaNumeric(ByVal TestString As String) As Boolean
        Dim iPosition As Integer
        Dim strTesting As String
        With TestString
            Dim iLength As Integer
            iLength = Len(TestString)
            If iLength > 0 Then
                For iPosition = 1 To iLength
                    strTesting = Mid(TestString, iPosition, 1)
                    If Not strTesting Like "[a-zA-Z0-9]" Then
                        IsAlphaNumeric = False
                        Exit Function
                    End If
                Next
                IsAlphaNumeric = True
            End If
        End With
    End Function

    ''' <summary>
    ''' Exit Function without assigning returns the default False, so "12.5", "-3" and empty text
    ''' all give False; only text made entirely of digits gives True.
    ''' </summary>
    Function IsNumericOnly(ByVal TestString As String) As Boolean
        Dim iPosition As Integer
        Dim strTesting As String
        With TestString
            Dim iLength As Integer
            iLength = Len(TestString)
            If iLength > 0 Then
                For iPosition = 1 To iLength
                    strTesting = Mid(TestString, iPosition, 1)
                    If Not strTesting Like "[0-9]" Then
                        Exit Function
                    End If
                Next
                IsNumericOnly = True
            End If
        End With
    End Function

    ''' <summary>
    ''' Returns the text before the first space, trimmed. "C01 - Foo" gives "C01", but " C01" gives
    ''' "" because the first piece is empty, so callers pass trimmed text. No As clause is given, so
    ''' the result is typed Object.
    ''' </summary>
    Function getCode(ByVal valCode As String)
        valCode = valCode.Split(" ").GetValue(0)
        valCode = valCode.Trim
        Return valCode
    End Function

    ''' <summary>
    ''' Same as the one-argument getCode but cuts at the given separator.
    ''' </summary>
    Function getCode(ByVal valCode As String, ByVal separator As String)
        valCode = valCode.Split(separator).GetValue(0)
        valCode = valCode.Trim
        Return valCode
    End Function

    Function getName(ByVal val As String)
        Dim n As Integer = val.Split("-").Count()
        ' Text without a dash returns "". Otherwise the name is all that follows the first dash.
        If n > 1 Then
            ' For "C01 - Foo - Bar" the dash found is the first one, so the name returned is "Foo
            ' - Bar".
            val = val.Substring(val.IndexOf("-") + 1)
            val = val.Trim
            Return val
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' FindString matches the first item whose text starts with str, ignoring case, so "ab" selects
    ''' the first item starting "AB". Empty text is accepted without changing the selection. A
    ''' failed match shows NOTEXIST and gives False.
    ''' </summary>
    Function validateComboBox(ByVal cbo As ComboBox, ByVal str As String)
        Dim strIndex As Integer = cbo.FindString(str)
        If str = "" Then
            Return True
        ElseIf strIndex >= 0 Then
            cbo.SelectedIndex = strIndex
            Return True
        Else
            ShowMessageBox("NOTEXIST", "This value", "")
            Return False
        End If
    End Function

    ''' <summary>
    ''' The same check as the two-argument validateComboBox; only the wording of the NOTEXIST
    ''' message differs.
    ''' </summary>
    Function validateComboBoxCustomerName(ByVal cbo As ComboBox, ByVal str As String)
        Dim strIndex As Integer = cbo.FindString(str)
        If str = "" Then
            Return True
        ElseIf strIndex >= 0 Then
            cbo.SelectedIndex = strIndex
            Return True
        Else
            ShowMessageBox("NOTEXIST", "Customer Name", "")
            Return False
        End If
    End Function

    ''' <summary>
    ''' Checks the box's text against the active rows (Status 'Y') of table MST_&lt;tblName&gt;,
    ''' using columns &lt;name&gt;Code and &lt;name&gt;Name. For example, name "Customer" and
    ''' tblName "Customer" query MST_Customer. On a match the box shows "code - name" and
    ''' SelectedValue becomes the code; otherwise NOTEXIST is shown, the box is selected and the
    ''' result is False. name and tblName go into the SQL as identifiers, not quoted values.
    ''' </summary>
    Function validateComboBox(ByVal cbo As ComboBox, ByVal name As String, ByVal tblName As String) As Boolean
        If cbo.Text.Trim = "" Then
            Return True
        ElseIf cbo.Text.Trim.Contains("-") Then
            ' Text with a dash is taken as "code - name", and only the part before the first space
            ' is matched against the code, so "C01 - Foo" looks up code C01.
            strSelect = "select " & name & " = " & name & "Code" & " + ' - ' + " & name & "Name, " & name & "Code from [dbo].[MST_" & tblName & "] with (nolock) where " & name & "Code = '" & SqlText(getCode(cbo.Text.Trim)) & "' and Status = 'Y'"
            ' Using closes the reader on every path out of this block, the Return statements
            ' included.
            Using dataReader As SqlDataReader = DAL.getDataReader(strSelect)
                If dataReader.HasRows Then
                    ' If several rows match, each one overwrites Text and SelectedValue, so the
                    ' last row read is what stays.
                    Do While dataReader.Read()
                        cbo.Text = dataReader(name).ToString.Trim
                        cbo.SelectedValue = dataReader(name & "Code").ToString.Trim
                    Loop
                    Return True
                Else
                    ShowMessageBox("NOTEXIST", name, "")
                    cbo.Select()
                    Return False
                End If
            End Using
        Else
            ' Text without a dash must equal a code or a name exactly, so "C01" and "Foo" each
            ' find the row C01/Foo.
            strSelect = "select " & name & " = " & name & "Code" & " + ' - ' + " & name & "Name, " & name & "Code from [dbo].[MST_" & tblName & "] with (nolock) where (" & name & "Code = '" & SqlText(cbo.Text.Trim) & "' OR " & name & "Name = '" & SqlText(cbo.Text.Trim) & "') and Status = 'Y'"
            Using dataReader As SqlDataReader = DAL.getDataReader(strSelect)
                If dataReader.HasRows Then
                    Do While dataReader.Read()
                        cbo.Text = dataReader(name).ToString.Trim
                        cbo.SelectedValue = dataReader(name & "Code").ToString.Trim
                    Loop
                    Return True
                Else
                    ShowMessageBox("NOTEXIST", name, "")
                    cbo.Select()
                    Return False
                End If
            End Using
        End If
    End Function

    ''' <summary>
    ''' Works like the three-argument validateComboBox, but the row must also carry the parent box
    ''' cbo1's value in column &lt;name1&gt;Code. Only cbo.Text is set on a match; SelectedValue is
    ''' left as it was.
    ''' </summary>
    Function validateComboBoxParent(ByVal cbo As ComboBox, ByVal name As String, ByVal tblName As String, ByVal cbo1 As ComboBox, ByVal name1 As String) As Boolean
        Dim val As String = ""
        Dim val1 As String = ""
        If cbo.Text.Trim = "" Then
            Return True
        ElseIf cbo.Text.Trim.Contains("-") Or cbo1.Text.Trim.Contains("-") Then
            ' Specification codes can themselves contain a dash, so fSubString keeps the first two
            ' dash parts instead of cutting at a space.
            If name = "Specification" Then
                val = fSubString(cbo.Text.Trim)
                val1 = fSubString(cbo1.Text.Trim)
            Else
                val = getCode(cbo.Text.Trim)
                val1 = getCode(cbo1.Text.Trim)
            End If
            strSelect = "select " & name & " = " & name & "Code" & " + ' - ' + " & name & "Name, " & name & "Code from [dbo].[MST_" & tblName & "] with (nolock) where " & name & "Code = '" & SqlText(val) & "' and " & name1 & "Code = '" & SqlText(val1) & "' and Status = 'Y'"
            Using dataReader As SqlDataReader = DAL.getDataReader(strSelect)
                If dataReader.HasRows Then
                    Do While dataReader.Read()
                        cbo.Text = dataReader(name).ToString.Trim
                    Loop
                    Return True
                Else
                    ShowMessageBox("NOTEXIST", name, "")
                    cbo.Select()
                    Return False
                End If
            End Using
        Else
            ' Without dashes, the child text may be a code or a name, but the parent text must
            ' equal the parent code exactly.
            val = cbo.Text.Trim
            val1 = cbo1.Text.Trim
            strSelect = "select " & name & " = " & name & "Code" & " + ' - ' + " & name & "Name, " & name & "Code from [dbo].[MST_" & tblName & "] with (nolock) where (" & name & "Code = '" & SqlText(val) & "' OR " & name & "Name = '" & SqlText(val) & "') and " & name1 & "Code = '" & SqlText(val1) & "' and Status = 'Y'"
            Using dataReader As SqlDataReader = DAL.getDataReader(strSelect)
                If dataReader.HasRows Then
                    Do While dataReader.Read()
                        cbo.Text = dataReader(name).ToString.Trim
                    Loop
                    Return True
                Else
                    ' These renames change only the wording of the message. The dash path above
                    ' shows the raw name.
                    If name = "Location" Then
                        name = "Delivery Location"
                    End If
                    If name = "Plant" Then
                        name = "Delivery Plant"
                    End If
                    If name = "SettleTerm" Then
                        name = "Settle Term"
                    End If
                    ShowMessageBox("NOTEXIST", name, "")
                    cbo.Select()
                    Return False
                End If
            End Using
        End If
    End Function


    ''' <summary>
    ''' Cuts the code out of "code - name" text. With two or more dashes it keeps the first two
    ''' dash-separated parts joined by "-", so "A - B - C" gives "A-B". With one dash it keeps the
    ''' text up to one character before the dash, so "AB - X" gives "AB". Text with no dash is all
    ''' code.
    ''' </summary>
    Function fSubString(ByVal field As String) As String
        Dim num As Integer = ((field.Trim.Split("-").Length) - 1)
        If num > 1 Then
            Dim getArr() As String = field.Trim.Split("-")
            Dim str As String = ""
            Dim counter As Integer = 0

            ' Loop through array.
            For Each strVal As String In getArr
                ' Each part is trimmed and joined. counter stops the loop after the second part,
                ' so only the first separator "-" is added.
                str += strVal.Trim
                If counter = 1 Then
                    Exit For
                Else
                    str += "-"
                    counter = counter + 1
                End If
            Next

            Return str
        ElseIf num = 0 Then
            Return field.Trim
        Else
            ' When the text's only dash is its first character, as in "-X", the length is -1 and
            ' Substring throws ArgumentOutOfRangeException.
            Return field.Substring(0, field.Trim.IndexOf("-") - 1)
        End If
    End Function

    ''' <summary>
    ''' The arguments are late-bound controls. Text containing '/' is treated as a date, and its
    ''' first three '/'-separated parts must each be there and non-empty. The result is also left
    ''' in the shared flgVal.
    ''' </summary>
    Function validateMandatory(ByVal textFieldName, ByVal strName) As Boolean
        If textFieldName.Text.IndexOf("/") > -1 Then
            Dim strSplit As String() = textFieldName.Text.Split("/")
            ' In VB, = Nothing is true for both Nothing and "", so "12/05/" fails on its empty
            ' third part. Parts holding only spaces count as filled.
            If strSplit.Length < 3 OrElse strSplit(0) = Nothing OrElse strSplit(1) = Nothing OrElse strSplit(2) = Nothing Then
                ShowMessageBox("MANDATORY", strName, "")
                textFieldName.Focus()
                flgVal = False
                Return flgVal
            Else
                flgVal = True
            End If
        Else
            ' Text of only spaces is not equal to "" and so passes as filled.
            If textFieldName.Text = Nothing Or textFieldName.Text = "" Then
                ShowMessageBox("MANDATORY", strName, "")
                ' The text is reset to "", so a Nothing value is normalised before the user is
                ' sent back to the field.
                textFieldName.Text = ""
                textFieldName.Focus()
                flgVal = False
                Return flgVal
            Else
                flgVal = True
            End If
        End If
        Return flgVal
    End Function

    ''' <summary>
    ''' The empty mask text "/  /" is accepted as no date. Shorter text is rejected and cleared, and
    ''' text with an empty part is accepted as it stands. Otherwise the date must parse as
    ''' dd/MM/yyyy with the invariant culture. Outside search state a full date must also pass
    ''' fSecureDate, with the running assembly's name as the program ID. The result is typed Object.
    ''' </summary>
    Function validateDateFormat(ByVal textFieldName As MaskedTextBox, ByVal strName As String)
        Dim dateText As String

        If textFieldName.Text.Trim = "/  /" Then
            Return True
        Else
            dateText = textFieldName.Text.Trim

            Dim Words() As String = dateText.Split("/")

            ' Any text shorter than the ten characters of dd/MM/yyyy is rejected before the parts
            ' are examined.
            If dateText.Length < 10 Then
                ShowMessageBox("INVALIDDATE", strName, "")
                textFieldName.Clear()
                Return False
            ElseIf Words(0) = String.Empty Then
                Return True
            ElseIf Words(1).Trim = String.Empty Then
                Return True
            ElseIf Words(2) = String.Empty Then
                Return True
            ElseIf Not DateTime.TryParseExact(dateText, "dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture, System.Globalization.DateTimeStyles.None, Nothing) Then
                ShowMessageBox("INVALIDDATE", strName, "")
                textFieldName.Clear()
                textFieldName.Focus()
                Return False
            End If

            ' Search screens skip the secure-date check, so dates in a locked period can still be
            ' used as search criteria.
            If dateText.Length = 10 And Not (stateEntry = stateSearch) Then
                Dim parsedDate As DateTime
                parsedDate = DateTime.ParseExact(dateText, "dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)

                ' The Boolean's text is compared with False, which holds when fSecureDate gave
                ' False, including when it got no Y or N row.
                If fSecureDate(Reflection.Assembly.GetExecutingAssembly().GetName().Name, Format(parsedDate, "yyyy/MM/dd")).ToString = False Then
                    ShowMessageBox("SECUREDATE", "", "")
                    textFieldName.Focus()
                    Return False
                End If
            End If


            Return True
        End If

    End Function

    ''' <summary>
    ''' Text that IsNumeric rejects is cleared with a NUMERIC message. Blank text passes. When digit
    ''' is above 0, the text is rewritten with the "N" format in the current culture, so "1234.5"
    ''' with digit 2 becomes "1,234.50" under en-US. Both arguments are late-bound.
    ''' </summary>
    Function validateDecimal(ByVal textFieldName, ByVal digit)
        ' And evaluates both sides, but the result is the same as a short-circuit: only non-blank,
        ' non-numeric text fails.
        If Not IsNumeric(textFieldName.Text) And textFieldName.Text <> "" Then
            ShowMessageBox("NUMERIC", "", "")
            textFieldName.Text = ""
            textFieldName.Focus()
            flgVal = False
            Return flgVal
        Else
            If textFieldName.Text <> "" Then
                If digit > 0 Then
                    Dim number As Double
                    Double.TryParse(textFieldName.Text, number)
                    textFieldName.Text = number.ToString("N" + digit.ToString())
                End If
                flgVal = True
            Else
                flgVal = True
            End If

            Return flgVal
        End If
    End Function

    ''' <summary>
    ''' Calls the scalar function dbo.FUnfreeze(). Only "Y" gives True; "N", any other value, no row
    ''' or a Nothing table all give False.
    ''' </summary>
    Function fFreeze() As Boolean
        strSelect = "SELECT [dbo].[FUnfreeze]() as Result"
        SharedTable = DAL.GetDataTable(strSelect)
        If SharedTable Is Nothing Then
            Return False
        Else
            If SharedTable.Rows.Count > 0 Then
                Dim Result As String = SharedTable.Rows(0)("Result").ToString.Trim
                If Result = "Y" Then
                    Return True
                ElseIf Result = "N" Then
                    Return False
                End If
            End If
            Return False
        End If
    End Function

    ''' <summary>
    ''' Turns "12/05/2024" into "2024/05/12". The quoted '/' keeps a literal slash in every culture.
    ''' The empty mask "/  /" gives "", and other text that does not parse throws FormatException.
    ''' </summary>
    Function ChangeDateFormat(ByVal strDate As String) As String
        Dim resDate As String = ""

        If strDate.Trim <> "/  /" Then
            resDate = DateTime.ParseExact(strDate, "dd/MM/yyyy", System.Globalization.DateTimeFormatInfo.InvariantInfo).ToString("yyyy'/'MM'/'dd")
        End If

        Return resDate
    End Function

    ''' <summary>
    ''' Formats a number with the decimal places of the default currency: decP uses
    ''' DecimalPointPrice, otherwise decA uses DecimalPointAmount, otherwise 0 places, and decP wins
    ''' when both are set. Empty text counts as 0. With no currency row the result is "". For
    ''' example, "1234.567" with decA and 2 places gives "1,234.57" under en-US.
    ''' </summary>
    Function FormattingNoDecimalValue(ByVal strVal As String, Optional ByVal decP As Boolean = False, Optional ByVal decA As Boolean = False) As String

        Dim strMoney As String = ""
        Dim strSQL As String = ""
        Dim dt As DataTable
        Dim dblVal As Double = 0.0
        Dim DecimalPointPrice As Integer
        Dim DecimalPointAmount As Integer

        ' DefaultCurrency starts as Nothing, which = "" treats as empty, so the first call looks
        ' it up. If the lookup finds nothing it stays "" and is looked up again on the next call.
        If DefaultCurrency = "" Then
            DefaultCurrency = GetDefaultCurrency()
        End If

        If strVal.Length > 0 Then
            ' CDbl uses the current culture, so text that is not a number there throws
            ' InvalidCastException.
            dblVal = CDbl(strVal)
        End If

        strSQL = "SELECT * FROM MST_Currency WHERE CurrencyCode = '" & SqlText(DefaultCurrency) & "'"
        dt = DAL.GetDataTable(strSQL)
        If dt.Rows.Count > 0 Then
            DecimalPointPrice = CInt(dt.Rows(0)("DecimalPointPrice"))
            DecimalPointAmount = CInt(dt.Rows(0)("DecimalPointAmount"))

            If decP = True Then
                strMoney = FormatNumber(dblVal, DecimalPointPrice, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
            ElseIf decA = True Then
                strMoney = FormatNumber(dblVal, DecimalPointAmount, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
            Else
                strMoney = FormatNumber(dblVal, 0, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
            End If
        End If

        Return strMoney

    End Function

    Function GetDefaultCurrency() As String
        Dim c As String = ""
        Dim strSQL As String = ""
        Dim dt As DataTable

        ' Takes the profile row with the latest EffectiveDate on or before today and returns its
        ' BaseCurr. With no such row, "" is returned.
        strSQL = "SELECT * FROM MST_USCProfile_Detail WHERE EffectiveDate <= '" & Date.Now.ToString("yyyy-MM-dd") & "' ORDER BY EffectiveDate DESC"
        dt = DAL.GetDataTable(strSQL)
        If dt.Rows.Count > 0 Then
            c = dt.Rows(0)("BaseCurr")
        End If

        Return c
    End Function

    ''' <summary>
    ''' Looks up the message by messageCode2 and builds its text in SQL. Every XX in the description
    ''' becomes parm1 and the last two characters are dropped; then the original last two characters
    ''' are added back with YY replaced by parm2. So YY is replaced only when it ends the
    ''' description. For example, "XX is mandatory YY" with parm1 "Date" and parm2 "" gives
    ''' "&lt;code&gt; - Date is mandatory ".
    ''' </summary>
    Sub ShowMessageBox(ByVal msgCode2 As String, ByVal parm1 As String, ByVal parm2 As String)

        strSelect = "select Message = Messagecode + ' - ' + SUBSTRING(Replace(description,'XX','" & SqlText(parm1) & "'),1,len(replace(Description,'XX', '" & SqlText(parm1) & "'))-2)" & _
        "+replace(right(description,2),'YY','" & SqlText(parm2) & "'), Messagetype from SYS_Message WHERE messageCode2 = '" & SqlText(msgCode2) & "'"

        ' This overwrites strSelect and SharedTable, so a validator that reports an error leaves
        ' the message query in those fields.
        SharedTable = DAL.GetDataTable(strSelect)
        If SharedTable.Rows.Count > 0 Then
            Dim Msgdescp As String = SharedTable.Rows(0)("Message").ToString.Trim
            Dim MsgType As String = SharedTable.Rows(0)("MessageType").ToString.Trim
            ' Only the types WARNING, INFORMATION, ERROR and QUESTION show a box; any other type,
            ' or no matching row, shows nothing.
            If MsgType = "WARNING" Then
                MessageBox.Show(Msgdescp, MsgType, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ElseIf MsgType = "INFORMATION" Then
                MessageBox.Show(Msgdescp, MsgType, MessageBoxButtons.OK, MessageBoxIcon.Information)
            ElseIf MsgType = "ERROR" Then
                MessageBox.Show(Msgdescp, MsgType, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ElseIf MsgType = "QUESTION" Then
                ' This is a Sub, so the button chosen in the Yes/No box is not passed back to the
                ' caller.
                MessageBox.Show(Msgdescp, MsgType, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            End If
        End If
    End Sub

End Module
