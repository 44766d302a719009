' Fills a print-parameter form and hands its values to a report. On load it shows the user name,
' the tax rate and currency name for DefaultCurrency, and a rule date copied from the entry form,
' then starts a clock. The user edits the rate, rule number and date, stepping between them with
' Enter. Preview copies these fields and listDORpt into a new frmReport and shows it.
Imports AC02.DBLibrary.DataAccessLayer

Public Class frmPrintParam

    ''' <summary>
    ''' Passed unchanged to the report's DONoRpt, so the report gets an empty string unless a caller
    ''' sets it before Preview.
    ''' </summary>
    Public listDORpt As String = ""

    Private Sub frmPrintParam_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.lblUsername.Text = SalesInvoice.getUsername(strUserLogin)

        Dim taxRate As Decimal = GetTaxRate(DefaultCurrency)
        Me.txtRate.Text = FormattingNoDecimalValue(taxRate.ToString, False, False)

        Me.lblCurrencyName.Text = getCurrencyName(DefaultCurrency)

        ' Reads the invoice date from the frmEntry default instance, so it takes whatever that
        ' form shows at load time.
        Me.mtRuleDate.Text = frmEntry.mtInvDate.Text

        Me.txtRate.Focus()
        Me.timer.Start()
    End Sub

    Private Sub timer_Tick(sender As Object, e As EventArgs) Handles timer.Tick
        Me.lblDateToday.Text = DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss")
    End Sub

    Private Sub btnPreview_Click(sender As Object, e As EventArgs) Handles btnPreview.Click
        Dim frRpt As New frmReport
        frRpt.DONoRpt = Me.listDORpt
        ' Copies ApproverRpt from the frmReport class itself, not from a field of this form.
        frRpt.ApproverRpt = frmReport.ApproverRpt
        frRpt.TaxRateRpt = Me.txtRate.Text.Trim
        frRpt.CurrNameRpt = Me.lblCurrencyName.Text
        frRpt.NoKMKRpt = Me.txtNoPeraturan.Text.Trim
        frRpt.TglKMKRpt = Me.mtRuleDate.Text.Trim
        frRpt.Show()
    End Sub

    Public Function GetTaxRate(currency As String) As Decimal
        ' The tax rate of the row in force today. Stays 1 when there is no matching row or the rate
        ' is null or empty.
        Dim rate As Decimal = 1
        ' Rows dated after now are excluded and the rest sort newest first, so row 0 is the latest
        ' rate already in force; single quotes in the code are doubled.
        Dim sql As String = "SELECT ExchangeRate, TaxRate FROM MST_Exchange_Rate WHERE CurrencyCode='" & Replace(currency, "'", "''") & "' AND StartDate <= GETDATE() ORDER BY StartDate DESC"
        Dim dt As DataTable = DAL.GetDataTable(sql)
        If dt.Rows.Count > 0 Then
            If Not IsDBNull(dt.Rows(0)("TaxRate")) Then
                If dt.Rows(0)("TaxRate").ToString <> "" Then
                    ' A stored "11.5 " is trimmed and becomes 11.5.
                    rate = CType(dt.Rows(0)("TaxRate").ToString.Trim, Decimal)
                End If
            End If
        End If
        Return rate
    End Function

    Public Function getCurrencyName(currCd As String) As String
        Dim sql As String = "SELECT CurrencyName FROM MST_Currency WHERE Status='Y' AND CurrencyCode = '" & Replace(currCd, "'", "''") & "'"
        Dim dt As DataTable = DAL.GetDataTable(sql)
        Dim result As String = ""
        If dt.Rows.Count > 0 Then
            result = dt.Rows(0)("CurrencyName").ToString.Trim
        End If
        Return result
    End Function

    Private Sub txtRate_Enter(sender As Object, e As EventArgs) Handles txtRate.Enter
        ' Strips commas on entry so the user edits bare digits; Leave reformats the text through
        ' FormattingNoDecimalValue.
        Me.txtRate.Text = Me.txtRate.Text.Replace(",", "")
    End Sub

    Private Sub txtRate_Leave(sender As Object, e As EventArgs) Handles txtRate.Leave
        Me.txtRate.Text = FormattingNoDecimalValue(Me.txtRate.Text, False, False)
    End Sub

    Private Sub txtRate_KeyDown(sender As Object, e As KeyEventArgs) Handles txtRate.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtNoPeraturan.Select()
        End If
    End Sub

    Private Sub txtRate_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtRate.KeyPress
        ' Keys that IsNumericOnly rejects are dropped unless they are Backspace or a period.
        If Not IsNumericOnly(e.KeyChar) Then
            If e.KeyChar = ControlChars.Back Or e.KeyChar = "." Then
                e.Handled = False
            Else
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub txtNoPeraturan_KeyDown(sender As Object, e As KeyEventArgs) Handles txtNoPeraturan.KeyDown
        If e.KeyCode = Keys.Enter Then
            mtRuleDate.Select()
        End If
    End Sub

    Private Sub mtRuleDate_KeyDown(sender As Object, e As KeyEventArgs) Handles mtRuleDate.KeyDown
        If e.KeyCode = Keys.Enter Then
            btnPreview.Select()
        End If
    End Sub
End Class
