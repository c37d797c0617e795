<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPurchase
    Inherits System.Windows.Forms.Form

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
    End Sub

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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPurchase))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.tabPurcahsing = New System.Windows.Forms.TabControl
        Me.tabPurcahseOrder = New System.Windows.Forms.TabPage
        Me.btnRec = New System.Windows.Forms.Button
        Me.lblRec = New System.Windows.Forms.Label
        Me.dtpRec = New System.Windows.Forms.DateTimePicker
        Me.pnlRecList = New System.Windows.Forms.Panel
        Me.lstRecList = New System.Windows.Forms.ListBox
        Me.lblDate = New System.Windows.Forms.Label
        Me.lblFAO = New System.Windows.Forms.Label
        Me.lblVATPercent = New System.Windows.Forms.Label
        Me.lblVATRate = New System.Windows.Forms.Label
        Me.chkStrapline = New System.Windows.Forms.CheckBox
        Me.lblTotal = New System.Windows.Forms.Label
        Me.lblVAT = New System.Windows.Forms.Label
        Me.lblDateReq = New System.Windows.Forms.Label
        Me.txtTotal = New System.Windows.Forms.TextBox
        Me.lblOrderValue = New System.Windows.Forms.Label
        Me.txtStrapline = New System.Windows.Forms.TextBox
        Me.txtOrderValue = New System.Windows.Forms.TextBox
        Me.dtpDateReq = New System.Windows.Forms.DateTimePicker
        Me.txtVatRate = New System.Windows.Forms.TextBox
        Me.txtVAT = New System.Windows.Forms.TextBox
        Me.chkSearchOrdHist = New System.Windows.Forms.CheckBox
        Me.txtUsername = New System.Windows.Forms.TextBox
        Me.btnAttachments = New System.Windows.Forms.Button
        Me.lblOrderPlacedBy = New System.Windows.Forms.Label
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnEmailPDF = New System.Windows.Forms.Button
        Me.lblType = New System.Windows.Forms.Label
        Me.txtOrderRef = New System.Windows.Forms.TextBox
        Me.lblOrderType = New System.Windows.Forms.Label
        Me.cboOrderMethod = New System.Windows.Forms.ComboBox
        Me.lblOrderLines = New System.Windows.Forms.Label
        Me.lblOrderMethod = New System.Windows.Forms.Label
        Me.lblReference = New System.Windows.Forms.Label
        Me.cboOrderType = New System.Windows.Forms.ComboBox
        Me.tabSupplierDetails = New System.Windows.Forms.TabControl
        Me.tabAccountDetails = New System.Windows.Forms.TabPage
        Me.lblSearchSupplier = New System.Windows.Forms.Label
        Me.chkApproved = New System.Windows.Forms.CheckBox
        Me.lblNotes = New System.Windows.Forms.Label
        Me.lblReApproveDate = New System.Windows.Forms.Label
        Me.txtSupplierNotes = New System.Windows.Forms.TextBox
        Me.txtEmail = New System.Windows.Forms.TextBox
        Me.txtPhone = New System.Windows.Forms.TextBox
        Me.txtAddress = New System.Windows.Forms.TextBox
        Me.txtReapproveDate = New System.Windows.Forms.TextBox
        Me.txtCreditLimit = New System.Windows.Forms.TextBox
        Me.txtMinOrderCharge = New System.Windows.Forms.TextBox
        Me.txtLastOrder = New System.Windows.Forms.TextBox
        Me.txtApprovedDate = New System.Windows.Forms.TextBox
        Me.txtCreditTerms = New System.Windows.Forms.TextBox
        Me.txtVatNo = New System.Windows.Forms.TextBox
        Me.txtAccNo = New System.Windows.Forms.TextBox
        Me.lblEmail = New System.Windows.Forms.Label
        Me.lblPhone = New System.Windows.Forms.Label
        Me.lblAccNo = New System.Windows.Forms.Label
        Me.lblCreditLimit = New System.Windows.Forms.Label
        Me.txtFax = New System.Windows.Forms.TextBox
        Me.lblApprovedDate = New System.Windows.Forms.Label
        Me.lblMinOrderCharge = New System.Windows.Forms.Label
        Me.lblCreditTerms = New System.Windows.Forms.Label
        Me.lblVATNo = New System.Windows.Forms.Label
        Me.lblLastOrderDate = New System.Windows.Forms.Label
        Me.txtSupplier = New System.Windows.Forms.TextBox
        Me.lblOnStop = New System.Windows.Forms.Label
        Me.chkPrintPreview = New System.Windows.Forms.CheckBox
        Me.btnDuplicateOrder = New System.Windows.Forms.Button
        Me.lblStockLevel = New System.Windows.Forms.Label
        Me.cboItemNotes = New System.Windows.Forms.ComboBox
        Me.btnResetPurchase = New System.Windows.Forms.Button
        Me.lblOrderNotes = New System.Windows.Forms.Label
        Me.lblUnitQty = New System.Windows.Forms.Label
        Me.txtNotes = New System.Windows.Forms.TextBox
        Me.txtStockQty = New System.Windows.Forms.TextBox
        Me.txtUnitQty = New System.Windows.Forms.TextBox
        Me.cboFAO = New System.Windows.Forms.ComboBox
        Me.btnDeleteItem = New System.Windows.Forms.Button
        Me.btnPrint = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnAddItem = New System.Windows.Forms.Button
        Me.lblLineTotal = New System.Windows.Forms.Label
        Me.lblPricePer = New System.Windows.Forms.Label
        Me.lblPrice = New System.Windows.Forms.Label
        Me.lblQty = New System.Windows.Forms.Label
        Me.lblItemLine = New System.Windows.Forms.Label
        Me.txtLineTotal = New System.Windows.Forms.TextBox
        Me.txtPricePer = New System.Windows.Forms.TextBox
        Me.txtPrice = New System.Windows.Forms.TextBox
        Me.txtQty = New System.Windows.Forms.TextBox
        Me.txtItemLine = New System.Windows.Forms.TextBox
        Me.dgvItemLines = New System.Windows.Forms.DataGridView
        Me.txtOrderDate = New System.Windows.Forms.TextBox
        Me.txtOrderNo = New System.Windows.Forms.TextBox
        Me.tabPurchaseList = New System.Windows.Forms.TabPage
        Me.btnRefresh = New System.Windows.Forms.Button
        Me.lblSearchRecord = New System.Windows.Forms.Label
        Me.btnSearch = New System.Windows.Forms.Button
        Me.txtSearch = New System.Windows.Forms.TextBox
        Me.chkShowAll = New System.Windows.Forms.CheckBox
        Me.radBoth = New System.Windows.Forms.RadioButton
        Me.radPurchase = New System.Windows.Forms.RadioButton
        Me.radRequisitions = New System.Windows.Forms.RadioButton
        Me.btnEditPurchase = New System.Windows.Forms.Button
        Me.lblPurchaseOrdersSince = New System.Windows.Forms.Label
        Me.dtpPurchaseDate = New System.Windows.Forms.DateTimePicker
        Me.dgvOrderList = New System.Windows.Forms.DataGridView
        Me.btnExit = New System.Windows.Forms.Button
        Me.pnlAttachPDF = New System.Windows.Forms.Panel
        Me.lblAttachPDF = New System.Windows.Forms.Label
        Me.tmrPnlRecListInvisible = New System.Windows.Forms.Timer(Me.components)
        Me.ppdPrintPreview = New System.Windows.Forms.PrintPreviewDialog
        Me.pdgPrint = New System.Windows.Forms.PrintDialog
        Me.tmrAttachPDFtoEmail = New System.Windows.Forms.Timer(Me.components)
        Me.tabPurcahsing.SuspendLayout()
        Me.tabPurcahseOrder.SuspendLayout()
        Me.pnlRecList.SuspendLayout()
        Me.tabSupplierDetails.SuspendLayout()
        Me.tabAccountDetails.SuspendLayout()
        CType(Me.dgvItemLines, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabPurchaseList.SuspendLayout()
        CType(Me.dgvOrderList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlAttachPDF.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabPurcahsing
        '
        Me.tabPurcahsing.Controls.Add(Me.tabPurcahseOrder)
        Me.tabPurcahsing.Controls.Add(Me.tabPurchaseList)
        Me.tabPurcahsing.Location = New System.Drawing.Point(2, 5)
        Me.tabPurcahsing.Name = "tabPurcahsing"
        Me.tabPurcahsing.SelectedIndex = 0
        Me.tabPurcahsing.Size = New System.Drawing.Size(1271, 622)
        Me.tabPurcahsing.TabIndex = 0
        '
        'tabPurcahseOrder
        '
        Me.tabPurcahseOrder.BackColor = System.Drawing.Color.LightSteelBlue
        Me.tabPurcahseOrder.Controls.Add(Me.btnRec)
        Me.tabPurcahseOrder.Controls.Add(Me.lblRec)
        Me.tabPurcahseOrder.Controls.Add(Me.dtpRec)
        Me.tabPurcahseOrder.Controls.Add(Me.pnlRecList)
        Me.tabPurcahseOrder.Controls.Add(Me.lblDate)
        Me.tabPurcahseOrder.Controls.Add(Me.lblFAO)
        Me.tabPurcahseOrder.Controls.Add(Me.lblVATPercent)
        Me.tabPurcahseOrder.Controls.Add(Me.lblVATRate)
        Me.tabPurcahseOrder.Controls.Add(Me.chkStrapline)
        Me.tabPurcahseOrder.Controls.Add(Me.lblTotal)
        Me.tabPurcahseOrder.Controls.Add(Me.lblVAT)
        Me.tabPurcahseOrder.Controls.Add(Me.lblDateReq)
        Me.tabPurcahseOrder.Controls.Add(Me.txtTotal)
        Me.tabPurcahseOrder.Controls.Add(Me.lblOrderValue)
        Me.tabPurcahseOrder.Controls.Add(Me.txtStrapline)
        Me.tabPurcahseOrder.Controls.Add(Me.txtOrderValue)
        Me.tabPurcahseOrder.Controls.Add(Me.dtpDateReq)
        Me.tabPurcahseOrder.Controls.Add(Me.txtVatRate)
        Me.tabPurcahseOrder.Controls.Add(Me.txtVAT)
        Me.tabPurcahseOrder.Controls.Add(Me.chkSearchOrdHist)
        Me.tabPurcahseOrder.Controls.Add(Me.txtUsername)
        Me.tabPurcahseOrder.Controls.Add(Me.btnAttachments)
        Me.tabPurcahseOrder.Controls.Add(Me.lblOrderPlacedBy)
        Me.tabPurcahseOrder.Controls.Add(Me.btnDelete)
        Me.tabPurcahseOrder.Controls.Add(Me.btnEmailPDF)
        Me.tabPurcahseOrder.Controls.Add(Me.lblType)
        Me.tabPurcahseOrder.Controls.Add(Me.txtOrderRef)
        Me.tabPurcahseOrder.Controls.Add(Me.lblOrderType)
        Me.tabPurcahseOrder.Controls.Add(Me.cboOrderMethod)
        Me.tabPurcahseOrder.Controls.Add(Me.lblOrderLines)
        Me.tabPurcahseOrder.Controls.Add(Me.lblOrderMethod)
        Me.tabPurcahseOrder.Controls.Add(Me.lblReference)
        Me.tabPurcahseOrder.Controls.Add(Me.cboOrderType)
        Me.tabPurcahseOrder.Controls.Add(Me.tabSupplierDetails)
        Me.tabPurcahseOrder.Controls.Add(Me.chkPrintPreview)
        Me.tabPurcahseOrder.Controls.Add(Me.btnDuplicateOrder)
        Me.tabPurcahseOrder.Controls.Add(Me.lblStockLevel)
        Me.tabPurcahseOrder.Controls.Add(Me.cboItemNotes)
        Me.tabPurcahseOrder.Controls.Add(Me.btnResetPurchase)
        Me.tabPurcahseOrder.Controls.Add(Me.lblOrderNotes)
        Me.tabPurcahseOrder.Controls.Add(Me.lblUnitQty)
        Me.tabPurcahseOrder.Controls.Add(Me.txtNotes)
        Me.tabPurcahseOrder.Controls.Add(Me.txtStockQty)
        Me.tabPurcahseOrder.Controls.Add(Me.txtUnitQty)
        Me.tabPurcahseOrder.Controls.Add(Me.cboFAO)
        Me.tabPurcahseOrder.Controls.Add(Me.btnDeleteItem)
        Me.tabPurcahseOrder.Controls.Add(Me.btnPrint)
        Me.tabPurcahseOrder.Controls.Add(Me.btnSave)
        Me.tabPurcahseOrder.Controls.Add(Me.btnAddItem)
        Me.tabPurcahseOrder.Controls.Add(Me.lblLineTotal)
        Me.tabPurcahseOrder.Controls.Add(Me.lblPricePer)
        Me.tabPurcahseOrder.Controls.Add(Me.lblPrice)
        Me.tabPurcahseOrder.Controls.Add(Me.lblQty)
        Me.tabPurcahseOrder.Controls.Add(Me.lblItemLine)
        Me.tabPurcahseOrder.Controls.Add(Me.txtLineTotal)
        Me.tabPurcahseOrder.Controls.Add(Me.txtPricePer)
        Me.tabPurcahseOrder.Controls.Add(Me.txtPrice)
        Me.tabPurcahseOrder.Controls.Add(Me.txtQty)
        Me.tabPurcahseOrder.Controls.Add(Me.txtItemLine)
        Me.tabPurcahseOrder.Controls.Add(Me.dgvItemLines)
        Me.tabPurcahseOrder.Controls.Add(Me.txtOrderDate)
        Me.tabPurcahseOrder.Controls.Add(Me.txtOrderNo)
        Me.tabPurcahseOrder.Location = New System.Drawing.Point(4, 22)
        Me.tabPurcahseOrder.Name = "tabPurcahseOrder"
        Me.tabPurcahseOrder.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPurcahseOrder.Size = New System.Drawing.Size(1263, 596)
        Me.tabPurcahseOrder.TabIndex = 0
        Me.tabPurcahseOrder.Text = "Requisition / Purchase Order"
        '
        'btnRec
        '
        Me.btnRec.Location = New System.Drawing.Point(1035, 454)
        Me.btnRec.Name = "btnRec"
        Me.btnRec.Size = New System.Drawing.Size(92, 23)
        Me.btnRec.TabIndex = 240
        Me.btnRec.Text = "Received"
        Me.btnRec.UseVisualStyleBackColor = True
        '
        'lblRec
        '
        Me.lblRec.AutoSize = True
        Me.lblRec.Location = New System.Drawing.Point(996, 459)
        Me.lblRec.Name = "lblRec"
        Me.lblRec.Size = New System.Drawing.Size(33, 13)
        Me.lblRec.TabIndex = 239
        Me.lblRec.Text = "Order"
        '
        'dtpRec
        '
        Me.dtpRec.CustomFormat = "dd/MM/yyyy"
        Me.dtpRec.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpRec.Location = New System.Drawing.Point(1133, 454)
        Me.dtpRec.MinDate = New Date(2001, 1, 1, 0, 0, 0, 0)
        Me.dtpRec.Name = "dtpRec"
        Me.dtpRec.Size = New System.Drawing.Size(117, 20)
        Me.dtpRec.TabIndex = 238
        Me.dtpRec.Value = New Date(2012, 4, 21, 0, 0, 0, 0)
        Me.dtpRec.Visible = False
        '
        'pnlRecList
        '
        Me.pnlRecList.Controls.Add(Me.lstRecList)
        Me.pnlRecList.Location = New System.Drawing.Point(1074, 202)
        Me.pnlRecList.Name = "pnlRecList"
        Me.pnlRecList.Size = New System.Drawing.Size(67, 28)
        Me.pnlRecList.TabIndex = 42
        Me.pnlRecList.Visible = False
        '
        'lstRecList
        '
        Me.lstRecList.FormattingEnabled = True
        Me.lstRecList.Location = New System.Drawing.Point(0, 0)
        Me.lstRecList.Name = "lstRecList"
        Me.lstRecList.Size = New System.Drawing.Size(58, 30)
        Me.lstRecList.TabIndex = 0
        '
        'lblDate
        '
        Me.lblDate.AutoSize = True
        Me.lblDate.Location = New System.Drawing.Point(595, 460)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(30, 13)
        Me.lblDate.TabIndex = 237
        Me.lblDate.Text = "Date"
        '
        'lblFAO
        '
        Me.lblFAO.AutoSize = True
        Me.lblFAO.Location = New System.Drawing.Point(36, 491)
        Me.lblFAO.Name = "lblFAO"
        Me.lblFAO.Size = New System.Drawing.Size(28, 13)
        Me.lblFAO.TabIndex = 236
        Me.lblFAO.Text = "FAO"
        '
        'lblVATPercent
        '
        Me.lblVATPercent.AutoSize = True
        Me.lblVATPercent.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVATPercent.Location = New System.Drawing.Point(1231, 510)
        Me.lblVATPercent.Name = "lblVATPercent"
        Me.lblVATPercent.Size = New System.Drawing.Size(19, 15)
        Me.lblVATPercent.TabIndex = 59
        Me.lblVATPercent.Text = "%"
        '
        'lblVATRate
        '
        Me.lblVATRate.AutoSize = True
        Me.lblVATRate.Location = New System.Drawing.Point(1129, 512)
        Me.lblVATRate.Name = "lblVATRate"
        Me.lblVATRate.Size = New System.Drawing.Size(49, 13)
        Me.lblVATRate.TabIndex = 58
        Me.lblVATRate.Text = "VAT rate"
        '
        'chkStrapline
        '
        Me.chkStrapline.AutoSize = True
        Me.chkStrapline.Location = New System.Drawing.Point(626, 542)
        Me.chkStrapline.Name = "chkStrapline"
        Me.chkStrapline.Size = New System.Drawing.Size(90, 17)
        Me.chkStrapline.TabIndex = 99
        Me.chkStrapline.Text = "Use foot note"
        Me.chkStrapline.UseVisualStyleBackColor = True
        Me.chkStrapline.Visible = False
        '
        'lblTotal
        '
        Me.lblTotal.AutoSize = True
        Me.lblTotal.Location = New System.Drawing.Point(1147, 561)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(31, 13)
        Me.lblTotal.TabIndex = 57
        Me.lblTotal.Text = "Total"
        '
        'lblVAT
        '
        Me.lblVAT.AutoSize = True
        Me.lblVAT.Location = New System.Drawing.Point(1150, 538)
        Me.lblVAT.Name = "lblVAT"
        Me.lblVAT.Size = New System.Drawing.Size(28, 13)
        Me.lblVAT.TabIndex = 56
        Me.lblVAT.Text = "VAT"
        '
        'lblDateReq
        '
        Me.lblDateReq.AutoSize = True
        Me.lblDateReq.Location = New System.Drawing.Point(556, 513)
        Me.lblDateReq.Name = "lblDateReq"
        Me.lblDateReq.Size = New System.Drawing.Size(74, 13)
        Me.lblDateReq.TabIndex = 96
        Me.lblDateReq.Text = "Required date"
        '
        'txtTotal
        '
        Me.txtTotal.BackColor = System.Drawing.Color.White
        Me.txtTotal.Enabled = False
        Me.txtTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotal.ForeColor = System.Drawing.Color.Black
        Me.txtTotal.Location = New System.Drawing.Point(1181, 561)
        Me.txtTotal.Name = "txtTotal"
        Me.txtTotal.Size = New System.Drawing.Size(69, 20)
        Me.txtTotal.TabIndex = 53
        Me.txtTotal.Text = "0.00"
        Me.txtTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblOrderValue
        '
        Me.lblOrderValue.AutoSize = True
        Me.lblOrderValue.Location = New System.Drawing.Point(1144, 490)
        Me.lblOrderValue.Name = "lblOrderValue"
        Me.lblOrderValue.Size = New System.Drawing.Size(34, 13)
        Me.lblOrderValue.TabIndex = 55
        Me.lblOrderValue.Text = "Value"
        '
        'txtStrapline
        '
        Me.txtStrapline.Enabled = False
        Me.txtStrapline.Location = New System.Drawing.Point(626, 565)
        Me.txtStrapline.Name = "txtStrapline"
        Me.txtStrapline.Size = New System.Drawing.Size(428, 20)
        Me.txtStrapline.TabIndex = 98
        Me.txtStrapline.Visible = False
        '
        'txtOrderValue
        '
        Me.txtOrderValue.Location = New System.Drawing.Point(1181, 486)
        Me.txtOrderValue.Name = "txtOrderValue"
        Me.txtOrderValue.Size = New System.Drawing.Size(69, 20)
        Me.txtOrderValue.TabIndex = 51
        Me.txtOrderValue.Text = "0.00"
        Me.txtOrderValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'dtpDateReq
        '
        Me.dtpDateReq.CustomFormat = "dd/MM/yyyy"
        Me.dtpDateReq.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDateReq.Location = New System.Drawing.Point(636, 509)
        Me.dtpDateReq.MinDate = New Date(2001, 1, 1, 0, 0, 0, 0)
        Me.dtpDateReq.Name = "dtpDateReq"
        Me.dtpDateReq.Size = New System.Drawing.Size(117, 20)
        Me.dtpDateReq.TabIndex = 95
        Me.dtpDateReq.Value = New Date(2012, 4, 21, 0, 0, 0, 0)
        '
        'txtVatRate
        '
        Me.txtVatRate.Location = New System.Drawing.Point(1181, 509)
        Me.txtVatRate.Name = "txtVatRate"
        Me.txtVatRate.Size = New System.Drawing.Size(44, 20)
        Me.txtVatRate.TabIndex = 54
        Me.txtVatRate.Text = "0.00"
        Me.txtVatRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtVAT
        '
        Me.txtVAT.BackColor = System.Drawing.Color.White
        Me.txtVAT.Enabled = False
        Me.txtVAT.ForeColor = System.Drawing.Color.Black
        Me.txtVAT.Location = New System.Drawing.Point(1181, 535)
        Me.txtVAT.Name = "txtVAT"
        Me.txtVAT.Size = New System.Drawing.Size(69, 20)
        Me.txtVAT.TabIndex = 52
        Me.txtVAT.Text = "0.00"
        Me.txtVAT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkSearchOrdHist
        '
        Me.chkSearchOrdHist.AutoSize = True
        Me.chkSearchOrdHist.Enabled = False
        Me.chkSearchOrdHist.Location = New System.Drawing.Point(605, 181)
        Me.chkSearchOrdHist.Name = "chkSearchOrdHist"
        Me.chkSearchOrdHist.Size = New System.Drawing.Size(191, 17)
        Me.chkSearchOrdHist.TabIndex = 235
        Me.chkSearchOrdHist.Text = "Search ad hoc / non product items"
        Me.chkSearchOrdHist.UseVisualStyleBackColor = True
        '
        'txtUsername
        '
        Me.txtUsername.Location = New System.Drawing.Point(71, 510)
        Me.txtUsername.Name = "txtUsername"
        Me.txtUsername.Size = New System.Drawing.Size(182, 20)
        Me.txtUsername.TabIndex = 62
        '
        'btnAttachments
        '
        Me.btnAttachments.Enabled = False
        Me.btnAttachments.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAttachments.Location = New System.Drawing.Point(456, 558)
        Me.btnAttachments.Name = "btnAttachments"
        Me.btnAttachments.Size = New System.Drawing.Size(136, 31)
        Me.btnAttachments.TabIndex = 234
        Me.btnAttachments.Text = "Attachments (0)"
        Me.btnAttachments.UseVisualStyleBackColor = True
        '
        'lblOrderPlacedBy
        '
        Me.lblOrderPlacedBy.AutoSize = True
        Me.lblOrderPlacedBy.Location = New System.Drawing.Point(11, 513)
        Me.lblOrderPlacedBy.Name = "lblOrderPlacedBy"
        Me.lblOrderPlacedBy.Size = New System.Drawing.Size(54, 13)
        Me.lblOrderPlacedBy.TabIndex = 63
        Me.lblOrderPlacedBy.Text = "Placed by"
        '
        'btnDelete
        '
        Me.btnDelete.Enabled = False
        Me.btnDelete.Location = New System.Drawing.Point(374, 559)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(76, 31)
        Me.btnDelete.TabIndex = 77
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'btnEmailPDF
        '
        Me.btnEmailPDF.BackColor = System.Drawing.Color.LightSteelBlue
        Me.btnEmailPDF.Enabled = False
        Me.btnEmailPDF.Image = CType(resources.GetObject("btnEmailPDF.Image"), System.Drawing.Image)
        Me.btnEmailPDF.Location = New System.Drawing.Point(1060, 492)
        Me.btnEmailPDF.Name = "btnEmailPDF"
        Me.btnEmailPDF.Size = New System.Drawing.Size(63, 67)
        Me.btnEmailPDF.TabIndex = 93
        Me.btnEmailPDF.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnEmailPDF.UseVisualStyleBackColor = False
        '
        'lblType
        '
        Me.lblType.AutoSize = True
        Me.lblType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblType.Location = New System.Drawing.Point(50, 457)
        Me.lblType.Name = "lblType"
        Me.lblType.Size = New System.Drawing.Size(16, 16)
        Me.lblType.TabIndex = 76
        Me.lblType.Text = "P"
        '
        'txtOrderRef
        '
        Me.txtOrderRef.Location = New System.Drawing.Point(636, 483)
        Me.txtOrderRef.MaxLength = 50
        Me.txtOrderRef.Name = "txtOrderRef"
        Me.txtOrderRef.Size = New System.Drawing.Size(117, 20)
        Me.txtOrderRef.TabIndex = 66
        '
        'lblOrderType
        '
        Me.lblOrderType.AutoSize = True
        Me.lblOrderType.Location = New System.Drawing.Point(292, 491)
        Me.lblOrderType.Name = "lblOrderType"
        Me.lblOrderType.Size = New System.Drawing.Size(56, 13)
        Me.lblOrderType.TabIndex = 69
        Me.lblOrderType.Text = "Order type"
        '
        'cboOrderMethod
        '
        Me.cboOrderMethod.FormattingEnabled = True
        Me.cboOrderMethod.Location = New System.Drawing.Point(354, 510)
        Me.cboOrderMethod.MaxLength = 50
        Me.cboOrderMethod.Name = "cboOrderMethod"
        Me.cboOrderMethod.Size = New System.Drawing.Size(182, 21)
        Me.cboOrderMethod.TabIndex = 60
        '
        'lblOrderLines
        '
        Me.lblOrderLines.AutoSize = True
        Me.lblOrderLines.Location = New System.Drawing.Point(351, 462)
        Me.lblOrderLines.Name = "lblOrderLines"
        Me.lblOrderLines.Size = New System.Drawing.Size(57, 13)
        Me.lblOrderLines.TabIndex = 75
        Me.lblOrderLines.Text = "Order lines"
        '
        'lblOrderMethod
        '
        Me.lblOrderMethod.AutoSize = True
        Me.lblOrderMethod.Location = New System.Drawing.Point(277, 513)
        Me.lblOrderMethod.Name = "lblOrderMethod"
        Me.lblOrderMethod.Size = New System.Drawing.Size(71, 13)
        Me.lblOrderMethod.TabIndex = 61
        Me.lblOrderMethod.Text = "Order method"
        '
        'lblReference
        '
        Me.lblReference.AutoSize = True
        Me.lblReference.Location = New System.Drawing.Point(567, 486)
        Me.lblReference.Name = "lblReference"
        Me.lblReference.Size = New System.Drawing.Size(63, 13)
        Me.lblReference.TabIndex = 67
        Me.lblReference.Text = "Delivery ref."
        '
        'cboOrderType
        '
        Me.cboOrderType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOrderType.FormattingEnabled = True
        Me.cboOrderType.Location = New System.Drawing.Point(354, 483)
        Me.cboOrderType.MaxLength = 50
        Me.cboOrderType.Name = "cboOrderType"
        Me.cboOrderType.Size = New System.Drawing.Size(182, 21)
        Me.cboOrderType.TabIndex = 68
        '
        'tabSupplierDetails
        '
        Me.tabSupplierDetails.Controls.Add(Me.tabAccountDetails)
        Me.tabSupplierDetails.Location = New System.Drawing.Point(6, 6)
        Me.tabSupplierDetails.Name = "tabSupplierDetails"
        Me.tabSupplierDetails.SelectedIndex = 0
        Me.tabSupplierDetails.Size = New System.Drawing.Size(1251, 149)
        Me.tabSupplierDetails.TabIndex = 47
        '
        'tabAccountDetails
        '
        Me.tabAccountDetails.BackColor = System.Drawing.Color.LightSteelBlue
        Me.tabAccountDetails.Controls.Add(Me.lblSearchSupplier)
        Me.tabAccountDetails.Controls.Add(Me.chkApproved)
        Me.tabAccountDetails.Controls.Add(Me.lblNotes)
        Me.tabAccountDetails.Controls.Add(Me.lblReApproveDate)
        Me.tabAccountDetails.Controls.Add(Me.txtSupplierNotes)
        Me.tabAccountDetails.Controls.Add(Me.txtEmail)
        Me.tabAccountDetails.Controls.Add(Me.txtPhone)
        Me.tabAccountDetails.Controls.Add(Me.txtAddress)
        Me.tabAccountDetails.Controls.Add(Me.txtReapproveDate)
        Me.tabAccountDetails.Controls.Add(Me.txtCreditLimit)
        Me.tabAccountDetails.Controls.Add(Me.txtMinOrderCharge)
        Me.tabAccountDetails.Controls.Add(Me.txtLastOrder)
        Me.tabAccountDetails.Controls.Add(Me.txtApprovedDate)
        Me.tabAccountDetails.Controls.Add(Me.txtCreditTerms)
        Me.tabAccountDetails.Controls.Add(Me.txtVatNo)
        Me.tabAccountDetails.Controls.Add(Me.txtAccNo)
        Me.tabAccountDetails.Controls.Add(Me.lblEmail)
        Me.tabAccountDetails.Controls.Add(Me.lblPhone)
        Me.tabAccountDetails.Controls.Add(Me.lblAccNo)
        Me.tabAccountDetails.Controls.Add(Me.lblCreditLimit)
        Me.tabAccountDetails.Controls.Add(Me.txtFax)
        Me.tabAccountDetails.Controls.Add(Me.lblApprovedDate)
        Me.tabAccountDetails.Controls.Add(Me.lblMinOrderCharge)
        Me.tabAccountDetails.Controls.Add(Me.lblCreditTerms)
        Me.tabAccountDetails.Controls.Add(Me.lblVATNo)
        Me.tabAccountDetails.Controls.Add(Me.lblLastOrderDate)
        Me.tabAccountDetails.Controls.Add(Me.txtSupplier)
        Me.tabAccountDetails.Controls.Add(Me.lblOnStop)
        Me.tabAccountDetails.Location = New System.Drawing.Point(4, 22)
        Me.tabAccountDetails.Name = "tabAccountDetails"
        Me.tabAccountDetails.Padding = New System.Windows.Forms.Padding(3)
        Me.tabAccountDetails.Size = New System.Drawing.Size(1243, 123)
        Me.tabAccountDetails.TabIndex = 0
        Me.tabAccountDetails.Text = "Supplier Account detail"
        '
        'lblSearchSupplier
        '
        Me.lblSearchSupplier.AutoSize = True
        Me.lblSearchSupplier.Location = New System.Drawing.Point(14, 12)
        Me.lblSearchSupplier.Name = "lblSearchSupplier"
        Me.lblSearchSupplier.Size = New System.Drawing.Size(95, 13)
        Me.lblSearchSupplier.TabIndex = 236
        Me.lblSearchSupplier.Text = "Search supplier >>"
        '
        'chkApproved
        '
        Me.chkApproved.AutoSize = True
        Me.chkApproved.Enabled = False
        Me.chkApproved.Location = New System.Drawing.Point(466, 96)
        Me.chkApproved.Name = "chkApproved"
        Me.chkApproved.Size = New System.Drawing.Size(72, 17)
        Me.chkApproved.TabIndex = 119
        Me.chkApproved.Text = "Approved"
        Me.chkApproved.UseVisualStyleBackColor = True
        '
        'lblNotes
        '
        Me.lblNotes.AutoSize = True
        Me.lblNotes.Location = New System.Drawing.Point(588, 69)
        Me.lblNotes.Name = "lblNotes"
        Me.lblNotes.Size = New System.Drawing.Size(35, 13)
        Me.lblNotes.TabIndex = 118
        Me.lblNotes.Text = "Notes"
        '
        'lblReApproveDate
        '
        Me.lblReApproveDate.AutoSize = True
        Me.lblReApproveDate.Location = New System.Drawing.Point(364, 72)
        Me.lblReApproveDate.Name = "lblReApproveDate"
        Me.lblReApproveDate.Size = New System.Drawing.Size(93, 13)
        Me.lblReApproveDate.TabIndex = 117
        Me.lblReApproveDate.Text = "Re-approved date"
        '
        'txtSupplierNotes
        '
        Me.txtSupplierNotes.Enabled = False
        Me.txtSupplierNotes.Location = New System.Drawing.Point(629, 64)
        Me.txtSupplierNotes.Multiline = True
        Me.txtSupplierNotes.Name = "txtSupplierNotes"
        Me.txtSupplierNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSupplierNotes.Size = New System.Drawing.Size(257, 49)
        Me.txtSupplierNotes.TabIndex = 116
        '
        'txtEmail
        '
        Me.txtEmail.BackColor = System.Drawing.Color.White
        Me.txtEmail.ForeColor = System.Drawing.Color.Black
        Me.txtEmail.Location = New System.Drawing.Point(629, 12)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(255, 20)
        Me.txtEmail.TabIndex = 112
        '
        'txtPhone
        '
        Me.txtPhone.BackColor = System.Drawing.Color.White
        Me.txtPhone.Enabled = False
        Me.txtPhone.ForeColor = System.Drawing.Color.Black
        Me.txtPhone.Location = New System.Drawing.Point(629, 38)
        Me.txtPhone.Name = "txtPhone"
        Me.txtPhone.Size = New System.Drawing.Size(123, 20)
        Me.txtPhone.TabIndex = 110
        '
        'txtAddress
        '
        Me.txtAddress.BackColor = System.Drawing.Color.White
        Me.txtAddress.Enabled = False
        Me.txtAddress.ForeColor = System.Drawing.Color.Black
        Me.txtAddress.Location = New System.Drawing.Point(975, 10)
        Me.txtAddress.Multiline = True
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.Size = New System.Drawing.Size(265, 103)
        Me.txtAddress.TabIndex = 109
        '
        'txtReapproveDate
        '
        Me.txtReapproveDate.BackColor = System.Drawing.Color.White
        Me.txtReapproveDate.Enabled = False
        Me.txtReapproveDate.ForeColor = System.Drawing.Color.Black
        Me.txtReapproveDate.Location = New System.Drawing.Point(463, 69)
        Me.txtReapproveDate.Name = "txtReapproveDate"
        Me.txtReapproveDate.Size = New System.Drawing.Size(111, 20)
        Me.txtReapproveDate.TabIndex = 23
        '
        'txtCreditLimit
        '
        Me.txtCreditLimit.BackColor = System.Drawing.Color.White
        Me.txtCreditLimit.Enabled = False
        Me.txtCreditLimit.ForeColor = System.Drawing.Color.Black
        Me.txtCreditLimit.Location = New System.Drawing.Point(299, 43)
        Me.txtCreditLimit.Name = "txtCreditLimit"
        Me.txtCreditLimit.Size = New System.Drawing.Size(59, 20)
        Me.txtCreditLimit.TabIndex = 20
        Me.txtCreditLimit.Text = "0.00"
        Me.txtCreditLimit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMinOrderCharge
        '
        Me.txtMinOrderCharge.BackColor = System.Drawing.Color.White
        Me.txtMinOrderCharge.Enabled = False
        Me.txtMinOrderCharge.ForeColor = System.Drawing.Color.Black
        Me.txtMinOrderCharge.Location = New System.Drawing.Point(299, 69)
        Me.txtMinOrderCharge.Name = "txtMinOrderCharge"
        Me.txtMinOrderCharge.Size = New System.Drawing.Size(59, 20)
        Me.txtMinOrderCharge.TabIndex = 7
        Me.txtMinOrderCharge.Text = "0.00"
        Me.txtMinOrderCharge.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtLastOrder
        '
        Me.txtLastOrder.BackColor = System.Drawing.Color.White
        Me.txtLastOrder.Enabled = False
        Me.txtLastOrder.ForeColor = System.Drawing.Color.Black
        Me.txtLastOrder.Location = New System.Drawing.Point(86, 94)
        Me.txtLastOrder.Name = "txtLastOrder"
        Me.txtLastOrder.Size = New System.Drawing.Size(117, 20)
        Me.txtLastOrder.TabIndex = 6
        '
        'txtApprovedDate
        '
        Me.txtApprovedDate.BackColor = System.Drawing.Color.White
        Me.txtApprovedDate.Enabled = False
        Me.txtApprovedDate.ForeColor = System.Drawing.Color.Black
        Me.txtApprovedDate.Location = New System.Drawing.Point(463, 43)
        Me.txtApprovedDate.Name = "txtApprovedDate"
        Me.txtApprovedDate.Size = New System.Drawing.Size(111, 20)
        Me.txtApprovedDate.TabIndex = 5
        '
        'txtCreditTerms
        '
        Me.txtCreditTerms.BackColor = System.Drawing.Color.White
        Me.txtCreditTerms.Enabled = False
        Me.txtCreditTerms.ForeColor = System.Drawing.Color.Black
        Me.txtCreditTerms.Location = New System.Drawing.Point(86, 69)
        Me.txtCreditTerms.Name = "txtCreditTerms"
        Me.txtCreditTerms.Size = New System.Drawing.Size(117, 20)
        Me.txtCreditTerms.TabIndex = 4
        '
        'txtVatNo
        '
        Me.txtVatNo.BackColor = System.Drawing.Color.White
        Me.txtVatNo.Enabled = False
        Me.txtVatNo.ForeColor = System.Drawing.Color.Black
        Me.txtVatNo.Location = New System.Drawing.Point(299, 94)
        Me.txtVatNo.Name = "txtVatNo"
        Me.txtVatNo.Size = New System.Drawing.Size(86, 20)
        Me.txtVatNo.TabIndex = 3
        '
        'txtAccNo
        '
        Me.txtAccNo.Enabled = False
        Me.txtAccNo.Location = New System.Drawing.Point(86, 43)
        Me.txtAccNo.Name = "txtAccNo"
        Me.txtAccNo.Size = New System.Drawing.Size(117, 20)
        Me.txtAccNo.TabIndex = 1
        Me.txtAccNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblEmail
        '
        Me.lblEmail.AutoSize = True
        Me.lblEmail.Location = New System.Drawing.Point(591, 15)
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.Size = New System.Drawing.Size(32, 13)
        Me.lblEmail.TabIndex = 114
        Me.lblEmail.Text = "Email"
        '
        'lblPhone
        '
        Me.lblPhone.AutoSize = True
        Me.lblPhone.Location = New System.Drawing.Point(585, 41)
        Me.lblPhone.Name = "lblPhone"
        Me.lblPhone.Size = New System.Drawing.Size(38, 13)
        Me.lblPhone.TabIndex = 113
        Me.lblPhone.Text = "Phone"
        '
        'lblAccNo
        '
        Me.lblAccNo.AutoSize = True
        Me.lblAccNo.Location = New System.Drawing.Point(32, 46)
        Me.lblAccNo.Name = "lblAccNo"
        Me.lblAccNo.Size = New System.Drawing.Size(47, 13)
        Me.lblAccNo.TabIndex = 22
        Me.lblAccNo.Text = "Acc. no."
        '
        'lblCreditLimit
        '
        Me.lblCreditLimit.AutoSize = True
        Me.lblCreditLimit.Location = New System.Drawing.Point(239, 46)
        Me.lblCreditLimit.Name = "lblCreditLimit"
        Me.lblCreditLimit.Size = New System.Drawing.Size(54, 13)
        Me.lblCreditLimit.TabIndex = 21
        Me.lblCreditLimit.Text = "Credit limit"
        '
        'txtFax
        '
        Me.txtFax.BackColor = System.Drawing.Color.White
        Me.txtFax.Enabled = False
        Me.txtFax.ForeColor = System.Drawing.Color.Black
        Me.txtFax.Location = New System.Drawing.Point(758, 38)
        Me.txtFax.Name = "txtFax"
        Me.txtFax.Size = New System.Drawing.Size(128, 20)
        Me.txtFax.TabIndex = 111
        Me.txtFax.Visible = False
        '
        'lblApprovedDate
        '
        Me.lblApprovedDate.AutoSize = True
        Me.lblApprovedDate.Location = New System.Drawing.Point(380, 47)
        Me.lblApprovedDate.Name = "lblApprovedDate"
        Me.lblApprovedDate.Size = New System.Drawing.Size(77, 13)
        Me.lblApprovedDate.TabIndex = 19
        Me.lblApprovedDate.Text = "Approved date"
        '
        'lblMinOrderCharge
        '
        Me.lblMinOrderCharge.AutoSize = True
        Me.lblMinOrderCharge.Location = New System.Drawing.Point(230, 72)
        Me.lblMinOrderCharge.Name = "lblMinOrderCharge"
        Me.lblMinOrderCharge.Size = New System.Drawing.Size(63, 13)
        Me.lblMinOrderCharge.TabIndex = 18
        Me.lblMinOrderCharge.Text = "Min. charge"
        '
        'lblCreditTerms
        '
        Me.lblCreditTerms.AutoSize = True
        Me.lblCreditTerms.Location = New System.Drawing.Point(17, 72)
        Me.lblCreditTerms.Name = "lblCreditTerms"
        Me.lblCreditTerms.Size = New System.Drawing.Size(62, 13)
        Me.lblCreditTerms.TabIndex = 17
        Me.lblCreditTerms.Text = "Credit terms"
        '
        'lblVATNo
        '
        Me.lblVATNo.AutoSize = True
        Me.lblVATNo.Location = New System.Drawing.Point(250, 94)
        Me.lblVATNo.Name = "lblVATNo"
        Me.lblVATNo.Size = New System.Drawing.Size(43, 13)
        Me.lblVATNo.TabIndex = 16
        Me.lblVATNo.Text = "VAT no"
        '
        'lblLastOrderDate
        '
        Me.lblLastOrderDate.AutoSize = True
        Me.lblLastOrderDate.Location = New System.Drawing.Point(14, 94)
        Me.lblLastOrderDate.Name = "lblLastOrderDate"
        Me.lblLastOrderDate.Size = New System.Drawing.Size(66, 13)
        Me.lblLastOrderDate.TabIndex = 15
        Me.lblLastOrderDate.Text = "Last ordered"
        '
        'txtSupplier
        '
        Me.txtSupplier.BackColor = System.Drawing.Color.LemonChiffon
        Me.txtSupplier.Location = New System.Drawing.Point(115, 9)
        Me.txtSupplier.Name = "txtSupplier"
        Me.txtSupplier.Size = New System.Drawing.Size(459, 20)
        Me.txtSupplier.TabIndex = 0
        '
        'lblOnStop
        '
        Me.lblOnStop.AutoSize = True
        Me.lblOnStop.BackColor = System.Drawing.Color.Gold
        Me.lblOnStop.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOnStop.ForeColor = System.Drawing.Color.DarkRed
        Me.lblOnStop.Location = New System.Drawing.Point(6, 30)
        Me.lblOnStop.Name = "lblOnStop"
        Me.lblOnStop.Size = New System.Drawing.Size(74, 16)
        Me.lblOnStop.TabIndex = 78
        Me.lblOnStop.Text = "ON STOP"
        Me.lblOnStop.Visible = False
        '
        'chkPrintPreview
        '
        Me.chkPrintPreview.AutoSize = True
        Me.chkPrintPreview.Location = New System.Drawing.Point(135, 567)
        Me.chkPrintPreview.Name = "chkPrintPreview"
        Me.chkPrintPreview.Size = New System.Drawing.Size(87, 17)
        Me.chkPrintPreview.TabIndex = 74
        Me.chkPrintPreview.Text = "Print preview"
        Me.chkPrintPreview.UseVisualStyleBackColor = True
        '
        'btnDuplicateOrder
        '
        Me.btnDuplicateOrder.Enabled = False
        Me.btnDuplicateOrder.Location = New System.Drawing.Point(289, 558)
        Me.btnDuplicateOrder.Name = "btnDuplicateOrder"
        Me.btnDuplicateOrder.Size = New System.Drawing.Size(76, 31)
        Me.btnDuplicateOrder.TabIndex = 72
        Me.btnDuplicateOrder.Text = "Create copy"
        Me.btnDuplicateOrder.UseVisualStyleBackColor = True
        '
        'lblStockLevel
        '
        Me.lblStockLevel.AutoSize = True
        Me.lblStockLevel.Location = New System.Drawing.Point(827, 208)
        Me.lblStockLevel.Name = "lblStockLevel"
        Me.lblStockLevel.Size = New System.Drawing.Size(60, 13)
        Me.lblStockLevel.TabIndex = 70
        Me.lblStockLevel.Text = "Stock level"
        '
        'cboItemNotes
        '
        Me.cboItemNotes.FormattingEnabled = True
        Me.cboItemNotes.Location = New System.Drawing.Point(99, 205)
        Me.cboItemNotes.MaxLength = 100
        Me.cboItemNotes.Name = "cboItemNotes"
        Me.cboItemNotes.Size = New System.Drawing.Size(498, 21)
        Me.cboItemNotes.TabIndex = 22
        '
        'btnResetPurchase
        '
        Me.btnResetPurchase.Location = New System.Drawing.Point(232, 558)
        Me.btnResetPurchase.Name = "btnResetPurchase"
        Me.btnResetPurchase.Size = New System.Drawing.Size(51, 31)
        Me.btnResetPurchase.TabIndex = 69
        Me.btnResetPurchase.Text = "Reset"
        Me.btnResetPurchase.UseVisualStyleBackColor = True
        '
        'lblOrderNotes
        '
        Me.lblOrderNotes.AutoSize = True
        Me.lblOrderNotes.Location = New System.Drawing.Point(765, 476)
        Me.lblOrderNotes.Name = "lblOrderNotes"
        Me.lblOrderNotes.Size = New System.Drawing.Size(62, 13)
        Me.lblOrderNotes.TabIndex = 65
        Me.lblOrderNotes.Text = "Order notes"
        '
        'lblUnitQty
        '
        Me.lblUnitQty.AutoSize = True
        Me.lblUnitQty.Location = New System.Drawing.Point(815, 160)
        Me.lblUnitQty.Name = "lblUnitQty"
        Me.lblUnitQty.Size = New System.Drawing.Size(49, 13)
        Me.lblUnitQty.TabIndex = 68
        Me.lblUnitQty.Text = "L/Kg/Ea"
        '
        'txtNotes
        '
        Me.txtNotes.Location = New System.Drawing.Point(768, 492)
        Me.txtNotes.MaxLength = 255
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNotes.Size = New System.Drawing.Size(286, 67)
        Me.txtNotes.TabIndex = 64
        '
        'txtStockQty
        '
        Me.txtStockQty.BackColor = System.Drawing.Color.White
        Me.txtStockQty.Enabled = False
        Me.txtStockQty.ForeColor = System.Drawing.Color.Black
        Me.txtStockQty.Location = New System.Drawing.Point(893, 205)
        Me.txtStockQty.Name = "txtStockQty"
        Me.txtStockQty.Size = New System.Drawing.Size(43, 20)
        Me.txtStockQty.TabIndex = 50
        Me.txtStockQty.Text = "0"
        Me.txtStockQty.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtUnitQty
        '
        Me.txtUnitQty.BackColor = System.Drawing.Color.LemonChiffon
        Me.txtUnitQty.Location = New System.Drawing.Point(813, 179)
        Me.txtUnitQty.Name = "txtUnitQty"
        Me.txtUnitQty.Size = New System.Drawing.Size(43, 20)
        Me.txtUnitQty.TabIndex = 49
        Me.txtUnitQty.Text = "1"
        Me.txtUnitQty.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboFAO
        '
        Me.cboFAO.FormattingEnabled = True
        Me.cboFAO.Location = New System.Drawing.Point(70, 483)
        Me.cboFAO.Name = "cboFAO"
        Me.cboFAO.Size = New System.Drawing.Size(182, 21)
        Me.cboFAO.TabIndex = 115
        '
        'btnDeleteItem
        '
        Me.btnDeleteItem.Enabled = False
        Me.btnDeleteItem.Location = New System.Drawing.Point(942, 202)
        Me.btnDeleteItem.Name = "btnDeleteItem"
        Me.btnDeleteItem.Size = New System.Drawing.Size(58, 25)
        Me.btnDeleteItem.TabIndex = 48
        Me.btnDeleteItem.Text = "Delete"
        Me.btnDeleteItem.UseVisualStyleBackColor = True
        '
        'btnPrint
        '
        Me.btnPrint.Enabled = False
        Me.btnPrint.Location = New System.Drawing.Point(70, 559)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(59, 31)
        Me.btnPrint.TabIndex = 45
        Me.btnPrint.Text = "Print"
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(6, 559)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(60, 31)
        Me.btnSave.TabIndex = 44
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnAddItem
        '
        Me.btnAddItem.Location = New System.Drawing.Point(1180, 173)
        Me.btnAddItem.Name = "btnAddItem"
        Me.btnAddItem.Size = New System.Drawing.Size(58, 25)
        Me.btnAddItem.TabIndex = 43
        Me.btnAddItem.Text = "Add item"
        Me.btnAddItem.UseVisualStyleBackColor = True
        '
        'lblLineTotal
        '
        Me.lblLineTotal.AutoSize = True
        Me.lblLineTotal.Location = New System.Drawing.Point(1129, 160)
        Me.lblLineTotal.Name = "lblLineTotal"
        Me.lblLineTotal.Size = New System.Drawing.Size(31, 13)
        Me.lblLineTotal.TabIndex = 14
        Me.lblLineTotal.Text = "Total"
        '
        'lblPricePer
        '
        Me.lblPricePer.AutoSize = True
        Me.lblPricePer.Location = New System.Drawing.Point(1035, 158)
        Me.lblPricePer.Name = "lblPricePer"
        Me.lblPricePer.Size = New System.Drawing.Size(23, 13)
        Me.lblPricePer.TabIndex = 13
        Me.lblPricePer.Text = "Per"
        '
        'lblPrice
        '
        Me.lblPrice.AutoSize = True
        Me.lblPrice.Location = New System.Drawing.Point(965, 160)
        Me.lblPrice.Name = "lblPrice"
        Me.lblPrice.Size = New System.Drawing.Size(31, 13)
        Me.lblPrice.TabIndex = 12
        Me.lblPrice.Text = "Price"
        '
        'lblQty
        '
        Me.lblQty.AutoSize = True
        Me.lblQty.Location = New System.Drawing.Point(890, 160)
        Me.lblQty.Name = "lblQty"
        Me.lblQty.Size = New System.Drawing.Size(23, 13)
        Me.lblQty.TabIndex = 11
        Me.lblQty.Text = "Qty"
        '
        'lblItemLine
        '
        Me.lblItemLine.AutoSize = True
        Me.lblItemLine.Location = New System.Drawing.Point(11, 182)
        Me.lblItemLine.Name = "lblItemLine"
        Me.lblItemLine.Size = New System.Drawing.Size(84, 13)
        Me.lblItemLine.TabIndex = 10
        Me.lblItemLine.Text = "Item line && notes"
        '
        'txtLineTotal
        '
        Me.txtLineTotal.Enabled = False
        Me.txtLineTotal.Location = New System.Drawing.Point(1108, 176)
        Me.txtLineTotal.Name = "txtLineTotal"
        Me.txtLineTotal.Size = New System.Drawing.Size(57, 20)
        Me.txtLineTotal.TabIndex = 9
        Me.txtLineTotal.Text = "0.00"
        Me.txtLineTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPricePer
        '
        Me.txtPricePer.BackColor = System.Drawing.Color.LemonChiffon
        Me.txtPricePer.Location = New System.Drawing.Point(1021, 179)
        Me.txtPricePer.Name = "txtPricePer"
        Me.txtPricePer.Size = New System.Drawing.Size(43, 20)
        Me.txtPricePer.TabIndex = 8
        Me.txtPricePer.Text = "1"
        Me.txtPricePer.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtPrice
        '
        Me.txtPrice.BackColor = System.Drawing.Color.LemonChiffon
        Me.txtPrice.Location = New System.Drawing.Point(945, 179)
        Me.txtPrice.Name = "txtPrice"
        Me.txtPrice.Size = New System.Drawing.Size(55, 20)
        Me.txtPrice.TabIndex = 7
        Me.txtPrice.Text = "0.00"
        Me.txtPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtQty
        '
        Me.txtQty.BackColor = System.Drawing.Color.LemonChiffon
        Me.txtQty.Location = New System.Drawing.Point(862, 179)
        Me.txtQty.Name = "txtQty"
        Me.txtQty.Size = New System.Drawing.Size(69, 20)
        Me.txtQty.TabIndex = 6
        Me.txtQty.Text = "1"
        Me.txtQty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtItemLine
        '
        Me.txtItemLine.BackColor = System.Drawing.Color.LemonChiffon
        Me.txtItemLine.Location = New System.Drawing.Point(99, 179)
        Me.txtItemLine.MaxLength = 150
        Me.txtItemLine.Name = "txtItemLine"
        Me.txtItemLine.Size = New System.Drawing.Size(498, 20)
        Me.txtItemLine.TabIndex = 5
        '
        'dgvItemLines
        '
        Me.dgvItemLines.AllowUserToAddRows = False
        Me.dgvItemLines.AllowUserToDeleteRows = False
        Me.dgvItemLines.AllowUserToOrderColumns = True
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.ControlLight
        Me.dgvItemLines.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvItemLines.BackgroundColor = System.Drawing.Color.LightSteelBlue
        Me.dgvItemLines.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvItemLines.Location = New System.Drawing.Point(8, 232)
        Me.dgvItemLines.Name = "dgvItemLines"
        Me.dgvItemLines.RowHeadersVisible = False
        Me.dgvItemLines.Size = New System.Drawing.Size(1246, 219)
        Me.dgvItemLines.TabIndex = 4
        '
        'txtOrderDate
        '
        Me.txtOrderDate.Enabled = False
        Me.txtOrderDate.Location = New System.Drawing.Point(636, 457)
        Me.txtOrderDate.Name = "txtOrderDate"
        Me.txtOrderDate.Size = New System.Drawing.Size(117, 20)
        Me.txtOrderDate.TabIndex = 3
        Me.txtOrderDate.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtOrderNo
        '
        Me.txtOrderNo.Enabled = False
        Me.txtOrderNo.Location = New System.Drawing.Point(71, 457)
        Me.txtOrderNo.Name = "txtOrderNo"
        Me.txtOrderNo.Size = New System.Drawing.Size(73, 20)
        Me.txtOrderNo.TabIndex = 2
        Me.txtOrderNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'tabPurchaseList
        '
        Me.tabPurchaseList.BackColor = System.Drawing.Color.LightSteelBlue
        Me.tabPurchaseList.Controls.Add(Me.btnRefresh)
        Me.tabPurchaseList.Controls.Add(Me.lblSearchRecord)
        Me.tabPurchaseList.Controls.Add(Me.btnSearch)
        Me.tabPurchaseList.Controls.Add(Me.txtSearch)
        Me.tabPurchaseList.Controls.Add(Me.chkShowAll)
        Me.tabPurchaseList.Controls.Add(Me.radBoth)
        Me.tabPurchaseList.Controls.Add(Me.radPurchase)
        Me.tabPurchaseList.Controls.Add(Me.radRequisitions)
        Me.tabPurchaseList.Controls.Add(Me.btnEditPurchase)
        Me.tabPurchaseList.Controls.Add(Me.lblPurchaseOrdersSince)
        Me.tabPurchaseList.Controls.Add(Me.dtpPurchaseDate)
        Me.tabPurchaseList.Controls.Add(Me.dgvOrderList)
        Me.tabPurchaseList.Location = New System.Drawing.Point(4, 22)
        Me.tabPurchaseList.Name = "tabPurchaseList"
        Me.tabPurchaseList.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPurchaseList.Size = New System.Drawing.Size(1263, 596)
        Me.tabPurchaseList.TabIndex = 1
        Me.tabPurchaseList.Text = "Order List"
        '
        'btnRefresh
        '
        Me.btnRefresh.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRefresh.Location = New System.Drawing.Point(890, 557)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(76, 30)
        Me.btnRefresh.TabIndex = 77
        Me.btnRefresh.Text = "Refresh"
        Me.btnRefresh.UseVisualStyleBackColor = True
        '
        'lblSearchRecord
        '
        Me.lblSearchRecord.AutoSize = True
        Me.lblSearchRecord.Location = New System.Drawing.Point(686, 543)
        Me.lblSearchRecord.Name = "lblSearchRecord"
        Me.lblSearchRecord.Size = New System.Drawing.Size(200, 13)
        Me.lblSearchRecord.TabIndex = 76
        Me.lblSearchRecord.Text = "Search any part of the document number"
        '
        'btnSearch
        '
        Me.btnSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSearch.Location = New System.Drawing.Point(808, 557)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(76, 30)
        Me.btnSearch.TabIndex = 75
        Me.btnSearch.Text = "Search"
        Me.btnSearch.UseVisualStyleBackColor = True
        '
        'txtSearch
        '
        Me.txtSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSearch.Location = New System.Drawing.Point(689, 559)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(113, 26)
        Me.txtSearch.TabIndex = 74
        '
        'chkShowAll
        '
        Me.chkShowAll.AutoSize = True
        Me.chkShowAll.Location = New System.Drawing.Point(125, 545)
        Me.chkShowAll.Name = "chkShowAll"
        Me.chkShowAll.Size = New System.Drawing.Size(104, 17)
        Me.chkShowAll.TabIndex = 16
        Me.chkShowAll.Text = "Show all records"
        Me.chkShowAll.UseVisualStyleBackColor = True
        '
        'radBoth
        '
        Me.radBoth.AutoSize = True
        Me.radBoth.Checked = True
        Me.radBoth.Location = New System.Drawing.Point(473, 524)
        Me.radBoth.Name = "radBoth"
        Me.radBoth.Size = New System.Drawing.Size(182, 17)
        Me.radBoth.TabIndex = 15
        Me.radBoth.TabStop = True
        Me.radBoth.Text = "Requisitions and purchase orders"
        Me.radBoth.UseVisualStyleBackColor = True
        '
        'radPurchase
        '
        Me.radPurchase.AutoSize = True
        Me.radPurchase.Location = New System.Drawing.Point(473, 568)
        Me.radPurchase.Name = "radPurchase"
        Me.radPurchase.Size = New System.Drawing.Size(102, 17)
        Me.radPurchase.TabIndex = 14
        Me.radPurchase.Text = "Purchase orders"
        Me.radPurchase.UseVisualStyleBackColor = True
        '
        'radRequisitions
        '
        Me.radRequisitions.AutoSize = True
        Me.radRequisitions.Location = New System.Drawing.Point(473, 545)
        Me.radRequisitions.Name = "radRequisitions"
        Me.radRequisitions.Size = New System.Drawing.Size(82, 17)
        Me.radRequisitions.TabIndex = 13
        Me.radRequisitions.Text = "Requisitions"
        Me.radRequisitions.UseVisualStyleBackColor = True
        '
        'btnEditPurchase
        '
        Me.btnEditPurchase.Enabled = False
        Me.btnEditPurchase.Location = New System.Drawing.Point(11, 538)
        Me.btnEditPurchase.Name = "btnEditPurchase"
        Me.btnEditPurchase.Size = New System.Drawing.Size(93, 38)
        Me.btnEditPurchase.TabIndex = 12
        Me.btnEditPurchase.Text = "<Edit"
        Me.btnEditPurchase.UseVisualStyleBackColor = True
        '
        'lblPurchaseOrdersSince
        '
        Me.lblPurchaseOrdersSince.AutoSize = True
        Me.lblPurchaseOrdersSince.Location = New System.Drawing.Point(125, 565)
        Me.lblPurchaseOrdersSince.Name = "lblPurchaseOrdersSince"
        Me.lblPurchaseOrdersSince.Size = New System.Drawing.Size(75, 13)
        Me.lblPurchaseOrdersSince.TabIndex = 11
        Me.lblPurchaseOrdersSince.Text = "Records since"
        '
        'dtpPurchaseDate
        '
        Me.dtpPurchaseDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpPurchaseDate.Location = New System.Drawing.Point(205, 565)
        Me.dtpPurchaseDate.Name = "dtpPurchaseDate"
        Me.dtpPurchaseDate.Size = New System.Drawing.Size(113, 20)
        Me.dtpPurchaseDate.TabIndex = 7
        '
        'dgvOrderList
        '
        Me.dgvOrderList.AllowUserToAddRows = False
        Me.dgvOrderList.AllowUserToDeleteRows = False
        Me.dgvOrderList.AllowUserToOrderColumns = True
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dgvOrderList.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle2
        Me.dgvOrderList.BackgroundColor = System.Drawing.Color.LightSteelBlue
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvOrderList.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dgvOrderList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvOrderList.Location = New System.Drawing.Point(8, 7)
        Me.dgvOrderList.Name = "dgvOrderList"
        Me.dgvOrderList.ReadOnly = True
        Me.dgvOrderList.RowHeadersWidth = 28
        Me.dgvOrderList.Size = New System.Drawing.Size(1246, 511)
        Me.dgvOrderList.TabIndex = 0
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(1201, 633)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(63, 31)
        Me.btnExit.TabIndex = 46
        Me.btnExit.Text = "Exit"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'pnlAttachPDF
        '
        Me.pnlAttachPDF.BackColor = System.Drawing.Color.Transparent
        Me.pnlAttachPDF.Controls.Add(Me.lblAttachPDF)
        Me.pnlAttachPDF.Location = New System.Drawing.Point(1010, 642)
        Me.pnlAttachPDF.Name = "pnlAttachPDF"
        Me.pnlAttachPDF.Size = New System.Drawing.Size(154, 22)
        Me.pnlAttachPDF.TabIndex = 94
        Me.pnlAttachPDF.Visible = False
        '
        'lblAttachPDF
        '
        Me.lblAttachPDF.AutoSize = True
        Me.lblAttachPDF.Location = New System.Drawing.Point(15, 0)
        Me.lblAttachPDF.Name = "lblAttachPDF"
        Me.lblAttachPDF.Size = New System.Drawing.Size(124, 13)
        Me.lblAttachPDF.TabIndex = 0
        Me.lblAttachPDF.Text = "Attaching PDF to email..."
        '
        'tmrPnlRecListInvisible
        '
        Me.tmrPnlRecListInvisible.Interval = 200
        '
        'ppdPrintPreview
        '
        Me.ppdPrintPreview.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.ppdPrintPreview.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.ppdPrintPreview.ClientSize = New System.Drawing.Size(400, 300)
        Me.ppdPrintPreview.Enabled = True
        Me.ppdPrintPreview.Icon = CType(resources.GetObject("ppdPrintPreview.Icon"), System.Drawing.Icon)
        Me.ppdPrintPreview.Name = "ppdPrintPreview"
        Me.ppdPrintPreview.Visible = False
        '
        'pdgPrint
        '
        Me.pdgPrint.UseEXDialog = True
        '
        'tmrAttachPDFtoEmail
        '
        Me.tmrAttachPDFtoEmail.Interval = 3500
        '
        'frmPurchase
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ClientSize = New System.Drawing.Size(1277, 665)
        Me.Controls.Add(Me.tabPurcahsing)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.pnlAttachPDF)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmPurchase"
        Me.ShowInTaskbar = False
        Me.Text = "Purchase"
        Me.tabPurcahsing.ResumeLayout(False)
        Me.tabPurcahseOrder.ResumeLayout(False)
        Me.tabPurcahseOrder.PerformLayout()
        Me.pnlRecList.ResumeLayout(False)
        Me.tabSupplierDetails.ResumeLayout(False)
        Me.tabAccountDetails.ResumeLayout(False)
        Me.tabAccountDetails.PerformLayout()
        CType(Me.dgvItemLines, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPurchaseList.ResumeLayout(False)
        Me.tabPurchaseList.PerformLayout()
        CType(Me.dgvOrderList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlAttachPDF.ResumeLayout(False)
        Me.pnlAttachPDF.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents tabPurcahsing As System.Windows.Forms.TabControl
    Friend WithEvents tabPurcahseOrder As System.Windows.Forms.TabPage
    Friend WithEvents btnRec As System.Windows.Forms.Button
    Friend WithEvents lblRec As System.Windows.Forms.Label
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents lblFAO As System.Windows.Forms.Label
    Friend WithEvents lblVATPercent As System.Windows.Forms.Label
    Friend WithEvents lblVATRate As System.Windows.Forms.Label
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents lblVAT As System.Windows.Forms.Label
    Friend WithEvents lblDateReq As System.Windows.Forms.Label
    Friend WithEvents txtTotal As System.Windows.Forms.TextBox
    Friend WithEvents lblOrderValue As System.Windows.Forms.Label
    Friend WithEvents txtVatRate As System.Windows.Forms.TextBox
    Friend WithEvents txtVAT As System.Windows.Forms.TextBox
    Friend WithEvents lblOrderPlacedBy As System.Windows.Forms.Label
    Friend WithEvents lblType As System.Windows.Forms.Label
    Friend WithEvents lblOrderType As System.Windows.Forms.Label
    Friend WithEvents lblOrderLines As System.Windows.Forms.Label
    Friend WithEvents lblOrderMethod As System.Windows.Forms.Label
    Friend WithEvents lblReference As System.Windows.Forms.Label
    Friend WithEvents cboOrderType As System.Windows.Forms.ComboBox
    Friend WithEvents tabSupplierDetails As System.Windows.Forms.TabControl
    Friend WithEvents lblSearchSupplier As System.Windows.Forms.Label
    Friend WithEvents lblNotes As System.Windows.Forms.Label
    Friend WithEvents lblReApproveDate As System.Windows.Forms.Label
    Friend WithEvents lblEmail As System.Windows.Forms.Label
    Friend WithEvents lblPhone As System.Windows.Forms.Label
    Friend WithEvents lblAccNo As System.Windows.Forms.Label
    Friend WithEvents lblCreditLimit As System.Windows.Forms.Label
    Friend WithEvents lblApprovedDate As System.Windows.Forms.Label
    Friend WithEvents lblMinOrderCharge As System.Windows.Forms.Label
    Friend WithEvents lblCreditTerms As System.Windows.Forms.Label
    Friend WithEvents lblVATNo As System.Windows.Forms.Label
    Friend WithEvents lblLastOrderDate As System.Windows.Forms.Label
    Friend WithEvents btnDuplicateOrder As System.Windows.Forms.Button
    Friend WithEvents lblStockLevel As System.Windows.Forms.Label
    Friend WithEvents btnResetPurchase As System.Windows.Forms.Button
    Friend WithEvents lblOrderNotes As System.Windows.Forms.Label
    Friend WithEvents lblUnitQty As System.Windows.Forms.Label
    Friend WithEvents cboFAO As System.Windows.Forms.ComboBox
    Friend WithEvents btnDeleteItem As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnAddItem As System.Windows.Forms.Button
    Friend WithEvents lblLineTotal As System.Windows.Forms.Label
    Friend WithEvents lblPricePer As System.Windows.Forms.Label
    Friend WithEvents lblPrice As System.Windows.Forms.Label
    Friend WithEvents lblQty As System.Windows.Forms.Label
    Friend WithEvents lblItemLine As System.Windows.Forms.Label
    Friend WithEvents tabPurchaseList As System.Windows.Forms.TabPage
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents lblSearchRecord As System.Windows.Forms.Label
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents btnEditPurchase As System.Windows.Forms.Button
    Friend WithEvents lblPurchaseOrdersSince As System.Windows.Forms.Label
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents pnlAttachPDF As System.Windows.Forms.Panel
    Friend WithEvents lblAttachPDF As System.Windows.Forms.Label
    Friend WithEvents tmrAttachPDFtoEmail As System.Windows.Forms.Timer
End Class
