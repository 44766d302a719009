''' <summary>
''' Lets a user filter sales invoices by posting period, invoice number, FP number, invoice date
''' range, customer, currency and, for admins, status, then lists the matches in dgvSearch.
''' refreshData builds a SELECT from whichever filters are filled, loads it through DAL.GetDataTable
''' into the shared SharedTable and copies each row into the grid. The New button and a grid
''' double-click both hand off to frmEntry, reusing an open instance, and both refuse while
''' frmEntry's Save button is enabled. Shared values stateEntry, stateList, InvoiceNumber and
''' DefaultCurrency are set here before frmEntry is shown or reset. Closing is cancelled while
''' stateEntry is not "search" and a CANCELEDIT message exists; otherwise the user's program log row
''' gets its exit timestamp.
''' </summary>
Public Class frmSearch

#Region "Properties"

#End Region

#Region "Methods"

#End Region

#Region "Time"
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Runs on each Timer1 tick, which Load starts, so the clock label shows day-first, 24-hour
        ' local time.
        lblCurrentTime.Text = DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss")
    End Sub
#End Region

#Region "Persiapan Entry Buttons"
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        ' Marks the shared entry state as new and empties InvoiceNumber so frmEntry works on a
        ' blank invoice rather than the last one opened.
        stateEntry = stateNew
        InvoiceNumber = ""
        DefaultCurrency = GetDefaultCurrency()

        ' A frmEntry that is not open is just shown; the reset steps further down run only for an
        ' instance that is already open.
        If Not (Application.OpenForms().OfType(Of frmEntry)().Any) Then
            frmEntry.Show()
        Else
            ' An enabled Save button is taken as unsaved work, so focus goes to it, the CANCELEDIT
            ' message shows and nothing is reset.
            If frmEntry.btnSave.Enabled = True Then
                frmEntry.Activate()
                frmEntry.btnSave.Select()
                ShowMessageBox("CANCELEDIT", "", "")
                Exit Sub
            Else
                If frmEntry.WindowState = FormWindowState.Minimized Then
                    frmEntry.WindowState = FormWindowState.Normal
                End If

                frmEntry.Activate()
                ' Rebinds the combos, clears fields, applies button and field state for stateEntry
                ' and drops the detail rows, turning the open form into a blank new invoice.
                frmEntry.ComboBoxBinding()
                clearFields(frmEntry)
                btnState(frmEntry, stateEntry)
                fieldState(frmEntry, stateEntry)
                frmEntry.GridDetail.Rows.Clear()

                ' Selects the period whose value is today's year and month as six digits (yyyyMM);
                ' it is selected only if the period list holds that value.
                frmEntry.CbPostPeriod.SelectedValue = String.Format("{0:yyyyMM}", DateTime.Now)
                frmEntry.mtInvDate.Text = String.Format("{0:dd/MM/yyyy}", DateTime.Now)
                ' MinDate is today at midnight, so the due date picker cannot go before today
                ' while any time of today stays allowed.
                frmEntry.dtDueDate.MinDate = New DateTime(Now.Year, Now.Month, Now.Day)

                frmEntry.CbPostPeriod.Select()
                frmEntry.SetDisableHeader()
                validateForm = True
            End If
        End If
    End Sub
#End Region

#Region "Date From"
    Private Sub dtInvFrom_ValueChanged(sender As Object, e As EventArgs)
        ' Mirrors the picker into the masked box in the dd/MM/yyyy layout that the date checks and
        ' refreshData read.
        mtInvDateFrom.Text = Format(dtInvFrom.Value, "dd/MM/yyyy")
    End Sub
#End Region

#Region "Date To"
    Private Sub dtInvTo_ValueChanged(sender As Object, e As EventArgs)
        mtInvDateTo.Text = Format(dtInvTo.Value, "dd/MM/yyyy")
    End Sub
#End Region

#Region "Access Program & ComboBox Binding"

    Private Sub frmSearch_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Search state is set before btnFlag so the buttons reflect search mode on first display.
        stateEntry = stateSearch
        stateList = stateEntry
        btnFlag(Me)

        'Access management
        If Not MasterLibrary.checkExistSysLogUSerDetail(strUserLogin.Trim(), System.Reflection.Assembly.GetExecutingAssembly().GetName().Name) Then
            ' The log row is keyed by the trimmed login and the executing assembly name; the first
            ' visit inserts it and later visits update it, and FormClosing stamps its exit time.
            MasterLibrary.insertLogUserDetail(strUserLogin.Trim(), System.Reflection.Assembly.GetExecutingAssembly().GetName().Name)
        Else
            MasterLibrary.updateLogUserDetail(strUserLogin.Trim(), System.Reflection.Assembly.GetExecutingAssembly().GetName().Name)
        End If

        lblUsername.Text = SalesInvoice.getUsername(strUserLogin)

        ComboBoxBinding()


        clearFields(Me)
        Timer1.Start()

        'User Access
        If strAdminStatus = "Y" Then
            ' Only admins ("Y") see the status filter; refreshData also uses strAdminStatus to
            ' decide which statuses a query may return.
            CbStatus.Visible = True
            lblStatus.Visible = True
        Else
            CbStatus.Visible = False
            lblStatus.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Binds the four filter combos to master lists; their ValueMember columns are the codes that
    ''' refreshData writes into the WHERE clause. The period list is fetched for this program's
    ''' assembly name.
    ''' </summary>
    Private Sub ComboBoxBinding()
        'Period Combobox
        CbPostPeriod.DataSource = MasterLibrary.GetMstPeriod(System.Reflection.Assembly.GetExecutingAssembly().GetName().Name)
        ' Only the period source is checked for Nothing before its members are set; the other
        ' three combos set members unconditionally.
        If Not IsNothing(CbPostPeriod.DataSource) Then
            CbPostPeriod.DisplayMember = "DisplayText"
            CbPostPeriod.ValueMember = "DisplayValue"
        End If

        'Customer Combobox
        CbCustomer.DataSource = MasterLibrary.GetMstCustomer()
        CbCustomer.DisplayMember = "CustomerName"
        CbCustomer.ValueMember = "CustomerCode"

        'Currency Combobox
        CbCurrency.DataSource = MasterLibrary.GetMstCurrency()
        CbCurrency.DisplayMember = "CurrencyName"
        CbCurrency.ValueMember = "CurrencyCode"

        'Get Status
        CbStatus.DataSource = MasterLibrary.GetMststatusDoc()
        CbStatus.DisplayMember = "DisplayText"
        CbStatus.ValueMember = "DisplayValue"
    End Sub
#End Region

#Region "Button"
    Private Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click
        refreshData()
    End Sub

    Private Function SqlText(ByVal value As Object) As String
        ' Convert.ToString turns Nothing into an empty string, and each single quote is doubled so
        ' the value fits inside a quoted SQL literal, e.g. a'b becomes a''b.
        Return Convert.ToString(value).Replace("'", "''")
    End Function

    ''' <summary>
    ''' Rebuilds the result grid from scratch on each call; it is Public so other code can refresh
    ''' the list.
    ''' </summary>
    Public Sub refreshData()

        Me.Cursor = Cursors.WaitCursor

        ' The literal "search" is the value FormClosing compares against, so after a search the
        ' form can close.
        stateEntry = "search"
        stateList = stateEntry
        btnFlag(Me)

        ' Rows are cleared before querying, so a failed or empty query leaves an empty grid, and
        ' grid row i later lines up with table row i.
        dgvSearch.Rows.Clear()

        ' The WHERE clause is left open and the status condition below always completes it, so
        ' each later filter can start with AND.
        strSelect = "SELECT PostPer,InvoiceNo,FPNo,InvoiceDate,a.CustomerCode,a.CustomerName,a.CurrencyCode,c.CurrencyName,InvoiceAmount,Discount,DP, VAT, TotalAmount" _
            & ",a.Status FROM ACT_SlsInv a" _
            & " JOIN MST_Currency c ON a.CurrencyCode=c.CurrencyCode WHERE "

        If strAdminStatus = "Y" Then
            ' Admins may see any row with a status; everyone else sees only status 'Y'.
            strSelect &= " a.Status is not null "
        Else
            strSelect &= " a.Status = 'Y'"
        End If

        If Not String.IsNullOrEmpty(CbStatus.Text) Then

            ' Status text "Active" maps to Y and any other text to N; admins with a selected item
            ' use its SelectedValue instead.
            If CbStatus.Text = "Active" Then
                status = "Y"
            Else
                status = "N"
            End If

            If strAdminStatus = "Y" And Not IsNothing(CbStatus.SelectedValue) Then
                strSelect += " AND a.Status = '" + SqlText(CbStatus.SelectedValue) + "' "
            Else
                strSelect += " AND a.Status = '" + status + "' "
            End If
        End If


        ' Each combo filter applies only when there is text and a list item is selected, so typed
        ' text that matches no item adds no condition.
        If Not String.IsNullOrEmpty(CbPostPeriod.Text) And CbPostPeriod.SelectedIndex >= 0 Then
            strSelect += " And a.PostPer = '" + SqlText(CbPostPeriod.SelectedValue) + "' "
        End If

        If txtInvoiceNo.Text <> "" Then
            ' Both invoice number and FP number match as substrings: "123" finds any number
            ' containing 123. Input is trimmed and quotes are doubled.
            strSelect &= " And a.InvoiceNo Like '%" & txtInvoiceNo.Text.Trim.Replace("'", "''") & "%'"
        End If

        If txtFakturNo.Text <> "" Then
            strSelect &= " And a.FPNo Like '%" & txtFakturNo.Text.Trim.Replace("'", "''") & "%'"
        End If

        ' A masked box left untouched trims to "/  /", so only a filled box adds a bound;
        ' ChangeDateFormat converts the text before quoting, and both bounds are inclusive.
        If mtInvDateFrom.Text.Trim <> "/  /" Then
            strSelect &= " And a.InvoiceDate >= '" & SqlText(ChangeDateFormat(mtInvDateFrom.Text.Trim)) & "' "
        End If

        If mtInvDateTo.Text.Trim <> "/  /" Then
            strSelect &= " And a.InvoiceDate <= '" & SqlText(ChangeDateFormat(mtInvDateTo.Text.Trim)) & "' "
        End If

        If Not String.IsNullOrEmpty(CbCustomer.Text) And CbCustomer.SelectedIndex >= 0 Then
            strSelect += " And a.CustomerCode = '" + SqlText(CbCustomer.SelectedValue) + "' "
        End If

        If Not String.IsNullOrEmpty(CbCurrency.Text) And CbCurrency.SelectedIndex >= 0 Then
            strSelect += " And a.CurrencyCode = '" + SqlText(CbCurrency.SelectedValue) + "' "
        End If

        strSelect &= " ORDER BY PostPer"
        ' SharedTable is shared state; Nothing means the query failed, so the cursor is restored
        ' and the grid stays empty.
        SharedTable = DAL.GetDataTable(strSelect)

        If SharedTable Is Nothing Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        Dim invoiceDate As String

        If SharedTable.Rows.Count > 0 Then
            ' The status column is shown only to admins, matching the status filter's visibility.
            If strAdminStatus = "Y" Then
                dgvSearch.Columns("colStatus").Visible = True
            Else
                dgvSearch.Columns("colStatus").Visible = False
            End If
            For i As Integer = 0 To SharedTable.Rows.Count - 1
                dgvSearch.Rows.Add()
                dgvSearch.Rows(i).Cells("colPostingPeriod").Value = SharedTable.Rows(i).Item("PostPer").ToString.Trim()
                dgvSearch.Rows(i).Cells("colInvoiceNo").Value = SharedTable.Rows(i).Item("InvoiceNo").ToString.Trim()
                dgvSearch.Rows(i).Cells("colFPNo").Value = SharedTable.Rows(i).Item("FPNo").ToString.Trim()
                ' The raw InvoiceDate item is parsed with DateTime.Parse and shown as dd/MM/yyyy.
                invoiceDate = DateTime.Parse(SharedTable.Rows(i).Item("InvoiceDate")).ToString("dd/MM/yyyy")
                dgvSearch.Rows(i).Cells("colInvoiceDate").Value = invoiceDate
                dgvSearch.Rows(i).Cells("colCustomer").Value = SharedTable.Rows(i).Item("CustomerName").ToString.Trim()
                dgvSearch.Rows(i).Cells("ColCurrency").Value = SharedTable.Rows(i).Item("CurrencyCode").ToString.Trim() & " - " & SharedTable.Rows(i).Item("CurrencyName").ToString.Trim()

                ' DefaultCurrency is overwritten on every row, so after the loop it holds the last
                ' row's currency, or GetDefaultCurrency when that row's code is null.
                If SharedTable.Rows(i).Item("CurrencyCode") IsNot DBNull.Value Then
                    DefaultCurrency = SharedTable.Rows(i).Item("CurrencyCode")
                Else
                    DefaultCurrency = GetDefaultCurrency()
                End If

                ' Each amount column goes through FormattingNoDecimalValue with the same flags, so
                ' all five money columns share one display format.
                dgvSearch.Rows(i).Cells("colAmount").Value = FormattingNoDecimalValue(SharedTable.Rows(i).Item("InvoiceAmount").ToString(), False, True)
                dgvSearch.Rows(i).Cells("colDisc").Value = FormattingNoDecimalValue(SharedTable.Rows(i).Item("Discount").ToString(), False, True)
                dgvSearch.Rows(i).Cells("colDP").Value = FormattingNoDecimalValue(SharedTable.Rows(i).Item("DP").ToString(), False, True)
                dgvSearch.Rows(i).Cells("colVAT").Value = FormattingNoDecimalValue(SharedTable.Rows(i).Item("VAT").ToString(), False, True)
                dgvSearch.Rows(i).Cells("colTotalAmount").Value = FormattingNoDecimalValue(SharedTable.Rows(i).Item("TotalAmount").ToString(), False, True)
                ' Only a trimmed "Y" shows as Active; any other value, including empty, shows as
                ' Inactive.
                dgvSearch.Rows(i).Cells("colStatus").Value = IIf(SharedTable.Rows(i).Item("Status").ToString.Trim = "Y", "Active", "Inactive")
            Next
        Else

            Me.Cursor = Cursors.Default

            ' A query that succeeds but returns no rows resets the cursor and shows the NOTFOUND
            ' message.
            ShowMessageBox("NOTFOUND", "", "")

            Exit Sub
        End If

        Me.Cursor = Cursors.Default

    End Sub

    Private Sub dgvSearch_DoubleClick(sender As Object, e As EventArgs) Handles dgvSearch.DoubleClick

        stateEntry = stateSearch
        stateList = stateSearch

        ' Double-clicking an empty grid does nothing, which also keeps CurrentRow from being read
        ' when it has no row.
        If dgvSearch.Rows.Count = 0 Then Exit Sub

        ' Refuses to open another invoice while frmEntry is open with Save enabled, sending the
        ' user back to it instead.
        If stateEntry = stateNew Or stateEntry = stateEdit Or (frmEntry.btnSave.Enabled = True And Application.OpenForms().OfType(Of frmEntry).Any) Then
            frmEntry.Activate()
            frmEntry.btnSave.Focus()
            ShowMessageBox("CANCELEDIT", "", "")
            Exit Sub
        Else

            frmEntry.GridDetail.Rows.Clear()
            ' InvoiceNumber is the shared key that GetEdit below uses to load the invoice.
            InvoiceNumber = dgvSearch.CurrentRow.Cells("colInvoiceNo").Value

            If Not (Application.OpenForms().OfType(Of frmEntry)().Any) Then
                frmEntry.Show()
            Else
                If frmEntry.WindowState = FormWindowState.Minimized Then
                    frmEntry.WindowState = FormWindowState.Normal
                End If
                frmEntry.Activate()
                frmEntry.ComboBoxBinding()
                ' An already open frmEntry is restored, rebound and re-flagged before loading, so
                ' stale combo data and buttons are not reused.
                btnFlag(frmEntry)
            End If

            ' The invoice loads first, then button and field state are applied, so the loaded
            ' values take the search-mode state.
            frmEntry.GetEdit(InvoiceNumber)
            btnState(frmEntry, stateEntry)
            fieldState(frmEntry, stateEntry)

            ' jika data detail tidak ada maka preview tidak ada
            If frmEntry.GridDetail.Rows.Count = 0 Then
                frmEntry.btnPreview.Enabled = False
                frmEntry.lblPreview.ForeColor = Color.Gray
            End If

            stateEntry = stateSearch
        End If
    End Sub

    Private Sub frmSearch_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        'cek cancel adding
        If stateEntry <> "search" Then
            ' With no CANCELEDIT message text available, the handler returns without cancelling,
            ' so the form closes and no exit time is logged.
            If IsNothing(SysMsg.fGetSysMessage("", "", "CANCELEDIT")) Then
                Exit Sub
            Else
                MessageBox.Show(SysMsg.fGetSysMessage("", "", "CANCELEDIT"), SysMsg.fGetmessageType("CANCELEDIT"), _
                                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                ' Cancelling keeps this form open while frmEntry is restored and brought forward
                ' for the user to finish or cancel the edit.
                e.Cancel = True
                If frmEntry.WindowState = FormWindowState.Minimized Then
                    frmEntry.WindowState = FormWindowState.Normal
                End If
                frmEntry.Activate()
                Exit Sub
            End If
        Else
            'update log saat exit program
            Try
                ' Stamps the exit time only on this user's log rows for this program that are
                ' still open; a failure is shown and does not stop the close.
                Dim query = "UPDATE SYS_LogUser_Detail SET ExitTimestamp = GETDATE() " & _
                            "WHERE UserID = '" & Replace(strUserLogin, "'", "''") & "' AND ProgramID = '" & System.Reflection.Assembly.GetExecutingAssembly().GetName().Name & "' " & _
                            "AND ExitTimestamp IS NULL" 'cek exitTimestamp is null dikarenakan ada kasus int overflow
                DAL.runExecuteQuery(query)
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
    End Sub
#End Region

#Region "Validate Format"

    Private Sub CbPostPeriod_KeyDown(sender As Object, e As KeyEventArgs) Handles CbPostPeriod.KeyDown
        ' Enter moves focus through the filters in a fixed order: period, invoice no, FP no, date
        ' from, date to, customer, currency, then status for admins or the Search button. Combos
        ' move on only when validateComboBox accepts them.
        If e.KeyCode = Keys.Enter Then
            If validateComboBox(CbPostPeriod, CbPostPeriod.Text) Then
                txtInvoiceNo.Select()
            End If
        End If
    End Sub

    Private Sub CbPostPeriod_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles CbPostPeriod.PreviewKeyDown
        If e.KeyCode = Keys.Tab Then
            ' Tab sets the shared validateForm flag; the customer, currency and status combos do
            ' the same.
            validateForm = True
        End If
    End Sub

    Private Sub CbPostPeriod_Validated(sender As Object, e As EventArgs) Handles CbPostPeriod.Validated
        ' A period the check rejects pulls focus back, so the user cannot leave the combo with an
        ' invalid entry.
        If Not validateComboBox(CbPostPeriod, CbPostPeriod.Text) Then
            CbPostPeriod.Select()
        End If
    End Sub

    Private Sub txtInvoiceNo_KeyDown(sender As Object, e As KeyEventArgs) Handles txtInvoiceNo.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtFakturNo.Select()
        End If
    End Sub

    Private Sub txtFakturNo_KeyDown(sender As Object, e As KeyEventArgs) Handles txtFakturNo.KeyDown
        If e.KeyCode = Keys.Enter Then
            mtInvDateFrom.Select()
        End If
    End Sub

    Private Sub mtInvDateFrom_KeyDown(sender As Object, e As KeyEventArgs) Handles mtInvDateFrom.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' An empty date box just moves on; a date that fails validateDateFormat is cleared and
            ' focus stays.
            If mtInvDateFrom.Text.Trim <> "" Then
                If validateDateFormat(mtInvDateFrom, "Suspension Date From") Then
                    mtInvDateTo.Select()
                Else
                    mtInvDateFrom.Text = ""
                End If
            Else
                mtInvDateTo.Select()
            End If
        End If
    End Sub

    Private Sub mtInvDateTo_KeyDown(sender As Object, e As KeyEventArgs) Handles mtInvDateTo.KeyDown
        If e.KeyCode = Keys.Enter Then
            If mtInvDateTo.Text.Trim <> "" Then
                If validateDateFormat(mtInvDateTo, "Suspension Date To") Then
                    CbCustomer.Select()
                Else
                    mtInvDateTo.Text = ""
                End If
            Else
                CbCustomer.Select()
            End If
        End If
    End Sub

    Private Sub CbCustomer_KeyDown(sender As Object, e As KeyEventArgs) Handles CbCustomer.KeyDown
        If e.KeyCode = Keys.Enter Then
            If validateComboBox(CbCustomer, CbCustomer.Text) Then
                CbCurrency.Select()
            End If
        End If
    End Sub

    Private Sub CbCustomer_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles CbCustomer.PreviewKeyDown
        If e.KeyCode = Keys.Tab Then
            validateForm = True
        End If
    End Sub

    Private Sub CbCustomer_Validated(sender As Object, e As EventArgs) Handles CbCustomer.Validated
        ' Customer and currency are validated by the overload that takes label names rather than
        ' the typed text.
        If Not validateComboBox(CbCustomer, "Customer", "Customer") Then
            CbCustomer.Select()
        End If
    End Sub

    Private Sub CbCurrency_KeyDown(sender As Object, e As KeyEventArgs) Handles CbCurrency.KeyDown
        If e.KeyCode = Keys.Enter Then
            If validateComboBox(CbCurrency, CbCurrency.Text) Then
                If strAdminStatus = "Y" Then
                    CbStatus.Select()
                Else
                    btnSearch.Select()
                End If
            End If
        End If
    End Sub

    Private Sub CbCurrency_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles CbCurrency.PreviewKeyDown
        If e.KeyCode = Keys.Tab Then
            validateForm = True
        End If
    End Sub

    Private Sub CbCurrency_Validated(sender As Object, e As EventArgs) Handles CbCurrency.Validated
        If Not validateComboBox(CbCurrency, "Currency", "Currency") Then
            CbCurrency.Select()
        End If
    End Sub

    Private Sub CbStatus_KeyDown(sender As Object, e As KeyEventArgs) Handles CbStatus.KeyDown
        If e.KeyCode = Keys.Enter Then
            If validateComboBox(CbStatus, CbStatus.Text) Then
                btnSearch.Select()
            End If
        End If
    End Sub

    Private Sub CbStatus_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles CbStatus.PreviewKeyDown
        If e.KeyCode = Keys.Tab Then
            validateForm = True
        End If
    End Sub

    Private Sub CbStatus_Validated(sender As Object, e As EventArgs) Handles CbStatus.Validated
        ' A valid status moves focus straight to Search; an invalid one keeps focus on the combo.
        If validateComboBox(CbStatus, CbStatus.Text) Then
            btnSearch.Select()
            Exit Sub
        Else
            CbStatus.Select()
        End If
    End Sub

#End Region

    Private Sub dtInvFrom_CloseUp(sender As Object, e As EventArgs) Handles dtInvFrom.CloseUp
        ' The quoted slashes keep "/" whatever the culture's date separator, so ParseExact and the
        ' "/  /" empty check still match.
        mtInvDateFrom.Text = Me.dtInvFrom.Value.ToString("dd'/'MM'/'yyyy")

        If mtInvDateTo.Text.Trim <> "/  /" Then
            ' If To is filled and falls before the new From, To is cleared: From on day 10 with To
            ' on day 3 of the same month clears To.
            Dim dateFrom As Date = Date.ParseExact(mtInvDateFrom.Text.Trim, "dd/MM/yyyy", Globalization.CultureInfo.CurrentCulture)
            Dim dateTo As Date = Date.ParseExact(mtInvDateTo.Text.Trim, "dd/MM/yyyy", Globalization.CultureInfo.CurrentCulture)

            If dateTo < dateFrom Then
                mtInvDateTo.Clear()
            End If
        End If
        ' The To picker's earliest date becomes the From date, so picking To from the calendar
        ' cannot go before From.
        dtInvTo.MinDate = New Date(dtInvFrom.Value.Date.Year, dtInvFrom.Value.Date.Month, dtInvFrom.Value.Date.Day)
    End Sub

    Private Sub mtInvDateFrom_Validated(sender As Object, e As EventArgs) Handles mtInvDateFrom.Validated
        ' Only a filled From box is checked; a failed check returns focus to it.
        If mtInvDateFrom.Text.Trim <> "/  /" Then
            If Not validateDateFormat(mtInvDateFrom, "Invoice Date From") Then
                mtInvDateFrom.Select()
            End If
        End If
    End Sub

    Private Sub mtInvDateTo_Validated(sender As Object, e As EventArgs) Handles mtInvDateTo.Validated
        If mtInvDateTo.Text.Trim <> "/  /" Then
            If Not validateDateFormat(mtInvDateTo, "Invoice Date To") Then
                mtInvDateTo.Select()
            End If
        End If
    End Sub

    Private Sub dtInvTo_CloseUp(sender As Object, e As EventArgs) Handles dtInvTo.CloseUp
        ' Copies the To picker into its masked box with literal slashes; the MinDate set on From's
        ' close-up keeps this value no earlier than From.
        mtInvDateTo.Text = Me.dtInvTo.Value.ToString("dd'/'MM'/'yyyy")
    End Sub


End Class
