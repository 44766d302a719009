Imports System.Data.SqlClient
Imports System.Globalization
Imports AC02SlsInv

Namespace Global.AC02

    ''' <summary>
    ''' The sales invoice's own data. The save builders return SQL text that frmEntry runs as it is,
    ''' so there the values go in as quoted literals; the readers pass parameters.
    ''' </summary>
    Public Class AC02SlsInv

        ''' <summary>
        ''' Appended as the FROM clause of the header insert and of the final select. Its filter
        ''' matches the sequence UPDATE word for word, so the row that is advanced is the row that
        ''' is read. The leading space keeps it apart from the select list.
        ''' </summary>
        Private Const ActiveFPSequence As String = " FROM MST_FP_Sequence WHERE Status = 'Y' AND EffDate <= GETDATE()"

        ''' <summary>A T-SQL string literal with its quotes doubled, or NULL for a blank value.</summary>
        Private Shared Function Text(ByVal value As String) As String
            ' Whitespace-only input becomes NULL, not an empty string, and other values keep their
            ' spaces. For example, O'Brien becomes 'O''Brien'.
            If String.IsNullOrWhiteSpace(value) Then Return "NULL"
            Return "'" & value.Replace("'", "''") & "'"
        End Function

        ''' <summary>A number as T-SQL reads it; thousands separators are dropped, blank is NULL.</summary>
        Private Shared Function Number(ByVal value As Object) As String
            If String.IsNullOrWhiteSpace(Convert.ToString(value)) Then Return "NULL"
            ' CDec reads text with the machine's culture, but the output always uses a period for
            ' decimals. For example, 1250.5 gives 1250.5 whatever the regional settings. Text that
            ' CDec cannot read throws InvalidCastException.
            Return CDec(value).ToString(CultureInfo.InvariantCulture)
        End Function

        ''' <summary>A dd/MM/yyyy date as a yyyy-MM-dd literal, or NULL.</summary>
        Private Shared Function DateText(ByVal value As String) As String
            If String.IsNullOrWhiteSpace(value) Then Return "NULL"
            ' Only an exact dd/MM/yyyy value, after trimming, parses. Other text, including a
            ' blank mask such as "  /  /", makes ParseExact throw FormatException. A value with
            ' day 07 and month 11 comes out as 'yyyy-11-07'.
            Return Text(Date.ParseExact(value.Trim, "dd/MM/yyyy", CultureInfo.InvariantCulture).ToString("yyyy-MM-dd"))
        End Function

        ''' <summary>
        ''' Returns the trimmed name of the first matching user, or "" when there is no row or
        ''' GetDataTable returned Nothing after an error.
        ''' </summary>
        Public Function getUsername(ByVal userID As String) As String
            Dim table As DataTable = DAL.GetDataTable("SELECT UserName FROM MST_User WHERE UserID = @user", New SqlParameter("@user", userID))
            If table Is Nothing OrElse table.Rows.Count = 0 Then Return ""
            Return table.Rows(0)("UserName").ToString.Trim
        End Function

        ''' <summary>
        ''' There is no Status filter, so a soft-deleted invoice is still returned. frmEntry reads
        ''' its Timestamp column from Rows(0) to spot concurrent changes.
        ''' </summary>
        Public Function GetInvoiceData(ByVal invoiceNo As String) As DataTable
            Return DAL.GetDataTable("SELECT * FROM ACT_SlsInv WHERE InvoiceNo = @invoice", New SqlParameter("@invoice", invoiceNo))
        End Function

        ''' <summary>
        ''' The lines still on the invoice. A line removed on its own is left out; an invoice deleted
        ''' as a whole still shows the lines it had. NextProcess names the customer receipt, if any.
        ''' </summary>
        Public Function GetInvoiceDetailData(ByVal invoiceNo As String) As DataTable
            ' DeleteInvDetail sets ModTimestamp when it drops a single line, while the
            ' whole-invoice delete in frmEntry sets Status 'N' and leaves ModTimestamp alone. The
            ' second half of the WHERE tests that difference. A code with no MST_Specification row
            ' makes the joined name NULL, because a string plus NULL is NULL under default
            ' settings. NextProcess takes the highest active KWT number.
            Return DAL.GetDataTable("SELECT d.InvSeqNo, d.HandlingClassCode, d.DCNo, d.DONo, d.DODate, d.CommercialFlag, d.CustPONo, d.SONo, d.CustomerCode, d.CustomerSection, d.DCSeqNo, d.SODate," &
                " d.LocationCode, d.PlantCode, d.CommodityCode, d.SpecificationCode, d.SpecificationCode + ' - ' + s.SpecificationName AS Specification, d.OrderSpec, d.OrderSpec + ' - ' + o.SpecificationName AS CustomerSpec," &
                " d.CoatingCode, d.Oiling, d.Thick, d.Width, d.Length1, d.Length2, d.ProductNo, d.PartNo, d.PartName, d.Model, d.UOM AS UOMCode, d.[Case], d.Qty, d.Weight, d.Price, d.Amount, d.Status, d.TaxCode, d.FacilityCode," &
                " (SELECT MAX(k.KWTNo) FROM ACT_KWT_Detail k WHERE k.InvoiceNo = d.InvoiceNo AND k.Status = 'Y') AS NextProcess" &
                " FROM ACT_SlsInv_Detail d JOIN ACT_SlsInv h ON h.InvoiceNo = d.InvoiceNo" &
                " LEFT JOIN MST_Specification s ON s.SpecificationCode = d.SpecificationCode LEFT JOIN MST_Specification o ON o.SpecificationCode = d.OrderSpec" &
                " WHERE d.InvoiceNo = @invoice AND (d.Status = 'Y' OR (h.Status = 'N' AND d.ModTimestamp IS NULL)) ORDER BY d.InvSeqNo",
                New SqlParameter("@invoice", invoiceNo))
        End Function

        ''' <summary>
        ''' Inserts the header and selects PostPer and the saved InvoiceNo. A blank second FP part is
        ''' taken from the active MST_FP_Sequence row, which moves on; an invoice number that is only
        ''' the FP prefix becomes the whole FP number. Run again after a rollback, it gives the same
        ''' numbers.
        ''' </summary>
        Public Function saveInvoiceHeader(ByVal postPeriod As String, ByVal invoiceNo As String, ByVal fpNo As String, ByVal fpNo1 As String, ByVal fpNo2 As String,
                ByVal invoiceDate As String, ByVal customerCode As String, ByVal customerName As String, ByVal address1 As String, ByVal address2 As String,
                ByVal address3 As String, ByVal address4 As String, ByVal city As String, ByVal province As String, ByVal postalCode As String, ByVal country As String,
                ByVal telephone As String, ByVal fax As String, ByVal contact As String, ByVal currency As String, ByVal dueDate As String, ByVal taxRate As Decimal,
                ByVal exchangeRate As Decimal, ByVal totalCase As Decimal, ByVal totalQty As Decimal, ByVal totalWeight As Decimal, ByVal invoiceAmount As Decimal,
                ByVal discount As Decimal, ByVal dp As Decimal, ByVal vat As Decimal, ByVal totalAmount As Decimal, ByVal userID As String, ByVal computerName As String,
                ByVal programID As String) As String
            Dim sql As String = ""
            Dim source As String = ""
            Dim fpExpression As String = Text(fpNo)
            ' A blank second part, including Nothing (which VB compares equal to ""), switches to
            ' a generated FP number: fpNo1, then the sequence Prefix, then LastNo padded to eight
            ' digits. For example, LastNo 42 gives RIGHT('0000000042', 8) = '00000042'.
            If fpNo2 = "" Then
                fpExpression = Text(fpNo1) & " + Prefix + RIGHT('00000000' + CAST(LastNo AS varchar(8)), 8)"
                source = ActiveFPSequence
                ' The increment comes before the insert reads LastNo, so the new value is used.
                ' For example, 41 becomes 42 and the FP number ends in 00000042.
                sql = "UPDATE MST_FP_Sequence SET LastNo = LastNo + 1 WHERE Status = 'Y' AND EffDate <= GETDATE(); "
            End If
            ' When the caller's invoice number equals the FP prefix, the invoice takes the same
            ' generated expression, so InvoiceNo and FPNo store one value.
            Dim invoiceExpression As String = If(invoiceNo = fpNo1, fpExpression, Text(invoiceNo))
            ' INSERT ... SELECT lets the values read Prefix and LastNo from the sequence row. With
            ' no source, the SELECT has no FROM and yields one row. With a source but no active,
            ' effective sequence row, no header is inserted. invoiceDate and dueDate go through
            ' Text, not DateText, so they reach the server as the caller formats them.
            sql &= "INSERT INTO ACT_SlsInv (PostPer, InvoiceNo, FPNo, InvoiceDate, CustomerCode, CustomerName, Address1, Address2, Address3, Address4, City, Province, PostalCode," &
                " Country, Telephone, Fax, Contact, CurrencyCode, DueDate, TaxRate, ExchangeRate, TotalCase, TotalQty, TotalWeight, InvoiceAmount, Discount, DP, VAT, TotalAmount," &
                " Status, EntUserID, EntTimestamp) SELECT " & String.Join(", ", {Text(postPeriod), invoiceExpression, fpExpression, Text(invoiceDate), Text(customerCode),
                Text(customerName), Text(address1), Text(address2), Text(address3), Text(address4), Text(city), Text(province), Text(postalCode), Text(country),
                Text(telephone), Text(fax), Text(contact), Text(currency), Text(dueDate), Number(taxRate), Number(exchangeRate), Number(totalCase), Number(totalQty),
                Number(totalWeight), Number(invoiceAmount), Number(discount), Number(dp), Number(vat), Number(totalAmount), "'Y'", Text(userID), "GETDATE()"}) & source & "; "
            ' The expression is evaluated again after the insert. LastNo has not moved since then,
            ' so it yields the number just stored.
            sql &= "SELECT PostPer, InvoiceNo FROM ACT_SlsInv WHERE InvoiceNo = (SELECT " & invoiceExpression & source & ")"
            Return sql
        End Function

        ''' <summary>
        ''' Inserts one line and marks its delivery-charge line as taken, so Add Detail no longer
        ''' offers it.
        ''' </summary>
        Public Function saveInvoiceDetail(ByVal invoiceNo As String, ByVal seqNo As String, ByVal handlingClass As String, ByVal dcNo As String, ByVal dcSeqNo As String,
                ByVal doNo As String, ByVal doDate As String, ByVal commercialFlag As String, ByVal taxCode As String, ByVal facilityCode As String, ByVal custPONo As String,
                ByVal soNo As String, ByVal customerCode As String, ByVal customerSection As String, ByVal soDate As String, ByVal location As String, ByVal plant As String,
                ByVal commodity As String, ByVal specification As String, ByVal orderSpec As String, ByVal coating As String, ByVal oiling As String, ByVal thick As String,
                ByVal width As String, ByVal length1 As String, ByVal length2 As String, ByVal productNo As String, ByVal partNo As String, ByVal partName As String,
                ByVal model As String, ByVal uom As String, ByVal caseCount As String, ByVal qty As String, ByVal weight As String, ByVal price As String, ByVal amount As String,
                ByVal userID As String, ByVal computerName As String, ByVal programID As String) As String
            ' Dates go through DateText, so DODate and SODate must be dd/MM/yyyy or blank. The
            ' trailing UPDATE stamps programID on the matching DCNo and DCSeqNo row. A blank dcNo
            ' produces DCNo = NULL, which matches no row under default ANSI null rules.
            Return "INSERT INTO ACT_SlsInv_Detail (InvoiceNo, InvSeqNo, HandlingClassCode, DCNo, DCSeqNo, DONo, DODate, CommercialFlag, TaxCode, FacilityCode, CustPONo, SONo," &
                " CustomerCode, CustomerSection, SODate, LocationCode, PlantCode, CommodityCode, SpecificationCode, OrderSpec, CoatingCode, Oiling, Thick, Width, Length1, Length2," &
                " ProductNo, PartNo, PartName, Model, UOM, [Case], Qty, Weight, Price, Amount, Status, EntUserID, EntTimestamp) VALUES (" &
                String.Join(", ", {Text(invoiceNo), Number(seqNo), Text(handlingClass), Text(dcNo), Number(dcSeqNo), Text(doNo), DateText(doDate), Text(commercialFlag),
                Text(taxCode), Text(facilityCode), Text(custPONo), Text(soNo), Text(customerCode), Text(customerSection), DateText(soDate), Text(location), Text(plant),
                Text(commodity), Text(specification), Text(orderSpec), Text(coating), Text(oiling), Number(thick), Number(width), Number(length1), Number(length2),
                Text(productNo), Text(partNo), Text(partName), Text(model), Text(uom), Number(caseCount), Number(qty), Number(weight), Number(price), Number(amount),
                "'Y'", Text(userID), "GETDATE()"}) & "); " &
                "UPDATE ACT_DC_Detail SET NextProcess = " & Text(programID) & " WHERE DCNo = " & Text(dcNo) & " AND DCSeqNo = " & Number(dcSeqNo)
        End Function

        Public Function UpdateInvHeader(ByVal invoiceNumber As String, ByVal invoiceNo As String, ByVal fpNo As String, ByVal currency As String, ByVal dueDate As String,
                ByVal taxRate As Decimal, ByVal exchangeRate As Decimal, ByVal totalCase As Decimal, ByVal totalQty As Decimal, ByVal totalWeight As Decimal,
                ByVal invoiceAmount As Decimal, ByVal discount As Decimal, ByVal dp As Decimal, ByVal vat As Decimal, ByVal totalAmount As Decimal, ByVal userID As String) As String
            ' Only the FP number, currency, due date, rates and totals change. Period, customer,
            ' invoice date and Status keep their saved values, and invoiceNumber selects the row.
            Return "UPDATE ACT_SlsInv SET FPNo = " & Text(fpNo) & ", CurrencyCode = " & Text(currency) & ", DueDate = " & Text(dueDate) & ", TaxRate = " & Number(taxRate) &
                ", ExchangeRate = " & Number(exchangeRate) & ", TotalCase = " & Number(totalCase) & ", TotalQty = " & Number(totalQty) & ", TotalWeight = " & Number(totalWeight) &
                ", InvoiceAmount = " & Number(invoiceAmount) & ", Discount = " & Number(discount) & ", DP = " & Number(dp) & ", VAT = " & Number(vat) &
                ", TotalAmount = " & Number(totalAmount) & ", ModUserID = " & Text(userID) & ", ModTimestamp = GETDATE() WHERE InvoiceNo = " & Text(invoiceNumber)
        End Function

        ''' <summary>Sets the line inactive and frees its delivery-charge line again.</summary>
        Public Function DeleteInvDetail(ByVal invoiceNo As String, ByVal seqNo As String, ByVal userID As String) As String
            Dim line As String = "InvoiceNo = " & Text(invoiceNo) & " AND InvSeqNo = " & Number(seqNo)
            ' The detail row is only set inactive, so the second statement can still reach its
            ' DCNo and DCSeqNo through it. Replace adds the alias to each column: InvoiceNo = 'A'
            ' AND InvSeqNo = 3 becomes d.InvoiceNo = 'A' AND d.InvSeqNo = 3. The ModTimestamp set
            ' here keeps the line out of GetInvoiceDetailData after a later whole-invoice delete.
            Return "UPDATE ACT_SlsInv_Detail SET Status = 'N', ModUserID = " & Text(userID) & ", ModTimestamp = GETDATE() WHERE " & line & "; " &
                "UPDATE ACT_DC_Detail SET NextProcess = NULL WHERE EXISTS (SELECT 1 FROM ACT_SlsInv_Detail d WHERE d." & line.Replace(" AND ", " AND d.") &
                " AND d.DCNo = ACT_DC_Detail.DCNo AND d.DCSeqNo = ACT_DC_Detail.DCSeqNo)"
        End Function

        ''' <summary>The report's data: the invoice header with customer and currency names, and its lines.</summary>
        Public Function Print(ByVal invoiceNo As String, ByVal userID As String, ByVal dataSetName As String) As DataSet
            Dim report As New DataSet(dataSetName)
            ' The LEFT JOINs keep the header even with no matching customer or currency master
            ' row. The master name is aliased so it does not clash with the CustomerName stored on
            ' the invoice.
            Dim header As DataTable = DAL.GetDataTable("SELECT h.*, c.CustomerName AS CustomerMasterName, r.CurrencyName FROM ACT_SlsInv h" &
                " LEFT JOIN MST_Customer c ON c.CustomerCode = h.CustomerCode LEFT JOIN MST_Currency r ON r.CurrencyCode = h.CurrencyCode WHERE h.InvoiceNo = @invoice",
                New SqlParameter("@invoice", invoiceNo))
            header.TableName = "Header"
            ' The lines come through GetInvoiceDetailData, so the report gets the same rows in
            ' InvSeqNo order.
            Dim lines As DataTable = GetInvoiceDetailData(invoiceNo)
            lines.TableName = "Detail"
            report.Tables.Add(header)
            report.Tables.Add(lines)
            Return report
        End Function

    End Class

End Namespace
