''' <summary>
''' Drives the sales invoice entry form end to end from its search form: each test runs inside Run,
''' which hands over the search form, then opens or creates an invoice, presses buttons or calls
''' event handlers by name through Handle, and checks control text, the captured message list and
''' rows read back with Query and Scalar. A dialog that a button opens is scripted beforehand by
''' queuing a step on DialogSteps, and a yes/no prompt by queuing a DialogResult on Answers. Rows
''' seeded or changed with Query come before the action that must see them, so statement order
''' inside each lambda matters.
''' </summary>
Public Class EntryTests

    ''' <summary>
    ''' The slashes are quoted in the format so the expected text keeps literal slashes, as the
    ''' dd/MM/yyyy mask shows them, whatever date separator the current culture uses.
    ''' </summary>
    Private Shared ReadOnly Today As String = Now.ToString("dd'/'MM'/'yyyy")

    <Fact>
    Public Sub NewInvoiceStartsClearedWithTodayAndIsRefusedWhileFrozen()
        Run(Sub(search)
                search.btnNew.PerformClick()
                Dim entry As frmEntry = Open(Of frmEntry)()
                ' A new invoice takes the current yyyyMM as posting period, today as invoice date
                ' and 010 as VAT flag before any customer is chosen.
                Assert.Equal(Now.ToString("yyyyMM"), entry.CbPostPeriod.SelectedValue)
                Assert.Equal(Today, entry.mtInvDate.Text)
                Assert.Equal("010", entry.lblVATFlag.Text)
                Assert.True(entry.btnSave.Enabled)
                Assert.False(entry.btnNew.Enabled)

                entry.btnCancel.PerformClick()
                ' Postings are frozen only after the first New has worked, so the check is made
                ' when New is pressed, not when the form opens: the second New is refused with
                ' W008 and Save stays disabled.
                Query("UPDATE SYS_Freeze SET FreezeFlag = 'Y'")
                entry.btnNew.PerformClick()
                Assert.Equal("W008 - Postings are frozen.", LastMessage())
                Assert.False(entry.btnSave.Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub CustomerByCodeFillsItsDataAndByNameNarrowsTheCodes()
        Run(Sub(search)
                ' Customer C002 carries VAT flag 070, which becomes the prefix of both the tax
                ' number and the invoice number, and its due date lands 30 days after today.
                Dim entry As frmEntry = NewInvoice(search, "C002")
                Assert.Equal("PT Sinar Baja", entry.cmbCustomerName.Text)
                Assert.Equal("Jl. Rungkut 7", entry.txtAddress1.Text)
                Assert.Equal("Sari", entry.txtContact.Text)
                Assert.Equal("070", entry.lblVATFlag.Text)
                Assert.Equal("070.", entry.txtFPNo1.Text)
                Assert.Equal("070.", entry.txtInvoiceNo.Text)
                Assert.Equal("USD", DefaultCurrency)
                Assert.Equal(Now.AddDays(30).ToString("dd'/'MM'/'yyyy"), entry.mtDueDate.Text)
                ' An unreadable invoice date must not move the due date: validating the customer
                ' again leaves it at today plus 30 rather than working from 0101.
                entry.mtInvDate.Text = "0101"
                Handle(entry, "CbCustomer_Validated")
                Assert.Equal(Now.AddDays(30).ToString("dd'/'MM'/'yyyy"), entry.mtDueDate.Text)

                ' Searching by name and pressing Enter narrows the code list to the two matching
                ' entries and leaves the code box empty until one is picked.
                entry.cmbCustomerName.Text = "PT Maju Jaya"
                Handle(entry, "cmbCustomerName_KeyDown", EnterKey())
                Assert.Equal(2, entry.CbCustomer.Items.Count)
                Assert.Equal("", entry.CbCustomer.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub CurrencyTakesTodaysRates()
        Run(Sub(search)
                Dim entry As frmEntry = NewInvoice(search, "C002")
                entry.CbCurrency.SelectedValue = "USD"
                ' Choosing USD fills the transaction and tax rates from today's rates, 15,500 and
                ' 15,600 in this data; EUR, with no rate, gives a transaction rate of 1 and a tax
                ' rate of 0.
                Handle(entry, "CbCurrency_SelectionChangeCommitted")
                Assert.Equal("15,500", entry.txtTransExRate.Text)
                Assert.Equal("15,600", entry.txtTaxExRate.Text)
                entry.GetExchangeRate("EUR")
                Assert.Equal("1", entry.txtTransExRate.Text)
                Assert.Equal("0", entry.txtTaxExRate.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub DatesAreCheckedForFormAndOpenPeriod()
        Run(Sub(search)
                Dim entry As frmEntry = NewInvoice(search, "C001")
                ' Four digits leave the dd/MM/yyyy mask incomplete, so Enter on the date raises
                ' W005.
                entry.mtInvDate.Text = "0101"
                Handle(entry, "mtInvDate_KeyDown", EnterKey())
                Assert.StartsWith("W005 - ", LastMessage())
                ' Two months back: Now.AddDays(-Now.Day) is the last day of last month, and taking
                ' that day number off again lands on the last day of the month before; on 15 March
                ' of a non-leap year this gives 28 February, then 31 January, which this data
                ' treats as closed.
                Dim closed As Date = Now.AddDays(-Now.Day).AddDays(-Now.AddDays(-Now.Day).Day)
                entry.mtInvDate.Text = closed.ToString("dd'/'MM'/'yyyy")
                Handle(entry, "mtInvDate_KeyDown", EnterKey())
                Assert.Equal("W006 - The date lies in a closed period.", LastMessage())

                ' Picking tomorrow in the calendar copies it into the masked box on close-up and
                ' moves the due date with it, to tomorrow plus 30, that is today plus 31.
                entry.dtInvDate.Value = Now.Date.AddDays(1)
                Handle(entry, "dtInvDate_CloseUp")
                Assert.Equal(Now.AddDays(1).ToString("dd'/'MM'/'yyyy"), entry.mtInvDate.Text)
                Assert.Equal(Now.AddDays(31).ToString("dd'/'MM'/'yyyy"), entry.mtDueDate.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub AddDetailCopiesTheTickedChargesAndLocksCustomerAndCurrency()
        Run(Sub(search)
                Query("INSERT INTO DLV_DO_Detail (DONo, SOSeqNo) VALUES ('DO002', 2)")
                Dim entry As frmEntry = NewInvoice(search, "C001")
                ' The step is queued before the click that opens the frmAddDetail dialog, and it
                ' runs against that dialog.
                DialogSteps.Enqueue(Sub(form)
                                        Dim dialog As frmAddDetail = form
                                        dialog.btnFind.PerformClick()
                                        Dim rows = dialog.dgvDetail.Rows.Cast(Of DataGridViewRow)
                                        ' DC001 appears twice because the candidate grid holds one
                                        ' row per charge line; OrderBy makes the check independent
                                        ' of the grid's row order.
                                        Assert.Equal({"DC001", "DC001", "DC002", "DC004", "DC005"}, rows.Select(Function(r) CStr(r.Cells("colDlvChargeNo").Value)).OrderBy(Function(c) c))
                                        dialog.btnOK.PerformClick()
                                        Assert.Equal("W010 - No data is selected.", LastMessage())
                                        ' Ticking one DC001 row and then clicking the tick
                                        ' column's header leaves two rows ticked.
                                        Tick(dialog, rows.First(Function(r) r.Cells("colDlvChargeNo").Value = "DC001").Index)
                                        Handle(dialog, "dgvDetail_CellClick", New DataGridViewCellEventArgs(0, -1))
                                        Assert.Equal(2, rows.Count(Function(r) r.Cells(0).Value = True))
                                        dialog.dgvDetail.CurrentCell = rows.First(Function(r) r.Cells("colDlvChargeNo").Value = "DC005").Cells(1)
                                        ' DC005 has another currency than the IDR rows already
                                        ' ticked, so neither the Space key nor a direct tick
                                        ' selects it, and W015 names the currency already chosen.
                                        Handle(dialog, "dgvDetail_KeyDown", New KeyEventArgs(Keys.Space))
                                        Assert.Equal("W015 - You cannot use this data, already selected data with Currency: IDR", LastMessage())
                                        Assert.Equal(2, rows.Count(Function(r) r.Cells(0).Value = True))
                                        Messages.Clear()
                                        Tick(dialog, rows.First(Function(r) r.Cells("colDlvChargeNo").Value = "DC005").Index)
                                        Assert.Equal("W015 - You cannot use this data, already selected data with Currency: IDR", LastMessage())
                                        dialog.btnOK.PerformClick()
                                    End Sub)
                ' Confirming copies the two ticked lines in, numbers them 1 and 2, marks the first
                ' row header with + for a line not yet saved, takes IDR from the lines, locks
                ' customer and currency and totals 1,000,000.
                entry.btnAdd.PerformClick()
                Assert.Equal(2, entry.GridDetail.Rows.Count)
                Assert.Equal({"1", "2"}, entry.GridDetail.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("colseqno").Value)))
                Assert.Equal("+", entry.GridDetail.Rows(0).HeaderCell.Value)
                Assert.False(entry.CbCustomer.Enabled)
                Assert.False(entry.CbCurrency.Enabled)
                Assert.Equal("IDR", entry.CbCurrency.SelectedValue)
                Assert.Equal("1,000,000.00", entry.txtTotalAmount.Text)

                DialogSteps.Enqueue(Sub(form)
                                        Dim dialog As frmAddDetail = form
                                        ' Both DO date bounds set to three days ago leave only
                                        ' DC004; moving the lower bound five days ahead, past the
                                        ' upper bound, finds nothing and raises I001.
                                        dialog.mtbDODateFrom.Text = Now.AddDays(-3).ToString("ddMMyyyy")
                                        dialog.mtbDODateTo.Text = Now.AddDays(-3).ToString("ddMMyyyy")
                                        dialog.btnFind.PerformClick()
                                        Assert.Equal({"DC004"}, dialog.dgvDetail.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("colDlvChargeNo").Value)))
                                        dialog.mtbDODateFrom.Text = Now.AddDays(5).ToString("ddMMyyyy")
                                        dialog.btnFind.PerformClick()
                                        Assert.Equal("I001 - Data not found.", LastMessage())
                                        ' Closing the dialog instead of pressing OK adds nothing,
                                        ' so the entry grid keeps its two lines.
                                        dialog.Close()
                                    End Sub)
                entry.btnAdd.PerformClick()
                Assert.Equal(2, entry.GridDetail.Rows.Count)
            End Sub)
    End Sub

    <Fact>
    Public Sub RemovingANewLineDropsItsChargeAndASavedLineIsMarked()
        Run(Sub(search)
                Dim entry As frmEntry = NewInvoice(search, "C001")
                ' AddLines brings in both DC001 lines and the DC002 line; removing the selected
                ' first row, not yet saved, drops every row of its charge, leaving only DC002 and
                ' a total of 600,000.
                AddLines(entry, "DC001", "DC002")
                entry.GridDetail.ClearSelection()
                entry.GridDetail.Rows(0).Selected = True
                entry.btnRemove.PerformClick()
                Assert.Equal({"DC002"}, entry.GridDetail.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("colDlvChargeNo").Value)))
                Assert.Equal("600,000.00", entry.txtTotalAmount.Text)
                entry.btnCancel.PerformClick()

                ' A line already saved on INV-0001 stays in the grid, marked X in its header, and
                ' no longer counts, so the total falls to 0.00.
                entry = OpenInvoice(search, "INV-0001")
                entry.btnEdit.PerformClick()
                entry.GridDetail.Rows(0).Selected = True
                entry.btnRemove.PerformClick()
                Assert.Equal("X", entry.GridDetail.Rows(0).HeaderCell.Value)
                Assert.Equal("0.00", entry.txtTotalAmount.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub TotalsTakeDiscountAndDownPaymentBeforeVat()
        Run(Sub(search)
                Dim entry As frmEntry = NewInvoice(search, "C001")
                AddLines(entry, "DC001")
                ' Worked through: the DC001 lines total 1,000,000; discount 100,000 and down
                ' payment 200,000 leave a base of 700,000, VAT is 10% of that, 70,000, and the
                ' grand total is 700,000 plus 70,000, 770,000.
                entry.txtDiscount.Text = "100000"
                Handle(entry, "txtDiscount_Leave")
                entry.txtDP.Text = "200000"
                Handle(entry, "txtDP_Leave")
                Assert.Equal("100,000.00", entry.txtDiscount.Text)
                Assert.Equal("70,000.00", entry.txtVAT.Text)
                Assert.Equal("770,000.00", entry.txtGrandTotal.Text)
                ' Typing just 07 in the tax prefix and pressing Enter keeps VAT at 70,000; the
                ' prefix 070. that removes VAT is tested in RuleTests.
                entry.txtFPNo1.Text = "07"
                Handle(entry, "txtFPNo1_KeyDown", EnterKey())
                Assert.Equal("70,000.00", entry.txtVAT.Text)
                ' The amount boxes swallow a letter by setting Handled and let a digit through.
                Dim letter As New KeyPressEventArgs("a"c)
                Handle(entry, "txtDiscount_KeyPress", letter)
                Assert.True(letter.Handled)
                Dim digit As New KeyPressEventArgs("5"c)
                Handle(entry, "txtDP_KeyPress", digit)
                Assert.False(digit.Handled)
            End Sub)
    End Sub

    <Fact>
    Public Sub SavingANewInvoiceNumbersItAndTakesItsCharges()
        Run(Sub(search)
                Dim entry As frmEntry = NewInvoice(search, "C001")
                AddLines(entry, "DC001")
                ' With no invoice number typed, saving draws the next FP number from
                ' MST_FP_Sequence, raising LastNo to 1, and builds the invoice number from the 010
                ' prefix plus that FP number; the header keeps 1,000,000 with VAT 100,000 and user
                ' ADMIN, and both DC001 lines get a NextProcess.
                entry.btnSave.PerformClick()
                Assert.Contains("I002 - Data has been added.", Messages)
                Assert.Equal("010.000-26.00000001", entry.txtInvoiceNo.Text)
                Assert.Equal("000-26.00000001", entry.txtFPNo2.Text)
                Assert.Equal(2, entry.GridDetail.Rows.Count)
                Assert.Equal(1, Scalar("SELECT LastNo FROM MST_FP_Sequence"))
                Dim saved As DataTable = Query("SELECT InvoiceAmount, VAT, TotalAmount, EntUserID FROM ACT_SlsInv WHERE InvoiceNo = '010.000-26.00000001'")
                Assert.Equal(1000000D, CDec(saved.Rows(0)("InvoiceAmount")))
                Assert.Equal(100000D, CDec(saved.Rows(0)("VAT")))
                Assert.Equal("ADMIN", saved.Rows(0)("EntUserID"))
                Assert.Equal(2, Query("SELECT DCSeqNo FROM ACT_DC_Detail WHERE DCNo = 'DC001' AND NextProcess IS NOT NULL").Rows.Count)

                ' After a save, the next new invoice again starts with a due date 30 days out.
                entry = NewInvoice(search, "C001")
                Assert.Equal(Now.AddDays(30).ToString("dd'/'MM'/'yyyy"), entry.mtDueDate.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub SaveChecksTheEntryFirst()
        Run(Sub(search)
                Dim entry As frmEntry = NewInvoice(search, "C001")
                entry.CbCurrency.SelectedValue = "IDR"
                ' Each save reports one fault, and curing it shows the next: lines present, number
                ' not yet used, number at least four characters, then an active FP sequence.
                entry.btnSave.PerformClick()
                Assert.Equal("W002 - Detail Invoice does not exist.", LastMessage())
                AddLines(entry, "DC002")
                entry.txtInvoiceNo.Text = "INV-0001"
                entry.btnSave.PerformClick()
                Assert.Equal("W004 - Invoice No already exists.", LastMessage())
                entry.txtInvoiceNo.Text = "AB"
                entry.btnSave.PerformClick()
                Assert.Equal("W003 - Invoice No must not be less than 4 digits", LastMessage())
                entry.txtInvoiceNo.Text = "INV-0100"
                Query("UPDATE MST_FP_Sequence SET Status = 'N'")
                entry.btnSave.PerformClick()
                Assert.Equal("W002 - Data related to Master FP does not exist.", LastMessage())
                ' A typed FP number is used although the sequence is inactive, and is stored with
                ' the 010 prefix as the invoice's FP number.
                entry.txtFPNo2.Text = "000-26.00000777"
                entry.btnSave.PerformClick()
                Assert.Equal("I002 - Data has been added.", Messages(Messages.Count - 1))
                Assert.Equal("010.000-26.00000777", Scalar("SELECT FPNo FROM ACT_SlsInv WHERE InvoiceNo = 'INV-0100'"))
            End Sub)
    End Sub

    <Fact>
    Public Sub EditSavesTheHeaderAndLinesAndRefusesAChangedInvoice()
        Run(Sub(search)
                ' A price with cents checks that line prices reach ACT_SlsInv_Detail without
                ' rounding.
                Query("UPDATE ACT_DC_Detail SET Price = 20000.25 WHERE DCNo = 'DC002'")
                Dim entry As frmEntry = OpenInvoice(search, "INV-0001")
                entry.btnEdit.PerformClick()
                ' One edit adds DC002 and marks the saved line: after save the marked line stays
                ' with Status N under sequence 1, DC002 takes sequence 2, the header amount
                ' becomes 600,000 with ModUserID ADMIN, and DC006, the charge INV-0001 held, has
                ' its NextProcess cleared.
                AddLines(entry, "DC002")
                entry.GridDetail.ClearSelection()
                entry.GridDetail.Rows(0).Selected = True
                entry.btnRemove.PerformClick()
                entry.btnSave.PerformClick()
                Assert.Contains("I003 - Data has been updated.", Messages)
                Assert.Equal({"DC002"}, entry.GridDetail.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("colDlvChargeNo").Value)))
                Assert.Equal(600000D, CDec(Scalar("SELECT InvoiceAmount FROM ACT_SlsInv WHERE InvoiceNo = 'INV-0001'")))
                Assert.Equal("ADMIN", Scalar("SELECT ModUserID FROM ACT_SlsInv WHERE InvoiceNo = 'INV-0001'"))
                Assert.Equal("N", Scalar("SELECT Status FROM ACT_SlsInv_Detail WHERE InvoiceNo = 'INV-0001' AND InvSeqNo = 1"))
                Assert.Equal(2, Scalar("SELECT InvSeqNo FROM ACT_SlsInv_Detail WHERE InvoiceNo = 'INV-0001' AND DCNo = 'DC002'"))
                Assert.Equal(20000.25D, CDec(Scalar("SELECT Price FROM ACT_SlsInv_Detail WHERE InvoiceNo = 'INV-0001' AND DCNo = 'DC002'")))
                Assert.IsType(Of DBNull)(Scalar("SELECT NextProcess FROM ACT_DC_Detail WHERE DCNo = 'DC006'"))

                entry.btnEdit.PerformClick()
                ' A column changed outside the form between Edit and Save, here Contact, makes the
                ' save fail with W011.
                Query("UPDATE ACT_SlsInv SET Contact = 'Budi' WHERE InvoiceNo = 'INV-0001'")
                entry.btnSave.PerformClick()
                Assert.Equal("W011 - Data was changed by another user; please load it again.", LastMessage())
                entry.btnCancel.PerformClick()

                entry.btnEdit.PerformClick()
                ' Once a receipt line with Status Y points at the invoice, removing its lines is
                ' refused with W014.
                Query("INSERT INTO ACT_KWT_Detail (KWTNo, InvoiceNo, Status) VALUES ('KWT-0002', 'INV-0001', 'Y')")
                entry.GridDetail.Rows(0).Selected = True
                entry.btnRemove.PerformClick()
                Assert.Equal("W014 - This line cannot be removed: Sales Invoice already have Receipt from Customer.", LastMessage())
            End Sub)
    End Sub

    <Fact>
    Public Sub DeleteAsksThenSetsTheInvoiceInactive()
        Run(Sub(search)
                Dim entry As frmEntry = OpenInvoice(search, "INV-0002")
                ' The click handler is called directly on INV-0002, which already has a receipt,
                ' and answers W013 without deleting.
                Handle(entry, "btnDelete_Click")
                Assert.Equal("W013 - Sales Invoice cannot be changed, it already have Receipt from Customer.", LastMessage())

                entry = OpenInvoice(search, "INV-0001")
                ' Delete, like Save, fails with W011 when the row changed after loading.
                Query("UPDATE ACT_SlsInv SET Contact = 'Budi' WHERE InvoiceNo = 'INV-0001'")
                entry.btnDelete.PerformClick()
                Assert.Equal("W011 - Data was changed by another user; please load it again.", LastMessage())

                entry = OpenInvoice(search, "INV-0001")
                ' Answering No to the Q001 prompt leaves the invoice active; the next delete, with
                ' no answer queued, goes through, sets header and lines to Status N and shows
                ' Inactive in the search grid.
                Answers.Enqueue(DialogResult.No)
                entry.btnDelete.PerformClick()
                Assert.Equal("Y", Scalar("SELECT Status FROM ACT_SlsInv WHERE InvoiceNo = 'INV-0001'"))
                entry.btnDelete.PerformClick()
                Assert.Equal({"Q001 - Are you sure you want to delete this data?", "I004 - Data has been deleted."}, Messages.Skip(Messages.Count - 2))
                Assert.Equal("N", Scalar("SELECT Status FROM ACT_SlsInv WHERE InvoiceNo = 'INV-0001'"))
                Assert.Equal("N", Scalar("SELECT Status FROM ACT_SlsInv_Detail WHERE InvoiceNo = 'INV-0001'"))
                Assert.Equal("Inactive", search.dgvSearch.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("colInvoiceNo").Value = "INV-0001").Cells("colStatus").Value)
            End Sub)
    End Sub

    <Fact>
    Public Sub CancelReloadsTheSavedInvoiceOrClears()
        Run(Sub(search)
                Dim entry As frmEntry = OpenInvoice(search, "INV-0001")
                entry.btnEdit.PerformClick()
                ' Cancel during an edit reloads the saved values, so the typed discount reverts to
                ' 0.00 and Save is disabled; Cancel on a new invoice clears the form and disables
                ' Edit.
                entry.txtDiscount.Text = "5000"
                entry.btnCancel.PerformClick()
                Assert.Equal("0.00", entry.txtDiscount.Text)
                Assert.False(entry.btnSave.Enabled)

                entry.btnNew.PerformClick()
                entry.btnCancel.PerformClick()
                Assert.Equal("", entry.txtInvoiceNo.Text)
                Assert.False(entry.btnEdit.Enabled)
            End Sub)
    End Sub

End Class
