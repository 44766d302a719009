<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSearch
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSearch))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.pnlBtn = New System.Windows.Forms.Panel()
        Me.lblNew = New System.Windows.Forms.Label()
        Me.lblSearch = New System.Windows.Forms.Label()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.pnlHeader = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblCurrentTime = New System.Windows.Forms.Label()
        Me.lblUsername = New System.Windows.Forms.Label()
        Me.lblProgramName = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.gbParam = New System.Windows.Forms.GroupBox()
        Me.CbPostPeriod = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.CbStatus = New System.Windows.Forms.ComboBox()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.dtInvTo = New System.Windows.Forms.DateTimePicker()
        Me.mtInvDateTo = New System.Windows.Forms.MaskedTextBox()
        Me.CbCurrency = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.CbCustomer = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.dtInvFrom = New System.Windows.Forms.DateTimePicker()
        Me.mtInvDateFrom = New System.Windows.Forms.MaskedTextBox()
        Me.txtFakturNo = New System.Windows.Forms.TextBox()
        Me.txtInvoiceNo = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dgvSearch = New System.Windows.Forms.DataGridView()
        Me.colPostingPeriod = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colInvoiceNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colFPNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colInvoiceDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCustomer = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCurrency = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAmount = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDisc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDP = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colVAT = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTotalAmount = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colStatus = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.pnlBtn.SuspendLayout()
        Me.pnlHeader.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbParam.SuspendLayout()
        CType(Me.dgvSearch, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlBtn
        '
        Me.pnlBtn.BackColor = System.Drawing.Color.Khaki
        Me.pnlBtn.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlBtn.Controls.Add(Me.lblNew)
        Me.pnlBtn.Controls.Add(Me.lblSearch)
        Me.pnlBtn.Controls.Add(Me.btnNew)
        Me.pnlBtn.Controls.Add(Me.btnSearch)
        Me.pnlBtn.Location = New System.Drawing.Point(1, 75)
        Me.pnlBtn.Name = "pnlBtn"
        Me.pnlBtn.Size = New System.Drawing.Size(880, 56)
        Me.pnlBtn.TabIndex = 72
        '
        'lblNew
        '
        Me.lblNew.AutoSize = True
        Me.lblNew.BackColor = System.Drawing.Color.Khaki
        Me.lblNew.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNew.Location = New System.Drawing.Point(70, 38)
        Me.lblNew.Name = "lblNew"
        Me.lblNew.Size = New System.Drawing.Size(31, 14)
        Me.lblNew.TabIndex = 49
        Me.lblNew.Text = "New"
        '
        'lblSearch
        '
        Me.lblSearch.AutoSize = True
        Me.lblSearch.BackColor = System.Drawing.Color.Khaki
        Me.lblSearch.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearch.Location = New System.Drawing.Point(5, 38)
        Me.lblSearch.Name = "lblSearch"
        Me.lblSearch.Size = New System.Drawing.Size(45, 14)
        Me.lblSearch.TabIndex = 8
        Me.lblSearch.Text = "Search"
        '
        'btnNew
        '
        Me.btnNew.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnNew.BackgroundImage = CType(resources.GetObject("btnNew.BackgroundImage"), System.Drawing.Image)
        Me.btnNew.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnNew.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnNew.Location = New System.Drawing.Point(65, 3)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(39, 36)
        Me.btnNew.TabIndex = 2
        Me.btnNew.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnNew.UseVisualStyleBackColor = False
        '
        'btnSearch
        '
        Me.btnSearch.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnSearch.BackgroundImage = CType(resources.GetObject("btnSearch.BackgroundImage"), System.Drawing.Image)
        Me.btnSearch.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSearch.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSearch.Location = New System.Drawing.Point(9, 3)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(39, 36)
        Me.btnSearch.TabIndex = 1
        Me.btnSearch.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSearch.UseVisualStyleBackColor = False
        '
        'pnlHeader
        '
        Me.pnlHeader.BackColor = System.Drawing.Color.PaleGreen
        Me.pnlHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlHeader.Controls.Add(Me.Panel2)
        Me.pnlHeader.Controls.Add(Me.lblProgramName)
        Me.pnlHeader.Controls.Add(Me.PictureBox1)
        Me.pnlHeader.Location = New System.Drawing.Point(0, 6)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(881, 62)
        Me.pnlHeader.TabIndex = 71
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.lblCurrentTime)
        Me.Panel2.Controls.Add(Me.lblUsername)
        Me.Panel2.Location = New System.Drawing.Point(703, -1)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(177, 62)
        Me.Panel2.TabIndex = 430
        '
        'lblCurrentTime
        '
        Me.lblCurrentTime.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurrentTime.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblCurrentTime.ImageAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblCurrentTime.Location = New System.Drawing.Point(1, 29)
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
        Me.lblUsername.Location = New System.Drawing.Point(6, 9)
        Me.lblUsername.Name = "lblUsername"
        Me.lblUsername.Size = New System.Drawing.Size(167, 15)
        Me.lblUsername.TabIndex = 28
        Me.lblUsername.Text = "UserID-FullName"
        Me.lblUsername.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblProgramName
        '
        Me.lblProgramName.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProgramName.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblProgramName.Location = New System.Drawing.Point(143, 1)
        Me.lblProgramName.Name = "lblProgramName"
        Me.lblProgramName.Size = New System.Drawing.Size(554, 58)
        Me.lblProgramName.TabIndex = 13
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
        Me.PictureBox1.TabIndex = 10
        Me.PictureBox1.TabStop = False
        '
        'gbParam
        '
        Me.gbParam.Controls.Add(Me.CbPostPeriod)
        Me.gbParam.Controls.Add(Me.Label10)
        Me.gbParam.Controls.Add(Me.CbStatus)
        Me.gbParam.Controls.Add(Me.lblStatus)
        Me.gbParam.Controls.Add(Me.Label7)
        Me.gbParam.Controls.Add(Me.dtInvTo)
        Me.gbParam.Controls.Add(Me.mtInvDateTo)
        Me.gbParam.Controls.Add(Me.CbCurrency)
        Me.gbParam.Controls.Add(Me.Label8)
        Me.gbParam.Controls.Add(Me.CbCustomer)
        Me.gbParam.Controls.Add(Me.Label4)
        Me.gbParam.Controls.Add(Me.dtInvFrom)
        Me.gbParam.Controls.Add(Me.mtInvDateFrom)
        Me.gbParam.Controls.Add(Me.txtFakturNo)
        Me.gbParam.Controls.Add(Me.txtInvoiceNo)
        Me.gbParam.Controls.Add(Me.Label3)
        Me.gbParam.Controls.Add(Me.Label2)
        Me.gbParam.Controls.Add(Me.Label1)
        Me.gbParam.Location = New System.Drawing.Point(10, 134)
        Me.gbParam.Name = "gbParam"
        Me.gbParam.Size = New System.Drawing.Size(860, 124)
        Me.gbParam.TabIndex = 73
        Me.gbParam.TabStop = False
        Me.gbParam.Text = "Parameter"
        '
        'CbPostPeriod
        '
        Me.CbPostPeriod.FormattingEnabled = True
        Me.CbPostPeriod.Location = New System.Drawing.Point(128, 15)
        Me.CbPostPeriod.MaxLength = 6
        Me.CbPostPeriod.Name = "CbPostPeriod"
        Me.CbPostPeriod.Size = New System.Drawing.Size(128, 23)
        Me.CbPostPeriod.TabIndex = 3
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(30, 20)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(88, 15)
        Me.Label10.TabIndex = 33
        Me.Label10.Text = "Posting Period"
        '
        'CbStatus
        '
        Me.CbStatus.FormattingEnabled = True
        Me.CbStatus.Location = New System.Drawing.Point(506, 68)
        Me.CbStatus.Name = "CbStatus"
        Me.CbStatus.Size = New System.Drawing.Size(87, 23)
        Me.CbStatus.TabIndex = 10
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Location = New System.Drawing.Point(438, 72)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(42, 15)
        Me.lblStatus.TabIndex = 31
        Me.lblStatus.Text = "Status"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(236, 94)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(11, 15)
        Me.Label7.TabIndex = 27
        Me.Label7.Text = "-"
        '
        'dtInvTo
        '
        Me.dtInvTo.Location = New System.Drawing.Point(336, 91)
        Me.dtInvTo.Name = "dtInvTo"
        Me.dtInvTo.Size = New System.Drawing.Size(19, 21)
        Me.dtInvTo.TabIndex = 26
        Me.dtInvTo.TabStop = False
        '
        'mtInvDateTo
        '
        Me.mtInvDateTo.Location = New System.Drawing.Point(250, 91)
        Me.mtInvDateTo.Mask = "##/##/####"
        Me.mtInvDateTo.Name = "mtInvDateTo"
        Me.mtInvDateTo.Size = New System.Drawing.Size(85, 21)
        Me.mtInvDateTo.TabIndex = 7
        '
        'CbCurrency
        '
        Me.CbCurrency.DropDownWidth = 150
        Me.CbCurrency.FormattingEnabled = True
        Me.CbCurrency.Location = New System.Drawing.Point(506, 41)
        Me.CbCurrency.Name = "CbCurrency"
        Me.CbCurrency.Size = New System.Drawing.Size(117, 23)
        Me.CbCurrency.TabIndex = 9
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(438, 45)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(56, 15)
        Me.Label8.TabIndex = 23
        Me.Label8.Text = "Currency"
        '
        'CbCustomer
        '
        Me.CbCustomer.DropDownWidth = 350
        Me.CbCustomer.FormattingEnabled = True
        Me.CbCustomer.Location = New System.Drawing.Point(506, 15)
        Me.CbCustomer.Name = "CbCustomer"
        Me.CbCustomer.Size = New System.Drawing.Size(215, 23)
        Me.CbCustomer.TabIndex = 8
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(438, 20)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(62, 15)
        Me.Label4.TabIndex = 21
        Me.Label4.Text = "Customer"
        '
        'dtInvFrom
        '
        Me.dtInvFrom.CustomFormat = "dd/MM/yyyy"
        Me.dtInvFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtInvFrom.Location = New System.Drawing.Point(214, 91)
        Me.dtInvFrom.Name = "dtInvFrom"
        Me.dtInvFrom.Size = New System.Drawing.Size(19, 21)
        Me.dtInvFrom.TabIndex = 20
        Me.dtInvFrom.TabStop = False
        '
        'mtInvDateFrom
        '
        Me.mtInvDateFrom.Location = New System.Drawing.Point(128, 91)
        Me.mtInvDateFrom.Mask = "##/##/####"
        Me.mtInvDateFrom.Name = "mtInvDateFrom"
        Me.mtInvDateFrom.Size = New System.Drawing.Size(85, 21)
        Me.mtInvDateFrom.TabIndex = 6
        '
        'txtFakturNo
        '
        Me.txtFakturNo.Location = New System.Drawing.Point(128, 67)
        Me.txtFakturNo.MaxLength = 20
        Me.txtFakturNo.Name = "txtFakturNo"
        Me.txtFakturNo.Size = New System.Drawing.Size(155, 21)
        Me.txtFakturNo.TabIndex = 5
        '
        'txtInvoiceNo
        '
        Me.txtInvoiceNo.Location = New System.Drawing.Point(128, 43)
        Me.txtInvoiceNo.MaxLength = 20
        Me.txtInvoiceNo.Name = "txtInvoiceNo"
        Me.txtInvoiceNo.Size = New System.Drawing.Size(155, 21)
        Me.txtInvoiceNo.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(28, 94)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(74, 15)
        Me.Label3.TabIndex = 16
        Me.Label3.Text = "Invoice Date"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(28, 70)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(97, 15)
        Me.Label2.TabIndex = 15
        Me.Label2.Text = "Faktur Pajak No."
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(28, 45)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(67, 15)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "Invoice No."
        '
        'dgvSearch
        '
        Me.dgvSearch.AllowUserToAddRows = False
        Me.dgvSearch.AllowUserToDeleteRows = False
        Me.dgvSearch.AllowUserToOrderColumns = True
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Wheat
        Me.dgvSearch.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvSearch.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvSearch.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colPostingPeriod, Me.colInvoiceNo, Me.colFPNo, Me.colInvoiceDate, Me.colCustomer, Me.colCurrency, Me.colAmount, Me.colDisc, Me.colDP, Me.colVAT, Me.colTotalAmount, Me.colStatus})
        Me.dgvSearch.Location = New System.Drawing.Point(0, 264)
        Me.dgvSearch.Name = "dgvSearch"
        Me.dgvSearch.ReadOnly = True
        Me.dgvSearch.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvSearch.Size = New System.Drawing.Size(881, 377)
        Me.dgvSearch.TabIndex = 74
        Me.dgvSearch.TabStop = False
        '
        'colPostingPeriod
        '
        Me.colPostingPeriod.HeaderText = "Posting Period"
        Me.colPostingPeriod.Name = "colPostingPeriod"
        Me.colPostingPeriod.ReadOnly = True
        '
        'colInvoiceNo
        '
        Me.colInvoiceNo.HeaderText = "Invoice No"
        Me.colInvoiceNo.Name = "colInvoiceNo"
        Me.colInvoiceNo.ReadOnly = True
        '
        'colFPNo
        '
        Me.colFPNo.HeaderText = "Faktur Pajak No"
        Me.colFPNo.Name = "colFPNo"
        Me.colFPNo.ReadOnly = True
        '
        'colInvoiceDate
        '
        Me.colInvoiceDate.HeaderText = "Invoice Date"
        Me.colInvoiceDate.Name = "colInvoiceDate"
        Me.colInvoiceDate.ReadOnly = True
        '
        'colCustomer
        '
        Me.colCustomer.HeaderText = "Customer"
        Me.colCustomer.Name = "colCustomer"
        Me.colCustomer.ReadOnly = True
        '
        'colCurrency
        '
        Me.colCurrency.HeaderText = "Currency"
        Me.colCurrency.Name = "colCurrency"
        Me.colCurrency.ReadOnly = True
        '
        'colAmount
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colAmount.DefaultCellStyle = DataGridViewCellStyle2
        Me.colAmount.HeaderText = "Amount"
        Me.colAmount.Name = "colAmount"
        Me.colAmount.ReadOnly = True
        '
        'colDisc
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colDisc.DefaultCellStyle = DataGridViewCellStyle3
        Me.colDisc.HeaderText = "Discount"
        Me.colDisc.Name = "colDisc"
        Me.colDisc.ReadOnly = True
        '
        'colDP
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colDP.DefaultCellStyle = DataGridViewCellStyle4
        Me.colDP.HeaderText = "Down Payment"
        Me.colDP.Name = "colDP"
        Me.colDP.ReadOnly = True
        '
        'colVAT
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colVAT.DefaultCellStyle = DataGridViewCellStyle5
        Me.colVAT.HeaderText = "VAT"
        Me.colVAT.Name = "colVAT"
        Me.colVAT.ReadOnly = True
        '
        'colTotalAmount
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colTotalAmount.DefaultCellStyle = DataGridViewCellStyle6
        Me.colTotalAmount.HeaderText = "Total Amount"
        Me.colTotalAmount.Name = "colTotalAmount"
        Me.colTotalAmount.ReadOnly = True
        '
        'colStatus
        '
        Me.colStatus.HeaderText = "Status"
        Me.colStatus.Name = "colStatus"
        Me.colStatus.ReadOnly = True
        Me.colStatus.Visible = False
        '
        'frmSearch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(882, 641)
        Me.Controls.Add(Me.dgvSearch)
        Me.Controls.Add(Me.gbParam)
        Me.Controls.Add(Me.pnlBtn)
        Me.Controls.Add(Me.pnlHeader)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximumSize = New System.Drawing.Size(898, 680)
        Me.MinimumSize = New System.Drawing.Size(898, 680)
        Me.Name = "frmSearch"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "AC02SlsInv  | Sales Invoice - Search"
        Me.pnlBtn.ResumeLayout(False)
        Me.pnlBtn.PerformLayout()
        Me.pnlHeader.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbParam.ResumeLayout(False)
        Me.gbParam.PerformLayout()
        CType(Me.dgvSearch, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlBtn As System.Windows.Forms.Panel
    Friend WithEvents lblNew As System.Windows.Forms.Label
    Friend WithEvents lblSearch As System.Windows.Forms.Label
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents pnlHeader As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblProgramName As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents gbParam As System.Windows.Forms.GroupBox
    Friend WithEvents dtInvFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents mtInvDateFrom As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtFakturNo As System.Windows.Forms.TextBox
    Friend WithEvents txtInvoiceNo As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CbCustomer As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents dtInvTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents mtInvDateTo As System.Windows.Forms.MaskedTextBox
    Friend WithEvents CbCurrency As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents dgvSearch As System.Windows.Forms.DataGridView
    Friend WithEvents CbStatus As System.Windows.Forms.ComboBox
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents CbPostPeriod As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents lblCurrentTime As System.Windows.Forms.Label
    Friend WithEvents lblUsername As System.Windows.Forms.Label
    Friend WithEvents colPostingPeriod As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colInvoiceNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colFPNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colInvoiceDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCustomer As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCurrency As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colAmount As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDisc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDP As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colVAT As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colTotalAmount As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colStatus As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
