' Shows a sales invoice in a Crystal Reports viewer: on load it fills a report file with invoice
' data and six caller-set parameters, and on close it releases the report.
Imports System.Windows.Forms
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Public Class frmReport
    ''' <summary>
    ''' Callers must set these fields before the form loads, because Load reads them; any left unset
    ''' go to the report as empty strings.
    ''' </summary>
    Public TaxRateRpt As String = String.Empty
    Public CurrNameRpt As String = String.Empty
    Public NoKMKRpt As String = String.Empty
    Public TglKMKRpt As String = String.Empty
    Public ApproverRpt As String = String.Empty
    Public DONoRpt As String = String.Empty

    Private Sub frmReport_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' With no invoice number, nothing is loaded and the viewer stays empty.
        If IsNothing(InvoiceNumber) = False Then
            ' The report file is looked up beside the executable, so it must ship with it.
            Dim strReportFile As String = Application.StartupPath & "\Reports\AC02SlsInv-Report.rpt"
            Dim oReport As New ReportDocument
            Dim dsRPT As DataSet = SalesInvoice.Print(InvoiceNumber, strUserLogin, "ReportSet")

            oReport.Load(strReportFile)
            oReport.SetDataSource(dsRPT)
            oReport.SetParameterValue("DONoRpt", DONoRpt)
            ' The tax rate goes into the parameter named RateRpt, not TaxRateRpt.
            oReport.SetParameterValue("RateRpt", TaxRateRpt)
            oReport.SetParameterValue("CurrNameRpt", CurrNameRpt)
            oReport.SetParameterValue("NoKMKRpt", NoKMKRpt)
            oReport.SetParameterValue("TglKMKRpt", TglKMKRpt)
            oReport.SetParameterValue("ApproverRpt", ApproverRpt)
            crViewer.ReportSource = oReport
            crViewer.Show()
        End If
    End Sub

    Private Sub frmReport_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The loaded report is closed and released with its form, so report jobs do not pile up.
        If Not IsNothing(crViewer.ReportSource) Then
            crViewer.ReportSource.Close()
            crViewer.ReportSource.Dispose()
        End If
    End Sub
End Class
