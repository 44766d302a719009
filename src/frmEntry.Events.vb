' Event handlers and lookups for a sales invoice entry form. The discount and down-payment boxes
' switch between plain digits while focused and a formatted value once left, and leaving either
' one recalculates totals through HitungTotalDetail. Customer code and customer name combos feed
' each other: choosing either loads customer details and currency and sets the due date from the
' invoice date plus the customer's credit term. The shared flags validateForm, searchName and
' defaultCustName steer these handlers. Delete marks the invoice inactive after several guards,
' and Preview hands the approver and DO list to the report forms.
Imports System.Reflection

Partial Public Class frmEntry
    Inherits System.Windows.Forms.Form

#Region "Handle Events"
    Private Sub txtDiscount_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDiscount.Enter
        If txtDiscount.Text.Trim <> "" Then
            If validateDecimal(txtDiscount, 0) Then
                ' The text is converted implicitly to Double, and "####0" writes it back as whole
                ' digits without group separators (1250.6 shows as 1251), so the user edits a bare
                ' number.
                Dim db As Double = txtDiscount.Text
                txtDiscount.Text = db.ToString("####0")
            End If
        End If
    End Sub

    Private Sub txtDiscount_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDiscount.KeyDown
        ' Enter moves focus on (discount, then down payment, then Save) only when the value passes
        ' validateDecimal, so a bad entry keeps the focus where it is.
        If e.KeyCode = Keys.Enter Then
            If validateDecimal(txtDiscount, 0) Then
                txtDP.Select()
            End If
        End If
    End Sub

    Private Sub txtDiscount_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDiscount.Leave
        If validateDecimal(txtDiscount, 0) Then
            ' The formatted value is written back before HitungTotalDetail runs, so totals are
            ' computed from what the box now shows.
            txtDiscount.Text = FormattingNoDecimalValue(txtDiscount.Text, False, True)
            HitungTotalDetail()
        End If
    End Sub

    Private Sub txtDP_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDP.Enter
        ' Unlike the discount box, there is no empty-text check here; validateDecimal alone
        ' decides whether the value is rewritten.
        If validateDecimal(txtDP, 0) Then
            Dim db As Double = txtDP.Text
            txtDP.Text = db.ToString("####0")
        End If
    End Sub

    Private Sub txtDP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDP.KeyDown
        If e.KeyCode = Keys.Enter Then
            If validateDecimal(txtDP, 0) Then
                btnSave.Select()
            End If
        End If
    End Sub

    Private Sub txtDP_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDP.Leave
        If validateDecimal(txtDP, 0) Then
            txtDP.Text = FormattingNoDecimalValue(txtDP.Text, False, True)
            HitungTotalDetail()
        End If
    End Sub

    Public Sub GetExchangeRate(ByVal currency As String)
        Dim exchangeRate As Double = 0
        Dim taxRate As Double = 0
        ' Only rates whose StartDate has already begun count, and the newest comes first, so row 0
        ' is the rate in effect now. Single quotes in the currency code are doubled so the value
        ' stays inside the SQL string literal.
        Dim strSQL As String = "SELECT ExchangeRate, TaxRate FROM MST_Exchange_Rate WHERE CurrencyCode='" & Replace(currency, "'", "''") & "' AND StartDate <= GETDATE() ORDER BY StartDate DESC"
        Dim dt As DataTable = DAL.GetDataTable(strSQL)
        If dt.Rows.Count > 0 Then
            exchangeRate = dt.Rows(0)("ExchangeRate").ToString.Trim
            ' A null TaxRate leaves taxRate at 0 rather than failing the conversion.
            If IsDBNull(dt.Rows(0)("TaxRate")) = False Then
                taxRate = dt.Rows(0)("TaxRate").ToString.Trim
            End If
            txtTransExRate.Text = FormattingNoDecimalValue(exchangeRate.ToString, False, False)
            txtTaxExRate.Text = FormattingNoDecimalValue(taxRate.ToString, False, False)
        Else
            ' When no rate row exists, the transaction rate falls back to 1 and the tax rate to 0.
            txtTransExRate.Text = "1"
            txtTaxExRate.Text = "0"
        End If
    End Sub


    Private Sub frmEntry_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' An enabled Save button is read as an unfinished edit, so the form refuses to close until
        ' that edit ends.
        If btnSave.Enabled Then
            ShowMessageBox("CANCELEDIT", "", "")
            e.Cancel = True
        End If
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' The guards run in order: freeze check, existing customer receipt, no loaded invoice,
        ' then the concurrency check. Each one exits before the user is asked to confirm.
        If Not fFreeze() Then
            ShowMessageBox("FREEZE", "", "")
            Exit Sub
        End If

        If AlreadyReceipt Then
            ShowMessageBox("ALREADYNEXT", "Sales Invoice", "have Receipt from Customer.")
            Exit Sub
        End If

        If InvoiceNumber = "" Then
            ShowMessageBox("NORECORD", "", "")
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        Dim dtTemp As New DataTable
        dtTemp = SalesInvoice.GetInvoiceData(InvoiceNumber)

        ' The row's Timestamp bytes are turned into a string and compared with strTimeStamp. If
        ' they differ, the invoice is treated as changed by another user and the delete stops.
        Dim dbTimestamp As String = System.Text.Encoding.Default.GetString(dtTemp.Rows(0)("Timestamp"))
        If dbTimestamp.Equals(strTimeStamp) = False Then
            ShowMessageBox("MULTIUSER", "", "")
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        Dim msgConf As MsgBoxResult = MsgBox(SysMsg.fGetSysMessage("", "", "YESNODEL"), MsgBoxStyle.Question + MsgBoxStyle.YesNo, SysMsg.fGetmessageType("YESNODEL"))
        ' Only Yes goes on; any other answer leaves the invoice untouched.
        If msgConf = MsgBoxResult.Yes Then
            GetEdit(InvoiceNumber)

            ' The delete is a status change to 'N' on the header and on all detail rows. Both
            ' statements go to DAL.executeMultiQuery in one collection.
            Dim strSQL As String = "UPDATE ACT_SlsInv SET Status = 'N' WHERE InvoiceNo = '" & Replace(InvoiceNumber, "'", "''") & "'"
            strCollections.Clear()
            strCollections.Add(strSQL)

            'Mark Detail as deleted
            strSQL = "UPDATE ACT_SlsInv_Detail SET Status = 'N' WHERE InvoiceNo = '" & Replace(InvoiceNumber, "'", "''") & "'"
            strCollections.Add(strSQL)

            DAL.executeMultiQuery(strCollections)

            ' Only a true DAL.transacResult goes on to reset the buttons, clear the fields and
            ' refresh the search form. On failure the form is left as it was.
            If DAL.transacResult Then
                ShowMessageBox("DELETED", "", "")
                stateList = "delete"
            Else
                Me.Cursor = Cursors.Default
                Exit Sub
            End If

            btnState(Me, stateList)
            clearFields(Me)
            frmSearch.refreshData()
        End If
        Me.Cursor = Cursors.Default
        Return
    End Sub

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        frmReport.ApproverRpt = getApproverName()
        ' The DO list goes to both report forms, so either output path has it.
        frmReport.DONoRpt = getDOList(InvoiceNumber)

        frmPrintParam.listDORpt = frmReport.DONoRpt
        ' With no currency chosen, "IDR" is assumed. This also overwrites the shared
        ' DefaultCurrency field.
        If Not IsNothing(CbCurrency.SelectedValue) Then
            DefaultCurrency = CbCurrency.SelectedValue.ToString
        Else
            DefaultCurrency = "IDR"
        End If
        ' "IDR" opens the report directly, while any other currency first shows frmPrintParam as a
        ' modal dialog.
        If DefaultCurrency = "IDR" Then
            frmReport.Show()
        Else
            frmPrintParam.ShowDialog()
        End If
    End Sub

    Private Sub CbCustomer_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles CbCustomer.Enter
    End Sub

    ' Rev 1.2 (add new periode if MST_Period already add new latest periode)
    Private Sub CbPostPeriod_DropDown(ByVal sender As Object, ByVal e As EventArgs) Handles CbPostPeriod.DropDown
        Dim selectedCode As String = ""

        ' The current code is kept because rebinding DataSource resets the selection. It is
        ' restored after the list is reloaded, so any period added since the form opened appears
        ' without losing the user's choice.
        If Not IsNothing(CbPostPeriod.SelectedValue) Then
            selectedCode = CbPostPeriod.SelectedValue
        End If

        CbPostPeriod.DataSource = MasterLibrary.GetMstPeriod(Assembly.GetExecutingAssembly.GetName.Name)
        CbPostPeriod.DisplayMember = "DisplayText"
        CbPostPeriod.ValueMember = "DisplayValue"

        ' assign back
        CbPostPeriod.SelectedValue = selectedCode
    End Sub

    Private Sub txtDiscount_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDiscount.KeyPress
        If Not IsNumericOnly(e.KeyChar) Then
            ' Besides digits, only backspace and the period are let through. All other keys are
            ' swallowed.
            If e.KeyChar = ControlChars.Back Or e.KeyChar = "." Then
                e.Handled = False
            Else
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub txtDP_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDP.KeyPress
        If Not IsNumericOnly(e.KeyChar) Then
            If e.KeyChar = ControlChars.Back Or e.KeyChar = "." Then
                e.Handled = False
            Else
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Resolves a typed customer name to a customer code. Exactly one matching customer is selected
    ''' automatically, with its info and currency. Several matches leave the code blank so the user
    ''' picks from the narrowed CbCustomer list.
    ''' </summary>
    Private Sub cmbCustomerName_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCustomerName.Validated
        If Not cmbCustomerName.Text.Trim = "" Then
            ' Work is redone only when no code is selected yet or the name differs from
            ' defaultCustName. Customer info is cleared only in the second case.
            If IsNothing(CbCustomer.SelectedValue) Or defaultCustName <> cmbCustomerName.Text.Trim Then
                If defaultCustName <> cmbCustomerName.Text.Trim Then
                    ClearCustomerInfo()
                End If
                CbCustomer.SelectedValue = ""

                If validateComboBoxCustomerName(cmbCustomerName, cmbCustomerName.Text.Trim) Then
                    Dim dt As DataTable = MasterLibrary.GetMstCustomerByName(cmbCustomerName.Text.Trim)
                    CbCustomer.DataSource = dt
                    CbCustomer.DisplayMember = "CustomerName"
                    CbCustomer.ValueMember = "CustomerCode"

                    ' searchName is raised while the by-name list is bound and stays True only
                    ' when the name still equals defaultCustName.
                    searchName = True

                    If dt.Rows.Count = 1 Then
                        CbCustomer.SelectedValue = dt.Rows(0)("CustomerCode").ToString
                        Call getCustomerInfoByCode(CbCustomer.SelectedValue)
                        'get currency as per customer
                        DefaultCurrency = getCurrencyByCustomerCd(CbCustomer.SelectedValue)
                    Else
                        CbCustomer.SelectedValue = ""
                        CbCustomer.Text = ""
                    End If

                    If defaultCustName <> cmbCustomerName.Text.Trim Then
                        searchName = False
                    End If

                End If
            End If

            ' The due date is worked out only when the invoice date holds a whole, real date.
            Dim d As DateTime
            If Not IsNothing(CbCustomer.SelectedValue) And DateTime.TryParseExact(mtInvDate.Text, "dd/MM/yyyy", System.Globalization.DateTimeFormatInfo.InvariantInfo, System.Globalization.DateTimeStyles.None, d) Then
                Dim newdate As DateTime
                Dim creditTerm As Decimal = 0
                creditTerm = getDueDateByCustomerCd(CbCustomer.SelectedValue)
                ' The credit term is added as days. For example, a 30-day term gives a due date 30
                ' days after the invoice date, and that date becomes the earliest one dtDueDate
                ' will accept.
                newdate = d.AddDays(Convert.ToDouble(creditTerm))
                mtDueDate.Text = newdate.ToString("dd/MM/yyyy")
                dtDueDate.MinDate = New DateTime(newdate.Year, newdate.Month, newdate.Day)
            End If
        End If
    End Sub

    Private Sub CbCustomer_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles CbCustomer.Validated
        ' validateForm is False while the mouse is over Cancel, so clicking Cancel does not set
        ' off customer validation and its prompts.
        If validateForm Then
            If Not CbCustomer.Text.Trim = "" Then
                If validateComboBox(CbCustomer, "Customer", "Customer") Then
                    ' Old customer info is cleared before the new code's details are loaded, so no
                    ' fields from the previous customer remain.
                    ClearCustomerInfo()
                    Call getCustomerInfoByCode(CbCustomer.SelectedValue)
                    'get currency as per customer
                    DefaultCurrency = getCurrencyByCustomerCd(CbCustomer.SelectedValue)
                    If defaultCustName <> cmbCustomerName.SelectedValue Then
                        searchName = False
                    End If
                End If

                Dim d As DateTime
                If Not IsNothing(CbCustomer.SelectedValue) And DateTime.TryParseExact(mtInvDate.Text, "dd/MM/yyyy", System.Globalization.DateTimeFormatInfo.InvariantInfo, System.Globalization.DateTimeStyles.None, d) Then
                    Dim newdate As DateTime
                    Dim creditTerm As Decimal = 0
                    creditTerm = getDueDateByCustomerCd(CbCustomer.SelectedValue)
                    newdate = d.AddDays(Convert.ToDouble(creditTerm))
                    mtDueDate.Text = newdate.ToString("dd/MM/yyyy")
                    dtDueDate.MinDate = New DateTime(newdate.Year, newdate.Month, newdate.Day)
                End If
            End If
        End If
    End Sub

    Private Sub btnCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.MouseEnter
        validateForm = False
    End Sub

    Private Sub btnCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.MouseLeave
        validateForm = True
    End Sub

    Private Sub CbCustomer_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles CbCustomer.DropDown
        Dim selectedCode As String = ""

        If Not IsNothing(CbCustomer.SelectedValue) Then
            selectedCode = CbCustomer.SelectedValue
        End If

        Dim dt As DataTable
        ' The list narrows to customers sharing the selected name only when that name equals
        ' defaultCustName and more than one customer has it. Otherwise the full customer list is
        ' used. In every case the previous code is selected again afterwards.
        If Not IsNothing(cmbCustomerName.SelectedValue) And defaultCustName = cmbCustomerName.SelectedValue Then
            dt = MasterLibrary.GetMstCustomerByName(cmbCustomerName.SelectedValue)
            If dt.Rows.Count > 1 Then
                CbCustomer.DataSource = dt
            Else
                CbCustomer.DataSource = MasterLibrary.GetMstCustomer
            End If
            CbCustomer.DisplayMember = "CustomerName"
            CbCustomer.ValueMember = "CustomerCode"
        End If
        CbCustomer.SelectedValue = selectedCode
    End Sub

    Private Sub CbCustomer_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CbCustomer.KeyUp
        ' Emptying the text also sets SelectedValue to "", so later handlers do not act on an
        ' earlier code.
        If CbCustomer.Text.Trim = "" Then
            CbCustomer.SelectedValue = ""
        End If
    End Sub

    Private Sub mtInvDate_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles mtInvDate.KeyUp
        ' A blank masked date trims down to its separators "/  /". The due date's lower limit then
        ' drops back to the fixed floor, so no stale minimum from an earlier date remains.
        If mtInvDate.Text.Trim = "/  /" Then
            dtDueDate.MinDate = New DateTime(1990, 1, 1)
        End If
    End Sub
#End Region

#Region "Other Functions"

    Public Function getApproverName() As String
        Dim strSQL As String
        ' Takes Dummy1 from the first active approver lookup row for invoices. There is no ORDER
        ' BY, so if several rows match, the one returned is not fixed. If none match, the result
        ' is "".
        strSQL = "SELECT Dummy1 FROM MST_Lookup_Detail WHERE Status='Y' AND TableID='MST_Approver' AND Dummy2='INVOICE' AND Name = 'APPROVED BY'"
        Dim dtTemp As DataTable

        dtTemp = DAL.GetDataTable(strSQL)
        Dim approver As String = ""
        If dtTemp.Rows.Count > 0 Then
            approver = dtTemp.Rows(0)("Dummy1").ToString.Trim
        End If

        Return approver
    End Function

    Private Function getDOList(ByVal invNo As String) As String
        Dim strSQL As String
        ' Only active detail rows count, and DISTINCT lists each DO number once.
        strSQL = "SELECT DISTINCT DONo FROM ACT_SlsInv_Detail a WHERE a.Status='Y' AND a.InvoiceNo = '" & Replace(invNo, "'", "''") & "'"
        Dim dtTemp As DataTable

        dtTemp = DAL.GetDataTable(strSQL)
        Dim strList As String = ""
        If dtTemp.Rows.Count > 0 Then
            For i As Integer = 0 To dtTemp.Rows.Count - 1
                ' The numbers are joined with line breaks and no trailing break. For example, DOs
                ' A and B give "A" & vbCrLf & "B", and no rows give "".
                If i = 0 Then
                    strList = dtTemp.Rows(i)("DONo").ToString.Trim
                Else
                    strList &= vbCrLf & dtTemp.Rows(i)("DONo").ToString.Trim
                End If
            Next
        End If

        Return strList
    End Function
#End Region

    Private Sub txtFPNo1_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFPNo1.Validated
        If validateForm Then
            If Not IsNothing(txtFPNo1.Text) And txtFPNo1.Text.Trim <> "" Then
                ' The first FP number part needs at least 4 characters with a period as the 4th,
                ' so "010.123" passes and "0101" fails. OrElse keeps Substring from running on
                ' text shorter than 4.
                If txtFPNo1.Text.Trim.Length < 4 OrElse txtFPNo1.Text.Substring(3, 1) <> "." Then
                    ShowMessageBox("LESSTHAN", "1st FPNo.", "4 Digits including period char (.)")
                    ' Focus goes back to the box so the user corrects the number before moving on.
                    txtFPNo1.Select()
                End If
            End If

        End If
    End Sub
End Class
