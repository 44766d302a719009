' A Windows Forms screen for entering and editing sales invoices. It has a header with posting
' period, customer, invoice and due dates and currency, and a detail grid filled through the
' frmAddDetail dialog. Totals, VAT and grand total are recomputed from that grid. The form moves
' between new, edit and search modes through the shared stateEntry, with btnState and fieldState
' applying each mode. It shares state such as InvoiceNumber, validateForm, DefaultCurrency,
' searchName and currencySelected with other code. Load and New both bind the combo boxes before
' setting defaults, and the customer handlers keep the code and name combos in step.
Partial Public Class frmEntry
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Ticks refresh the clock label with day-first date and 24-hour time.
        lblCurrentTime.Text = DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss")
    End Sub

    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        ' Lines cannot be added before a customer is chosen, by its code as well as its name.
        If cmbCustomerName.Text.Trim().Length <= 0 Or CbCustomer.Text.Trim() = "" Then
            ' After the warning, focus moves to the customer code combo and no detail dialog
            ' opens.
            Call ShowMessageBox("MANDATORY", "Customer", "")
            CbCustomer.Select()
            Exit Sub
        End If
        ' SelectedValue is Nothing when no currency is chosen. The shared currencySelected is then
        ' an empty string, and it is set before the dialog is shown.
        If IsNothing(CbCurrency.SelectedValue) = True Then
            currencySelected = ""
        Else
            currencySelected = CbCurrency.SelectedValue
        End If

        ' The dialog is reused through its default instance, so its grid is emptied on each call
        ' to start from no pending lines.
        frmAddDetail.dgvDetail.Rows.Clear()
        frmAddDetail.ShowDialog()
        txtDiscount.Select()
    End Sub

    Private Sub frmEntry_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call btnFlag(Me)
        lblUsername.Text = SalesInvoice.getUsername(strUserLogin)
        ComboBoxBinding()

        ' In new mode the fields are cleared and defaults are set: the current period as yyyyMM,
        ' today's invoice date, and a due date that cannot be earlier than today.
        If stateEntry = stateNew Then
            Call clearFields(Me)
            GridDetail.Rows.Clear()
            lblVATFlag.Text = "010"
            CbPostPeriod.SelectedValue = String.Format("{0:yyyyMM}", DateTime.Now)
            mtInvDate.Text = String.Format("{0:dd/MM/yyyy}", DateTime.Now)
            dtDueDate.MinDate = New Date(Now.Year, Now.Month, Now.Day)
            CbPostPeriod.Select()
            Call btnState(Me, stateEntry)
            Call fieldState(Me, stateEntry)
        Else
            btnAdd.Enabled = False
            btnRemove.Enabled = False
            lblAdd.ForeColor = Color.Gray
            lblRemove.ForeColor = Color.Gray
        End If

        ' A False result from fFreeze locks all three panels. The New and Edit buttons repeat the
        ' same check and show the FREEZE message.
        If fFreeze() = False Then
            pnlBtn.Enabled = False
            pnlHeader.Enabled = False
            pnlEntry.Enabled = False
        End If

        SetDisableHeader()

        ' validateForm stays True while the form is editable; Cancel sets it back to False.
        validateForm = True

        Call ToolTip1.SetToolTip(txtInvoiceNo, "If not input, InvoiceNo will be generated automatically.")
        Call ToolTip1.SetToolTip(txtFPNo1, "If new mode, Flag VAT will automatically filled based on Customer selection.")
        Call ToolTip1.SetToolTip(txtFPNo2, "If blank, FPNo will be generated automatically.")
        Call ToolTip1.SetToolTip(CbCustomer, "Please select Customer.")
        Call ToolTip1.SetToolTip(cmbCustomerName, "You can search by Customer Name.")
        Call ToolTip1.SetToolTip(CbCurrency, "Currency will be automatically selected based on detail transaction.")

        Timer1.Start()
    End Sub

    Sub ComboBoxBinding()
        ' The period list is requested with the running assembly's name, and its DisplayValue must
        ' match the yyyyMM strings assigned elsewhere.
        CbPostPeriod.DataSource = MasterLibrary.GetMstPeriod(Reflection.Assembly.GetExecutingAssembly.GetName.Name)
        CbPostPeriod.DisplayMember = "DisplayText"
        CbPostPeriod.ValueMember = "DisplayValue"

        CbCustomer.DataSource = MasterLibrary.GetMstCustomer
        CbCustomer.DisplayMember = "CustomerName"
        CbCustomer.ValueMember = "CustomerCode"

        ' Name and value are both the customer name here, so this combo's SelectedValue is a name
        ' string. It is compared with defaultCustName in the selection handlers.
        cmbCustomerName.DataSource = MasterLibrary.GetMstCustomerName
        cmbCustomerName.DisplayMember = "CustomerName"
        cmbCustomerName.ValueMember = "CustomerName"

        CbCurrency.DataSource = MasterLibrary.GetMstCurrency
        CbCurrency.DisplayMember = "CurrencyName"
        CbCurrency.ValueMember = "CurrencyCode"
    End Sub

    Private Sub dtInvDate_CloseUp(sender As Object, e As EventArgs) Handles dtInvDate.CloseUp
        mtInvDate.Text = Format(dtInvDate.Value, "dd/MM/yyyy")
        ' "/  /" is what the masked due-date box holds when it is empty. An existing due date is
        ' first reset to the new invoice date.
        If mtDueDate.Text.Trim <> "/  /" Then
            mtDueDate.Text = mtInvDate.Text
        End If

        'min date
        Dim dc As Date = dtInvDate.Value
        ' The picker cannot go earlier than the invoice date, and the block below can raise that
        ' floor again.
        dtDueDate.MinDate = New Date(dc.Year, dc.Month, dc.Day)
        Call mtInvDate.Select()

        If IsNothing(CbCustomer.SelectedValue) = False And mtInvDate.Text.Trim <> "/  /" Then
            ' The text was written just above as dd/MM/yyyy, and invariant culture keeps the parse
            ' independent of the machine's regional settings.
            Dim dt As Date = Date.ParseExact(mtInvDate.Text, "dd/MM/yyyy", System.Globalization.DateTimeFormatInfo.InvariantInfo)
            Dim dtDue As Date
            Dim decDueDate As Decimal = 0
            decDueDate = getDueDateByCustomerCd(CbCustomer.SelectedValue)
            ' The customer's settlement term is added as days: a term of 30 puts the due date 30
            ' days after the invoice date, and a term of 0 keeps it equal.
            dtDue = dt.AddDays(decDueDate)
            mtDueDate.Text = dtDue.ToString("dd/MM/yyyy")

            dtDueDate.MinDate = New Date(dtDue.Year, dtDue.Month, dtDue.Day)
        End If
    End Sub

    Private Sub dtDueDate_CloseUp(sender As Object, e As EventArgs) Handles dtDueDate.CloseUp
        mtDueDate.Text = Format(dtDueDate.Value, "dd/MM/yyyy")
        Call mtDueDate.Select()
    End Sub

    ''' <summary>
    ''' Leaves edit or new mode without saving: the form goes back to search mode and reloads the
    ''' current invoice through GetEdit if one is loaded.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Call btnFlag(Me)

        stateEntry = stateSearch
        Call clearFields(Me)

        If InvoiceNumber <> "" Then
            Call GetEdit(InvoiceNumber)
        Else
            ' With no invoice loaded there is nothing to edit, delete or preview, so those buttons
            ' and their labels are greyed out.
            btnEdit.Enabled = False
            btnDelete.Enabled = False
            btnPreview.Enabled = False
            lblEdit.ForeColor = Color.Gray
            lblDelete.ForeColor = Color.Gray
            lblPreview.ForeColor = Color.Gray
        End If
        Call btnState(Me, stateEntry)
        Call fieldState(Me, stateEntry)

        btnAdd.Enabled = False
        btnRemove.Enabled = False
        lblAdd.ForeColor = Color.Gray
        lblRemove.ForeColor = Color.Gray

        ' stateEntry is assigned again after the helper calls, so the form ends in search mode
        ' whatever GetEdit did with it.
        stateEntry = stateSearch
        validateForm = False

    End Sub

    Private Sub btnNew_Click(sender As Object, e As EventArgs) Handles btnNew.Click
        If fFreeze() = False Then
            ShowMessageBox("FREEZE", "", "")
            Exit Sub
        End If

        stateEntry = stateNew

        Call ComboBoxBinding()
        Call btnState(Me, stateEntry)
        Call clearFields(Me)
        Call fieldState(Me, stateEntry)

        GridDetail.Rows.Clear()
        InvoiceNumber = ""

        ' The default currency is fetched fresh because a new invoice has no customer yet.
        DefaultCurrency = GetDefaultCurrency()
        CbPostPeriod.SelectedValue = String.Format("{0:yyyyMM}", DateTime.Now)
        mtInvDate.Text = String.Format("{0:dd/MM/yyyy}", DateTime.Now)
        CbPostPeriod.Select()
        SetDisableHeader()

        Call ClearCreateModifyUser()

        ' With the grid just cleared, this call writes zero into every total box.
        Call HitungTotalDetail()

        validateForm = True
    End Sub

    Private Sub ClearCreateModifyUser()
        TxtCreatedUser.Clear()
        TxtCreatedDate.Clear()
        TxtModUser.Clear()
        TxtModDate.Clear()
    End Sub

    Private Sub btnEdit_Click(sender As Object, e As EventArgs) Handles btnEdit.Click
        If fFreeze() = False Then
            ShowMessageBox("FREEZE", "", "")
            Exit Sub
        End If

        stateEntry = "edit"

        Call btnState(Me, stateEntry)
        Call fieldState(Me, stateEntry)
        ' The posting period can change only while the invoice has no number; once saved it stays
        ' fixed.
        If InvoiceNumber = "" Then
            CbPostPeriod.Enabled = True
        Else
            CbPostPeriod.Enabled = False
        End If

        SetDisableHeader()
        txtFPNo1.Select()

        validateForm = True

    End Sub

    Sub SetDisableHeader()
        ' A saved invoice locks its period, FP number and invoice date. Customer and currency
        ' unlock only while the grid has no rows, so they cannot change under existing lines.
        If InvoiceNumber <> "" Then
            CbPostPeriod.Enabled = False
            txtFPNo2.ReadOnly = True
            mtInvDate.ReadOnly = True
            dtInvDate.Enabled = False
            CbCustomer.Enabled = False
            cmbCustomerName.Enabled = False

            If GridDetail.Rows.Count = 0 Then
                CbCustomer.Enabled = True
                cmbCustomerName.Enabled = True
                CbCurrency.Enabled = True
            Else
                CbCustomer.Enabled = False
                cmbCustomerName.Enabled = False
                CbCurrency.Enabled = False
            End If
        End If
        ' Address, contact, exchange-rate and total boxes are filled by the code in every mode, so
        ' they are always read-only.
        txtAddress1.ReadOnly = True
        txtAddress2.ReadOnly = True
        txtAddress3.ReadOnly = True
        txtAddress4.ReadOnly = True
        txtContact.ReadOnly = True
        txtTaxExRate.ReadOnly = True
        txtTransExRate.ReadOnly = True
        txtTotalCase.ReadOnly = True
        txtTotalQty.ReadOnly = True
        txtTotalWeight.ReadOnly = True
        txtTotalAmount.ReadOnly = True
        txtVAT.ReadOnly = True
        txtGrandTotal.ReadOnly = True
        txtCity.ReadOnly = True
        txtProvince.ReadOnly = True
        txtCountry.ReadOnly = True
        txtKodePos.ReadOnly = True
        txtPhone.ReadOnly = True
        txtFax.ReadOnly = True
    End Sub

    Function getContactName(ByVal custCd As String) As String
        Dim retVal As String = ""
        Dim dt As DataTable

        ' Quotes in the code are doubled to fit inside the SQL literal. Only active customers
        ' match, and an empty string is returned when no row matches.
        Dim sSQL As String = "SELECT Contact FROM MST_Customer WHERE Status='Y' AND CustomerCode = '" & Replace(custCd, "'", "''") & "'"
        dt = DAL.GetDataTable(sSQL)

        If dt.Rows.Count > 0 Then
            retVal = dt.Rows(0).Item("Contact").ToString.Trim
        Else
            retVal = ""
        End If

        Return retVal
    End Function

    Function getCurrencyByCustomerCd(ByVal custCd As String) As String
        Dim retVal As String = ""
        Dim dt As DataTable

        Dim sSQL As String = "SELECT CurrencyCode FROM MST_Customer WHERE Status='Y' AND CustomerCode = '" & Replace(custCd, "'", "''") & "'"
        dt = DAL.GetDataTable(sSQL)

        If dt.Rows.Count > 0 Then
            retVal = dt.Rows(0).Item("CurrencyCode").ToString.Trim
        Else
            retVal = ""
        End If

        Return retVal
    End Function

    Function getDueDateByCustomerCd(ByVal custCd As String) As Decimal
        Dim retVal As Decimal = 0
        Dim dt As DataTable

        ' The term comes from the customer's active settlement condition. The method returns 0
        ' when the customer, the condition or the term value is missing.
        Dim sSQL As String = "SELECT a.SettleTermCode, b.Term FROM MST_Customer a INNER JOIN MST_Settlement_Condition b ON a.SettleTermCode=b.SettleTermCode AND b.Status='Y' WHERE a.Status='Y' AND CustomerCode = '" & Replace(custCd, "'", "''") & "'"
        dt = DAL.GetDataTable(sSQL)

        If dt.Rows.Count > 0 Then
            If IsDBNull(dt.Rows(0).Item("Term")) = False Then
                ' The trimmed text is converted implicitly to Decimal.
                retVal = dt.Rows(0).Item("Term").ToString.Trim
            End If
        End If

        Return retVal
    End Function

    Private Sub CbCustomer_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles CbCustomer.SelectionChangeCommitted
        ' Choosing a code clears the old customer details, moves the name combo to the same
        ' customer, reloads the details and takes that customer's currency as the default.
        If CbCustomer.SelectedValue IsNot Nothing Then
            Call ClearCustomerInfo()
            cmbCustomerName.SelectedValue = CbCustomer.SelectedValue
            Call getCustomerInfoByCode(CbCustomer.SelectedValue)
            DefaultCurrency = getCurrencyByCustomerCd(CbCustomer.SelectedValue)
            ' searchName is cleared when the chosen customer's name differs from defaultCustName.
            If defaultCustName <> cmbCustomerName.SelectedValue Then
                searchName = False
            End If
        End If
    End Sub

    Private Sub cmbCustomerName_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbCustomerName.SelectionChangeCommitted
        ' Runs only for a non-empty name, and only when no code is selected or the name differs
        ' from defaultCustName.
        If (Not IsNothing(cmbCustomerName.SelectedValue)) And (cmbCustomerName.SelectedValue <> "") Then
            If IsNothing(CbCustomer.SelectedValue) Or defaultCustName <> cmbCustomerName.SelectedValue Then
                If defaultCustName <> cmbCustomerName.SelectedValue Then
                    Call ClearCustomerInfo()
                End If
                CbCustomer.SelectedValue = ""
                If validateComboBoxCustomerName(cmbCustomerName, cmbCustomerName.SelectedValue) Then

                    ' The code combo is rebound to only the customers with this name. Exactly one
                    ' match is selected and loaded at once; with several, the code box is blanked
                    ' so the user must pick one.
                    Dim dt As DataTable = MasterLibrary.GetMstCustomerByName(cmbCustomerName.SelectedValue)
                    CbCustomer.DataSource = dt
                    CbCustomer.DisplayMember = "CustomerName"
                    CbCustomer.ValueMember = "CustomerCode"
                    searchName = True
                    If dt.Rows.Count = 1 Then
                        CbCustomer.SelectedValue = dt.Rows(0).Item("CustomerCode").ToString
                        getCustomerInfoByCode(CbCustomer.SelectedValue)
                        DefaultCurrency = getCurrencyByCustomerCd(CbCustomer.SelectedValue)
                    Else
                        CbCustomer.SelectedValue = ""
                        CbCustomer.Text = ""
                    End If

                    If defaultCustName <> cmbCustomerName.SelectedValue Then
                        searchName = False
                    End If
                End If
            End If
        End If
    End Sub

    Sub HitungTotalDetail()
        Dim decTotalQty As Double = 0
        Dim decTotalWgt As Double = 0
        Dim decSubAmount As Double = 0
        Dim decSubCase As Double = 0
        Dim decDisc As Double = 0
        Dim decDP As Double = 0
        Dim decVAT As Double = 0
        Dim decGrandtotal As Double = 0

        For i As Integer = 0 To GridDetail.Rows.Count - 1
            ' Rows whose header cell holds "X" are left out of every sum.
            If Not GridDetail.Rows(i).HeaderCell.Value Is "X" Then
                decSubCase = decSubCase + Convert.ToDouble(GridDetail.Rows(i).Cells("colCase").Value)
                decTotalQty = decTotalQty + Convert.ToDouble(GridDetail.Rows(i).Cells("colQty").Value)
                decTotalWgt = decTotalWgt + Convert.ToDouble(GridDetail.Rows(i).Cells("colWeight").Value)
                decSubAmount = decSubAmount + Convert.ToDouble(GridDetail.Rows(i).Cells("colAmount").Value)
            End If
        Next

        txtTotalCase.Text = FormattingNoDecimalValue(decSubCase.ToString, False, False)
        txtTotalQty.Text = FormattingNoDecimalValue(decTotalQty.ToString, False, False)
        txtTotalWeight.Text = FormattingNoDecimalValue(decTotalWgt.ToString, False, False)
        txtTotalAmount.Text = FormattingNoDecimalValue(decSubAmount.ToString, False, True)

        ' The trimmed discount and down-payment text is converted implicitly to Double; empty
        ' boxes count as zero.
        If txtDiscount.Text.Length > 0 Then
            decDisc = txtDiscount.Text.Trim
        End If

        If txtDP.Text.Length > 0 Then
            decDP = txtDP.Text.Trim
        End If

        ' With a subtotal of zero or less, VAT and grand total stay 0 even when a discount or down
        ' payment is entered.
        If decSubAmount > 0 Then
            Dim VATFlag As String = ""
            ' The VAT flag is the first three characters of the FP number; a blank FP number gives
            ' an empty flag, which counts as taxable.
            If txtFPNo1.Text.Trim.Length > 0 Then
                VATFlag = Strings.Left(txtFPNo1.Text, 3)
            End If

            ' An unset includeVAT is treated as "Y", so VAT is charged by default.
            If IsNothing(includeVAT) Then
                includeVAT = "Y"
            End If

            ' Example: subtotal 1000, discount 100 and down payment 0 give VAT (1000-100-0)*0.1 =
            ' 90 and a grand total of 990. Flag "070" or includeVAT "N" gives VAT 0 and a grand
            ' total of 900.
            If VATFlag = "070" Or includeVAT = "N" Then
                decVAT = 0
            Else
                decVAT = (decSubAmount - decDisc - decDP) * 0.1
            End If

            decGrandtotal = decSubAmount - decDisc - decDP + decVAT
        End If

        '--show hasil
        txtDiscount.Text = FormattingNoDecimalValue(decDisc.ToString, False, True)
        ' Discount and down payment are written back in the same number format as the computed
        ' totals.
        txtDP.Text = FormattingNoDecimalValue(decDP.ToString, False, True)
        txtVAT.Text = FormattingNoDecimalValue(decVAT.ToString, False, True)
        txtGrandTotal.Text = FormattingNoDecimalValue(decGrandtotal.ToString, False, True)

    End Sub

End Class
