''' <summary>
''' Checks the print preview of saved invoices. Previewing INV-0001 goes straight to frmReport,
''' whose rendered text carries the approver, the delivery order, the invoice and FP numbers and
''' line text, and closing the viewer leaves the report document with no file name. Previewing
''' INV-0002 first opens frmPrintParam, which the queued step fills: it shows the 15600 rate,
''' txtRate_Leave fills the currency name, and the NoPeraturan text and rule date typed there come
''' back in the report, the date 01122026 as 01/12/2026.
''' </summary>
Public Class PrintTests

    <Fact>
    Public Sub PreviewShowsTheInvoiceWithApproverAndDoList()
        Run(Sub(search)
                Dim entry As frmEntry = OpenInvoice(search, "INV-0001")
                entry.btnPreview.PerformClick()
                Dim report As String = Open(Of frmReport)().crViewer.ReportText
                Assert.Contains("ApproverRpt: Budi Santoso", report)
                Assert.Contains("DONoRpt: DO006", report)
                Assert.Contains("INV-0001 | 010.000-25.00000101", report)
                Assert.Contains("Roof Panel", report)
                Dim document As CrystalDecisions.CrystalReports.Engine.ReportDocument = Open(Of frmReport)().crViewer.ReportSource
                Open(Of frmReport)().Close()
                Assert.Null(document.FileName)

                entry = OpenInvoice(search, "INV-0002")
                DialogSteps.Enqueue(Sub(form)
                                        Dim dialog As frmPrintParam = form
                                        Assert.Equal("15600", dialog.txtRate.Text)
                                        Handle(dialog, "txtRate_Leave")
                                        Assert.Equal("US Dollar", dialog.lblCurrencyName.Text)
                                        dialog.txtNoPeraturan.Text = "KMK-17"
                                        dialog.mtRuleDate.Text = "01122026"
                                        dialog.btnPreview.PerformClick()
                                        dialog.Close()
                                    End Sub)
                entry.btnPreview.PerformClick()
                report = Open(Of frmReport)().crViewer.ReportText
                Assert.Contains("RateRpt: 15,600", report)
                Assert.Contains("CurrNameRpt: US Dollar", report)
                Assert.Contains("NoKMKRpt: KMK-17", report)
                Assert.Contains("TglKMKRpt: 01/12/2026", report)
                Assert.Contains("ApproverRpt: Budi Santoso", report)
                Assert.Contains("DONoRpt: DO007", report)
            End Sub)
    End Sub

End Class
