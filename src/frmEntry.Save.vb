Imports System.Data
Imports System.Data.OleDb
Imports System.Globalization
Imports System.Text

Partial Public Class frmEntry
    Inherits Form

    ''' <summary>
    ''' Enter is the only key handled here. A valid invoice date moves focus on, and an invalid one
    ''' leaves focus in the date box. When InvoiceNumber already holds a value, focus goes to the
    ''' customer-name box; otherwise it goes to the customer code combo.
    ''' </summary>
    Private Sub mtInvDate_KeyDown(sender As Object, e As KeyEventArgs) Handles mtInvDate.KeyDown
        If e.KeyCode = Keys.Enter Then
            If validateDateFormat(mtInvDate, mtInvDate.Text) = True Then
                If InvoiceNumber <> "" Then
                    cmbCustomerName.Select()
                Else
                    CbCustomer.Select()
                End If
            Else
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter on a valid due date moves focus to the Add button. If validateDateFormat rejects the
    ''' text, focus stays where it is so the user can correct the date.
    ''' </summary>
    Private Sub mtDueDate_KeyDown(sender As Object, e As KeyEventArgs) Handles mtDueDate.KeyDown
        If e.KeyCode = Keys.Enter Then
            If validateDateFormat(mtDueDate, mtDueDate.Text) = True Then
                btnAdd.Select()
            Else
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' fFreeze must return True before anything is saved; otherwise the FREEZE message is shown and
    ''' nothing is written. validateForm is reset after every save attempt, whether the save
    ''' succeeded or not.
    ''' </summary>
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        If Not fFreeze() Then
            ShowMessageBox("FREEZE", "", "")
            Exit Sub
        End If

        Call fSaveData()

        validateForm = False

    End Sub

    ''' <summary>
    ''' The header and detail statements for a new or edited invoice are gathered as SQL strings in
    ''' ls. The whole list is then handed to DAL.executeMultiQuery in a single call. The branch
    ''' taken depends on stateEntry, and any other state does nothing but refresh the search form at
    ''' the end.
    ''' </summary>
    Private Sub fSaveData()
        ' CheckValidate shows its own message and sets focus on the first failing field, so
        ' returning here needs no further feedback.
        If CheckValidate() = False Then Exit Sub

        btnFlag(Me)

        Dim ls As New List(Of String)
        Dim sql As String
        ' DefaultCurrency is overwritten with the form's currency on every save attempt, even one
        ' that later fails.
        DefaultCurrency = CbCurrency.SelectedValue

        'new State
        If stateEntry = stateNew Then
            Dim dt As New DataTable
            Dim InvoiceDate As Date

            'header
            Dim InvDate, PostPeriod, InvoiceNo, FPNo1, FPNo2, FPNo, CustomerNo, CustomerName, Currency, DueDate As String
            Dim TransExRate, TaxExRate As Decimal
            Dim TotalCase, TotalQty, TotalWeight, TotalAmount, Discount, DP, VAT, GrandTotal As Decimal

            ' The masked invoice date is read as dd/MM/yyyy and written back as yyyy-MM-dd for the
            ' SQL text. Text that does not match this pattern makes ParseExact throw.
            InvoiceDate = Date.ParseExact(mtInvDate.Text, "dd/MM/yyyy", CultureInfo.CurrentCulture)
            InvDate = InvoiceDate.ToString("yyyy-MM-dd")
            PostPeriod = CbPostPeriod.SelectedValue
            InvoiceNo = txtInvoiceNo.Text.Trim
            FPNo1 = txtFPNo1.Text.Trim
            FPNo2 = txtFPNo2.Text.Trim
            ' The two faktur pajak parts are joined with no separator. For example, "0101" and
            ' "23" give "010123". The parts are also passed separately to the header builder.
            FPNo = FPNo1 & FPNo2
            CustomerNo = ""
            CustomerName = ""


            ' CustomerNo stays empty when no customer code is chosen, so a header can be built
            ' from the typed customer name alone.
            If Not CbCustomer.Text = "" Then
                CustomerNo = CbCustomer.SelectedValue
            End If
            CustomerName = cmbCustomerName.Text.Trim

            Currency = CbCurrency.SelectedValue
            DueDate = ""
            ' "/  /" is what the empty date mask trims to. In that case DueDate stays empty
            ' instead of being parsed.
            If mtDueDate.Text.Trim <> "/  /" Then DueDate = Date.ParseExact(mtDueDate.Text, "dd/MM/yyyy", CultureInfo.CurrentCulture).ToString("yyyy-MM-dd")
            TaxExRate = 0
            TransExRate = 0
            TotalCase = 0
            TotalQty = 0
            TotalWeight = 0
            TotalAmount = 0
            Discount = 0
            DP = 0
            VAT = 0
            GrandTotal = 0
            ' Each numeric box falls back to 0 when it is blank. Non-blank text goes through CDec
            ' under the current culture, and text that is not a number throws.
            If Not txtTaxExRate.Text = "" Then TaxExRate = CDec(txtTaxExRate.Text)
            If Not txtTransExRate.Text = "" Then TransExRate = CDec(txtTransExRate.Text)
            If Not txtTotalCase.Text = "" Then TotalCase = CDec(txtTotalCase.Text)
            If Not txtTotalQty.Text = "" Then TotalQty = CDec(txtTotalQty.Text)
            If Not txtTotalWeight.Text = "" Then TotalWeight = CDec(txtTotalWeight.Text)
            If Not txtTotalAmount.Text = "" Then TotalAmount = CDec(txtTotalAmount.Text)
            If Not txtDiscount.Text = "" Then Discount = CDec(txtDiscount.Text)
            If Not txtDP.Text = "" Then DP = CDec(txtDP.Text)
            If Not txtVAT.Text = "" Then VAT = CDec(txtVAT.Text)
            If Not txtGrandTotal.Text = "" Then GrandTotal = CDec(txtGrandTotal.Text)

            ' saveInvoiceHeader returns SQL text only. The header is then run twice: once below to
            ' read back the invoice number, and again later as the first entry of ls.
            sql = SalesInvoice.saveInvoiceHeader(PostPeriod, InvoiceNo, FPNo, FPNo1, FPNo2, InvDate, CustomerNo, CustomerName,
                txtAddress1.Text.Trim, txtAddress2.Text.Trim, txtAddress3.Text.Trim, txtAddress4.Text.Trim, txtCity.Text.Trim, txtProvince.Text.Trim,
                txtKodePos.Text.Trim, txtCountry.Text.Trim, txtPhone.Text.Trim, txtFax.Text.Trim, txtContact.Text.Trim,
                Currency, DueDate, TaxExRate, TransExRate, TotalCase, TotalQty, TotalWeight,
                TotalAmount, Discount, DP, VAT, GrandTotal, strUserLogin, SystemInformation.ComputerName, My.Application.Info.AssemblyName)


            ' Because the header statement is kept as the first item in ls, it runs ahead of the
            ' detail inserts in executeMultiQuery.
            ls.Add(sql)

            Dim Connection As New SqlClient.SqlConnection(ConnectionString)
            Dim Command As New SqlClient.SqlCommand(sql, Connection)

            Connection.Open()
            ' The transaction is kept in the shared transaction field rather than a local, so it
            ' is visible outside this method.
            transaction = Connection.BeginTransaction()
            Command.Transaction = transaction
            Command.CommandTimeout = 0

            Dim da As New SqlClient.SqlDataAdapter(Command)

            Try
                ' Filling dt runs the header statement, and the second column of its first result
                ' row becomes InvoiceNumber. The trial is then rolled back, so the lasting insert
                ' happens only through executeMultiQuery with the details.
                da.Fill(dt)

                InvoiceNumber = dt.Rows(0)(1).ToString

                transaction.Rollback()

            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                dt = Nothing
                transaction.Rollback()
            End Try
            Connection.Close()

            'save detail
            Dim myseqno, myHndClass, myTAXCode, myDlvChargeNo, myDCSeqNo, myFacilityCode, myCustPONo, mySONo, myDONo, myDlvOrderDate, myCommercialFlag,
                myCustomerNo, myCustSectionNo, mySODate, myLocation, myPlant, myCommodity, mySpecCd, myCustSpecCd, myCoating, myOiling, myThick, myWidth, myLen1, myLen2, myProdNo, myPartNo, myPartName, myModel, myUOM, myCase,
                myQty, myWeight, myUnitPrice, myAmount As String

            ' Detail statements are built only when the grid has rows and an invoice number was
            ' obtained, because every detail row needs that number.
            If (GridDetail.Rows.Count > 0) And (InvoiceNumber <> "") Then
                ' The status column is shown only to users whose strAdminStatus is "Y"; everyone
                ' else has it hidden.
                If strAdminStatus = "Y" Then
                    GridDetail.Columns("colStatus").Visible = True

                Else
                    GridDetail.Columns("colStatus").Visible = False
                End If

                For i As Integer = 0 To GridDetail.Rows.Count - 1
                    myseqno = CStr(GridDetail.Rows(i).Cells("colseqno").Value)
                    ' getCode is applied to the combo-like columns (handling class, customer,
                    ' section, location, plant, commodity, coating, UOM) before their values go
                    ' into the SQL.
                    myHndClass = CStr(getCode(GridDetail.Rows(i).Cells("colHandlingClass").Value.ToString))
                    myDlvChargeNo = CStr(GridDetail.Rows(i).Cells("colDlvChargeNo").Value)
                    myDCSeqNo = CStr(GridDetail.Rows(i).Cells("colDCSeqNo").Value)
                    myDONo = CStr(GridDetail.Rows(i).Cells("colDONo").Value)
                    myDlvOrderDate = CStr(GridDetail.Rows(i).Cells("colDlvOrderDate").Value)
                    myCommercialFlag = CStr(GridDetail.Rows(i).Cells("colCommercialFlag").Value)
                    myTAXCode = GridDetail.Rows(i).Cells("colTaxCode").Value.ToString
                    myFacilityCode = GridDetail.Rows(i).Cells("colFacilityCode").Value.ToString
                    myCustPONo = CStr(GridDetail.Rows(i).Cells("colCustPONo").Value)
                    mySONo = CStr(GridDetail.Rows(i).Cells("colSONo").Value)
                    myCustomerNo = CStr(getCode(GridDetail.Rows(i).Cells("colCustomer").Value.ToString))
                    myCustSectionNo = CStr(getCode(GridDetail.Rows(i).Cells("colCustomerSection").Value.ToString))
                    mySODate = CStr(GridDetail.Rows(i).Cells("colSODate").Value)
                    myLocation = CStr(getCode(GridDetail.Rows(i).Cells("colLocation").Value.ToString))
                    myPlant = CStr(getCode(GridDetail.Rows(i).Cells("colPlant").Value.ToString))
                    myCommodity = CStr(getCode(GridDetail.Rows(i).Cells("colCommodity").Value.ToString))
                    mySpecCd = GridDetail.Rows(i).Cells("colSpecCd").Value.ToString
                    myCustSpecCd = GridDetail.Rows(i).Cells("colCustSpecCd").Value.ToString
                    myCoating = CStr(getCode(GridDetail.Rows(i).Cells("colCoating").Value.ToString))
                    ' Thousands separators are stripped from the numeric columns. For example,
                    ' "1,250.50" becomes "1250.50", which can be written straight into the SQL
                    ' text.
                    myOiling = GridDetail.Rows(i).Cells("colOiling").Value.ToString.Replace(",", "")
                    myThick = GridDetail.Rows(i).Cells("colThick").Value.ToString.Replace(",", "")
                    myWidth = GridDetail.Rows(i).Cells("colWidth").Value.ToString.Replace(",", "")
                    myLen1 = GridDetail.Rows(i).Cells("colLength1").Value.ToString.Replace(",", "")
                    myLen2 = GridDetail.Rows(i).Cells("colLength2").Value.ToString.Replace(",", "")
                    myProdNo = GridDetail.Rows(i).Cells("colProductNo").Value.ToString
                    myPartNo = GridDetail.Rows(i).Cells("colPartNo").Value.ToString
                    myPartName = GridDetail.Rows(i).Cells("colPartName").Value.ToString
                    myModel = GridDetail.Rows(i).Cells("colModel").Value.ToString
                    myUOM = CStr(getCode(GridDetail.Rows(i).Cells("colUOM").Value.ToString))
                    myCase = GridDetail.Rows(i).Cells("colCase").Value.ToString
                    myQty = GridDetail.Rows(i).Cells("colQty").Value.ToString.Replace(",", "")
                    myWeight = GridDetail.Rows(i).Cells("colWeight").Value.ToString.Replace(",", "")
                    myUnitPrice = GridDetail.Rows(i).Cells("colUnitPrice").Value.ToString.Replace(",", "")
                    myAmount = GridDetail.Rows(i).Cells("colAmount").Value.ToString.Replace(",", "")

                    sql = SalesInvoice.saveInvoiceDetail(InvoiceNumber, myseqno, myHndClass, myDlvChargeNo, myDCSeqNo, myDONo, myDlvOrderDate, myCommercialFlag, myTAXCode, myFacilityCode, myCustPONo, mySONo, myCustomerNo, myCustSectionNo, mySODate,
                        myLocation, myPlant, myCommodity, mySpecCd, myCustSpecCd, myCoating, myOiling, myThick, myWidth, myLen1, myLen2, myProdNo, myPartNo, myPartName, myModel, myUOM, myCase, myQty, myWeight, myUnitPrice, myAmount, strUserLogin, SystemInformation.ComputerName, My.Application.Info.AssemblyName)

                    ls.Add(sql)
                Next

                ' The header statement and every detail statement go in one call, and the outcome
                ' is read afterwards from DAL.transacResult.
                DAL.executeMultiQuery(ls)

                'save Detail>>------------------------------------------------------------------------
            End If

            'Result
            If DAL.transacResult = True And InvoiceNumber <> "" Then

                stateEntry = stateSearch

                ShowMessageBox("ADDED", "", "")

                btnState(Me, stateEntry)

                fieldState(Me, stateEntry)

                GetEdit(InvoiceNumber)

            End If
        ElseIf stateEntry = stateEdit Then
            ' detailSql is reset for each grid row, so rows with no marker add nothing to ls.
            Dim detailSql As String = ""
            Dim dt0 As DataTable

            ' The stored row is read again just before saving so its Timestamp can be compared
            ' with the one the form holds.
            dt0 = SalesInvoice.GetInvoiceData(InvoiceNumber)

            ' The Timestamp bytes are turned into text with Encoding.Default so they can be
            ' compared as a string with strTimeStamp.
            Dim strTimeStamp0 = Encoding.Default.GetString(dt0.Rows(0)("Timestamp"))

            ' A differing timestamp means the stored invoice no longer matches what the form
            ' loaded. The update is then skipped, and the MULTIUSER message is shown instead.
            If strTimeStamp.Equals(strTimeStamp0) Then
                Dim DueDate, InvoiceNo, FPNo1, FPNo2, FPNo As String
                Dim TransExRate, TaxExRate As Decimal
                Dim TotalCase, TotalQty, TotalWeight, TotalAmount, Discount, DP, VAT, GrandTotal As Decimal

                DueDate = ""
                ' This uses the same empty-mask rule as the new-invoice branch: "/  /" leaves
                ' DueDate empty.
                If mtDueDate.Text.Trim <> "/  /" Then DueDate = Date.ParseExact(mtDueDate.Text, "dd/MM/yyyy", CultureInfo.CurrentCulture).ToString("yyyy-MM-dd")
                InvoiceNo = txtInvoiceNo.Text.Trim
                FPNo1 = txtFPNo1.Text.Trim
                FPNo2 = txtFPNo2.Text.Trim
                FPNo = FPNo1 & FPNo2

                TaxExRate = 0
                TransExRate = 0
                TotalCase = 0
                TotalQty = 0
                TotalWeight = 0
                TotalAmount = 0
                Discount = 0
                DP = 0
                VAT = 0
                GrandTotal = 0
                If Not txtTaxExRate.Text = "" Then TaxExRate = CDec(txtTaxExRate.Text)
                If Not txtTransExRate.Text = "" Then TransExRate = CDec(txtTransExRate.Text)
                If Not txtTotalCase.Text = "" Then TotalCase = CDec(txtTotalCase.Text)
                If Not txtTotalQty.Text = "" Then TotalQty = CDec(txtTotalQty.Text)
                If Not txtTotalWeight.Text = "" Then TotalWeight = CDec(txtTotalWeight.Text)
                If Not txtTotalAmount.Text = "" Then TotalAmount = CDec(txtTotalAmount.Text)
                If Not txtDiscount.Text = "" Then Discount = CDec(txtDiscount.Text)
                If Not txtDP.Text = "" Then DP = CDec(txtDP.Text)
                If Not txtVAT.Text = "" Then VAT = CDec(txtVAT.Text)
                If Not txtGrandTotal.Text = "" Then GrandTotal = CDec(txtGrandTotal.Text)

                ' Only the invoice-number fields, currency, due date, rates and totals are sent to
                ' UpdateInvHeader. Post period, invoice date and customer are not part of this
                ' update.
                sql = SalesInvoice.UpdateInvHeader(InvoiceNumber, InvoiceNo, FPNo, CbCurrency.SelectedValue, DueDate, TaxExRate, TransExRate, TotalCase, TotalQty, TotalWeight, TotalAmount, Discount, DP, VAT, GrandTotal, strUserLogin)

                ls.Add(sql)

                Dim myseqno, myHndClass, myTAXCode, myDlvChargeNo, myDCSeqNo, myFacilityCode, myCustPONo, mySONo, myDONo, myDlvOrderDate, myCommercialFlag,
                    myCustomerNo, myCustSectionNo, mySODate, myLocation, myPlant, myCommodity, mySpecCd, myCustSpecCd, myCoating, myOiling, myThick, myWidth, myLen1, myLen2, myProdNo, myPartNo, myPartName, myModel, myUOM, myCase,
                    myQty, myWeight, myUnitPrice, myAmount As String

                ' The row header cell acts as an edit marker. "X" rows become delete statements,
                ' "+" rows become insert statements, and unmarked rows produce no SQL.
                For i = 0 To GridDetail.Rows.Count - 1
                    detailSql = ""
                    If GridDetail.Rows(i).HeaderCell.Value = "X" Then
                        ' Deletion is keyed by InvoiceNumber plus the row's colseqno value.
                        detailSql = SalesInvoice.DeleteInvDetail(InvoiceNumber, GridDetail.Rows(i).Cells("colseqno").Value.ToString, strUserLogin)
                    ElseIf GridDetail.Rows(i).HeaderCell.Value = "+" Then
                        myseqno = CStr(GridDetail.Rows(i).Cells("colseqno").Value)
                        myHndClass = CStr(getCode(GridDetail.Rows(i).Cells("colHandlingClass").Value.ToString))
                        myDlvChargeNo = CStr(GridDetail.Rows(i).Cells("colDlvChargeNo").Value)
                        myDCSeqNo = CStr(GridDetail.Rows(i).Cells("colDCSeqNo").Value)
                        myDONo = CStr(GridDetail.Rows(i).Cells("colDONo").Value)
                        myDlvOrderDate = CStr(GridDetail.Rows(i).Cells("colDlvOrderDate").Value)
                        myCommercialFlag = CStr(GridDetail.Rows(i).Cells("colCommercialFlag").Value)
                        myTAXCode = GridDetail.Rows(i).Cells("colTaxCode").Value.ToString
                        myFacilityCode = GridDetail.Rows(i).Cells("colFacilityCode").Value.ToString
                        myCustPONo = CStr(GridDetail.Rows(i).Cells("colCustPONo").Value)
                        mySONo = CStr(GridDetail.Rows(i).Cells("colSONo").Value)
                        myCustomerNo = CStr(getCode(GridDetail.Rows(i).Cells("colCustomer").Value.ToString))
                        myCustSectionNo = CStr(getCode(GridDetail.Rows(i).Cells("colCustomerSection").Value.ToString))
                        mySODate = CStr(GridDetail.Rows(i).Cells("colSODate").Value)
                        myLocation = CStr(getCode(GridDetail.Rows(i).Cells("colLocation").Value.ToString))
                        myPlant = CStr(getCode(GridDetail.Rows(i).Cells("colPlant").Value.ToString))
                        myCommodity = CStr(getCode(GridDetail.Rows(i).Cells("colCommodity").Value.ToString))
                        mySpecCd = GridDetail.Rows(i).Cells("colSpecCd").Value.ToString
                        myCustSpecCd = GridDetail.Rows(i).Cells("colCustSpecCd").Value.ToString
                        myCoating = CStr(getCode(GridDetail.Rows(i).Cells("colCoating").Value.ToString))
                        myOiling = GridDetail.Rows(i).Cells("colOiling").Value.ToString.Replace(",", "")
                        myThick = GridDetail.Rows(i).Cells("colThick").Value.ToString.Replace(",", "")
                        myWidth = GridDetail.Rows(i).Cells("colWidth").Value.ToString.Replace(",", "")
                        myLen1 = GridDetail.Rows(i).Cells("colLength1").Value.ToString.Replace(",", "")
                        myLen2 = GridDetail.Rows(i).Cells("colLength2").Value.ToString.Replace(",", "")
                        myProdNo = GridDetail.Rows(i).Cells("colProductNo").Value.ToString
                        myPartNo = GridDetail.Rows(i).Cells("colPartNo").Value.ToString
                        myPartName = GridDetail.Rows(i).Cells("colPartName").Value.ToString
                        myModel = GridDetail.Rows(i).Cells("colModel").Value.ToString
                        myUOM = CStr(getCode(GridDetail.Rows(i).Cells("colUOM").Value.ToString))
                        myCase = GridDetail.Rows(i).Cells("colCase").Value.ToString
                        ' Unlike the new-invoice branch, quantity and weight here also pass
                        ' through FormattingNoDecimalValue after the commas are removed.
                        myQty = FormattingNoDecimalValue(GridDetail.Rows(i).Cells("colQty").Value.ToString.Replace(",", ""), False, False)
                        myWeight = FormattingNoDecimalValue(GridDetail.Rows(i).Cells("colWeight").Value.ToString.Replace(",", ""), False, False)
                        myUnitPrice = GridDetail.Rows(i).Cells("colUnitPrice").Value.ToString.Replace(",", "")
                        myAmount = GridDetail.Rows(i).Cells("colAmount").Value.ToString.Replace(",", "")

                        detailSql = SalesInvoice.saveInvoiceDetail(InvoiceNumber, myseqno, myHndClass, myDlvChargeNo, myDCSeqNo, myDONo, myDlvOrderDate, myCommercialFlag, myTAXCode, myFacilityCode, myCustPONo, mySONo, myCustomerNo, myCustSectionNo, mySODate,
                            myLocation, myPlant, myCommodity, mySpecCd, myCustSpecCd, myCoating, myOiling, myThick, myWidth, myLen1, myLen2, myProdNo, myPartNo, myPartName, myModel, myUOM, myCase, myQty, myWeight, myUnitPrice, myAmount, strUserLogin, SystemInformation.ComputerName, My.Application.Info.AssemblyName)

                    End If

                    If detailSql <> "" Then
                        ls.Add(detailSql)
                    End If


                Next

                ' The header update always runs, even when no detail row carries a marker.
                DAL.executeMultiQuery(ls)

                ' After a successful update, the form returns to search state and reloads the
                ' invoice so the grid and timestamp come from the database again.
                If DAL.transacResult = True Then

                    ShowMessageBox("UPDATED", "", "")

                    stateEntry = stateSearch

                    btnState(Me, stateEntry)

                    fieldState(Me, stateEntry)

                    GetEdit(InvoiceNumber)

                End If
            Else
                ShowMessageBox("MULTIUSER", "", "")
            End If


        End If

        ' The search form is refreshed at the end of every path, including failed or rejected
        ' saves.
        frmSearch.refreshData()

    End Sub

    ''' <summary>
    ''' Returns True only when every check passes. Each failed check shows one message and moves
    ''' focus to its field where one is selected, and the else-if chain stops at the first failure.
    ''' </summary>
    Private Function CheckValidate() As Boolean
        Dim allow As Boolean = False

        'New State
        If stateEntry = "new" Then

            'If there is First Part of FPNo then check whether this FP no is Master FP
            If txtFPNo1.Text.Trim <> "" And txtFPNo2.Text.Trim = "" Then
                If CheckMasterFP(txtFPNo1.Text.Trim) = False Then
                    ShowMessageBox("NOTEXIST", "Data related to Master FP", "")
                    Return False
                End If
            End If

            ' Any existing row for the typed invoice number blocks a new save.
            Dim dt As DataTable = SalesInvoice.GetInvoiceData(txtInvoiceNo.Text)

            If dt.Rows.Count > 0 Then
                ShowMessageBox("EXISTS", "Invoice No", "")
                txtInvoiceNo.Select()
                Return False
            End If
        End If

        'main
        If CbPostPeriod.SelectedValue = "" Or CbPostPeriod.Text = "" Then
            ShowMessageBox("MANDATORY", "Posting Period", "")
            CbPostPeriod.Select()
            allow = False
        ElseIf txtInvoiceNo.Text.Length = 0 Then
            ShowMessageBox("MANDATORY", "Invoice No", "")
            txtInvoiceNo.Select()
            allow = False
        ElseIf txtInvoiceNo.Text.Length < 4 Then
            ShowMessageBox("LESSTHAN", "Invoice No", "4 digits")
            txtInvoiceNo.Select()
            allow = False
        ElseIf txtFPNo1.Text.Trim = "" Then
            ShowMessageBox("MANDATORY", "Faktur Pajak No.1", "")
            txtFPNo1.Select()
            allow = False
        ElseIf txtFPNo1.Text.Length < 4 Then
            ShowMessageBox("LESSTHAN", "Faktur Pajak No.1", "4 digits")
            txtFPNo1.Select()
            allow = False
        ElseIf validateMandatory(mtInvDate, "Invoice Date") = False Then
            ShowMessageBox("MANDATORY", "Invoice Date", "")
            mtInvDate.Select()
            allow = False
        ElseIf cmbCustomerName.Text.Trim = "" Then
            ShowMessageBox("MANDATORY", "Customer Name", "")
            cmbCustomerName.Select()
            allow = False
        ElseIf CbCurrency.SelectedIndex < 0 Or CbCurrency.Text = "" Then
            ShowMessageBox("MANDATORY", "Currency", "")
            CbCurrency.Select()
            allow = False
        ElseIf validateMandatory(mtDueDate, "Due Date") = False Then
            allow = False
        ElseIf GridDetail.Rows.Count = 0 Then
            ShowMessageBox("NOTEXIST", "Detail Invoice", "")
            allow = False
        Else
            allow = True
        End If

        Return allow
    End Function

    ''' <summary>
    ''' Rows marked "+" are new and unsaved, so they are taken out of the grid together with every
    ''' row sharing their delivery charge number. Other selected rows are saved rows; they are
    ''' marked "X" for deletion on the next save, unless a receipt already exists for the invoice.
    ''' </summary>
    Private Sub btnRemove_Click(sender As Object, e As EventArgs) Handles btnRemove.Click
        For Each item As DataGridViewRow In GridDetail.SelectedRows
            If item.HeaderCell.Value Is "+" Then


                Dim DlvChargeNo As String = item.Cells("colDlvChargeNo").Value.ToString

                'remove all rows with the same delivery charge no from the griddetail grid
                Call RemoveSameDC(DlvChargeNo)

                ' Once the grid is empty, the customer and currency controls are enabled again so
                ' a different customer or currency can be picked.
                If GridDetail.Rows.Count = 0 Then
                    CbCustomer.Enabled = True
                    cmbCustomerName.Enabled = True
                    CbCurrency.Enabled = True
                End If
            Else



                ' An active receipt for the invoice blocks deleting saved rows. The whole loop is
                ' left at once, AlreadyReceipt is set, and totals are not recalculated.
                If CheckStatusReceipt(InvoiceNumber) = True Then
                    AlreadyReceipt = True
                    ShowMessageBox("ALREADYNEXTDETAIL", "Sales Invoice", "have Receipt from Customer.")
                    Exit Sub
                End If

                Dim DlvChargeNo As String = item.Cells("colDlvChargeNo").Value.ToString

                ' The "X" marker is what fSaveData's edit branch turns into a delete statement,
                ' and the colour shows the pending deletion to the user.
                item.HeaderCell.Value = "X"
                item.DefaultCellStyle.BackColor = Color.PaleVioletRed

                ' Saved rows sharing the delivery charge number are marked together, so a delivery
                ' charge is never partly deleted.
                Call UpdateSameDC(DlvChargeNo)
            End If

        Next
        ' Totals are recalculated after all selected rows are handled.
        HitungTotalDetail()
    End Sub

    'mark all rows with the same delivery charge no in the griddetail grid as deleted
    Private Sub UpdateSameDC(dcno As String)
        ' Every grid row is compared on its colDlvChargeNo text; matching rows get the same "X"
        ' marker and colour as the selected row.
        For Each dr As DataGridViewRow In GridDetail.Rows
            Dim chDC As String = dr.Cells("colDlvChargeNo").Value.ToString
            If chDC = dcno Then
                dr.HeaderCell.Value = "X"
                dr.DefaultCellStyle.BackColor = Color.PaleVioletRed
            End If
        Next
    End Sub

    'remove all rows with the same delivery charge no from the griddetail grid
    Private Sub RemoveSameDC(dcno As String)


        ' Matching rows are collected first and removed afterwards, because removing rows from
        ' GridDetail.Rows while enumerating it would invalidate the enumeration.
        Dim aList As New List(Of DataGridViewRow)

        For Each dr As DataGridViewRow In GridDetail.Rows
            Dim chDC As String = dr.Cells("colDlvChargeNo").Value.ToString

            If chDC = dcno Then
                aList.Add(dr)
            End If
        Next

        For Each dr As DataGridViewRow In aList
            GridDetail.Rows.Remove(dr)
        Next
    End Sub

    ''' <summary>
    ''' Returns False without querying when fp1No is empty. Otherwise it returns True if
    ''' MST_FP_Sequence has any row with Status 'Y' and an EffDate not later than the server's
    ''' current time.
    ''' </summary>
    Public Function CheckMasterFP(fp1No As String) As Boolean
        Dim dt As DataTable
        Dim sql As String = ""

        If fp1No <> "" Then
            ' The query text does not include fp1No, so the result is the same for any non-empty
            ' value passed in.
            sql = "SELECT * FROM MST_FP_Sequence WHERE Status='Y' AND EffDate <= GETDATE()"
            dt = DAL.GetDataTable(sql)

            If dt.Rows.Count > 0 Then
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Returns True when ACT_KWT_Detail holds an active (Status 'Y') row for the invoice, and False
    ''' for an empty invoice number or no match.
    ''' </summary>
    Public Function CheckStatusReceipt(invNo As String) As Boolean
        Dim dt As DataTable
        Dim sql As String = ""

        If invNo <> "" Then
            ' Single quotes are doubled before the number is placed in the SQL literal. For
            ' example, A'1 is sent as 'A''1'.
            sql = "SELECT * FROM ACT_KWT_Detail WHERE Status='Y' AND InvoiceNo = '" & invNo.Replace("'", "''") & "'"
            dt = DAL.GetDataTable(sql)

            If dt.Rows.Count > 0 Then
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If
    End Function

End Class
