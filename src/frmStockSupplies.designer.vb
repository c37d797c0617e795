Partial Class frmStockSupplies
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle42 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle43 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle44 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle45 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle46 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle47 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle48 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle49 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle50 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle51 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle52 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle53 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle54 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle55 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle56 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle57 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle58 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStockSupplies))
        Dim DataGridViewCellStyle59 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle60 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle61 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.tabStockSupplies = New System.Windows.Forms.TabControl()
        Me.tabProductStock = New System.Windows.Forms.TabPage()
        Me.pnlOrders = New System.Windows.Forms.Panel()
        Me.btnCloseOrders = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dgvOrders = New System.Windows.Forms.DataGridView()
        Me.txtBarcode = New System.Windows.Forms.TextBox()
        Me.chkBarcode = New System.Windows.Forms.CheckBox()
        Me.pnlAttachedDocuments = New System.Windows.Forms.Panel()
        Me.btnCancelDocument = New System.Windows.Forms.Button()
        Me.btnChangeDocument = New System.Windows.Forms.Button()
        Me.btnAddUpdateDocument = New System.Windows.Forms.Button()
        Me.txtDocumentNotes = New System.Windows.Forms.TextBox()
        Me.lblDocumentPath = New System.Windows.Forms.Label()
        Me.txtDocument = New System.Windows.Forms.TextBox()
        Me.lblDocumentNotes = New System.Windows.Forms.Label()
        Me.txtDocumentPath = New System.Windows.Forms.TextBox()
        Me.lblDocument = New System.Windows.Forms.Label()
        Me.cboDocumentType = New System.Windows.Forms.ComboBox()
        Me.lblDocumentType = New System.Windows.Forms.Label()
        Me.btnAttachDocs = New System.Windows.Forms.Button()
        Me.pnlDocuments = New System.Windows.Forms.Panel()
        Me.btnDeleteDocument = New System.Windows.Forms.Button()
        Me.btnEditDocument = New System.Windows.Forms.Button()
        Me.btnOpenDocument = New System.Windows.Forms.Button()
        Me.btnPrintDocument = New System.Windows.Forms.Button()
        Me.btnAttachNewDocument = New System.Windows.Forms.Button()
        Me.dgvAttachedDocuments = New System.Windows.Forms.DataGridView()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.radShowAllQtys = New System.Windows.Forms.RadioButton()
        Me.pbrStock = New System.Windows.Forms.ProgressBar()
        Me.radShowZeroQtys = New System.Windows.Forms.RadioButton()
        Me.radOnlyInStock = New System.Windows.Forms.RadioButton()
        Me.radShowQtysAtMin = New System.Windows.Forms.RadioButton()
        Me.pnlStockAdd = New System.Windows.Forms.Panel()
        Me.lblShelfLife = New System.Windows.Forms.Label()
        Me.txtShelfLife = New System.Windows.Forms.TextBox()
        Me.lblGRN = New System.Windows.Forms.Label()
        Me.txtGRN = New System.Windows.Forms.TextBox()
        Me.lblCert = New System.Windows.Forms.Label()
        Me.txtCert = New System.Windows.Forms.TextBox()
        Me.chkWhenOpened = New System.Windows.Forms.CheckBox()
        Me.lbllku = New System.Windows.Forms.Label()
        Me.lblValue = New System.Windows.Forms.Label()
        Me.lblLKG = New System.Windows.Forms.Label()
        Me.lblTotalUnits = New System.Windows.Forms.Label()
        Me.lblUnitQty = New System.Windows.Forms.Label()
        Me.txtTotalUnits = New System.Windows.Forms.TextBox()
        Me.txtQtyUnits = New System.Windows.Forms.TextBox()
        Me.lblUnits = New System.Windows.Forms.Label()
        Me.lblPax = New System.Windows.Forms.Label()
        Me.txtUnits = New System.Windows.Forms.TextBox()
        Me.txtValue = New System.Windows.Forms.TextBox()
        Me.lblBatchDetail = New System.Windows.Forms.Label()
        Me.txtBatchDetail = New System.Windows.Forms.TextBox()
        Me.btnAmendStock = New System.Windows.Forms.Button()
        Me.lblStockBatchNo = New System.Windows.Forms.Label()
        Me.lblDept = New System.Windows.Forms.Label()
        Me.lblMinStockLevel = New System.Windows.Forms.Label()
        Me.lblStockQty = New System.Windows.Forms.Label()
        Me.lblBatchQty = New System.Windows.Forms.Label()
        Me.txtMinStockLevel = New System.Windows.Forms.TextBox()
        Me.txtStockQty = New System.Windows.Forms.TextBox()
        Me.txtBatchQty = New System.Windows.Forms.TextBox()
        Me.cboBatchNo = New System.Windows.Forms.ComboBox()
        Me.cboDept = New System.Windows.Forms.ComboBox()
        Me.txtQtyInOut = New System.Windows.Forms.TextBox()
        Me.lblBatchNo = New System.Windows.Forms.Label()
        Me.lblProductItem = New System.Windows.Forms.Label()
        Me.chkUseBy = New System.Windows.Forms.CheckBox()
        Me.chkExpiry = New System.Windows.Forms.CheckBox()
        Me.dtpUseBy = New System.Windows.Forms.DateTimePicker()
        Me.dtpExpiry = New System.Windows.Forms.DateTimePicker()
        Me.txtBatchNo = New System.Windows.Forms.TextBox()
        Me.txtStockItem = New System.Windows.Forms.TextBox()
        Me.lblStoreLocation = New System.Windows.Forms.Label()
        Me.lblTypeOfProduct = New System.Windows.Forms.Label()
        Me.cboStoreLocation = New System.Windows.Forms.ComboBox()
        Me.cboTypeOfProduct = New System.Windows.Forms.ComboBox()
        Me.btnExitStock = New System.Windows.Forms.Button()
        Me.btnEditProduct = New System.Windows.Forms.Button()
        Me.btnResetStock = New System.Windows.Forms.Button()
        Me.lblReOrder = New System.Windows.Forms.Label()
        Me.btnRemoveStock = New System.Windows.Forms.Button()
        Me.btnAddNewStock = New System.Windows.Forms.Button()
        Me.btnSaveStock = New System.Windows.Forms.Button()
        Me.chkOnlySupplierStock = New System.Windows.Forms.CheckBox()
        Me.cboSupplier = New System.Windows.Forms.ComboBox()
        Me.dgvStockLevel = New System.Windows.Forms.DataGridView()
        Me.tabAddPurchasedStock = New System.Windows.Forms.TabPage()
        Me.pnlAddStock = New System.Windows.Forms.Panel()
        Me.dgvUnbookedIn = New System.Windows.Forms.DataGridView()
        Me.lblSupplierDeliveryNote = New System.Windows.Forms.Label()
        Me.txtDeliveryNoteNo = New System.Windows.Forms.TextBox()
        Me.lblEnterPurchaseOrder = New System.Windows.Forms.Label()
        Me.btnAddStock = New System.Windows.Forms.Button()
        Me.btnStockAll = New System.Windows.Forms.Button()
        Me.dgvOrderedItems = New System.Windows.Forms.DataGridView()
        Me.txtPurchaseOrder = New System.Windows.Forms.TextBox()
        Me.tabStockTransactions = New System.Windows.Forms.TabPage()
        Me.lblShowProducts = New System.Windows.Forms.Label()
        Me.lblTransactionsSince = New System.Windows.Forms.Label()
        Me.dtpTransactions = New System.Windows.Forms.DateTimePicker()
        Me.radStockOut = New System.Windows.Forms.RadioButton()
        Me.radStockIn = New System.Windows.Forms.RadioButton()
        Me.radStockInOut = New System.Windows.Forms.RadioButton()
        Me.cboStockItem = New System.Windows.Forms.ComboBox()
        Me.dgvStockTransactions = New System.Windows.Forms.DataGridView()
        Me.tabAddEditProducts = New System.Windows.Forms.TabPage()
        Me.pnlRecList = New System.Windows.Forms.Panel()
        Me.lstRecList = New System.Windows.Forms.ListBox()
        Me.txtOriginalPrice = New System.Windows.Forms.TextBox()
        Me.lblTotalPrice = New System.Windows.Forms.Label()
        Me.txtTotalPrice = New System.Windows.Forms.TextBox()
        Me.dtpLastPriced = New System.Windows.Forms.DateTimePicker()
        Me.lblPreviousPrice = New System.Windows.Forms.Label()
        Me.lblLastPriced = New System.Windows.Forms.Label()
        Me.txtLastPrice = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblReachRecord = New System.Windows.Forms.Label()
        Me.tabReach = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.dgvChemical = New System.Windows.Forms.DataGridView()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.lblOpenProduct = New System.Windows.Forms.Label()
        Me.dgvReach = New System.Windows.Forms.DataGridView()
        Me.txtRPID = New System.Windows.Forms.TextBox()
        Me.btnChemical = New System.Windows.Forms.Button()
        Me.panReach = New System.Windows.Forms.Panel()
        Me.btmRemove = New System.Windows.Forms.Button()
        Me.btnAddtoProduct = New System.Windows.Forms.Button()
        Me.txtLinkNotes = New System.Windows.Forms.TextBox()
        Me.lblUKReach = New System.Windows.Forms.Label()
        Me.lblReachNote = New System.Windows.Forms.Label()
        Me.lblReach = New System.Windows.Forms.Label()
        Me.txtChemicalNotes = New System.Windows.Forms.TextBox()
        Me.lblProductNotes = New System.Windows.Forms.Label()
        Me.txtCAS = New System.Windows.Forms.TextBox()
        Me.lblCAS = New System.Windows.Forms.Label()
        Me.lblECList = New System.Windows.Forms.Label()
        Me.txtECList = New System.Windows.Forms.TextBox()
        Me.txtLink = New System.Windows.Forms.TextBox()
        Me.txtID = New System.Windows.Forms.TextBox()
        Me.txtChemical = New System.Windows.Forms.TextBox()
        Me.btnAttachments = New System.Windows.Forms.Button()
        Me.lblSearchChemical = New System.Windows.Forms.Label()
        Me.chkHide = New System.Windows.Forms.CheckBox()
        Me.lblShelfDays = New System.Windows.Forms.Label()
        Me.txtShelfDays = New System.Windows.Forms.TextBox()
        Me.chkWhenOpen = New System.Windows.Forms.CheckBox()
        Me.btnDeleteProduct = New System.Windows.Forms.Button()
        Me.lblTotalStock = New System.Windows.Forms.Label()
        Me.txtTotalStock = New System.Windows.Forms.TextBox()
        Me.lblCommonName = New System.Windows.Forms.Label()
        Me.txtCommonName = New System.Windows.Forms.TextBox()
        Me.lblStoreName = New System.Windows.Forms.Label()
        Me.cboStoreName = New System.Windows.Forms.ComboBox()
        Me.txtRefName = New System.Windows.Forms.TextBox()
        Me.chkChemical = New System.Windows.Forms.CheckBox()
        Me.btnExitProducts = New System.Windows.Forms.Button()
        Me.lblProductType = New System.Windows.Forms.Label()
        Me.cboProductType = New System.Windows.Forms.ComboBox()
        Me.lblInventryCode = New System.Windows.Forms.Label()
        Me.txtInventryCode = New System.Windows.Forms.TextBox()
        Me.chkAnyPartOfName = New System.Windows.Forms.CheckBox()
        Me.btnResetProduct = New System.Windows.Forms.Button()
        Me.btnSaveProduct = New System.Windows.Forms.Button()
        Me.lblNotes = New System.Windows.Forms.Label()
        Me.txtProductNotes = New System.Windows.Forms.TextBox()
        Me.lblPricePerUnitQty = New System.Windows.Forms.Label()
        Me.lblQtyUnit = New System.Windows.Forms.Label()
        Me.lblInitialStock = New System.Windows.Forms.Label()
        Me.lblMinStock = New System.Windows.Forms.Label()
        Me.lblPricePer = New System.Windows.Forms.Label()
        Me.lblPrice = New System.Windows.Forms.Label()
        Me.lblPackage = New System.Windows.Forms.Label()
        Me.lblProductCode = New System.Windows.Forms.Label()
        Me.lblProductName = New System.Windows.Forms.Label()
        Me.lblSupplier = New System.Windows.Forms.Label()
        Me.txtQtyUnit = New System.Windows.Forms.TextBox()
        Me.txtInitialStock = New System.Windows.Forms.TextBox()
        Me.txtMinStock = New System.Windows.Forms.TextBox()
        Me.txtPricePer = New System.Windows.Forms.TextBox()
        Me.txtPrice = New System.Windows.Forms.TextBox()
        Me.cboPackaged = New System.Windows.Forms.ComboBox()
        Me.txtProductCode = New System.Windows.Forms.TextBox()
        Me.txtProductName = New System.Windows.Forms.TextBox()
        Me.txtSupplier = New System.Windows.Forms.TextBox()
        Me.chkShowOrders = New System.Windows.Forms.CheckBox()
        Me.lblUsername = New System.Windows.Forms.Label()
        Me.txtUserName = New System.Windows.Forms.TextBox()
        Me.txtStockDate = New System.Windows.Forms.TextBox()
        Me.tmrDateRefresh = New System.Windows.Forms.Timer(Me.components)
        Me.tmrPnlRecListInvisible = New System.Windows.Forms.Timer(Me.components)
        Me.chkShowWaste = New System.Windows.Forms.CheckBox()
        Me.filAttachedDocuments = New System.Windows.Forms.OpenFileDialog()
        Me.tmrBarcode = New System.Windows.Forms.Timer(Me.components)
        Me.chkShowHidden = New System.Windows.Forms.CheckBox()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.tmrRPID = New System.Windows.Forms.Timer(Me.components)
        Me.colTick = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colON = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSupplier = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colIL = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colQty = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colUnitQty = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAdd = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colNotes = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colStocked = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colBatchNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCert = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colGRN = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colExDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colUseBy = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colOIR = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colOSL = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDel = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tabStockSupplies.SuspendLayout()
        Me.tabProductStock.SuspendLayout()
        Me.pnlOrders.SuspendLayout()
        CType(Me.dgvOrders, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlAttachedDocuments.SuspendLayout()
        Me.pnlDocuments.SuspendLayout()
        CType(Me.dgvAttachedDocuments, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlStockAdd.SuspendLayout()
        CType(Me.dgvStockLevel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabAddPurchasedStock.SuspendLayout()
        Me.pnlAddStock.SuspendLayout()
        CType(Me.dgvUnbookedIn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvOrderedItems, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabStockTransactions.SuspendLayout()
        CType(Me.dgvStockTransactions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabAddEditProducts.SuspendLayout()
        Me.pnlRecList.SuspendLayout()
        Me.tabReach.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.dgvChemical, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.dgvReach, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panReach.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabStockSupplies
        '
        Me.tabStockSupplies.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabStockSupplies.Controls.Add(Me.tabProductStock)
        Me.tabStockSupplies.Controls.Add(Me.tabAddPurchasedStock)
        Me.tabStockSupplies.Controls.Add(Me.tabStockTransactions)
        Me.tabStockSupplies.Controls.Add(Me.tabAddEditProducts)
        Me.tabStockSupplies.Location = New System.Drawing.Point(5, 30)
        Me.tabStockSupplies.Name = "tabStockSupplies"
        Me.tabStockSupplies.SelectedIndex = 0
        Me.tabStockSupplies.Size = New System.Drawing.Size(1227, 616)
        Me.tabStockSupplies.TabIndex = 0
        '
        'tabProductStock
        '
        Me.tabProductStock.BackColor = System.Drawing.Color.LightSteelBlue
        Me.tabProductStock.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tabProductStock.Controls.Add(Me.pnlOrders)
        Me.tabProductStock.Controls.Add(Me.txtBarcode)
        Me.tabProductStock.Controls.Add(Me.chkBarcode)
        Me.tabProductStock.Controls.Add(Me.pnlAttachedDocuments)
        Me.tabProductStock.Controls.Add(Me.btnAttachDocs)
        Me.tabProductStock.Controls.Add(Me.pnlDocuments)
        Me.tabProductStock.Controls.Add(Me.txtSearch)
        Me.tabProductStock.Controls.Add(Me.radShowAllQtys)
        Me.tabProductStock.Controls.Add(Me.pbrStock)
        Me.tabProductStock.Controls.Add(Me.radShowZeroQtys)
        Me.tabProductStock.Controls.Add(Me.radOnlyInStock)
        Me.tabProductStock.Controls.Add(Me.radShowQtysAtMin)
        Me.tabProductStock.Controls.Add(Me.pnlStockAdd)
        Me.tabProductStock.Controls.Add(Me.lblStoreLocation)
        Me.tabProductStock.Controls.Add(Me.lblTypeOfProduct)
        Me.tabProductStock.Controls.Add(Me.cboStoreLocation)
        Me.tabProductStock.Controls.Add(Me.cboTypeOfProduct)
        Me.tabProductStock.Controls.Add(Me.btnExitStock)
        Me.tabProductStock.Controls.Add(Me.btnEditProduct)
        Me.tabProductStock.Controls.Add(Me.btnResetStock)
        Me.tabProductStock.Controls.Add(Me.lblReOrder)
        Me.tabProductStock.Controls.Add(Me.btnRemoveStock)
        Me.tabProductStock.Controls.Add(Me.btnAddNewStock)
        Me.tabProductStock.Controls.Add(Me.btnSaveStock)
        Me.tabProductStock.Controls.Add(Me.chkOnlySupplierStock)
        Me.tabProductStock.Controls.Add(Me.cboSupplier)
        Me.tabProductStock.Controls.Add(Me.dgvStockLevel)
        Me.tabProductStock.Location = New System.Drawing.Point(4, 22)
        Me.tabProductStock.Name = "tabProductStock"
        Me.tabProductStock.Padding = New System.Windows.Forms.Padding(3)
        Me.tabProductStock.Size = New System.Drawing.Size(1219, 590)
        Me.tabProductStock.TabIndex = 0
        Me.tabProductStock.Text = "Product Stock"
        '
        'pnlOrders
        '
        Me.pnlOrders.Controls.Add(Me.btnCloseOrders)
        Me.pnlOrders.Controls.Add(Me.Label1)
        Me.pnlOrders.Controls.Add(Me.dgvOrders)
        Me.pnlOrders.Location = New System.Drawing.Point(529, 124)
        Me.pnlOrders.Name = "pnlOrders"
        Me.pnlOrders.Size = New System.Drawing.Size(496, 198)
        Me.pnlOrders.TabIndex = 40
        Me.pnlOrders.Visible = False
        '
        'btnCloseOrders
        '
        Me.btnCloseOrders.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCloseOrders.Location = New System.Drawing.Point(439, 171)
        Me.btnCloseOrders.Name = "btnCloseOrders"
        Me.btnCloseOrders.Size = New System.Drawing.Size(54, 24)
        Me.btnCloseOrders.TabIndex = 34
        Me.btnCloseOrders.Text = "Close"
        Me.btnCloseOrders.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(68, 13)
        Me.Label1.TabIndex = 33
        Me.Label1.Text = "Order History"
        '
        'dgvOrders
        '
        Me.dgvOrders.AllowUserToAddRows = False
        Me.dgvOrders.AllowUserToDeleteRows = False
        DataGridViewCellStyle42.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dgvOrders.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle42
        Me.dgvOrders.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvOrders.BackgroundColor = System.Drawing.Color.Gray
        DataGridViewCellStyle43.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle43.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle43.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle43.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle43.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle43.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle43.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvOrders.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle43
        Me.dgvOrders.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvOrders.Location = New System.Drawing.Point(3, 20)
        Me.dgvOrders.Name = "dgvOrders"
        Me.dgvOrders.RowHeadersVisible = False
        Me.dgvOrders.RowHeadersWidth = 28
        Me.dgvOrders.Size = New System.Drawing.Size(490, 145)
        Me.dgvOrders.TabIndex = 1
        '
        'txtBarcode
        '
        Me.txtBarcode.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtBarcode.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBarcode.Location = New System.Drawing.Point(763, 540)
        Me.txtBarcode.Name = "txtBarcode"
        Me.txtBarcode.Size = New System.Drawing.Size(171, 44)
        Me.txtBarcode.TabIndex = 39
        Me.txtBarcode.Visible = False
        '
        'chkBarcode
        '
        Me.chkBarcode.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkBarcode.AutoSize = True
        Me.chkBarcode.Location = New System.Drawing.Point(619, 554)
        Me.chkBarcode.Name = "chkBarcode"
        Me.chkBarcode.Size = New System.Drawing.Size(87, 17)
        Me.chkBarcode.TabIndex = 38
        Me.chkBarcode.Text = "Use barcode"
        Me.chkBarcode.UseVisualStyleBackColor = True
        '
        'pnlAttachedDocuments
        '
        Me.pnlAttachedDocuments.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlAttachedDocuments.BackColor = System.Drawing.Color.Silver
        Me.pnlAttachedDocuments.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pnlAttachedDocuments.Controls.Add(Me.btnCancelDocument)
        Me.pnlAttachedDocuments.Controls.Add(Me.btnChangeDocument)
        Me.pnlAttachedDocuments.Controls.Add(Me.btnAddUpdateDocument)
        Me.pnlAttachedDocuments.Controls.Add(Me.txtDocumentNotes)
        Me.pnlAttachedDocuments.Controls.Add(Me.lblDocumentPath)
        Me.pnlAttachedDocuments.Controls.Add(Me.txtDocument)
        Me.pnlAttachedDocuments.Controls.Add(Me.lblDocumentNotes)
        Me.pnlAttachedDocuments.Controls.Add(Me.txtDocumentPath)
        Me.pnlAttachedDocuments.Controls.Add(Me.lblDocument)
        Me.pnlAttachedDocuments.Controls.Add(Me.cboDocumentType)
        Me.pnlAttachedDocuments.Controls.Add(Me.lblDocumentType)
        Me.pnlAttachedDocuments.Location = New System.Drawing.Point(6, 3)
        Me.pnlAttachedDocuments.Name = "pnlAttachedDocuments"
        Me.pnlAttachedDocuments.Size = New System.Drawing.Size(1208, 96)
        Me.pnlAttachedDocuments.TabIndex = 35
        Me.pnlAttachedDocuments.Visible = False
        '
        'btnCancelDocument
        '
        Me.btnCancelDocument.Location = New System.Drawing.Point(970, 64)
        Me.btnCancelDocument.Name = "btnCancelDocument"
        Me.btnCancelDocument.Size = New System.Drawing.Size(50, 27)
        Me.btnCancelDocument.TabIndex = 39
        Me.btnCancelDocument.Text = "Cancel"
        Me.btnCancelDocument.UseVisualStyleBackColor = True
        '
        'btnChangeDocument
        '
        Me.btnChangeDocument.Enabled = False
        Me.btnChangeDocument.Location = New System.Drawing.Point(9, 51)
        Me.btnChangeDocument.Name = "btnChangeDocument"
        Me.btnChangeDocument.Size = New System.Drawing.Size(111, 27)
        Me.btnChangeDocument.TabIndex = 38
        Me.btnChangeDocument.Text = "Change Document"
        Me.btnChangeDocument.UseVisualStyleBackColor = True
        '
        'btnAddUpdateDocument
        '
        Me.btnAddUpdateDocument.Location = New System.Drawing.Point(9, 18)
        Me.btnAddUpdateDocument.Name = "btnAddUpdateDocument"
        Me.btnAddUpdateDocument.Size = New System.Drawing.Size(59, 27)
        Me.btnAddUpdateDocument.TabIndex = 37
        Me.btnAddUpdateDocument.Text = "Add"
        Me.btnAddUpdateDocument.UseVisualStyleBackColor = True
        '
        'txtDocumentNotes
        '
        Me.txtDocumentNotes.Location = New System.Drawing.Point(613, 57)
        Me.txtDocumentNotes.Name = "txtDocumentNotes"
        Me.txtDocumentNotes.Size = New System.Drawing.Size(327, 20)
        Me.txtDocumentNotes.TabIndex = 3
        '
        'lblDocumentPath
        '
        Me.lblDocumentPath.AutoSize = True
        Me.lblDocumentPath.Location = New System.Drawing.Point(524, 25)
        Me.lblDocumentPath.Name = "lblDocumentPath"
        Me.lblDocumentPath.Size = New System.Drawing.Size(80, 13)
        Me.lblDocumentPath.TabIndex = 33
        Me.lblDocumentPath.Text = "Document path"
        '
        'txtDocument
        '
        Me.txtDocument.Enabled = False
        Me.txtDocument.Location = New System.Drawing.Point(218, 22)
        Me.txtDocument.Name = "txtDocument"
        Me.txtDocument.Size = New System.Drawing.Size(286, 20)
        Me.txtDocument.TabIndex = 1
        '
        'lblDocumentNotes
        '
        Me.lblDocumentNotes.AutoSize = True
        Me.lblDocumentNotes.Location = New System.Drawing.Point(569, 60)
        Me.lblDocumentNotes.Name = "lblDocumentNotes"
        Me.lblDocumentNotes.Size = New System.Drawing.Size(35, 13)
        Me.lblDocumentNotes.TabIndex = 32
        Me.lblDocumentNotes.Text = "Notes"
        '
        'txtDocumentPath
        '
        Me.txtDocumentPath.Enabled = False
        Me.txtDocumentPath.Location = New System.Drawing.Point(613, 22)
        Me.txtDocumentPath.Name = "txtDocumentPath"
        Me.txtDocumentPath.Size = New System.Drawing.Size(407, 20)
        Me.txtDocumentPath.TabIndex = 2
        '
        'lblDocument
        '
        Me.lblDocument.AutoSize = True
        Me.lblDocument.Location = New System.Drawing.Point(157, 25)
        Me.lblDocument.Name = "lblDocument"
        Me.lblDocument.Size = New System.Drawing.Size(56, 13)
        Me.lblDocument.TabIndex = 31
        Me.lblDocument.Text = "Document"
        '
        'cboDocumentType
        '
        Me.cboDocumentType.FormattingEnabled = True
        Me.cboDocumentType.Location = New System.Drawing.Point(218, 57)
        Me.cboDocumentType.Name = "cboDocumentType"
        Me.cboDocumentType.Size = New System.Drawing.Size(286, 21)
        Me.cboDocumentType.TabIndex = 4
        '
        'lblDocumentType
        '
        Me.lblDocumentType.AutoSize = True
        Me.lblDocumentType.Location = New System.Drawing.Point(128, 60)
        Me.lblDocumentType.Name = "lblDocumentType"
        Me.lblDocumentType.Size = New System.Drawing.Size(79, 13)
        Me.lblDocumentType.TabIndex = 30
        Me.lblDocumentType.Text = "Document type"
        '
        'btnAttachDocs
        '
        Me.btnAttachDocs.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAttachDocs.Enabled = False
        Me.btnAttachDocs.Location = New System.Drawing.Point(438, 548)
        Me.btnAttachDocs.Name = "btnAttachDocs"
        Me.btnAttachDocs.Size = New System.Drawing.Size(136, 27)
        Me.btnAttachDocs.TabIndex = 37
        Me.btnAttachDocs.Text = "Attach Document"
        Me.btnAttachDocs.UseVisualStyleBackColor = True
        '
        'pnlDocuments
        '
        Me.pnlDocuments.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlDocuments.BackColor = System.Drawing.Color.Silver
        Me.pnlDocuments.Controls.Add(Me.btnDeleteDocument)
        Me.pnlDocuments.Controls.Add(Me.btnEditDocument)
        Me.pnlDocuments.Controls.Add(Me.btnOpenDocument)
        Me.pnlDocuments.Controls.Add(Me.btnPrintDocument)
        Me.pnlDocuments.Controls.Add(Me.btnAttachNewDocument)
        Me.pnlDocuments.Controls.Add(Me.dgvAttachedDocuments)
        Me.pnlDocuments.Location = New System.Drawing.Point(6, 3)
        Me.pnlDocuments.Name = "pnlDocuments"
        Me.pnlDocuments.Size = New System.Drawing.Size(1207, 96)
        Me.pnlDocuments.TabIndex = 36
        Me.pnlDocuments.Visible = False
        '
        'btnDeleteDocument
        '
        Me.btnDeleteDocument.Enabled = False
        Me.btnDeleteDocument.Location = New System.Drawing.Point(86, 57)
        Me.btnDeleteDocument.Name = "btnDeleteDocument"
        Me.btnDeleteDocument.Size = New System.Drawing.Size(50, 27)
        Me.btnDeleteDocument.TabIndex = 45
        Me.btnDeleteDocument.Text = "Delete"
        Me.btnDeleteDocument.UseVisualStyleBackColor = True
        '
        'btnEditDocument
        '
        Me.btnEditDocument.Enabled = False
        Me.btnEditDocument.Location = New System.Drawing.Point(4, 57)
        Me.btnEditDocument.Name = "btnEditDocument"
        Me.btnEditDocument.Size = New System.Drawing.Size(50, 27)
        Me.btnEditDocument.TabIndex = 44
        Me.btnEditDocument.Text = "Edit"
        Me.btnEditDocument.UseVisualStyleBackColor = True
        '
        'btnOpenDocument
        '
        Me.btnOpenDocument.Enabled = False
        Me.btnOpenDocument.Location = New System.Drawing.Point(86, 30)
        Me.btnOpenDocument.Name = "btnOpenDocument"
        Me.btnOpenDocument.Size = New System.Drawing.Size(50, 27)
        Me.btnOpenDocument.TabIndex = 43
        Me.btnOpenDocument.Text = "Open"
        Me.btnOpenDocument.UseVisualStyleBackColor = True
        '
        'btnPrintDocument
        '
        Me.btnPrintDocument.Enabled = False
        Me.btnPrintDocument.Location = New System.Drawing.Point(4, 30)
        Me.btnPrintDocument.Name = "btnPrintDocument"
        Me.btnPrintDocument.Size = New System.Drawing.Size(50, 27)
        Me.btnPrintDocument.TabIndex = 42
        Me.btnPrintDocument.Text = "Print"
        Me.btnPrintDocument.UseVisualStyleBackColor = True
        '
        'btnAttachNewDocument
        '
        Me.btnAttachNewDocument.Location = New System.Drawing.Point(3, 3)
        Me.btnAttachNewDocument.Name = "btnAttachNewDocument"
        Me.btnAttachNewDocument.Size = New System.Drawing.Size(133, 27)
        Me.btnAttachNewDocument.TabIndex = 41
        Me.btnAttachNewDocument.Text = "Attach New Document"
        Me.btnAttachNewDocument.UseVisualStyleBackColor = True
        '
        'dgvAttachedDocuments
        '
        Me.dgvAttachedDocuments.AllowUserToAddRows = False
        Me.dgvAttachedDocuments.AllowUserToDeleteRows = False
        Me.dgvAttachedDocuments.AllowUserToOrderColumns = True
        DataGridViewCellStyle44.BackColor = System.Drawing.Color.Moccasin
        Me.dgvAttachedDocuments.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle44
        Me.dgvAttachedDocuments.BackgroundColor = System.Drawing.Color.White
        DataGridViewCellStyle45.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle45.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle45.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle45.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle45.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle45.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle45.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvAttachedDocuments.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle45
        Me.dgvAttachedDocuments.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle46.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle46.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle46.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle46.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle46.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle46.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle46.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvAttachedDocuments.DefaultCellStyle = DataGridViewCellStyle46
        Me.dgvAttachedDocuments.Location = New System.Drawing.Point(137, 5)
        Me.dgvAttachedDocuments.Name = "dgvAttachedDocuments"
        Me.dgvAttachedDocuments.ReadOnly = True
        DataGridViewCellStyle47.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle47.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle47.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle47.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle47.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle47.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle47.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvAttachedDocuments.RowHeadersDefaultCellStyle = DataGridViewCellStyle47
        Me.dgvAttachedDocuments.RowHeadersWidth = 28
        Me.dgvAttachedDocuments.Size = New System.Drawing.Size(883, 86)
        Me.dgvAttachedDocuments.TabIndex = 40
        '
        'txtSearch
        '
        Me.txtSearch.BackColor = System.Drawing.Color.Bisque
        Me.txtSearch.ForeColor = System.Drawing.Color.Gray
        Me.txtSearch.Location = New System.Drawing.Point(577, 8)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(248, 20)
        Me.txtSearch.TabIndex = 21
        Me.txtSearch.Text = "Search"
        '
        'radShowAllQtys
        '
        Me.radShowAllQtys.AutoSize = True
        Me.radShowAllQtys.Checked = True
        Me.radShowAllQtys.Location = New System.Drawing.Point(833, 5)
        Me.radShowAllQtys.Name = "radShowAllQtys"
        Me.radShowAllQtys.Size = New System.Drawing.Size(113, 17)
        Me.radShowAllQtys.TabIndex = 17
        Me.radShowAllQtys.TabStop = True
        Me.radShowAllQtys.Text = "All stock quantities"
        Me.radShowAllQtys.UseVisualStyleBackColor = True
        '
        'pbrStock
        '
        Me.pbrStock.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pbrStock.Location = New System.Drawing.Point(10, 576)
        Me.pbrStock.Name = "pbrStock"
        Me.pbrStock.Size = New System.Drawing.Size(560, 10)
        Me.pbrStock.TabIndex = 4
        '
        'radShowZeroQtys
        '
        Me.radShowZeroQtys.AutoSize = True
        Me.radShowZeroQtys.Location = New System.Drawing.Point(833, 20)
        Me.radShowZeroQtys.Name = "radShowZeroQtys"
        Me.radShowZeroQtys.Size = New System.Drawing.Size(88, 17)
        Me.radShowZeroQtys.TabIndex = 18
        Me.radShowZeroQtys.Text = "Stock at zero"
        Me.radShowZeroQtys.UseVisualStyleBackColor = True
        '
        'radOnlyInStock
        '
        Me.radOnlyInStock.AutoSize = True
        Me.radOnlyInStock.Location = New System.Drawing.Point(833, 50)
        Me.radOnlyInStock.Name = "radOnlyInStock"
        Me.radOnlyInStock.Size = New System.Drawing.Size(114, 17)
        Me.radOnlyInStock.TabIndex = 20
        Me.radOnlyInStock.Text = "Show only in stock"
        Me.radOnlyInStock.UseVisualStyleBackColor = True
        '
        'radShowQtysAtMin
        '
        Me.radShowQtysAtMin.AutoSize = True
        Me.radShowQtysAtMin.Location = New System.Drawing.Point(833, 35)
        Me.radShowQtysAtMin.Name = "radShowQtysAtMin"
        Me.radShowQtysAtMin.Size = New System.Drawing.Size(151, 17)
        Me.radShowQtysAtMin.TabIndex = 19
        Me.radShowQtysAtMin.Text = "Stock at or below minimum"
        Me.radShowQtysAtMin.UseVisualStyleBackColor = True
        '
        'pnlStockAdd
        '
        Me.pnlStockAdd.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlStockAdd.BackColor = System.Drawing.Color.DarkGray
        Me.pnlStockAdd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlStockAdd.Controls.Add(Me.lblShelfLife)
        Me.pnlStockAdd.Controls.Add(Me.txtShelfLife)
        Me.pnlStockAdd.Controls.Add(Me.lblGRN)
        Me.pnlStockAdd.Controls.Add(Me.txtGRN)
        Me.pnlStockAdd.Controls.Add(Me.lblCert)
        Me.pnlStockAdd.Controls.Add(Me.txtCert)
        Me.pnlStockAdd.Controls.Add(Me.chkWhenOpened)
        Me.pnlStockAdd.Controls.Add(Me.lbllku)
        Me.pnlStockAdd.Controls.Add(Me.lblValue)
        Me.pnlStockAdd.Controls.Add(Me.lblLKG)
        Me.pnlStockAdd.Controls.Add(Me.lblTotalUnits)
        Me.pnlStockAdd.Controls.Add(Me.lblUnitQty)
        Me.pnlStockAdd.Controls.Add(Me.txtTotalUnits)
        Me.pnlStockAdd.Controls.Add(Me.txtQtyUnits)
        Me.pnlStockAdd.Controls.Add(Me.lblUnits)
        Me.pnlStockAdd.Controls.Add(Me.lblPax)
        Me.pnlStockAdd.Controls.Add(Me.txtUnits)
        Me.pnlStockAdd.Controls.Add(Me.txtValue)
        Me.pnlStockAdd.Controls.Add(Me.lblBatchDetail)
        Me.pnlStockAdd.Controls.Add(Me.txtBatchDetail)
        Me.pnlStockAdd.Controls.Add(Me.btnAmendStock)
        Me.pnlStockAdd.Controls.Add(Me.lblStockBatchNo)
        Me.pnlStockAdd.Controls.Add(Me.lblDept)
        Me.pnlStockAdd.Controls.Add(Me.lblMinStockLevel)
        Me.pnlStockAdd.Controls.Add(Me.lblStockQty)
        Me.pnlStockAdd.Controls.Add(Me.lblBatchQty)
        Me.pnlStockAdd.Controls.Add(Me.txtMinStockLevel)
        Me.pnlStockAdd.Controls.Add(Me.txtStockQty)
        Me.pnlStockAdd.Controls.Add(Me.txtBatchQty)
        Me.pnlStockAdd.Controls.Add(Me.cboBatchNo)
        Me.pnlStockAdd.Controls.Add(Me.cboDept)
        Me.pnlStockAdd.Controls.Add(Me.txtQtyInOut)
        Me.pnlStockAdd.Controls.Add(Me.lblBatchNo)
        Me.pnlStockAdd.Controls.Add(Me.lblProductItem)
        Me.pnlStockAdd.Controls.Add(Me.chkUseBy)
        Me.pnlStockAdd.Controls.Add(Me.chkExpiry)
        Me.pnlStockAdd.Controls.Add(Me.dtpUseBy)
        Me.pnlStockAdd.Controls.Add(Me.dtpExpiry)
        Me.pnlStockAdd.Controls.Add(Me.txtBatchNo)
        Me.pnlStockAdd.Controls.Add(Me.txtStockItem)
        Me.pnlStockAdd.Location = New System.Drawing.Point(7, 399)
        Me.pnlStockAdd.Name = "pnlStockAdd"
        Me.pnlStockAdd.Size = New System.Drawing.Size(1207, 130)
        Me.pnlStockAdd.TabIndex = 7
        Me.pnlStockAdd.Visible = False
        '
        'lblShelfLife
        '
        Me.lblShelfLife.AutoSize = True
        Me.lblShelfLife.Location = New System.Drawing.Point(571, 66)
        Me.lblShelfLife.Name = "lblShelfLife"
        Me.lblShelfLife.Size = New System.Drawing.Size(31, 13)
        Me.lblShelfLife.TabIndex = 39
        Me.lblShelfLife.Text = "Days"
        '
        'txtShelfLife
        '
        Me.txtShelfLife.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtShelfLife.Location = New System.Drawing.Point(522, 62)
        Me.txtShelfLife.MaxLength = 32
        Me.txtShelfLife.Name = "txtShelfLife"
        Me.txtShelfLife.Size = New System.Drawing.Size(43, 20)
        Me.txtShelfLife.TabIndex = 38
        Me.txtShelfLife.Text = "0"
        Me.txtShelfLife.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblGRN
        '
        Me.lblGRN.AutoSize = True
        Me.lblGRN.Location = New System.Drawing.Point(548, 93)
        Me.lblGRN.Name = "lblGRN"
        Me.lblGRN.Size = New System.Drawing.Size(31, 13)
        Me.lblGRN.TabIndex = 37
        Me.lblGRN.Text = "GRN"
        '
        'txtGRN
        '
        Me.txtGRN.Location = New System.Drawing.Point(585, 90)
        Me.txtGRN.MaxLength = 32
        Me.txtGRN.Name = "txtGRN"
        Me.txtGRN.Size = New System.Drawing.Size(69, 20)
        Me.txtGRN.TabIndex = 36
        '
        'lblCert
        '
        Me.lblCert.AutoSize = True
        Me.lblCert.Location = New System.Drawing.Point(390, 94)
        Me.lblCert.Name = "lblCert"
        Me.lblCert.Size = New System.Drawing.Size(54, 13)
        Me.lblCert.TabIndex = 35
        Me.lblCert.Text = "Certificate"
        '
        'txtCert
        '
        Me.txtCert.Location = New System.Drawing.Point(445, 89)
        Me.txtCert.MaxLength = 32
        Me.txtCert.Name = "txtCert"
        Me.txtCert.Size = New System.Drawing.Size(97, 20)
        Me.txtCert.TabIndex = 34
        '
        'chkWhenOpened
        '
        Me.chkWhenOpened.AutoSize = True
        Me.chkWhenOpened.Location = New System.Drawing.Point(341, 65)
        Me.chkWhenOpened.Name = "chkWhenOpened"
        Me.chkWhenOpened.Size = New System.Drawing.Size(162, 17)
        Me.chkWhenOpened.TabIndex = 33
        Me.chkWhenOpened.Text = "Shelf life starts when opened"
        Me.chkWhenOpened.UseVisualStyleBackColor = True
        '
        'lbllku
        '
        Me.lbllku.AutoSize = True
        Me.lbllku.Location = New System.Drawing.Point(571, 40)
        Me.lbllku.Name = "lbllku"
        Me.lbllku.Size = New System.Drawing.Size(42, 13)
        Me.lbllku.TabIndex = 32
        Me.lbllku.Text = "per pax"
        '
        'lblValue
        '
        Me.lblValue.AutoSize = True
        Me.lblValue.Location = New System.Drawing.Point(918, 66)
        Me.lblValue.Name = "lblValue"
        Me.lblValue.Size = New System.Drawing.Size(34, 13)
        Me.lblValue.TabIndex = 31
        Me.lblValue.Text = "Value"
        '
        'lblLKG
        '
        Me.lblLKG.AutoSize = True
        Me.lblLKG.Location = New System.Drawing.Point(858, 22)
        Me.lblLKG.Name = "lblLKG"
        Me.lblLKG.Size = New System.Drawing.Size(54, 13)
        Me.lblLKG.TabIndex = 30
        Me.lblLKG.Text = "ltr/kg/unit"
        '
        'lblTotalUnits
        '
        Me.lblTotalUnits.AutoSize = True
        Me.lblTotalUnits.Location = New System.Drawing.Point(817, 41)
        Me.lblTotalUnits.Name = "lblTotalUnits"
        Me.lblTotalUnits.Size = New System.Drawing.Size(31, 13)
        Me.lblTotalUnits.TabIndex = 29
        Me.lblTotalUnits.Text = "Units"
        '
        'lblUnitQty
        '
        Me.lblUnitQty.AutoSize = True
        Me.lblUnitQty.Location = New System.Drawing.Point(473, 39)
        Me.lblUnitQty.Name = "lblUnitQty"
        Me.lblUnitQty.Size = New System.Drawing.Size(43, 13)
        Me.lblUnitQty.TabIndex = 28
        Me.lblUnitQty.Text = "Unit qty"
        '
        'txtTotalUnits
        '
        Me.txtTotalUnits.BackColor = System.Drawing.Color.Yellow
        Me.txtTotalUnits.Enabled = False
        Me.txtTotalUnits.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalUnits.Location = New System.Drawing.Point(854, 38)
        Me.txtTotalUnits.Name = "txtTotalUnits"
        Me.txtTotalUnits.Size = New System.Drawing.Size(58, 20)
        Me.txtTotalUnits.TabIndex = 27
        Me.txtTotalUnits.Text = "0"
        Me.txtTotalUnits.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtQtyUnits
        '
        Me.txtQtyUnits.Enabled = False
        Me.txtQtyUnits.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQtyUnits.Location = New System.Drawing.Point(522, 35)
        Me.txtQtyUnits.Name = "txtQtyUnits"
        Me.txtQtyUnits.Size = New System.Drawing.Size(43, 22)
        Me.txtQtyUnits.TabIndex = 26
        Me.txtQtyUnits.Text = "0"
        Me.txtQtyUnits.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblUnits
        '
        Me.lblUnits.AutoSize = True
        Me.lblUnits.Location = New System.Drawing.Point(817, 68)
        Me.lblUnits.Name = "lblUnits"
        Me.lblUnits.Size = New System.Drawing.Size(31, 13)
        Me.lblUnits.TabIndex = 25
        Me.lblUnits.Text = "Units"
        '
        'lblPax
        '
        Me.lblPax.AutoSize = True
        Me.lblPax.Location = New System.Drawing.Point(737, 68)
        Me.lblPax.Name = "lblPax"
        Me.lblPax.Size = New System.Drawing.Size(25, 13)
        Me.lblPax.TabIndex = 24
        Me.lblPax.Text = "Pax"
        '
        'txtUnits
        '
        Me.txtUnits.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUnits.Location = New System.Drawing.Point(854, 62)
        Me.txtUnits.Name = "txtUnits"
        Me.txtUnits.Size = New System.Drawing.Size(58, 22)
        Me.txtUnits.TabIndex = 23
        Me.txtUnits.Text = "0"
        Me.txtUnits.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtValue
        '
        Me.txtValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtValue.Location = New System.Drawing.Point(958, 62)
        Me.txtValue.Name = "txtValue"
        Me.txtValue.Size = New System.Drawing.Size(58, 22)
        Me.txtValue.TabIndex = 22
        Me.txtValue.Text = "0.00"
        Me.txtValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblBatchDetail
        '
        Me.lblBatchDetail.AutoSize = True
        Me.lblBatchDetail.Location = New System.Drawing.Point(13, 93)
        Me.lblBatchDetail.Name = "lblBatchDetail"
        Me.lblBatchDetail.Size = New System.Drawing.Size(34, 13)
        Me.lblBatchDetail.TabIndex = 21
        Me.lblBatchDetail.Text = "Detail"
        '
        'txtBatchDetail
        '
        Me.txtBatchDetail.Location = New System.Drawing.Point(53, 90)
        Me.txtBatchDetail.MaxLength = 100
        Me.txtBatchDetail.Name = "txtBatchDetail"
        Me.txtBatchDetail.Size = New System.Drawing.Size(331, 20)
        Me.txtBatchDetail.TabIndex = 20
        '
        'btnAmendStock
        '
        Me.btnAmendStock.Location = New System.Drawing.Point(655, 64)
        Me.btnAmendStock.Name = "btnAmendStock"
        Me.btnAmendStock.Size = New System.Drawing.Size(76, 24)
        Me.btnAmendStock.TabIndex = 8
        Me.btnAmendStock.Text = "Remove>"
        Me.btnAmendStock.UseVisualStyleBackColor = True
        '
        'lblStockBatchNo
        '
        Me.lblStockBatchNo.AutoSize = True
        Me.lblStockBatchNo.Location = New System.Drawing.Point(12, 39)
        Me.lblStockBatchNo.Name = "lblStockBatchNo"
        Me.lblStockBatchNo.Size = New System.Drawing.Size(35, 13)
        Me.lblStockBatchNo.TabIndex = 19
        Me.lblStockBatchNo.Text = "Batch"
        '
        'lblDept
        '
        Me.lblDept.AutoSize = True
        Me.lblDept.Location = New System.Drawing.Point(17, 67)
        Me.lblDept.Name = "lblDept"
        Me.lblDept.Size = New System.Drawing.Size(30, 13)
        Me.lblDept.TabIndex = 18
        Me.lblDept.Text = "Dept"
        '
        'lblMinStockLevel
        '
        Me.lblMinStockLevel.AutoSize = True
        Me.lblMinStockLevel.Location = New System.Drawing.Point(660, 9)
        Me.lblMinStockLevel.Name = "lblMinStockLevel"
        Me.lblMinStockLevel.Size = New System.Drawing.Size(102, 13)
        Me.lblMinStockLevel.TabIndex = 17
        Me.lblMinStockLevel.Text = "Minimum stock level"
        '
        'lblStockQty
        '
        Me.lblStockQty.AutoSize = True
        Me.lblStockQty.Location = New System.Drawing.Point(688, 41)
        Me.lblStockQty.Name = "lblStockQty"
        Me.lblStockQty.Size = New System.Drawing.Size(74, 13)
        Me.lblStockQty.TabIndex = 16
        Me.lblStockQty.Text = "PAX stock qty"
        '
        'lblBatchQty
        '
        Me.lblBatchQty.AutoSize = True
        Me.lblBatchQty.Location = New System.Drawing.Point(390, 39)
        Me.lblBatchQty.Name = "lblBatchQty"
        Me.lblBatchQty.Size = New System.Drawing.Size(23, 13)
        Me.lblBatchQty.TabIndex = 15
        Me.lblBatchQty.Text = "Qty"
        '
        'txtMinStockLevel
        '
        Me.txtMinStockLevel.Enabled = False
        Me.txtMinStockLevel.Location = New System.Drawing.Point(768, 6)
        Me.txtMinStockLevel.Name = "txtMinStockLevel"
        Me.txtMinStockLevel.Size = New System.Drawing.Size(43, 20)
        Me.txtMinStockLevel.TabIndex = 14
        Me.txtMinStockLevel.Text = "0"
        Me.txtMinStockLevel.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtStockQty
        '
        Me.txtStockQty.BackColor = System.Drawing.Color.Yellow
        Me.txtStockQty.Enabled = False
        Me.txtStockQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStockQty.Location = New System.Drawing.Point(768, 38)
        Me.txtStockQty.Name = "txtStockQty"
        Me.txtStockQty.Size = New System.Drawing.Size(43, 20)
        Me.txtStockQty.TabIndex = 13
        Me.txtStockQty.Text = "0"
        Me.txtStockQty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtBatchQty
        '
        Me.txtBatchQty.Enabled = False
        Me.txtBatchQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBatchQty.Location = New System.Drawing.Point(416, 36)
        Me.txtBatchQty.Name = "txtBatchQty"
        Me.txtBatchQty.Size = New System.Drawing.Size(38, 20)
        Me.txtBatchQty.TabIndex = 12
        Me.txtBatchQty.Text = "0"
        Me.txtBatchQty.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboBatchNo
        '
        Me.cboBatchNo.FormattingEnabled = True
        Me.cboBatchNo.Location = New System.Drawing.Point(53, 36)
        Me.cboBatchNo.Name = "cboBatchNo"
        Me.cboBatchNo.Size = New System.Drawing.Size(331, 21)
        Me.cboBatchNo.TabIndex = 11
        '
        'cboDept
        '
        Me.cboDept.FormattingEnabled = True
        Me.cboDept.Location = New System.Drawing.Point(53, 63)
        Me.cboDept.Name = "cboDept"
        Me.cboDept.Size = New System.Drawing.Size(282, 21)
        Me.cboDept.TabIndex = 10
        '
        'txtQtyInOut
        '
        Me.txtQtyInOut.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQtyInOut.Location = New System.Drawing.Point(768, 63)
        Me.txtQtyInOut.Name = "txtQtyInOut"
        Me.txtQtyInOut.Size = New System.Drawing.Size(43, 22)
        Me.txtQtyInOut.TabIndex = 8
        Me.txtQtyInOut.Text = "0"
        Me.txtQtyInOut.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblBatchNo
        '
        Me.lblBatchNo.AutoSize = True
        Me.lblBatchNo.Location = New System.Drawing.Point(12, 39)
        Me.lblBatchNo.Name = "lblBatchNo"
        Me.lblBatchNo.Size = New System.Drawing.Size(35, 13)
        Me.lblBatchNo.TabIndex = 7
        Me.lblBatchNo.Text = "Batch"
        '
        'lblProductItem
        '
        Me.lblProductItem.AutoSize = True
        Me.lblProductItem.Location = New System.Drawing.Point(3, 9)
        Me.lblProductItem.Name = "lblProductItem"
        Me.lblProductItem.Size = New System.Drawing.Size(44, 13)
        Me.lblProductItem.TabIndex = 6
        Me.lblProductItem.Text = "Product"
        '
        'chkUseBy
        '
        Me.chkUseBy.AutoSize = True
        Me.chkUseBy.Location = New System.Drawing.Point(172, 66)
        Me.chkUseBy.Name = "chkUseBy"
        Me.chkUseBy.Size = New System.Drawing.Size(59, 17)
        Me.chkUseBy.TabIndex = 5
        Me.chkUseBy.Text = "Use by"
        Me.chkUseBy.UseVisualStyleBackColor = True
        '
        'chkExpiry
        '
        Me.chkExpiry.AutoSize = True
        Me.chkExpiry.Location = New System.Drawing.Point(8, 66)
        Me.chkExpiry.Name = "chkExpiry"
        Me.chkExpiry.Size = New System.Drawing.Size(54, 17)
        Me.chkExpiry.TabIndex = 4
        Me.chkExpiry.Text = "Expiry"
        Me.chkExpiry.UseVisualStyleBackColor = True
        '
        'dtpUseBy
        '
        Me.dtpUseBy.Enabled = False
        Me.dtpUseBy.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpUseBy.Location = New System.Drawing.Point(237, 63)
        Me.dtpUseBy.Name = "dtpUseBy"
        Me.dtpUseBy.Size = New System.Drawing.Size(98, 20)
        Me.dtpUseBy.TabIndex = 3
        '
        'dtpExpiry
        '
        Me.dtpExpiry.Enabled = False
        Me.dtpExpiry.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpExpiry.Location = New System.Drawing.Point(68, 63)
        Me.dtpExpiry.Name = "dtpExpiry"
        Me.dtpExpiry.Size = New System.Drawing.Size(98, 20)
        Me.dtpExpiry.TabIndex = 2
        '
        'txtBatchNo
        '
        Me.txtBatchNo.Location = New System.Drawing.Point(53, 36)
        Me.txtBatchNo.Name = "txtBatchNo"
        Me.txtBatchNo.Size = New System.Drawing.Size(331, 20)
        Me.txtBatchNo.TabIndex = 1
        '
        'txtStockItem
        '
        Me.txtStockItem.BackColor = System.Drawing.Color.LightYellow
        Me.txtStockItem.Enabled = False
        Me.txtStockItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStockItem.Location = New System.Drawing.Point(53, 6)
        Me.txtStockItem.Name = "txtStockItem"
        Me.txtStockItem.Size = New System.Drawing.Size(601, 20)
        Me.txtStockItem.TabIndex = 0
        '
        'lblStoreLocation
        '
        Me.lblStoreLocation.AutoSize = True
        Me.lblStoreLocation.Location = New System.Drawing.Point(451, 49)
        Me.lblStoreLocation.Name = "lblStoreLocation"
        Me.lblStoreLocation.Size = New System.Drawing.Size(72, 13)
        Me.lblStoreLocation.TabIndex = 15
        Me.lblStoreLocation.Text = "Store location"
        '
        'lblTypeOfProduct
        '
        Me.lblTypeOfProduct.AutoSize = True
        Me.lblTypeOfProduct.Location = New System.Drawing.Point(67, 49)
        Me.lblTypeOfProduct.Name = "lblTypeOfProduct"
        Me.lblTypeOfProduct.Size = New System.Drawing.Size(67, 13)
        Me.lblTypeOfProduct.TabIndex = 14
        Me.lblTypeOfProduct.Text = "Product type"
        '
        'cboStoreLocation
        '
        Me.cboStoreLocation.FormattingEnabled = True
        Me.cboStoreLocation.Location = New System.Drawing.Point(524, 46)
        Me.cboStoreLocation.Name = "cboStoreLocation"
        Me.cboStoreLocation.Size = New System.Drawing.Size(301, 21)
        Me.cboStoreLocation.TabIndex = 13
        '
        'cboTypeOfProduct
        '
        Me.cboTypeOfProduct.FormattingEnabled = True
        Me.cboTypeOfProduct.Location = New System.Drawing.Point(140, 46)
        Me.cboTypeOfProduct.Name = "cboTypeOfProduct"
        Me.cboTypeOfProduct.Size = New System.Drawing.Size(301, 21)
        Me.cboTypeOfProduct.TabIndex = 12
        '
        'btnExitStock
        '
        Me.btnExitStock.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExitStock.Location = New System.Drawing.Point(1124, 557)
        Me.btnExitStock.Name = "btnExitStock"
        Me.btnExitStock.Size = New System.Drawing.Size(89, 27)
        Me.btnExitStock.TabIndex = 11
        Me.btnExitStock.Text = "Exit"
        Me.btnExitStock.UseVisualStyleBackColor = True
        '
        'btnEditProduct
        '
        Me.btnEditProduct.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnEditProduct.Enabled = False
        Me.btnEditProduct.Location = New System.Drawing.Point(283, 548)
        Me.btnEditProduct.Name = "btnEditProduct"
        Me.btnEditProduct.Size = New System.Drawing.Size(89, 27)
        Me.btnEditProduct.TabIndex = 10
        Me.btnEditProduct.Text = "Edit Product>"
        Me.btnEditProduct.UseVisualStyleBackColor = True
        '
        'btnResetStock
        '
        Me.btnResetStock.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnResetStock.Location = New System.Drawing.Point(378, 548)
        Me.btnResetStock.Name = "btnResetStock"
        Me.btnResetStock.Size = New System.Drawing.Size(54, 27)
        Me.btnResetStock.TabIndex = 9
        Me.btnResetStock.Text = "Reset"
        Me.btnResetStock.UseVisualStyleBackColor = True
        '
        'lblReOrder
        '
        Me.lblReOrder.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblReOrder.AutoSize = True
        Me.lblReOrder.BackColor = System.Drawing.Color.LemonChiffon
        Me.lblReOrder.Location = New System.Drawing.Point(128, 532)
        Me.lblReOrder.Name = "lblReOrder"
        Me.lblReOrder.Size = New System.Drawing.Size(87, 13)
        Me.lblReOrder.TabIndex = 8
        Me.lblReOrder.Text = "Order information"
        '
        'btnRemoveStock
        '
        Me.btnRemoveStock.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnRemoveStock.Enabled = False
        Me.btnRemoveStock.Location = New System.Drawing.Point(92, 548)
        Me.btnRemoveStock.Name = "btnRemoveStock"
        Me.btnRemoveStock.Size = New System.Drawing.Size(98, 27)
        Me.btnRemoveStock.TabIndex = 6
        Me.btnRemoveStock.Text = "Remove Stock"
        Me.btnRemoveStock.UseVisualStyleBackColor = True
        '
        'btnAddNewStock
        '
        Me.btnAddNewStock.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAddNewStock.Enabled = False
        Me.btnAddNewStock.Location = New System.Drawing.Point(196, 548)
        Me.btnAddNewStock.Name = "btnAddNewStock"
        Me.btnAddNewStock.Size = New System.Drawing.Size(81, 27)
        Me.btnAddNewStock.TabIndex = 5
        Me.btnAddNewStock.Text = "Add Stock"
        Me.btnAddNewStock.UseVisualStyleBackColor = True
        '
        'btnSaveStock
        '
        Me.btnSaveStock.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSaveStock.Enabled = False
        Me.btnSaveStock.Location = New System.Drawing.Point(6, 548)
        Me.btnSaveStock.Name = "btnSaveStock"
        Me.btnSaveStock.Size = New System.Drawing.Size(81, 27)
        Me.btnSaveStock.TabIndex = 3
        Me.btnSaveStock.Text = "Save Stock"
        Me.btnSaveStock.UseVisualStyleBackColor = True
        '
        'chkOnlySupplierStock
        '
        Me.chkOnlySupplierStock.AutoSize = True
        Me.chkOnlySupplierStock.Location = New System.Drawing.Point(7, 10)
        Me.chkOnlySupplierStock.Name = "chkOnlySupplierStock"
        Me.chkOnlySupplierStock.Size = New System.Drawing.Size(127, 17)
        Me.chkOnlySupplierStock.TabIndex = 2
        Me.chkOnlySupplierStock.Text = "Show only stock from"
        Me.chkOnlySupplierStock.UseVisualStyleBackColor = True
        '
        'cboSupplier
        '
        Me.cboSupplier.Enabled = False
        Me.cboSupplier.FormattingEnabled = True
        Me.cboSupplier.Location = New System.Drawing.Point(140, 8)
        Me.cboSupplier.Name = "cboSupplier"
        Me.cboSupplier.Size = New System.Drawing.Size(431, 21)
        Me.cboSupplier.TabIndex = 1
        '
        'dgvStockLevel
        '
        Me.dgvStockLevel.AllowUserToAddRows = False
        Me.dgvStockLevel.AllowUserToDeleteRows = False
        DataGridViewCellStyle48.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dgvStockLevel.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle48
        Me.dgvStockLevel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvStockLevel.BackgroundColor = System.Drawing.Color.Gray
        DataGridViewCellStyle49.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle49.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle49.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle49.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle49.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle49.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle49.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvStockLevel.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle49
        Me.dgvStockLevel.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvStockLevel.Location = New System.Drawing.Point(7, 105)
        Me.dgvStockLevel.Name = "dgvStockLevel"
        Me.dgvStockLevel.RowHeadersWidth = 28
        Me.dgvStockLevel.Size = New System.Drawing.Size(1206, 424)
        Me.dgvStockLevel.TabIndex = 0
        '
        'tabAddPurchasedStock
        '
        Me.tabAddPurchasedStock.BackColor = System.Drawing.Color.LightSteelBlue
        Me.tabAddPurchasedStock.Controls.Add(Me.pnlAddStock)
        Me.tabAddPurchasedStock.Location = New System.Drawing.Point(4, 22)
        Me.tabAddPurchasedStock.Name = "tabAddPurchasedStock"
        Me.tabAddPurchasedStock.Padding = New System.Windows.Forms.Padding(3)
        Me.tabAddPurchasedStock.Size = New System.Drawing.Size(1219, 590)
        Me.tabAddPurchasedStock.TabIndex = 1
        Me.tabAddPurchasedStock.Text = "Book in purchased stock"
        '
        'pnlAddStock
        '
        Me.pnlAddStock.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlAddStock.BackColor = System.Drawing.Color.LightSteelBlue
        Me.pnlAddStock.Controls.Add(Me.dgvUnbookedIn)
        Me.pnlAddStock.Controls.Add(Me.lblSupplierDeliveryNote)
        Me.pnlAddStock.Controls.Add(Me.txtDeliveryNoteNo)
        Me.pnlAddStock.Controls.Add(Me.lblEnterPurchaseOrder)
        Me.pnlAddStock.Controls.Add(Me.btnAddStock)
        Me.pnlAddStock.Controls.Add(Me.btnStockAll)
        Me.pnlAddStock.Controls.Add(Me.dgvOrderedItems)
        Me.pnlAddStock.Controls.Add(Me.txtPurchaseOrder)
        Me.pnlAddStock.Location = New System.Drawing.Point(6, 6)
        Me.pnlAddStock.Name = "pnlAddStock"
        Me.pnlAddStock.Size = New System.Drawing.Size(1208, 580)
        Me.pnlAddStock.TabIndex = 0
        '
        'dgvUnbookedIn
        '
        Me.dgvUnbookedIn.AllowUserToAddRows = False
        Me.dgvUnbookedIn.AllowUserToDeleteRows = False
        Me.dgvUnbookedIn.AllowUserToOrderColumns = True
        Me.dgvUnbookedIn.AllowUserToResizeRows = False
        DataGridViewCellStyle50.BackColor = System.Drawing.Color.Silver
        Me.dgvUnbookedIn.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle50
        Me.dgvUnbookedIn.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvUnbookedIn.BackgroundColor = System.Drawing.Color.LightSteelBlue
        Me.dgvUnbookedIn.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvUnbookedIn.ColumnHeadersVisible = False
        Me.dgvUnbookedIn.Location = New System.Drawing.Point(6, 39)
        Me.dgvUnbookedIn.Name = "dgvUnbookedIn"
        Me.dgvUnbookedIn.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.dgvUnbookedIn.RowHeadersVisible = False
        Me.dgvUnbookedIn.RowHeadersWidth = 28
        Me.dgvUnbookedIn.Size = New System.Drawing.Size(1193, 131)
        Me.dgvUnbookedIn.TabIndex = 54
        '
        'lblSupplierDeliveryNote
        '
        Me.lblSupplierDeliveryNote.AutoSize = True
        Me.lblSupplierDeliveryNote.Location = New System.Drawing.Point(181, 16)
        Me.lblSupplierDeliveryNote.Name = "lblSupplierDeliveryNote"
        Me.lblSupplierDeliveryNote.Size = New System.Drawing.Size(233, 13)
        Me.lblSupplierDeliveryNote.TabIndex = 52
        Me.lblSupplierDeliveryNote.Text = "Supplier delivery note number and / or comment"
        '
        'txtDeliveryNoteNo
        '
        Me.txtDeliveryNoteNo.Location = New System.Drawing.Point(420, 13)
        Me.txtDeliveryNoteNo.MaxLength = 50
        Me.txtDeliveryNoteNo.Name = "txtDeliveryNoteNo"
        Me.txtDeliveryNoteNo.Size = New System.Drawing.Size(303, 20)
        Me.txtDeliveryNoteNo.TabIndex = 51
        '
        'lblEnterPurchaseOrder
        '
        Me.lblEnterPurchaseOrder.AutoSize = True
        Me.lblEnterPurchaseOrder.Location = New System.Drawing.Point(3, 16)
        Me.lblEnterPurchaseOrder.Name = "lblEnterPurchaseOrder"
        Me.lblEnterPurchaseOrder.Size = New System.Drawing.Size(88, 13)
        Me.lblEnterPurchaseOrder.TabIndex = 50
        Me.lblEnterPurchaseOrder.Text = "Enter PO number"
        '
        'btnAddStock
        '
        Me.btnAddStock.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAddStock.Location = New System.Drawing.Point(3, 542)
        Me.btnAddStock.Name = "btnAddStock"
        Me.btnAddStock.Size = New System.Drawing.Size(74, 35)
        Me.btnAddStock.TabIndex = 45
        Me.btnAddStock.Text = "Add Stock"
        Me.btnAddStock.UseVisualStyleBackColor = True
        '
        'btnStockAll
        '
        Me.btnStockAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnStockAll.Location = New System.Drawing.Point(6, 176)
        Me.btnStockAll.Name = "btnStockAll"
        Me.btnStockAll.Size = New System.Drawing.Size(58, 26)
        Me.btnStockAll.TabIndex = 44
        Me.btnStockAll.Text = "Tick All"
        Me.btnStockAll.UseVisualStyleBackColor = True
        '
        'dgvOrderedItems
        '
        Me.dgvOrderedItems.AllowUserToAddRows = False
        Me.dgvOrderedItems.AllowUserToDeleteRows = False
        DataGridViewCellStyle51.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dgvOrderedItems.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle51
        Me.dgvOrderedItems.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvOrderedItems.BackgroundColor = System.Drawing.Color.LightSteelBlue
        DataGridViewCellStyle52.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle52.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle52.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle52.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle52.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle52.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle52.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvOrderedItems.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle52
        Me.dgvOrderedItems.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvOrderedItems.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colTick, Me.colID, Me.colON, Me.colDate, Me.colSupplier, Me.colIL, Me.colQty, Me.colUnitQty, Me.colAdd, Me.colNotes, Me.colStocked, Me.colBatchNo, Me.colCert, Me.colGRN, Me.colExDate, Me.colUseBy, Me.colOIR, Me.colOSL, Me.colDel})
        Me.dgvOrderedItems.Location = New System.Drawing.Point(6, 208)
        Me.dgvOrderedItems.Name = "dgvOrderedItems"
        Me.dgvOrderedItems.RowHeadersVisible = False
        Me.dgvOrderedItems.RowHeadersWidth = 28
        Me.dgvOrderedItems.Size = New System.Drawing.Size(1193, 328)
        Me.dgvOrderedItems.TabIndex = 43
        '
        'txtPurchaseOrder
        '
        Me.txtPurchaseOrder.Location = New System.Drawing.Point(97, 13)
        Me.txtPurchaseOrder.Name = "txtPurchaseOrder"
        Me.txtPurchaseOrder.Size = New System.Drawing.Size(67, 20)
        Me.txtPurchaseOrder.TabIndex = 2
        '
        'tabStockTransactions
        '
        Me.tabStockTransactions.BackColor = System.Drawing.Color.LightSteelBlue
        Me.tabStockTransactions.Controls.Add(Me.lblShowProducts)
        Me.tabStockTransactions.Controls.Add(Me.lblTransactionsSince)
        Me.tabStockTransactions.Controls.Add(Me.dtpTransactions)
        Me.tabStockTransactions.Controls.Add(Me.radStockOut)
        Me.tabStockTransactions.Controls.Add(Me.radStockIn)
        Me.tabStockTransactions.Controls.Add(Me.radStockInOut)
        Me.tabStockTransactions.Controls.Add(Me.cboStockItem)
        Me.tabStockTransactions.Controls.Add(Me.dgvStockTransactions)
        Me.tabStockTransactions.Location = New System.Drawing.Point(4, 22)
        Me.tabStockTransactions.Name = "tabStockTransactions"
        Me.tabStockTransactions.Padding = New System.Windows.Forms.Padding(3)
        Me.tabStockTransactions.Size = New System.Drawing.Size(1219, 590)
        Me.tabStockTransactions.TabIndex = 2
        Me.tabStockTransactions.Text = "Stock Transactions"
        '
        'lblShowProducts
        '
        Me.lblShowProducts.AutoSize = True
        Me.lblShowProducts.Location = New System.Drawing.Point(130, 31)
        Me.lblShowProducts.Name = "lblShowProducts"
        Me.lblShowProducts.Size = New System.Drawing.Size(49, 13)
        Me.lblShowProducts.TabIndex = 11
        Me.lblShowProducts.Text = "Products"
        '
        'lblTransactionsSince
        '
        Me.lblTransactionsSince.AutoSize = True
        Me.lblTransactionsSince.Location = New System.Drawing.Point(662, 56)
        Me.lblTransactionsSince.Name = "lblTransactionsSince"
        Me.lblTransactionsSince.Size = New System.Drawing.Size(122, 13)
        Me.lblTransactionsSince.TabIndex = 10
        Me.lblTransactionsSince.Text = "Show transactions since"
        '
        'dtpTransactions
        '
        Me.dtpTransactions.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpTransactions.Location = New System.Drawing.Point(790, 56)
        Me.dtpTransactions.Name = "dtpTransactions"
        Me.dtpTransactions.Size = New System.Drawing.Size(98, 20)
        Me.dtpTransactions.TabIndex = 9
        '
        'radStockOut
        '
        Me.radStockOut.AutoSize = True
        Me.radStockOut.Location = New System.Drawing.Point(19, 52)
        Me.radStockOut.Name = "radStockOut"
        Me.radStockOut.Size = New System.Drawing.Size(71, 17)
        Me.radStockOut.TabIndex = 8
        Me.radStockOut.Text = "Stock out"
        Me.radStockOut.UseVisualStyleBackColor = True
        '
        'radStockIn
        '
        Me.radStockIn.AutoSize = True
        Me.radStockIn.Location = New System.Drawing.Point(19, 29)
        Me.radStockIn.Name = "radStockIn"
        Me.radStockIn.Size = New System.Drawing.Size(64, 17)
        Me.radStockIn.TabIndex = 7
        Me.radStockIn.Text = "Stock in"
        Me.radStockIn.UseVisualStyleBackColor = True
        '
        'radStockInOut
        '
        Me.radStockInOut.AutoSize = True
        Me.radStockInOut.Checked = True
        Me.radStockInOut.Location = New System.Drawing.Point(19, 6)
        Me.radStockInOut.Name = "radStockInOut"
        Me.radStockInOut.Size = New System.Drawing.Size(91, 17)
        Me.radStockInOut.TabIndex = 6
        Me.radStockInOut.TabStop = True
        Me.radStockInOut.Text = "Stock in && out"
        Me.radStockInOut.UseVisualStyleBackColor = True
        '
        'cboStockItem
        '
        Me.cboStockItem.FormattingEnabled = True
        Me.cboStockItem.Location = New System.Drawing.Point(185, 28)
        Me.cboStockItem.Name = "cboStockItem"
        Me.cboStockItem.Size = New System.Drawing.Size(703, 21)
        Me.cboStockItem.TabIndex = 5
        Me.cboStockItem.Text = "[All items]"
        '
        'dgvStockTransactions
        '
        Me.dgvStockTransactions.AllowUserToAddRows = False
        Me.dgvStockTransactions.AllowUserToDeleteRows = False
        DataGridViewCellStyle53.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dgvStockTransactions.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle53
        Me.dgvStockTransactions.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvStockTransactions.BackgroundColor = System.Drawing.Color.LightSteelBlue
        DataGridViewCellStyle54.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle54.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle54.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle54.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle54.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle54.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle54.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvStockTransactions.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle54
        Me.dgvStockTransactions.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvStockTransactions.Location = New System.Drawing.Point(7, 82)
        Me.dgvStockTransactions.Name = "dgvStockTransactions"
        Me.dgvStockTransactions.RowHeadersWidth = 28
        Me.dgvStockTransactions.Size = New System.Drawing.Size(1207, 504)
        Me.dgvStockTransactions.TabIndex = 1
        '
        'tabAddEditProducts
        '
        Me.tabAddEditProducts.BackColor = System.Drawing.Color.LightSteelBlue
        Me.tabAddEditProducts.Controls.Add(Me.pnlRecList)
        Me.tabAddEditProducts.Controls.Add(Me.txtOriginalPrice)
        Me.tabAddEditProducts.Controls.Add(Me.lblTotalPrice)
        Me.tabAddEditProducts.Controls.Add(Me.txtTotalPrice)
        Me.tabAddEditProducts.Controls.Add(Me.dtpLastPriced)
        Me.tabAddEditProducts.Controls.Add(Me.lblPreviousPrice)
        Me.tabAddEditProducts.Controls.Add(Me.lblLastPriced)
        Me.tabAddEditProducts.Controls.Add(Me.txtLastPrice)
        Me.tabAddEditProducts.Controls.Add(Me.Panel1)
        Me.tabAddEditProducts.Controls.Add(Me.lblReachRecord)
        Me.tabAddEditProducts.Controls.Add(Me.tabReach)
        Me.tabAddEditProducts.Controls.Add(Me.btnChemical)
        Me.tabAddEditProducts.Controls.Add(Me.panReach)
        Me.tabAddEditProducts.Controls.Add(Me.txtLink)
        Me.tabAddEditProducts.Controls.Add(Me.txtID)
        Me.tabAddEditProducts.Controls.Add(Me.txtChemical)
        Me.tabAddEditProducts.Controls.Add(Me.btnAttachments)
        Me.tabAddEditProducts.Controls.Add(Me.lblSearchChemical)
        Me.tabAddEditProducts.Controls.Add(Me.chkHide)
        Me.tabAddEditProducts.Controls.Add(Me.lblShelfDays)
        Me.tabAddEditProducts.Controls.Add(Me.txtShelfDays)
        Me.tabAddEditProducts.Controls.Add(Me.chkWhenOpen)
        Me.tabAddEditProducts.Controls.Add(Me.btnDeleteProduct)
        Me.tabAddEditProducts.Controls.Add(Me.lblTotalStock)
        Me.tabAddEditProducts.Controls.Add(Me.txtTotalStock)
        Me.tabAddEditProducts.Controls.Add(Me.lblCommonName)
        Me.tabAddEditProducts.Controls.Add(Me.txtCommonName)
        Me.tabAddEditProducts.Controls.Add(Me.lblStoreName)
        Me.tabAddEditProducts.Controls.Add(Me.cboStoreName)
        Me.tabAddEditProducts.Controls.Add(Me.txtRefName)
        Me.tabAddEditProducts.Controls.Add(Me.chkChemical)
        Me.tabAddEditProducts.Controls.Add(Me.btnExitProducts)
        Me.tabAddEditProducts.Controls.Add(Me.lblProductType)
        Me.tabAddEditProducts.Controls.Add(Me.cboProductType)
        Me.tabAddEditProducts.Controls.Add(Me.lblInventryCode)
        Me.tabAddEditProducts.Controls.Add(Me.txtInventryCode)
        Me.tabAddEditProducts.Controls.Add(Me.chkAnyPartOfName)
        Me.tabAddEditProducts.Controls.Add(Me.btnResetProduct)
        Me.tabAddEditProducts.Controls.Add(Me.btnSaveProduct)
        Me.tabAddEditProducts.Controls.Add(Me.lblNotes)
        Me.tabAddEditProducts.Controls.Add(Me.txtProductNotes)
        Me.tabAddEditProducts.Controls.Add(Me.lblPricePerUnitQty)
        Me.tabAddEditProducts.Controls.Add(Me.lblQtyUnit)
        Me.tabAddEditProducts.Controls.Add(Me.lblInitialStock)
        Me.tabAddEditProducts.Controls.Add(Me.lblMinStock)
        Me.tabAddEditProducts.Controls.Add(Me.lblPricePer)
        Me.tabAddEditProducts.Controls.Add(Me.lblPrice)
        Me.tabAddEditProducts.Controls.Add(Me.lblPackage)
        Me.tabAddEditProducts.Controls.Add(Me.lblProductCode)
        Me.tabAddEditProducts.Controls.Add(Me.lblProductName)
        Me.tabAddEditProducts.Controls.Add(Me.lblSupplier)
        Me.tabAddEditProducts.Controls.Add(Me.txtQtyUnit)
        Me.tabAddEditProducts.Controls.Add(Me.txtInitialStock)
        Me.tabAddEditProducts.Controls.Add(Me.txtMinStock)
        Me.tabAddEditProducts.Controls.Add(Me.txtPricePer)
        Me.tabAddEditProducts.Controls.Add(Me.txtPrice)
        Me.tabAddEditProducts.Controls.Add(Me.cboPackaged)
        Me.tabAddEditProducts.Controls.Add(Me.txtProductCode)
        Me.tabAddEditProducts.Controls.Add(Me.txtProductName)
        Me.tabAddEditProducts.Controls.Add(Me.txtSupplier)
        Me.tabAddEditProducts.Location = New System.Drawing.Point(4, 22)
        Me.tabAddEditProducts.Name = "tabAddEditProducts"
        Me.tabAddEditProducts.Padding = New System.Windows.Forms.Padding(3)
        Me.tabAddEditProducts.Size = New System.Drawing.Size(1219, 590)
        Me.tabAddEditProducts.TabIndex = 3
        Me.tabAddEditProducts.Text = "Products"
        '
        'pnlRecList
        '
        Me.pnlRecList.Controls.Add(Me.lstRecList)
        Me.pnlRecList.Location = New System.Drawing.Point(283, 9)
        Me.pnlRecList.Name = "pnlRecList"
        Me.pnlRecList.Size = New System.Drawing.Size(67, 28)
        Me.pnlRecList.TabIndex = 69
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
        'txtOriginalPrice
        '
        Me.txtOriginalPrice.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtOriginalPrice.Location = New System.Drawing.Point(102, 284)
        Me.txtOriginalPrice.Name = "txtOriginalPrice"
        Me.txtOriginalPrice.Size = New System.Drawing.Size(58, 20)
        Me.txtOriginalPrice.TabIndex = 336
        Me.txtOriginalPrice.Text = "0.00"
        Me.txtOriginalPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtOriginalPrice.Visible = False
        '
        'lblTotalPrice
        '
        Me.lblTotalPrice.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblTotalPrice.AutoSize = True
        Me.lblTotalPrice.Location = New System.Drawing.Point(369, 261)
        Me.lblTotalPrice.Name = "lblTotalPrice"
        Me.lblTotalPrice.Size = New System.Drawing.Size(58, 13)
        Me.lblTotalPrice.TabIndex = 335
        Me.lblTotalPrice.Text = "Total Price"
        '
        'txtTotalPrice
        '
        Me.txtTotalPrice.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtTotalPrice.Location = New System.Drawing.Point(433, 258)
        Me.txtTotalPrice.Name = "txtTotalPrice"
        Me.txtTotalPrice.Size = New System.Drawing.Size(63, 20)
        Me.txtTotalPrice.TabIndex = 334
        Me.txtTotalPrice.Text = "0.00"
        Me.txtTotalPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'dtpLastPriced
        '
        Me.dtpLastPriced.Location = New System.Drawing.Point(238, 361)
        Me.dtpLastPriced.Name = "dtpLastPriced"
        Me.dtpLastPriced.Size = New System.Drawing.Size(130, 20)
        Me.dtpLastPriced.TabIndex = 333
        '
        'lblPreviousPrice
        '
        Me.lblPreviousPrice.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblPreviousPrice.AutoSize = True
        Me.lblPreviousPrice.Location = New System.Drawing.Point(396, 364)
        Me.lblPreviousPrice.Name = "lblPreviousPrice"
        Me.lblPreviousPrice.Size = New System.Drawing.Size(74, 13)
        Me.lblPreviousPrice.TabIndex = 332
        Me.lblPreviousPrice.Text = "Previous price"
        '
        'lblLastPriced
        '
        Me.lblLastPriced.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblLastPriced.AutoSize = True
        Me.lblLastPriced.Location = New System.Drawing.Point(160, 364)
        Me.lblLastPriced.Name = "lblLastPriced"
        Me.lblLastPriced.Size = New System.Drawing.Size(77, 13)
        Me.lblLastPriced.TabIndex = 331
        Me.lblLastPriced.Text = "Last price date"
        '
        'txtLastPrice
        '
        Me.txtLastPrice.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtLastPrice.Location = New System.Drawing.Point(481, 361)
        Me.txtLastPrice.Name = "txtLastPrice"
        Me.txtLastPrice.Size = New System.Drawing.Size(58, 20)
        Me.txtLastPrice.TabIndex = 329
        Me.txtLastPrice.Text = "0.00"
        Me.txtLastPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DimGray
        Me.Panel1.Location = New System.Drawing.Point(569, 6)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(10, 573)
        Me.Panel1.TabIndex = 328
        '
        'lblReachRecord
        '
        Me.lblReachRecord.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblReachRecord.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReachRecord.Location = New System.Drawing.Point(613, 9)
        Me.lblReachRecord.Name = "lblReachRecord"
        Me.lblReachRecord.Size = New System.Drawing.Size(567, 26)
        Me.lblReachRecord.TabIndex = 327
        Me.lblReachRecord.Text = "REACH section for recording chemical compositions in the product record"
        Me.lblReachRecord.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tabReach
        '
        Me.tabReach.Controls.Add(Me.TabPage1)
        Me.tabReach.Controls.Add(Me.TabPage2)
        Me.tabReach.Location = New System.Drawing.Point(597, 38)
        Me.tabReach.Name = "tabReach"
        Me.tabReach.SelectedIndex = 0
        Me.tabReach.Size = New System.Drawing.Size(606, 299)
        Me.tabReach.TabIndex = 326
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.LightSteelBlue
        Me.TabPage1.Controls.Add(Me.dgvChemical)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(598, 273)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Chemical composition"
        '
        'dgvChemical
        '
        Me.dgvChemical.AllowUserToAddRows = False
        Me.dgvChemical.AllowUserToDeleteRows = False
        DataGridViewCellStyle55.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dgvChemical.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle55
        Me.dgvChemical.BackgroundColor = System.Drawing.Color.LightSteelBlue
        DataGridViewCellStyle56.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle56.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle56.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle56.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle56.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle56.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle56.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvChemical.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle56
        Me.dgvChemical.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvChemical.Location = New System.Drawing.Point(6, 6)
        Me.dgvChemical.Name = "dgvChemical"
        Me.dgvChemical.RowHeadersVisible = False
        Me.dgvChemical.RowHeadersWidth = 28
        Me.dgvChemical.Size = New System.Drawing.Size(589, 264)
        Me.dgvChemical.TabIndex = 321
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.LightSteelBlue
        Me.TabPage2.Controls.Add(Me.lblOpenProduct)
        Me.TabPage2.Controls.Add(Me.dgvReach)
        Me.TabPage2.Controls.Add(Me.txtRPID)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(598, 273)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "REACH"
        '
        'lblOpenProduct
        '
        Me.lblOpenProduct.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblOpenProduct.AutoSize = True
        Me.lblOpenProduct.Location = New System.Drawing.Point(6, 3)
        Me.lblOpenProduct.Name = "lblOpenProduct"
        Me.lblOpenProduct.Size = New System.Drawing.Size(212, 13)
        Me.lblOpenProduct.TabIndex = 327
        Me.lblOpenProduct.Text = "Double click line to open product for editing"
        '
        'dgvReach
        '
        Me.dgvReach.AllowUserToAddRows = False
        Me.dgvReach.AllowUserToDeleteRows = False
        DataGridViewCellStyle57.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dgvReach.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle57
        Me.dgvReach.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvReach.BackgroundColor = System.Drawing.Color.LightSteelBlue
        DataGridViewCellStyle58.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle58.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle58.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle58.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle58.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle58.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle58.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvReach.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle58
        Me.dgvReach.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvReach.Location = New System.Drawing.Point(6, 19)
        Me.dgvReach.Name = "dgvReach"
        Me.dgvReach.RowHeadersVisible = False
        Me.dgvReach.RowHeadersWidth = 28
        Me.dgvReach.Size = New System.Drawing.Size(586, 248)
        Me.dgvReach.TabIndex = 325
        '
        'txtRPID
        '
        Me.txtRPID.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.txtRPID.Location = New System.Drawing.Point(546, 247)
        Me.txtRPID.Name = "txtRPID"
        Me.txtRPID.Size = New System.Drawing.Size(46, 20)
        Me.txtRPID.TabIndex = 326
        Me.txtRPID.Visible = False
        '
        'btnChemical
        '
        Me.btnChemical.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnChemical.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnChemical.FlatAppearance.BorderSize = 0
        Me.btnChemical.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnChemical.Font = New System.Drawing.Font("Arial", 7.875!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnChemical.ForeColor = System.Drawing.Color.Black
        Me.btnChemical.Image = CType(resources.GetObject("btnChemical.Image"), System.Drawing.Image)
        Me.btnChemical.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnChemical.Location = New System.Drawing.Point(1137, 369)
        Me.btnChemical.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnChemical.Name = "btnChemical"
        Me.btnChemical.Size = New System.Drawing.Size(62, 52)
        Me.btnChemical.TabIndex = 318
        Me.btnChemical.Text = "Add New"
        Me.btnChemical.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnChemical.UseVisualStyleBackColor = False
        '
        'panReach
        '
        Me.panReach.Controls.Add(Me.btmRemove)
        Me.panReach.Controls.Add(Me.btnAddtoProduct)
        Me.panReach.Controls.Add(Me.txtLinkNotes)
        Me.panReach.Controls.Add(Me.lblUKReach)
        Me.panReach.Controls.Add(Me.lblReachNote)
        Me.panReach.Controls.Add(Me.lblReach)
        Me.panReach.Controls.Add(Me.txtChemicalNotes)
        Me.panReach.Controls.Add(Me.lblProductNotes)
        Me.panReach.Controls.Add(Me.txtCAS)
        Me.panReach.Controls.Add(Me.lblCAS)
        Me.panReach.Controls.Add(Me.lblECList)
        Me.panReach.Controls.Add(Me.txtECList)
        Me.panReach.Location = New System.Drawing.Point(607, 369)
        Me.panReach.Name = "panReach"
        Me.panReach.Size = New System.Drawing.Size(511, 217)
        Me.panReach.TabIndex = 322
        '
        'btmRemove
        '
        Me.btmRemove.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btmRemove.Location = New System.Drawing.Point(102, 181)
        Me.btmRemove.Name = "btmRemove"
        Me.btmRemove.Size = New System.Drawing.Size(76, 29)
        Me.btmRemove.TabIndex = 315
        Me.btmRemove.Text = "Remove"
        Me.btmRemove.UseVisualStyleBackColor = True
        '
        'btnAddtoProduct
        '
        Me.btnAddtoProduct.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnAddtoProduct.Location = New System.Drawing.Point(21, 181)
        Me.btnAddtoProduct.Name = "btnAddtoProduct"
        Me.btnAddtoProduct.Size = New System.Drawing.Size(65, 29)
        Me.btnAddtoProduct.TabIndex = 314
        Me.btnAddtoProduct.Text = "Add"
        Me.btnAddtoProduct.UseVisualStyleBackColor = True
        '
        'txtLinkNotes
        '
        Me.txtLinkNotes.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.txtLinkNotes.Location = New System.Drawing.Point(138, 148)
        Me.txtLinkNotes.MaxLength = 100
        Me.txtLinkNotes.Name = "txtLinkNotes"
        Me.txtLinkNotes.Size = New System.Drawing.Size(353, 20)
        Me.txtLinkNotes.TabIndex = 319
        '
        'lblUKReach
        '
        Me.lblUKReach.AutoSize = True
        Me.lblUKReach.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUKReach.ForeColor = System.Drawing.Color.Blue
        Me.lblUKReach.Location = New System.Drawing.Point(235, 194)
        Me.lblUKReach.Name = "lblUKReach"
        Me.lblUKReach.Size = New System.Drawing.Size(62, 13)
        Me.lblUKReach.TabIndex = 323
        Me.lblUKReach.Text = "UK REACH"
        '
        'lblReachNote
        '
        Me.lblReachNote.Location = New System.Drawing.Point(18, 130)
        Me.lblReachNote.Name = "lblReachNote"
        Me.lblReachNote.Size = New System.Drawing.Size(114, 43)
        Me.lblReachNote.TabIndex = 320
        Me.lblReachNote.Text = "Add product chemical / Reach notes here>>"
        Me.lblReachNote.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblReach
        '
        Me.lblReach.AutoSize = True
        Me.lblReach.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReach.ForeColor = System.Drawing.Color.Blue
        Me.lblReach.Location = New System.Drawing.Point(235, 176)
        Me.lblReach.Name = "lblReach"
        Me.lblReach.Size = New System.Drawing.Size(76, 13)
        Me.lblReach.TabIndex = 324
        Me.lblReach.Text = "ECHA REACH"
        '
        'txtChemicalNotes
        '
        Me.txtChemicalNotes.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.txtChemicalNotes.Enabled = False
        Me.txtChemicalNotes.Location = New System.Drawing.Point(102, 41)
        Me.txtChemicalNotes.Multiline = True
        Me.txtChemicalNotes.Name = "txtChemicalNotes"
        Me.txtChemicalNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtChemicalNotes.Size = New System.Drawing.Size(389, 69)
        Me.txtChemicalNotes.TabIndex = 306
        '
        'lblProductNotes
        '
        Me.lblProductNotes.Location = New System.Drawing.Point(10, 41)
        Me.lblProductNotes.Name = "lblProductNotes"
        Me.lblProductNotes.Size = New System.Drawing.Size(86, 60)
        Me.lblProductNotes.TabIndex = 312
        Me.lblProductNotes.Text = "Chemical notes (Read only, edit in Chemical form)."
        Me.lblProductNotes.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtCAS
        '
        Me.txtCAS.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.txtCAS.Enabled = False
        Me.txtCAS.Location = New System.Drawing.Point(383, 11)
        Me.txtCAS.Name = "txtCAS"
        Me.txtCAS.Size = New System.Drawing.Size(108, 20)
        Me.txtCAS.TabIndex = 307
        '
        'lblCAS
        '
        Me.lblCAS.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblCAS.AutoSize = True
        Me.lblCAS.Location = New System.Drawing.Point(331, 14)
        Me.lblCAS.Name = "lblCAS"
        Me.lblCAS.Size = New System.Drawing.Size(46, 13)
        Me.lblCAS.TabIndex = 308
        Me.lblCAS.Text = "CAS no."
        Me.lblCAS.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblECList
        '
        Me.lblECList.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblECList.AutoSize = True
        Me.lblECList.Location = New System.Drawing.Point(30, 14)
        Me.lblECList.Name = "lblECList"
        Me.lblECList.Size = New System.Drawing.Size(66, 13)
        Me.lblECList.TabIndex = 310
        Me.lblECList.Text = "EC / List no."
        Me.lblECList.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtECList
        '
        Me.txtECList.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.txtECList.Enabled = False
        Me.txtECList.Location = New System.Drawing.Point(102, 11)
        Me.txtECList.Name = "txtECList"
        Me.txtECList.Size = New System.Drawing.Size(108, 20)
        Me.txtECList.TabIndex = 309
        '
        'txtLink
        '
        Me.txtLink.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtLink.Location = New System.Drawing.Point(1163, 431)
        Me.txtLink.Name = "txtLink"
        Me.txtLink.Size = New System.Drawing.Size(33, 20)
        Me.txtLink.TabIndex = 316
        Me.txtLink.Text = "0"
        Me.txtLink.Visible = False
        '
        'txtID
        '
        Me.txtID.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtID.Location = New System.Drawing.Point(1163, 457)
        Me.txtID.Name = "txtID"
        Me.txtID.Size = New System.Drawing.Size(33, 20)
        Me.txtID.TabIndex = 313
        Me.txtID.Text = "0"
        Me.txtID.Visible = False
        '
        'txtChemical
        '
        Me.txtChemical.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.txtChemical.Location = New System.Drawing.Point(919, 343)
        Me.txtChemical.Name = "txtChemical"
        Me.txtChemical.Size = New System.Drawing.Size(277, 20)
        Me.txtChemical.TabIndex = 305
        '
        'btnAttachments
        '
        Me.btnAttachments.Enabled = False
        Me.btnAttachments.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAttachments.Location = New System.Drawing.Point(230, 545)
        Me.btnAttachments.Name = "btnAttachments"
        Me.btnAttachments.Size = New System.Drawing.Size(136, 39)
        Me.btnAttachments.TabIndex = 303
        Me.btnAttachments.Text = "Attachments (0)"
        Me.btnAttachments.UseVisualStyleBackColor = True
        '
        'lblSearchChemical
        '
        Me.lblSearchChemical.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblSearchChemical.Location = New System.Drawing.Point(598, 339)
        Me.lblSearchChemical.Name = "lblSearchChemical"
        Me.lblSearchChemical.Size = New System.Drawing.Size(317, 26)
        Me.lblSearchChemical.TabIndex = 311
        Me.lblSearchChemical.Text = "Select chemicals to add to the product record. Start typing here>> "
        Me.lblSearchChemical.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkHide
        '
        Me.chkHide.AutoSize = True
        Me.chkHide.Location = New System.Drawing.Point(404, 485)
        Me.chkHide.Name = "chkHide"
        Me.chkHide.Size = New System.Drawing.Size(115, 17)
        Me.chkHide.TabIndex = 76
        Me.chkHide.Text = "Hide from stock list"
        Me.chkHide.UseVisualStyleBackColor = True
        '
        'lblShelfDays
        '
        Me.lblShelfDays.AutoSize = True
        Me.lblShelfDays.Location = New System.Drawing.Point(319, 153)
        Me.lblShelfDays.Name = "lblShelfDays"
        Me.lblShelfDays.Size = New System.Drawing.Size(31, 13)
        Me.lblShelfDays.TabIndex = 75
        Me.lblShelfDays.Text = "Days"
        Me.lblShelfDays.Visible = False
        '
        'txtShelfDays
        '
        Me.txtShelfDays.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtShelfDays.Location = New System.Drawing.Point(269, 151)
        Me.txtShelfDays.MaxLength = 32
        Me.txtShelfDays.Name = "txtShelfDays"
        Me.txtShelfDays.Size = New System.Drawing.Size(43, 20)
        Me.txtShelfDays.TabIndex = 74
        Me.txtShelfDays.Text = "0"
        Me.txtShelfDays.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtShelfDays.Visible = False
        '
        'chkWhenOpen
        '
        Me.chkWhenOpen.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chkWhenOpen.AutoSize = True
        Me.chkWhenOpen.Location = New System.Drawing.Point(101, 154)
        Me.chkWhenOpen.Name = "chkWhenOpen"
        Me.chkWhenOpen.Size = New System.Drawing.Size(162, 17)
        Me.chkWhenOpen.TabIndex = 73
        Me.chkWhenOpen.Text = "Shelf life starts when opened"
        Me.chkWhenOpen.UseVisualStyleBackColor = True
        '
        'btnDeleteProduct
        '
        Me.btnDeleteProduct.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDeleteProduct.Enabled = False
        Me.btnDeleteProduct.Location = New System.Drawing.Point(148, 555)
        Me.btnDeleteProduct.Name = "btnDeleteProduct"
        Me.btnDeleteProduct.Size = New System.Drawing.Size(76, 29)
        Me.btnDeleteProduct.TabIndex = 72
        Me.btnDeleteProduct.Text = "Delete"
        Me.btnDeleteProduct.UseVisualStyleBackColor = True
        '
        'lblTotalStock
        '
        Me.lblTotalStock.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblTotalStock.AutoSize = True
        Me.lblTotalStock.Location = New System.Drawing.Point(413, 329)
        Me.lblTotalStock.Name = "lblTotalStock"
        Me.lblTotalStock.Size = New System.Drawing.Size(56, 13)
        Me.lblTotalStock.TabIndex = 71
        Me.lblTotalStock.Text = "Total units"
        '
        'txtTotalStock
        '
        Me.txtTotalStock.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtTotalStock.Location = New System.Drawing.Point(475, 326)
        Me.txtTotalStock.Name = "txtTotalStock"
        Me.txtTotalStock.Size = New System.Drawing.Size(64, 20)
        Me.txtTotalStock.TabIndex = 70
        Me.txtTotalStock.Text = "0"
        Me.txtTotalStock.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblCommonName
        '
        Me.lblCommonName.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblCommonName.AutoSize = True
        Me.lblCommonName.Location = New System.Drawing.Point(34, 104)
        Me.lblCommonName.Name = "lblCommonName"
        Me.lblCommonName.Size = New System.Drawing.Size(62, 13)
        Me.lblCommonName.TabIndex = 68
        Me.lblCommonName.Text = "Other name"
        '
        'txtCommonName
        '
        Me.txtCommonName.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtCommonName.Location = New System.Drawing.Point(101, 101)
        Me.txtCommonName.Name = "txtCommonName"
        Me.txtCommonName.Size = New System.Drawing.Size(449, 20)
        Me.txtCommonName.TabIndex = 67
        '
        'lblStoreName
        '
        Me.lblStoreName.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblStoreName.AutoSize = True
        Me.lblStoreName.Location = New System.Drawing.Point(12, 215)
        Me.lblStoreName.Name = "lblStoreName"
        Me.lblStoreName.Size = New System.Drawing.Size(84, 13)
        Me.lblStoreName.TabIndex = 66
        Me.lblStoreName.Text = "Store / Location"
        '
        'cboStoreName
        '
        Me.cboStoreName.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cboStoreName.FormattingEnabled = True
        Me.cboStoreName.Location = New System.Drawing.Point(102, 211)
        Me.cboStoreName.Name = "cboStoreName"
        Me.cboStoreName.Size = New System.Drawing.Size(296, 21)
        Me.cboStoreName.TabIndex = 65
        '
        'txtRefName
        '
        Me.txtRefName.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtRefName.Location = New System.Drawing.Point(101, 517)
        Me.txtRefName.Name = "txtRefName"
        Me.txtRefName.Size = New System.Drawing.Size(438, 20)
        Me.txtRefName.TabIndex = 64
        '
        'chkChemical
        '
        Me.chkChemical.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chkChemical.AutoSize = True
        Me.chkChemical.Location = New System.Drawing.Point(94, 485)
        Me.chkChemical.Name = "chkChemical"
        Me.chkChemical.Size = New System.Drawing.Size(254, 17)
        Me.chkChemical.TabIndex = 63
        Me.chkChemical.Text = "Chemical for process make up and / or additions"
        Me.chkChemical.UseVisualStyleBackColor = True
        '
        'btnExitProducts
        '
        Me.btnExitProducts.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExitProducts.Location = New System.Drawing.Point(1124, 557)
        Me.btnExitProducts.Name = "btnExitProducts"
        Me.btnExitProducts.Size = New System.Drawing.Size(89, 27)
        Me.btnExitProducts.TabIndex = 62
        Me.btnExitProducts.Text = "Exit"
        Me.btnExitProducts.UseVisualStyleBackColor = True
        '
        'lblProductType
        '
        Me.lblProductType.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblProductType.AutoSize = True
        Me.lblProductType.Location = New System.Drawing.Point(267, 131)
        Me.lblProductType.Name = "lblProductType"
        Me.lblProductType.Size = New System.Drawing.Size(67, 13)
        Me.lblProductType.TabIndex = 61
        Me.lblProductType.Text = "Product type"
        '
        'cboProductType
        '
        Me.cboProductType.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cboProductType.FormattingEnabled = True
        Me.cboProductType.Location = New System.Drawing.Point(340, 127)
        Me.cboProductType.Name = "cboProductType"
        Me.cboProductType.Size = New System.Drawing.Size(210, 21)
        Me.cboProductType.TabIndex = 60
        '
        'lblInventryCode
        '
        Me.lblInventryCode.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblInventryCode.AutoSize = True
        Me.lblInventryCode.Location = New System.Drawing.Point(409, 24)
        Me.lblInventryCode.Name = "lblInventryCode"
        Me.lblInventryCode.Size = New System.Drawing.Size(72, 13)
        Me.lblInventryCode.TabIndex = 59
        Me.lblInventryCode.Text = "Inventry code"
        '
        'txtInventryCode
        '
        Me.txtInventryCode.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtInventryCode.Enabled = False
        Me.txtInventryCode.Location = New System.Drawing.Point(487, 21)
        Me.txtInventryCode.Name = "txtInventryCode"
        Me.txtInventryCode.Size = New System.Drawing.Size(63, 20)
        Me.txtInventryCode.TabIndex = 58
        Me.txtInventryCode.Text = "1"
        Me.txtInventryCode.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkAnyPartOfName
        '
        Me.chkAnyPartOfName.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chkAnyPartOfName.AutoSize = True
        Me.chkAnyPartOfName.Checked = True
        Me.chkAnyPartOfName.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAnyPartOfName.Location = New System.Drawing.Point(101, 26)
        Me.chkAnyPartOfName.Name = "chkAnyPartOfName"
        Me.chkAnyPartOfName.Size = New System.Drawing.Size(142, 17)
        Me.chkAnyPartOfName.TabIndex = 57
        Me.chkAnyPartOfName.Text = "Search any part of name"
        Me.chkAnyPartOfName.UseVisualStyleBackColor = True
        '
        'btnResetProduct
        '
        Me.btnResetProduct.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnResetProduct.Location = New System.Drawing.Point(77, 555)
        Me.btnResetProduct.Name = "btnResetProduct"
        Me.btnResetProduct.Size = New System.Drawing.Size(65, 29)
        Me.btnResetProduct.TabIndex = 56
        Me.btnResetProduct.Text = "Reset"
        Me.btnResetProduct.UseVisualStyleBackColor = True
        '
        'btnSaveProduct
        '
        Me.btnSaveProduct.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSaveProduct.Location = New System.Drawing.Point(6, 555)
        Me.btnSaveProduct.Name = "btnSaveProduct"
        Me.btnSaveProduct.Size = New System.Drawing.Size(65, 29)
        Me.btnSaveProduct.TabIndex = 55
        Me.btnSaveProduct.Text = "Save"
        Me.btnSaveProduct.UseVisualStyleBackColor = True
        '
        'lblNotes
        '
        Me.lblNotes.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblNotes.AutoSize = True
        Me.lblNotes.Location = New System.Drawing.Point(45, 391)
        Me.lblNotes.Name = "lblNotes"
        Me.lblNotes.Size = New System.Drawing.Size(35, 13)
        Me.lblNotes.TabIndex = 54
        Me.lblNotes.Text = "Notes"
        '
        'txtProductNotes
        '
        Me.txtProductNotes.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtProductNotes.Location = New System.Drawing.Point(91, 387)
        Me.txtProductNotes.Multiline = True
        Me.txtProductNotes.Name = "txtProductNotes"
        Me.txtProductNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtProductNotes.Size = New System.Drawing.Size(448, 92)
        Me.txtProductNotes.TabIndex = 53
        '
        'lblPricePerUnitQty
        '
        Me.lblPricePerUnitQty.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblPricePerUnitQty.AutoSize = True
        Me.lblPricePerUnitQty.Location = New System.Drawing.Point(305, 261)
        Me.lblPricePerUnitQty.Name = "lblPricePerUnitQty"
        Me.lblPricePerUnitQty.Size = New System.Drawing.Size(43, 13)
        Me.lblPricePerUnitQty.TabIndex = 52
        Me.lblPricePerUnitQty.Text = "Unit qty"
        '
        'lblQtyUnit
        '
        Me.lblQtyUnit.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblQtyUnit.Location = New System.Drawing.Point(416, 184)
        Me.lblQtyUnit.Name = "lblQtyUnit"
        Me.lblQtyUnit.Size = New System.Drawing.Size(80, 62)
        Me.lblQtyUnit.TabIndex = 51
        Me.lblQtyUnit.Text = "Unit qty (Kg / Ltr / Items)"
        '
        'lblInitialStock
        '
        Me.lblInitialStock.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblInitialStock.AutoSize = True
        Me.lblInitialStock.Location = New System.Drawing.Point(261, 329)
        Me.lblInitialStock.Name = "lblInitialStock"
        Me.lblInitialStock.Size = New System.Drawing.Size(80, 13)
        Me.lblInitialStock.TabIndex = 50
        Me.lblInitialStock.Text = "Initial pax stock"
        '
        'lblMinStock
        '
        Me.lblMinStock.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblMinStock.AutoSize = True
        Me.lblMinStock.Location = New System.Drawing.Point(121, 329)
        Me.lblMinStock.Name = "lblMinStock"
        Me.lblMinStock.Size = New System.Drawing.Size(77, 13)
        Me.lblMinStock.TabIndex = 49
        Me.lblMinStock.Text = "Minimum stock"
        '
        'lblPricePer
        '
        Me.lblPricePer.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblPricePer.AutoSize = True
        Me.lblPricePer.Location = New System.Drawing.Point(189, 261)
        Me.lblPricePer.Name = "lblPricePer"
        Me.lblPricePer.Size = New System.Drawing.Size(49, 13)
        Me.lblPricePer.TabIndex = 48
        Me.lblPricePer.Text = "Price per"
        '
        'lblPrice
        '
        Me.lblPrice.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblPrice.AutoSize = True
        Me.lblPrice.Location = New System.Drawing.Point(63, 261)
        Me.lblPrice.Name = "lblPrice"
        Me.lblPrice.Size = New System.Drawing.Size(31, 13)
        Me.lblPrice.TabIndex = 47
        Me.lblPrice.Text = "Price"
        '
        'lblPackage
        '
        Me.lblPackage.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblPackage.AutoSize = True
        Me.lblPackage.Location = New System.Drawing.Point(45, 187)
        Me.lblPackage.Name = "lblPackage"
        Me.lblPackage.Size = New System.Drawing.Size(50, 13)
        Me.lblPackage.TabIndex = 46
        Me.lblPackage.Text = "Package"
        '
        'lblProductCode
        '
        Me.lblProductCode.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblProductCode.AutoSize = True
        Me.lblProductCode.Location = New System.Drawing.Point(24, 131)
        Me.lblProductCode.Name = "lblProductCode"
        Me.lblProductCode.Size = New System.Drawing.Size(71, 13)
        Me.lblProductCode.TabIndex = 45
        Me.lblProductCode.Text = "Product code"
        '
        'lblProductName
        '
        Me.lblProductName.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblProductName.AutoSize = True
        Me.lblProductName.Location = New System.Drawing.Point(21, 78)
        Me.lblProductName.Name = "lblProductName"
        Me.lblProductName.Size = New System.Drawing.Size(73, 13)
        Me.lblProductName.TabIndex = 44
        Me.lblProductName.Text = "Product name"
        '
        'lblSupplier
        '
        Me.lblSupplier.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblSupplier.AutoSize = True
        Me.lblSupplier.Location = New System.Drawing.Point(50, 52)
        Me.lblSupplier.Name = "lblSupplier"
        Me.lblSupplier.Size = New System.Drawing.Size(45, 13)
        Me.lblSupplier.TabIndex = 43
        Me.lblSupplier.Text = "Supplier"
        '
        'txtQtyUnit
        '
        Me.txtQtyUnit.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtQtyUnit.Location = New System.Drawing.Point(481, 187)
        Me.txtQtyUnit.Name = "txtQtyUnit"
        Me.txtQtyUnit.Size = New System.Drawing.Size(63, 20)
        Me.txtQtyUnit.TabIndex = 8
        Me.txtQtyUnit.Text = "1"
        Me.txtQtyUnit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtInitialStock
        '
        Me.txtInitialStock.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtInitialStock.Location = New System.Drawing.Point(347, 326)
        Me.txtInitialStock.Name = "txtInitialStock"
        Me.txtInitialStock.Size = New System.Drawing.Size(51, 20)
        Me.txtInitialStock.TabIndex = 7
        Me.txtInitialStock.Text = "0"
        Me.txtInitialStock.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMinStock
        '
        Me.txtMinStock.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtMinStock.Location = New System.Drawing.Point(204, 326)
        Me.txtMinStock.Name = "txtMinStock"
        Me.txtMinStock.Size = New System.Drawing.Size(55, 20)
        Me.txtMinStock.TabIndex = 6
        Me.txtMinStock.Text = "0"
        Me.txtMinStock.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPricePer
        '
        Me.txtPricePer.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPricePer.Location = New System.Drawing.Point(244, 258)
        Me.txtPricePer.Name = "txtPricePer"
        Me.txtPricePer.Size = New System.Drawing.Size(51, 20)
        Me.txtPricePer.TabIndex = 5
        Me.txtPricePer.Text = "1"
        Me.txtPricePer.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtPrice
        '
        Me.txtPrice.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPrice.Location = New System.Drawing.Point(101, 258)
        Me.txtPrice.Name = "txtPrice"
        Me.txtPrice.Size = New System.Drawing.Size(58, 20)
        Me.txtPrice.TabIndex = 4
        Me.txtPrice.Text = "0.00"
        Me.txtPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cboPackaged
        '
        Me.cboPackaged.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cboPackaged.FormattingEnabled = True
        Me.cboPackaged.Location = New System.Drawing.Point(102, 184)
        Me.cboPackaged.Name = "cboPackaged"
        Me.cboPackaged.Size = New System.Drawing.Size(296, 21)
        Me.cboPackaged.TabIndex = 3
        '
        'txtProductCode
        '
        Me.txtProductCode.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtProductCode.Location = New System.Drawing.Point(101, 128)
        Me.txtProductCode.Name = "txtProductCode"
        Me.txtProductCode.Size = New System.Drawing.Size(146, 20)
        Me.txtProductCode.TabIndex = 2
        '
        'txtProductName
        '
        Me.txtProductName.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtProductName.Location = New System.Drawing.Point(101, 75)
        Me.txtProductName.Name = "txtProductName"
        Me.txtProductName.Size = New System.Drawing.Size(449, 20)
        Me.txtProductName.TabIndex = 1
        '
        'txtSupplier
        '
        Me.txtSupplier.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtSupplier.Location = New System.Drawing.Point(101, 49)
        Me.txtSupplier.Name = "txtSupplier"
        Me.txtSupplier.Size = New System.Drawing.Size(449, 20)
        Me.txtSupplier.TabIndex = 0
        '
        'chkShowOrders
        '
        Me.chkShowOrders.AutoSize = True
        Me.chkShowOrders.Checked = True
        Me.chkShowOrders.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkShowOrders.Location = New System.Drawing.Point(349, 2)
        Me.chkShowOrders.Name = "chkShowOrders"
        Me.chkShowOrders.Size = New System.Drawing.Size(113, 17)
        Me.chkShowOrders.TabIndex = 41
        Me.chkShowOrders.Text = "Show order history"
        Me.chkShowOrders.UseVisualStyleBackColor = True
        '
        'lblUsername
        '
        Me.lblUsername.AutoSize = True
        Me.lblUsername.Location = New System.Drawing.Point(797, 6)
        Me.lblUsername.Name = "lblUsername"
        Me.lblUsername.Size = New System.Drawing.Size(29, 13)
        Me.lblUsername.TabIndex = 49
        Me.lblUsername.Text = "User"
        '
        'txtUserName
        '
        Me.txtUserName.Enabled = False
        Me.txtUserName.Location = New System.Drawing.Point(836, 3)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(139, 20)
        Me.txtUserName.TabIndex = 48
        '
        'txtStockDate
        '
        Me.txtStockDate.Enabled = False
        Me.txtStockDate.Location = New System.Drawing.Point(6, 3)
        Me.txtStockDate.Name = "txtStockDate"
        Me.txtStockDate.Size = New System.Drawing.Size(121, 20)
        Me.txtStockDate.TabIndex = 50
        '
        'tmrDateRefresh
        '
        Me.tmrDateRefresh.Enabled = True
        Me.tmrDateRefresh.Interval = 1000
        '
        'tmrPnlRecListInvisible
        '
        Me.tmrPnlRecListInvisible.Interval = 200
        '
        'chkShowWaste
        '
        Me.chkShowWaste.AutoSize = True
        Me.chkShowWaste.Location = New System.Drawing.Point(150, 2)
        Me.chkShowWaste.Name = "chkShowWaste"
        Me.chkShowWaste.Size = New System.Drawing.Size(181, 17)
        Me.chkShowWaste.TabIndex = 12
        Me.chkShowWaste.Text = "Show Chemical / Product Waste"
        Me.chkShowWaste.UseVisualStyleBackColor = True
        '
        'tmrBarcode
        '
        Me.tmrBarcode.Interval = 500
        '
        'chkShowHidden
        '
        Me.chkShowHidden.AutoSize = True
        Me.chkShowHidden.Location = New System.Drawing.Point(484, 2)
        Me.chkShowHidden.Name = "chkShowHidden"
        Me.chkShowHidden.Size = New System.Drawing.Size(88, 17)
        Me.chkShowHidden.TabIndex = 51
        Me.chkShowHidden.Text = "Show hidden"
        Me.chkShowHidden.UseVisualStyleBackColor = True
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.Visible = False
        '
        'tmrRPID
        '
        Me.tmrRPID.Interval = 500
        '
        'colTick
        '
        Me.colTick.FalseValue = "0"
        Me.colTick.HeaderText = " Add"
        Me.colTick.Name = "colTick"
        Me.colTick.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colTick.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.colTick.TrueValue = "1"
        '
        'colID
        '
        Me.colID.HeaderText = "ID"
        Me.colID.Name = "colID"
        Me.colID.Visible = False
        '
        'colON
        '
        Me.colON.HeaderText = "ONO"
        Me.colON.Name = "colON"
        '
        'colDate
        '
        Me.colDate.HeaderText = "DATE"
        Me.colDate.Name = "colDate"
        '
        'colSupplier
        '
        Me.colSupplier.HeaderText = "SUPPLIER"
        Me.colSupplier.Name = "colSupplier"
        '
        'colIL
        '
        Me.colIL.HeaderText = "ITEM"
        Me.colIL.Name = "colIL"
        '
        'colQty
        '
        DataGridViewCellStyle59.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colQty.DefaultCellStyle = DataGridViewCellStyle59
        Me.colQty.HeaderText = "ORDER QTY"
        Me.colQty.Name = "colQty"
        '
        'colUnitQty
        '
        Me.colUnitQty.HeaderText = "UQ"
        Me.colUnitQty.Name = "colUnitQty"
        Me.colUnitQty.Visible = False
        '
        'colAdd
        '
        DataGridViewCellStyle60.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle60.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle60.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle60.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle60.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.colAdd.DefaultCellStyle = DataGridViewCellStyle60
        Me.colAdd.HeaderText = "BOOK IN"
        Me.colAdd.MaxInputLength = 100
        Me.colAdd.Name = "colAdd"
        '
        'colNotes
        '
        Me.colNotes.HeaderText = "NOTE"
        Me.colNotes.Name = "colNotes"
        '
        'colStocked
        '
        DataGridViewCellStyle61.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colStocked.DefaultCellStyle = DataGridViewCellStyle61
        Me.colStocked.HeaderText = "STOCK"
        Me.colStocked.Name = "colStocked"
        Me.colStocked.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colStocked.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colBatchNo
        '
        Me.colBatchNo.HeaderText = "BATCH NO"
        Me.colBatchNo.Name = "colBatchNo"
        Me.colBatchNo.Width = 80
        '
        'colCert
        '
        Me.colCert.HeaderText = "CERTIFICATE"
        Me.colCert.Name = "colCert"
        Me.colCert.Width = 80
        '
        'colGRN
        '
        Me.colGRN.HeaderText = "GRN"
        Me.colGRN.Name = "colGRN"
        Me.colGRN.Width = 80
        '
        'colExDate
        '
        Me.colExDate.HeaderText = "EXPIRE"
        Me.colExDate.Name = "colExDate"
        Me.colExDate.Width = 80
        '
        'colUseBy
        '
        Me.colUseBy.HeaderText = "USE BY"
        Me.colUseBy.Name = "colUseBy"
        Me.colUseBy.Width = 80
        '
        'colOIR
        '
        Me.colOIR.HeaderText = "OIID"
        Me.colOIR.Name = "colOIR"
        Me.colOIR.Visible = False
        '
        'colOSL
        '
        Me.colOSL.HeaderText = "OSL"
        Me.colOSL.Name = "colOSL"
        Me.colOSL.Visible = False
        '
        'colDel
        '
        Me.colDel.HeaderText = "DELIVERY"
        Me.colDel.MaxInputLength = 100
        Me.colDel.Name = "colDel"
        Me.colDel.Width = 80
        '
        'frmStockSupplies
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(1236, 650)
        Me.Controls.Add(Me.chkShowHidden)
        Me.Controls.Add(Me.chkShowOrders)
        Me.Controls.Add(Me.chkShowWaste)
        Me.Controls.Add(Me.txtStockDate)
        Me.Controls.Add(Me.lblUsername)
        Me.Controls.Add(Me.txtUserName)
        Me.Controls.Add(Me.tabStockSupplies)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(1010, 640)
        Me.Name = "frmStockSupplies"
        Me.ShowInTaskbar = False
        Me.Text = "Product Stock & Supplies"
        Me.tabStockSupplies.ResumeLayout(False)
        Me.tabProductStock.ResumeLayout(False)
        Me.tabProductStock.PerformLayout()
        Me.pnlOrders.ResumeLayout(False)
        Me.pnlOrders.PerformLayout()
        CType(Me.dgvOrders, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlAttachedDocuments.ResumeLayout(False)
        Me.pnlAttachedDocuments.PerformLayout()
        Me.pnlDocuments.ResumeLayout(False)
        CType(Me.dgvAttachedDocuments, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlStockAdd.ResumeLayout(False)
        Me.pnlStockAdd.PerformLayout()
        CType(Me.dgvStockLevel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabAddPurchasedStock.ResumeLayout(False)
        Me.pnlAddStock.ResumeLayout(False)
        Me.pnlAddStock.PerformLayout()
        CType(Me.dgvUnbookedIn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvOrderedItems, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabStockTransactions.ResumeLayout(False)
        Me.tabStockTransactions.PerformLayout()
        CType(Me.dgvStockTransactions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabAddEditProducts.ResumeLayout(False)
        Me.tabAddEditProducts.PerformLayout()
        Me.pnlRecList.ResumeLayout(False)
        Me.tabReach.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        CType(Me.dgvChemical, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        CType(Me.dgvReach, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panReach.ResumeLayout(False)
        Me.panReach.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
