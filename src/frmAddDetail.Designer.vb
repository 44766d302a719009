<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAddDetail
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAddDetail))
        Me.dgvDetail = New System.Windows.Forms.DataGridView()
        Me.colCheck = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colHandlingClass = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDlvChargeNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDONo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDlvOrderDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCommercialFlag = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCustPONo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSONo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCustomer = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCustomerSection = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDCSeqNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSODate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colLocation = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPlant = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCommodity = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSpecCd = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSpec = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCustSpecCd = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCustomSpec = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCoating = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colOiling = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colThick = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colWidth = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colLength1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colLength2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colProductNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPartNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPartName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colModel = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colUOM = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCase = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colQty = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colWeight = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colUnitPrice = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAmount = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colStatus = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTaxCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colFacilityCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCurrency = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.lblOK = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.lblCancel = New System.Windows.Forms.Label()
        Me.pnlHeader = New System.Windows.Forms.Panel()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.lblCurrentTime = New System.Windows.Forms.Label()
        Me.lblUsername = New System.Windows.Forms.Label()
        Me.lblProgramName = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.gbParam = New System.Windows.Forms.GroupBox()
        Me.cmbHandlingClass = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmbPlant = New System.Windows.Forms.ComboBox()
        Me.cmbLocation = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btnFind = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.dtpDODateTo = New System.Windows.Forms.DateTimePicker()
        Me.mtbDODateTo = New System.Windows.Forms.MaskedTextBox()
        Me.dtpDODateFrom = New System.Windows.Forms.DateTimePicker()
        Me.mtbDODateFrom = New System.Windows.Forms.MaskedTextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        CType(Me.dgvDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.pnlHeader.SuspendLayout()
        Me.Panel8.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbParam.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgvDetail
        '
        Me.dgvDetail.AllowUserToAddRows = False
        Me.dgvDetail.AllowUserToDeleteRows = False
        Me.dgvDetail.AllowUserToOrderColumns = True
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Wheat
        Me.dgvDetail.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvDetail.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDetail.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colCheck, Me.colHandlingClass, Me.colDlvChargeNo, Me.colDONo, Me.colDlvOrderDate, Me.colCommercialFlag, Me.colCustPONo, Me.colSONo, Me.colCustomer, Me.colCustomerSection, Me.colDCSeqNo, Me.colSODate, Me.colLocation, Me.colPlant, Me.colCommodity, Me.colSpecCd, Me.colSpec, Me.colCustSpecCd, Me.colCustomSpec, Me.colCoating, Me.colOiling, Me.colThick, Me.colWidth, Me.colLength1, Me.colLength2, Me.colProductNo, Me.colPartNo, Me.colPartName, Me.colModel, Me.colUOM, Me.colCase, Me.colQty, Me.colWeight, Me.colUnitPrice, Me.colAmount, Me.colStatus, Me.colTaxCode, Me.colFacilityCode, Me.colCurrency})
        Me.dgvDetail.Location = New System.Drawing.Point(1, 216)
        Me.dgvDetail.Name = "dgvDetail"
        Me.dgvDetail.ReadOnly = True
        Me.dgvDetail.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvDetail.Size = New System.Drawing.Size(1128, 306)
        Me.dgvDetail.TabIndex = 9
        Me.dgvDetail.TabStop = False
        '
        'colCheck
        '
        Me.colCheck.HeaderText = ""
        Me.colCheck.Name = "colCheck"
        Me.colCheck.ReadOnly = True
        Me.colCheck.Width = 40
        '
        'colHandlingClass
        '
        Me.colHandlingClass.HeaderText = "Handling Class"
        Me.colHandlingClass.Name = "colHandlingClass"
        Me.colHandlingClass.ReadOnly = True
        '
        'colDlvChargeNo
        '
        Me.colDlvChargeNo.HeaderText = "Dlv Charge No"
        Me.colDlvChargeNo.Name = "colDlvChargeNo"
        Me.colDlvChargeNo.ReadOnly = True
        '
        'colDONo
        '
        Me.colDONo.HeaderText = "DO No"
        Me.colDONo.Name = "colDONo"
        Me.colDONo.ReadOnly = True
        '
        'colDlvOrderDate
        '
        Me.colDlvOrderDate.HeaderText = "DO Date"
        Me.colDlvOrderDate.Name = "colDlvOrderDate"
        Me.colDlvOrderDate.ReadOnly = True
        '
        'colCommercialFlag
        '
        Me.colCommercialFlag.HeaderText = "Commercial Flag"
        Me.colCommercialFlag.Name = "colCommercialFlag"
        Me.colCommercialFlag.ReadOnly = True
        Me.colCommercialFlag.Width = 80
        '
        'colCustPONo
        '
        Me.colCustPONo.HeaderText = "Cust PO No"
        Me.colCustPONo.Name = "colCustPONo"
        Me.colCustPONo.ReadOnly = True
        '
        'colSONo
        '
        Me.colSONo.HeaderText = "SO No"
        Me.colSONo.Name = "colSONo"
        Me.colSONo.ReadOnly = True
        '
        'colCustomer
        '
        Me.colCustomer.HeaderText = "Customer"
        Me.colCustomer.Name = "colCustomer"
        Me.colCustomer.ReadOnly = True
        Me.colCustomer.Width = 120
        '
        'colCustomerSection
        '
        Me.colCustomerSection.HeaderText = "Customer Section"
        Me.colCustomerSection.Name = "colCustomerSection"
        Me.colCustomerSection.ReadOnly = True
        Me.colCustomerSection.Visible = False
        '
        'colDCSeqNo
        '
        Me.colDCSeqNo.HeaderText = "DC Seq No"
        Me.colDCSeqNo.Name = "colDCSeqNo"
        Me.colDCSeqNo.ReadOnly = True
        Me.colDCSeqNo.Visible = False
        '
        'colSODate
        '
        Me.colSODate.HeaderText = "SO Date"
        Me.colSODate.Name = "colSODate"
        Me.colSODate.ReadOnly = True
        Me.colSODate.Width = 80
        '
        'colLocation
        '
        Me.colLocation.HeaderText = "Location"
        Me.colLocation.Name = "colLocation"
        Me.colLocation.ReadOnly = True
        '
        'colPlant
        '
        Me.colPlant.HeaderText = "Plant"
        Me.colPlant.Name = "colPlant"
        Me.colPlant.ReadOnly = True
        '
        'colCommodity
        '
        Me.colCommodity.HeaderText = "Commodity"
        Me.colCommodity.Name = "colCommodity"
        Me.colCommodity.ReadOnly = True
        '
        'colSpecCd
        '
        Me.colSpecCd.HeaderText = "SpecCd"
        Me.colSpecCd.Name = "colSpecCd"
        Me.colSpecCd.ReadOnly = True
        Me.colSpecCd.Visible = False
        '
        'colSpec
        '
        Me.colSpec.HeaderText = "Spec"
        Me.colSpec.Name = "colSpec"
        Me.colSpec.ReadOnly = True
        '
        'colCustSpecCd
        '
        Me.colCustSpecCd.HeaderText = "CustSpecCd"
        Me.colCustSpecCd.Name = "colCustSpecCd"
        Me.colCustSpecCd.ReadOnly = True
        Me.colCustSpecCd.Visible = False
        '
        'colCustomSpec
        '
        Me.colCustomSpec.HeaderText = "Customer Spec"
        Me.colCustomSpec.Name = "colCustomSpec"
        Me.colCustomSpec.ReadOnly = True
        '
        'colCoating
        '
        Me.colCoating.HeaderText = "Coating"
        Me.colCoating.Name = "colCoating"
        Me.colCoating.ReadOnly = True
        '
        'colOiling
        '
        Me.colOiling.HeaderText = "Oiling"
        Me.colOiling.Name = "colOiling"
        Me.colOiling.ReadOnly = True
        Me.colOiling.Width = 80
        '
        'colThick
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colThick.DefaultCellStyle = DataGridViewCellStyle6
        Me.colThick.HeaderText = "Thick"
        Me.colThick.Name = "colThick"
        Me.colThick.ReadOnly = True
        Me.colThick.Width = 80
        '
        'colWidth
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colWidth.DefaultCellStyle = DataGridViewCellStyle2
        Me.colWidth.HeaderText = "Width"
        Me.colWidth.Name = "colWidth"
        Me.colWidth.ReadOnly = True
        Me.colWidth.Width = 80
        '
        'colLength1
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colLength1.DefaultCellStyle = DataGridViewCellStyle3
        Me.colLength1.HeaderText = "Length 1"
        Me.colLength1.Name = "colLength1"
        Me.colLength1.ReadOnly = True
        Me.colLength1.Width = 80
        '
        'colLength2
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colLength2.DefaultCellStyle = DataGridViewCellStyle4
        Me.colLength2.HeaderText = "Length 2"
        Me.colLength2.Name = "colLength2"
        Me.colLength2.ReadOnly = True
        Me.colLength2.Width = 80
        '
        'colProductNo
        '
        Me.colProductNo.HeaderText = "ProductNo"
        Me.colProductNo.Name = "colProductNo"
        Me.colProductNo.ReadOnly = True
        Me.colProductNo.Width = 80
        '
        'colPartNo
        '
        Me.colPartNo.HeaderText = "Part No"
        Me.colPartNo.Name = "colPartNo"
        Me.colPartNo.ReadOnly = True
        '
        'colPartName
        '
        Me.colPartName.HeaderText = "Part Name"
        Me.colPartName.Name = "colPartName"
        Me.colPartName.ReadOnly = True
        '
        'colModel
        '
        Me.colModel.HeaderText = "Model"
        Me.colModel.Name = "colModel"
        Me.colModel.ReadOnly = True
        '
        'colUOM
        '
        Me.colUOM.HeaderText = "UOM"
        Me.colUOM.Name = "colUOM"
        Me.colUOM.ReadOnly = True
        '
        'colCase
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colCase.DefaultCellStyle = DataGridViewCellStyle5
        Me.colCase.HeaderText = "Case"
        Me.colCase.Name = "colCase"
        Me.colCase.ReadOnly = True
        Me.colCase.Width = 80
        '
        'colQty
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colQty.DefaultCellStyle = DataGridViewCellStyle8
        Me.colQty.HeaderText = "Qty"
        Me.colQty.Name = "colQty"
        Me.colQty.ReadOnly = True
        Me.colQty.Width = 80
        '
        'colWeight
        '
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colWeight.DefaultCellStyle = DataGridViewCellStyle9
        Me.colWeight.HeaderText = "Weight"
        Me.colWeight.Name = "colWeight"
        Me.colWeight.ReadOnly = True
        Me.colWeight.Width = 80
        '
        'colUnitPrice
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colUnitPrice.DefaultCellStyle = DataGridViewCellStyle7
        Me.colUnitPrice.HeaderText = "Unit Price"
        Me.colUnitPrice.Name = "colUnitPrice"
        Me.colUnitPrice.ReadOnly = True
        '
        'colAmount
        '
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colAmount.DefaultCellStyle = DataGridViewCellStyle10
        Me.colAmount.HeaderText = "Amount"
        Me.colAmount.Name = "colAmount"
        Me.colAmount.ReadOnly = True
        '
        'colStatus
        '
        Me.colStatus.HeaderText = "Status"
        Me.colStatus.Name = "colStatus"
        Me.colStatus.ReadOnly = True
        '
        'colTaxCode
        '
        Me.colTaxCode.HeaderText = "TaxCode"
        Me.colTaxCode.Name = "colTaxCode"
        Me.colTaxCode.ReadOnly = True
        Me.colTaxCode.Visible = False
        '
        'colFacilityCode
        '
        Me.colFacilityCode.HeaderText = "FacilityCode"
        Me.colFacilityCode.Name = "colFacilityCode"
        Me.colFacilityCode.ReadOnly = True
        Me.colFacilityCode.Visible = False
        '
        'colCurrency
        '
        Me.colCurrency.HeaderText = "Currency"
        Me.colCurrency.Name = "colCurrency"
        Me.colCurrency.ReadOnly = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Khaki
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.btnOK)
        Me.Panel1.Controls.Add(Me.lblOK)
        Me.Panel1.Controls.Add(Me.btnCancel)
        Me.Panel1.Controls.Add(Me.lblCancel)
        Me.Panel1.Location = New System.Drawing.Point(1, 75)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1128, 56)
        Me.Panel1.TabIndex = 291
        '
        'btnOK
        '
        Me.btnOK.BackgroundImage = CType(resources.GetObject("btnOK.BackgroundImage"), System.Drawing.Image)
        Me.btnOK.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnOK.Location = New System.Drawing.Point(14, 3)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(39, 36)
        Me.btnOK.TabIndex = 1
        Me.btnOK.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'lblOK
        '
        Me.lblOK.AutoSize = True
        Me.lblOK.BackColor = System.Drawing.Color.Khaki
        Me.lblOK.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOK.Location = New System.Drawing.Point(21, 38)
        Me.lblOK.Name = "lblOK"
        Me.lblOK.Size = New System.Drawing.Size(22, 14)
        Me.lblOK.TabIndex = 59
        Me.lblOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCancel.Location = New System.Drawing.Point(70, 3)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(39, 36)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'lblCancel
        '
        Me.lblCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCancel.Location = New System.Drawing.Point(67, 38)
        Me.lblCancel.Name = "lblCancel"
        Me.lblCancel.Size = New System.Drawing.Size(49, 20)
        Me.lblCancel.TabIndex = 61
        Me.lblCancel.Text = "Cancel"
        '
        'pnlHeader
        '
        Me.pnlHeader.BackColor = System.Drawing.Color.PaleGreen
        Me.pnlHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlHeader.Controls.Add(Me.Panel8)
        Me.pnlHeader.Controls.Add(Me.lblProgramName)
        Me.pnlHeader.Controls.Add(Me.PictureBox1)
        Me.pnlHeader.Location = New System.Drawing.Point(0, 6)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(1129, 62)
        Me.pnlHeader.TabIndex = 290
        '
        'Panel8
        '
        Me.Panel8.BackColor = System.Drawing.Color.PaleGreen
        Me.Panel8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel8.Controls.Add(Me.lblCurrentTime)
        Me.Panel8.Controls.Add(Me.lblUsername)
        Me.Panel8.Location = New System.Drawing.Point(955, -1)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(173, 62)
        Me.Panel8.TabIndex = 77
        '
        'lblCurrentTime
        '
        Me.lblCurrentTime.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurrentTime.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblCurrentTime.ImageAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblCurrentTime.Location = New System.Drawing.Point(-3, 28)
        Me.lblCurrentTime.Name = "lblCurrentTime"
        Me.lblCurrentTime.Size = New System.Drawing.Size(172, 15)
        Me.lblCurrentTime.TabIndex = 27
        Me.lblCurrentTime.Text = "dd/MM/yyyy hh:mm:ss"
        Me.lblCurrentTime.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblUsername
        '
        Me.lblUsername.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUsername.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblUsername.ImageAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblUsername.Location = New System.Drawing.Point(2, 8)
        Me.lblUsername.Name = "lblUsername"
        Me.lblUsername.Size = New System.Drawing.Size(167, 15)
        Me.lblUsername.TabIndex = 26
        Me.lblUsername.Text = "UserID-FullName"
        Me.lblUsername.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblProgramName
        '
        Me.lblProgramName.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProgramName.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblProgramName.Location = New System.Drawing.Point(147, 1)
        Me.lblProgramName.Name = "lblProgramName"
        Me.lblProgramName.Size = New System.Drawing.Size(802, 58)
        Me.lblProgramName.TabIndex = 26
        Me.lblProgramName.Text = "Sales Invoice"
        Me.lblProgramName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = CType(resources.GetObject("PictureBox1.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(1, 1)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(140, 58)
        Me.PictureBox1.TabIndex = 25
        Me.PictureBox1.TabStop = False
        '
        'gbParam
        '
        Me.gbParam.Controls.Add(Me.cmbHandlingClass)
        Me.gbParam.Controls.Add(Me.Label7)
        Me.gbParam.Controls.Add(Me.cmbPlant)
        Me.gbParam.Controls.Add(Me.cmbLocation)
        Me.gbParam.Controls.Add(Me.Label4)
        Me.gbParam.Controls.Add(Me.Label5)
        Me.gbParam.Controls.Add(Me.btnFind)
        Me.gbParam.Controls.Add(Me.Label3)
        Me.gbParam.Controls.Add(Me.dtpDODateTo)
        Me.gbParam.Controls.Add(Me.mtbDODateTo)
        Me.gbParam.Controls.Add(Me.dtpDODateFrom)
        Me.gbParam.Controls.Add(Me.mtbDODateFrom)
        Me.gbParam.Controls.Add(Me.Label2)
        Me.gbParam.Location = New System.Drawing.Point(7, 133)
        Me.gbParam.Name = "gbParam"
        Me.gbParam.Size = New System.Drawing.Size(1115, 77)
        Me.gbParam.TabIndex = 292
        Me.gbParam.TabStop = False
        Me.gbParam.Text = "Parameter"
        '
        'cmbHandlingClass
        '
        Me.cmbHandlingClass.FormattingEnabled = True
        Me.cmbHandlingClass.Location = New System.Drawing.Point(130, 16)
        Me.cmbHandlingClass.MaxLength = 31
        Me.cmbHandlingClass.Name = "cmbHandlingClass"
        Me.cmbHandlingClass.Size = New System.Drawing.Size(121, 23)
        Me.cmbHandlingClass.TabIndex = 3
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(30, 19)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(93, 15)
        Me.Label7.TabIndex = 389
        Me.Label7.Text = "Handling Class"
        '
        'cmbPlant
        '
        Me.cmbPlant.FormattingEnabled = True
        Me.cmbPlant.Location = New System.Drawing.Point(690, 15)
        Me.cmbPlant.MaxLength = 36
        Me.cmbPlant.Name = "cmbPlant"
        Me.cmbPlant.Size = New System.Drawing.Size(121, 23)
        Me.cmbPlant.TabIndex = 7
        '
        'cmbLocation
        '
        Me.cmbLocation.FormattingEnabled = True
        Me.cmbLocation.Location = New System.Drawing.Point(552, 15)
        Me.cmbLocation.MaxLength = 36
        Me.cmbLocation.Name = "cmbLocation"
        Me.cmbLocation.Size = New System.Drawing.Size(121, 23)
        Me.cmbLocation.TabIndex = 6
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(676, 19)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(11, 15)
        Me.Label4.TabIndex = 384
        Me.Label4.Text = "-"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(454, 18)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(92, 15)
        Me.Label5.TabIndex = 382
        Me.Label5.Text = "Location - Plant"
        '
        'btnFind
        '
        Me.btnFind.Location = New System.Drawing.Point(872, 11)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.Size = New System.Drawing.Size(78, 29)
        Me.btnFind.TabIndex = 8
        Me.btnFind.Text = "Find"
        Me.btnFind.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(241, 48)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(11, 15)
        Me.Label3.TabIndex = 18
        Me.Label3.Text = "-"
        '
        'dtpDODateTo
        '
        Me.dtpDODateTo.Location = New System.Drawing.Point(344, 45)
        Me.dtpDODateTo.Name = "dtpDODateTo"
        Me.dtpDODateTo.Size = New System.Drawing.Size(19, 21)
        Me.dtpDODateTo.TabIndex = 5
        Me.dtpDODateTo.TabStop = False
        '
        'mtbDODateTo
        '
        Me.mtbDODateTo.Location = New System.Drawing.Point(258, 45)
        Me.mtbDODateTo.Mask = "##/##/####"
        Me.mtbDODateTo.Name = "mtbDODateTo"
        Me.mtbDODateTo.Size = New System.Drawing.Size(85, 21)
        Me.mtbDODateTo.TabIndex = 5
        '
        'dtpDODateFrom
        '
        Me.dtpDODateFrom.Location = New System.Drawing.Point(216, 45)
        Me.dtpDODateFrom.Name = "dtpDODateFrom"
        Me.dtpDODateFrom.Size = New System.Drawing.Size(19, 21)
        Me.dtpDODateFrom.TabIndex = 4
        Me.dtpDODateFrom.TabStop = False
        '
        'mtbDODateFrom
        '
        Me.mtbDODateFrom.Location = New System.Drawing.Point(130, 45)
        Me.mtbDODateFrom.Mask = "##/##/####"
        Me.mtbDODateFrom.Name = "mtbDODateFrom"
        Me.mtbDODateFrom.Size = New System.Drawing.Size(85, 21)
        Me.mtbDODateFrom.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(30, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(54, 15)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "DO Date"
        '
        'frmAddDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1129, 522)
        Me.Controls.Add(Me.gbParam)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.pnlHeader)
        Me.Controls.Add(Me.dgvDetail)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximumSize = New System.Drawing.Size(1145, 561)
        Me.MinimumSize = New System.Drawing.Size(1145, 561)
        Me.Name = "frmAddDetail"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "AC02SlsInv | Sales Invoice - Add Detail"
        CType(Me.dgvDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.pnlHeader.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbParam.ResumeLayout(False)
        Me.gbParam.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgvDetail As System.Windows.Forms.DataGridView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblOK As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblCancel As System.Windows.Forms.Label
    Friend WithEvents pnlHeader As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents gbParam As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnFind As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents dtpDODateTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents mtbDODateTo As System.Windows.Forms.MaskedTextBox
    Friend WithEvents dtpDODateFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents mtbDODateFrom As System.Windows.Forms.MaskedTextBox
    Private WithEvents Label4 As System.Windows.Forms.Label
    Private WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmbPlant As System.Windows.Forms.ComboBox
    Friend WithEvents cmbLocation As System.Windows.Forms.ComboBox
    Friend WithEvents cmbHandlingClass As System.Windows.Forms.ComboBox
    Private WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents lblCurrentTime As System.Windows.Forms.Label
    Friend WithEvents lblUsername As System.Windows.Forms.Label
    Friend WithEvents lblProgramName As System.Windows.Forms.Label
    Friend WithEvents colCheck As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents colHandlingClass As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDlvChargeNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDONo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDlvOrderDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCommercialFlag As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCustPONo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSONo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCustomer As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCustomerSection As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDCSeqNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSODate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colLocation As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colPlant As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCommodity As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSpecCd As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSpec As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCustSpecCd As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCustomSpec As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCoating As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colOiling As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colThick As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colWidth As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colLength1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colLength2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colProductNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colPartNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colPartName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colModel As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colUOM As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCase As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colQty As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colWeight As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colUnitPrice As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colAmount As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colStatus As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colTaxCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colFacilityCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCurrency As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
