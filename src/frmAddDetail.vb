''' <summary>
''' Lets the user pick delivery charge detail lines that have no next process yet and copy them into
''' the detail grid of the entry form `frmEntry`. `btnFind_Click` builds a query from several
''' inputs: the entry form's customer name, the shared `currencySelected`, and this form's location,
''' plant, handling class and DO date filters. It lists only result lines not already in
''' `frmEntry.GridDetail`. Ticking rows in `dgvDetail` keeps every ticked line in one currency and
''' ticks or unticks all lines of a charge number together. `btnOK_Click` copies the ticked lines
''' with sequence numbers from `GetSeqNo`, marks them "+", recomputes the entry form's totals and
''' closes. The form reads and writes shared state throughout: `currencySelected`, `stateEntry`,
''' `InvoiceNumber` and the entry form's controls.
''' </summary>
Public Class frmAddDetail
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Charge number of the row last ticked or unticked in `dgvDetail_CellClick`, passed on to
    ''' `FindSameDC` or `UncheckedSameDC`.
    ''' </summary>
    Private selectedDC As String

    ''' <summary>
    ''' Refreshes the clock label once per tick; the timer is started at the end of `Load`.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        lblCurrentTime.Text = DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss")
    End Sub

    ''' <summary>
    ''' Binds the combos before `clearFields(Me)` runs, then puts focus on `btnFind` and starts the
    ''' clock last.
    ''' </summary>
    Private Sub frmAddDetail_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblUsername.Text = SalesInvoice.getUsername(strUserLogin)
        ComboBoxBinding()
        clearFields(Me)
        btnFind.Select()
        Timer1.Start()
    End Sub

    ''' <summary>
    ''' Handling class and location come straight from the master lists. Plant starts unbound
    ''' because its list depends on a location and is loaded by `cmbPlant_DropDown` or
    ''' `cmbLocation_SelectionChangeCommitted`.
    ''' </summary>
    Private Sub ComboBoxBinding()
        cmbHandlingClass.DataSource = MasterLibrary.GetMstHandlingClass()
        cmbHandlingClass.DisplayMember = "HandlingClassName"
        cmbHandlingClass.ValueMember = "HandlingClassCode"

        cmbLocation.DataSource = MasterLibrary.GetMstLocation()
        cmbLocation.DisplayMember = "LocationName"
        cmbLocation.ValueMember = "LocationCode"

        cmbPlant.DataSource = Nothing
    End Sub

    ''' <summary>
    ''' Reloads the location list every time it opens, so master changes show without reopening the
    ''' form. Rebinding resets the selection, so the current location and plant values are saved
    ''' first and put back afterwards.
    ''' </summary>
    Private Sub cmbLocation_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbLocation.DropDown
        Dim strLocationCode As String = ""
        Dim strPlantCode As String = ""

        ' In edit state the value is copied even when nothing is selected; it is then `Nothing`,
        ' and the restore below is skipped.
        If stateEntry = "edit" Or Not IsNothing(cmbLocation.SelectedValue) Then
            strLocationCode = cmbLocation.SelectedValue
        End If

        If Not IsNothing(cmbPlant.SelectedValue) Then
            strPlantCode = cmbPlant.SelectedValue
        End If

        cmbLocation.DataSource = MasterLibrary.GetMstLocation()
        cmbLocation.DisplayMember = "LocationName"
        cmbLocation.ValueMember = "LocationCode"

        If Not IsNothing(strLocationCode) Then
            cmbLocation.SelectedValue = strLocationCode
        End If

        ' Only the plant selection is restored here; the plant list itself is not reloaded by this
        ' handler.
        If Not IsNothing(strPlantCode) Then
            cmbPlant.SelectedValue = strPlantCode
        End If

    End Sub

    ''' <summary>
    ''' Reloads the plants for the selected location each time the list opens, keeping the current
    ''' plant value where it can. With no location code selected, the plant list is emptied, so a
    ''' plant can't be chosen without a location.
    ''' </summary>
    Private Sub cmbPlant_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPlant.DropDown
        If cmbLocation.SelectedValue <> "" And Not IsNothing(cmbLocation.SelectedValue) Then
            Dim strPlantCode As String = ""

            If stateEntry = "edit" Or Not IsNothing(cmbPlant.SelectedValue) Then
                strPlantCode = cmbPlant.SelectedValue
            End If

            ' The location code is handed to `GetMstPlant`, so the plant list is built from the
            ' selected location.
            cmbPlant.DataSource = MasterLibrary.GetMstPlant(cmbLocation.SelectedValue.ToString)
            cmbPlant.DisplayMember = "PlantName"
            cmbPlant.ValueMember = "PlantCode"

            If Not IsNothing(strPlantCode) Then
                cmbPlant.SelectedValue = strPlantCode
            End If
        Else
            cmbPlant.DataSource = Nothing
        End If


    End Sub

    ''' <summary>
    ''' Enter on an empty location skips validation and moves straight to plant, since an empty
    ''' location text adds no location filter in `btnFind_Click`.
    ''' </summary>
    Private Sub cmbLocation_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbLocation.KeyDown
        If e.KeyCode = Keys.Enter Then
            If cmbLocation.Text.Trim <> "" Then
                If validateComboBox(cmbLocation, "Location", "Location") Then
                    cmbPlant.Select()
                End If
            Else
                cmbPlant.Select()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Fires on the user's own choice of location. It rebinds the plants for the new location and
    ''' then tries to reselect the previously chosen plant code.
    ''' </summary>
    Private Sub cmbLocation_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbLocation.SelectionChangeCommitted
        If cmbLocation.SelectedValue Is Nothing = False Then
            Dim strPlantCode As String = ""

            If Not IsNothing(cmbPlant.SelectedValue) Then
                strPlantCode = cmbPlant.SelectedValue
            End If

            cmbPlant.DataSource = MasterLibrary.GetMstPlant(cmbLocation.SelectedValue.ToString().Trim())
            cmbPlant.DisplayMember = "PlantName"
            cmbPlant.ValueMember = "PlantCode"
            cmbPlant.SelectedValue = strPlantCode

        End If
    End Sub

    ''' <summary>
    ''' Runs the search and fills `dgvDetail`. The result is always narrowed by status, by having no
    ''' next process, and by the entry form's customer name; each other filter is added only when
    ''' its control holds text.
    ''' </summary>
    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click

        ' The grid is cleared before the query and again after it, so no rows from an earlier
        ' search remain.
        dgvDetail.Rows.Clear()

        ' When the entry form has no currency chosen, the shared currency is reset so lines of
        ' every currency are listed; otherwise the currency already fixed by an earlier tick or
        ' invoice still filters the result.
        If IsNothing(frmEntry.CbCurrency.SelectedValue) Then
            currencySelected = ""
        End If

        ' The wait cursor is set here, and every exit path below sets it back to the default.
        Cursor = Cursors.WaitCursor

        Dim strSQL As String
        ' An empty customer name makes the pattern '%%', which matches every non-null name.
        Dim strCustomerName As String = frmEntry.cmbCustomerName.Text.Trim

        ' Only header and detail lines with status 'Y' are listed, and only detail lines with no
        ' NextProcess yet. The customer is matched by name text, so any customer whose name
        ' contains the entry screen's text is included. When the detail has no UOM, the UOM from
        ' the scrap detail of the same sales order is shown instead, one UOM over all lines of its
        ' DO, so the charge line is listed once. Quotes are doubled so the value stays inside the
        ' SQL string literal.
        strSQL = "SELECT DISTINCT 
                        a.HandlingClassCode + ' - ' + f.HandlingClassName as HandlingClass,
			            a.DCNo,
			            a.DONo,
			            a.DODate,
			            b.CommercialFlag,
			            b.TaxCode,
			            b.FacilityCode,
			            a.CustPONo,
			            b.SONo,
			            so.SODate,
			            a.CustomerCode + ' - ' + e.customerName as CustomerCode,
			            e.CustomerSection,
			            b.DCSeqNo,
			            b.SODate,
			            a.LocationCode + ' - ' + c.LocationName as LocationCode,
			            a.PlantCode + ' - ' + d.PlantName as PlantCode,
			            b.CommodityCode + ' - ' + g.CommodityName as CommodityCode,
			            b.SpecificationCode,
			            b.SpecificationCode + ' - ' + h.SpecificationName as Specification,
			            b.OrderSpec,
			            b.OrderSpec + ' - ' + j.SpecificationName as CustomerSpec,
			            b.CoatingCode + ' - ' + i.CoatingName as CoatingCode,
			            b.Oiling,
			            b.Thick,
			            b.Width,
			            b.Length1,
			            b.Length2,
			            b.ProductNo,
			            b.PartNo,
			            b.PartName,
			            b.Model,
		                CASE WHEN b.UOM IS NULL THEN (SELECT MIN(q.UOM + ' - ' + t.Name) FROM DLV_DO_Detail dod
							LEFT JOIN SLS_Scrap_Detail q ON b.SONo = q.SONo AND dod.SOSeqNo=q.SOSeqNo
							LEFT JOIN MST_Lookup_Detail t ON q.UOM=t.Code AND t.TableID='MST_UOM' WHERE dod.DONo = a.DONo)
							ELSE b.UOM + ' - ' + k.Name
						END as UOMCode,
			            --b.UOM + ' - ' + k.Name as UOMCode,
			            b.[Case],
                        b.Qty,
			            b.Weight,
			            b.CurrencyCode,
			            b.Price,
			            b.Amount,
			            a.NextProcess,
			            a.NextDocNo,
			            a.Status,
			            a.EntUserID,
			            a.EntTimestamp,
			            a.ModUserID,
			            a.ModTimestamp,
			            a.Timestamp
				        FROM ACT_DC a
				        JOIN ACT_DC_Detail b on a.DCNo = b.DCNo
				        LEFT JOIN DLV_DO do on a.DONo=do.DONo
				        LEFT JOIN SLS_Order so on b.SONo=so.SONo
				        LEFT JOIN MST_Location c on a.LocationCode = c.LocationCode 
				        LEFT JOIN MST_Plant d on a.PlantCode = d.PlantCode 
				        JOIN MST_Customer e on a.CustomerCode = e.CustomerCode
                        JOIN MST_Handling_Class f on a.HandlingClassCode = f.HandlingClassCode
				        LEFT JOIN MST_Commodity g on b.CommodityCode = g.CommodityCode
				        LEFT JOIN MST_Specification h on b.SpecificationCode = h.SpecificationCode 
				        LEFT JOIN MST_Coating i on b.CoatingCode = i.CoatingCode 
				        LEFT JOIN MST_Specification j on b.OrderSpec = j.SpecificationCode 
				        LEFT JOIN MST_Lookup_Detail k on b.UOM = k.Code AND k.TableID = 'MST_UOM'
                        LEFT JOIN SLS_Scrap r On b.SONo = r.SONo
						LEFT JOIN MST_Currency s ON r.CurrencyCode = s.CurrencyCode   
                        WHERE a.Status='Y' AND b.Status='Y' AND b.NextProcess IS NULL AND e.CustomerName LIKE '%" & Replace(strCustomerName, "'", "''") & "%' "

        ' Each added clause keeps a space before or after itself so the joined SQL stays
        ' separated; new filters must keep that. Each user value has its quotes doubled before it
        ' goes into the literal.
        If currencySelected <> "" Then
            strSQL = strSQL & "AND b.CurrencyCode = '" & Replace(currencySelected, "'", "''") & "' "
        End If

        ' Emptiness is judged on the text, but the filter uses the selected code inside %…%. A
        ' selected code "L1" would therefore also match "L10".
        If cmbLocation.Text.Trim <> "" Then
            strSQL = strSQL & "AND a.LocationCode like '%" + Replace(cmbLocation.SelectedValue, "'", "''") + "%' "
        End If

        If cmbPlant.Text.Trim <> "" Then
            strSQL = strSQL & "AND a.PlantCode like '%" + Replace(cmbPlant.SelectedValue, "'", "''") + "%' "
        End If

        If cmbHandlingClass.Text.Trim <> "" Then
            strSQL = strSQL + " AND a.HandlingClassCode like '%" + Replace(cmbHandlingClass.SelectedValue, "'", "''") + "%' "
        End If

        ' An empty masked box trims to "/  /", so a date bound is added only when something was
        ' typed. Both bounds are inclusive, and the text passes through `ChangeDateFormat` before
        ' being quoted.
        If mtbDODateFrom.Text.Trim <> "/  /" Then
            strSQL = strSQL & " AND a.DODate >= '" & ChangeDateFormat(mtbDODateFrom.Text.Trim) & "'"
        End If

        If mtbDODateTo.Text.Trim <> "/  /" Then
            strSQL = strSQL & " AND a.DODate <= '" & ChangeDateFormat(mtbDODateTo.Text.Trim) & "'"
        End If

        ' Runs the finished query. Everything below works on this table and never touches the
        ' database again.
        Dim dt As DataTable = DAL.GetDataTable(strSQL)

        dgvDetail.Rows.Clear()

        ' `rowIdx` counts only rows actually added to the grid. Because skipped result rows leave
        ' no gap, it is always the index of the row just added by `Rows.Add`.
        Dim rowIdx As Integer = 0
        Dim strDCNo As String
        Dim dlvDate As Date

        Dim strDCSeqNo As String

        ' True when the current result line is already in the entry form's grid. It stays False
        ' for every line when that grid is empty, because the inner loop then never runs.
        Dim cekIsInside As Boolean

        If dt.Rows.Count > 0 Then
            ' The status column is shown only when the admin status is "Y".
            If strAdminStatus = "Y" Then
                dgvDetail.Columns("colStatus").Visible = True
            Else
                dgvDetail.Columns("colStatus").Visible = False
            End If

            Dim rowCount As Integer = 0
            For rowCount = 0 To dt.Rows.Count - 1
                strDCNo = dt.Rows(rowCount)("DCNo").ToString
                strDCSeqNo = dt.Rows(rowCount)("DCSeqNo").ToString

                ' A line counts as already present only if both charge number and DC sequence
                ' match. Example: the entry grid holds A/1 and the result has A/1 and A/2, so only
                ' A/2 is listed.
                If frmEntry.GridDetail.Rows.Count > 0 Then

                    For j = 0 To frmEntry.GridDetail.Rows.Count - 1
                        If strDCNo = frmEntry.GridDetail.Rows(j).Cells("colDlvChargeNo").Value.ToString And strDCSeqNo = frmEntry.GridDetail.Rows(j).Cells("colDCSeqNo").Value.ToString Then
                            cekIsInside = True
                            Exit For
                        Else
                            cekIsInside = False
                        End If
                    Next
                End If

                If Not cekIsInside Then
                    dgvDetail.Rows.Add()
                    dgvDetail.Rows(rowIdx).Cells("colHandlingClass").Value = dt.Rows(rowCount)("HandlingClass").ToString.Trim
                    dgvDetail.Rows(rowIdx).Cells("colDlvChargeNo").Value = dt.Rows(rowCount)("DCNo").ToString.Trim
                    dgvDetail.Rows(rowIdx).Cells("colDONo").Value = dt.Rows(rowCount)("DONo").ToString.Trim


                    ' `DBNull` dates become an empty cell. The quoted slashes print a literal '/'
                    ' whatever the culture's date separator is.
                    If Not dt.Rows(rowCount)("DODate") Is DBNull.Value Then
                        dlvDate = CDate(dt.Rows(rowCount)("DODate"))
                        dgvDetail.Rows(rowIdx).Cells("colDlvOrderDate").Value = dlvDate.ToString("dd'/'MM'/'yyyy")
                    Else
                        dgvDetail.Rows(rowIdx).Cells("colDlvOrderDate").Value = ""
                    End If


                    dgvDetail.Rows(rowIdx).Cells("colCommercialFlag").Value = dt.Rows(rowCount)("CommercialFlag").ToString.Trim
                    dgvDetail.Rows(rowIdx).Cells("colCustPONo").Value = dt.Rows(rowCount)("CustPONo").ToString.Trim
                    dgvDetail.Rows(rowIdx).Cells("colSONo").Value = dt.Rows(rowCount)("SONo").ToString.Trim
                    dgvDetail.Rows(rowIdx).Cells("colCustomer").Value = dt.Rows(rowCount)("CustomerCode").ToString.Trim
                    dgvDetail.Rows(rowIdx).Cells("colCustomerSection").Value = dt.Rows(rowCount)("CustomerSection").ToString.Trim
                    dgvDetail.Rows(rowIdx).Cells("colDCSeqNo").Value = dt.Rows(rowCount)("DCSeqNo").ToString.Trim

                    ' Same null handling as the DO date, shown as dd/MM/yyyy.
                    If Not dt.Rows(rowCount)("SODate") Is DBNull.Value Then
                        dlvDate = CDate(dt.Rows(rowCount)("SODate"))
                        dgvDetail.Rows(rowIdx).Cells("colSODate").Value = dlvDate.ToString("dd'/'MM'/'yyyy")
                    Else
                        dgvDetail.Rows(rowIdx).Cells("colSODate").Value = ""
                    End If

                    dgvDetail.Rows(rowIdx).Cells("colLocation").Value = dt.Rows(rowCount)("LocationCode").ToString.Trim
                    dgvDetail.Rows(rowIdx).Cells("colPlant").Value = dt.Rows(rowCount)("PlantCode").ToString.Trim
                    dgvDetail.Rows(rowIdx).Cells("colCommodity").Value = dt.Rows(rowCount)("CommodityCode").ToString.Trim
                    dgvDetail.Rows(rowIdx).Cells("colSpecCd").Value = dt.Rows(rowCount)("SpecificationCode").ToString.Trim
                    dgvDetail.Rows(rowIdx).Cells("colSpec").Value = dt.Rows(rowCount)("Specification").ToString.Trim
                    dgvDetail.Rows(rowIdx).Cells("colCustSpecCd").Value = dt.Rows(rowCount)("OrderSpec").ToString.Trim
                    dgvDetail.Rows(rowIdx).Cells("colCustomSpec").Value = dt.Rows(rowCount)("CustomerSpec").ToString.Trim
                    dgvDetail.Rows(rowIdx).Cells("colCoating").Value = dt.Rows(rowCount)("CoatingCode").ToString.Trim
                    dgvDetail.Rows(rowIdx).Cells("colOiling").Value = dt.Rows(rowCount)("Oiling").ToString.Trim
                    dgvDetail.Rows(rowIdx).Cells("colThick").Value = dt.Rows(rowCount)("Thick").ToString.Trim
                    dgvDetail.Rows(rowIdx).Cells("colWidth").Value = dt.Rows(rowCount)("Width").ToString.Trim
                    dgvDetail.Rows(rowIdx).Cells("colLength1").Value = dt.Rows(rowCount)("Length1").ToString.Trim
                    dgvDetail.Rows(rowIdx).Cells("colLength2").Value = dt.Rows(rowCount)("Length2").ToString.Trim
                    dgvDetail.Rows(rowIdx).Cells("colProductNo").Value = dt.Rows(rowCount)("ProductNo").ToString.Trim
                    dgvDetail.Rows(rowIdx).Cells("colPartNo").Value = dt.Rows(rowCount)("PartNo").ToString.Trim
                    dgvDetail.Rows(rowIdx).Cells("colPartName").Value = dt.Rows(rowCount)("PartName").ToString.Trim
                    dgvDetail.Rows(rowIdx).Cells("colModel").Value = dt.Rows(rowCount)("Model").ToString.Trim
                    ' `UOMCode` is the query's computed column: the detail's own UOM, or the scrap
                    ' UOM of the same sales order when the detail has none.
                    dgvDetail.Rows(rowIdx).Cells("colUOM").Value = dt.Rows(rowCount)("UOMCode").ToString.Trim
                    ' All numeric cells go through `FormattingNoDecimalValue`; only unit price
                    ' passes True as the second flag, and only amount passes True as the third.
                    dgvDetail.Rows(rowIdx).Cells("colCase").Value = FormattingNoDecimalValue(dt.Rows(rowCount)("Case").ToString.Trim, False, False)
                    dgvDetail.Rows(rowIdx).Cells("colQty").Value = FormattingNoDecimalValue(dt.Rows(rowCount)("Qty").ToString.Trim, False, False)
                    dgvDetail.Rows(rowIdx).Cells("colWeight").Value = FormattingNoDecimalValue(dt.Rows(rowCount)("Weight").ToString.Trim, False, False)
                    dgvDetail.Rows(rowIdx).Cells("colUnitPrice").Value = FormattingNoDecimalValue(dt.Rows(rowCount)("Price").ToString.Trim, True, False)
                    dgvDetail.Rows(rowIdx).Cells("colAmount").Value = FormattingNoDecimalValue(dt.Rows(rowCount)("Amount").ToString.Trim, False, True)
                    dgvDetail.Rows(rowIdx).Cells("colTaxCode").Value = dt.Rows(rowCount)("TaxCode").ToString.Trim
                    dgvDetail.Rows(rowIdx).Cells("colFacilityCode").Value = dt.Rows(rowCount)("FacilityCode").ToString.Trim
                    ' The row's currency is what `dgvDetail_CellClick` compares against the shared
                    ' currency, and what `btnOK_Click` copies into the entry form's currency
                    ' combo.
                    dgvDetail.Rows(rowIdx).Cells("colCurrency").Value = dt.Rows(rowCount)("CurrencyCode").ToString.Trim

                    rowIdx = rowIdx + 1
                End If

            Next

            ' When every result line is already in the entry grid, the user gets the same
            ' not-found message as for an empty result.
            If rowIdx = 0 Then
                Cursor = Cursors.Default
                ShowMessageBox("NOTFOUND", "", "")
                Exit Sub
            End If

        Else
            Cursor = Cursors.Default
            ShowMessageBox("NOTFOUND", "", "")
            Exit Sub
        End If
        ' Focus moves to the grid so Space can tick rows and Enter can go to OK.
        Cursor = Cursors.Default
        dgvDetail.Select()

    End Sub

    ''' <summary>
    ''' Appends every ticked row to the entry form's grid, numbers the rows consecutively, then
    ''' recomputes the totals and closes. If nothing is ticked, it shows a message and stays open.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Dim seqno As Integer
        ' `GetSeqNo` returns a String, which is converted implicitly to the Integer here.
        seqno = GetSeqNo()
        ' `seqno` grows by one per copied row, so if it still equals this starting value
        ' afterwards, no row was ticked.
        Dim firstSeqNo As Integer = seqno

        For i = 0 To dgvDetail.Rows.Count - 1


            ' An untouched tick cell holds Nothing, which compares as False here.
            If dgvDetail.Rows(i).Cells("colCheck").Value = True Then


                ' The row count before `Add` is used as the index of the row being appended.
                Dim rowId As Integer = frmEntry.GridDetail.Rows.Count

                frmEntry.GridDetail.Rows.Add()
                frmEntry.GridDetail.Rows(rowId).Cells("colHandlingClass").Value = dgvDetail.Rows(i).Cells("colHandlingClass").Value
                frmEntry.GridDetail.Rows(rowId).Cells("colDlvChargeNo").Value = dgvDetail.Rows(i).Cells("colDlvChargeNo").Value
                frmEntry.GridDetail.Rows(rowId).Cells("colDONo").Value = dgvDetail.Rows(i).Cells("colDONo").Value
                frmEntry.GridDetail.Rows(rowId).Cells("colDlvOrderDate").Value = dgvDetail.Rows(i).Cells("colDlvOrderDate").Value
                frmEntry.GridDetail.Rows(rowId).Cells("colCommercialFlag").Value = dgvDetail.Rows(i).Cells("colCommercialFlag").Value
                frmEntry.GridDetail.Rows(rowId).Cells("colCustPONo").Value = dgvDetail.Rows(i).Cells("colCustPONo").Value
                frmEntry.GridDetail.Rows(rowId).Cells("colSONo").Value = dgvDetail.Rows(i).Cells("colSONo").Value
                frmEntry.GridDetail.Rows(rowId).Cells("colCustomer").Value = dgvDetail.Rows(i).Cells("colCustomer").Value
                frmEntry.GridDetail.Rows(rowId).Cells("colCustomerSection").Value = dgvDetail.Rows(i).Cells("colCustomerSection").Value
                frmEntry.GridDetail.Rows(rowId).Cells("colDCSeqNo").Value = dgvDetail.Rows(i).Cells("colDCSeqNo").Value
                frmEntry.GridDetail.Rows(rowId).Cells("colSODate").Value = dgvDetail.Rows(i).Cells("colSODate").Value
                frmEntry.GridDetail.Rows(rowId).Cells("colLocation").Value = dgvDetail.Rows(i).Cells("colLocation").Value
                frmEntry.GridDetail.Rows(rowId).Cells("colPlant").Value = dgvDetail.Rows(i).Cells("colPlant").Value
                frmEntry.GridDetail.Rows(rowId).Cells("colCommodity").Value = dgvDetail.Rows(i).Cells("colCommodity").Value
                frmEntry.GridDetail.Rows(rowId).Cells("colSpecCd").Value = dgvDetail.Rows(i).Cells("colSpecCd").Value
                frmEntry.GridDetail.Rows(rowId).Cells("colSpec").Value = dgvDetail.Rows(i).Cells("colSpec").Value
                frmEntry.GridDetail.Rows(rowId).Cells("colCustSpecCd").Value = dgvDetail.Rows(i).Cells("colCustSpecCd").Value
                frmEntry.GridDetail.Rows(rowId).Cells("colCustomSpec").Value = dgvDetail.Rows(i).Cells("colCustomSpec").Value
                frmEntry.GridDetail.Rows(rowId).Cells("colCoating").Value = dgvDetail.Rows(i).Cells("colCoating").Value
                frmEntry.GridDetail.Rows(rowId).Cells("colOiling").Value = dgvDetail.Rows(i).Cells("colOiling").Value
                frmEntry.GridDetail.Rows(rowId).Cells("colThick").Value = dgvDetail.Rows(i).Cells("colThick").Value
                frmEntry.GridDetail.Rows(rowId).Cells("colWidth").Value = dgvDetail.Rows(i).Cells("colWidth").Value
                frmEntry.GridDetail.Rows(rowId).Cells("colLength1").Value = dgvDetail.Rows(i).Cells("colLength1").Value
                frmEntry.GridDetail.Rows(rowId).Cells("colLength2").Value = dgvDetail.Rows(i).Cells("colLength2").Value
                frmEntry.GridDetail.Rows(rowId).Cells("colProductNo").Value = dgvDetail.Rows(i).Cells("colProductNo").Value
                frmEntry.GridDetail.Rows(rowId).Cells("colPartNo").Value = dgvDetail.Rows(i).Cells("colPartNo").Value
                frmEntry.GridDetail.Rows(rowId).Cells("colPartName").Value = dgvDetail.Rows(i).Cells("colPartName").Value
                frmEntry.GridDetail.Rows(rowId).Cells("colModel").Value = dgvDetail.Rows(i).Cells("colModel").Value
                frmEntry.GridDetail.Rows(rowId).Cells("colUOM").Value = dgvDetail.Rows(i).Cells("colUOM").Value
                frmEntry.GridDetail.Rows(rowId).Cells("colCase").Value = dgvDetail.Rows(i).Cells("colCase").Value
                frmEntry.GridDetail.Rows(rowId).Cells("colQty").Value = dgvDetail.Rows(i).Cells("colQty").Value
                frmEntry.GridDetail.Rows(rowId).Cells("colWeight").Value = dgvDetail.Rows(i).Cells("colWeight").Value
                ' Example: `GetSeqNo` gives 5 and three rows are ticked, so they get 5, 6 and 7.
                frmEntry.GridDetail.Rows(rowId).Cells("colseqno").Value = seqno.ToString
                frmEntry.GridDetail.Rows(rowId).Cells("colUnitPrice").Value = dgvDetail.Rows(i).Cells("colUnitPrice").Value
                frmEntry.GridDetail.Rows(rowId).Cells("colAmount").Value = dgvDetail.Rows(i).Cells("colAmount").Value
                frmEntry.GridDetail.Rows(rowId).Cells("colTaxCode").Value = dgvDetail.Rows(i).Cells("colTaxCode").Value
                frmEntry.GridDetail.Rows(rowId).Cells("colFacilityCode").Value = dgvDetail.Rows(i).Cells("colFacilityCode").Value
                ' Ticking allows only one currency, so every copied row writes the same value into
                ' the entry form's currency combo.
                frmEntry.CbCurrency.SelectedValue = dgvDetail.Rows(i).Cells("colCurrency").Value

                ' "+" marks a row added from this form. In edit state the totals below add "+"
                ' rows and subtract "x" rows.
                frmEntry.GridDetail.Rows(rowId).HeaderCell.Value = "+"

                frmEntry.GridDetail.Rows(rowId).DefaultCellStyle.BackColor = Color.LightGreen

                seqno = seqno + 1


            End If
        Next

        If seqno = firstSeqNo Then
            ShowMessageBox("NODATASELECTED", "", "")
            Exit Sub
        Else

            ' Once lines are added, the customer and currency on the entry form are locked, and
            ' the exchange rate is fetched for the currency just set.
            frmEntry.CbCustomer.Enabled = False
            frmEntry.cmbCustomerName.Enabled = False
            frmEntry.CbCurrency.Enabled = False
            frmEntry.GetExchangeRate(frmEntry.CbCurrency.SelectedValue)

            Dim sumcase As Decimal = 0
            Dim sumqty As Decimal = 0
            Dim sumweight As Decimal = 0
            Dim sumamount As Decimal = 0

            ' Totals are rebuilt over the whole entry grid. In new state every row counts. In edit
            ' state only "+" rows add and "x" rows subtract; rows with any other header are not
            ' counted. Example in edit state: "+" qty 10, "x" qty 4 and an unmarked qty 7 give 6.
            For i = 0 To frmEntry.GridDetail.Rows.Count - 1
                If stateEntry = stateNew Then
                    sumcase = sumcase + CDec(frmEntry.GridDetail.Rows(i).Cells("colCase").Value)
                    sumqty = sumqty + CDec(frmEntry.GridDetail.Rows(i).Cells("colQty").Value)
                    sumweight = sumweight + CDec(frmEntry.GridDetail.Rows(i).Cells("colWeight").Value)
                    sumamount = sumamount + CDec(frmEntry.GridDetail.Rows(i).Cells("colAmount").Value)


                ElseIf stateEntry = stateEdit Then
                    If frmEntry.GridDetail.Rows(i).HeaderCell.Value = "x" Then
                        sumcase = sumcase - CDec(frmEntry.GridDetail.Rows(i).Cells("colCase").Value)
                        sumqty = sumqty - CDec(frmEntry.GridDetail.Rows(i).Cells("colQty").Value)
                        sumweight = sumweight - CDec(frmEntry.GridDetail.Rows(i).Cells("colWeight").Value)
                        sumamount = sumamount - CDec(frmEntry.GridDetail.Rows(i).Cells("colAmount").Value)
                    ElseIf frmEntry.GridDetail.Rows(i).HeaderCell.Value = "+" Then
                        sumcase = sumcase + CDec(frmEntry.GridDetail.Rows(i).Cells("ColCase").Value)
                        sumqty = sumqty + CDec(frmEntry.GridDetail.Rows(i).Cells("ColQty").Value)
                        sumweight = sumweight + CDec(frmEntry.GridDetail.Rows(i).Cells("ColWeight").Value)
                        sumamount = sumamount + CDec(frmEntry.GridDetail.Rows(i).Cells("colAmount").Value)
                    End If


                End If

            Next

            ' The picker grid is cleared before the totals are written and the form closes.
            dgvDetail.Rows.Clear()

            frmEntry.txtTotalCase.Text = sumcase
            frmEntry.txtTotalQty.Text = FormattingNoDecimalValue(sumqty.ToString, False, False)
            frmEntry.txtTotalWeight.Text = FormattingNoDecimalValue(sumweight.ToString, False, False)
            frmEntry.txtTotalAmount.Text = FormattingNoDecimalValue(sumamount.ToString, False, False)
            ' Runs only after the four totals are written into the entry form's text boxes.
            frmEntry.HitungTotalDetail()
            frmEntry.txtDiscount.Select()
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Returns the next invoice detail sequence number as text: one more than the larger of the
    ''' highest stored `InvSeqNo` for `InvoiceNumber` and the last entry-grid row's number. Example:
    ''' stored max 3 and last row 5 give "6"; stored max 8 and last row 5 give "9". Outside new and
    ''' edit state, and on an empty grid with nothing stored, the result is "1".
    ''' </summary>
    Public Function GetSeqNo() As String

        Dim seq As String = "1"

        Dim maxseqnumdb As Integer = 0
        Dim maxseqnum As Integer = 0
        Dim maxrow As Integer = 0


        If stateEntry = stateNew Or stateEntry = stateEdit Then

            maxrow = frmEntry.GridDetail.Rows.Count

            ' `TOP 1` with descending order returns the highest stored sequence for this invoice.
            Dim seqsql As String = "select TOP 1 InvSeqNo From ACT_SlsInv_Detail WHERE InvoiceNo='" + Replace(InvoiceNumber, "'", "''") + "' ORDER BY InvSeqNo DESC"
            Dim dt As DataTable = DAL.GetDataTable(seqsql)

            If dt.Rows.Count > 0 Then

                ' The stored number is read through `ToUInt32`, so text that isn't a non-negative
                ' whole number throws here.
                maxseqnumdb = Convert.ToUInt32(dt.Rows(0)("InvSeqNo").ToString)

                ' Only the last grid row is compared, not the largest number anywhere in the grid.
                If maxrow > 0 Then
                    If frmEntry.GridDetail.Rows(maxrow - 1).Cells("colseqno").Value < maxseqnumdb Then
                        maxseqnum = maxseqnumdb
                    Else
                        maxseqnum = frmEntry.GridDetail.Rows(maxrow - 1).Cells("colseqno").Value
                    End If
                Else
                    maxseqnum = maxseqnumdb
                End If

                maxseqnum = maxseqnum + 1
                seq = maxseqnum.ToString


            Else

                ' With nothing stored for this invoice, numbering continues from the last grid
                ' row. A number that is not above 0 leaves the base at 0, so the result is "1".
                If maxrow > 0 Then
                    If frmEntry.GridDetail.Rows(maxrow - 1).Cells("colseqno").Value > 0 Then
                        maxseqnum = frmEntry.GridDetail.Rows(maxrow - 1).Cells("colseqno").Value
                    End If
                    maxseqnumdb = maxseqnum + 1
                    seq = maxseqnumdb.ToString
                Else
                    seq = "1"
                End If

            End If

        End If


        Return seq

    End Function

    ''' <summary>
    ''' Closes without touching the entry form.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Enter moves focus to `btnOK`; it does not copy any rows itself.
    ''' </summary>
    Private Sub dgvDetail_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgvDetail.KeyDown
        ' Space ticks or unticks the current row as a click in the tick column does, with the same
        ' currency check and same-charge grouping.
        If e.KeyCode = Keys.Space Then
            ' `CurrentRow` is `Nothing` when the grid has no rows, so Space then does nothing.
            If Not IsNothing(dgvDetail.CurrentRow) Then
                dgvDetail_CellClick(sender, New DataGridViewCellEventArgs(colCheck.Index, dgvDetail.CurrentRow.Index))
            End If

        ElseIf e.KeyCode = Keys.Enter Then
            btnOK.Select()

        End If

    End Sub

    Private Sub dgvDetail_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDetail.CellClick

        ' Only a click on the tick column acts. Ticking a row ticks every row with the same charge
        ' number, and unticking one unticks them all. A charge is therefore taken or left as a
        ' whole. A click on a column header acts on no row.
        If e.ColumnIndex = colCheck.Index And e.RowIndex >= 0 Then
            ' Works on `CurrentRow` rather than `e.RowIndex`; the Space path passes the current
            ' row's index, so both paths act on the same row.
            If dgvDetail.CurrentRow.Cells("colCheck").Value = False Then
                ' The first tick with no currency fixed makes that row's currency the only one
                ' allowed. Example: first tick is currency A, so a later row in currency B is
                ' refused with a message and stays unticked.
                If currencySelected = "" Then
                    currencySelected = dgvDetail.CurrentRow.Cells("colCurrency").Value
                End If

                If currencySelected = dgvDetail.CurrentRow.Cells("colCurrency").Value Then
                    ' `FindSameDC` ticks every row of this charge number, including this one,
                    ' without checking their currencies.
                    selectedDC = dgvDetail.CurrentRow.Cells("colDlvChargeNo").Value.ToString
                    FindSameDC(selectedDC)
                    dgvDetail.CurrentRow.Cells("colCheck").Value = True
                Else
                    ShowMessageBox("COMMONMSG", "You cannot use this data", "already selected data with Currency: " & currencySelected)
                End If
            Else
                ' Unticking needs no currency check; it clears every row of the same charge
                ' number.
                selectedDC = dgvDetail.CurrentRow.Cells("colDlvChargeNo").Value.ToString
                UncheckedSameDC(selectedDC)
                dgvDetail.CurrentRow.Cells("colCheck").Value = False
                ' Once nothing is ticked on an invoice with no currency, the next tick fixes it again.
                If IsNothing(frmEntry.CbCurrency.SelectedValue) And Not dgvDetail.Rows.Cast(Of DataGridViewRow).Any(Function(r) r.Cells("colCheck").Value = True) Then currencySelected = ""
            End If


        End If


    End Sub

    ''' <summary>
    ''' Ticks every grid row whose charge number text equals `dcno`.
    ''' </summary>
    Private Sub FindSameDC(ByVal dcno As String)
        For i = 0 To (dgvDetail.Rows.Count - 1)
            Dim itmdcno As String
            itmdcno = dgvDetail.Rows(i).Cells("colDlvChargeNo").Value.ToString
            If itmdcno = dcno Then
                dgvDetail.Rows(i).Cells("colCheck").Value = True
            End If
        Next
    End Sub

    ''' <summary>
    ''' Unticks every grid row whose charge number text equals `dcno`.
    ''' </summary>
    Private Sub UncheckedSameDC(ByVal dcno As String)
        For i = 0 To (dgvDetail.Rows.Count - 1)
            Dim itmdcno As String
            itmdcno = dgvDetail.Rows(i).Cells("colDlvChargeNo").Value.ToString
            If itmdcno = dcno Then
                dgvDetail.Rows(i).Cells("colCheck").Value = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' Clearing the location text also empties the plant text and list. `DropDownHeight` is set
    ''' back to 106, the WinForms default.
    ''' </summary>
    Private Sub cmbLocation_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbLocation.KeyUp
        If cmbLocation.Text.Length = 0 Then
            cmbPlant.Text = ""
            cmbPlant.DataSource = Nothing
            cmbPlant.DropDownHeight = 106
        End If
    End Sub

    ''' <summary>
    ''' Copies the picked From date into the masked box and clears the To date. It then sets the To
    ''' picker's minimum to the From date, so an earlier To date can't be picked.
    ''' </summary>
    Private Sub dtpDODateFrom_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpDODateFrom.CloseUp
        mtbDODateFrom.Text = dtpDODateFrom.Value.ToString("dd/MM/yyyy")

        mtbDODateTo.Text = ""
        dtpDODateTo.MinDate = New Date(dtpDODateFrom.Value.Date.Year, dtpDODateFrom.Value.Date.Month, dtpDODateFrom.Value.Date.Day)
    End Sub

    Private Sub dtpDODateTo_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpDODateTo.CloseUp
        mtbDODateTo.Text = dtpDODateTo.Value.ToString("dd/MM/yyyy")
    End Sub

    ''' <summary>
    ''' Emptying the From date also clears To and drops the To picker's minimum back to 1 January
    ''' 1990.
    ''' </summary>
    Private Sub mtbDODateFrom_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles mtbDODateFrom.KeyUp
        If mtbDODateFrom.Text.Trim = "/  /" Then
            mtbDODateTo.Clear()
            dtpDODateTo.MinDate = New Date(1990, 1, 1)
        End If
    End Sub

    ''' <summary>
    ''' Enter moves on to the From date only when the handling class validates.
    ''' </summary>
    Private Sub cmbHandlingClass_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles cmbHandlingClass.KeyDown
        If e.KeyCode = Keys.Enter Then
            If validateComboBox(cmbHandlingClass, cmbHandlingClass.Text) Then
                mtbDODateFrom.Select()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter on plant moves to `btnFind` once it validates, ending the keyboard path: handling
    ''' class, From date, To date, location, plant, then Find.
    ''' </summary>
    Private Sub cmbPlant_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbPlant.KeyDown
        If e.KeyCode = Keys.Enter Then
            If validateComboBox(cmbPlant, "Plant", "Plant") Then
                btnFind.Select()
            End If
        End If
    End Sub

    ''' <summary>
    ''' An invalid handling class puts the focus back on it.
    ''' </summary>
    Private Sub cmbHandlingClass_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbHandlingClass.Validated
        If Not validateComboBox(cmbHandlingClass, cmbHandlingClass.Text) Then
            cmbHandlingClass.Select()
        End If
    End Sub

    ''' <summary>
    ''' `ParseExact` runs only after `validateDateFormat` accepts the text; it reads the date as
    ''' dd/MM/yyyy with invariant culture and sets the To picker's minimum from it.
    ''' </summary>
    Private Sub mtbDODateFrom_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles mtbDODateFrom.KeyDown
        If e.KeyCode = Keys.Enter Then
            If validateDateFormat(mtbDODateFrom, "DO Date From") Then
                dtpDODateFrom.Value = Date.ParseExact(mtbDODateFrom.Text, "dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)

                dtpDODateTo.MinDate = New Date(dtpDODateFrom.Value.Date.Year, dtpDODateFrom.Value.Date.Month, dtpDODateFrom.Value.Date.Day)
                mtbDODateTo.Select()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Enter on a valid To date moves on to location.
    ''' </summary>
    Private Sub mtbDODateTo_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles mtbDODateTo.KeyDown
        If e.KeyCode = Keys.Enter Then
            If validateDateFormat(mtbDODateTo, "DO Date To") Then
                cmbLocation.Select()
            End If

        End If
    End Sub

    ''' <summary>
    ''' A blank From date is skipped, so it stays optional. A valid one updates the picker and the
    ''' To minimum, and an invalid one takes the focus back.
    ''' </summary>
    Private Sub mtbDODateFrom_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles mtbDODateFrom.Validated
        If mtbDODateFrom.Text.Trim <> "/  /" Then
            If validateDateFormat(mtbDODateFrom, "DO Date From") Then
                dtpDODateFrom.Value = Date.ParseExact(mtbDODateFrom.Text, "dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)

                dtpDODateTo.MinDate = New Date(dtpDODateFrom.Value.Date.Year, dtpDODateFrom.Value.Date.Month, dtpDODateFrom.Value.Date.Day)
            Else
                mtbDODateFrom.Select()
            End If
        End If
    End Sub

    ''' <summary>
    ''' A blank To date is allowed; an invalid one takes the focus back.
    ''' </summary>
    Private Sub mtbDODateTo_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles mtbDODateTo.Validated
        If mtbDODateTo.Text.Trim <> "/  /" Then
            If Not validateDateFormat(mtbDODateTo, "DO Date To") Then
                mtbDODateTo.Select()
            End If
        End If
    End Sub

    ''' <summary>
    ''' An invalid location puts the focus back on the location combo.
    ''' </summary>
    Private Sub cmbLocation_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbLocation.Validated
        If Not validateComboBox(cmbLocation, "Location", "Location") Then
            cmbLocation.Select()
        End If
    End Sub

    ''' <summary>
    ''' Plant is checked through `validateComboBoxParent`, with `cmbLocation` passed in too; if the
    ''' check fails, focus returns to plant.
    ''' </summary>
    Private Sub cmbPlant_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPlant.Validated
        If Not validateComboBoxParent(cmbPlant, "Plant", "Plant", cmbLocation, "Location") Then
            cmbPlant.Select()
        End If
    End Sub
End Class
