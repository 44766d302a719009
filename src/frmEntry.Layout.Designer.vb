Partial Class frmEntry
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEntry))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.pnlHeader = New System.Windows.Forms.Panel()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.lblCurrentTime = New System.Windows.Forms.Label()
        Me.lblUsername = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.pnlBtn = New System.Windows.Forms.Panel()
        Me.btnPreview = New System.Windows.Forms.Button()
        Me.lblPreview = New System.Windows.Forms.Label()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.lblDelete = New System.Windows.Forms.Label()
        Me.lblNew = New System.Windows.Forms.Label()
        Me.btnEdit = New System.Windows.Forms.Button()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.lblEdit = New System.Windows.Forms.Label()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.lblSave = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.lblCancel = New System.Windows.Forms.Label()
        Me.pnlEntry = New System.Windows.Forms.Panel()
        Me.txtFPNo1 = New System.Windows.Forms.TextBox()
        Me.CbPostPeriod = New System.Windows.Forms.ComboBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.gbDetail = New System.Windows.Forms.GroupBox()
        Me.lblVATFlag = New System.Windows.Forms.Label()
        Me.txtCountry = New System.Windows.Forms.TextBox()
        Me.txtProvince = New System.Windows.Forms.TextBox()
        Me.txtFax = New System.Windows.Forms.TextBox()
        Me.txtPhone = New System.Windows.Forms.TextBox()
        Me.txtKodePos = New System.Windows.Forms.TextBox()
        Me.txtCity = New System.Windows.Forms.TextBox()
        Me.txtGrandTotal = New System.Windows.Forms.TextBox()
        Me.txtVAT = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtDiscount = New System.Windows.Forms.TextBox()
        Me.txtDP = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtTotalAmount = New System.Windows.Forms.TextBox()
        Me.txtTotalWeight = New System.Windows.Forms.TextBox()
        Me.txtTotalQty = New System.Windows.Forms.TextBox()
        Me.txtTotalCase = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.GridDetail = New System.Windows.Forms.DataGridView()
        Me.colseqno = New System.Windows.Forms.DataGridViewTextBoxColumn()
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
        Me.colCustomSpec = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCustSpecCd = New System.Windows.Forms.DataGridViewTextBoxColumn()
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
        Me.lblRemove = New System.Windows.Forms.Label()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.lblAdd = New System.Windows.Forms.Label()
        Me.txtTransExRate = New System.Windows.Forms.TextBox()
        Me.txtTaxExRate = New System.Windows.Forms.TextBox()
        Me.dtDueDate = New System.Windows.Forms.DateTimePicker()
        Me.mtDueDate = New System.Windows.Forms.MaskedTextBox()
        Me.CbCurrency = New System.Windows.Forms.ComboBox()
        Me.txtContact = New System.Windows.Forms.TextBox()
        Me.txtAddress4 = New System.Windows.Forms.TextBox()
        Me.txtAddress3 = New System.Windows.Forms.TextBox()
        Me.txtAddress2 = New System.Windows.Forms.TextBox()
        Me.txtAddress1 = New System.Windows.Forms.TextBox()
        Me.cmbCustomerName = New System.Windows.Forms.ComboBox()
        Me.CbCustomer = New System.Windows.Forms.ComboBox()
        Me.dtInvDate = New System.Windows.Forms.DateTimePicker()
        Me.mtInvDate = New System.Windows.Forms.MaskedTextBox()
        Me.txtFPNo2 = New System.Windows.Forms.TextBox()
        Me.txtInvoiceNo = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pnlCreated = New System.Windows.Forms.Panel()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.TxtCreatedUser = New System.Windows.Forms.TextBox()
        Me.TxtCreatedDate = New System.Windows.Forms.TextBox()
        Me.pnlModified = New System.Windows.Forms.Panel()
        Me.TxtModDate = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.TxtModUser = New System.Windows.Forms.TextBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnlHeader.SuspendLayout()
        Me.Panel8.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlBtn.SuspendLayout()
        Me.pnlEntry.SuspendLayout()
        Me.gbDetail.SuspendLayout()
        CType(Me.GridDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlCreated.SuspendLayout()
        Me.pnlModified.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlHeader
        '
        Me.pnlHeader.BackColor = System.Drawing.Color.PaleGreen
        Me.pnlHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlHeader.Controls.Add(Me.Panel8)
        Me.pnlHeader.Controls.Add(Me.Label26)
        Me.pnlHeader.Controls.Add(Me.PictureBox2)
        Me.pnlHeader.Location = New System.Drawing.Point(0, 6)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(1222, 62)
        Me.pnlHeader.TabIndex = 294
        '
        'Panel8
        '
        Me.Panel8.BackColor = System.Drawing.Color.PaleGreen
        Me.Panel8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel8.Controls.Add(Me.lblCurrentTime)
        Me.Panel8.Controls.Add(Me.lblUsername)
        Me.Panel8.Location = New System.Drawing.Point(1050, -1)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(171, 62)
        Me.Panel8.TabIndex = 76
        '
        'lblCurrentTime
        '
        Me.lblCurrentTime.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurrentTime.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblCurrentTime.ImageAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblCurrentTime.Location = New System.Drawing.Point(-4, 28)
        Me.lblCurrentTime.Name = "lblCurrentTime"
        Me.lblCurrentTime.Size = New System.Drawing.Size(172, 15)
        Me.lblCurrentTime.TabIndex = 29
        Me.lblCurrentTime.Text = "dd/MM/yyyy hh:mm:ss"
        Me.lblCurrentTime.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblUsername
        '
        Me.lblUsername.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUsername.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblUsername.ImageAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblUsername.Location = New System.Drawing.Point(1, 8)
        Me.lblUsername.Name = "lblUsername"
        Me.lblUsername.Size = New System.Drawing.Size(167, 15)
        Me.lblUsername.TabIndex = 28
        Me.lblUsername.Text = "UserID-FullName"
        Me.lblUsername.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label26
        '
        Me.Label26.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label26.Location = New System.Drawing.Point(145, 1)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(907, 58)
        Me.Label26.TabIndex = 26
        Me.Label26.Text = "Sales Invoice"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox2
        '
        Me.PictureBox2.BackgroundImage = CType(resources.GetObject("PictureBox2.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox2.Location = New System.Drawing.Point(1, 1)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(140, 58)
        Me.PictureBox2.TabIndex = 25
        Me.PictureBox2.TabStop = False
        '
        'pnlBtn
        '
        Me.pnlBtn.BackColor = System.Drawing.Color.Khaki
        Me.pnlBtn.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlBtn.Controls.Add(Me.btnPreview)
        Me.pnlBtn.Controls.Add(Me.lblPreview)
        Me.pnlBtn.Controls.Add(Me.btnDelete)
        Me.pnlBtn.Controls.Add(Me.lblDelete)
        Me.pnlBtn.Controls.Add(Me.lblNew)
        Me.pnlBtn.Controls.Add(Me.btnEdit)
        Me.pnlBtn.Controls.Add(Me.btnNew)
        Me.pnlBtn.Controls.Add(Me.lblEdit)
        Me.pnlBtn.Controls.Add(Me.btnSave)
        Me.pnlBtn.Controls.Add(Me.lblSave)
        Me.pnlBtn.Controls.Add(Me.btnCancel)
        Me.pnlBtn.Controls.Add(Me.lblCancel)
        Me.pnlBtn.Location = New System.Drawing.Point(0, 74)
        Me.pnlBtn.Name = "pnlBtn"
        Me.pnlBtn.Size = New System.Drawing.Size(1222, 56)
        Me.pnlBtn.TabIndex = 293
        '
        'btnPreview
        '
        Me.btnPreview.BackgroundImage = CType(resources.GetObject("btnPreview.BackgroundImage"), System.Drawing.Image)
        Me.btnPreview.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnPreview.Location = New System.Drawing.Point(1161, 2)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(39, 36)
        Me.btnPreview.TabIndex = 6
        Me.btnPreview.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnPreview.UseVisualStyleBackColor = True
        '
        'lblPreview
        '
        Me.lblPreview.AutoSize = True
        Me.lblPreview.BackColor = System.Drawing.Color.Khaki
        Me.lblPreview.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPreview.Location = New System.Drawing.Point(1155, 37)
        Me.lblPreview.Name = "lblPreview"
        Me.lblPreview.Size = New System.Drawing.Size(52, 14)
        Me.lblPreview.TabIndex = 67
        Me.lblPreview.Text = "Preview"
        '
        'btnDelete
        '
        Me.btnDelete.BackgroundImage = CType(resources.GetObject("btnDelete.BackgroundImage"), System.Drawing.Image)
        Me.btnDelete.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnDelete.Location = New System.Drawing.Point(223, 3)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(39, 36)
        Me.btnDelete.TabIndex = 5
        Me.btnDelete.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'lblDelete
        '
        Me.lblDelete.AutoSize = True
        Me.lblDelete.BackColor = System.Drawing.Color.Khaki
        Me.lblDelete.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDelete.Location = New System.Drawing.Point(219, 39)
        Me.lblDelete.Name = "lblDelete"
        Me.lblDelete.Size = New System.Drawing.Size(42, 14)
        Me.lblDelete.TabIndex = 59
        Me.lblDelete.Text = "Delete"
        '
        'lblNew
        '
        Me.lblNew.AutoSize = True
        Me.lblNew.BackColor = System.Drawing.Color.Khaki
        Me.lblNew.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNew.Location = New System.Drawing.Point(9, 39)
        Me.lblNew.Name = "lblNew"
        Me.lblNew.Size = New System.Drawing.Size(31, 14)
        Me.lblNew.TabIndex = 63
        Me.lblNew.Text = "New"
        '
        'btnEdit
        '
        Me.btnEdit.BackgroundImage = CType(resources.GetObject("btnEdit.BackgroundImage"), System.Drawing.Image)
        Me.btnEdit.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnEdit.Location = New System.Drawing.Point(54, 3)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(39, 36)
        Me.btnEdit.TabIndex = 2
        Me.btnEdit.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnEdit.UseVisualStyleBackColor = True
        '
        'btnNew
        '
        Me.btnNew.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnNew.BackgroundImage = CType(resources.GetObject("btnNew.BackgroundImage"), System.Drawing.Image)
        Me.btnNew.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnNew.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnNew.Location = New System.Drawing.Point(6, 3)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(39, 36)
        Me.btnNew.TabIndex = 1
        Me.btnNew.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnNew.UseVisualStyleBackColor = False
        '
        'lblEdit
        '
        Me.lblEdit.AutoSize = True
        Me.lblEdit.BackColor = System.Drawing.Color.Khaki
        Me.lblEdit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEdit.Location = New System.Drawing.Point(59, 39)
        Me.lblEdit.Name = "lblEdit"
        Me.lblEdit.Size = New System.Drawing.Size(27, 14)
        Me.lblEdit.TabIndex = 57
        Me.lblEdit.Text = "Edit"
        '
        'btnSave
        '
        Me.btnSave.BackgroundImage = CType(resources.GetObject("btnSave.BackgroundImage"), System.Drawing.Image)
        Me.btnSave.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSave.Location = New System.Drawing.Point(102, 3)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(39, 36)
        Me.btnSave.TabIndex = 3
        Me.btnSave.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'lblSave
        '
        Me.lblSave.AutoSize = True
        Me.lblSave.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSave.Location = New System.Drawing.Point(103, 39)
        Me.lblSave.Name = "lblSave"
        Me.lblSave.Size = New System.Drawing.Size(33, 14)
        Me.lblSave.TabIndex = 55
        Me.lblSave.Text = "Save"
        '
        'btnCancel
        '
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCancel.Location = New System.Drawing.Point(149, 3)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(39, 36)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'lblCancel
        '
        Me.lblCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCancel.Location = New System.Drawing.Point(146, 39)
        Me.lblCancel.Name = "lblCancel"
        Me.lblCancel.Size = New System.Drawing.Size(49, 20)
        Me.lblCancel.TabIndex = 61
        Me.lblCancel.Text = "Cancel"
        '
        'pnlEntry
        '
        Me.pnlEntry.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlEntry.Controls.Add(Me.txtFPNo1)
        Me.pnlEntry.Controls.Add(Me.CbPostPeriod)
        Me.pnlEntry.Controls.Add(Me.Label25)
        Me.pnlEntry.Controls.Add(Me.gbDetail)
        Me.pnlEntry.Controls.Add(Me.txtTransExRate)
        Me.pnlEntry.Controls.Add(Me.txtTaxExRate)
        Me.pnlEntry.Controls.Add(Me.dtDueDate)
        Me.pnlEntry.Controls.Add(Me.mtDueDate)
        Me.pnlEntry.Controls.Add(Me.CbCurrency)
        Me.pnlEntry.Controls.Add(Me.txtContact)
        Me.pnlEntry.Controls.Add(Me.txtAddress4)
        Me.pnlEntry.Controls.Add(Me.txtAddress3)
        Me.pnlEntry.Controls.Add(Me.txtAddress2)
        Me.pnlEntry.Controls.Add(Me.txtAddress1)
        Me.pnlEntry.Controls.Add(Me.cmbCustomerName)
        Me.pnlEntry.Controls.Add(Me.CbCustomer)
        Me.pnlEntry.Controls.Add(Me.dtInvDate)
        Me.pnlEntry.Controls.Add(Me.mtInvDate)
        Me.pnlEntry.Controls.Add(Me.txtFPNo2)
        Me.pnlEntry.Controls.Add(Me.txtInvoiceNo)
        Me.pnlEntry.Controls.Add(Me.Label11)
        Me.pnlEntry.Controls.Add(Me.Label10)
        Me.pnlEntry.Controls.Add(Me.Label9)
        Me.pnlEntry.Controls.Add(Me.Label8)
        Me.pnlEntry.Controls.Add(Me.Label7)
        Me.pnlEntry.Controls.Add(Me.Label5)
        Me.pnlEntry.Controls.Add(Me.Label4)
        Me.pnlEntry.Controls.Add(Me.Label3)
        Me.pnlEntry.Controls.Add(Me.Label2)
        Me.pnlEntry.Controls.Add(Me.Label1)
        Me.pnlEntry.Location = New System.Drawing.Point(3, 134)
        Me.pnlEntry.Name = "pnlEntry"
        Me.pnlEntry.Size = New System.Drawing.Size(1214, 555)
        Me.pnlEntry.TabIndex = 295
        '
        'txtFPNo1
        '
        Me.txtFPNo1.Location = New System.Drawing.Point(118, 58)
        Me.txtFPNo1.MaxLength = 4
        Me.txtFPNo1.Name = "txtFPNo1"
        Me.txtFPNo1.Size = New System.Drawing.Size(35, 21)
        Me.txtFPNo1.TabIndex = 10
        '
        'CbPostPeriod
        '
        Me.CbPostPeriod.FormattingEnabled = True
        Me.CbPostPeriod.Location = New System.Drawing.Point(118, 8)
        Me.CbPostPeriod.MaxLength = 6
        Me.CbPostPeriod.Name = "CbPostPeriod"
        Me.CbPostPeriod.Size = New System.Drawing.Size(112, 23)
        Me.CbPostPeriod.TabIndex = 8
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(16, 12)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(88, 15)
        Me.Label25.TabIndex = 27
        Me.Label25.Text = "Posting Period"
        '
        'gbDetail
        '
        Me.gbDetail.Controls.Add(Me.lblVATFlag)
        Me.gbDetail.Controls.Add(Me.txtCountry)
        Me.gbDetail.Controls.Add(Me.txtProvince)
        Me.gbDetail.Controls.Add(Me.txtFax)
        Me.gbDetail.Controls.Add(Me.txtPhone)
        Me.gbDetail.Controls.Add(Me.txtKodePos)
        Me.gbDetail.Controls.Add(Me.txtCity)
        Me.gbDetail.Controls.Add(Me.txtGrandTotal)
        Me.gbDetail.Controls.Add(Me.txtVAT)
        Me.gbDetail.Controls.Add(Me.Label24)
        Me.gbDetail.Controls.Add(Me.Label23)
        Me.gbDetail.Controls.Add(Me.txtDiscount)
        Me.gbDetail.Controls.Add(Me.txtDP)
        Me.gbDetail.Controls.Add(Me.Label6)
        Me.gbDetail.Controls.Add(Me.Label21)
        Me.gbDetail.Controls.Add(Me.Label20)
        Me.gbDetail.Controls.Add(Me.Label16)
        Me.gbDetail.Controls.Add(Me.Label15)
        Me.gbDetail.Controls.Add(Me.Label14)
        Me.gbDetail.Controls.Add(Me.txtTotalAmount)
        Me.gbDetail.Controls.Add(Me.txtTotalWeight)
        Me.gbDetail.Controls.Add(Me.txtTotalQty)
        Me.gbDetail.Controls.Add(Me.txtTotalCase)
        Me.gbDetail.Controls.Add(Me.Label13)
        Me.gbDetail.Controls.Add(Me.btnAdd)
        Me.gbDetail.Controls.Add(Me.GridDetail)
        Me.gbDetail.Controls.Add(Me.lblRemove)
        Me.gbDetail.Controls.Add(Me.btnRemove)
        Me.gbDetail.Controls.Add(Me.lblAdd)
        Me.gbDetail.Location = New System.Drawing.Point(3, 136)
        Me.gbDetail.Name = "gbDetail"
        Me.gbDetail.Size = New System.Drawing.Size(1203, 414)
        Me.gbDetail.TabIndex = 26
        Me.gbDetail.TabStop = False
        '
        'lblVATFlag
        '
        Me.lblVATFlag.AutoSize = True
        Me.lblVATFlag.Location = New System.Drawing.Point(265, 372)
        Me.lblVATFlag.Name = "lblVATFlag"
        Me.lblVATFlag.Size = New System.Drawing.Size(28, 15)
        Me.lblVATFlag.TabIndex = 521
        Me.lblVATFlag.Text = "010"
        Me.lblVATFlag.Visible = False
        '
        'txtCountry
        '
        Me.txtCountry.Location = New System.Drawing.Point(16, 366)
        Me.txtCountry.Name = "txtCountry"
        Me.txtCountry.ReadOnly = True
        Me.txtCountry.Size = New System.Drawing.Size(114, 21)
        Me.txtCountry.TabIndex = 520
        Me.txtCountry.TabStop = False
        Me.txtCountry.Visible = False
        '
        'txtProvince
        '
        Me.txtProvince.Location = New System.Drawing.Point(16, 339)
        Me.txtProvince.Name = "txtProvince"
        Me.txtProvince.ReadOnly = True
        Me.txtProvince.Size = New System.Drawing.Size(114, 21)
        Me.txtProvince.TabIndex = 520
        Me.txtProvince.TabStop = False
        Me.txtProvince.Visible = False
        '
        'txtFax
        '
        Me.txtFax.Location = New System.Drawing.Point(136, 366)
        Me.txtFax.Name = "txtFax"
        Me.txtFax.ReadOnly = True
        Me.txtFax.Size = New System.Drawing.Size(114, 21)
        Me.txtFax.TabIndex = 520
        Me.txtFax.TabStop = False
        Me.txtFax.Visible = False
        '
        'txtPhone
        '
        Me.txtPhone.Location = New System.Drawing.Point(136, 339)
        Me.txtPhone.Name = "txtPhone"
        Me.txtPhone.ReadOnly = True
        Me.txtPhone.Size = New System.Drawing.Size(114, 21)
        Me.txtPhone.TabIndex = 520
        Me.txtPhone.TabStop = False
        Me.txtPhone.Visible = False
        '
        'txtKodePos
        '
        Me.txtKodePos.Location = New System.Drawing.Point(136, 310)
        Me.txtKodePos.Name = "txtKodePos"
        Me.txtKodePos.ReadOnly = True
        Me.txtKodePos.Size = New System.Drawing.Size(114, 21)
        Me.txtKodePos.TabIndex = 520
        Me.txtKodePos.TabStop = False
        Me.txtKodePos.Visible = False
        '
        'txtCity
        '
        Me.txtCity.Location = New System.Drawing.Point(16, 310)
        Me.txtCity.Name = "txtCity"
        Me.txtCity.ReadOnly = True
        Me.txtCity.Size = New System.Drawing.Size(114, 21)
        Me.txtCity.TabIndex = 520
        Me.txtCity.TabStop = False
        Me.txtCity.Visible = False
        '
        'txtGrandTotal
        '
        Me.txtGrandTotal.Location = New System.Drawing.Point(1114, 387)
        Me.txtGrandTotal.Name = "txtGrandTotal"
        Me.txtGrandTotal.ReadOnly = True
        Me.txtGrandTotal.Size = New System.Drawing.Size(85, 21)
        Me.txtGrandTotal.TabIndex = 519
        Me.txtGrandTotal.TabStop = False
        Me.txtGrandTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtVAT
        '
        Me.txtVAT.Location = New System.Drawing.Point(1114, 362)
        Me.txtVAT.Name = "txtVAT"
        Me.txtVAT.ReadOnly = True
        Me.txtVAT.Size = New System.Drawing.Size(85, 21)
        Me.txtVAT.TabIndex = 518
        Me.txtVAT.TabStop = False
        Me.txtVAT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(1041, 390)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(70, 15)
        Me.Label24.TabIndex = 517
        Me.Label24.Text = "Grand Total"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(1056, 365)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(54, 15)
        Me.Label23.TabIndex = 516
        Me.Label23.Text = "VAT 10%"
        '
        'txtDiscount
        '
        Me.txtDiscount.Location = New System.Drawing.Point(1113, 309)
        Me.txtDiscount.MaxLength = 17
        Me.txtDiscount.Name = "txtDiscount"
        Me.txtDiscount.Size = New System.Drawing.Size(85, 21)
        Me.txtDiscount.TabIndex = 23
        Me.txtDiscount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDP
        '
        Me.txtDP.Location = New System.Drawing.Point(1114, 336)
        Me.txtDP.MaxLength = 17
        Me.txtDP.Name = "txtDP"
        Me.txtDP.Size = New System.Drawing.Size(85, 21)
        Me.txtDP.TabIndex = 24
        Me.txtDP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(1054, 312)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(56, 15)
        Me.Label6.TabIndex = 514
        Me.Label6.Text = "Discount"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(1021, 339)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(90, 15)
        Me.Label21.TabIndex = 514
        Me.Label21.Text = "Down Payment"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(943, 292)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(49, 15)
        Me.Label20.TabIndex = 513
        Me.Label20.Text = "Amount"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(871, 292)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(45, 15)
        Me.Label16.TabIndex = 512
        Me.Label16.Text = "Weight"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(813, 292)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(24, 15)
        Me.Label15.TabIndex = 511
        Me.Label15.Text = "Qty"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(739, 292)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(37, 15)
        Me.Label14.TabIndex = 510
        Me.Label14.Text = "Case"
        '
        'txtTotalAmount
        '
        Me.txtTotalAmount.Location = New System.Drawing.Point(929, 310)
        Me.txtTotalAmount.Name = "txtTotalAmount"
        Me.txtTotalAmount.ReadOnly = True
        Me.txtTotalAmount.Size = New System.Drawing.Size(85, 21)
        Me.txtTotalAmount.TabIndex = 509
        Me.txtTotalAmount.TabStop = False
        Me.txtTotalAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTotalWeight
        '
        Me.txtTotalWeight.Location = New System.Drawing.Point(861, 310)
        Me.txtTotalWeight.Name = "txtTotalWeight"
        Me.txtTotalWeight.ReadOnly = True
        Me.txtTotalWeight.Size = New System.Drawing.Size(67, 21)
        Me.txtTotalWeight.TabIndex = 508
        Me.txtTotalWeight.TabStop = False
        Me.txtTotalWeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTotalQty
        '
        Me.txtTotalQty.Location = New System.Drawing.Point(793, 310)
        Me.txtTotalQty.Name = "txtTotalQty"
        Me.txtTotalQty.ReadOnly = True
        Me.txtTotalQty.Size = New System.Drawing.Size(67, 21)
        Me.txtTotalQty.TabIndex = 507
        Me.txtTotalQty.TabStop = False
        Me.txtTotalQty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTotalCase
        '
        Me.txtTotalCase.Location = New System.Drawing.Point(725, 310)
        Me.txtTotalCase.Name = "txtTotalCase"
        Me.txtTotalCase.ReadOnly = True
        Me.txtTotalCase.Size = New System.Drawing.Size(67, 21)
        Me.txtTotalCase.TabIndex = 506
        Me.txtTotalCase.TabStop = False
        Me.txtTotalCase.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(688, 313)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(33, 15)
        Me.Label13.TabIndex = 505
        Me.Label13.Text = "Total"
        '
        'btnAdd
        '
        Me.btnAdd.BackgroundImage = CType(resources.GetObject("btnAdd.BackgroundImage"), System.Drawing.Image)
        Me.btnAdd.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAdd.Location = New System.Drawing.Point(1103, 11)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(39, 36)
        Me.btnAdd.TabIndex = 21
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'GridDetail
        '
        Me.GridDetail.AllowUserToAddRows = False
        Me.GridDetail.AllowUserToDeleteRows = False
        Me.GridDetail.AllowUserToOrderColumns = True
        Me.GridDetail.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GridDetail.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colseqno, Me.colHandlingClass, Me.colDlvChargeNo, Me.colDONo, Me.colDlvOrderDate, Me.colCommercialFlag, Me.colCustPONo, Me.colSONo, Me.colCustomer, Me.colCustomerSection, Me.colDCSeqNo, Me.colSODate, Me.colLocation, Me.colPlant, Me.colCommodity, Me.colSpecCd, Me.colSpec, Me.colCustomSpec, Me.colCustSpecCd, Me.colCoating, Me.colOiling, Me.colThick, Me.colWidth, Me.colLength1, Me.colLength2, Me.colProductNo, Me.colPartNo, Me.colPartName, Me.colModel, Me.colUOM, Me.colCase, Me.colQty, Me.colWeight, Me.colUnitPrice, Me.colAmount, Me.colStatus, Me.colTaxCode, Me.colFacilityCode})
        Me.GridDetail.Location = New System.Drawing.Point(3, 65)
        Me.GridDetail.Name = "GridDetail"
        Me.GridDetail.ReadOnly = True
        Me.GridDetail.RowHeadersWidth = 50
        Me.GridDetail.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.GridDetail.Size = New System.Drawing.Size(1200, 223)
        Me.GridDetail.TabIndex = 25
        Me.GridDetail.TabStop = False
        '
        'colseqno
        '
        Me.colseqno.HeaderText = "InvSeqNo"
        Me.colseqno.Name = "colseqno"
        Me.colseqno.ReadOnly = True
        Me.colseqno.Visible = False
        Me.colseqno.Width = 50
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
        'colCustomSpec
        '
        Me.colCustomSpec.HeaderText = "Customer Spec"
        Me.colCustomSpec.Name = "colCustomSpec"
        Me.colCustomSpec.ReadOnly = True
        '
        'colCustSpecCd
        '
        Me.colCustSpecCd.HeaderText = "CustSpecCd"
        Me.colCustSpecCd.Name = "colCustSpecCd"
        Me.colCustSpecCd.ReadOnly = True
        Me.colCustSpecCd.Visible = False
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
        '
        'colThick
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colThick.DefaultCellStyle = DataGridViewCellStyle1
        Me.colThick.HeaderText = "Thick"
        Me.colThick.Name = "colThick"
        Me.colThick.ReadOnly = True
        '
        'colWidth
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colWidth.DefaultCellStyle = DataGridViewCellStyle2
        Me.colWidth.HeaderText = "Width"
        Me.colWidth.Name = "colWidth"
        Me.colWidth.ReadOnly = True
        '
        'colLength1
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colLength1.DefaultCellStyle = DataGridViewCellStyle3
        Me.colLength1.HeaderText = "Length 1"
        Me.colLength1.Name = "colLength1"
        Me.colLength1.ReadOnly = True
        '
        'colLength2
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colLength2.DefaultCellStyle = DataGridViewCellStyle4
        Me.colLength2.HeaderText = "Length 2"
        Me.colLength2.Name = "colLength2"
        Me.colLength2.ReadOnly = True
        '
        'colProductNo
        '
        Me.colProductNo.HeaderText = "ProductNo"
        Me.colProductNo.Name = "colProductNo"
        Me.colProductNo.ReadOnly = True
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
        '
        'colQty
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colQty.DefaultCellStyle = DataGridViewCellStyle6
        Me.colQty.HeaderText = "Qty"
        Me.colQty.Name = "colQty"
        Me.colQty.ReadOnly = True
        '
        'colWeight
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colWeight.DefaultCellStyle = DataGridViewCellStyle7
        Me.colWeight.HeaderText = "Weight"
        Me.colWeight.Name = "colWeight"
        Me.colWeight.ReadOnly = True
        '
        'colUnitPrice
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colUnitPrice.DefaultCellStyle = DataGridViewCellStyle8
        Me.colUnitPrice.HeaderText = "Unit Price"
        Me.colUnitPrice.Name = "colUnitPrice"
        Me.colUnitPrice.ReadOnly = True
        '
        'colAmount
        '
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colAmount.DefaultCellStyle = DataGridViewCellStyle9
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
        'lblRemove
        '
        Me.lblRemove.AutoSize = True
        Me.lblRemove.BackColor = System.Drawing.SystemColors.Control
        Me.lblRemove.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRemove.Location = New System.Drawing.Point(1144, 47)
        Me.lblRemove.Name = "lblRemove"
        Me.lblRemove.Size = New System.Drawing.Size(52, 14)
        Me.lblRemove.TabIndex = 504
        Me.lblRemove.Text = "Remove"
        '
        'btnRemove
        '
        Me.btnRemove.BackgroundImage = CType(resources.GetObject("btnRemove.BackgroundImage"), System.Drawing.Image)
        Me.btnRemove.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnRemove.Location = New System.Drawing.Point(1152, 11)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(39, 36)
        Me.btnRemove.TabIndex = 22
        Me.btnRemove.UseVisualStyleBackColor = True
        '
        'lblAdd
        '
        Me.lblAdd.AutoSize = True
        Me.lblAdd.BackColor = System.Drawing.SystemColors.Control
        Me.lblAdd.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdd.Location = New System.Drawing.Point(1107, 47)
        Me.lblAdd.Name = "lblAdd"
        Me.lblAdd.Size = New System.Drawing.Size(29, 14)
        Me.lblAdd.TabIndex = 502
        Me.lblAdd.Text = "Add"
        '
        'txtTransExRate
        '
        Me.txtTransExRate.Location = New System.Drawing.Point(943, 108)
        Me.txtTransExRate.Name = "txtTransExRate"
        Me.txtTransExRate.ReadOnly = True
        Me.txtTransExRate.Size = New System.Drawing.Size(98, 21)
        Me.txtTransExRate.TabIndex = 20
        Me.txtTransExRate.TabStop = False
        Me.txtTransExRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTaxExRate
        '
        Me.txtTaxExRate.Location = New System.Drawing.Point(943, 84)
        Me.txtTaxExRate.Name = "txtTaxExRate"
        Me.txtTaxExRate.ReadOnly = True
        Me.txtTaxExRate.Size = New System.Drawing.Size(98, 21)
        Me.txtTaxExRate.TabIndex = 19
        Me.txtTaxExRate.TabStop = False
        Me.txtTaxExRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'dtDueDate
        '
        Me.dtDueDate.Location = New System.Drawing.Point(1022, 60)
        Me.dtDueDate.Name = "dtDueDate"
        Me.dtDueDate.Size = New System.Drawing.Size(19, 21)
        Me.dtDueDate.TabIndex = 18
        Me.dtDueDate.TabStop = False
        '
        'mtDueDate
        '
        Me.mtDueDate.Location = New System.Drawing.Point(943, 60)
        Me.mtDueDate.Mask = "##/##/####"
        Me.mtDueDate.Name = "mtDueDate"
        Me.mtDueDate.Size = New System.Drawing.Size(74, 21)
        Me.mtDueDate.TabIndex = 17
        '
        'CbCurrency
        '
        Me.CbCurrency.FormattingEnabled = True
        Me.CbCurrency.Location = New System.Drawing.Point(943, 34)
        Me.CbCurrency.MaxLength = 65
        Me.CbCurrency.Name = "CbCurrency"
        Me.CbCurrency.Size = New System.Drawing.Size(153, 23)
        Me.CbCurrency.TabIndex = 16
        '
        'txtContact
        '
        Me.txtContact.Location = New System.Drawing.Point(943, 10)
        Me.txtContact.Name = "txtContact"
        Me.txtContact.ReadOnly = True
        Me.txtContact.Size = New System.Drawing.Size(190, 21)
        Me.txtContact.TabIndex = 19
        Me.txtContact.TabStop = False
        '
        'txtAddress4
        '
        Me.txtAddress4.Location = New System.Drawing.Point(402, 107)
        Me.txtAddress4.Name = "txtAddress4"
        Me.txtAddress4.ReadOnly = True
        Me.txtAddress4.Size = New System.Drawing.Size(342, 21)
        Me.txtAddress4.TabIndex = 18
        Me.txtAddress4.TabStop = False
        '
        'txtAddress3
        '
        Me.txtAddress3.Location = New System.Drawing.Point(402, 83)
        Me.txtAddress3.Name = "txtAddress3"
        Me.txtAddress3.ReadOnly = True
        Me.txtAddress3.Size = New System.Drawing.Size(342, 21)
        Me.txtAddress3.TabIndex = 17
        Me.txtAddress3.TabStop = False
        '
        'txtAddress2
        '
        Me.txtAddress2.Location = New System.Drawing.Point(402, 59)
        Me.txtAddress2.Name = "txtAddress2"
        Me.txtAddress2.ReadOnly = True
        Me.txtAddress2.Size = New System.Drawing.Size(342, 21)
        Me.txtAddress2.TabIndex = 16
        Me.txtAddress2.TabStop = False
        '
        'txtAddress1
        '
        Me.txtAddress1.Location = New System.Drawing.Point(402, 35)
        Me.txtAddress1.Name = "txtAddress1"
        Me.txtAddress1.ReadOnly = True
        Me.txtAddress1.Size = New System.Drawing.Size(342, 21)
        Me.txtAddress1.TabIndex = 15
        Me.txtAddress1.TabStop = False
        '
        'cmbCustomerName
        '
        Me.cmbCustomerName.DropDownWidth = 200
        Me.cmbCustomerName.FormattingEnabled = True
        Me.cmbCustomerName.Location = New System.Drawing.Point(555, 9)
        Me.cmbCustomerName.MaxLength = 85
        Me.cmbCustomerName.Name = "cmbCustomerName"
        Me.cmbCustomerName.Size = New System.Drawing.Size(189, 23)
        Me.cmbCustomerName.TabIndex = 15
        '
        'CbCustomer
        '
        Me.CbCustomer.DropDownWidth = 300
        Me.CbCustomer.FormattingEnabled = True
        Me.CbCustomer.Location = New System.Drawing.Point(402, 9)
        Me.CbCustomer.MaxLength = 85
        Me.CbCustomer.Name = "CbCustomer"
        Me.CbCustomer.Size = New System.Drawing.Size(147, 23)
        Me.CbCustomer.TabIndex = 14
        '
        'dtInvDate
        '
        Me.dtInvDate.Location = New System.Drawing.Point(204, 82)
        Me.dtInvDate.Name = "dtInvDate"
        Me.dtInvDate.Size = New System.Drawing.Size(19, 21)
        Me.dtInvDate.TabIndex = 13
        Me.dtInvDate.TabStop = False
        '
        'mtInvDate
        '
        Me.mtInvDate.Location = New System.Drawing.Point(118, 82)
        Me.mtInvDate.Mask = "##/##/####"
        Me.mtInvDate.Name = "mtInvDate"
        Me.mtInvDate.Size = New System.Drawing.Size(85, 21)
        Me.mtInvDate.TabIndex = 12
        '
        'txtFPNo2
        '
        Me.txtFPNo2.Location = New System.Drawing.Point(159, 58)
        Me.txtFPNo2.MaxLength = 16
        Me.txtFPNo2.Name = "txtFPNo2"
        Me.txtFPNo2.Size = New System.Drawing.Size(114, 21)
        Me.txtFPNo2.TabIndex = 11
        '
        'txtInvoiceNo
        '
        Me.txtInvoiceNo.Location = New System.Drawing.Point(118, 34)
        Me.txtInvoiceNo.MaxLength = 20
        Me.txtInvoiceNo.Name = "txtInvoiceNo"
        Me.txtInvoiceNo.Size = New System.Drawing.Size(155, 21)
        Me.txtInvoiceNo.TabIndex = 9
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(812, 111)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(128, 15)
        Me.Label11.TabIndex = 9
        Me.Label11.Text = "Trans. Exchange Rate"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(812, 88)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(111, 15)
        Me.Label10.TabIndex = 8
        Me.Label10.Text = "Tax Exchange Rate"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(812, 65)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(59, 15)
        Me.Label9.TabIndex = 7
        Me.Label9.Text = "Due Date"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(812, 38)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(56, 15)
        Me.Label8.TabIndex = 6
        Me.Label8.Text = "Currency"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(812, 13)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(86, 15)
        Me.Label7.TabIndex = 5
        Me.Label7.Text = "Contact Name"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(334, 38)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(53, 15)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Address"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(334, 14)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(62, 15)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Customer"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(16, 85)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(74, 15)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Invoice Date"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(16, 61)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(97, 15)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Faktur Pajak No."
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 37)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(67, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Invoice No."
        '
        'pnlCreated
        '
        Me.pnlCreated.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlCreated.Controls.Add(Me.Label30)
        Me.pnlCreated.Controls.Add(Me.TxtCreatedUser)
        Me.pnlCreated.Controls.Add(Me.TxtCreatedDate)
        Me.pnlCreated.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlCreated.Location = New System.Drawing.Point(3, 693)
        Me.pnlCreated.Name = "pnlCreated"
        Me.pnlCreated.Size = New System.Drawing.Size(297, 29)
        Me.pnlCreated.TabIndex = 296
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(3, 6)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(45, 14)
        Me.Label30.TabIndex = 6
        Me.Label30.Text = "Created"
        '
        'TxtCreatedUser
        '
        Me.TxtCreatedUser.Enabled = False
        Me.TxtCreatedUser.Location = New System.Drawing.Point(87, 3)
        Me.TxtCreatedUser.Name = "TxtCreatedUser"
        Me.TxtCreatedUser.ReadOnly = True
        Me.TxtCreatedUser.Size = New System.Drawing.Size(65, 20)
        Me.TxtCreatedUser.TabIndex = 1
        Me.TxtCreatedUser.TabStop = False
        '
        'TxtCreatedDate
        '
        Me.TxtCreatedDate.Enabled = False
        Me.TxtCreatedDate.Location = New System.Drawing.Point(158, 3)
        Me.TxtCreatedDate.Name = "TxtCreatedDate"
        Me.TxtCreatedDate.ReadOnly = True
        Me.TxtCreatedDate.Size = New System.Drawing.Size(129, 20)
        Me.TxtCreatedDate.TabIndex = 2
        Me.TxtCreatedDate.TabStop = False
        '
        'pnlModified
        '
        Me.pnlModified.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlModified.Controls.Add(Me.TxtModDate)
        Me.pnlModified.Controls.Add(Me.Label29)
        Me.pnlModified.Controls.Add(Me.TxtModUser)
        Me.pnlModified.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlModified.Location = New System.Drawing.Point(303, 693)
        Me.pnlModified.Name = "pnlModified"
        Me.pnlModified.Size = New System.Drawing.Size(297, 29)
        Me.pnlModified.TabIndex = 297
        '
        'TxtModDate
        '
        Me.TxtModDate.Enabled = False
        Me.TxtModDate.Location = New System.Drawing.Point(159, 3)
        Me.TxtModDate.Name = "TxtModDate"
        Me.TxtModDate.ReadOnly = True
        Me.TxtModDate.Size = New System.Drawing.Size(129, 20)
        Me.TxtModDate.TabIndex = 8
        Me.TxtModDate.TabStop = False
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(3, 6)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(71, 14)
        Me.Label29.TabIndex = 5
        Me.Label29.Text = "Last Modified"
        '
        'TxtModUser
        '
        Me.TxtModUser.Enabled = False
        Me.TxtModUser.Location = New System.Drawing.Point(88, 3)
        Me.TxtModUser.Name = "TxtModUser"
        Me.TxtModUser.ReadOnly = True
        Me.TxtModUser.Size = New System.Drawing.Size(65, 20)
        Me.TxtModUser.TabIndex = 7
        Me.TxtModUser.TabStop = False
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 100
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.InitialDelay = 100
        Me.ToolTip1.ReshowDelay = 20
        '
        'frmEntry
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1222, 725)
        Me.Controls.Add(Me.pnlCreated)
        Me.Controls.Add(Me.pnlModified)
        Me.Controls.Add(Me.pnlEntry)
        Me.Controls.Add(Me.pnlHeader)
        Me.Controls.Add(Me.pnlBtn)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximumSize = New System.Drawing.Size(1238, 764)
        Me.MinimumSize = New System.Drawing.Size(1238, 764)
        Me.Name = "frmEntry"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "AC02SlsInv | Sales Invoice - Entry"
        Me.pnlHeader.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlBtn.ResumeLayout(False)
        Me.pnlBtn.PerformLayout()
        Me.pnlEntry.ResumeLayout(False)
        Me.pnlEntry.PerformLayout()
        Me.gbDetail.ResumeLayout(False)
        Me.gbDetail.PerformLayout()
        CType(Me.GridDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlCreated.ResumeLayout(False)
        Me.pnlCreated.PerformLayout()
        Me.pnlModified.ResumeLayout(False)
        Me.pnlModified.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
