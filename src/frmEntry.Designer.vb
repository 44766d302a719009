<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEntry
    Inherits System.Windows.Forms.Form

    Private defaultCustName As String
    Private searchName As Boolean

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

    Friend WithEvents pnlHeader As System.Windows.Forms.Panel
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents pnlBtn As System.Windows.Forms.Panel
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents lblDelete As System.Windows.Forms.Label
    Friend WithEvents lblNew As System.Windows.Forms.Label
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents lblEdit As System.Windows.Forms.Label
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents lblSave As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblCancel As System.Windows.Forms.Label
    Friend WithEvents pnlEntry As System.Windows.Forms.Panel
    Friend WithEvents gbDetail As System.Windows.Forms.GroupBox
    Friend WithEvents txtGrandTotal As System.Windows.Forms.TextBox
    Friend WithEvents txtVAT As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txtDP As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtTotalAmount As System.Windows.Forms.TextBox
    Friend WithEvents txtTotalWeight As System.Windows.Forms.TextBox
    Friend WithEvents txtTotalQty As System.Windows.Forms.TextBox
    Friend WithEvents txtTotalCase As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents GridDetail As System.Windows.Forms.DataGridView
    Friend WithEvents lblRemove As System.Windows.Forms.Label
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents lblAdd As System.Windows.Forms.Label
    Friend WithEvents txtTransExRate As System.Windows.Forms.TextBox
    Friend WithEvents txtTaxExRate As System.Windows.Forms.TextBox
    Friend WithEvents dtDueDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents mtDueDate As System.Windows.Forms.MaskedTextBox
    Friend WithEvents CbCurrency As System.Windows.Forms.ComboBox
    Friend WithEvents txtContact As System.Windows.Forms.TextBox
    Friend WithEvents txtAddress4 As System.Windows.Forms.TextBox
    Friend WithEvents txtAddress3 As System.Windows.Forms.TextBox
    Friend WithEvents txtAddress2 As System.Windows.Forms.TextBox
    Friend WithEvents txtAddress1 As System.Windows.Forms.TextBox
    Friend WithEvents CbCustomer As System.Windows.Forms.ComboBox
    Friend WithEvents dtInvDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents mtInvDate As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtFPNo2 As System.Windows.Forms.TextBox
    Friend WithEvents txtInvoiceNo As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pnlCreated As System.Windows.Forms.Panel
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents TxtCreatedUser As System.Windows.Forms.TextBox
    Friend WithEvents TxtCreatedDate As System.Windows.Forms.TextBox
    Friend WithEvents pnlModified As System.Windows.Forms.Panel
    Friend WithEvents TxtModDate As System.Windows.Forms.TextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents TxtModUser As System.Windows.Forms.TextBox
    Friend WithEvents CbPostPeriod As System.Windows.Forms.ComboBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents txtFPNo1 As System.Windows.Forms.TextBox
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents lblPreview As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents txtDiscount As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblCurrentTime As System.Windows.Forms.Label
    Friend WithEvents lblUsername As System.Windows.Forms.Label
    Friend WithEvents txtCountry As System.Windows.Forms.TextBox
    Friend WithEvents txtProvince As System.Windows.Forms.TextBox
    Friend WithEvents txtFax As System.Windows.Forms.TextBox
    Friend WithEvents txtPhone As System.Windows.Forms.TextBox
    Friend WithEvents txtKodePos As System.Windows.Forms.TextBox
    Friend WithEvents txtCity As System.Windows.Forms.TextBox
    Friend WithEvents lblVATFlag As System.Windows.Forms.Label
    Friend WithEvents colseqno As System.Windows.Forms.DataGridViewTextBoxColumn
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
    Friend WithEvents colCustomSpec As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCustSpecCd As System.Windows.Forms.DataGridViewTextBoxColumn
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
    Friend WithEvents colFacilityCode As DataGridViewTextBoxColumn
    Friend WithEvents cmbCustomerName As ComboBox
    Friend WithEvents ToolTip1 As ToolTip
End Class
