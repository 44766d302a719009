' Loads a stored sales invoice into the entry form, fills customer details from the customer
' master by code or by partial name, and moves focus between header fields when Enter is pressed.
' GetEdit reads the header and detail tables and pushes them into the controls. It calls
' getCustomerInfoByCode and GetLastCreateAndModified, fills GridDetail, and finishes with
' HitungTotalDetail. The methods share form-level state: stateEntry, DefaultCurrency,
' defaultCustName, searchName, includeVAT, AlreadyReceipt and the VAT flag label. Call order
' matters, because the customer lookup can overwrite fields that GetEdit has already set.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports AC02
Imports System.Data.SqlClient

Partial Public Class frmEntry
    Inherits Form

    ''' <summary>
    ''' Fills the whole form from one invoice number. An empty number returns early, and a number
    ''' with no header row leaves the controls as they were. Either way, AlreadyReceipt has already
    ''' been reset by then.
    ''' </summary>
    Public Sub GetEdit(invNumber As String)
        Dim dtHeader As New DataTable
        Dim dt As New DataTable
        Dim exchangeRate As Decimal
        Dim taxRate As Decimal

        ' Reset before anything else so that a flag raised by a previously loaded invoice does not
        ' carry over to this one, even when the method returns early.
        AlreadyReceipt = False

        If String.IsNullOrEmpty(invNumber) Then Exit Sub
        dtHeader = SalesInvoice.GetInvoiceData(invNumber)
        dt = SalesInvoice.GetInvoiceDetailData(invNumber)

        If dtHeader.Rows.Count > 0 Then
            ' The Timestamp column's raw bytes are turned into a string with the system default
            ' encoding and kept in strTimeStamp.
            strTimeStamp = System.Text.Encoding.Default.GetString(dtHeader.Rows(0)("Timestamp"))

            CbPostPeriod.SelectedValue = dtHeader.Rows(0)("PostPer").ToString().Trim
            txtInvoiceNo.Text = dtHeader.Rows(0)("InvoiceNo").ToString().Trim
            ' FPNo must be at least 4 characters long, or the Substring calls throw. For example,
            ' "010.0001234" splits into FPNo1 "010." and FPNo2 "0001234", and the VAT flag label
            ' gets "010".
            Dim FPNo As String = dtHeader.Rows(0)("FPNo").ToString().Trim
            Dim FPNo1 As String = FPNo.Substring(0, 4)
            Dim FPNo2 As String = FPNo.Substring(4, (FPNo.Length - 4))
            ' The label is set before getCustomerInfoByCode runs. Because it is then non-empty,
            ' that lookup keeps this flag unless stateEntry is "new".
            lblVATFlag.Text = FPNo1.Substring(0, 3)
            txtFPNo1.Text = FPNo1
            txtFPNo2.Text = FPNo2
            Dim invDate As Date = dtHeader.Rows(0)("InvoiceDate")
            mtInvDate.Text = invDate.ToString("dd'/'MM'/'yyyy")

            ' If the code is not in the combo's list, SelectedValue stays Nothing and the customer
            ' master lookup is skipped.
            CbCustomer.SelectedValue = dtHeader.Rows(0)("CustomerCode").ToString().Trim()
            If Not IsNothing(CbCustomer.SelectedValue) Then
                ' The lookup rewrites the customer name, the addresses, the contact and txtFPNo1.
                ' txtFPNo1 becomes the three-character flag plus a dot.
                getCustomerInfoByCode(CbCustomer.SelectedValue)
            End If
            ' These fields are reassigned after the lookup so that the name, addresses and contact
            ' stored on the invoice win over the current customer master values.
            cmbCustomerName.Text = dtHeader.Rows(0)("CustomerName").ToString().Trim()
            txtAddress1.Text = dtHeader.Rows(0)("Address1").ToString().Trim()
            txtAddress2.Text = dtHeader.Rows(0)("Address2").ToString().Trim()
            txtAddress3.Text = dtHeader.Rows(0)("Address3").ToString().Trim()
            txtAddress4.Text = dtHeader.Rows(0)("Address4").ToString().Trim()
            txtContact.Text = dtHeader.Rows(0)("Contact").ToString().Trim()

            CbCurrency.SelectedValue = dtHeader.Rows(0)("CurrencyCode").ToString().Trim()

            ' When the stored currency code is not in the combo, the default currency falls back
            ' to GetDefaultCurrency instead of the invoice's own code.
            If Not IsNothing(CbCurrency.SelectedValue) Then
                DefaultCurrency = CbCurrency.SelectedValue
            Else
                DefaultCurrency = GetDefaultCurrency()
            End If

            Dim dueDate As Date = dtHeader.Rows(0)("DueDate")
            mtDueDate.Text = dueDate.ToString("dd'/'MM'/'yyyy")

            ' A null tax rate shows as 0.
            taxRate = 0
            If Not IsDBNull(dtHeader.Rows(0)("TaxRate")) Then
                taxRate = dtHeader.Rows(0)("TaxRate")
            End If

            txtTaxExRate.Text = FormattingNoDecimalValue(taxRate.ToString(), True)

            ' A null exchange rate shows as 0, but a stored 0 is shown as 1. So 0 here means the
            ' column was null.
            exchangeRate = 0
            If Not IsDBNull(dtHeader.Rows(0)("ExchangeRate")) Then
                exchangeRate = dtHeader.Rows(0)("ExchangeRate")
                If exchangeRate = 0 Then exchangeRate = 1
            End If

            txtTransExRate.Text = FormattingNoDecimalValue(exchangeRate.ToString(), True)

            ' Status "N" makes the invoice read-only on screen: Edit and Delete are disabled and
            ' stateEntry is set to "delete".
            If dtHeader.Rows(0)("Status").ToString().Trim() = "N" Then
                btnEdit.Enabled = False
                btnDelete.Enabled = False
                stateEntry = "delete"
            End If

            ' These totals are converted straight to Double with no DBNull check, so every one of
            ' them must be non-null in the header row.
            Dim totCase As Double = dtHeader.Rows(0)("TotalCase")
            Dim totQty As Double = dtHeader.Rows(0)("TotalQty")
            Dim totWeight As Double = dtHeader.Rows(0)("TotalWeight")
            Dim totAmount As Double = dtHeader.Rows(0)("InvoiceAmount")
            Dim disc As Double = dtHeader.Rows(0)("Discount")
            Dim dp As Double = dtHeader.Rows(0)("DP")
            Dim vat As Double = dtHeader.Rows(0)("VAT")
            Dim grandTotal As Double = dtHeader.Rows(0)("TotalAmount")

            txtTotalCase.Text = FormattingNoDecimalValue(totCase.ToString())
            txtTotalQty.Text = FormattingNoDecimalValue(totQty.ToString())
            txtTotalWeight.Text = FormattingNoDecimalValue(totWeight.ToString())
            txtTotalAmount.Text = FormattingNoDecimalValue(totAmount.ToString(), False, True)
            txtDiscount.Text = FormattingNoDecimalValue(disc.ToString(), True)
            txtDP.Text = FormattingNoDecimalValue(dp.ToString(), True)
            txtVAT.Text = FormattingNoDecimalValue(vat.ToString(), True)
            txtGrandTotal.Text = FormattingNoDecimalValue(grandTotal.ToString(), True)

            GetLastCreateAndModified(invNumber)

            ' The grid is cleared first so that row index i from the detail table matches grid row
            ' i as each row is added.
            GridDetail.Rows.Clear()
            If dt.Rows.Count > 0 Then

                ' Only when strAdminStatus is "Y" is the per-line status column shown. It is still
                ' filled for every row either way.
                If strAdminStatus = "Y" Then
                    GridDetail.Columns("colStatus").Visible = True
                Else
                    GridDetail.Columns("colStatus").Visible = False
                End If

                For i As Integer = 0 To dt.Rows.Count - 1
                    GridDetail.Rows.Add()
                    GridDetail.Rows(i).Cells("colseqno").Value = dt.Rows(i)("InvSeqNo").ToString().Trim()
                    GridDetail.Rows(i).Cells("colHandlingClass").Value = dt.Rows(i)("HandlingClassCode").ToString().Trim()
                    GridDetail.Rows(i).Cells("colDlvChargeNo").Value = dt.Rows(i)("DCNo").ToString().Trim()
                    GridDetail.Rows(i).Cells("colDONo").Value = dt.Rows(i)("DONo").ToString().Trim()

                    ' Nullable dates become an empty cell; other dates are formatted as
                    ' dd/MM/yyyy.
                    If dt.Rows(i)("DODate") IsNot DBNull.Value Then
                        Dim deliveryOrderDate As Date = dt.Rows(i)("DODate")
                        GridDetail.Rows(i).Cells("colDlvOrderDate").Value = deliveryOrderDate.ToString("dd'/'MM'/'yyyy")
                    Else
                        GridDetail.Rows(i).Cells("colDlvOrderDate").Value = ""
                    End If

                    GridDetail.Rows(i).Cells("colCommercialFlag").Value = dt.Rows(i)("CommercialFlag").ToString().Trim()
                    GridDetail.Rows(i).Cells("colCustPONo").Value = dt.Rows(i)("CustPONo").ToString().Trim()
                    GridDetail.Rows(i).Cells("colSONo").Value = dt.Rows(i)("SONo").ToString().Trim()
                    GridDetail.Rows(i).Cells("colCustomer").Value = dt.Rows(i)("CustomerCode").ToString().Trim()
                    GridDetail.Rows(i).Cells("colCustomerSection").Value = dt.Rows(i)("CustomerSection").ToString().Trim()
                    GridDetail.Rows(i).Cells("colDCSeqNo").Value = dt.Rows(i)("DCSeqNo").ToString().Trim()

                    If dt.Rows(i)("SODate") IsNot DBNull.Value Then
                        Dim salesOrderDate As Date = dt.Rows(i)("SODate")
                        GridDetail.Rows(i).Cells("colSODate").Value = salesOrderDate.ToString("dd'/'MM'/'yyyy")
                    Else
                        GridDetail.Rows(i).Cells("colSODate").Value = ""
                    End If

                    GridDetail.Rows(i).Cells("colLocation").Value = dt.Rows(i)("LocationCode").ToString().Trim()
                    GridDetail.Rows(i).Cells("colPlant").Value = dt.Rows(i)("PlantCode").ToString().Trim()
                    GridDetail.Rows(i).Cells("colCommodity").Value = dt.Rows(i)("CommodityCode").ToString().Trim()

                    ' The specification code and its description are set or blanked together,
                    ' based only on whether the code column is null.
                    If Not IsDBNull(dt.Rows(i)("SpecificationCode")) Then
                        GridDetail.Rows(i).Cells("colSpecCd").Value = dt.Rows(i)("SpecificationCode").ToString().Trim()
                        GridDetail.Rows(i).Cells("colSpec").Value = dt.Rows(i)("Specification").ToString().Trim()
                    Else
                        GridDetail.Rows(i).Cells("colSpecCd").Value = ""
                        GridDetail.Rows(i).Cells("colSpec").Value = ""
                    End If

                    ' The customer spec pair follows the same rule, keyed on OrderSpec being null.
                    If Not IsDBNull(dt.Rows(i)("OrderSpec")) Then
                        GridDetail.Rows(i).Cells("colCustSpecCd").Value = dt.Rows(i)("OrderSpec").ToString().Trim()
                        GridDetail.Rows(i).Cells("colCustomSpec").Value = dt.Rows(i)("CustomerSpec").ToString().Trim()
                    Else
                        GridDetail.Rows(i).Cells("colCustSpecCd").Value = ""
                        GridDetail.Rows(i).Cells("colCustomSpec").Value = ""
                    End If

                    GridDetail.Rows(i).Cells("colCoating").Value = dt.Rows(i)("CoatingCode").ToString().Trim()
                    GridDetail.Rows(i).Cells("colOiling").Value = dt.Rows(i)("Oiling").ToString().Trim()
                    GridDetail.Rows(i).Cells("colThick").Value = dt.Rows(i)("Thick").ToString().Trim()
                    GridDetail.Rows(i).Cells("colWidth").Value = dt.Rows(i)("Width").ToString().Trim()
                    GridDetail.Rows(i).Cells("colLength1").Value = dt.Rows(i)("Length1").ToString().Trim()
                    GridDetail.Rows(i).Cells("colLength2").Value = dt.Rows(i)("Length2").ToString().Trim()
                    GridDetail.Rows(i).Cells("colProductNo").Value = dt.Rows(i)("ProductNo").ToString().Trim()
                    GridDetail.Rows(i).Cells("colPartNo").Value = dt.Rows(i)("PartNo").ToString().Trim()
                    GridDetail.Rows(i).Cells("colPartName").Value = dt.Rows(i)("PartName").ToString().Trim()
                    GridDetail.Rows(i).Cells("colModel").Value = dt.Rows(i)("Model").ToString().Trim()
                    GridDetail.Rows(i).Cells("colUOM").Value = dt.Rows(i)("UOMCode").ToString().Trim()
                    GridDetail.Rows(i).Cells("colCase").Value = FormattingNoDecimalValue(dt.Rows(i)("Case").ToString().Trim())
                    GridDetail.Rows(i).Cells("colQty").Value = FormattingNoDecimalValue(dt.Rows(i)("Qty").ToString().Trim())
                    GridDetail.Rows(i).Cells("colWeight").Value = FormattingNoDecimalValue(dt.Rows(i)("Weight").ToString().Trim())
                    GridDetail.Rows(i).Cells("colUnitPrice").Value = FormattingNoDecimalValue(dt.Rows(i)("Price").ToString().Trim(), True)
                    GridDetail.Rows(i).Cells("colAmount").Value = FormattingNoDecimalValue(dt.Rows(i)("Amount").ToString().Trim(), False, True)
                    ' Any status other than "Y", including null or blank, is shown as "Inactive".
                    GridDetail.Rows(i).Cells("colStatus").Value = IIf(dt.Rows(i)("Status").ToString().Trim() = "Y", "Active", "Inactive")

                    If dt.Rows(i)("TaxCode") IsNot DBNull.Value Then
                        GridDetail.Rows(i).Cells("colTaxCode").Value = dt.Rows(i)("TaxCode").ToString().Trim()
                    Else
                        GridDetail.Rows(i).Cells("colTaxCode").Value = ""
                    End If
                    If dt.Rows(i)("FacilityCode") IsNot DBNull.Value Then
                        GridDetail.Rows(i).Cells("colFacilityCode").Value = dt.Rows(i)("FacilityCode").ToString().Trim()
                    Else
                        GridDetail.Rows(i).Cells("colFacilityCode").Value = ""
                    End If

                    ' Both operands are evaluated because And does not short-circuit. A null
                    ' NextProcess gives "" from ToString, so only a non-empty value marks the
                    ' invoice. One such line is enough to set the flag for the whole invoice.
                    If dt.Rows(i)("NextProcess") IsNot DBNull.Value And dt.Rows(i)("NextProcess").ToString <> "" Then
                        AlreadyReceipt = True
                    End If
                Next
            End If

            ' The message is raised once per load, after all lines are read. Setting "delete" puts
            ' the form in the same state as a status-"N" invoice.
            If AlreadyReceipt Then
                ShowMessageBox("ALREADYNEXT", "Sales Invoice", "have Receipt from Customer.")
                stateEntry = "delete"
            End If

            ' Totals are recomputed from the grid after loading, so the stored header totals shown
            ' above can be replaced by the recalculated ones.
            GridDetail.Select()
            HitungTotalDetail()
        End If
    End Sub

    ''' <summary>
    ''' Shows who created and who last modified the invoice, and when, read directly from
    ''' ACT_SlsInv. If no row matches, the four fields are cleared.
    ''' </summary>
    Sub GetLastCreateAndModified(invNo As String)
        Dim dtLastUpdate As DataTable
        ' Single quotes in the invoice number are doubled so the value stays inside the SQL string
        ' literal.
        Dim sqlGetLast As String = "SELECT EntUserID, EntTimestamp, ModUserID, ModTimestamp FROM ACT_SlsInv WHERE InvoiceNo = '" & Replace(invNo, "'", "''") & "'"
        dtLastUpdate = DAL.GetDataTable(sqlGetLast)

        If dtLastUpdate.Rows.Count > 0 Then
            TxtCreatedUser.Text = If(dtLastUpdate.Rows(0)("EntUserID").ToString().Trim() <> "", dtLastUpdate.Rows(0)("EntUserID").ToString().Trim(), "")
            ' Timestamps are read back from their string form with Convert.ToDateTime under the
            ' current culture and shown as dd/MM/yyyy HH:mm:ss. An empty value gives an empty
            ' field.
            TxtCreatedDate.Text = If(dtLastUpdate.Rows(0)("EntTimestamp").ToString().Trim() <> "", Convert.ToDateTime(dtLastUpdate.Rows(0)("EntTimestamp").ToString().Trim()).ToString("dd/MM/yyyy HH:mm:ss"), "")
            TxtModUser.Text = If(dtLastUpdate.Rows(0)("ModUserID").ToString().Trim() <> "", dtLastUpdate.Rows(0)("ModUserID").ToString().Trim(), "")
            TxtModDate.Text = If(dtLastUpdate.Rows(0)("ModTimestamp").ToString().Trim() <> "", Convert.ToDateTime(dtLastUpdate.Rows(0)("ModTimestamp").ToString().Trim()).ToString("dd/MM/yyyy HH:mm:ss"), "")
        Else
            TxtCreatedUser.Clear()
            TxtCreatedDate.Clear()
            TxtModUser.Clear()
            TxtModDate.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Copies one customer's master data into the header controls and sets the VAT flag, includeVAT
    ''' and the tax invoice prefix. Null columns leave the control's previous text untouched, so
    ''' callers clear fields first when they need a clean slate.
    ''' </summary>
    Public Sub getCustomerInfoByCode(custCode As String)
        Dim sql As String
        Dim dtCust As New DataTable
        Try
            sql = "SELECT CustomerName, Address1, Address2, Address3, Address4, City, Province, PostalCode, " & _
                  "Country, Telephone, Fax, IncludeTaxFlag, Contact " & _
                  "FROM [dbo].[Mst_Customer] " & _
                  "where CustomerCode = '" & Replace(custCode, "'", "''") & "'"
            dtCust = DAL.GetDataTable(sql)

            If dtCust.Rows.Count > 0 Then

                cmbCustomerName.Text = dtCust.Rows(0)("CustomerName").ToString.Trim
                ' defaultCustName takes the name combo's SelectedValue after its text is set. The
                ' key handlers compare it against the typed name to decide whether the customer
                ' changed.
                defaultCustName = cmbCustomerName.SelectedValue

                If Not dtCust.Rows(0)("Address1") Is DBNull.Value Then
                    txtAddress1.Text = dtCust.Rows(0)("Address1").ToString.Trim
                End If
                If Not dtCust.Rows(0)("Address2") Is DBNull.Value Then
                    txtAddress2.Text = dtCust.Rows(0)("Address2").ToString.Trim
                End If
                If Not dtCust.Rows(0)("Address3") Is DBNull.Value Then
                    txtAddress3.Text = dtCust.Rows(0)("Address3").ToString.Trim
                End If
                If Not dtCust.Rows(0)("Address4") Is DBNull.Value Then
                    txtAddress4.Text = dtCust.Rows(0)("Address4").ToString.Trim
                End If
                If Not dtCust.Rows(0)("City") Is DBNull.Value Then
                    txtCity.Text = dtCust.Rows(0)("City").ToString.Trim
                End If
                If Not dtCust.Rows(0)("Province") Is DBNull.Value Then
                    txtProvince.Text = dtCust.Rows(0)("Province").ToString.Trim
                End If
                If Not dtCust.Rows(0)("PostalCode") Is DBNull.Value Then
                    txtKodePos.Text = dtCust.Rows(0)("PostalCode").ToString.Trim
                End If
                If Not dtCust.Rows(0)("Country") Is DBNull.Value Then
                    txtCountry.Text = dtCust.Rows(0)("Country").ToString.Trim
                End If
                If Not dtCust.Rows(0)("Telephone") Is DBNull.Value Then
                    txtPhone.Text = dtCust.Rows(0)("Telephone").ToString.Trim
                End If
                If Not dtCust.Rows(0)("Fax") Is DBNull.Value Then
                    txtFax.Text = dtCust.Rows(0)("Fax").ToString.Trim
                End If
                ' IncludeTaxFlag "N" maps to "070", and any other value or null maps to "010". The
                ' label is overwritten only for a new entry or when it is still empty, so a loaded
                ' invoice keeps its own prefix. includeVAT is set in every case.
                If Not dtCust.Rows(0)("IncludeTaxFlag") Is DBNull.Value Then
                    If dtCust.Rows(0)("IncludeTaxFlag").ToString() = "N" Then
                        If lblVATFlag.Text = "" Or stateEntry = "new" Then
                            lblVATFlag.Text = "070"
                        End If
                        includeVAT = "N"
                    Else
                        If lblVATFlag.Text = "" Or stateEntry = "new" Then
                            lblVATFlag.Text = "010"
                        End If
                        includeVAT = "Y"
                    End If
                Else
                    If lblVATFlag.Text = "" Or stateEntry = "new" Then
                        lblVATFlag.Text = "010"
                    End If
                    includeVAT = "Y"
                End If

                ' The tax invoice prefix is always rebuilt from the label, for example "010"
                ' becomes "010.".
                txtFPNo1.Text = lblVATFlag.Text & "."

                ' For a new entry, or when the invoice number is blank, the number is seeded with
                ' the same prefix.
                If txtInvoiceNo.Text.Trim = "" Or stateEntry = "new" Then
                    txtInvoiceNo.Text = txtFPNo1.Text
                End If

                If Not dtCust.Rows(0)("Contact") Is DBNull.Value Then
                    txtContact.Text = dtCust.Rows(0)("Contact").ToString.Trim
                End If
            End If
            ' Totals are recomputed even when no customer row was found.
            HitungTotalDetail()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Looks customers up by a substring of the name (LIKE '%text%'). The name, address, VAT flag,
    ''' currency and contact are filled from the first row returned, whether one or many rows match.
    ''' </summary>
    Public Sub getCustomerInfoByName(custName As String)
        Dim sql As String
        Dim dtCust As New DataTable
        Try
            sql = "SELECT CustomerCode, CustomerName, Address1, Address2, Address3, Address4, City, Province, PostalCode, " & _
                  "Country, Telephone, Fax, IncludeTaxFlag, CurrencyCode, Contact " & _
                  "FROM Mst_Customer " & _
                  "where CustomerName LIKE '%" & Replace(custName, "'", "''") & "%'"
            dtCust = DAL.GetDataTable(sql)

            If dtCust.Rows.Count > 0 Then

                ' The customer code is selected only for a unique match. With several matches the
                ' code is blanked while the detail fields still come from the first row.
                If dtCust.Rows.Count = 1 Then
                    CbCustomer.SelectedValue = dtCust.Rows(0)("CustomerCode").ToString()
                Else
                    CbCustomer.SelectedValue = ""
                End If

                cmbCustomerName.Text = dtCust.Rows(0)("CustomerName").ToString.Trim

                If Not dtCust.Rows(0)("Address1") Is DBNull.Value Then
                    ' Unlike the lookup by code, these values are not trimmed.
                    txtAddress1.Text = dtCust.Rows(0)("Address1").ToString
                End If
                If Not dtCust.Rows(0)("Address2") Is DBNull.Value Then
                    txtAddress2.Text = dtCust.Rows(0)("Address2").ToString
                End If
                If Not dtCust.Rows(0)("Address3") Is DBNull.Value Then
                    txtAddress3.Text = dtCust.Rows(0)("Address3").ToString
                End If
                If Not dtCust.Rows(0)("Address4") Is DBNull.Value Then
                    txtAddress4.Text = dtCust.Rows(0)("Address4").ToString
                End If
                If Not dtCust.Rows(0)("City") Is DBNull.Value Then
                    txtCity.Text = dtCust.Rows(0)("City").ToString
                End If
                If Not dtCust.Rows(0)("Province") Is DBNull.Value Then
                    txtProvince.Text = dtCust.Rows(0)("Province").ToString
                End If
                If Not dtCust.Rows(0)("PostalCode") Is DBNull.Value Then
                    txtKodePos.Text = dtCust.Rows(0)("PostalCode").ToString
                End If
                If Not dtCust.Rows(0)("Country") Is DBNull.Value Then
                    txtCountry.Text = dtCust.Rows(0)("Country").ToString
                End If
                If Not dtCust.Rows(0)("Telephone") Is DBNull.Value Then
                    txtPhone.Text = dtCust.Rows(0)("Telephone").ToString
                End If
                If Not dtCust.Rows(0)("Fax") Is DBNull.Value Then
                    txtFax.Text = dtCust.Rows(0)("Fax").ToString
                End If
                ' Here the VAT flag is always overwritten, whatever stateEntry is, and includeVAT
                ' is not changed. "Y" maps to "010", any other value to "070", and null to "010".
                If Not dtCust.Rows(0)("IncludeTaxFlag") Is DBNull.Value Then
                    If dtCust.Rows(0)("IncludeTaxFlag").ToString() = "Y" Then
                        lblVATFlag.Text = "010"
                    Else
                        lblVATFlag.Text = "070"
                    End If
                Else
                    lblVATFlag.Text = "010"
                End If

                txtFPNo1.Text = lblVATFlag.Text & "."

                ' The currency and its exchange rate are refreshed only when the customer has a
                ' currency code; otherwise the previous selection stays.
                If Not dtCust.Rows(0)("CurrencyCode") Is DBNull.Value Then
                    CbCurrency.SelectedValue = dtCust.Rows(0)("CurrencyCode").ToString()
                    GetExchangeRate(CbCurrency.SelectedValue)
                End If
                If Not dtCust.Rows(0)("Contact") Is DBNull.Value Then
                    txtContact.Text = dtCust.Rows(0)("Contact").ToString
                End If
                CbCurrency.Select()
            End If
            HitungTotalDetail()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Enter on the customer code validates it, clears the fields ClearCustomerInfo covers, reloads
    ''' from the master and sets the default currency from the customer. Focus then moves to the
    ''' name field.
    ''' </summary>
    Private Sub CbCustomer_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles CbCustomer.KeyDown
        If e.KeyCode = Keys.Enter Then
            If validateComboBox(CbCustomer, "Customer", "Customer") Then
                ClearCustomerInfo()
                getCustomerInfoByCode(CbCustomer.SelectedValue)
                DefaultCurrency = getCurrencyByCustomerCd(CbCustomer.SelectedValue)
                ' searchName is cleared when the loaded name differs from the stored default.
                ' Otherwise it keeps its earlier value.
                If defaultCustName <> cmbCustomerName.SelectedValue Then
                    searchName = False
                End If
                cmbCustomerName.Select()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Enter on the customer name runs a name search only when no code is selected or the typed
    ''' name differs from the last loaded one. Otherwise focus goes straight to the currency.
    ''' </summary>
    Private Sub cmbCustomerName_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles cmbCustomerName.KeyDown
        If e.KeyCode = Keys.Enter Then
            If IsNothing(CbCustomer.SelectedValue) Or defaultCustName <> cmbCustomerName.Text.Trim Then
                If defaultCustName <> cmbCustomerName.Text.Trim Then
                    ' Old address and contact data is cleared only when the name actually changed,
                    ' not merely because no code was selected.
                    ClearCustomerInfo()
                End If

                CbCustomer.SelectedValue = ""
                If validateComboBoxCustomerName(cmbCustomerName, cmbCustomerName.Text.Trim) Then
                    Dim dt As DataTable = MasterLibrary.GetMstCustomerByName(cmbCustomerName.Text.Trim)
                    ' The code combo is rebound to the search results, so afterwards its list
                    ' holds only the customers whose name matched.
                    CbCustomer.DataSource = dt
                    CbCustomer.DisplayMember = "CustomerName"
                    CbCustomer.ValueMember = "CustomerCode"
                    searchName = True
                    ' A single match is selected and fully loaded. With zero or several matches,
                    ' the code is left blank for the user to pick.
                    If dt.Rows.Count = 1 Then
                        CbCustomer.SelectedValue = dt.Rows(0)("CustomerCode").ToString()
                        getCustomerInfoByCode(CbCustomer.SelectedValue)
                        DefaultCurrency = getCurrencyByCustomerCd(CbCustomer.SelectedValue)
                    Else
                        CbCustomer.SelectedValue = ""
                        CbCustomer.Text = ""
                    End If

                    ' searchName stays True only when the name after the search equals
                    ' defaultCustName.
                    If defaultCustName <> cmbCustomerName.Text.Trim Then
                        searchName = False
                    End If

                    CbCurrency.Select()
                Else
                    ' If validation of the typed name fails, focus stays on the name field.
                    cmbCustomerName.Select()
                End If
            Else
                CbCurrency.Select()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Clears only the address lines, the contact and the currency. City, province, postal code,
    ''' country, phone and fax keep their values until the next lookup overwrites them.
    ''' </summary>
    Private Sub ClearCustomerInfo()
        txtAddress1.Clear()
        txtAddress2.Clear()
        txtAddress3.Clear()
        txtAddress4.Clear()
        txtContact.Clear()
        CbCurrency.SelectedValue = ""
    End Sub
    ''' <summary>
    ''' Choosing a currency from the list sets the default currency and fetches its exchange rate
    ''' right away.
    ''' </summary>
    Private Sub CbCurrency_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles CbCurrency.SelectionChangeCommitted
        If Not IsNothing(CbCurrency.SelectedValue) Then
            DefaultCurrency = CbCurrency.SelectedValue
            GetExchangeRate(CbCurrency.SelectedValue)
        End If
    End Sub
    ''' <summary>
    ''' Runs on leaving the currency combo. Blank text is skipped; otherwise the text is validated
    ''' and the rate is fetched again. After an Enter or a list selection, the exchange rate can
    ''' therefore be fetched more than once for the same change.
    ''' </summary>
    Private Sub CbCurrency_Validated(sender As Object, e As System.EventArgs) Handles CbCurrency.Validated
        If CbCurrency.Text.Trim <> "" Then
            If validateComboBox(CbCurrency, "Currency", "Currency") Then
                DefaultCurrency = CbCurrency.SelectedValue
                GetExchangeRate(CbCurrency.SelectedValue)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Enter validates the currency, refreshes the rate and moves to the due date.
    ''' </summary>
    Private Sub CbCurrency_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles CbCurrency.KeyDown
        If e.KeyCode = Keys.Enter Then
            If validateComboBox(CbCurrency, "Currency", "Currency") Then
                DefaultCurrency = CbCurrency.SelectedValue
                GetExchangeRate(CbCurrency.SelectedValue)
                mtDueDate.Select()
            End If
        End If
    End Sub
    ''' <summary>
    ''' The post period is validated against its own SelectedValue before focus moves to the invoice
    ''' number.
    ''' </summary>
    Private Sub CbPostPeriod_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles CbPostPeriod.KeyDown
        If e.KeyCode = Keys.Enter Then
            If validateComboBox(CbPostPeriod, CbPostPeriod.SelectedValue) Then
                txtInvoiceNo.Select()
            End If
        End If
    End Sub
    ''' <summary>
    ''' An empty invoice number shows the mandatory message and keeps focus here. When editing an
    ''' existing invoice, the first tax invoice part is skipped and focus goes to the second part.
    ''' </summary>
    Private Sub txtInvoiceNo_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtInvoiceNo.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtInvoiceNo.Text <> "" Then
                If InvoiceNumber <> "" And stateEntry = stateEdit Then
                    txtFPNo2.Select()
                Else
                    txtFPNo1.Select()
                End If
            Else
                ShowMessageBox("MANDATORY", "Invoice No", "")
                txtInvoiceNo.Select()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Totals are recomputed before moving on, and an empty first part is refused with the
    ''' mandatory message.
    ''' </summary>
    Private Sub txtFPNo1_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtFPNo1.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtFPNo1.Text <> "" Then
                HitungTotalDetail()
                txtFPNo2.Select()
            Else
                ShowMessageBox("MANDATORY", "Faktur Pajak 1", "")
                txtFPNo1.Select()
            End If
        End If
    End Sub
    ''' <summary>
    ''' When editing an existing invoice, focus jumps to the currency; otherwise it goes to the
    ''' invoice date.
    ''' </summary>
    Private Sub txtFPNo2_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtFPNo2.KeyDown
        If e.KeyCode = Keys.Enter Then
            If Not IsNothing(txtFPNo1.Text) Then
                If InvoiceNumber <> "" And stateEntry = stateEdit Then
                    CbCurrency.Select()
                Else
                    mtInvDate.Select()
                End If
            Else
                ShowMessageBox("MANDATORY", "Faktur Pajak 2", "")
                txtFPNo2.Select()
            End If
        End If
    End Sub

End Class
