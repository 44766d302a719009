''' <summary>
''' Drives the search screen through TestProgram.Run, which starts the program, hands over the
''' visible frmSearch and closes every screen afterwards. Each test sets filters or clicks buttons,
''' then checks the grid, the opened frmEntry or the last recorded message box text. Handlers with
''' no button to click are invoked by name through Handle.
''' </summary>
Public Class SearchTests

    <Fact>
    Public Sub FlagsEnableButtonsAndAdminSeesStatus()
        ' As SALES with only the second Y/N flag set, Search is expected to stay enabled while New
        ' is off and the status combo hidden.
        Run(Sub(search)
                Assert.True(search.btnSearch.Enabled)
                Assert.False(search.btnNew.Enabled)
                Assert.False(search.CbStatus.Visible)
            End Sub, {Server, "AC02", "sa", "secret", "SALES", "N", "Y", "N", "N", "N", "N"})
        ' The default admin arguments set every flag to Y.
        Run(Sub(search)
                Assert.True(search.btnNew.Enabled)
                Assert.True(search.CbStatus.Visible)
            End Sub)
    End Sub

    <Fact>
    Public Sub ClosingIsRefusedWhileAnEntryIsOpen()
        Run(Sub(search)
                search.btnNew.PerformClick()
                Dim entry As frmEntry = Open(Of frmEntry)()
                search.Close()
                Assert.Equal("W012 - Please save or cancel the entry first.", LastMessage())
                Assert.True(search.Visible)
                ' Cleared so the next check needs a fresh W012 from closing the entry, not the one
                ' left by the search screen.
                Messages.Clear()
                entry.Close()
                Assert.Equal("W012 - Please save or cancel the entry first.", LastMessage())
                Assert.True(entry.Visible)
            End Sub)
    End Sub

    <Fact>
    Public Sub SearchShowsMatchingInvoicesWithFormattedAmounts()
        Run(Sub(search)
                ' A partial number matches: "0001" finds INV-0001, whose 440,000.00 total is
                ' 400,000.00 plus 40,000.00 VAT.
                search.txtInvoiceNo.Text = "0001"
                search.btnSearch.PerformClick()
                Assert.Equal(1, search.dgvSearch.Rows.Count)
                Dim row As DataGridViewRow = search.dgvSearch.Rows(0)
                Assert.Equal("INV-0001", row.Cells("colInvoiceNo").Value)
                Assert.Equal("IDR - Rupiah", row.Cells("ColCurrency").Value)
                Assert.Equal("400,000.00", row.Cells("colAmount").Value)
                Assert.Equal("440,000.00", row.Cells("colTotalAmount").Value)
                Assert.Equal("Active", row.Cells("colStatus").Value)

                search.txtInvoiceNo.Text = ""
                ' Dates are typed as ddMMyyyy digits into the masks, and are cleared afterwards so
                ' later searches are not limited to today.
                search.mtInvDateFrom.Text = Now.ToString("ddMMyyyy")
                search.mtInvDateTo.Text = Now.ToString("ddMMyyyy")
                search.btnSearch.PerformClick()
                Assert.Equal("INV-0001", search.dgvSearch.Rows(0).Cells("colInvoiceNo").Value)
                search.mtInvDateFrom.Text = ""
                search.mtInvDateTo.Text = ""

                search.txtInvoiceNo.Text = ""
                search.CbCurrency.SelectedValue = "USD"
                search.btnSearch.PerformClick()
                Assert.Equal("INV-0002", search.dgvSearch.Rows(0).Cells("colInvoiceNo").Value)
                Assert.Equal(1, search.dgvSearch.Rows.Count)

                ' Filters are not reset between searches, so this search combines USD with Faktur
                ' 999 and finds no row.
                search.txtFakturNo.Text = "999"
                search.btnSearch.PerformClick()
                Assert.Equal(0, search.dgvSearch.Rows.Count)
                Assert.Equal("I001 - Data not found.", LastMessage())
            End Sub)
    End Sub

    <Fact>
    Public Sub TypedDatesAndComboValuesAreValidated()
        Run(Sub(search)
                ' Day 32 is invalid, and the KeyDown handler is called with Enter as if the key
                ' were pressed in the box.
                search.mtInvDateFrom.Text = "32012026"
                Handle(search, "mtInvDateFrom_KeyDown", EnterKey())
                Assert.Equal("W005 - Suspension Date From is not a valid date.", LastMessage())
                ' Text matching no list entry is rejected when the combo's Validated handler runs.
                search.CbCustomer.Text = "ZZZ"
                Handle(search, "CbCustomer_Validated")
                Assert.Equal("W002 - Customer does not exist.", LastMessage())
            End Sub)
    End Sub

    <Fact>
    Public Sub OpeningAnInvoiceFillsTheEntryScreen()
        Run(Sub(search)
                search.btnSearch.PerformClick()
                ' The row is found by invoice number after an empty search listed every invoice,
                ' and its second cell is made current for the double-click handler.
                search.dgvSearch.CurrentCell = search.dgvSearch.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("colInvoiceNo").Value = "INV-0001").Cells(1)
                Handle(search, "dgvSearch_DoubleClick")
                Dim entry As frmEntry = Open(Of frmEntry)()
                Assert.Equal("INV-0001", entry.txtInvoiceNo.Text)
                ' The Faktur number is split over two boxes.
                Assert.Equal("010.", entry.txtFPNo1.Text)
                Assert.Equal("000-25.00000101", entry.txtFPNo2.Text)
                Assert.Equal("PT Maju Jaya", entry.cmbCustomerName.Text)
                Assert.Equal("Jl. Industri 1", entry.txtAddress1.Text)
                Assert.Equal(1, entry.GridDetail.Rows.Count)
                Assert.Equal("SPCC - Cold Rolled", entry.GridDetail.Rows(0).Cells("colSpec").Value)
                Assert.Equal("400,000.00", entry.txtTotalAmount.Text)
                Assert.Equal("40,000.00", entry.txtVAT.Text)
                Assert.Equal("ADMIN", entry.TxtCreatedUser.Text)
                Assert.True(entry.btnEdit.Enabled)

                ' INV-0002 has a customer receipt; the checks below reuse the earlier entry
                ' reference, so they expect this load to land in the same open form.
                search.dgvSearch.CurrentCell = search.dgvSearch.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("colInvoiceNo").Value = "INV-0002").Cells(1)
                Handle(search, "dgvSearch_DoubleClick")
                Assert.Equal("W013 - Sales Invoice cannot be changed, it already have Receipt from Customer.", LastMessage())
                Assert.False(entry.btnEdit.Enabled)
                Assert.False(entry.btnDelete.Enabled)
            End Sub)
    End Sub

End Class
