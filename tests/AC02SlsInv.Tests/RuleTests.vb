''' <summary>
''' Exercises the shared rules behind the invoice forms one at a time: totals, date and number
''' checks, code and name splitting, button enabling by permission flag and state, combo lookups,
''' message text, and invoice and line numbering. Results are read from controls, the captured
''' Messages list or the database. The tests set shared globals such as includeVAT, stateEntry,
''' stateList and the permission flags directly, so a test that changes one may need to put it back,
''' as the date test does with stateEntry.
''' </summary>
Public Class RuleTests

    <Fact>
    Public Sub Totals_VatFollowsTheFlagAndTheCustomerAndNeedsAnAmount()
        Run(Sub(search)
                Dim entry As frmEntry = NewInvoice(search, "C001")
                AddLines(entry, "DC001")
                ' A 070. prefix gives no VAT, leaving the grand total at the 1,000,000 of the
                ' lines; with 010. VAT follows includeVAT, 0 for N and 10% of 1,000,000 for Y.
                entry.txtFPNo1.Text = "070."
                entry.HitungTotalDetail()
                Assert.Equal("0.00", entry.txtVAT.Text)
                Assert.Equal("1,000,000.00", entry.txtGrandTotal.Text)
                entry.txtFPNo1.Text = "010."
                includeVAT = "N"
                entry.HitungTotalDetail()
                Assert.Equal("0.00", entry.txtVAT.Text)
                includeVAT = "Y"
                entry.HitungTotalDetail()
                Assert.Equal("100,000.00", entry.txtVAT.Text)
                ' With no lines the discount is still formatted, but VAT and grand total stay at
                ' 0.00 instead of 0 minus the 5,000 discount.
                entry.GridDetail.Rows.Clear()
                entry.txtDiscount.Text = "5000"
                entry.HitungTotalDetail()
                Assert.Equal("5,000.00", entry.txtDiscount.Text)
                Assert.Equal("0.00", entry.txtVAT.Text)
                Assert.Equal("0.00", entry.txtGrandTotal.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub Dates_MaskFormRangeAndOpenPeriod()
        Run(Sub(search)
                Dim box As New MaskedTextBox With {.Mask = "##/##/####"}
                ' An untouched mask counts as valid; each of the four inputs fails with W005: too
                ' short, day 32, month 13 and 30 February.
                Assert.True(validateDateFormat(box, "Date"))
                For Each typed In {"0101", "32012026", "01132026", "30022026"}
                    Messages.Clear()
                    box.Text = typed
                    Assert.False(validateDateFormat(box, "Date"))
                    Assert.Equal({"W005 - Date is not a valid date."}, Messages)
                Next
                ' The same two-months-back date as in the entry tests passes while stateEntry is
                ' the search state and is refused with W006 in the new state, where today and a
                ' date two months ahead still pass.
                Dim closed As Date = Now.AddDays(-Now.Day).AddDays(-Now.AddDays(-Now.Day).Day)
                box.Text = closed.ToString("ddMMyyyy")
                stateEntry = stateSearch
                Assert.True(validateDateFormat(box, "Date"))
                stateEntry = stateNew
                Assert.False(validateDateFormat(box, "Date"))
                Assert.Equal("W006 - The date lies in a closed period.", LastMessage())
                box.Text = Now.ToString("ddMMyyyy")
                Assert.True(validateDateFormat(box, "Date"))
                box.Text = Now.AddMonths(2).ToString("ddMMyyyy")
                Assert.True(validateDateFormat(box, "Date"))
                Assert.False(validateMandatory(New TextBox With {.Text = "01/2026"}, "Date"))
                ' Puts stateEntry back to the search state so code run later does not read
                ' stateNew.
                stateEntry = stateSearch
            End Sub)
    End Sub

    <Fact>
    Public Sub ValidateDecimal_RefusesTextAndAcceptsBlank()
        Run(Sub(search)
                Dim box As New TextBox With {.Text = "12a"}
                ' A non-number is cleared from the box as well as refused, so a second call on the
                ' now blank box succeeds without a message.
                Assert.False(validateDecimal(box, 0))
                Assert.Equal("", box.Text)
                Assert.Equal("W007 - Please enter a number.", LastMessage())
                Messages.Clear()
                Assert.True(validateDecimal(box, 0))
                box.Text = "1500"
                Assert.True(validateDecimal(box, 0))
                Assert.Empty(Messages)
            End Sub)
    End Sub

    <Fact>
    Public Sub Codes_AreCutFromCodeAndNameText()
        ' getCode and getName split at the space-dash-space separator; fSubString joins all but
        ' the last part with a bare dash, so A - B - Name gives A-B, and text without a separator
        ' comes back whole.
        Assert.Equal("C01", getCode("C01 - PT Maju Jaya"))
        Assert.Equal("AB", fSubString("AB - Name"))
        Assert.Equal("A-B", fSubString("A - B - Name"))
        Assert.Equal("SPCC", fSubString("SPCC"))
        Assert.Equal("PT Maju Jaya", getName("C01 - PT Maju Jaya"))
    End Sub

    <Fact>
    Public Sub Buttons_FollowEachFlagAndState()
        Run(Sub(search)
                ' With flagRead off, search is disabled unless flagSuperUser is Y.
                flagRead = "N" : flagSuperUser = "N"
                btnFlag(search)
                Assert.False(search.btnSearch.Enabled)
                flagSuperUser = "Y"
                btnFlag(search)
                Assert.True(search.btnSearch.Enabled)

                Dim entry As frmEntry = OpenInvoice(search, "INV-0001")
                ' On the entry form with stateList edit, New, Edit, Delete and Cancel stay
                ' disabled even with flagDelete Y; as superuser in the search state all four are
                ' enabled.
                flagAdd = "N" : flagEdit = "N" : flagDelete = "Y" : flagSuperUser = "N"
                stateList = "edit"
                btnFlag(entry)
                Assert.False(entry.btnNew.Enabled)
                Assert.False(entry.btnEdit.Enabled)
                Assert.False(entry.btnDelete.Enabled)
                Assert.False(entry.btnCancel.Enabled)
                flagSuperUser = "Y" : stateList = stateSearch
                btnFlag(entry)
                Assert.True(entry.btnNew.Enabled)
                Assert.True(entry.btnEdit.Enabled)
                Assert.True(entry.btnDelete.Enabled)
                Assert.True(entry.btnCancel.Enabled)

                ' btnState acts on the action name: new disables Edit and enables Save, cancel
                ' turns Save off and Delete on, delete turns Delete off but keeps Preview, and an
                ' unknown name leaves Delete off.
                btnState(entry, "new")
                Assert.False(entry.btnEdit.Enabled)
                Assert.True(entry.btnSave.Enabled)
                btnState(entry, "cancel")
                Assert.False(entry.btnSave.Enabled)
                Assert.True(entry.btnDelete.Enabled)
                btnState(entry, "delete")
                Assert.False(entry.btnDelete.Enabled)
                Assert.True(entry.btnPreview.Enabled)
                btnState(entry, "unknown")
                Assert.False(entry.btnDelete.Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub ComboValidation_ByCodeByNameAndWithinItsParent()
        Run(Sub(search)
                ' Code-form text is rewritten with the customer's name from the master, and a bare
                ' name is turned into code form; an unknown code fails with W002.
                Dim customer As New ComboBox With {.Text = "C002 - old name"}
                Assert.True(validateComboBox(customer, "Customer", "Customer"))
                Assert.Equal("C002 - PT Sinar Baja", customer.Text)
                customer.Text = "PT Sinar Baja"
                Assert.True(validateComboBox(customer, "Customer", "Customer"))
                Assert.Equal("C002 - PT Sinar Baja", customer.Text)
                customer.Text = "C9"
                Assert.False(validateComboBox(customer, "Customer", "Customer"))
                Assert.Equal("W002 - Customer does not exist.", LastMessage())

                Dim location As New ComboBox With {.Text = "L01 - Jakarta"}
                ' Plant P01 is accepted under location L01 and filled as P01 - Cikarang, while P02
                ' is refused under L01 with W002.
                Dim plant As New ComboBox With {.Text = "P01"}
                Assert.True(validateComboBoxParent(plant, "Plant", "Plant", location, "Location"))
                Assert.Equal("P01 - Cikarang", plant.Text)
                location.Text = "L01"
                plant.Text = "P02"
                Assert.False(validateComboBoxParent(plant, "Plant", "Plant", location, "Location"))
                Assert.Equal("W002 - Delivery Plant does not exist.", LastMessage())
            End Sub)
    End Sub

    <Fact>
    Public Sub Messages_FillXXAndOnlyAnEndingYY()
        Run(Sub(search)
                ShowMessageBox("LESSTHAN", "Invoice No", "4 digits")
                Assert.Equal("W003 - Invoice No must not be less than 4 digits", LastMessage())
                Assert.Equal(LastMessage(), SysMsg.fGetSysMessage("Invoice No", "4 digits", "LESSTHAN"))
                ' With YY before XX in the template, XX takes the first argument and YY is left as
                ' typed, since it does not end the text.
                Query("DELETE FROM SYS_Message WHERE MessageCode2 = 'PLACEHOLDERS'; INSERT INTO SYS_Message VALUES ('T001', 'PLACEHOLDERS', 'YY then XX here.', 'WARNING')")
                ShowMessageBox("PLACEHOLDERS", "one", "two")
                Assert.Equal("T001 - YY then one here.", LastMessage())
                Assert.Equal(LastMessage(), SysMsg.fGetSysMessage("one", "two", "PLACEHOLDERS"))
                Messages.Clear()
                ' An unknown message code shows nothing, and fGetSysMessage returns Nothing.
                ShowMessageBox("NOSUCHCODE", "", "")
                Assert.Empty(Messages)
                Assert.Null(SysMsg.fGetSysMessage("", "", "NOSUCHCODE"))
            End Sub)
    End Sub

    <Fact>
    Public Sub Numbers_AGivenInvoiceNoIsKeptAndTheFPNumberStillGenerated()
        Run(Sub(search)
                Dim entry As frmEntry = NewInvoice(search, "C001")
                AddLines(entry, "DC002")
                ' A typed invoice number is kept, yet the FP number is still drawn from the
                ' sequence and the line is numbered 1; the next invoice, for C002 with prefix 070,
                ' takes FP 00000002 from the same sequence, which then stands at 2.
                entry.txtInvoiceNo.Text = "INV-0200"
                entry.btnSave.PerformClick()
                Assert.Equal("010.000-26.00000001", Scalar("SELECT FPNo FROM ACT_SlsInv WHERE InvoiceNo = 'INV-0200'"))
                Assert.Equal(1, Scalar("SELECT InvSeqNo FROM ACT_SlsInv_Detail WHERE InvoiceNo = 'INV-0200'"))

                entry.btnNew.PerformClick()
                entry.CbCustomer.SelectedValue = "C002"
                Handle(entry, "CbCustomer_SelectionChangeCommitted")
                Handle(entry, "CbCustomer_Validated")
                AddLines(entry, "DC003")
                entry.btnSave.PerformClick()
                Assert.Equal("070.000-26.00000002", entry.txtInvoiceNo.Text)
                Assert.Equal(2, Scalar("SELECT LastNo FROM MST_FP_Sequence"))
            End Sub)
    End Sub

    <Fact>
    Public Sub SequenceNumbers_FollowTheSavedAndTheGridLines()
        Run(Sub(search)
                Dim entry As frmEntry = OpenInvoice(search, "INV-0001")
                entry.btnEdit.PerformClick()
                ' GetSeqNo answers one past the highest line number: 2 after INV-0001's single
                ' saved line, and 8 once the grid holds a 7.
                Assert.Equal("2", Global.AC02SlsInv.My.MyProject.Forms.frmAddDetail.GetSeqNo())
                entry.GridDetail.Rows(0).Cells("colseqno").Value = "7"
                Assert.Equal("8", Global.AC02SlsInv.My.MyProject.Forms.frmAddDetail.GetSeqNo())
            End Sub)
    End Sub

    <Fact>
    Public Sub SoftDeletes_KeepADeletedInvoicesLinesAndFreeARemovedLinesCharge()
        Run(Sub(search)
                Dim entry As frmEntry = OpenInvoice(search, "INV-0001")
                ' Deleting an invoice keeps its line readable and DC006 still claimed, whereas
                ' DeleteInvDetail on an INV-0002 line drops it from the detail read and clears
                ' DC007's NextProcess.
                entry.btnDelete.PerformClick()
                Assert.Equal(1, SalesInvoice.GetInvoiceDetailData("INV-0001").Rows.Count)
                Assert.Equal("AC02SlsInv", Scalar("SELECT NextProcess FROM ACT_DC_Detail WHERE DCNo = 'DC006'"))
                DAL.executeMultiQuery(New List(Of String) From {SalesInvoice.DeleteInvDetail("INV-0002", "1", "ADMIN")})
                Assert.Equal(0, SalesInvoice.GetInvoiceDetailData("INV-0002").Rows.Count)
                Assert.IsType(Of DBNull)(Scalar("SELECT NextProcess FROM ACT_DC_Detail WHERE DCNo = 'DC007'"))
            End Sub)
    End Sub

End Class
