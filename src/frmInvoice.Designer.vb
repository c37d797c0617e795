Partial Class frmInvoice
    Inherits System.Windows.Forms.Form

    Friend WithEvents cboCurrency As System.Windows.Forms.ComboBox
    Friend WithEvents cboAdditionalCharge As System.Windows.Forms.ComboBox
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents lblVAT As System.Windows.Forms.Label
    Friend WithEvents lblSubTotal As System.Windows.Forms.Label
    Friend WithEvents lblDiscountSurcharge As System.Windows.Forms.Label
    Friend WithEvents lblValues As System.Windows.Forms.Label
    Friend WithEvents lblNet As System.Windows.Forms.Label
    Friend WithEvents lblPercent As System.Windows.Forms.Label
    Friend WithEvents lblAdditionalCharge As System.Windows.Forms.Label
    Friend WithEvents txtDisSur As System.Windows.Forms.TextBox
    Friend WithEvents cboDisSur As System.Windows.Forms.ComboBox
    Friend WithEvents radSurcharge As System.Windows.Forms.RadioButton
    Friend WithEvents radDiscount As System.Windows.Forms.RadioButton
    Friend WithEvents txtTotal As System.Windows.Forms.TextBox
    Friend WithEvents txtVat As System.Windows.Forms.TextBox
    Friend WithEvents txtSubTotal As System.Windows.Forms.TextBox
    Friend WithEvents txtDiscount As System.Windows.Forms.TextBox
    Friend WithEvents txtNetValue As System.Windows.Forms.TextBox
    Friend WithEvents txtAdditionalValue As System.Windows.Forms.TextBox
    Friend WithEvents btnExitInvoice As System.Windows.Forms.Button
    Friend WithEvents btnAddAllItems As System.Windows.Forms.Button
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents btnPrintInvoice As System.Windows.Forms.Button
    Friend WithEvents btnSaveInvoice As System.Windows.Forms.Button
    Friend WithEvents pnlMiscCredit As System.Windows.Forms.Panel
    Friend WithEvents lblClickInvoiceToSelect As System.Windows.Forms.Label
    Friend WithEvents txtCreditInvoiceToSelect As System.Windows.Forms.TextBox
    Friend WithEvents txtCreditInvoiceNo As System.Windows.Forms.TextBox
    Friend WithEvents chkCreditInvoice As System.Windows.Forms.CheckBox
    Friend WithEvents btnUpdateMiscCreditItems As System.Windows.Forms.Button
    Friend WithEvents dgvMiscCredit As System.Windows.Forms.DataGridView
    Friend WithEvents colIID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colItem As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colItemQty As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colItemPrice As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMin As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents colItTotal As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblOrderRef As System.Windows.Forms.Label
    Friend WithEvents txtOrderRef As System.Windows.Forms.TextBox
    Friend WithEvents dgvCustomers As System.Windows.Forms.DataGridView
    Friend WithEvents tabInvoiceItems As System.Windows.Forms.TabPage
    Friend WithEvents btnAllItems As System.Windows.Forms.Button
    Friend WithEvents dgvInvoiceItems As System.Windows.Forms.DataGridView
    Friend WithEvents txtMinOrderValue As System.Windows.Forms.TextBox
    Friend WithEvents lblMinOrderValue As System.Windows.Forms.Label
    Friend WithEvents tabCSVTransfer As System.Windows.Forms.TabPage
    Friend WithEvents tabUnpriced As System.Windows.Forms.TabPage
    Friend WithEvents tabPricing As System.Windows.Forms.TabPage
    Friend WithEvents tabSalesAnalysis As System.Windows.Forms.TabPage
    Friend WithEvents dgvCSVTransfer As System.Windows.Forms.DataGridView
    Friend WithEvents btnCSVTransfer As System.Windows.Forms.Button
    Friend WithEvents lblInvoicesListed As System.Windows.Forms.Label
    Friend WithEvents txtCSVFormat As System.Windows.Forms.TextBox
    Friend WithEvents txtCSVPath As System.Windows.Forms.TextBox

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

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInvoice))
        Me.tabInvoicing = New System.Windows.Forms.TabControl()
        Me.tabInvoice = New System.Windows.Forms.TabPage()
        Me.tabInvoiceList = New System.Windows.Forms.TabPage()
        Me.dgvInvoices = New System.Windows.Forms.DataGridView()
        Me.tmrPnlRecListInvisible = New System.Windows.Forms.Timer(Me.components)
        Me.lblInvoiceSinceDate = New System.Windows.Forms.Label()
        Me.dtpInvoiceSinceDate = New System.Windows.Forms.DateTimePicker()
        Me.btnEdit = New System.Windows.Forms.Button()
        Me.tabInvoices = New System.Windows.Forms.TabControl()
        Me.tabAddUpdateInvoice = New System.Windows.Forms.TabPage()
        Me.pnlRecList = New System.Windows.Forms.Panel()
        Me.lstRecList = New System.Windows.Forms.ListBox()
        Me.lblInvoiceNotes = New System.Windows.Forms.Label()
        Me.lblInvoiceText = New System.Windows.Forms.Label()
        Me.txtInvoiceType = New System.Windows.Forms.TextBox()
        Me.txtInvoiceItems = New System.Windows.Forms.TextBox()
        Me.txtCustomerAccNo = New System.Windows.Forms.TextBox()
        Me.txtCustomer = New System.Windows.Forms.TextBox()
        Me.txtInvoiceNotes = New System.Windows.Forms.TextBox()
        Me.txtInvoiceText = New System.Windows.Forms.TextBox()
        Me.txtInvoiceNo = New System.Windows.Forms.TextBox()
        Me.dtpInvoiceDate = New System.Windows.Forms.DateTimePicker()
        Me.chkPrint2Copies = New System.Windows.Forms.CheckBox()
        Me.chkKeepDate = New System.Windows.Forms.CheckBox()
        Me.cboOrderNo = New System.Windows.Forms.ComboBox()
        Me.pnlCodes = New System.Windows.Forms.Panel()
        Me.lblNominalCode = New System.Windows.Forms.Label()
        Me.lblTransactionCode = New System.Windows.Forms.Label()
        Me.cboNominalCode = New System.Windows.Forms.ComboBox()
        Me.lblDeptCode = New System.Windows.Forms.Label()
        Me.cboTransactionCode = New System.Windows.Forms.ComboBox()
        Me.lblTaxCode = New System.Windows.Forms.Label()
        Me.cboDeptCode = New System.Windows.Forms.ComboBox()
        Me.cboTaxCode = New System.Windows.Forms.ComboBox()
        Me.tabCustomerDetails = New System.Windows.Forms.TabControl()
        Me.tabCustomerAccAddress = New System.Windows.Forms.TabPage()
        Me.txtAccCountry = New System.Windows.Forms.TextBox()
        Me.txtAccCode = New System.Windows.Forms.TextBox()
        Me.txtAccCounty = New System.Windows.Forms.TextBox()
        Me.txtAccTown = New System.Windows.Forms.TextBox()
        Me.txtAccAdd3 = New System.Windows.Forms.TextBox()
        Me.txtAccAdd2 = New System.Windows.Forms.TextBox()
        Me.txtAccAdd1 = New System.Windows.Forms.TextBox()
        Me.pnlInvoiceOutput = New System.Windows.Forms.Panel()
        Me.chkCreditNote = New System.Windows.Forms.CheckBox()
        Me.chkProformaInvoice = New System.Windows.Forms.CheckBox()
        Me.chkMiscellaneousInvoice = New System.Windows.Forms.CheckBox()
        Me.chkInvoiceByOrderNo = New System.Windows.Forms.CheckBox()
        Me.chkMinimumOrderInvoice = New System.Windows.Forms.CheckBox()
        Me.chkIncludeBatches = New System.Windows.Forms.CheckBox()
        Me.pnlValues = New System.Windows.Forms.Panel()
        Me.lblVatRate = New System.Windows.Forms.Label()
        Me.txtVATRate = New System.Windows.Forms.TextBox()
        Me.lblCurrency = New System.Windows.Forms.Label()
        Me.txtCurrencyConvertionValue = New System.Windows.Forms.TextBox()
        Me.chkSelectAll = New System.Windows.Forms.CheckBox()
        Me.lblImportant = New System.Windows.Forms.Label()
        Me.btnDeleteCSVFile = New System.Windows.Forms.Button()
        Me.dgvUnpricedJobs = New System.Windows.Forms.DataGridView()
        Me.chkCompleteJobs = New System.Windows.Forms.CheckBox()
        Me.btnSavePrices = New System.Windows.Forms.Button()
        Me.dgvCustomer = New System.Windows.Forms.DataGridView()
        Me.dgvFinish = New System.Windows.Forms.DataGridView()
        Me.pnlCustomer = New System.Windows.Forms.Panel()
        Me.pnlFinishes = New System.Windows.Forms.Panel()
        Me.chkSelectAllFinishes = New System.Windows.Forms.CheckBox()
        Me.radExcludeFinishes = New System.Windows.Forms.RadioButton()
        Me.radIncludeFinishes = New System.Windows.Forms.RadioButton()
        Me.chkSelectAllCustomers = New System.Windows.Forms.CheckBox()
        Me.radExcludeCustomers = New System.Windows.Forms.RadioButton()
        Me.radIncludeCustomers = New System.Windows.Forms.RadioButton()
        Me.pnlPricing = New System.Windows.Forms.Panel()
        Me.lblPercentSign = New System.Windows.Forms.Label()
        Me.txtPercentChange = New System.Windows.Forms.TextBox()
        Me.btnChangePrices = New System.Windows.Forms.Button()
        Me.radDecreasePrices = New System.Windows.Forms.RadioButton()
        Me.radIncreasePrices = New System.Windows.Forms.RadioButton()
        Me.pbrPriceChange = New System.Windows.Forms.ProgressBar()
        Me.btnRevertPrices = New System.Windows.Forms.Button()
        Me.cboRevertPrices = New System.Windows.Forms.ComboBox()
        Me.btnCancelPriceChange = New System.Windows.Forms.Button()
        Me.lblRevertPrices = New System.Windows.Forms.Label()
        Me.pbrCSVTransfer = New System.Windows.Forms.ProgressBar()
        Me.chkPrintPreview = New System.Windows.Forms.CheckBox()
        Me.ppdPrintPreview = New System.Windows.Forms.PrintPreviewDialog()
        Me.lblSelectedRecords = New System.Windows.Forms.Label()
        Me.dtpFrom = New System.Windows.Forms.DateTimePicker()
        Me.dgvAnalysisCustomer = New System.Windows.Forms.DataGridView()
        Me.btnAnalyse = New System.Windows.Forms.Button()
        Me.dtpTo = New System.Windows.Forms.DateTimePicker()
        Me.txtTotalInvoicedSales = New System.Windows.Forms.TextBox()
        Me.lblTotalInvoicedSales = New System.Windows.Forms.Label()
        Me.pnlAnalysisProgess = New System.Windows.Forms.Panel()
        Me.pbrAnalysis = New System.Windows.Forms.ProgressBar()
        Me.lblAnalysisProgess = New System.Windows.Forms.Label()
        Me.lblPaymentBy = New System.Windows.Forms.Label()
        Me.lblAccountTerms = New System.Windows.Forms.Label()
        Me.dtpInvoicePaymentBy = New System.Windows.Forms.DateTimePicker()
        Me.txtCreditTerms = New System.Windows.Forms.TextBox()
        Me.pnlCustomerNotes = New System.Windows.Forms.Panel()
        Me.lblMove = New System.Windows.Forms.Label()
        Me.lblCustomerNotesLabel = New System.Windows.Forms.Label()
        Me.lblClose = New System.Windows.Forms.Label()
        Me.txtCustomerNotes = New System.Windows.Forms.TextBox()
        Me.tmrPanelMove = New System.Windows.Forms.Timer(Me.components)
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnEmailPDF = New System.Windows.Forms.Button()
        Me.tmrAttachPDFtoEmail = New System.Windows.Forms.Timer(Me.components)
        Me.lblRedoCSV = New System.Windows.Forms.Label()
        Me.radRound1 = New System.Windows.Forms.RadioButton()
        Me.radRound100 = New System.Windows.Forms.RadioButton()
        Me.radRound10 = New System.Windows.Forms.RadioButton()
        Me.panRound = New System.Windows.Forms.Panel()
        Me.lblDaysAgo = New System.Windows.Forms.Label()
        Me.lblDays = New System.Windows.Forms.Label()
        Me.txtDayAgo = New System.Windows.Forms.TextBox()
        Me.btnClearList = New System.Windows.Forms.Button()
        Me.lblInstruction = New System.Windows.Forms.Label()
        Me.chkAllCParts = New System.Windows.Forms.CheckBox()
        Me.chkUniParts = New System.Windows.Forms.CheckBox()
        Me.lblOrders = New System.Windows.Forms.Label()
        Me.pnlAttachPDF = New System.Windows.Forms.Panel()
        Me.lblAttachPDF = New System.Windows.Forms.Label()
        Me.tabDeliveryAddress = New System.Windows.Forms.TabPage()
        Me.txtDelCountry = New System.Windows.Forms.TextBox()
        Me.txtDelCode = New System.Windows.Forms.TextBox()
        Me.txtDelCounty = New System.Windows.Forms.TextBox()
        Me.txtDelTown = New System.Windows.Forms.TextBox()
        Me.txtDelAdd3 = New System.Windows.Forms.TextBox()
        Me.txtDelAdd2 = New System.Windows.Forms.TextBox()
        Me.txtDelAdd1 = New System.Windows.Forms.TextBox()
        Me.lblAccountsEmail = New System.Windows.Forms.Label()
        Me.txtAccountsEmail = New System.Windows.Forms.TextBox()
        Me.chkMachineJobsMode = New System.Windows.Forms.CheckBox()
        Me.dgvMJ = New System.Windows.Forms.DataGridView()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.txtDC = New System.Windows.Forms.TextBox()
        Me.pdgPrint = New System.Windows.Forms.PrintDialog()
        Me.tabSage = New System.Windows.Forms.TabPage()
        Me.btnSage = New System.Windows.Forms.Button()
        Me.dgvSage = New System.Windows.Forms.DataGridView()
        Me.dgvBalTrans = New System.Windows.Forms.DataGridView()
        Me.pbrSage = New System.Windows.Forms.ProgressBar()
        Me.picSage = New System.Windows.Forms.PictureBox()
        Me.lblSageDB = New System.Windows.Forms.Label()
        Me.lblDPXDB = New System.Windows.Forms.Label()
        Me.picArrow = New System.Windows.Forms.PictureBox()
        Me.lblValdavia = New System.Windows.Forms.Label()
        Me.btnDeliveryNote = New System.Windows.Forms.Button()
        Me.tmrLoad = New System.Windows.Forms.Timer(Me.components)
        Me.chkShowAll = New System.Windows.Forms.CheckBox()
        Me.lblDateFormat = New System.Windows.Forms.Label()
        Me.tabMultiInvoice = New System.Windows.Forms.TabPage()
        Me.dgvMultiInvoiceCustomers = New System.Windows.Forms.DataGridView()
        Me.btnGetMICustomers = New System.Windows.Forms.Button()
        Me.lblMultiInvoiceTotal = New System.Windows.Forms.Label()
        Me.dgvMIJobs = New System.Windows.Forms.DataGridView()
        Me.chkSelectAllMulti = New System.Windows.Forms.CheckBox()
        Me.btnInvoiceSelected = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblMINominal = New System.Windows.Forms.Label()
        Me.lblMITrans = New System.Windows.Forms.Label()
        Me.lblMIDept = New System.Windows.Forms.Label()
        Me.cboMITrans = New System.Windows.Forms.ComboBox()
        Me.lblMITax = New System.Windows.Forms.Label()
        Me.cboMIDept = New System.Windows.Forms.ComboBox()
        Me.cboMITax = New System.Windows.Forms.ComboBox()
        Me.cboMINominal = New System.Windows.Forms.ComboBox()
        Me.txtMiVatRate = New System.Windows.Forms.TextBox()
        Me.dtpMIDate = New System.Windows.Forms.DateTimePicker()
        Me.lblMIDate = New System.Windows.Forms.Label()
        Me.pbrMI = New System.Windows.Forms.ProgressBar()
        Me.chkUnPrinted = New System.Windows.Forms.CheckBox()
        Me.btnSales = New System.Windows.Forms.Button()
        Me.btnUpdate = New System.Windows.Forms.Button()
        Me.lblInvoiceChanges = New System.Windows.Forms.Label()
        Me.chkStrapline = New System.Windows.Forms.CheckBox()
        Me.txtStrapline = New System.Windows.Forms.TextBox()
        Me.btnDB1 = New System.Windows.Forms.Button()
        Me.btnSendToDB = New System.Windows.Forms.Button()
        Me.btnShowUnpriced = New System.Windows.Forms.Button()
        Me.btnSubmitToInvoice = New System.Windows.Forms.Button()
        Me.btnDB2 = New System.Windows.Forms.Button()
        Me.btnPricesReviewed = New System.Windows.Forms.Button()
        Me.chkSelectEvery = New System.Windows.Forms.CheckBox()
        Me.btnSendBack = New System.Windows.Forms.Button()
        Me.panDayBook = New System.Windows.Forms.Panel()
        Me.picSend1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewCheckBoxColumn1 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCoyID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTickCoy = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colPCust = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lblDBTitle = New System.Windows.Forms.Label()
        Me.tmrDayBook = New System.Windows.Forms.Timer(Me.components)
        Me.lblSelQty = New System.Windows.Forms.Label()
        Me.colUJID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSelect = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colUJNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colUMJC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colUCustomer = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colUONo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colODate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colUPart = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colUName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colUQty = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colUUnits = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colUFinish = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colUMin = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colUPrice = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colUDateCom = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colOID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lblCust = New System.Windows.Forms.Label()
        Me.btnAsEmailed = New System.Windows.Forms.Button()
        Me.btnAddMore = New System.Windows.Forms.Button()
        Me.btnInvoicedOnly = New System.Windows.Forms.Button()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.lblSearchRecord = New System.Windows.Forms.Label()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.lblAccsPackage = New System.Windows.Forms.Label()
        Me.txtAccType = New System.Windows.Forms.TextBox()
        Me.colCSVInvRecID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSel = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colINVNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCSVInDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCSVRef = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCSVCustomer = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colNomRef = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTrans = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTaxCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCSVDept = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCSVInvVal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCSVVat = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCSVTotal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCSVNotes = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colEmail = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAdd1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAdd2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAdd3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTown = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCounty = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCountry = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDue = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colIType = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCurr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAccType = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnConvertToInvoice = New System.Windows.Forms.Button()
        Me.btnAttachments = New System.Windows.Forms.Button()
        Me.colCheck = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colType = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colMJC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colOrderNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPartNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPartName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colBatchNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colQTY = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colUnits = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPrice = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPricePer = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colMinCharge = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colFinish = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colFinishDesc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSpecification = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colItemTotal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDispatch = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDept = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colOriginalPrice = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colOriginalQty = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colJID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colInvQty = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colOrderValue = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colFOC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.JID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ORECID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colIss = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TL1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TL2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TL3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TL4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TL5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TL6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDNotes = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPT = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colStatus = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.chkAllParts = New System.Windows.Forms.CheckBox()
        Me.dgvParts = New System.Windows.Forms.DataGridView()
        Me.lblUseLastPrice = New System.Windows.Forms.Label()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewCheckBoxColumn2 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colItems = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSet = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTerms = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cboOutput = New System.Windows.Forms.ComboBox()
        Me.lblOutput = New System.Windows.Forms.Label()
        Me.txtSendEmail = New System.Windows.Forms.TextBox()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAccNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCustomer = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colLastOrder = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSales = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnReCSV = New System.Windows.Forms.Button()
        Me.dtpRedoCSV = New System.Windows.Forms.DateTimePicker()
        Me.btnRefreshCSV = New System.Windows.Forms.Button()
        Me.lblInvdate = New System.Windows.Forms.Label()
        Me.cboCurrency = New System.Windows.Forms.ComboBox()
        Me.cboAdditionalCharge = New System.Windows.Forms.ComboBox()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.lblVAT = New System.Windows.Forms.Label()
        Me.lblSubTotal = New System.Windows.Forms.Label()
        Me.lblDiscountSurcharge = New System.Windows.Forms.Label()
        Me.lblValues = New System.Windows.Forms.Label()
        Me.lblNet = New System.Windows.Forms.Label()
        Me.lblPercent = New System.Windows.Forms.Label()
        Me.lblAdditionalCharge = New System.Windows.Forms.Label()
        Me.txtDisSur = New System.Windows.Forms.TextBox()
        Me.cboDisSur = New System.Windows.Forms.ComboBox()
        Me.radSurcharge = New System.Windows.Forms.RadioButton()
        Me.radDiscount = New System.Windows.Forms.RadioButton()
        Me.txtTotal = New System.Windows.Forms.TextBox()
        Me.txtVat = New System.Windows.Forms.TextBox()
        Me.txtSubTotal = New System.Windows.Forms.TextBox()
        Me.txtDiscount = New System.Windows.Forms.TextBox()
        Me.txtNetValue = New System.Windows.Forms.TextBox()
        Me.txtAdditionalValue = New System.Windows.Forms.TextBox()
        Me.btnExitInvoice = New System.Windows.Forms.Button()
        Me.btnAddAllItems = New System.Windows.Forms.Button()
        Me.btnReset = New System.Windows.Forms.Button()
        Me.btnPrintInvoice = New System.Windows.Forms.Button()
        Me.btnSaveInvoice = New System.Windows.Forms.Button()
        Me.pnlMiscCredit = New System.Windows.Forms.Panel()
        Me.lblClickInvoiceToSelect = New System.Windows.Forms.Label()
        Me.txtCreditInvoiceToSelect = New System.Windows.Forms.TextBox()
        Me.txtCreditInvoiceNo = New System.Windows.Forms.TextBox()
        Me.chkCreditInvoice = New System.Windows.Forms.CheckBox()
        Me.btnUpdateMiscCreditItems = New System.Windows.Forms.Button()
        Me.dgvMiscCredit = New System.Windows.Forms.DataGridView()
        Me.colIID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colItem = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colItemQty = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colItemPrice = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colMin = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colItTotal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lblOrderRef = New System.Windows.Forms.Label()
        Me.txtOrderRef = New System.Windows.Forms.TextBox()
        Me.dgvCustomers = New System.Windows.Forms.DataGridView()
        Me.tabInvoiceItems = New System.Windows.Forms.TabPage()
        Me.btnAllItems = New System.Windows.Forms.Button()
        Me.dgvInvoiceItems = New System.Windows.Forms.DataGridView()
        Me.txtMinOrderValue = New System.Windows.Forms.TextBox()
        Me.lblMinOrderValue = New System.Windows.Forms.Label()
        Me.tabCSVTransfer = New System.Windows.Forms.TabPage()
        Me.tabUnpriced = New System.Windows.Forms.TabPage()
        Me.tabPricing = New System.Windows.Forms.TabPage()
        Me.tabSalesAnalysis = New System.Windows.Forms.TabPage()
        Me.dgvCSVTransfer = New System.Windows.Forms.DataGridView()
        Me.btnCSVTransfer = New System.Windows.Forms.Button()
        Me.lblInvoicesListed = New System.Windows.Forms.Label()
        Me.txtCSVFormat = New System.Windows.Forms.TextBox()
        Me.txtCSVPath = New System.Windows.Forms.TextBox()
        Me.tabInvoicing.SuspendLayout()
        Me.tabInvoice.SuspendLayout()
        Me.tabInvoices.SuspendLayout()
        Me.tabAddUpdateInvoice.SuspendLayout()
        Me.pnlRecList.SuspendLayout()
        Me.tabCustomerDetails.SuspendLayout()
        Me.tabCustomerAccAddress.SuspendLayout()
        Me.tabDeliveryAddress.SuspendLayout()
        Me.pnlCodes.SuspendLayout()
        Me.pnlInvoiceOutput.SuspendLayout()
        Me.pnlMiscCredit.SuspendLayout()
        Me.pnlCustomerNotes.SuspendLayout()
        Me.pnlAttachPDF.SuspendLayout()
        Me.pnlValues.SuspendLayout()
        Me.tabInvoiceItems.SuspendLayout()
        Me.tabInvoiceList.SuspendLayout()
        Me.tabMultiInvoice.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.tabCSVTransfer.SuspendLayout()
        Me.tabUnpriced.SuspendLayout()
        Me.panDayBook.SuspendLayout()
        Me.tabPricing.SuspendLayout()
        Me.pnlCustomer.SuspendLayout()
        Me.pnlFinishes.SuspendLayout()
        Me.pnlPricing.SuspendLayout()
        Me.panRound.SuspendLayout()
        Me.tabSalesAnalysis.SuspendLayout()
        Me.pnlAnalysisProgess.SuspendLayout()
        Me.tabSage.SuspendLayout()
        CType(Me.dgvInvoices, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvUnpricedJobs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvCustomer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvFinish, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvAnalysisCustomer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvMJ, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvSage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvBalTrans, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvMultiInvoiceCustomers, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvMIJobs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvParts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvMiscCredit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvCustomers, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvInvoiceItems, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvCSVTransfer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picArrow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSend1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tabInvoicing
        '
        Me.tabInvoicing.Controls.AddRange(New System.Windows.Forms.Control() {Me.tabInvoice, Me.tabInvoiceList, Me.tabMultiInvoice, Me.tabCSVTransfer, Me.tabUnpriced, Me.tabPricing, Me.tabSalesAnalysis, Me.tabSage})
        Me.tabInvoicing.Location = New System.Drawing.Point(6, 6)
        Me.tabInvoicing.Size = New System.Drawing.Size(1340, 850)
        Me.tabInvoicing.Name = "tabInvoicing"
        '
        'tabInvoice
        '
        Me.tabInvoice.Controls.AddRange(New System.Windows.Forms.Control() {Me.tabInvoices, Me.pnlInvoiceOutput, Me.pnlValues, Me.chkKeepDate, Me.btnSaveInvoice, Me.btnPrintInvoice, Me.btnEmailPDF, Me.btnReset, Me.btnExitInvoice, Me.btnAddAllItems, Me.btnDelete, Me.btnDeliveryNote, Me.btnAttachments, Me.btnConvertToInvoice, Me.btnAddMore, Me.btnInvoicedOnly, Me.chkPrintPreview, Me.chkPrint2Copies, Me.lblOutput, Me.cboOutput, Me.chkMachineJobsMode, Me.txtDC, Me.lblDateFormat, Me.pnlAttachPDF})
        Me.tabInvoice.Name = "tabInvoice"
        Me.tabInvoice.Text = "Invoice"
        Me.tabInvoice.Padding = New System.Windows.Forms.Padding(3)
        '
        'tabInvoiceList
        '
        Me.tabInvoiceList.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblInvoiceSinceDate, Me.dtpInvoiceSinceDate, Me.chkShowAll, Me.chkUnPrinted, Me.btnEdit, Me.lblSearchRecord, Me.txtSearch, Me.btnSearch, Me.btnRefresh, Me.btnAsEmailed, Me.dgvInvoices})
        Me.tabInvoiceList.Name = "tabInvoiceList"
        Me.tabInvoiceList.Text = "Invoice List"
        Me.tabInvoiceList.Padding = New System.Windows.Forms.Padding(3)
        '
        'dgvInvoices
        '
        Me.dgvInvoices.Location = New System.Drawing.Point(6, 70)
        Me.dgvInvoices.Size = New System.Drawing.Size(1320, 520)
        Me.dgvInvoices.Name = "dgvInvoices"
        Me.dgvInvoices.AllowUserToAddRows = False
        Me.dgvInvoices.AllowUserToDeleteRows = False
        Me.dgvInvoices.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvInvoices.RowHeadersWidth = 20
        '
        'lblInvoiceSinceDate
        '
        Me.lblInvoiceSinceDate.Location = New System.Drawing.Point(6, 6)
        Me.lblInvoiceSinceDate.Size = New System.Drawing.Size(130, 20)
        Me.lblInvoiceSinceDate.Name = "lblInvoiceSinceDate"
        Me.lblInvoiceSinceDate.Text = "Invoice Since Date"
        '
        'dtpInvoiceSinceDate
        '
        Me.dtpInvoiceSinceDate.Location = New System.Drawing.Point(142, 6)
        Me.dtpInvoiceSinceDate.Size = New System.Drawing.Size(130, 20)
        Me.dtpInvoiceSinceDate.Name = "dtpInvoiceSinceDate"
        Me.dtpInvoiceSinceDate.Format = System.Windows.Forms.DateTimePickerFormat.Short
        '
        'btnEdit
        '
        Me.btnEdit.Location = New System.Drawing.Point(630, 6)
        Me.btnEdit.Size = New System.Drawing.Size(120, 26)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Text = "Edit"
        Me.btnEdit.UseVisualStyleBackColor = True
        '
        'tabInvoices
        '
        Me.tabInvoices.Controls.AddRange(New System.Windows.Forms.Control() {Me.tabAddUpdateInvoice, Me.tabInvoiceItems})
        Me.tabInvoices.Location = New System.Drawing.Point(6, 6)
        Me.tabInvoices.Size = New System.Drawing.Size(930, 790)
        Me.tabInvoices.Name = "tabInvoices"
        '
        'tabAddUpdateInvoice
        '
        Me.tabAddUpdateInvoice.Controls.AddRange(New System.Windows.Forms.Control() {Me.pnlCustomerNotes, Me.pnlRecList, Me.lblCust, Me.txtCustomer, Me.txtCustomerAccNo, Me.txtAccType, Me.dgvCustomers, Me.tabCustomerDetails, Me.lblInvdate, Me.dtpInvoiceDate, Me.txtInvoiceNo, Me.txtInvoiceType, Me.lblAccountTerms, Me.txtCreditTerms, Me.lblPaymentBy, Me.dtpInvoicePaymentBy, Me.lblOrders, Me.cboOrderNo, Me.lblOrderRef, Me.txtOrderRef, Me.lblMinOrderValue, Me.txtMinOrderValue, Me.lblAccountsEmail, Me.txtAccountsEmail, Me.txtSendEmail, Me.chkStrapline, Me.txtStrapline, Me.txtInvoiceItems, Me.lblInvoiceNotes, Me.txtInvoiceNotes, Me.lblInvoiceText, Me.txtInvoiceText, Me.pnlCodes})
        Me.tabAddUpdateInvoice.Name = "tabAddUpdateInvoice"
        Me.tabAddUpdateInvoice.Text = "Add Update Invoice"
        Me.tabAddUpdateInvoice.Padding = New System.Windows.Forms.Padding(3)
        '
        'pnlRecList
        '
        Me.pnlRecList.Controls.AddRange(New System.Windows.Forms.Control() {Me.lstRecList})
        Me.pnlRecList.Location = New System.Drawing.Point(142, 26)
        Me.pnlRecList.Size = New System.Drawing.Size(250, 150)
        Me.pnlRecList.Name = "pnlRecList"
        Me.pnlRecList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlRecList.Visible = False
        '
        'lstRecList
        '
        Me.lstRecList.Name = "lstRecList"
        Me.lstRecList.Dock = System.Windows.Forms.DockStyle.Fill
        '
        'lblInvoiceNotes
        '
        Me.lblInvoiceNotes.Location = New System.Drawing.Point(6, 489)
        Me.lblInvoiceNotes.Size = New System.Drawing.Size(130, 20)
        Me.lblInvoiceNotes.Name = "lblInvoiceNotes"
        Me.lblInvoiceNotes.Text = "Invoice Notes"
        '
        'lblInvoiceText
        '
        Me.lblInvoiceText.Location = New System.Drawing.Point(568, 489)
        Me.lblInvoiceText.Size = New System.Drawing.Size(130, 20)
        Me.lblInvoiceText.Name = "lblInvoiceText"
        Me.lblInvoiceText.Text = "Invoice Text"
        '
        'txtInvoiceType
        '
        Me.txtInvoiceType.Location = New System.Drawing.Point(6, 384)
        Me.txtInvoiceType.Size = New System.Drawing.Size(130, 20)
        Me.txtInvoiceType.Name = "txtInvoiceType"
        '
        'txtInvoiceItems
        '
        Me.txtInvoiceItems.Location = New System.Drawing.Point(432, 463)
        Me.txtInvoiceItems.Size = New System.Drawing.Size(420, 20)
        Me.txtInvoiceItems.Name = "txtInvoiceItems"
        '
        'txtCustomerAccNo
        '
        Me.txtCustomerAccNo.Location = New System.Drawing.Point(398, 6)
        Me.txtCustomerAccNo.Size = New System.Drawing.Size(130, 20)
        Me.txtCustomerAccNo.Name = "txtCustomerAccNo"
        '
        'txtCustomer
        '
        Me.txtCustomer.Location = New System.Drawing.Point(142, 6)
        Me.txtCustomer.Size = New System.Drawing.Size(250, 20)
        Me.txtCustomer.Name = "txtCustomer"
        '
        'txtInvoiceNotes
        '
        Me.txtInvoiceNotes.Location = New System.Drawing.Point(142, 489)
        Me.txtInvoiceNotes.Size = New System.Drawing.Size(420, 50)
        Me.txtInvoiceNotes.Name = "txtInvoiceNotes"
        Me.txtInvoiceNotes.Multiline = True
        Me.txtInvoiceNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        '
        'txtInvoiceText
        '
        Me.txtInvoiceText.Location = New System.Drawing.Point(6, 545)
        Me.txtInvoiceText.Size = New System.Drawing.Size(420, 50)
        Me.txtInvoiceText.Name = "txtInvoiceText"
        Me.txtInvoiceText.Multiline = True
        Me.txtInvoiceText.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        '
        'txtInvoiceNo
        '
        Me.txtInvoiceNo.Location = New System.Drawing.Point(704, 168)
        Me.txtInvoiceNo.Size = New System.Drawing.Size(130, 20)
        Me.txtInvoiceNo.Name = "txtInvoiceNo"
        '
        'dtpInvoiceDate
        '
        Me.dtpInvoiceDate.Location = New System.Drawing.Point(568, 168)
        Me.dtpInvoiceDate.Size = New System.Drawing.Size(130, 20)
        Me.dtpInvoiceDate.Name = "dtpInvoiceDate"
        Me.dtpInvoiceDate.Format = System.Windows.Forms.DateTimePickerFormat.Short
        '
        'chkPrint2Copies
        '
        Me.chkPrint2Copies.Location = New System.Drawing.Point(1118, 583)
        Me.chkPrint2Copies.Size = New System.Drawing.Size(170, 20)
        Me.chkPrint2Copies.Name = "chkPrint2Copies"
        Me.chkPrint2Copies.Text = "Print 2 Copies"
        Me.chkPrint2Copies.UseVisualStyleBackColor = True
        '
        'chkKeepDate
        '
        Me.chkKeepDate.Location = New System.Drawing.Point(942, 423)
        Me.chkKeepDate.Size = New System.Drawing.Size(170, 20)
        Me.chkKeepDate.Name = "chkKeepDate"
        Me.chkKeepDate.Text = "Keep Date"
        Me.chkKeepDate.UseVisualStyleBackColor = True
        '
        'cboOrderNo
        '
        Me.cboOrderNo.Location = New System.Drawing.Point(6, 410)
        Me.cboOrderNo.Size = New System.Drawing.Size(130, 21)
        Me.cboOrderNo.Name = "cboOrderNo"
        Me.cboOrderNo.FormattingEnabled = True
        '
        'pnlCodes
        '
        Me.pnlCodes.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblNominalCode, Me.cboNominalCode, Me.lblTransactionCode, Me.cboTransactionCode, Me.lblDeptCode, Me.cboDeptCode, Me.lblTaxCode, Me.cboTaxCode})
        Me.pnlCodes.Location = New System.Drawing.Point(6, 601)
        Me.pnlCodes.Size = New System.Drawing.Size(900, 60)
        Me.pnlCodes.Name = "pnlCodes"
        Me.pnlCodes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'lblNominalCode
        '
        Me.lblNominalCode.Location = New System.Drawing.Point(6, 6)
        Me.lblNominalCode.Size = New System.Drawing.Size(130, 20)
        Me.lblNominalCode.Name = "lblNominalCode"
        Me.lblNominalCode.Text = "Nominal Code"
        '
        'lblTransactionCode
        '
        Me.lblTransactionCode.Location = New System.Drawing.Point(278, 6)
        Me.lblTransactionCode.Size = New System.Drawing.Size(130, 20)
        Me.lblTransactionCode.Name = "lblTransactionCode"
        Me.lblTransactionCode.Text = "Transaction Code"
        '
        'cboNominalCode
        '
        Me.cboNominalCode.Location = New System.Drawing.Point(142, 6)
        Me.cboNominalCode.Size = New System.Drawing.Size(130, 21)
        Me.cboNominalCode.Name = "cboNominalCode"
        Me.cboNominalCode.FormattingEnabled = True
        '
        'lblDeptCode
        '
        Me.lblDeptCode.Location = New System.Drawing.Point(550, 6)
        Me.lblDeptCode.Size = New System.Drawing.Size(130, 20)
        Me.lblDeptCode.Name = "lblDeptCode"
        Me.lblDeptCode.Text = "Dept Code"
        '
        'cboTransactionCode
        '
        Me.cboTransactionCode.Location = New System.Drawing.Point(414, 6)
        Me.cboTransactionCode.Size = New System.Drawing.Size(130, 21)
        Me.cboTransactionCode.Name = "cboTransactionCode"
        Me.cboTransactionCode.FormattingEnabled = True
        '
        'lblTaxCode
        '
        Me.lblTaxCode.Location = New System.Drawing.Point(6, 33)
        Me.lblTaxCode.Size = New System.Drawing.Size(130, 20)
        Me.lblTaxCode.Name = "lblTaxCode"
        Me.lblTaxCode.Text = "Tax Code"
        '
        'cboDeptCode
        '
        Me.cboDeptCode.Location = New System.Drawing.Point(686, 6)
        Me.cboDeptCode.Size = New System.Drawing.Size(130, 21)
        Me.cboDeptCode.Name = "cboDeptCode"
        Me.cboDeptCode.FormattingEnabled = True
        '
        'cboTaxCode
        '
        Me.cboTaxCode.Location = New System.Drawing.Point(142, 33)
        Me.cboTaxCode.Size = New System.Drawing.Size(130, 21)
        Me.cboTaxCode.Name = "cboTaxCode"
        Me.cboTaxCode.FormattingEnabled = True
        '
        'tabCustomerDetails
        '
        Me.tabCustomerDetails.Controls.AddRange(New System.Windows.Forms.Control() {Me.tabCustomerAccAddress, Me.tabDeliveryAddress})
        Me.tabCustomerDetails.Location = New System.Drawing.Point(6, 168)
        Me.tabCustomerDetails.Size = New System.Drawing.Size(420, 210)
        Me.tabCustomerDetails.Name = "tabCustomerDetails"
        '
        'tabCustomerAccAddress
        '
        Me.tabCustomerAccAddress.Controls.AddRange(New System.Windows.Forms.Control() {Me.txtAccAdd1, Me.txtAccAdd2, Me.txtAccAdd3, Me.txtAccTown, Me.txtAccCounty, Me.txtAccCode, Me.txtAccCountry})
        Me.tabCustomerAccAddress.Name = "tabCustomerAccAddress"
        Me.tabCustomerAccAddress.Text = "Customer Acc Address"
        Me.tabCustomerAccAddress.Padding = New System.Windows.Forms.Padding(3)
        '
        'txtAccCountry
        '
        Me.txtAccCountry.Location = New System.Drawing.Point(6, 84)
        Me.txtAccCountry.Size = New System.Drawing.Size(130, 20)
        Me.txtAccCountry.Name = "txtAccCountry"
        '
        'txtAccCode
        '
        Me.txtAccCode.Location = New System.Drawing.Point(142, 58)
        Me.txtAccCode.Size = New System.Drawing.Size(130, 20)
        Me.txtAccCode.Name = "txtAccCode"
        '
        'txtAccCounty
        '
        Me.txtAccCounty.Location = New System.Drawing.Point(6, 58)
        Me.txtAccCounty.Size = New System.Drawing.Size(130, 20)
        Me.txtAccCounty.Name = "txtAccCounty"
        '
        'txtAccTown
        '
        Me.txtAccTown.Location = New System.Drawing.Point(142, 32)
        Me.txtAccTown.Size = New System.Drawing.Size(130, 20)
        Me.txtAccTown.Name = "txtAccTown"
        '
        'txtAccAdd3
        '
        Me.txtAccAdd3.Location = New System.Drawing.Point(6, 32)
        Me.txtAccAdd3.Size = New System.Drawing.Size(130, 20)
        Me.txtAccAdd3.Name = "txtAccAdd3"
        '
        'txtAccAdd2
        '
        Me.txtAccAdd2.Location = New System.Drawing.Point(142, 6)
        Me.txtAccAdd2.Size = New System.Drawing.Size(130, 20)
        Me.txtAccAdd2.Name = "txtAccAdd2"
        '
        'txtAccAdd1
        '
        Me.txtAccAdd1.Location = New System.Drawing.Point(6, 6)
        Me.txtAccAdd1.Size = New System.Drawing.Size(130, 20)
        Me.txtAccAdd1.Name = "txtAccAdd1"
        '
        'pnlInvoiceOutput
        '
        Me.pnlInvoiceOutput.Controls.AddRange(New System.Windows.Forms.Control() {Me.chkIncludeBatches, Me.chkInvoiceByOrderNo, Me.chkProformaInvoice, Me.chkMinimumOrderInvoice, Me.chkMiscellaneousInvoice, Me.chkCreditNote})
        Me.pnlInvoiceOutput.Location = New System.Drawing.Point(942, 6)
        Me.pnlInvoiceOutput.Size = New System.Drawing.Size(380, 84)
        Me.pnlInvoiceOutput.Name = "pnlInvoiceOutput"
        Me.pnlInvoiceOutput.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'chkCreditNote
        '
        Me.chkCreditNote.Location = New System.Drawing.Point(182, 58)
        Me.chkCreditNote.Size = New System.Drawing.Size(170, 20)
        Me.chkCreditNote.Name = "chkCreditNote"
        Me.chkCreditNote.Text = "Credit Note"
        Me.chkCreditNote.UseVisualStyleBackColor = True
        '
        'chkProformaInvoice
        '
        Me.chkProformaInvoice.Location = New System.Drawing.Point(6, 32)
        Me.chkProformaInvoice.Size = New System.Drawing.Size(170, 20)
        Me.chkProformaInvoice.Name = "chkProformaInvoice"
        Me.chkProformaInvoice.Text = "Proforma Invoice"
        Me.chkProformaInvoice.UseVisualStyleBackColor = True
        '
        'chkMiscellaneousInvoice
        '
        Me.chkMiscellaneousInvoice.Location = New System.Drawing.Point(6, 58)
        Me.chkMiscellaneousInvoice.Size = New System.Drawing.Size(170, 20)
        Me.chkMiscellaneousInvoice.Name = "chkMiscellaneousInvoice"
        Me.chkMiscellaneousInvoice.Text = "Miscellaneous Invoice"
        Me.chkMiscellaneousInvoice.UseVisualStyleBackColor = True
        '
        'chkInvoiceByOrderNo
        '
        Me.chkInvoiceByOrderNo.Location = New System.Drawing.Point(182, 6)
        Me.chkInvoiceByOrderNo.Size = New System.Drawing.Size(170, 20)
        Me.chkInvoiceByOrderNo.Name = "chkInvoiceByOrderNo"
        Me.chkInvoiceByOrderNo.Text = "Invoice By Order No"
        Me.chkInvoiceByOrderNo.UseVisualStyleBackColor = True
        '
        'chkMinimumOrderInvoice
        '
        Me.chkMinimumOrderInvoice.Location = New System.Drawing.Point(182, 32)
        Me.chkMinimumOrderInvoice.Size = New System.Drawing.Size(170, 20)
        Me.chkMinimumOrderInvoice.Name = "chkMinimumOrderInvoice"
        Me.chkMinimumOrderInvoice.Text = "Minimum Order Invoice"
        Me.chkMinimumOrderInvoice.UseVisualStyleBackColor = True
        '
        'chkIncludeBatches
        '
        Me.chkIncludeBatches.Location = New System.Drawing.Point(6, 6)
        Me.chkIncludeBatches.Size = New System.Drawing.Size(170, 20)
        Me.chkIncludeBatches.Name = "chkIncludeBatches"
        Me.chkIncludeBatches.Text = "Include Batches"
        Me.chkIncludeBatches.UseVisualStyleBackColor = True
        '
        'pnlValues
        '
        Me.pnlValues.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblValues, Me.lblNet, Me.txtNetValue, Me.lblAdditionalCharge, Me.cboAdditionalCharge, Me.txtAdditionalValue, Me.radDiscount, Me.radSurcharge, Me.cboDisSur, Me.txtDisSur, Me.lblPercent, Me.lblDiscountSurcharge, Me.txtDiscount, Me.lblSubTotal, Me.txtSubTotal, Me.lblVatRate, Me.txtVATRate, Me.lblVAT, Me.txtVat, Me.lblTotal, Me.txtTotal, Me.lblCurrency, Me.cboCurrency, Me.txtCurrencyConvertionValue})
        Me.pnlValues.Location = New System.Drawing.Point(942, 96)
        Me.pnlValues.Size = New System.Drawing.Size(380, 321)
        Me.pnlValues.Name = "pnlValues"
        Me.pnlValues.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'lblVatRate
        '
        Me.lblVatRate.Location = New System.Drawing.Point(142, 190)
        Me.lblVatRate.Size = New System.Drawing.Size(130, 20)
        Me.lblVatRate.Name = "lblVatRate"
        Me.lblVatRate.Text = "Vat Rate"
        '
        'txtVATRate
        '
        Me.txtVATRate.Location = New System.Drawing.Point(6, 216)
        Me.txtVATRate.Size = New System.Drawing.Size(130, 20)
        Me.txtVATRate.Name = "txtVATRate"
        '
        'lblCurrency
        '
        Me.lblCurrency.Location = New System.Drawing.Point(142, 268)
        Me.lblCurrency.Size = New System.Drawing.Size(130, 20)
        Me.lblCurrency.Name = "lblCurrency"
        Me.lblCurrency.Text = "Currency"
        '
        'txtCurrencyConvertionValue
        '
        Me.txtCurrencyConvertionValue.Location = New System.Drawing.Point(142, 294)
        Me.txtCurrencyConvertionValue.Size = New System.Drawing.Size(130, 20)
        Me.txtCurrencyConvertionValue.Name = "txtCurrencyConvertionValue"
        Me.txtCurrencyConvertionValue.Text = "1.0000"
        '
        'chkSelectAll
        '
        Me.chkSelectAll.Location = New System.Drawing.Point(1126, 6)
        Me.chkSelectAll.Size = New System.Drawing.Size(170, 20)
        Me.chkSelectAll.Name = "chkSelectAll"
        Me.chkSelectAll.Text = "Select All"
        Me.chkSelectAll.UseVisualStyleBackColor = True
        '
        'lblImportant
        '
        Me.lblImportant.Location = New System.Drawing.Point(6, 38)
        Me.lblImportant.Size = New System.Drawing.Size(130, 20)
        Me.lblImportant.Name = "lblImportant"
        Me.lblImportant.Text = "Important"
        '
        'btnDeleteCSVFile
        '
        Me.btnDeleteCSVFile.Location = New System.Drawing.Point(1000, 6)
        Me.btnDeleteCSVFile.Size = New System.Drawing.Size(120, 26)
        Me.btnDeleteCSVFile.Name = "btnDeleteCSVFile"
        Me.btnDeleteCSVFile.Text = "Delete CSVFile"
        Me.btnDeleteCSVFile.UseVisualStyleBackColor = True
        '
        'dgvUnpricedJobs
        '
        Me.dgvUnpricedJobs.Location = New System.Drawing.Point(6, 88)
        Me.dgvUnpricedJobs.Size = New System.Drawing.Size(1320, 470)
        Me.dgvUnpricedJobs.Name = "dgvUnpricedJobs"
        Me.dgvUnpricedJobs.AllowUserToAddRows = False
        Me.dgvUnpricedJobs.AllowUserToDeleteRows = False
        Me.dgvUnpricedJobs.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvUnpricedJobs.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colUJID, Me.colSelect, Me.colUJNo, Me.colUMJC, Me.colUCustomer, Me.colUONo, Me.colODate, Me.colUPart, Me.colUName, Me.colUQty, Me.colUUnits, Me.colUFinish, Me.colUMin, Me.colUPrice, Me.colUDateCom, Me.colOID})
        Me.dgvUnpricedJobs.RowHeadersWidth = 20
        '
        'chkCompleteJobs
        '
        Me.chkCompleteJobs.Location = New System.Drawing.Point(262, 6)
        Me.chkCompleteJobs.Size = New System.Drawing.Size(170, 20)
        Me.chkCompleteJobs.Name = "chkCompleteJobs"
        Me.chkCompleteJobs.Text = "Complete Jobs"
        Me.chkCompleteJobs.UseVisualStyleBackColor = True
        '
        'btnSavePrices
        '
        Me.btnSavePrices.Location = New System.Drawing.Point(438, 6)
        Me.btnSavePrices.Size = New System.Drawing.Size(120, 26)
        Me.btnSavePrices.Name = "btnSavePrices"
        Me.btnSavePrices.Text = "Save Prices"
        Me.btnSavePrices.UseVisualStyleBackColor = True
        '
        'dgvCustomer
        '
        Me.dgvCustomer.Location = New System.Drawing.Point(6, 58)
        Me.dgvCustomer.Size = New System.Drawing.Size(418, 200)
        Me.dgvCustomer.Name = "dgvCustomer"
        Me.dgvCustomer.AllowUserToAddRows = False
        Me.dgvCustomer.AllowUserToDeleteRows = False
        Me.dgvCustomer.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvCustomer.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colCoyID, Me.colTickCoy, Me.colPCust})
        Me.dgvCustomer.RowHeadersWidth = 20
        '
        'dgvFinish
        '
        Me.dgvFinish.Location = New System.Drawing.Point(6, 58)
        Me.dgvFinish.Size = New System.Drawing.Size(418, 200)
        Me.dgvFinish.Name = "dgvFinish"
        Me.dgvFinish.AllowUserToAddRows = False
        Me.dgvFinish.AllowUserToDeleteRows = False
        Me.dgvFinish.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvFinish.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewCheckBoxColumn1, Me.DataGridViewTextBoxColumn2})
        Me.dgvFinish.RowHeadersWidth = 20
        '
        'pnlCustomer
        '
        Me.pnlCustomer.Controls.AddRange(New System.Windows.Forms.Control() {Me.chkSelectAllCustomers, Me.radIncludeCustomers, Me.radExcludeCustomers, Me.dgvCustomer})
        Me.pnlCustomer.Location = New System.Drawing.Point(6, 6)
        Me.pnlCustomer.Size = New System.Drawing.Size(430, 270)
        Me.pnlCustomer.Name = "pnlCustomer"
        Me.pnlCustomer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'pnlFinishes
        '
        Me.pnlFinishes.Controls.AddRange(New System.Windows.Forms.Control() {Me.chkSelectAllFinishes, Me.radIncludeFinishes, Me.radExcludeFinishes, Me.dgvFinish})
        Me.pnlFinishes.Location = New System.Drawing.Point(442, 6)
        Me.pnlFinishes.Size = New System.Drawing.Size(430, 270)
        Me.pnlFinishes.Name = "pnlFinishes"
        Me.pnlFinishes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'chkSelectAllFinishes
        '
        Me.chkSelectAllFinishes.Location = New System.Drawing.Point(6, 6)
        Me.chkSelectAllFinishes.Size = New System.Drawing.Size(170, 20)
        Me.chkSelectAllFinishes.Name = "chkSelectAllFinishes"
        Me.chkSelectAllFinishes.Text = "Select All Finishes"
        Me.chkSelectAllFinishes.UseVisualStyleBackColor = True
        '
        'radExcludeFinishes
        '
        Me.radExcludeFinishes.Location = New System.Drawing.Point(6, 32)
        Me.radExcludeFinishes.Size = New System.Drawing.Size(120, 20)
        Me.radExcludeFinishes.Name = "radExcludeFinishes"
        Me.radExcludeFinishes.Text = "Exclude Finishes"
        Me.radExcludeFinishes.UseVisualStyleBackColor = True
        '
        'radIncludeFinishes
        '
        Me.radIncludeFinishes.Location = New System.Drawing.Point(182, 6)
        Me.radIncludeFinishes.Size = New System.Drawing.Size(120, 20)
        Me.radIncludeFinishes.Name = "radIncludeFinishes"
        Me.radIncludeFinishes.Text = "Include Finishes"
        Me.radIncludeFinishes.UseVisualStyleBackColor = True
        Me.radIncludeFinishes.Checked = True
        '
        'chkSelectAllCustomers
        '
        Me.chkSelectAllCustomers.Location = New System.Drawing.Point(6, 6)
        Me.chkSelectAllCustomers.Size = New System.Drawing.Size(170, 20)
        Me.chkSelectAllCustomers.Name = "chkSelectAllCustomers"
        Me.chkSelectAllCustomers.Text = "Select All Customers"
        Me.chkSelectAllCustomers.UseVisualStyleBackColor = True
        '
        'radExcludeCustomers
        '
        Me.radExcludeCustomers.Location = New System.Drawing.Point(6, 32)
        Me.radExcludeCustomers.Size = New System.Drawing.Size(120, 20)
        Me.radExcludeCustomers.Name = "radExcludeCustomers"
        Me.radExcludeCustomers.Text = "Exclude Customers"
        Me.radExcludeCustomers.UseVisualStyleBackColor = True
        '
        'radIncludeCustomers
        '
        Me.radIncludeCustomers.Location = New System.Drawing.Point(182, 6)
        Me.radIncludeCustomers.Size = New System.Drawing.Size(120, 20)
        Me.radIncludeCustomers.Name = "radIncludeCustomers"
        Me.radIncludeCustomers.Text = "Include Customers"
        Me.radIncludeCustomers.UseVisualStyleBackColor = True
        Me.radIncludeCustomers.Checked = True
        '
        'pnlPricing
        '
        Me.pnlPricing.Controls.AddRange(New System.Windows.Forms.Control() {Me.radIncreasePrices, Me.radDecreasePrices, Me.txtPercentChange, Me.lblPercentSign, Me.panRound, Me.btnChangePrices, Me.btnCancelPriceChange, Me.pbrPriceChange, Me.chkAllCParts, Me.chkUniParts, Me.lblInstruction, Me.lblRevertPrices, Me.cboRevertPrices, Me.btnRevertPrices, Me.lblDaysAgo, Me.txtDayAgo, Me.lblDays, Me.btnClearList})
        Me.pnlPricing.Location = New System.Drawing.Point(878, 6)
        Me.pnlPricing.Size = New System.Drawing.Size(430, 296)
        Me.pnlPricing.Name = "pnlPricing"
        Me.pnlPricing.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'lblPercentSign
        '
        Me.lblPercentSign.Location = New System.Drawing.Point(6, 32)
        Me.lblPercentSign.Size = New System.Drawing.Size(130, 20)
        Me.lblPercentSign.Name = "lblPercentSign"
        Me.lblPercentSign.Text = "Percent Sign"
        '
        'txtPercentChange
        '
        Me.txtPercentChange.Location = New System.Drawing.Point(258, 6)
        Me.txtPercentChange.Size = New System.Drawing.Size(130, 20)
        Me.txtPercentChange.Name = "txtPercentChange"
        Me.txtPercentChange.Text = "0.00"
        '
        'btnChangePrices
        '
        Me.btnChangePrices.Location = New System.Drawing.Point(6, 96)
        Me.btnChangePrices.Size = New System.Drawing.Size(120, 26)
        Me.btnChangePrices.Name = "btnChangePrices"
        Me.btnChangePrices.Text = "Change Prices"
        Me.btnChangePrices.UseVisualStyleBackColor = True
        '
        'radDecreasePrices
        '
        Me.radDecreasePrices.Location = New System.Drawing.Point(132, 6)
        Me.radDecreasePrices.Size = New System.Drawing.Size(120, 20)
        Me.radDecreasePrices.Name = "radDecreasePrices"
        Me.radDecreasePrices.Text = "Decrease Prices"
        Me.radDecreasePrices.UseVisualStyleBackColor = True
        '
        'radIncreasePrices
        '
        Me.radIncreasePrices.Location = New System.Drawing.Point(6, 6)
        Me.radIncreasePrices.Size = New System.Drawing.Size(120, 20)
        Me.radIncreasePrices.Name = "radIncreasePrices"
        Me.radIncreasePrices.Text = "Increase Prices"
        Me.radIncreasePrices.UseVisualStyleBackColor = True
        Me.radIncreasePrices.Checked = True
        '
        'pbrPriceChange
        '
        Me.pbrPriceChange.Location = New System.Drawing.Point(6, 128)
        Me.pbrPriceChange.Size = New System.Drawing.Size(200, 20)
        Me.pbrPriceChange.Name = "pbrPriceChange"
        '
        'btnRevertPrices
        '
        Me.btnRevertPrices.Location = New System.Drawing.Point(278, 206)
        Me.btnRevertPrices.Size = New System.Drawing.Size(120, 26)
        Me.btnRevertPrices.Name = "btnRevertPrices"
        Me.btnRevertPrices.Text = "Revert Prices"
        Me.btnRevertPrices.UseVisualStyleBackColor = True
        '
        'cboRevertPrices
        '
        Me.cboRevertPrices.Location = New System.Drawing.Point(142, 206)
        Me.cboRevertPrices.Size = New System.Drawing.Size(130, 21)
        Me.cboRevertPrices.Name = "cboRevertPrices"
        Me.cboRevertPrices.FormattingEnabled = True
        '
        'btnCancelPriceChange
        '
        Me.btnCancelPriceChange.Location = New System.Drawing.Point(132, 96)
        Me.btnCancelPriceChange.Size = New System.Drawing.Size(120, 26)
        Me.btnCancelPriceChange.Name = "btnCancelPriceChange"
        Me.btnCancelPriceChange.Text = "Cancel Price Change"
        Me.btnCancelPriceChange.UseVisualStyleBackColor = True
        '
        'lblRevertPrices
        '
        Me.lblRevertPrices.Location = New System.Drawing.Point(6, 206)
        Me.lblRevertPrices.Size = New System.Drawing.Size(130, 20)
        Me.lblRevertPrices.Name = "lblRevertPrices"
        Me.lblRevertPrices.Text = "Revert Prices"
        '
        'pbrCSVTransfer
        '
        Me.pbrCSVTransfer.Location = New System.Drawing.Point(278, 38)
        Me.pbrCSVTransfer.Size = New System.Drawing.Size(200, 20)
        Me.pbrCSVTransfer.Name = "pbrCSVTransfer"
        '
        'chkPrintPreview
        '
        Me.chkPrintPreview.Location = New System.Drawing.Point(942, 583)
        Me.chkPrintPreview.Size = New System.Drawing.Size(170, 20)
        Me.chkPrintPreview.Name = "chkPrintPreview"
        Me.chkPrintPreview.Text = "Print Preview"
        Me.chkPrintPreview.UseVisualStyleBackColor = True
        '
        'lblSelectedRecords
        '
        Me.lblSelectedRecords.Location = New System.Drawing.Point(394, 6)
        Me.lblSelectedRecords.Size = New System.Drawing.Size(250, 20)
        Me.lblSelectedRecords.Name = "lblSelectedRecords"
        Me.lblSelectedRecords.Text = "Selected Records"
        '
        'dtpFrom
        '
        Me.dtpFrom.Location = New System.Drawing.Point(6, 6)
        Me.dtpFrom.Size = New System.Drawing.Size(130, 20)
        Me.dtpFrom.Name = "dtpFrom"
        Me.dtpFrom.Format = System.Windows.Forms.DateTimePickerFormat.Short
        '
        'dgvAnalysisCustomer
        '
        Me.dgvAnalysisCustomer.Location = New System.Drawing.Point(6, 70)
        Me.dgvAnalysisCustomer.Size = New System.Drawing.Size(1320, 450)
        Me.dgvAnalysisCustomer.Name = "dgvAnalysisCustomer"
        Me.dgvAnalysisCustomer.AllowUserToAddRows = False
        Me.dgvAnalysisCustomer.AllowUserToDeleteRows = False
        Me.dgvAnalysisCustomer.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvAnalysisCustomer.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn3, Me.colAccNo, Me.colCustomer, Me.colLastOrder, Me.colSales})
        Me.dgvAnalysisCustomer.RowHeadersWidth = 20
        '
        'btnAnalyse
        '
        Me.btnAnalyse.Location = New System.Drawing.Point(278, 6)
        Me.btnAnalyse.Size = New System.Drawing.Size(120, 26)
        Me.btnAnalyse.Name = "btnAnalyse"
        Me.btnAnalyse.Text = "Analyse"
        Me.btnAnalyse.UseVisualStyleBackColor = True
        '
        'dtpTo
        '
        Me.dtpTo.Location = New System.Drawing.Point(142, 6)
        Me.dtpTo.Size = New System.Drawing.Size(130, 20)
        Me.dtpTo.Name = "dtpTo"
        Me.dtpTo.Format = System.Windows.Forms.DateTimePickerFormat.Short
        '
        'txtTotalInvoicedSales
        '
        Me.txtTotalInvoicedSales.Location = New System.Drawing.Point(666, 6)
        Me.txtTotalInvoicedSales.Size = New System.Drawing.Size(130, 20)
        Me.txtTotalInvoicedSales.Name = "txtTotalInvoicedSales"
        '
        'lblTotalInvoicedSales
        '
        Me.lblTotalInvoicedSales.Location = New System.Drawing.Point(530, 6)
        Me.lblTotalInvoicedSales.Size = New System.Drawing.Size(130, 20)
        Me.lblTotalInvoicedSales.Name = "lblTotalInvoicedSales"
        Me.lblTotalInvoicedSales.Text = "Total Invoiced Sales"
        '
        'pnlAnalysisProgess
        '
        Me.pnlAnalysisProgess.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblAnalysisProgess, Me.pbrAnalysis})
        Me.pnlAnalysisProgess.Location = New System.Drawing.Point(802, 6)
        Me.pnlAnalysisProgess.Size = New System.Drawing.Size(400, 58)
        Me.pnlAnalysisProgess.Name = "pnlAnalysisProgess"
        Me.pnlAnalysisProgess.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlAnalysisProgess.Visible = False
        '
        'pbrAnalysis
        '
        Me.pbrAnalysis.Location = New System.Drawing.Point(6, 32)
        Me.pbrAnalysis.Size = New System.Drawing.Size(380, 20)
        Me.pbrAnalysis.Name = "pbrAnalysis"
        '
        'lblAnalysisProgess
        '
        Me.lblAnalysisProgess.Location = New System.Drawing.Point(6, 6)
        Me.lblAnalysisProgess.Size = New System.Drawing.Size(380, 20)
        Me.lblAnalysisProgess.Name = "lblAnalysisProgess"
        Me.lblAnalysisProgess.Text = "Analysis Progess"
        '
        'lblPaymentBy
        '
        Me.lblPaymentBy.Location = New System.Drawing.Point(414, 384)
        Me.lblPaymentBy.Size = New System.Drawing.Size(130, 20)
        Me.lblPaymentBy.Name = "lblPaymentBy"
        Me.lblPaymentBy.Text = "Payment By"
        '
        'lblAccountTerms
        '
        Me.lblAccountTerms.Location = New System.Drawing.Point(142, 384)
        Me.lblAccountTerms.Size = New System.Drawing.Size(130, 20)
        Me.lblAccountTerms.Name = "lblAccountTerms"
        Me.lblAccountTerms.Text = "Account Terms"
        '
        'dtpInvoicePaymentBy
        '
        Me.dtpInvoicePaymentBy.Location = New System.Drawing.Point(550, 384)
        Me.dtpInvoicePaymentBy.Size = New System.Drawing.Size(130, 20)
        Me.dtpInvoicePaymentBy.Name = "dtpInvoicePaymentBy"
        Me.dtpInvoicePaymentBy.Format = System.Windows.Forms.DateTimePickerFormat.Short
        '
        'txtCreditTerms
        '
        Me.txtCreditTerms.Location = New System.Drawing.Point(278, 384)
        Me.txtCreditTerms.Size = New System.Drawing.Size(130, 20)
        Me.txtCreditTerms.Name = "txtCreditTerms"
        '
        'pnlCustomerNotes
        '
        Me.pnlCustomerNotes.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblMove, Me.lblCustomerNotesLabel, Me.lblClose, Me.txtCustomerNotes})
        Me.pnlCustomerNotes.Location = New System.Drawing.Point(560, 300)
        Me.pnlCustomerNotes.Size = New System.Drawing.Size(260, 118)
        Me.pnlCustomerNotes.Name = "pnlCustomerNotes"
        Me.pnlCustomerNotes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlCustomerNotes.Visible = False
        '
        'lblMove
        '
        Me.lblMove.Location = New System.Drawing.Point(6, 6)
        Me.lblMove.Size = New System.Drawing.Size(20, 20)
        Me.lblMove.Name = "lblMove"
        Me.lblMove.Text = "+"
        '
        'lblCustomerNotesLabel
        '
        Me.lblCustomerNotesLabel.Location = New System.Drawing.Point(32, 6)
        Me.lblCustomerNotesLabel.Size = New System.Drawing.Size(180, 20)
        Me.lblCustomerNotesLabel.Name = "lblCustomerNotesLabel"
        Me.lblCustomerNotesLabel.Text = "Customer Notes Label"
        '
        'lblClose
        '
        Me.lblClose.Location = New System.Drawing.Point(218, 6)
        Me.lblClose.Size = New System.Drawing.Size(20, 20)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Text = "X"
        '
        'txtCustomerNotes
        '
        Me.txtCustomerNotes.Location = New System.Drawing.Point(6, 32)
        Me.txtCustomerNotes.Size = New System.Drawing.Size(240, 80)
        Me.txtCustomerNotes.Name = "txtCustomerNotes"
        Me.txtCustomerNotes.Multiline = True
        Me.txtCustomerNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(1194, 487)
        Me.btnDelete.Size = New System.Drawing.Size(120, 26)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'btnEmailPDF
        '
        Me.btnEmailPDF.Location = New System.Drawing.Point(1068, 455)
        Me.btnEmailPDF.Size = New System.Drawing.Size(120, 26)
        Me.btnEmailPDF.Name = "btnEmailPDF"
        Me.btnEmailPDF.Text = "Email PDF"
        Me.btnEmailPDF.UseVisualStyleBackColor = True
        '
        'lblRedoCSV
        '
        Me.lblRedoCSV.Location = New System.Drawing.Point(484, 38)
        Me.lblRedoCSV.Size = New System.Drawing.Size(130, 20)
        Me.lblRedoCSV.Name = "lblRedoCSV"
        Me.lblRedoCSV.Text = "Redo CSV"
        '
        'radRound1
        '
        Me.radRound1.Location = New System.Drawing.Point(6, 6)
        Me.radRound1.Size = New System.Drawing.Size(120, 20)
        Me.radRound1.Name = "radRound1"
        Me.radRound1.Text = "Round1"
        Me.radRound1.UseVisualStyleBackColor = True
        Me.radRound1.Checked = True
        '
        'radRound100
        '
        Me.radRound100.Location = New System.Drawing.Point(258, 6)
        Me.radRound100.Size = New System.Drawing.Size(120, 20)
        Me.radRound100.Name = "radRound100"
        Me.radRound100.Text = "Round100"
        Me.radRound100.UseVisualStyleBackColor = True
        '
        'radRound10
        '
        Me.radRound10.Location = New System.Drawing.Point(132, 6)
        Me.radRound10.Size = New System.Drawing.Size(120, 20)
        Me.radRound10.Name = "radRound10"
        Me.radRound10.Text = "Round10"
        Me.radRound10.UseVisualStyleBackColor = True
        '
        'panRound
        '
        Me.panRound.Controls.AddRange(New System.Windows.Forms.Control() {Me.radRound1, Me.radRound10, Me.radRound100})
        Me.panRound.Location = New System.Drawing.Point(6, 58)
        Me.panRound.Size = New System.Drawing.Size(400, 32)
        Me.panRound.Name = "panRound"
        Me.panRound.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'lblDaysAgo
        '
        Me.lblDaysAgo.Location = New System.Drawing.Point(6, 238)
        Me.lblDaysAgo.Size = New System.Drawing.Size(130, 20)
        Me.lblDaysAgo.Name = "lblDaysAgo"
        Me.lblDaysAgo.Text = "Days Ago"
        '
        'lblDays
        '
        Me.lblDays.Location = New System.Drawing.Point(278, 238)
        Me.lblDays.Size = New System.Drawing.Size(130, 20)
        Me.lblDays.Name = "lblDays"
        Me.lblDays.Text = "Days"
        '
        'txtDayAgo
        '
        Me.txtDayAgo.Location = New System.Drawing.Point(142, 238)
        Me.txtDayAgo.Size = New System.Drawing.Size(130, 20)
        Me.txtDayAgo.Name = "txtDayAgo"
        '
        'btnClearList
        '
        Me.btnClearList.Location = New System.Drawing.Point(6, 264)
        Me.btnClearList.Size = New System.Drawing.Size(120, 26)
        Me.btnClearList.Name = "btnClearList"
        Me.btnClearList.Text = "Clear List"
        Me.btnClearList.UseVisualStyleBackColor = True
        '
        'lblInstruction
        '
        Me.lblInstruction.Location = New System.Drawing.Point(6, 180)
        Me.lblInstruction.Size = New System.Drawing.Size(400, 20)
        Me.lblInstruction.Name = "lblInstruction"
        Me.lblInstruction.Text = "Instruction"
        '
        'chkAllCParts
        '
        Me.chkAllCParts.Location = New System.Drawing.Point(212, 128)
        Me.chkAllCParts.Size = New System.Drawing.Size(170, 20)
        Me.chkAllCParts.Name = "chkAllCParts"
        Me.chkAllCParts.Text = "All CParts"
        Me.chkAllCParts.UseVisualStyleBackColor = True
        '
        'chkUniParts
        '
        Me.chkUniParts.Location = New System.Drawing.Point(6, 154)
        Me.chkUniParts.Size = New System.Drawing.Size(170, 20)
        Me.chkUniParts.Name = "chkUniParts"
        Me.chkUniParts.Text = "Uni Parts"
        Me.chkUniParts.UseVisualStyleBackColor = True
        '
        'lblOrders
        '
        Me.lblOrders.Location = New System.Drawing.Point(686, 384)
        Me.lblOrders.Size = New System.Drawing.Size(130, 20)
        Me.lblOrders.Name = "lblOrders"
        Me.lblOrders.Text = "Orders"
        '
        'pnlAttachPDF
        '
        Me.pnlAttachPDF.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblAttachPDF})
        Me.pnlAttachPDF.Location = New System.Drawing.Point(942, 688)
        Me.pnlAttachPDF.Size = New System.Drawing.Size(380, 32)
        Me.pnlAttachPDF.Name = "pnlAttachPDF"
        Me.pnlAttachPDF.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlAttachPDF.Visible = False
        '
        'lblAttachPDF
        '
        Me.lblAttachPDF.Location = New System.Drawing.Point(6, 6)
        Me.lblAttachPDF.Size = New System.Drawing.Size(360, 20)
        Me.lblAttachPDF.Name = "lblAttachPDF"
        Me.lblAttachPDF.Text = "Attach PDF"
        '
        'tabDeliveryAddress
        '
        Me.tabDeliveryAddress.Controls.AddRange(New System.Windows.Forms.Control() {Me.txtDelAdd1, Me.txtDelAdd2, Me.txtDelAdd3, Me.txtDelTown, Me.txtDelCounty, Me.txtDelCode, Me.txtDelCountry})
        Me.tabDeliveryAddress.Name = "tabDeliveryAddress"
        Me.tabDeliveryAddress.Text = "Delivery Address"
        Me.tabDeliveryAddress.Padding = New System.Windows.Forms.Padding(3)
        '
        'txtDelCountry
        '
        Me.txtDelCountry.Location = New System.Drawing.Point(6, 84)
        Me.txtDelCountry.Size = New System.Drawing.Size(130, 20)
        Me.txtDelCountry.Name = "txtDelCountry"
        '
        'txtDelCode
        '
        Me.txtDelCode.Location = New System.Drawing.Point(142, 58)
        Me.txtDelCode.Size = New System.Drawing.Size(130, 20)
        Me.txtDelCode.Name = "txtDelCode"
        '
        'txtDelCounty
        '
        Me.txtDelCounty.Location = New System.Drawing.Point(6, 58)
        Me.txtDelCounty.Size = New System.Drawing.Size(130, 20)
        Me.txtDelCounty.Name = "txtDelCounty"
        '
        'txtDelTown
        '
        Me.txtDelTown.Location = New System.Drawing.Point(142, 32)
        Me.txtDelTown.Size = New System.Drawing.Size(130, 20)
        Me.txtDelTown.Name = "txtDelTown"
        '
        'txtDelAdd3
        '
        Me.txtDelAdd3.Location = New System.Drawing.Point(6, 32)
        Me.txtDelAdd3.Size = New System.Drawing.Size(130, 20)
        Me.txtDelAdd3.Name = "txtDelAdd3"
        '
        'txtDelAdd2
        '
        Me.txtDelAdd2.Location = New System.Drawing.Point(142, 6)
        Me.txtDelAdd2.Size = New System.Drawing.Size(130, 20)
        Me.txtDelAdd2.Name = "txtDelAdd2"
        '
        'txtDelAdd1
        '
        Me.txtDelAdd1.Location = New System.Drawing.Point(6, 6)
        Me.txtDelAdd1.Size = New System.Drawing.Size(130, 20)
        Me.txtDelAdd1.Name = "txtDelAdd1"
        '
        'lblAccountsEmail
        '
        Me.lblAccountsEmail.Location = New System.Drawing.Point(686, 410)
        Me.lblAccountsEmail.Size = New System.Drawing.Size(130, 20)
        Me.lblAccountsEmail.Name = "lblAccountsEmail"
        Me.lblAccountsEmail.Text = "Accounts Email"
        '
        'txtAccountsEmail
        '
        Me.txtAccountsEmail.Location = New System.Drawing.Point(6, 437)
        Me.txtAccountsEmail.Size = New System.Drawing.Size(260, 20)
        Me.txtAccountsEmail.Name = "txtAccountsEmail"
        '
        'chkMachineJobsMode
        '
        Me.chkMachineJobsMode.Location = New System.Drawing.Point(942, 636)
        Me.chkMachineJobsMode.Size = New System.Drawing.Size(170, 20)
        Me.chkMachineJobsMode.Name = "chkMachineJobsMode"
        Me.chkMachineJobsMode.Text = "Machine Jobs Mode"
        Me.chkMachineJobsMode.UseVisualStyleBackColor = True
        '
        'dgvMJ
        '
        Me.dgvMJ.Location = New System.Drawing.Point(6, 474)
        Me.dgvMJ.Size = New System.Drawing.Size(910, 60)
        Me.dgvMJ.Name = "dgvMJ"
        Me.dgvMJ.AllowUserToAddRows = False
        Me.dgvMJ.AllowUserToDeleteRows = False
        Me.dgvMJ.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvMJ.RowHeadersWidth = 20
        '
        'DataGridView1
        '
        Me.DataGridView1.Location = New System.Drawing.Point(6, 540)
        Me.DataGridView1.Size = New System.Drawing.Size(910, 60)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.RowHeadersWidth = 20
        '
        'txtDC
        '
        Me.txtDC.Location = New System.Drawing.Point(1118, 636)
        Me.txtDC.Size = New System.Drawing.Size(130, 20)
        Me.txtDC.Name = "txtDC"
        '
        'tabSage
        '
        Me.tabSage.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblSageDB, Me.picSage, Me.lblDPXDB, Me.picArrow, Me.lblValdavia, Me.btnSage, Me.pbrSage, Me.dgvSage, Me.dgvBalTrans})
        Me.tabSage.Name = "tabSage"
        Me.tabSage.Text = "Sage"
        Me.tabSage.Padding = New System.Windows.Forms.Padding(3)
        '
        'btnSage
        '
        Me.btnSage.Location = New System.Drawing.Point(490, 6)
        Me.btnSage.Size = New System.Drawing.Size(120, 26)
        Me.btnSage.Name = "btnSage"
        Me.btnSage.Text = "Sage"
        Me.btnSage.UseVisualStyleBackColor = True
        '
        'dgvSage
        '
        Me.dgvSage.Location = New System.Drawing.Point(6, 44)
        Me.dgvSage.Size = New System.Drawing.Size(1320, 220)
        Me.dgvSage.Name = "dgvSage"
        Me.dgvSage.AllowUserToAddRows = False
        Me.dgvSage.AllowUserToDeleteRows = False
        Me.dgvSage.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvSage.RowHeadersWidth = 20
        '
        'dgvBalTrans
        '
        Me.dgvBalTrans.Location = New System.Drawing.Point(6, 270)
        Me.dgvBalTrans.Size = New System.Drawing.Size(1320, 220)
        Me.dgvBalTrans.Name = "dgvBalTrans"
        Me.dgvBalTrans.AllowUserToAddRows = False
        Me.dgvBalTrans.AllowUserToDeleteRows = False
        Me.dgvBalTrans.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvBalTrans.RowHeadersWidth = 20
        '
        'pbrSage
        '
        Me.pbrSage.Location = New System.Drawing.Point(616, 6)
        Me.pbrSage.Size = New System.Drawing.Size(200, 20)
        Me.pbrSage.Name = "pbrSage"
        '
        'picSage
        '
        Me.picSage.Location = New System.Drawing.Point(142, 6)
        Me.picSage.Size = New System.Drawing.Size(32, 32)
        Me.picSage.Name = "picSage"
        Me.picSage.Image = CType(resources.GetObject("picSage.Image"), System.Drawing.Image)
        Me.picSage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picSage.TabStop = False
        '
        'lblSageDB
        '
        Me.lblSageDB.Location = New System.Drawing.Point(6, 6)
        Me.lblSageDB.Size = New System.Drawing.Size(130, 20)
        Me.lblSageDB.Name = "lblSageDB"
        Me.lblSageDB.Text = "Sage DB"
        '
        'lblDPXDB
        '
        Me.lblDPXDB.Location = New System.Drawing.Point(180, 6)
        Me.lblDPXDB.Size = New System.Drawing.Size(130, 20)
        Me.lblDPXDB.Name = "lblDPXDB"
        Me.lblDPXDB.Text = "DPXDB"
        '
        'picArrow
        '
        Me.picArrow.Location = New System.Drawing.Point(316, 6)
        Me.picArrow.Size = New System.Drawing.Size(32, 32)
        Me.picArrow.Name = "picArrow"
        Me.picArrow.Image = CType(resources.GetObject("picArrow.Image"), System.Drawing.Image)
        Me.picArrow.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picArrow.TabStop = False
        '
        'lblValdavia
        '
        Me.lblValdavia.Location = New System.Drawing.Point(354, 6)
        Me.lblValdavia.Size = New System.Drawing.Size(130, 20)
        Me.lblValdavia.Name = "lblValdavia"
        Me.lblValdavia.Text = "Valdavia"
        '
        'btnDeliveryNote
        '
        Me.btnDeliveryNote.Location = New System.Drawing.Point(942, 519)
        Me.btnDeliveryNote.Size = New System.Drawing.Size(120, 26)
        Me.btnDeliveryNote.Name = "btnDeliveryNote"
        Me.btnDeliveryNote.Text = "Delivery Note"
        Me.btnDeliveryNote.UseVisualStyleBackColor = True
        '
        'chkShowAll
        '
        Me.chkShowAll.Location = New System.Drawing.Point(278, 6)
        Me.chkShowAll.Size = New System.Drawing.Size(170, 20)
        Me.chkShowAll.Name = "chkShowAll"
        Me.chkShowAll.Text = "Show All"
        Me.chkShowAll.UseVisualStyleBackColor = True
        '
        'lblDateFormat
        '
        Me.lblDateFormat.Location = New System.Drawing.Point(942, 662)
        Me.lblDateFormat.Size = New System.Drawing.Size(130, 20)
        Me.lblDateFormat.Name = "lblDateFormat"
        Me.lblDateFormat.Text = "Date Format"
        '
        'tabMultiInvoice
        '
        Me.tabMultiInvoice.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnGetMICustomers, Me.chkSelectAllMulti, Me.btnInvoiceSelected, Me.lblMultiInvoiceTotal, Me.pbrMI, Me.Panel1, Me.dgvMultiInvoiceCustomers, Me.dgvMIJobs})
        Me.tabMultiInvoice.Name = "tabMultiInvoice"
        Me.tabMultiInvoice.Text = "Multi Invoice"
        Me.tabMultiInvoice.Padding = New System.Windows.Forms.Padding(3)
        '
        'dgvMultiInvoiceCustomers
        '
        Me.dgvMultiInvoiceCustomers.Location = New System.Drawing.Point(6, 103)
        Me.dgvMultiInvoiceCustomers.Size = New System.Drawing.Size(1320, 250)
        Me.dgvMultiInvoiceCustomers.Name = "dgvMultiInvoiceCustomers"
        Me.dgvMultiInvoiceCustomers.AllowUserToAddRows = False
        Me.dgvMultiInvoiceCustomers.AllowUserToDeleteRows = False
        Me.dgvMultiInvoiceCustomers.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvMultiInvoiceCustomers.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn4, Me.DataGridViewCheckBoxColumn2, Me.DataGridViewTextBoxColumn7, Me.DataGridViewTextBoxColumn8, Me.colItems, Me.DataGridViewTextBoxColumn13, Me.colSet, Me.colTerms})
        Me.dgvMultiInvoiceCustomers.RowHeadersWidth = 20
        '
        'btnGetMICustomers
        '
        Me.btnGetMICustomers.Location = New System.Drawing.Point(6, 6)
        Me.btnGetMICustomers.Size = New System.Drawing.Size(120, 26)
        Me.btnGetMICustomers.Name = "btnGetMICustomers"
        Me.btnGetMICustomers.Text = "Get MICustomers"
        Me.btnGetMICustomers.UseVisualStyleBackColor = True
        '
        'lblMultiInvoiceTotal
        '
        Me.lblMultiInvoiceTotal.Location = New System.Drawing.Point(434, 6)
        Me.lblMultiInvoiceTotal.Size = New System.Drawing.Size(130, 20)
        Me.lblMultiInvoiceTotal.Name = "lblMultiInvoiceTotal"
        Me.lblMultiInvoiceTotal.Text = "Multi Invoice Total"
        '
        'dgvMIJobs
        '
        Me.dgvMIJobs.Location = New System.Drawing.Point(6, 359)
        Me.dgvMIJobs.Size = New System.Drawing.Size(1320, 220)
        Me.dgvMIJobs.Name = "dgvMIJobs"
        Me.dgvMIJobs.AllowUserToAddRows = False
        Me.dgvMIJobs.AllowUserToDeleteRows = False
        Me.dgvMIJobs.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvMIJobs.RowHeadersWidth = 20
        '
        'chkSelectAllMulti
        '
        Me.chkSelectAllMulti.Location = New System.Drawing.Point(132, 6)
        Me.chkSelectAllMulti.Size = New System.Drawing.Size(170, 20)
        Me.chkSelectAllMulti.Name = "chkSelectAllMulti"
        Me.chkSelectAllMulti.Text = "Select All Multi"
        Me.chkSelectAllMulti.UseVisualStyleBackColor = True
        '
        'btnInvoiceSelected
        '
        Me.btnInvoiceSelected.Location = New System.Drawing.Point(308, 6)
        Me.btnInvoiceSelected.Size = New System.Drawing.Size(120, 26)
        Me.btnInvoiceSelected.Name = "btnInvoiceSelected"
        Me.btnInvoiceSelected.Text = "Invoice Selected"
        Me.btnInvoiceSelected.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblMINominal, Me.cboMINominal, Me.lblMITrans, Me.cboMITrans, Me.lblMIDept, Me.cboMIDept, Me.lblMITax, Me.cboMITax, Me.txtMiVatRate, Me.lblMIDate, Me.dtpMIDate})
        Me.Panel1.Location = New System.Drawing.Point(6, 38)
        Me.Panel1.Size = New System.Drawing.Size(1320, 59)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'lblMINominal
        '
        Me.lblMINominal.Location = New System.Drawing.Point(6, 6)
        Me.lblMINominal.Size = New System.Drawing.Size(130, 20)
        Me.lblMINominal.Name = "lblMINominal"
        Me.lblMINominal.Text = "MINominal"
        '
        'lblMITrans
        '
        Me.lblMITrans.Location = New System.Drawing.Point(278, 6)
        Me.lblMITrans.Size = New System.Drawing.Size(130, 20)
        Me.lblMITrans.Name = "lblMITrans"
        Me.lblMITrans.Text = "MITrans"
        '
        'lblMIDept
        '
        Me.lblMIDept.Location = New System.Drawing.Point(550, 6)
        Me.lblMIDept.Size = New System.Drawing.Size(130, 20)
        Me.lblMIDept.Name = "lblMIDept"
        Me.lblMIDept.Text = "MIDept"
        '
        'cboMITrans
        '
        Me.cboMITrans.Location = New System.Drawing.Point(414, 6)
        Me.cboMITrans.Size = New System.Drawing.Size(130, 21)
        Me.cboMITrans.Name = "cboMITrans"
        Me.cboMITrans.FormattingEnabled = True
        '
        'lblMITax
        '
        Me.lblMITax.Location = New System.Drawing.Point(822, 6)
        Me.lblMITax.Size = New System.Drawing.Size(130, 20)
        Me.lblMITax.Name = "lblMITax"
        Me.lblMITax.Text = "MITax"
        '
        'cboMIDept
        '
        Me.cboMIDept.Location = New System.Drawing.Point(686, 6)
        Me.cboMIDept.Size = New System.Drawing.Size(130, 21)
        Me.cboMIDept.Name = "cboMIDept"
        Me.cboMIDept.FormattingEnabled = True
        '
        'cboMITax
        '
        Me.cboMITax.Location = New System.Drawing.Point(958, 6)
        Me.cboMITax.Size = New System.Drawing.Size(130, 21)
        Me.cboMITax.Name = "cboMITax"
        Me.cboMITax.FormattingEnabled = True
        '
        'cboMINominal
        '
        Me.cboMINominal.Location = New System.Drawing.Point(142, 6)
        Me.cboMINominal.Size = New System.Drawing.Size(130, 21)
        Me.cboMINominal.Name = "cboMINominal"
        Me.cboMINominal.FormattingEnabled = True
        '
        'txtMiVatRate
        '
        Me.txtMiVatRate.Location = New System.Drawing.Point(1094, 6)
        Me.txtMiVatRate.Size = New System.Drawing.Size(130, 20)
        Me.txtMiVatRate.Name = "txtMiVatRate"
        '
        'dtpMIDate
        '
        Me.dtpMIDate.Location = New System.Drawing.Point(142, 33)
        Me.dtpMIDate.Size = New System.Drawing.Size(130, 20)
        Me.dtpMIDate.Name = "dtpMIDate"
        Me.dtpMIDate.Format = System.Windows.Forms.DateTimePickerFormat.Short
        '
        'lblMIDate
        '
        Me.lblMIDate.Location = New System.Drawing.Point(6, 33)
        Me.lblMIDate.Size = New System.Drawing.Size(130, 20)
        Me.lblMIDate.Name = "lblMIDate"
        Me.lblMIDate.Text = "MIDate"
        '
        'pbrMI
        '
        Me.pbrMI.Location = New System.Drawing.Point(570, 6)
        Me.pbrMI.Size = New System.Drawing.Size(200, 20)
        Me.pbrMI.Name = "pbrMI"
        '
        'chkUnPrinted
        '
        Me.chkUnPrinted.Location = New System.Drawing.Point(454, 6)
        Me.chkUnPrinted.Size = New System.Drawing.Size(170, 20)
        Me.chkUnPrinted.Name = "chkUnPrinted"
        Me.chkUnPrinted.Text = "Un Printed"
        Me.chkUnPrinted.UseVisualStyleBackColor = True
        '
        'btnSales
        '
        Me.btnSales.Location = New System.Drawing.Point(404, 6)
        Me.btnSales.Size = New System.Drawing.Size(120, 26)
        Me.btnSales.Name = "btnSales"
        Me.btnSales.Text = "Sales"
        Me.btnSales.UseVisualStyleBackColor = True
        '
        'btnUpdate
        '
        Me.btnUpdate.Location = New System.Drawing.Point(132, 6)
        Me.btnUpdate.Size = New System.Drawing.Size(120, 26)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Text = "Update"
        Me.btnUpdate.UseVisualStyleBackColor = True
        '
        'lblInvoiceChanges
        '
        Me.lblInvoiceChanges.Location = New System.Drawing.Point(258, 6)
        Me.lblInvoiceChanges.Size = New System.Drawing.Size(130, 20)
        Me.lblInvoiceChanges.Name = "lblInvoiceChanges"
        Me.lblInvoiceChanges.Text = "Invoice Changes"
        Me.lblInvoiceChanges.Visible = False
        '
        'chkStrapline
        '
        Me.chkStrapline.Location = New System.Drawing.Point(538, 437)
        Me.chkStrapline.Size = New System.Drawing.Size(170, 20)
        Me.chkStrapline.Name = "chkStrapline"
        Me.chkStrapline.Text = "Strapline"
        Me.chkStrapline.UseVisualStyleBackColor = True
        '
        'txtStrapline
        '
        Me.txtStrapline.Location = New System.Drawing.Point(6, 463)
        Me.txtStrapline.Size = New System.Drawing.Size(420, 20)
        Me.txtStrapline.Name = "txtStrapline"
        '
        'btnDB1
        '
        Me.btnDB1.Location = New System.Drawing.Point(6, 6)
        Me.btnDB1.Size = New System.Drawing.Size(120, 26)
        Me.btnDB1.Name = "btnDB1"
        Me.btnDB1.Text = "DB1"
        Me.btnDB1.UseVisualStyleBackColor = True
        '
        'btnSendToDB
        '
        Me.btnSendToDB.Location = New System.Drawing.Point(170, 6)
        Me.btnSendToDB.Size = New System.Drawing.Size(120, 26)
        Me.btnSendToDB.Name = "btnSendToDB"
        Me.btnSendToDB.Text = "Send To DB"
        Me.btnSendToDB.UseVisualStyleBackColor = True
        '
        'btnShowUnpriced
        '
        Me.btnShowUnpriced.Location = New System.Drawing.Point(564, 6)
        Me.btnShowUnpriced.Size = New System.Drawing.Size(120, 26)
        Me.btnShowUnpriced.Name = "btnShowUnpriced"
        Me.btnShowUnpriced.Text = "Show Unpriced"
        Me.btnShowUnpriced.UseVisualStyleBackColor = True
        '
        'btnSubmitToInvoice
        '
        Me.btnSubmitToInvoice.Location = New System.Drawing.Point(662, 6)
        Me.btnSubmitToInvoice.Size = New System.Drawing.Size(120, 26)
        Me.btnSubmitToInvoice.Name = "btnSubmitToInvoice"
        Me.btnSubmitToInvoice.Text = "Submit To Invoice"
        Me.btnSubmitToInvoice.UseVisualStyleBackColor = True
        '
        'btnDB2
        '
        Me.btnDB2.Location = New System.Drawing.Point(334, 6)
        Me.btnDB2.Size = New System.Drawing.Size(120, 26)
        Me.btnDB2.Name = "btnDB2"
        Me.btnDB2.Text = "DB2"
        Me.btnDB2.UseVisualStyleBackColor = True
        '
        'btnPricesReviewed
        '
        Me.btnPricesReviewed.Location = New System.Drawing.Point(498, 6)
        Me.btnPricesReviewed.Size = New System.Drawing.Size(120, 26)
        Me.btnPricesReviewed.Name = "btnPricesReviewed"
        Me.btnPricesReviewed.Text = "Prices Reviewed"
        Me.btnPricesReviewed.UseVisualStyleBackColor = True
        '
        'chkSelectEvery
        '
        Me.chkSelectEvery.Location = New System.Drawing.Point(690, 6)
        Me.chkSelectEvery.Size = New System.Drawing.Size(170, 20)
        Me.chkSelectEvery.Name = "chkSelectEvery"
        Me.chkSelectEvery.Text = "Select Every"
        Me.chkSelectEvery.UseVisualStyleBackColor = True
        '
        'btnSendBack
        '
        Me.btnSendBack.Location = New System.Drawing.Point(826, 6)
        Me.btnSendBack.Size = New System.Drawing.Size(120, 26)
        Me.btnSendBack.Name = "btnSendBack"
        Me.btnSendBack.Text = "Send Back"
        Me.btnSendBack.UseVisualStyleBackColor = True
        '
        'panDayBook
        '
        Me.panDayBook.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnDB1, Me.picSend1, Me.btnSendToDB, Me.PictureBox1, Me.btnDB2, Me.PictureBox2, Me.btnPricesReviewed, Me.PictureBox3, Me.btnSubmitToInvoice, Me.PictureBox4, Me.btnSendBack})
        Me.panDayBook.Location = New System.Drawing.Point(6, 38)
        Me.panDayBook.Size = New System.Drawing.Size(1320, 44)
        Me.panDayBook.Name = "panDayBook"
        Me.panDayBook.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'picSend1
        '
        Me.picSend1.Location = New System.Drawing.Point(132, 6)
        Me.picSend1.Size = New System.Drawing.Size(32, 32)
        Me.picSend1.Name = "picSend1"
        Me.picSend1.Image = CType(resources.GetObject("picSend1.Image"), System.Drawing.Image)
        Me.picSend1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picSend1.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Location = New System.Drawing.Point(624, 6)
        Me.PictureBox3.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox3.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Location = New System.Drawing.Point(460, 6)
        Me.PictureBox2.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(296, 6)
        Me.PictureBox1.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabStop = False
        '
        'PictureBox4
        '
        Me.PictureBox4.Location = New System.Drawing.Point(788, 6)
        Me.PictureBox4.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox4.TabStop = False
        '
        'lblDBTitle
        '
        Me.lblDBTitle.Location = New System.Drawing.Point(6, 6)
        Me.lblDBTitle.Size = New System.Drawing.Size(250, 20)
        Me.lblDBTitle.Name = "lblDBTitle"
        Me.lblDBTitle.Text = "DBTitle"
        '
        'lblSelQty
        '
        Me.lblSelQty.Location = New System.Drawing.Point(866, 6)
        Me.lblSelQty.Size = New System.Drawing.Size(250, 20)
        Me.lblSelQty.Name = "lblSelQty"
        Me.lblSelQty.Text = "Sel Qty"
        '
        'lblCust
        '
        Me.lblCust.Location = New System.Drawing.Point(6, 6)
        Me.lblCust.Size = New System.Drawing.Size(130, 20)
        Me.lblCust.Name = "lblCust"
        Me.lblCust.Text = "Cust"
        '
        'btnAsEmailed
        '
        Me.btnAsEmailed.Location = New System.Drawing.Point(6, 38)
        Me.btnAsEmailed.Size = New System.Drawing.Size(120, 26)
        Me.btnAsEmailed.Name = "btnAsEmailed"
        Me.btnAsEmailed.Text = "As Emailed"
        Me.btnAsEmailed.UseVisualStyleBackColor = True
        '
        'btnAddMore
        '
        Me.btnAddMore.Location = New System.Drawing.Point(942, 551)
        Me.btnAddMore.Size = New System.Drawing.Size(120, 26)
        Me.btnAddMore.Name = "btnAddMore"
        Me.btnAddMore.Text = "Add More"
        Me.btnAddMore.UseVisualStyleBackColor = True
        '
        'btnInvoicedOnly
        '
        Me.btnInvoicedOnly.Location = New System.Drawing.Point(1068, 551)
        Me.btnInvoicedOnly.Size = New System.Drawing.Size(120, 26)
        Me.btnInvoicedOnly.Name = "btnInvoicedOnly"
        Me.btnInvoicedOnly.Text = "Invoiced Only"
        Me.btnInvoicedOnly.UseVisualStyleBackColor = True
        '
        'txtSearch
        '
        Me.txtSearch.Location = New System.Drawing.Point(892, 6)
        Me.txtSearch.Size = New System.Drawing.Size(130, 20)
        Me.txtSearch.Name = "txtSearch"
        '
        'btnSearch
        '
        Me.btnSearch.Location = New System.Drawing.Point(1028, 6)
        Me.btnSearch.Size = New System.Drawing.Size(120, 26)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Text = "Search"
        Me.btnSearch.UseVisualStyleBackColor = True
        '
        'lblSearchRecord
        '
        Me.lblSearchRecord.Location = New System.Drawing.Point(756, 6)
        Me.lblSearchRecord.Size = New System.Drawing.Size(130, 20)
        Me.lblSearchRecord.Name = "lblSearchRecord"
        Me.lblSearchRecord.Text = "Search Record"
        '
        'btnRefresh
        '
        Me.btnRefresh.Location = New System.Drawing.Point(1154, 6)
        Me.btnRefresh.Size = New System.Drawing.Size(120, 26)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Text = "Refresh"
        Me.btnRefresh.UseVisualStyleBackColor = True
        '
        'lblAccsPackage
        '
        Me.lblAccsPackage.Location = New System.Drawing.Point(6, 6)
        Me.lblAccsPackage.Size = New System.Drawing.Size(300, 20)
        Me.lblAccsPackage.Name = "lblAccsPackage"
        Me.lblAccsPackage.Text = "Accs Package"
        '
        'txtAccType
        '
        Me.txtAccType.Location = New System.Drawing.Point(534, 6)
        Me.txtAccType.Size = New System.Drawing.Size(130, 20)
        Me.txtAccType.Name = "txtAccType"
        '
        'btnConvertToInvoice
        '
        Me.btnConvertToInvoice.Location = New System.Drawing.Point(1194, 519)
        Me.btnConvertToInvoice.Size = New System.Drawing.Size(120, 26)
        Me.btnConvertToInvoice.Name = "btnConvertToInvoice"
        Me.btnConvertToInvoice.Text = "Convert To Invoice"
        Me.btnConvertToInvoice.UseVisualStyleBackColor = True
        '
        'btnAttachments
        '
        Me.btnAttachments.Location = New System.Drawing.Point(1068, 519)
        Me.btnAttachments.Size = New System.Drawing.Size(120, 26)
        Me.btnAttachments.Name = "btnAttachments"
        Me.btnAttachments.Text = "Attachments"
        Me.btnAttachments.UseVisualStyleBackColor = True
        '
        'chkAllParts
        '
        Me.chkAllParts.Location = New System.Drawing.Point(142, 308)
        Me.chkAllParts.Size = New System.Drawing.Size(170, 20)
        Me.chkAllParts.Name = "chkAllParts"
        Me.chkAllParts.Text = "All Parts"
        Me.chkAllParts.UseVisualStyleBackColor = True
        '
        'dgvParts
        '
        Me.dgvParts.Location = New System.Drawing.Point(6, 334)
        Me.dgvParts.Size = New System.Drawing.Size(1320, 220)
        Me.dgvParts.Name = "dgvParts"
        Me.dgvParts.AllowUserToAddRows = False
        Me.dgvParts.AllowUserToDeleteRows = False
        Me.dgvParts.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvParts.RowHeadersWidth = 20
        '
        'lblUseLastPrice
        '
        Me.lblUseLastPrice.Location = New System.Drawing.Point(6, 308)
        Me.lblUseLastPrice.Size = New System.Drawing.Size(130, 20)
        Me.lblUseLastPrice.Name = "lblUseLastPrice"
        Me.lblUseLastPrice.Text = "Use Last Price"
        '
        'cboOutput
        '
        Me.cboOutput.Location = New System.Drawing.Point(1078, 609)
        Me.cboOutput.Size = New System.Drawing.Size(130, 21)
        Me.cboOutput.Name = "cboOutput"
        Me.cboOutput.FormattingEnabled = True
        '
        'lblOutput
        '
        Me.lblOutput.Location = New System.Drawing.Point(942, 609)
        Me.lblOutput.Size = New System.Drawing.Size(130, 20)
        Me.lblOutput.Name = "lblOutput"
        Me.lblOutput.Text = "Output"
        '
        'txtSendEmail
        '
        Me.txtSendEmail.Location = New System.Drawing.Point(272, 437)
        Me.txtSendEmail.Size = New System.Drawing.Size(260, 20)
        Me.txtSendEmail.Name = "txtSendEmail"
        '
        'btnReCSV
        '
        Me.btnReCSV.Location = New System.Drawing.Point(756, 38)
        Me.btnReCSV.Size = New System.Drawing.Size(120, 26)
        Me.btnReCSV.Name = "btnReCSV"
        Me.btnReCSV.Text = "Re CSV"
        Me.btnReCSV.UseVisualStyleBackColor = True
        '
        'dtpRedoCSV
        '
        Me.dtpRedoCSV.Location = New System.Drawing.Point(620, 38)
        Me.dtpRedoCSV.Size = New System.Drawing.Size(130, 20)
        Me.dtpRedoCSV.Name = "dtpRedoCSV"
        Me.dtpRedoCSV.Format = System.Windows.Forms.DateTimePickerFormat.Short
        '
        'btnRefreshCSV
        '
        Me.btnRefreshCSV.Location = New System.Drawing.Point(882, 38)
        Me.btnRefreshCSV.Size = New System.Drawing.Size(120, 26)
        Me.btnRefreshCSV.Name = "btnRefreshCSV"
        Me.btnRefreshCSV.Text = "Refresh CSV"
        Me.btnRefreshCSV.UseVisualStyleBackColor = True
        '
        'lblInvdate
        '
        Me.lblInvdate.Location = New System.Drawing.Point(432, 168)
        Me.lblInvdate.Size = New System.Drawing.Size(130, 20)
        Me.lblInvdate.Name = "lblInvdate"
        Me.lblInvdate.Text = "Invdate"
        '
        'cboCurrency
        '
        Me.cboCurrency.Location = New System.Drawing.Point(6, 294)
        Me.cboCurrency.Size = New System.Drawing.Size(130, 21)
        Me.cboCurrency.Name = "cboCurrency"
        Me.cboCurrency.Text = "GBP £"
        Me.cboCurrency.FormattingEnabled = True
        '
        'cboAdditionalCharge
        '
        Me.cboAdditionalCharge.Location = New System.Drawing.Point(6, 58)
        Me.cboAdditionalCharge.Size = New System.Drawing.Size(130, 21)
        Me.cboAdditionalCharge.Name = "cboAdditionalCharge"
        Me.cboAdditionalCharge.FormattingEnabled = True
        '
        'lblTotal
        '
        Me.lblTotal.Location = New System.Drawing.Point(142, 242)
        Me.lblTotal.Size = New System.Drawing.Size(130, 20)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Text = "Total"
        '
        'lblVAT
        '
        Me.lblVAT.Location = New System.Drawing.Point(142, 216)
        Me.lblVAT.Size = New System.Drawing.Size(130, 20)
        Me.lblVAT.Name = "lblVAT"
        Me.lblVAT.Text = "VAT"
        '
        'lblSubTotal
        '
        Me.lblSubTotal.Location = New System.Drawing.Point(142, 164)
        Me.lblSubTotal.Size = New System.Drawing.Size(130, 20)
        Me.lblSubTotal.Name = "lblSubTotal"
        Me.lblSubTotal.Text = "Sub Total"
        '
        'lblDiscountSurcharge
        '
        Me.lblDiscountSurcharge.Location = New System.Drawing.Point(142, 138)
        Me.lblDiscountSurcharge.Size = New System.Drawing.Size(130, 20)
        Me.lblDiscountSurcharge.Name = "lblDiscountSurcharge"
        Me.lblDiscountSurcharge.Text = "Discount Surcharge"
        '
        'lblValues
        '
        Me.lblValues.Location = New System.Drawing.Point(6, 6)
        Me.lblValues.Size = New System.Drawing.Size(130, 20)
        Me.lblValues.Name = "lblValues"
        Me.lblValues.Text = "Values"
        '
        'lblNet
        '
        Me.lblNet.Location = New System.Drawing.Point(142, 6)
        Me.lblNet.Size = New System.Drawing.Size(130, 20)
        Me.lblNet.Name = "lblNet"
        Me.lblNet.Text = "Net"
        '
        'lblPercent
        '
        Me.lblPercent.Location = New System.Drawing.Point(6, 138)
        Me.lblPercent.Size = New System.Drawing.Size(130, 20)
        Me.lblPercent.Name = "lblPercent"
        Me.lblPercent.Text = "Percent"
        '
        'lblAdditionalCharge
        '
        Me.lblAdditionalCharge.Location = New System.Drawing.Point(142, 32)
        Me.lblAdditionalCharge.Size = New System.Drawing.Size(130, 20)
        Me.lblAdditionalCharge.Name = "lblAdditionalCharge"
        Me.lblAdditionalCharge.Text = "Additional Charge"
        '
        'txtDisSur
        '
        Me.txtDisSur.Location = New System.Drawing.Point(142, 111)
        Me.txtDisSur.Size = New System.Drawing.Size(130, 20)
        Me.txtDisSur.Name = "txtDisSur"
        Me.txtDisSur.Text = "0"
        '
        'cboDisSur
        '
        Me.cboDisSur.Location = New System.Drawing.Point(6, 111)
        Me.cboDisSur.Size = New System.Drawing.Size(130, 21)
        Me.cboDisSur.Name = "cboDisSur"
        Me.cboDisSur.FormattingEnabled = True
        '
        'radSurcharge
        '
        Me.radSurcharge.Location = New System.Drawing.Point(132, 85)
        Me.radSurcharge.Size = New System.Drawing.Size(120, 20)
        Me.radSurcharge.Name = "radSurcharge"
        Me.radSurcharge.Text = "Surcharge"
        Me.radSurcharge.UseVisualStyleBackColor = True
        '
        'radDiscount
        '
        Me.radDiscount.Location = New System.Drawing.Point(6, 85)
        Me.radDiscount.Size = New System.Drawing.Size(120, 20)
        Me.radDiscount.Name = "radDiscount"
        Me.radDiscount.Text = "Discount"
        Me.radDiscount.UseVisualStyleBackColor = True
        '
        'txtTotal
        '
        Me.txtTotal.Location = New System.Drawing.Point(6, 268)
        Me.txtTotal.Size = New System.Drawing.Size(130, 20)
        Me.txtTotal.Name = "txtTotal"
        '
        'txtVat
        '
        Me.txtVat.Location = New System.Drawing.Point(6, 242)
        Me.txtVat.Size = New System.Drawing.Size(130, 20)
        Me.txtVat.Name = "txtVat"
        '
        'txtSubTotal
        '
        Me.txtSubTotal.Location = New System.Drawing.Point(6, 190)
        Me.txtSubTotal.Size = New System.Drawing.Size(130, 20)
        Me.txtSubTotal.Name = "txtSubTotal"
        '
        'txtDiscount
        '
        Me.txtDiscount.Location = New System.Drawing.Point(6, 164)
        Me.txtDiscount.Size = New System.Drawing.Size(130, 20)
        Me.txtDiscount.Name = "txtDiscount"
        '
        'txtNetValue
        '
        Me.txtNetValue.Location = New System.Drawing.Point(6, 32)
        Me.txtNetValue.Size = New System.Drawing.Size(130, 20)
        Me.txtNetValue.Name = "txtNetValue"
        '
        'txtAdditionalValue
        '
        Me.txtAdditionalValue.Location = New System.Drawing.Point(142, 58)
        Me.txtAdditionalValue.Size = New System.Drawing.Size(130, 20)
        Me.txtAdditionalValue.Name = "txtAdditionalValue"
        Me.txtAdditionalValue.Text = "0.00"
        '
        'btnExitInvoice
        '
        Me.btnExitInvoice.Location = New System.Drawing.Point(942, 487)
        Me.btnExitInvoice.Size = New System.Drawing.Size(120, 26)
        Me.btnExitInvoice.Name = "btnExitInvoice"
        Me.btnExitInvoice.Text = "Exit Invoice"
        Me.btnExitInvoice.UseVisualStyleBackColor = True
        '
        'btnAddAllItems
        '
        Me.btnAddAllItems.Location = New System.Drawing.Point(1068, 487)
        Me.btnAddAllItems.Size = New System.Drawing.Size(120, 26)
        Me.btnAddAllItems.Name = "btnAddAllItems"
        Me.btnAddAllItems.Text = "Add All Items"
        Me.btnAddAllItems.UseVisualStyleBackColor = True
        '
        'btnReset
        '
        Me.btnReset.Location = New System.Drawing.Point(1194, 455)
        Me.btnReset.Size = New System.Drawing.Size(120, 26)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Text = "Reset"
        Me.btnReset.UseVisualStyleBackColor = True
        '
        'btnPrintInvoice
        '
        Me.btnPrintInvoice.Location = New System.Drawing.Point(942, 455)
        Me.btnPrintInvoice.Size = New System.Drawing.Size(120, 26)
        Me.btnPrintInvoice.Name = "btnPrintInvoice"
        Me.btnPrintInvoice.Text = "Print Invoice"
        Me.btnPrintInvoice.UseVisualStyleBackColor = True
        '
        'btnSaveInvoice
        '
        Me.btnSaveInvoice.Location = New System.Drawing.Point(1118, 423)
        Me.btnSaveInvoice.Size = New System.Drawing.Size(120, 26)
        Me.btnSaveInvoice.Name = "btnSaveInvoice"
        Me.btnSaveInvoice.Text = "Save Invoice"
        Me.btnSaveInvoice.UseVisualStyleBackColor = True
        '
        'pnlMiscCredit
        '
        Me.pnlMiscCredit.Controls.AddRange(New System.Windows.Forms.Control() {Me.chkCreditInvoice, Me.txtCreditInvoiceNo, Me.lblClickInvoiceToSelect, Me.txtCreditInvoiceToSelect, Me.btnUpdateMiscCreditItems, Me.dgvMiscCredit})
        Me.pnlMiscCredit.Location = New System.Drawing.Point(6, 38)
        Me.pnlMiscCredit.Size = New System.Drawing.Size(900, 430)
        Me.pnlMiscCredit.Name = "pnlMiscCredit"
        Me.pnlMiscCredit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlMiscCredit.Visible = False
        '
        'lblClickInvoiceToSelect
        '
        Me.lblClickInvoiceToSelect.Location = New System.Drawing.Point(318, 6)
        Me.lblClickInvoiceToSelect.Size = New System.Drawing.Size(130, 20)
        Me.lblClickInvoiceToSelect.Name = "lblClickInvoiceToSelect"
        Me.lblClickInvoiceToSelect.Text = "Click Invoice To Select"
        '
        'txtCreditInvoiceToSelect
        '
        Me.txtCreditInvoiceToSelect.Location = New System.Drawing.Point(454, 6)
        Me.txtCreditInvoiceToSelect.Size = New System.Drawing.Size(130, 20)
        Me.txtCreditInvoiceToSelect.Name = "txtCreditInvoiceToSelect"
        '
        'txtCreditInvoiceNo
        '
        Me.txtCreditInvoiceNo.Location = New System.Drawing.Point(182, 6)
        Me.txtCreditInvoiceNo.Size = New System.Drawing.Size(130, 20)
        Me.txtCreditInvoiceNo.Name = "txtCreditInvoiceNo"
        '
        'chkCreditInvoice
        '
        Me.chkCreditInvoice.Location = New System.Drawing.Point(6, 6)
        Me.chkCreditInvoice.Size = New System.Drawing.Size(170, 20)
        Me.chkCreditInvoice.Name = "chkCreditInvoice"
        Me.chkCreditInvoice.Text = "Credit Invoice"
        Me.chkCreditInvoice.UseVisualStyleBackColor = True
        '
        'btnUpdateMiscCreditItems
        '
        Me.btnUpdateMiscCreditItems.Location = New System.Drawing.Point(590, 6)
        Me.btnUpdateMiscCreditItems.Size = New System.Drawing.Size(120, 26)
        Me.btnUpdateMiscCreditItems.Name = "btnUpdateMiscCreditItems"
        Me.btnUpdateMiscCreditItems.Text = "Update Misc Credit Items"
        Me.btnUpdateMiscCreditItems.UseVisualStyleBackColor = True
        '
        'dgvMiscCredit
        '
        Me.dgvMiscCredit.Location = New System.Drawing.Point(6, 38)
        Me.dgvMiscCredit.Size = New System.Drawing.Size(888, 380)
        Me.dgvMiscCredit.Name = "dgvMiscCredit"
        Me.dgvMiscCredit.AllowUserToAddRows = False
        Me.dgvMiscCredit.AllowUserToDeleteRows = False
        Me.dgvMiscCredit.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvMiscCredit.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colIID, Me.colItem, Me.colItemQty, Me.colItemPrice, Me.colMin, Me.colItTotal})
        Me.dgvMiscCredit.RowHeadersWidth = 20
        '
        'lblOrderRef
        '
        Me.lblOrderRef.Location = New System.Drawing.Point(142, 410)
        Me.lblOrderRef.Size = New System.Drawing.Size(130, 20)
        Me.lblOrderRef.Name = "lblOrderRef"
        Me.lblOrderRef.Text = "Order Ref"
        '
        'txtOrderRef
        '
        Me.txtOrderRef.Location = New System.Drawing.Point(278, 410)
        Me.txtOrderRef.Size = New System.Drawing.Size(130, 20)
        Me.txtOrderRef.Name = "txtOrderRef"
        '
        'dgvCustomers
        '
        Me.dgvCustomers.Location = New System.Drawing.Point(6, 32)
        Me.dgvCustomers.Size = New System.Drawing.Size(910, 130)
        Me.dgvCustomers.Name = "dgvCustomers"
        Me.dgvCustomers.AllowUserToAddRows = False
        Me.dgvCustomers.AllowUserToDeleteRows = False
        Me.dgvCustomers.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvCustomers.RowHeadersWidth = 20
        '
        'tabInvoiceItems
        '
        Me.tabInvoiceItems.Controls.AddRange(New System.Windows.Forms.Control() {Me.pnlMiscCredit, Me.btnAllItems, Me.btnUpdate, Me.lblInvoiceChanges, Me.lblSelectedRecords, Me.dgvInvoiceItems, Me.dgvMJ, Me.DataGridView1})
        Me.tabInvoiceItems.Name = "tabInvoiceItems"
        Me.tabInvoiceItems.Text = "Invoice Items"
        Me.tabInvoiceItems.Padding = New System.Windows.Forms.Padding(3)
        '
        'btnAllItems
        '
        Me.btnAllItems.Location = New System.Drawing.Point(6, 6)
        Me.btnAllItems.Size = New System.Drawing.Size(120, 26)
        Me.btnAllItems.Name = "btnAllItems"
        Me.btnAllItems.Text = "All Items"
        Me.btnAllItems.UseVisualStyleBackColor = True
        '
        'dgvInvoiceItems
        '
        Me.dgvInvoiceItems.Location = New System.Drawing.Point(6, 38)
        Me.dgvInvoiceItems.Size = New System.Drawing.Size(910, 430)
        Me.dgvInvoiceItems.Name = "dgvInvoiceItems"
        Me.dgvInvoiceItems.AllowUserToAddRows = False
        Me.dgvInvoiceItems.AllowUserToDeleteRows = False
        Me.dgvInvoiceItems.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvInvoiceItems.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colCheck, Me.colID, Me.colType, Me.colNo, Me.colMJC, Me.colOrderNo, Me.colPartNo, Me.colPartName, Me.colBatchNo, Me.colQTY, Me.colUnits, Me.colPrice, Me.colPricePer, Me.colMinCharge, Me.colFinish, Me.colFinishDesc, Me.colSpecification, Me.colItemTotal, Me.colDispatch, Me.colDept, Me.colOriginalPrice, Me.colOriginalQty, Me.colJID, Me.colInvQty, Me.colOrderValue, Me.colFOC, Me.JID, Me.ORECID, Me.colIss, Me.TL1, Me.TL2, Me.TL3, Me.TL4, Me.TL5, Me.TL6, Me.colDNotes, Me.colPT, Me.colStatus})
        Me.dgvInvoiceItems.RowHeadersWidth = 20
        '
        'txtMinOrderValue
        '
        Me.txtMinOrderValue.Location = New System.Drawing.Point(550, 410)
        Me.txtMinOrderValue.Size = New System.Drawing.Size(130, 20)
        Me.txtMinOrderValue.Name = "txtMinOrderValue"
        '
        'lblMinOrderValue
        '
        Me.lblMinOrderValue.Location = New System.Drawing.Point(414, 410)
        Me.lblMinOrderValue.Size = New System.Drawing.Size(130, 20)
        Me.lblMinOrderValue.Name = "lblMinOrderValue"
        Me.lblMinOrderValue.Text = "Min Order Value"
        '
        'tabCSVTransfer
        '
        Me.tabCSVTransfer.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblAccsPackage, Me.txtCSVFormat, Me.txtCSVPath, Me.btnCSVTransfer, Me.btnDeleteCSVFile, Me.chkSelectAll, Me.lblImportant, Me.lblInvoicesListed, Me.pbrCSVTransfer, Me.lblRedoCSV, Me.dtpRedoCSV, Me.btnReCSV, Me.btnRefreshCSV, Me.dgvCSVTransfer})
        Me.tabCSVTransfer.Name = "tabCSVTransfer"
        Me.tabCSVTransfer.Text = "CSVTransfer"
        Me.tabCSVTransfer.Padding = New System.Windows.Forms.Padding(3)
        '
        'tabUnpriced
        '
        Me.tabUnpriced.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblDBTitle, Me.chkCompleteJobs, Me.btnSavePrices, Me.btnShowUnpriced, Me.chkSelectEvery, Me.lblSelQty, Me.panDayBook, Me.dgvUnpricedJobs})
        Me.tabUnpriced.Name = "tabUnpriced"
        Me.tabUnpriced.Text = "Unpriced"
        Me.tabUnpriced.Padding = New System.Windows.Forms.Padding(3)
        '
        'tabPricing
        '
        Me.tabPricing.Controls.AddRange(New System.Windows.Forms.Control() {Me.pnlCustomer, Me.pnlFinishes, Me.pnlPricing, Me.lblUseLastPrice, Me.chkAllParts, Me.dgvParts})
        Me.tabPricing.Name = "tabPricing"
        Me.tabPricing.Text = "Pricing"
        Me.tabPricing.Padding = New System.Windows.Forms.Padding(3)
        '
        'tabSalesAnalysis
        '
        Me.tabSalesAnalysis.Controls.AddRange(New System.Windows.Forms.Control() {Me.dtpFrom, Me.dtpTo, Me.btnAnalyse, Me.btnSales, Me.lblTotalInvoicedSales, Me.txtTotalInvoicedSales, Me.pnlAnalysisProgess, Me.dgvAnalysisCustomer})
        Me.tabSalesAnalysis.Name = "tabSalesAnalysis"
        Me.tabSalesAnalysis.Text = "Sales Analysis"
        Me.tabSalesAnalysis.Padding = New System.Windows.Forms.Padding(3)
        '
        'dgvCSVTransfer
        '
        Me.dgvCSVTransfer.Location = New System.Drawing.Point(6, 70)
        Me.dgvCSVTransfer.Size = New System.Drawing.Size(1320, 470)
        Me.dgvCSVTransfer.Name = "dgvCSVTransfer"
        Me.dgvCSVTransfer.AllowUserToAddRows = False
        Me.dgvCSVTransfer.AllowUserToDeleteRows = False
        Me.dgvCSVTransfer.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvCSVTransfer.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colCSVInvRecID, Me.colSel, Me.colINVNo, Me.colCSVInDate, Me.colCSVRef, Me.colCSVCustomer, Me.colNomRef, Me.colTrans, Me.colTaxCode, Me.colCSVDept, Me.colCSVInvVal, Me.colCSVVat, Me.colCSVTotal, Me.colCSVNotes, Me.colEmail, Me.colAdd1, Me.colAdd2, Me.colAdd3, Me.colTown, Me.colCounty, Me.colCode, Me.colCountry, Me.colDue, Me.colIType, Me.colCurr, Me.colAccType})
        Me.dgvCSVTransfer.RowHeadersWidth = 20
        '
        'btnCSVTransfer
        '
        Me.btnCSVTransfer.Location = New System.Drawing.Point(874, 6)
        Me.btnCSVTransfer.Size = New System.Drawing.Size(120, 26)
        Me.btnCSVTransfer.Name = "btnCSVTransfer"
        Me.btnCSVTransfer.Text = "CSVTransfer"
        Me.btnCSVTransfer.UseVisualStyleBackColor = True
        '
        'lblInvoicesListed
        '
        Me.lblInvoicesListed.Location = New System.Drawing.Point(142, 38)
        Me.lblInvoicesListed.Size = New System.Drawing.Size(130, 20)
        Me.lblInvoicesListed.Name = "lblInvoicesListed"
        Me.lblInvoicesListed.Text = "Invoices Listed"
        '
        'txtCSVFormat
        '
        Me.txtCSVFormat.Location = New System.Drawing.Point(312, 6)
        Me.txtCSVFormat.Size = New System.Drawing.Size(130, 20)
        Me.txtCSVFormat.Name = "txtCSVFormat"
        '
        'txtCSVPath
        '
        Me.txtCSVPath.Location = New System.Drawing.Point(448, 6)
        Me.txtCSVPath.Size = New System.Drawing.Size(420, 20)
        Me.txtCSVPath.Name = "txtCSVPath"
        '
        'colIID
        '
        Me.colIID.HeaderText = "IID"
        Me.colIID.Name = "colIID"
        Me.colIID.Width = 60
        '
        'colItem
        '
        Me.colItem.HeaderText = "ITEM"
        Me.colItem.Name = "colItem"
        Me.colItem.Width = 60
        '
        'colItemQty
        '
        Me.colItemQty.HeaderText = "ITEM QTY"
        Me.colItemQty.Name = "colItemQty"
        Me.colItemQty.Width = 60
        '
        'colItemPrice
        '
        Me.colItemPrice.HeaderText = "ITEM PRICE"
        Me.colItemPrice.Name = "colItemPrice"
        Me.colItemPrice.Width = 60
        '
        'colMin
        '
        Me.colMin.HeaderText = "MIN"
        Me.colMin.Name = "colMin"
        Me.colMin.Width = 60
        Me.colMin.FalseValue = "0"
        Me.colMin.TrueValue = "1"
        '
        'colItTotal
        '
        Me.colItTotal.HeaderText = "IT TOTAL"
        Me.colItTotal.Name = "colItTotal"
        Me.colItTotal.Width = 60
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = ""
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.Width = 60
        '
        'DataGridViewCheckBoxColumn1
        '
        Me.DataGridViewCheckBoxColumn1.HeaderText = ""
        Me.DataGridViewCheckBoxColumn1.Name = "DataGridViewCheckBoxColumn1"
        Me.DataGridViewCheckBoxColumn1.Width = 60
        Me.DataGridViewCheckBoxColumn1.FalseValue = "0"
        Me.DataGridViewCheckBoxColumn1.TrueValue = "1"
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = ""
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.Width = 60
        '
        'colCoyID
        '
        Me.colCoyID.HeaderText = "COY ID"
        Me.colCoyID.Name = "colCoyID"
        Me.colCoyID.Width = 60
        '
        'colTickCoy
        '
        Me.colTickCoy.HeaderText = "TICK COY"
        Me.colTickCoy.Name = "colTickCoy"
        Me.colTickCoy.Width = 60
        Me.colTickCoy.FalseValue = "0"
        Me.colTickCoy.TrueValue = "1"
        '
        'colPCust
        '
        Me.colPCust.HeaderText = "PCUST"
        Me.colPCust.Name = "colPCust"
        Me.colPCust.Width = 60
        '
        'colUJID
        '
        Me.colUJID.HeaderText = "UJID"
        Me.colUJID.Name = "colUJID"
        Me.colUJID.Width = 60
        '
        'colSelect
        '
        Me.colSelect.HeaderText = "SELECT"
        Me.colSelect.Name = "colSelect"
        Me.colSelect.Width = 60
        Me.colSelect.FalseValue = "0"
        Me.colSelect.TrueValue = "1"
        '
        'colUJNo
        '
        Me.colUJNo.HeaderText = "UJNO"
        Me.colUJNo.Name = "colUJNo"
        Me.colUJNo.Width = 60
        '
        'colUMJC
        '
        Me.colUMJC.HeaderText = "UMJC"
        Me.colUMJC.Name = "colUMJC"
        Me.colUMJC.Width = 60
        '
        'colUCustomer
        '
        Me.colUCustomer.HeaderText = "UCUSTOMER"
        Me.colUCustomer.Name = "colUCustomer"
        Me.colUCustomer.Width = 60
        '
        'colUONo
        '
        Me.colUONo.HeaderText = "UONO"
        Me.colUONo.Name = "colUONo"
        Me.colUONo.Width = 60
        '
        'colODate
        '
        Me.colODate.HeaderText = "ODATE"
        Me.colODate.Name = "colODate"
        Me.colODate.Width = 60
        '
        'colUPart
        '
        Me.colUPart.HeaderText = "UPART"
        Me.colUPart.Name = "colUPart"
        Me.colUPart.Width = 60
        '
        'colUName
        '
        Me.colUName.HeaderText = "UNAME"
        Me.colUName.Name = "colUName"
        Me.colUName.Width = 60
        '
        'colUQty
        '
        Me.colUQty.HeaderText = "UQTY"
        Me.colUQty.Name = "colUQty"
        Me.colUQty.Width = 60
        '
        'colUUnits
        '
        Me.colUUnits.HeaderText = "UUNITS"
        Me.colUUnits.Name = "colUUnits"
        Me.colUUnits.Width = 60
        '
        'colUFinish
        '
        Me.colUFinish.HeaderText = "UFINISH"
        Me.colUFinish.Name = "colUFinish"
        Me.colUFinish.Width = 60
        '
        'colUMin
        '
        Me.colUMin.HeaderText = "UMIN"
        Me.colUMin.Name = "colUMin"
        Me.colUMin.Width = 60
        Me.colUMin.FalseValue = "0"
        Me.colUMin.TrueValue = "1"
        '
        'colUPrice
        '
        Me.colUPrice.HeaderText = "UPRICE"
        Me.colUPrice.Name = "colUPrice"
        Me.colUPrice.Width = 60
        '
        'colUDateCom
        '
        Me.colUDateCom.HeaderText = "UDATE COM"
        Me.colUDateCom.Name = "colUDateCom"
        Me.colUDateCom.Width = 60
        '
        'colOID
        '
        Me.colOID.HeaderText = "OID"
        Me.colOID.Name = "colOID"
        Me.colOID.Width = 60
        '
        'colCSVInvRecID
        '
        Me.colCSVInvRecID.HeaderText = "CSVINV REC ID"
        Me.colCSVInvRecID.Name = "colCSVInvRecID"
        Me.colCSVInvRecID.Width = 60
        '
        'colSel
        '
        Me.colSel.HeaderText = "SEL"
        Me.colSel.Name = "colSel"
        Me.colSel.Width = 60
        Me.colSel.FalseValue = "0"
        Me.colSel.TrueValue = "1"
        '
        'colINVNo
        '
        Me.colINVNo.HeaderText = "INVNO"
        Me.colINVNo.Name = "colINVNo"
        Me.colINVNo.Width = 60
        '
        'colCSVInDate
        '
        Me.colCSVInDate.HeaderText = "CSVIN DATE"
        Me.colCSVInDate.Name = "colCSVInDate"
        Me.colCSVInDate.Width = 60
        '
        'colCSVRef
        '
        Me.colCSVRef.HeaderText = "CSVREF"
        Me.colCSVRef.Name = "colCSVRef"
        Me.colCSVRef.Width = 60
        '
        'colCSVCustomer
        '
        Me.colCSVCustomer.HeaderText = "CSVCUSTOMER"
        Me.colCSVCustomer.Name = "colCSVCustomer"
        Me.colCSVCustomer.Width = 60
        '
        'colNomRef
        '
        Me.colNomRef.HeaderText = "NOM REF"
        Me.colNomRef.Name = "colNomRef"
        Me.colNomRef.Width = 60
        '
        'colTrans
        '
        Me.colTrans.HeaderText = "TRANS"
        Me.colTrans.Name = "colTrans"
        Me.colTrans.Width = 60
        '
        'colTaxCode
        '
        Me.colTaxCode.HeaderText = "TAX CODE"
        Me.colTaxCode.Name = "colTaxCode"
        Me.colTaxCode.Width = 60
        '
        'colCSVDept
        '
        Me.colCSVDept.HeaderText = "CSVDEPT"
        Me.colCSVDept.Name = "colCSVDept"
        Me.colCSVDept.Width = 60
        '
        'colCSVInvVal
        '
        Me.colCSVInvVal.HeaderText = "CSVINV VAL"
        Me.colCSVInvVal.Name = "colCSVInvVal"
        Me.colCSVInvVal.Width = 60
        '
        'colCSVVat
        '
        Me.colCSVVat.HeaderText = "CSVVAT"
        Me.colCSVVat.Name = "colCSVVat"
        Me.colCSVVat.Width = 60
        '
        'colCSVTotal
        '
        Me.colCSVTotal.HeaderText = "CSVTOTAL"
        Me.colCSVTotal.Name = "colCSVTotal"
        Me.colCSVTotal.Width = 60
        '
        'colCSVNotes
        '
        Me.colCSVNotes.HeaderText = "CSVNOTES"
        Me.colCSVNotes.Name = "colCSVNotes"
        Me.colCSVNotes.Width = 60
        '
        'colEmail
        '
        Me.colEmail.HeaderText = "EMAIL"
        Me.colEmail.Name = "colEmail"
        Me.colEmail.Width = 60
        '
        'colAdd1
        '
        Me.colAdd1.HeaderText = "ADD1"
        Me.colAdd1.Name = "colAdd1"
        Me.colAdd1.Width = 60
        '
        'colAdd2
        '
        Me.colAdd2.HeaderText = "ADD2"
        Me.colAdd2.Name = "colAdd2"
        Me.colAdd2.Width = 60
        '
        'colAdd3
        '
        Me.colAdd3.HeaderText = "ADD3"
        Me.colAdd3.Name = "colAdd3"
        Me.colAdd3.Width = 60
        '
        'colTown
        '
        Me.colTown.HeaderText = "TOWN"
        Me.colTown.Name = "colTown"
        Me.colTown.Width = 60
        '
        'colCounty
        '
        Me.colCounty.HeaderText = "COUNTY"
        Me.colCounty.Name = "colCounty"
        Me.colCounty.Width = 60
        '
        'colCode
        '
        Me.colCode.HeaderText = "CODE"
        Me.colCode.Name = "colCode"
        Me.colCode.Width = 60
        '
        'colCountry
        '
        Me.colCountry.HeaderText = "COUNTRY"
        Me.colCountry.Name = "colCountry"
        Me.colCountry.Width = 60
        '
        'colDue
        '
        Me.colDue.HeaderText = "DUE"
        Me.colDue.Name = "colDue"
        Me.colDue.Width = 60
        '
        'colIType
        '
        Me.colIType.HeaderText = "ITYPE"
        Me.colIType.Name = "colIType"
        Me.colIType.Width = 60
        '
        'colCurr
        '
        Me.colCurr.HeaderText = "CURR"
        Me.colCurr.Name = "colCurr"
        Me.colCurr.Width = 60
        '
        'colAccType
        '
        Me.colAccType.HeaderText = "ACC TYPE"
        Me.colAccType.Name = "colAccType"
        Me.colAccType.Width = 60
        '
        'colCheck
        '
        Me.colCheck.HeaderText = "CHECK"
        Me.colCheck.Name = "colCheck"
        Me.colCheck.Width = 60
        Me.colCheck.FalseValue = "0"
        Me.colCheck.TrueValue = "1"
        '
        'colID
        '
        Me.colID.HeaderText = "ID"
        Me.colID.Name = "colID"
        Me.colID.Width = 60
        '
        'colType
        '
        Me.colType.HeaderText = "TYPE"
        Me.colType.Name = "colType"
        Me.colType.Width = 60
        '
        'colNo
        '
        Me.colNo.HeaderText = "NO"
        Me.colNo.Name = "colNo"
        Me.colNo.Width = 60
        '
        'colMJC
        '
        Me.colMJC.HeaderText = "MJC"
        Me.colMJC.Name = "colMJC"
        Me.colMJC.Width = 60
        '
        'colOrderNo
        '
        Me.colOrderNo.HeaderText = "ORDER NO"
        Me.colOrderNo.Name = "colOrderNo"
        Me.colOrderNo.Width = 60
        '
        'colPartNo
        '
        Me.colPartNo.HeaderText = "PART NO"
        Me.colPartNo.Name = "colPartNo"
        Me.colPartNo.Width = 60
        '
        'colPartName
        '
        Me.colPartName.HeaderText = "PART NAME"
        Me.colPartName.Name = "colPartName"
        Me.colPartName.Width = 60
        '
        'colBatchNo
        '
        Me.colBatchNo.HeaderText = "BATCH NO"
        Me.colBatchNo.Name = "colBatchNo"
        Me.colBatchNo.Width = 60
        '
        'colQTY
        '
        Me.colQTY.HeaderText = "QTY"
        Me.colQTY.Name = "colQTY"
        Me.colQTY.Width = 60
        '
        'colUnits
        '
        Me.colUnits.HeaderText = "UNITS"
        Me.colUnits.Name = "colUnits"
        Me.colUnits.Width = 60
        '
        'colPrice
        '
        Me.colPrice.HeaderText = "PRICE"
        Me.colPrice.Name = "colPrice"
        Me.colPrice.Width = 60
        '
        'colPricePer
        '
        Me.colPricePer.HeaderText = "PRICE PER"
        Me.colPricePer.Name = "colPricePer"
        Me.colPricePer.Width = 60
        '
        'colMinCharge
        '
        Me.colMinCharge.HeaderText = "MIN CHARGE"
        Me.colMinCharge.Name = "colMinCharge"
        Me.colMinCharge.Width = 60
        Me.colMinCharge.FalseValue = "0"
        Me.colMinCharge.TrueValue = "1"
        Me.colMinCharge.IndeterminateValue = "2"
        Me.colMinCharge.ThreeState = True
        '
        'colFinish
        '
        Me.colFinish.HeaderText = "FINISH"
        Me.colFinish.Name = "colFinish"
        Me.colFinish.Width = 60
        '
        'colFinishDesc
        '
        Me.colFinishDesc.HeaderText = "FINISH DESC"
        Me.colFinishDesc.Name = "colFinishDesc"
        Me.colFinishDesc.Width = 60
        '
        'colSpecification
        '
        Me.colSpecification.HeaderText = "SPECIFICATION"
        Me.colSpecification.Name = "colSpecification"
        Me.colSpecification.Width = 60
        '
        'colItemTotal
        '
        Me.colItemTotal.HeaderText = "ITEM TOTAL"
        Me.colItemTotal.Name = "colItemTotal"
        Me.colItemTotal.Width = 60
        '
        'colDispatch
        '
        Me.colDispatch.HeaderText = "DISPATCH"
        Me.colDispatch.Name = "colDispatch"
        Me.colDispatch.Width = 60
        '
        'colDept
        '
        Me.colDept.HeaderText = "DEPT"
        Me.colDept.Name = "colDept"
        Me.colDept.Width = 60
        '
        'colOriginalPrice
        '
        Me.colOriginalPrice.HeaderText = "ORIGINAL PRICE"
        Me.colOriginalPrice.Name = "colOriginalPrice"
        Me.colOriginalPrice.Width = 60
        '
        'colOriginalQty
        '
        Me.colOriginalQty.HeaderText = "ORIGINAL QTY"
        Me.colOriginalQty.Name = "colOriginalQty"
        Me.colOriginalQty.Width = 60
        '
        'colJID
        '
        Me.colJID.HeaderText = "JID"
        Me.colJID.Name = "colJID"
        Me.colJID.Width = 60
        '
        'colInvQty
        '
        Me.colInvQty.HeaderText = "INV QTY"
        Me.colInvQty.Name = "colInvQty"
        Me.colInvQty.Width = 60
        '
        'colOrderValue
        '
        Me.colOrderValue.HeaderText = "ORDER VALUE"
        Me.colOrderValue.Name = "colOrderValue"
        Me.colOrderValue.Width = 60
        '
        'colFOC
        '
        Me.colFOC.HeaderText = "FOC"
        Me.colFOC.Name = "colFOC"
        Me.colFOC.Width = 60
        '
        'JID
        '
        Me.JID.HeaderText = "JID"
        Me.JID.Name = "JID"
        Me.JID.Width = 60
        '
        'ORECID
        '
        Me.ORECID.HeaderText = "ORECID"
        Me.ORECID.Name = "ORECID"
        Me.ORECID.Width = 60
        '
        'colIss
        '
        Me.colIss.HeaderText = "ISS"
        Me.colIss.Name = "colIss"
        Me.colIss.Width = 60
        '
        'TL1
        '
        Me.TL1.HeaderText = "TL1"
        Me.TL1.Name = "TL1"
        Me.TL1.Width = 60
        '
        'TL2
        '
        Me.TL2.HeaderText = "TL2"
        Me.TL2.Name = "TL2"
        Me.TL2.Width = 60
        '
        'TL3
        '
        Me.TL3.HeaderText = "TL3"
        Me.TL3.Name = "TL3"
        Me.TL3.Width = 60
        '
        'TL4
        '
        Me.TL4.HeaderText = "TL4"
        Me.TL4.Name = "TL4"
        Me.TL4.Width = 60
        '
        'TL5
        '
        Me.TL5.HeaderText = "TL5"
        Me.TL5.Name = "TL5"
        Me.TL5.Width = 60
        '
        'TL6
        '
        Me.TL6.HeaderText = "TL6"
        Me.TL6.Name = "TL6"
        Me.TL6.Width = 60
        '
        'colDNotes
        '
        Me.colDNotes.HeaderText = "DNOTES"
        Me.colDNotes.Name = "colDNotes"
        Me.colDNotes.Width = 60
        '
        'colPT
        '
        Me.colPT.HeaderText = "PT"
        Me.colPT.Name = "colPT"
        Me.colPT.Width = 60
        '
        'colStatus
        '
        Me.colStatus.HeaderText = "STATUS"
        Me.colStatus.Name = "colStatus"
        Me.colStatus.Width = 60
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.HeaderText = ""
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.Width = 60
        '
        'DataGridViewCheckBoxColumn2
        '
        Me.DataGridViewCheckBoxColumn2.HeaderText = ""
        Me.DataGridViewCheckBoxColumn2.Name = "DataGridViewCheckBoxColumn2"
        Me.DataGridViewCheckBoxColumn2.Width = 60
        Me.DataGridViewCheckBoxColumn2.FalseValue = "0"
        Me.DataGridViewCheckBoxColumn2.TrueValue = "1"
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.HeaderText = ""
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.Width = 60
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.HeaderText = ""
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.Width = 60
        '
        'colItems
        '
        Me.colItems.HeaderText = "ITEMS"
        Me.colItems.Name = "colItems"
        Me.colItems.Width = 60
        '
        'DataGridViewTextBoxColumn13
        '
        Me.DataGridViewTextBoxColumn13.HeaderText = ""
        Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        Me.DataGridViewTextBoxColumn13.Width = 60
        '
        'colSet
        '
        Me.colSet.HeaderText = "SET"
        Me.colSet.Name = "colSet"
        Me.colSet.Width = 60
        '
        'colTerms
        '
        Me.colTerms.HeaderText = "TERMS"
        Me.colTerms.Name = "colTerms"
        Me.colTerms.Width = 60
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = ""
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.Width = 60
        '
        'colAccNo
        '
        Me.colAccNo.HeaderText = "ACC NO"
        Me.colAccNo.Name = "colAccNo"
        Me.colAccNo.Width = 60
        '
        'colCustomer
        '
        Me.colCustomer.HeaderText = "CUSTOMER"
        Me.colCustomer.Name = "colCustomer"
        Me.colCustomer.Width = 60
        '
        'colLastOrder
        '
        Me.colLastOrder.HeaderText = "LAST ORDER"
        Me.colLastOrder.Name = "colLastOrder"
        Me.colLastOrder.Width = 60
        '
        'colSales
        '
        Me.colSales.HeaderText = "SALES"
        Me.colSales.Name = "colSales"
        Me.colSales.Width = 60
        '
        'tmrPnlRecListInvisible
        '
        Me.tmrPnlRecListInvisible.Interval = 300
        '
        'ppdPrintPreview
        '
        Me.ppdPrintPreview.ClientSize = New System.Drawing.Size(800, 600)
        Me.ppdPrintPreview.Enabled = True
        Me.ppdPrintPreview.Icon = CType(resources.GetObject("ppdPrintPreview.Icon"), System.Drawing.Icon)
        Me.ppdPrintPreview.Name = "ppdPrintPreview"
        Me.ppdPrintPreview.Visible = False
        '
        'tmrPanelMove
        '
        Me.tmrPanelMove.Interval = 10
        '
        'tmrAttachPDFtoEmail
        '
        Me.tmrAttachPDFtoEmail.Interval = 3500
        '
        'pdgPrint
        '
        Me.pdgPrint.UseEXDialog = True
        '
        'tmrLoad
        '
        Me.tmrLoad.Interval = 100
        '
        'tmrDayBook
        '
        Me.tmrDayBook.Interval = 100
        '
        'frmInvoice
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1352, 862)
        Me.Controls.Add(Me.tabInvoicing)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmInvoice"
        Me.Text = "Invoicing"
        CType(Me.dgvInvoices, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvUnpricedJobs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvCustomer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvFinish, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvAnalysisCustomer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvMJ, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvSage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvBalTrans, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvMultiInvoiceCustomers, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvMIJobs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvParts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvMiscCredit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvCustomers, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvInvoiceItems, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvCSVTransfer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picArrow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSend1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabSage.ResumeLayout(False)
        Me.tabSage.PerformLayout()
        Me.pnlAnalysisProgess.ResumeLayout(False)
        Me.pnlAnalysisProgess.PerformLayout()
        Me.tabSalesAnalysis.ResumeLayout(False)
        Me.tabSalesAnalysis.PerformLayout()
        Me.panRound.ResumeLayout(False)
        Me.panRound.PerformLayout()
        Me.pnlPricing.ResumeLayout(False)
        Me.pnlPricing.PerformLayout()
        Me.pnlFinishes.ResumeLayout(False)
        Me.pnlFinishes.PerformLayout()
        Me.pnlCustomer.ResumeLayout(False)
        Me.pnlCustomer.PerformLayout()
        Me.tabPricing.ResumeLayout(False)
        Me.tabPricing.PerformLayout()
        Me.panDayBook.ResumeLayout(False)
        Me.panDayBook.PerformLayout()
        Me.tabUnpriced.ResumeLayout(False)
        Me.tabUnpriced.PerformLayout()
        Me.tabCSVTransfer.ResumeLayout(False)
        Me.tabCSVTransfer.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.tabMultiInvoice.ResumeLayout(False)
        Me.tabMultiInvoice.PerformLayout()
        Me.tabInvoiceList.ResumeLayout(False)
        Me.tabInvoiceList.PerformLayout()
        Me.tabInvoiceItems.ResumeLayout(False)
        Me.tabInvoiceItems.PerformLayout()
        Me.pnlValues.ResumeLayout(False)
        Me.pnlValues.PerformLayout()
        Me.pnlAttachPDF.ResumeLayout(False)
        Me.pnlAttachPDF.PerformLayout()
        Me.pnlCustomerNotes.ResumeLayout(False)
        Me.pnlCustomerNotes.PerformLayout()
        Me.pnlMiscCredit.ResumeLayout(False)
        Me.pnlMiscCredit.PerformLayout()
        Me.pnlInvoiceOutput.ResumeLayout(False)
        Me.pnlInvoiceOutput.PerformLayout()
        Me.pnlCodes.ResumeLayout(False)
        Me.pnlCodes.PerformLayout()
        Me.tabDeliveryAddress.ResumeLayout(False)
        Me.tabDeliveryAddress.PerformLayout()
        Me.tabCustomerAccAddress.ResumeLayout(False)
        Me.tabCustomerAccAddress.PerformLayout()
        Me.tabCustomerDetails.ResumeLayout(False)
        Me.pnlRecList.ResumeLayout(False)
        Me.pnlRecList.PerformLayout()
        Me.tabAddUpdateInvoice.ResumeLayout(False)
        Me.tabAddUpdateInvoice.PerformLayout()
        Me.tabInvoices.ResumeLayout(False)
        Me.tabInvoice.ResumeLayout(False)
        Me.tabInvoice.PerformLayout()
        Me.tabInvoicing.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
