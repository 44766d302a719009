' The tests' own helper: starts the program through Helpers.Main as a user would, runs a test's
' steps once the search screen is up, answers message boxes (keeping their text) and the modal
' dialogs, and puts the sample data back before each run.
Imports System.Data.SqlClient
Imports System.Runtime.ExceptionServices

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Module TestProgram

    Public ReadOnly Port As String = If(Environment.GetEnvironmentVariable("SQLSERVER_STANDIN_PORT"), "14330")
    Public ReadOnly Server As String = "127.0.0.1," & Port
    Public ReadOnly AdminArgs As String() = {Server, "AC02", "sa", "secret", "ADMIN", "Y", "Y", "Y", "Y", "Y", "Y"}

    ''' <summary>The text of every message box shown since the run began.</summary>
    Public Messages As New List(Of String)
    ''' <summary>Answers for the next message boxes; OK (or Yes) when empty.</summary>
    Public Answers As New Queue(Of DialogResult)
    ''' <summary>Steps to take in the next modal dialog that opens (Add Detail, Print Parameter).</summary>
    Public DialogSteps As New Queue(Of Action(Of Form))

    Private ReadOnly MessageText As Reflection.FieldInfo = GetType(MessageBox).GetNestedType("MessageBoxForm", Reflection.BindingFlags.NonPublic).GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)

    Private Function Root() As String
        Dim folder As String = AppDomain.CurrentDomain.BaseDirectory
        Do Until IO.File.Exists(IO.Path.Combine(folder, "README.md"))
            folder = IO.Path.GetDirectoryName(folder)
        Loop
        Return folder
    End Function

    ''' <summary>Empties every table the schema file leaves empty and loads the sample data again.</summary>
    Public Sub ResetData()
        Dim root As String = TestProgram.Root()
        Dim schema As String = IO.File.ReadAllText(IO.Path.Combine(root, "src", "Database", "AC02SlsInv.sql"))
        Dim tables = Text.RegularExpressions.Regex.Matches(schema, "CREATE TABLE (dbo\.\w+)").Cast(Of Text.RegularExpressions.Match).Select(Function(m) m.Groups(1).Value).
            Where(Function(table) Not schema.Contains("INSERT INTO " & table))
        Query(String.Join("", tables.Select(Function(table) "DELETE FROM " & table & "; ")) & IO.File.ReadAllText(IO.Path.Combine(root, "stubs", "sqlserver", "sample-data.sql")))
    End Sub

    ''' <summary>Runs SQL straight against the database, for setting up and checking rows.</summary>
    Public Function Query(ByVal sql As String) As DataTable
        Dim table As New DataTable
        Using adapter As New SqlDataAdapter(sql, "Server=" & Server & ";Database=AC02;User ID=sa;Password=secret")
            adapter.Fill(table)
        End Using
        Return table
    End Function

    Public Function Scalar(ByVal sql As String) As Object
        Dim table As DataTable = Query(sql)
        Return If(table.Rows.Count = 0, Nothing, table.Rows(0)(0))
    End Function

    Public Sub AnswerMessages()
        For Each form As Form In Application.OpenForms.Cast(Of Form).ToList()
            If form.GetType().Name = "MessageBoxForm" AndAlso form.Visible Then
                Messages.Add(CStr(MessageText.GetValue(form)))
                form.DialogResult = If(Answers.Count > 0, Answers.Dequeue(), If(form.Text = "QUESTION", DialogResult.Yes, DialogResult.OK))
            End If
        Next
    End Sub

    Private Sub TakeDialogSteps()
        Dim dialog As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Modal AndAlso f.Visible AndAlso TypeOf f IsNot frmSearch AndAlso f.GetType().Name <> "MessageBoxForm")
        If dialog IsNot Nothing AndAlso DialogSteps.Count > 0 Then DialogSteps.Dequeue()(dialog)
    End Sub

    ''' <summary>The forms of the given type that are open now.</summary>
    Public Function Open(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T)().FirstOrDefault()
    End Function

    ''' <summary>
    ''' Starts the program with the given arguments (a full-rights admin by default), runs the
    ''' steps on the search screen, then closes every screen. A failure in the steps fails the test.
    ''' </summary>
    Public Sub Run(ByVal steps As Action(Of frmSearch), Optional ByVal args As String() = Nothing, Optional ByVal reset As Boolean = True)
        If reset Then ResetData()
        Messages.Clear()
        Answers.Clear()
        DialogSteps.Clear()
        Dim failure As ExceptionDispatchInfo = Nothing
        Dim started As Boolean = False
        Using ticker As New Timer With {.Interval = 20}, answerer As New Timer With {.Interval = 20}, dialogs As New Timer With {.Interval = 20}
            AddHandler answerer.Tick, AddressOf AnswerMessages
            AddHandler dialogs.Tick, AddressOf TakeDialogSteps
            answerer.Start()
            dialogs.Start()
            AddHandler ticker.Tick,
                Sub()
                    Dim search As frmSearch = Open(Of frmSearch)()
                    If started OrElse search Is Nothing OrElse Not search.Visible Then Return
                    started = True
                    Try
                        steps(search)
                    Catch ex As Exception
                        failure = ExceptionDispatchInfo.Capture(ex)
                    End Try
                    For Each form As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f IsNot search).ToList()
                        form.Dispose()
                    Next
                    stateEntry = stateSearch
                    search.Close()
                End Sub
            ticker.Start()
            Helpers.Main(If(args, AdminArgs))
        End Using
        Dim forms = Global.AC02SlsInv.My.MyProject.Forms
        forms.frmSearch = Nothing
        forms.frmEntry = Nothing
        forms.frmAddDetail = Nothing
        forms.frmPrintParam = Nothing
        forms.frmReport = Nothing
        failure?.Throw()
    End Sub

    ''' <summary>Calls a form's own event handler, as the user's key, click or focus change would.</summary>
    Public Sub Handle(ByVal form As Form, ByVal handler As String, Optional ByVal e As EventArgs = Nothing)
        form.GetType().GetMethod(handler, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance).Invoke(form, {form, If(e, EventArgs.Empty)})
    End Sub

    Public Function EnterKey() As KeyEventArgs
        Return New KeyEventArgs(Keys.Enter)
    End Function

    Public Function LastMessage() As String
        Return Messages.LastOrDefault()
    End Function

    ''' <summary>Searches and opens the invoice from the grid, as a double click does.</summary>
    Public Function OpenInvoice(ByVal search As frmSearch, ByVal invoiceNo As String) As frmEntry
        search.btnSearch.PerformClick()
        search.dgvSearch.CurrentCell = search.dgvSearch.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("colInvoiceNo").Value = invoiceNo).Cells(1)
        Handle(search, "dgvSearch_DoubleClick")
        Return Open(Of frmEntry)()
    End Function

    ''' <summary>Starts a new invoice from the search screen and picks the customer by code.</summary>
    Public Function NewInvoice(ByVal search As frmSearch, ByVal customerCode As String) As frmEntry
        search.btnNew.PerformClick()
        Dim entry As frmEntry = Open(Of frmEntry)()
        entry.CbCustomer.SelectedValue = customerCode
        Handle(entry, "CbCustomer_SelectionChangeCommitted")
        Handle(entry, "CbCustomer_Validated")
        Return entry
    End Function

    ''' <summary>Opens Add Detail, finds the open lines, ticks those of the given charges and presses OK.</summary>
    Public Sub AddLines(ByVal entry As frmEntry, ByVal ParamArray charges As String())
        DialogSteps.Enqueue(Sub(form)
                                Dim dialog As frmAddDetail = form
                                dialog.btnFind.PerformClick()
                                For Each charge In charges
                                    Tick(dialog, dialog.dgvDetail.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("colDlvChargeNo").Value = charge).Index)
                                Next
                                dialog.btnOK.PerformClick()
                                If dialog.Visible Then dialog.Close()
                            End Sub)
        entry.btnAdd.PerformClick()
    End Sub

    ''' <summary>Clicks the tick column of a row of Add Detail's grid.</summary>
    Public Sub Tick(ByVal dialog As frmAddDetail, ByVal row As Integer)
        dialog.dgvDetail.CurrentCell = dialog.dgvDetail.Rows(row).Cells(0)
        Handle(dialog, "dgvDetail_CellClick", New DataGridViewCellEventArgs(0, row))
    End Sub

End Module
