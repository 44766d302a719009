<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrintParam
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrintParam))
        Me.timer = New System.Windows.Forms.Timer(Me.components)
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblUsername = New System.Windows.Forms.Label()
        Me.txtNoPeraturan = New System.Windows.Forms.TextBox()
        Me.lblPeraturan = New System.Windows.Forms.Label()
        Me.lblDateToday = New System.Windows.Forms.Label()
        Me.lblProgramName = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.lblHandlingClass = New System.Windows.Forms.Label()
        Me.pnlUpload = New System.Windows.Forms.Panel()
        Me.btnPreview = New System.Windows.Forms.Button()
        Me.dtRuleDate = New System.Windows.Forms.DateTimePicker()
        Me.mtRuleDate = New System.Windows.Forms.MaskedTextBox()
        Me.lblUpload = New System.Windows.Forms.Label()
        Me.txtRate = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblCurrencyName = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.pnlHeader = New System.Windows.Forms.Panel()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel6.SuspendLayout()
        Me.pnlUpload.SuspendLayout()
        Me.pnlHeader.SuspendLayout()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = CType(resources.GetObject("PictureBox1.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(0, 1)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(140, 58)
        Me.PictureBox1.TabIndex = 10
        Me.PictureBox1.TabStop = False
        '
        'lblUsername
        '
        Me.lblUsername.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUsername.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblUsername.Location = New System.Drawing.Point(1, 3)
        Me.lblUsername.Name = "lblUsername"
        Me.lblUsername.Size = New System.Drawing.Size(160, 21)
        Me.lblUsername.TabIndex = 7
        Me.lblUsername.Text = "userID-FullName"
        Me.lblUsername.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtNoPeraturan
        '
        Me.txtNoPeraturan.Location = New System.Drawing.Point(121, 66)
        Me.txtNoPeraturan.Name = "txtNoPeraturan"
        Me.txtNoPeraturan.Size = New System.Drawing.Size(113, 20)
        Me.txtNoPeraturan.TabIndex = 2
        Me.txtNoPeraturan.Text = "36/MK.10/2019"
        '
        'lblPeraturan
        '
        Me.lblPeraturan.AutoSize = True
        Me.lblPeraturan.Location = New System.Drawing.Point(9, 69)
        Me.lblPeraturan.Name = "lblPeraturan"
        Me.lblPeraturan.Size = New System.Drawing.Size(113, 13)
        Me.lblPeraturan.TabIndex = 5
        Me.lblPeraturan.Text = "Berdasarkan KMK No."
        '
        'lblDateToday
        '
        Me.lblDateToday.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDateToday.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblDateToday.Location = New System.Drawing.Point(1, 24)
        Me.lblDateToday.Name = "lblDateToday"
        Me.lblDateToday.Size = New System.Drawing.Size(159, 18)
        Me.lblDateToday.TabIndex = 8
        Me.lblDateToday.Text = "dd/MM/yyyy hh:mm:ss"
        Me.lblDateToday.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblProgramName
        '
        Me.lblProgramName.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProgramName.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblProgramName.Location = New System.Drawing.Point(143, 2)
        Me.lblProgramName.Name = "lblProgramName"
        Me.lblProgramName.Size = New System.Drawing.Size(167, 56)
        Me.lblProgramName.TabIndex = 13
        Me.lblProgramName.Text = "Sales Invoice"
        Me.lblProgramName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.PaleGreen
        Me.Panel6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel6.Controls.Add(Me.lblDateToday)
        Me.Panel6.Controls.Add(Me.lblUsername)
        Me.Panel6.Location = New System.Drawing.Point(313, -2)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(167, 63)
        Me.Panel6.TabIndex = 377
        Me.Panel6.TabStop = True
        '
        'lblHandlingClass
        '
        Me.lblHandlingClass.AutoSize = True
        Me.lblHandlingClass.Location = New System.Drawing.Point(9, 9)
        Me.lblHandlingClass.Name = "lblHandlingClass"
        Me.lblHandlingClass.Size = New System.Drawing.Size(58, 13)
        Me.lblHandlingClass.TabIndex = 0
        Me.lblHandlingClass.Text = "Kurs Pajak"
        '
        'pnlUpload
        '
        Me.pnlUpload.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlUpload.Controls.Add(Me.btnPreview)
        Me.pnlUpload.Controls.Add(Me.dtRuleDate)
        Me.pnlUpload.Controls.Add(Me.mtRuleDate)
        Me.pnlUpload.Controls.Add(Me.lblUpload)
        Me.pnlUpload.Controls.Add(Me.txtRate)
        Me.pnlUpload.Controls.Add(Me.txtNoPeraturan)
        Me.pnlUpload.Controls.Add(Me.lblPeraturan)
        Me.pnlUpload.Controls.Add(Me.Label1)
        Me.pnlUpload.Controls.Add(Me.Label3)
        Me.pnlUpload.Controls.Add(Me.lblCurrencyName)
        Me.pnlUpload.Controls.Add(Me.Label2)
        Me.pnlUpload.Controls.Add(Me.lblHandlingClass)
        Me.pnlUpload.Location = New System.Drawing.Point(2, 70)
        Me.pnlUpload.Name = "pnlUpload"
        Me.pnlUpload.Size = New System.Drawing.Size(482, 139)
        Me.pnlUpload.TabIndex = 382
        '
        'btnPreview
        '
        Me.btnPreview.BackgroundImage = CType(resources.GetObject("btnPreview.BackgroundImage"), System.Drawing.Image)
        Me.btnPreview.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnPreview.Location = New System.Drawing.Point(396, 60)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(39, 36)
        Me.btnPreview.TabIndex = 4
        Me.btnPreview.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnPreview.UseVisualStyleBackColor = True
        '
        'dtRuleDate
        '
        Me.dtRuleDate.Location = New System.Drawing.Point(364, 66)
        Me.dtRuleDate.Name = "dtRuleDate"
        Me.dtRuleDate.Size = New System.Drawing.Size(19, 20)
        Me.dtRuleDate.TabIndex = 3
        Me.dtRuleDate.TabStop = False
        '
        'mtRuleDate
        '
        Me.mtRuleDate.Location = New System.Drawing.Point(292, 66)
        Me.mtRuleDate.Mask = "##/##/####"
        Me.mtRuleDate.Name = "mtRuleDate"
        Me.mtRuleDate.Size = New System.Drawing.Size(70, 20)
        Me.mtRuleDate.TabIndex = 3
        '
        'lblUpload
        '
        Me.lblUpload.AutoSize = True
        Me.lblUpload.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUpload.Location = New System.Drawing.Point(392, 99)
        Me.lblUpload.Name = "lblUpload"
        Me.lblUpload.Size = New System.Drawing.Size(52, 13)
        Me.lblUpload.TabIndex = 8
        Me.lblUpload.Text = "Preview"
        '
        'txtRate
        '
        Me.txtRate.Location = New System.Drawing.Point(39, 30)
        Me.txtRate.Name = "txtRate"
        Me.txtRate.Size = New System.Drawing.Size(66, 20)
        Me.txtRate.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 33)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(24, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Rp."
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(240, 69)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(46, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Tanggal"
        '
        'lblCurrencyName
        '
        Me.lblCurrencyName.AutoSize = True
        Me.lblCurrencyName.Location = New System.Drawing.Point(129, 33)
        Me.lblCurrencyName.Name = "lblCurrencyName"
        Me.lblCurrencyName.Size = New System.Drawing.Size(55, 13)
        Me.lblCurrencyName.TabIndex = 0
        Me.lblCurrencyName.Text = "US Dollar "
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(111, 33)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(21, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "/ 1"
        '
        'pnlHeader
        '
        Me.pnlHeader.BackColor = System.Drawing.Color.PaleGreen
        Me.pnlHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlHeader.Controls.Add(Me.lblProgramName)
        Me.pnlHeader.Controls.Add(Me.Panel6)
        Me.pnlHeader.Controls.Add(Me.PictureBox1)
        Me.pnlHeader.Location = New System.Drawing.Point(2, 2)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(482, 62)
        Me.pnlHeader.TabIndex = 381
        Me.pnlHeader.TabStop = True
        '
        'frmPrintParam
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(486, 210)
        Me.Controls.Add(Me.pnlUpload)
        Me.Controls.Add(Me.pnlHeader)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(502, 249)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(502, 249)
        Me.Name = "frmPrintParam"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "PrintParam - Sales Invoice"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel6.ResumeLayout(False)
        Me.pnlUpload.ResumeLayout(False)
        Me.pnlUpload.PerformLayout()
        Me.pnlHeader.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents timer As System.Windows.Forms.Timer
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents lblUsername As Label
    Friend WithEvents txtNoPeraturan As TextBox
    Friend WithEvents lblPeraturan As Label
    Friend WithEvents lblDateToday As Label
    Friend WithEvents lblProgramName As Label
    Friend WithEvents Panel6 As Panel
    Friend WithEvents lblHandlingClass As Label
    Friend WithEvents pnlUpload As Panel
    Friend WithEvents pnlHeader As Panel
    Friend WithEvents txtRate As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents lblCurrencyName As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents mtRuleDate As MaskedTextBox
    Friend WithEvents dtRuleDate As DateTimePicker
    Friend WithEvents lblUpload As Label
    Friend WithEvents btnPreview As Button
End Class
