Partial Class frmOrderProcessing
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOrderProcessing))
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.tabBookInOut = New System.Windows.Forms.TabControl
        Me.tabBookIn = New System.Windows.Forms.TabPage
        Me.pnlRecList = New System.Windows.Forms.Panel
        Me.lstRecList = New System.Windows.Forms.ListBox
        Me.pnlCustomerNotes = New System.Windows.Forms.Panel
        Me.txtCustomerNotes = New System.Windows.Forms.TextBox
        Me.lblMove = New System.Windows.Forms.Label
        Me.lblCustomerNotesLabel = New System.Windows.Forms.Label
        Me.lblClose = New System.Windows.Forms.Label
        Me.btnAIFinish = New System.Windows.Forms.Button
        Me.lblCR = New System.Windows.Forms.Label
        Me.chkAD = New System.Windows.Forms.CheckBox
        Me.pnlBookOut = New System.Windows.Forms.Panel
        Me.lblProcessQty = New System.Windows.Forms.Label
        Me.txtProcessQty = New System.Windows.Forms.TextBox
        Me.btnUpdateBatch = New System.Windows.Forms.Button
        Me.lblBatchNotes = New System.Windows.Forms.Label
        Me.btnCreateBatch = New System.Windows.Forms.Button
        Me.txtBatchDate = New System.Windows.Forms.TextBox
        Me.txtBatchIDNo = New System.Windows.Forms.TextBox
        Me.lblPacked = New System.Windows.Forms.Label
        Me.cboPacked = New System.Windows.Forms.ComboBox
        Me.txtBatchText2 = New System.Windows.Forms.TextBox
        Me.txtBatchText1 = New System.Windows.Forms.TextBox
        Me.btnBookOut = New System.Windows.Forms.Button
        Me.lblOrderedQty = New System.Windows.Forms.Label
        Me.txtOrderedQty = New System.Windows.Forms.TextBox
        Me.chkJobComplete = New System.Windows.Forms.CheckBox
        Me.lblBookOutQty = New System.Windows.Forms.Label
        Me.lblRemainingQty = New System.Windows.Forms.Label
        Me.txtRemainingQty = New System.Windows.Forms.TextBox
        Me.txtBookOutQty = New System.Windows.Forms.TextBox
        Me.chkOnHold = New System.Windows.Forms.CheckBox
        Me.lblORD2OD = New System.Windows.Forms.Label
        Me.dgvConfOrd = New System.Windows.Forms.DataGridView
        Me.lblOR = New System.Windows.Forms.Label
        Me.dtpOR = New System.Windows.Forms.DateTimePicker
        Me.lblM = New System.Windows.Forms.Label
        Me.txtPartIss = New System.Windows.Forms.TextBox
        Me.chkKeepCoy = New System.Windows.Forms.CheckBox
        Me.btnSplitOrder = New System.Windows.Forms.Button
        Me.btnNext = New System.Windows.Forms.Button
        Me.btnPrevious = New System.Windows.Forms.Button
        Me.txtSpecNotes = New System.Windows.Forms.TextBox
        Me.lblDateFormat = New System.Windows.Forms.Label
        Me.lblIss = New System.Windows.Forms.Label
        Me.txtIss = New System.Windows.Forms.TextBox
        Me.btnPrintJobSheet = New System.Windows.Forms.Button
        Me.pnlOpenJob = New System.Windows.Forms.Panel
        Me.lblTypeJobNo = New System.Windows.Forms.Label
        Me.txtGetJob = New System.Windows.Forms.TextBox
        Me.btnBookOutMode = New System.Windows.Forms.Button
        Me.btnGetJobNo = New System.Windows.Forms.Button
        Me.lblOrderRef = New System.Windows.Forms.Label
        Me.txtOrderRef = New System.Windows.Forms.TextBox
        Me.btnPrintBatchCard = New System.Windows.Forms.Button
        Me.lblPages = New System.Windows.Forms.Label
        Me.cboFormat = New System.Windows.Forms.ComboBox
        Me.chkPrintPreview = New System.Windows.Forms.CheckBox
        Me.btnPrintMJC = New System.Windows.Forms.Button
        Me.tabQtys = New System.Windows.Forms.TabControl
        Me.tabQtyPrice = New System.Windows.Forms.TabPage
        Me.pnlQtyPrice = New System.Windows.Forms.Panel
        Me.pnlAccountsPassword = New System.Windows.Forms.Panel
        Me.btnCancelAPW = New System.Windows.Forms.Button
        Me.btnAccPWOK = New System.Windows.Forms.Button
        Me.txtAccountsPassword = New System.Windows.Forms.TextBox
        Me.lblAccountsPassword = New System.Windows.Forms.Label
        Me.txtAccType = New System.Windows.Forms.TextBox
        Me.pnlPrice = New System.Windows.Forms.Panel
        Me.lblPercent = New System.Windows.Forms.Label
        Me.lblPremium = New System.Windows.Forms.Label
        Me.lblProcessedVal = New System.Windows.Forms.Label
        Me.txtProcessedVal = New System.Windows.Forms.TextBox
        Me.lblReviewPrice = New System.Windows.Forms.Label
        Me.txtAOGPrice = New System.Windows.Forms.TextBox
        Me.lblFOC = New System.Windows.Forms.Label
        Me.lblQuotation = New System.Windows.Forms.Label
        Me.lblOPP = New System.Windows.Forms.Label
        Me.txtOriginalPrice = New System.Windows.Forms.TextBox
        Me.lblAvailable = New System.Windows.Forms.Label
        Me.txtAvailable = New System.Windows.Forms.TextBox
        Me.lblBalance = New System.Windows.Forms.Label
        Me.txtBalance = New System.Windows.Forms.TextBox
        Me.lblCreditLimit = New System.Windows.Forms.Label
        Me.txtCreditLimit = New System.Windows.Forms.TextBox
        Me.lblOrderValue = New System.Windows.Forms.Label
        Me.lblJobValue = New System.Windows.Forms.Label
        Me.txtMinCharge = New System.Windows.Forms.TextBox
        Me.lblPrice = New System.Windows.Forms.Label
        Me.txtPrice = New System.Windows.Forms.TextBox
        Me.txtPricePer = New System.Windows.Forms.TextBox
        Me.lblPricePer = New System.Windows.Forms.Label
        Me.txtOrderValue = New System.Windows.Forms.TextBox
        Me.txtJobValue = New System.Windows.Forms.TextBox
        Me.chkMinJobCharge = New System.Windows.Forms.CheckBox
        Me.chkCallOff = New System.Windows.Forms.CheckBox
        Me.chkFOC = New System.Windows.Forms.CheckBox
        Me.txtProcessedQty = New System.Windows.Forms.TextBox
        Me.lblOnStop = New System.Windows.Forms.Label
        Me.lblProcessedQty = New System.Windows.Forms.Label
        Me.chkMinOrderCharge = New System.Windows.Forms.CheckBox
        Me.chkInvoiceFOC = New System.Windows.Forms.CheckBox
        Me.cboUnits = New System.Windows.Forms.ComboBox
        Me.lblOrderQty = New System.Windows.Forms.Label
        Me.txtOrderQty = New System.Windows.Forms.TextBox
        Me.lblUnits = New System.Windows.Forms.Label
        Me.txtTextQty = New System.Windows.Forms.TextBox
        Me.lblTextQty = New System.Windows.Forms.Label
        Me.tabBatches = New System.Windows.Forms.TabPage
        Me.pnlBookedOutInfo = New System.Windows.Forms.Panel
        Me.btnAttachments = New System.Windows.Forms.Button
        Me.btnUnbookOut = New System.Windows.Forms.Button
        Me.btnEditBatch = New System.Windows.Forms.Button
        Me.btnOpenJob = New System.Windows.Forms.Button
        Me.lblDateComplete = New System.Windows.Forms.Label
        Me.txtDateComplete = New System.Windows.Forms.TextBox
        Me.btnJobBatch = New System.Windows.Forms.Button
        Me.dgvBatches = New System.Windows.Forms.DataGridView
        Me.btnConsiderComplete = New System.Windows.Forms.Button
        Me.tabSubCon = New System.Windows.Forms.TabPage
        Me.dtpSent = New System.Windows.Forms.DateTimePicker
        Me.chkSCRtn = New System.Windows.Forms.CheckBox
        Me.lblSent = New System.Windows.Forms.Label
        Me.btnDeleteSC = New System.Windows.Forms.Button
        Me.lblExpDate = New System.Windows.Forms.Label
        Me.dtpReturn = New System.Windows.Forms.DateTimePicker
        Me.dtpExpDate = New System.Windows.Forms.DateTimePicker
        Me.dgvSubCon = New System.Windows.Forms.DataGridView
        Me.btnClearSC = New System.Windows.Forms.Button
        Me.lblSCQty = New System.Windows.Forms.Label
        Me.btnSCSave = New System.Windows.Forms.Button
        Me.txtSCQty = New System.Windows.Forms.TextBox
        Me.txtSCText2 = New System.Windows.Forms.TextBox
        Me.lblSunContractor = New System.Windows.Forms.Label
        Me.txtSCText1 = New System.Windows.Forms.TextBox
        Me.cboSubCon = New System.Windows.Forms.ComboBox
        Me.tabProcessDetails = New System.Windows.Forms.TabControl
        Me.tabTreatments = New System.Windows.Forms.TabPage
        Me.lblPRG = New System.Windows.Forms.Label
        Me.prbPRG = New System.Windows.Forms.ProgressBar
        Me.lblSubCon = New System.Windows.Forms.Label
        Me.pnlHighLight = New System.Windows.Forms.Panel
        Me.lblPKey = New System.Windows.Forms.Label
        Me.lblPSpec = New System.Windows.Forms.Label
        Me.lblPFin = New System.Windows.Forms.Label
        Me.lblPJob = New System.Windows.Forms.Label
        Me.txtFF = New System.Windows.Forms.TextBox
        Me.txtPos = New System.Windows.Forms.TextBox
        Me.lblFrozenProcess = New System.Windows.Forms.Label
        Me.cboTreatmentProcess = New System.Windows.Forms.ComboBox
        Me.btnAddUpdateTreatment = New System.Windows.Forms.Button
        Me.dgvTreatments = New System.Windows.Forms.DataGridView
        Me.chkInclude = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.colPos = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colProcessName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colProcessNotes = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colNotes = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colProcessType = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colRec1ID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colRec2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colLinkType = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colRecID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colFreeform = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colSubCon = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colSCID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colBook = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.colPmin = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colPer = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.btnAddTreatmentProcess = New System.Windows.Forms.Button
        Me.tabFreeForm = New System.Windows.Forms.TabPage
        Me.txtNadcapFreeForm = New System.Windows.Forms.TextBox
        Me.txtDC = New System.Windows.Forms.TextBox
        Me.chkMJCMode = New System.Windows.Forms.CheckBox
        Me.btnReset = New System.Windows.Forms.Button
        Me.btnDeleteJob = New System.Windows.Forms.Button
        Me.lblUserName = New System.Windows.Forms.Label
        Me.txtUserName = New System.Windows.Forms.TextBox
        Me.btnNewOrder = New System.Windows.Forms.Button
        Me.btnCloseMJC = New System.Windows.Forms.Button
        Me.btnExit = New System.Windows.Forms.Button
        Me.btnNextJob = New System.Windows.Forms.Button
        Me.tabJobDetails = New System.Windows.Forms.TabControl
        Me.tabDetails = New System.Windows.Forms.TabPage
        Me.txtPlan = New System.Windows.Forms.TextBox
        Me.lblStartDate = New System.Windows.Forms.Label
        Me.pnlWF = New System.Windows.Forms.Panel
        Me.lblWFJ = New System.Windows.Forms.Label
        Me.txtWFMsg = New System.Windows.Forms.TextBox
        Me.lblWFP = New System.Windows.Forms.Label
        Me.lblWFX = New System.Windows.Forms.Label
        Me.lblWorkFlow = New System.Windows.Forms.Label
        Me.pnlMemo = New System.Windows.Forms.Panel
        Me.txtMemo = New System.Windows.Forms.TextBox
        Me.lblMemo = New System.Windows.Forms.Label
        Me.lblMemoX = New System.Windows.Forms.Label
        Me.dtpStartDate = New System.Windows.Forms.DateTimePicker
        Me.lblDelayed = New System.Windows.Forms.Label
        Me.dtpDateScheduled = New System.Windows.Forms.DateTimePicker
        Me.lblUrgency = New System.Windows.Forms.Label
        Me.cboUrgency = New System.Windows.Forms.ComboBox
        Me.cboDelayed = New System.Windows.Forms.ComboBox
        Me.chkRoHS = New System.Windows.Forms.CheckBox
        Me.dtpDateReq = New System.Windows.Forms.DateTimePicker
        Me.chkJCI = New System.Windows.Forms.CheckBox
        Me.chkPrioritise = New System.Windows.Forms.CheckBox
        Me.txtPriority = New System.Windows.Forms.TextBox
        Me.lblNadcap = New System.Windows.Forms.Label
        Me.lblPartSpecific = New System.Windows.Forms.Label
        Me.lblProcessSpecific = New System.Windows.Forms.Label
        Me.lblITAR = New System.Windows.Forms.Label
        Me.chkFAI = New System.Windows.Forms.CheckBox
        Me.chkKeepPartDetails = New System.Windows.Forms.CheckBox
        Me.txtText6 = New System.Windows.Forms.TextBox
        Me.txtText5 = New System.Windows.Forms.TextBox
        Me.txtText4 = New System.Windows.Forms.TextBox
        Me.txtText3 = New System.Windows.Forms.TextBox
        Me.txtText2 = New System.Windows.Forms.TextBox
        Me.lblAlert = New System.Windows.Forms.Label
        Me.txtText1 = New System.Windows.Forms.TextBox
        Me.txtReleaseNo = New System.Windows.Forms.TextBox
        Me.txtSerialNo = New System.Windows.Forms.TextBox
        Me.chkUniversalParts = New System.Windows.Forms.CheckBox
        Me.chkCertificate = New System.Windows.Forms.CheckBox
        Me.txtBatchNo = New System.Windows.Forms.TextBox
        Me.lblPartReleaseNo = New System.Windows.Forms.Label
        Me.lblPartSerialNo = New System.Windows.Forms.Label
        Me.lblPartBatchNo = New System.Windows.Forms.Label
        Me.tabHistory = New System.Windows.Forms.TabPage
        Me.btnConvertToJob = New System.Windows.Forms.Button
        Me.tabPartHistory = New System.Windows.Forms.TabControl
        Me.tabProcessing = New System.Windows.Forms.TabPage
        Me.lblPriceReviewDaysAgo = New System.Windows.Forms.Label
        Me.lblProcessedDaysAgo = New System.Windows.Forms.Label
        Me.txtLastPriceReview = New System.Windows.Forms.TextBox
        Me.lblReviewDays = New System.Windows.Forms.Label
        Me.lblLastPriced = New System.Windows.Forms.Label
        Me.dgvJobHistory = New System.Windows.Forms.DataGridView
        Me.txtLastProcessed = New System.Windows.Forms.TextBox
        Me.lblLastProcessed = New System.Windows.Forms.Label
        Me.tabPriceBook = New System.Windows.Forms.TabPage
        Me.dgvPriceBook = New System.Windows.Forms.DataGridView
        Me.btnGetHistory = New System.Windows.Forms.Button
        Me.tabPicture = New System.Windows.Forms.TabPage
        Me.txtAltPhoto = New System.Windows.Forms.TextBox
        Me.lblNoPicture = New System.Windows.Forms.Label
        Me.btnSavePhoto = New System.Windows.Forms.Button
        Me.txtPhotoFile = New System.Windows.Forms.TextBox
        Me.btnOpenPhoto = New System.Windows.Forms.Button
        Me.picPartPhoto = New System.Windows.Forms.PictureBox
        Me.tabNotes = New System.Windows.Forms.TabPage
        Me.lblNCRQuality = New System.Windows.Forms.Label
        Me.lblQA = New System.Windows.Forms.Label
        Me.txtPartQNotes = New System.Windows.Forms.TextBox
        Me.tabPartInformation = New System.Windows.Forms.TabPage
        Me.tabPartInfo = New System.Windows.Forms.TabControl
        Me.tabPartInfo1 = New System.Windows.Forms.TabPage
        Me.chkPriceReviewed = New System.Windows.Forms.CheckBox
        Me.lblRiskValue = New System.Windows.Forms.Label
        Me.btnContractReview = New System.Windows.Forms.Button
        Me.lblPOC = New System.Windows.Forms.Label
        Me.cboPOC = New System.Windows.Forms.ComboBox
        Me.txtPIss = New System.Windows.Forms.TextBox
        Me.lblProcessingSummary = New System.Windows.Forms.Label
        Me.btnSavePartDetails = New System.Windows.Forms.Button
        Me.txtJigging = New System.Windows.Forms.TextBox
        Me.cboSubstrate = New System.Windows.Forms.ComboBox
        Me.pnlITAR = New System.Windows.Forms.Panel
        Me.lblITARMessage = New System.Windows.Forms.Label
        Me.txtLoadTime = New System.Windows.Forms.TextBox
        Me.cboJigging = New System.Windows.Forms.ComboBox
        Me.lblLoadTime = New System.Windows.Forms.Label
        Me.lblSubstrate = New System.Windows.Forms.Label
        Me.txtPartInfoPrice = New System.Windows.Forms.TextBox
        Me.lblJigging = New System.Windows.Forms.Label
        Me.txtPartName = New System.Windows.Forms.TextBox
        Me.txtPartNo = New System.Windows.Forms.TextBox
        Me.txtJigLoad = New System.Windows.Forms.TextBox
        Me.txtPartRef = New System.Windows.Forms.TextBox
        Me.lblJigLoad = New System.Windows.Forms.Label
        Me.lblPartPrice = New System.Windows.Forms.Label
        Me.lblJigQty = New System.Windows.Forms.Label
        Me.lblPartName = New System.Windows.Forms.Label
        Me.txtJigQty = New System.Windows.Forms.TextBox
        Me.lblPartNo = New System.Windows.Forms.Label
        Me.txtPartDimensions = New System.Windows.Forms.TextBox
        Me.lblPartRef = New System.Windows.Forms.Label
        Me.lblWeight = New System.Windows.Forms.Label
        Me.lblUniversalPart = New System.Windows.Forms.Label
        Me.txtWeight = New System.Windows.Forms.TextBox
        Me.lblSurfaceArea = New System.Windows.Forms.Label
        Me.lblLength = New System.Windows.Forms.Label
        Me.txtSurfaceArea = New System.Windows.Forms.TextBox
        Me.lblWidth = New System.Windows.Forms.Label
        Me.txtWidth = New System.Windows.Forms.TextBox
        Me.txtLength = New System.Windows.Forms.TextBox
        Me.txtHeight = New System.Windows.Forms.TextBox
        Me.lblHeight = New System.Windows.Forms.Label
        Me.tabPartNotes = New System.Windows.Forms.TabPage
        Me.cboPretreat = New System.Windows.Forms.ComboBox
        Me.btnDuplicateSaveButton = New System.Windows.Forms.Button
        Me.lblPretreat = New System.Windows.Forms.Label
        Me.lblPacking = New System.Windows.Forms.Label
        Me.txtPacking = New System.Windows.Forms.TextBox
        Me.txtFreeForm = New System.Windows.Forms.TextBox
        Me.txtPartProcessNotes = New System.Windows.Forms.TextBox
        Me.txtPartNotes = New System.Windows.Forms.TextBox
        Me.lblFreeForm = New System.Windows.Forms.Label
        Me.lblPartProcessNotes = New System.Windows.Forms.Label
        Me.lblPartNotes = New System.Windows.Forms.Label
        Me.tabAttachedDocuments = New System.Windows.Forms.TabPage
        Me.pnlAttachedDocuments = New System.Windows.Forms.Panel
        Me.txtPic3Img = New System.Windows.Forms.TextBox
        Me.txtPic2Img = New System.Windows.Forms.TextBox
        Me.chkPic3 = New System.Windows.Forms.CheckBox
        Me.chkPic2 = New System.Windows.Forms.CheckBox
        Me.txtImgPack = New System.Windows.Forms.TextBox
        Me.txtImgJig = New System.Windows.Forms.TextBox
        Me.chkPacking = New System.Windows.Forms.CheckBox
        Me.chkJigging = New System.Windows.Forms.CheckBox
        Me.radPO = New System.Windows.Forms.RadioButton
        Me.picJimg = New System.Windows.Forms.PictureBox
        Me.chkMainPhoto = New System.Windows.Forms.CheckBox
        Me.lblAttachto = New System.Windows.Forms.Label
        Me.radAttJob = New System.Windows.Forms.RadioButton
        Me.radAttPart = New System.Windows.Forms.RadioButton
        Me.btnCancelDocument = New System.Windows.Forms.Button
        Me.btnChangeDocument = New System.Windows.Forms.Button
        Me.btnAddUpdateDocument = New System.Windows.Forms.Button
        Me.txtDocumentNotes = New System.Windows.Forms.TextBox
        Me.lblDocumentPath = New System.Windows.Forms.Label
        Me.txtDocument = New System.Windows.Forms.TextBox
        Me.lblDocumentNotes = New System.Windows.Forms.Label
        Me.txtDocumentPath = New System.Windows.Forms.TextBox
        Me.lblDocument = New System.Windows.Forms.Label
        Me.cboDocumentType = New System.Windows.Forms.ComboBox
        Me.lblDocumentType = New System.Windows.Forms.Label
        Me.btnDeleteDocument = New System.Windows.Forms.Button
        Me.btnEditDocument = New System.Windows.Forms.Button
        Me.btnOpenDocument = New System.Windows.Forms.Button
        Me.btnPrintDocument = New System.Windows.Forms.Button
        Me.btnAttachNewDocument = New System.Windows.Forms.Button
        Me.dgvAttachedDocuments = New System.Windows.Forms.DataGridView
        Me.tabMJC = New System.Windows.Forms.TabPage
        Me.txtMJC2 = New System.Windows.Forms.TextBox
        Me.dgvMJCJobs = New System.Windows.Forms.DataGridView
        Me.txtMJC1 = New System.Windows.Forms.TextBox
        Me.lblJobNo = New System.Windows.Forms.Label
        Me.lblMJCNo = New System.Windows.Forms.Label
        Me.lblPart = New System.Windows.Forms.Label
        Me.cboDept = New System.Windows.Forms.ComboBox
        Me.lblDept = New System.Windows.Forms.Label
        Me.txtSpecification = New System.Windows.Forms.TextBox
        Me.lblSpecification = New System.Windows.Forms.Label
        Me.lblMainFinish = New System.Windows.Forms.Label
        Me.txtFinish = New System.Windows.Forms.TextBox
        Me.btnBookIn = New System.Windows.Forms.Button
        Me.txtOrderDate = New System.Windows.Forms.TextBox
        Me.lblOrderNo = New System.Windows.Forms.Label
        Me.txtJobNo = New System.Windows.Forms.TextBox
        Me.txtMJCNo = New System.Windows.Forms.TextBox
        Me.txtOrderNo = New System.Windows.Forms.TextBox
        Me.lblCustomer = New System.Windows.Forms.Label
        Me.txtPart = New System.Windows.Forms.TextBox
        Me.txtCustomerAccNo = New System.Windows.Forms.TextBox
        Me.txtCustomer = New System.Windows.Forms.TextBox
        Me.chkAnyPartOfName = New System.Windows.Forms.CheckBox
        Me.btnAddDept = New System.Windows.Forms.Button
        Me.btnAddSpecification = New System.Windows.Forms.Button
        Me.btnAddFinish = New System.Windows.Forms.Button
        Me.btnAddPart = New System.Windows.Forms.Button
        Me.btnAddCustomer = New System.Windows.Forms.Button
        Me.btnOrderConfirmation = New System.Windows.Forms.Button
        Me.tabJobsInProcess = New System.Windows.Forms.TabPage
        Me.picWait = New System.Windows.Forms.PictureBox
        Me.btnTurnaroundColour = New System.Windows.Forms.Button
        Me.lblOnHold = New System.Windows.Forms.Label
        Me.grbOptions = New System.Windows.Forms.GroupBox
        Me.chkBookedOut = New System.Windows.Forms.CheckBox
        Me.chkBarcode = New System.Windows.Forms.CheckBox
        Me.chkOnStop = New System.Windows.Forms.CheckBox
        Me.chkHighlightAlerters = New System.Windows.Forms.CheckBox
        Me.chkShowPhotoList = New System.Windows.Forms.CheckBox
        Me.chkJPA = New System.Windows.Forms.CheckBox
        Me.chkSubCon = New System.Windows.Forms.CheckBox
        Me.chkJIPPic = New System.Windows.Forms.CheckBox
        Me.grbProfiles = New System.Windows.Forms.GroupBox
        Me.pbrProfile = New System.Windows.Forms.ProgressBar
        Me.btnProfile = New System.Windows.Forms.Button
        Me.btnDeleteProfile = New System.Windows.Forms.Button
        Me.cboProfile = New System.Windows.Forms.ComboBox
        Me.picNoImage = New System.Windows.Forms.PictureBox
        Me.dgvPartPhotos = New System.Windows.Forms.DataGridView
        Me.colID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colPhoto = New System.Windows.Forms.DataGridViewImageColumn
        Me.colComp = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.lblPIP = New System.Windows.Forms.Label
        Me.chkShowAllJobs = New System.Windows.Forms.CheckBox
        Me.lblJIP = New System.Windows.Forms.Label
        Me.picPartPic = New System.Windows.Forms.PictureBox
        Me.lblRefresh = New System.Windows.Forms.Label
        Me.btnClearUnprinted = New System.Windows.Forms.Button
        Me.btnJobTracking = New System.Windows.Forms.Button
        Me.pnlJobNoSearch = New System.Windows.Forms.Panel
        Me.btnGetJob = New System.Windows.Forms.Button
        Me.lblSearchJobNo = New System.Windows.Forms.Label
        Me.txtSearchJobNo = New System.Windows.Forms.TextBox
        Me.panBarcode = New System.Windows.Forms.Panel
        Me.lblBarcode = New System.Windows.Forms.Label
        Me.btnSendToBookOut = New System.Windows.Forms.Button
        Me.btnEditJob = New System.Windows.Forms.Button
        Me.txtBarcode = New System.Windows.Forms.TextBox
        Me.btnRefreshJobsInProcess = New System.Windows.Forms.Button
        Me.dgvJobsInProcess = New System.Windows.Forms.DataGridView
        Me.tabBookOut = New System.Windows.Forms.TabPage
        Me.pnlMJCOrder = New System.Windows.Forms.Panel
        Me.lstMJCOrder = New System.Windows.Forms.ListBox
        Me.chkAllJobs = New System.Windows.Forms.CheckBox
        Me.btnBookOutCheckedJobs = New System.Windows.Forms.Button
        Me.dgvMJCOrderJobs = New System.Windows.Forms.DataGridView
        Me.colJobRecID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.chkBookOutRow = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.colJobNo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.COLORED = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colPart = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colOrderQty = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colProcessedQty = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colFinish = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colBatchText1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colBatchText2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colPacked = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colCOC = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colCoyId = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colBIQ = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.COLPID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.lblMJCOrderCustomer = New System.Windows.Forms.Label
        Me.dgvMJCOrder = New System.Windows.Forms.DataGridView
        Me.txtMJCOrderCustomer = New System.Windows.Forms.TextBox
        Me.pnlMJCorOrder = New System.Windows.Forms.Panel
        Me.lblMJCOrder = New System.Windows.Forms.Label
        Me.radOrder = New System.Windows.Forms.RadioButton
        Me.radMJC = New System.Windows.Forms.RadioButton
        Me.cboPaperSource = New System.Windows.Forms.ComboBox
        Me.tmrPnlRecListInvisible = New System.Windows.Forms.Timer(Me.components)
        Me.filPartPhoto = New System.Windows.Forms.OpenFileDialog
        Me.filAttachedDocuments = New System.Windows.Forms.OpenFileDialog
        Me.tmrLoaded = New System.Windows.Forms.Timer(Me.components)
        Me.ppdPrintPreview = New System.Windows.Forms.PrintPreviewDialog
        Me.tmrTabbed = New System.Windows.Forms.Timer(Me.components)
        Me.tmrAlert = New System.Windows.Forms.Timer(Me.components)
        Me.tmrPanelMove = New System.Windows.Forms.Timer(Me.components)
        Me.tmrUnBookOut = New System.Windows.Forms.Timer(Me.components)
        Me.tmrBarcode = New System.Windows.Forms.Timer(Me.components)
        Me.pdgPrint = New System.Windows.Forms.PrintDialog
        Me.tmrStatus = New System.Windows.Forms.Timer(Me.components)
        Me.tmrGetBatches = New System.Windows.Forms.Timer(Me.components)
        Me.tmrRefreshData = New System.Windows.Forms.Timer(Me.components)
        Me.tmrDBPolling = New System.Windows.Forms.Timer(Me.components)
        Me.tmrRefreshJIP = New System.Windows.Forms.Timer(Me.components)
        Me.tmrScroll = New System.Windows.Forms.Timer(Me.components)
        Me.tmrDoPartPrompts = New System.Windows.Forms.Timer(Me.components)
        Me.tmrSC = New System.Windows.Forms.Timer(Me.components)
        Me.tmrAttachPDFtoEmail = New System.Windows.Forms.Timer(Me.components)
        Me.tmrWaitOnOrdJobs = New System.Windows.Forms.Timer(Me.components)
        Me.tmrProgress = New System.Windows.Forms.Timer(Me.components)
        Me.tmrOnHold = New System.Windows.Forms.Timer(Me.components)
        Me.ttpToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.tabBookInOut.SuspendLayout()
        Me.tabBookIn.SuspendLayout()
        Me.pnlRecList.SuspendLayout()
        Me.pnlCustomerNotes.SuspendLayout()
        Me.pnlBookOut.SuspendLayout()
        CType(Me.dgvConfOrd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlOpenJob.SuspendLayout()
        Me.tabQtys.SuspendLayout()
        Me.tabQtyPrice.SuspendLayout()
        Me.pnlQtyPrice.SuspendLayout()
        Me.pnlAccountsPassword.SuspendLayout()
        Me.pnlPrice.SuspendLayout()
        Me.tabBatches.SuspendLayout()
        Me.pnlBookedOutInfo.SuspendLayout()
        CType(Me.dgvBatches, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabSubCon.SuspendLayout()
        CType(Me.dgvSubCon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabProcessDetails.SuspendLayout()
        Me.tabTreatments.SuspendLayout()
        Me.pnlHighLight.SuspendLayout()
        CType(Me.dgvTreatments, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabFreeForm.SuspendLayout()
        Me.tabJobDetails.SuspendLayout()
        Me.tabDetails.SuspendLayout()
        Me.pnlWF.SuspendLayout()
        Me.pnlMemo.SuspendLayout()
        Me.tabHistory.SuspendLayout()
        Me.tabPartHistory.SuspendLayout()
        Me.tabProcessing.SuspendLayout()
        CType(Me.dgvJobHistory, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabPriceBook.SuspendLayout()
        CType(Me.dgvPriceBook, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabPicture.SuspendLayout()
        CType(Me.picPartPhoto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabNotes.SuspendLayout()
        Me.tabPartInformation.SuspendLayout()
        Me.tabPartInfo.SuspendLayout()
        Me.tabPartInfo1.SuspendLayout()
        Me.pnlITAR.SuspendLayout()
        Me.tabPartNotes.SuspendLayout()
        Me.tabAttachedDocuments.SuspendLayout()
        Me.pnlAttachedDocuments.SuspendLayout()
        CType(Me.picJimg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvAttachedDocuments, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabMJC.SuspendLayout()
        CType(Me.dgvMJCJobs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabJobsInProcess.SuspendLayout()
        CType(Me.picWait, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grbOptions.SuspendLayout()
        Me.grbProfiles.SuspendLayout()
        CType(Me.picNoImage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvPartPhotos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPartPic, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlJobNoSearch.SuspendLayout()
        Me.panBarcode.SuspendLayout()
        CType(Me.dgvJobsInProcess, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabBookOut.SuspendLayout()
        Me.pnlMJCOrder.SuspendLayout()
        CType(Me.dgvMJCOrderJobs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvMJCOrder, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlMJCorOrder.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabBookInOut
        '
        Me.tabBookInOut.Controls.Add(Me.tabBookIn)
        Me.tabBookInOut.Controls.Add(Me.tabJobsInProcess)
        Me.tabBookInOut.Controls.Add(Me.tabBookOut)
        Me.tabBookInOut.Location = New System.Drawing.Point(0, 1)
        Me.tabBookInOut.Name = "tabBookInOut"
        Me.tabBookInOut.SelectedIndex = 0
        Me.tabBookInOut.Size = New System.Drawing.Size(1200, 648)
        Me.tabBookInOut.TabIndex = 2
        '
        'tabBookIn
        '
        Me.tabBookIn.BackColor = System.Drawing.Color.LightSteelBlue
        Me.tabBookIn.Controls.Add(Me.pnlRecList)
        Me.tabBookIn.Controls.Add(Me.pnlCustomerNotes)
        Me.tabBookIn.Controls.Add(Me.btnAIFinish)
        Me.tabBookIn.Controls.Add(Me.lblCR)
        Me.tabBookIn.Controls.Add(Me.chkAD)
        Me.tabBookIn.Controls.Add(Me.pnlBookOut)
        Me.tabBookIn.Controls.Add(Me.chkOnHold)
        Me.tabBookIn.Controls.Add(Me.lblORD2OD)
        Me.tabBookIn.Controls.Add(Me.dgvConfOrd)
        Me.tabBookIn.Controls.Add(Me.lblOR)
        Me.tabBookIn.Controls.Add(Me.dtpOR)
        Me.tabBookIn.Controls.Add(Me.lblM)
        Me.tabBookIn.Controls.Add(Me.txtPartIss)
        Me.tabBookIn.Controls.Add(Me.chkKeepCoy)
        Me.tabBookIn.Controls.Add(Me.btnSplitOrder)
        Me.tabBookIn.Controls.Add(Me.btnNext)
        Me.tabBookIn.Controls.Add(Me.btnPrevious)
        Me.tabBookIn.Controls.Add(Me.txtSpecNotes)
        Me.tabBookIn.Controls.Add(Me.lblDateFormat)
        Me.tabBookIn.Controls.Add(Me.lblIss)
        Me.tabBookIn.Controls.Add(Me.txtIss)
        Me.tabBookIn.Controls.Add(Me.btnPrintJobSheet)
        Me.tabBookIn.Controls.Add(Me.pnlOpenJob)
        Me.tabBookIn.Controls.Add(Me.lblOrderRef)
        Me.tabBookIn.Controls.Add(Me.txtOrderRef)
        Me.tabBookIn.Controls.Add(Me.btnPrintBatchCard)
        Me.tabBookIn.Controls.Add(Me.lblPages)
        Me.tabBookIn.Controls.Add(Me.cboFormat)
        Me.tabBookIn.Controls.Add(Me.chkPrintPreview)
        Me.tabBookIn.Controls.Add(Me.btnPrintMJC)
        Me.tabBookIn.Controls.Add(Me.tabQtys)
        Me.tabBookIn.Controls.Add(Me.tabProcessDetails)
        Me.tabBookIn.Controls.Add(Me.txtDC)
        Me.tabBookIn.Controls.Add(Me.chkMJCMode)
        Me.tabBookIn.Controls.Add(Me.btnReset)
        Me.tabBookIn.Controls.Add(Me.btnDeleteJob)
        Me.tabBookIn.Controls.Add(Me.lblUserName)
        Me.tabBookIn.Controls.Add(Me.txtUserName)
        Me.tabBookIn.Controls.Add(Me.btnNewOrder)
        Me.tabBookIn.Controls.Add(Me.btnCloseMJC)
        Me.tabBookIn.Controls.Add(Me.btnExit)
        Me.tabBookIn.Controls.Add(Me.btnNextJob)
        Me.tabBookIn.Controls.Add(Me.tabJobDetails)
        Me.tabBookIn.Controls.Add(Me.lblJobNo)
        Me.tabBookIn.Controls.Add(Me.lblMJCNo)
        Me.tabBookIn.Controls.Add(Me.lblPart)
        Me.tabBookIn.Controls.Add(Me.cboDept)
        Me.tabBookIn.Controls.Add(Me.lblDept)
        Me.tabBookIn.Controls.Add(Me.txtSpecification)
        Me.tabBookIn.Controls.Add(Me.lblSpecification)
        Me.tabBookIn.Controls.Add(Me.lblMainFinish)
        Me.tabBookIn.Controls.Add(Me.txtFinish)
        Me.tabBookIn.Controls.Add(Me.btnBookIn)
        Me.tabBookIn.Controls.Add(Me.txtOrderDate)
        Me.tabBookIn.Controls.Add(Me.lblOrderNo)
        Me.tabBookIn.Controls.Add(Me.txtJobNo)
        Me.tabBookIn.Controls.Add(Me.txtMJCNo)
        Me.tabBookIn.Controls.Add(Me.txtOrderNo)
        Me.tabBookIn.Controls.Add(Me.lblCustomer)
        Me.tabBookIn.Controls.Add(Me.txtPart)
        Me.tabBookIn.Controls.Add(Me.txtCustomerAccNo)
        Me.tabBookIn.Controls.Add(Me.txtCustomer)
        Me.tabBookIn.Controls.Add(Me.chkAnyPartOfName)
        Me.tabBookIn.Controls.Add(Me.btnAddDept)
        Me.tabBookIn.Controls.Add(Me.btnAddSpecification)
        Me.tabBookIn.Controls.Add(Me.btnAddFinish)
        Me.tabBookIn.Controls.Add(Me.btnAddPart)
        Me.tabBookIn.Controls.Add(Me.btnAddCustomer)
        Me.tabBookIn.Controls.Add(Me.btnOrderConfirmation)
        Me.tabBookIn.Location = New System.Drawing.Point(4, 22)
        Me.tabBookIn.Name = "tabBookIn"
        Me.tabBookIn.Padding = New System.Windows.Forms.Padding(3)
        Me.tabBookIn.Size = New System.Drawing.Size(1192, 622)
        Me.tabBookIn.TabIndex = 0
        Me.tabBookIn.Text = "Job processing"
        '
        'pnlRecList
        '
        Me.pnlRecList.Controls.Add(Me.lstRecList)
        Me.pnlRecList.Location = New System.Drawing.Point(640, 28)
        Me.pnlRecList.Name = "pnlRecList"
        Me.pnlRecList.Size = New System.Drawing.Size(75, 28)
        Me.pnlRecList.TabIndex = 41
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
        'pnlCustomerNotes
        '
        Me.pnlCustomerNotes.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlCustomerNotes.BackColor = System.Drawing.Color.LightYellow
        Me.pnlCustomerNotes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlCustomerNotes.Controls.Add(Me.txtCustomerNotes)
        Me.pnlCustomerNotes.Controls.Add(Me.lblMove)
        Me.pnlCustomerNotes.Controls.Add(Me.lblCustomerNotesLabel)
        Me.pnlCustomerNotes.Controls.Add(Me.lblClose)
        Me.pnlCustomerNotes.Location = New System.Drawing.Point(540, 134)
        Me.pnlCustomerNotes.Name = "pnlCustomerNotes"
        Me.pnlCustomerNotes.Size = New System.Drawing.Size(350, 216)
        Me.pnlCustomerNotes.TabIndex = 84
        Me.pnlCustomerNotes.Visible = False
        '
        'txtCustomerNotes
        '
        Me.txtCustomerNotes.BackColor = System.Drawing.Color.LightYellow
        Me.txtCustomerNotes.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCustomerNotes.Location = New System.Drawing.Point(4, 19)
        Me.txtCustomerNotes.Multiline = True
        Me.txtCustomerNotes.Name = "txtCustomerNotes"
        Me.txtCustomerNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtCustomerNotes.Size = New System.Drawing.Size(342, 171)
        Me.txtCustomerNotes.TabIndex = 0
        '
        'lblMove
        '
        Me.lblMove.AutoSize = True
        Me.lblMove.BackColor = System.Drawing.Color.Gray
        Me.lblMove.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMove.ForeColor = System.Drawing.Color.White
        Me.lblMove.Location = New System.Drawing.Point(0, 0)
        Me.lblMove.Name = "lblMove"
        Me.lblMove.Size = New System.Drawing.Size(14, 15)
        Me.lblMove.TabIndex = 3
        Me.lblMove.Text = "^"
        '
        'lblCustomerNotesLabel
        '
        Me.lblCustomerNotesLabel.AutoSize = True
        Me.lblCustomerNotesLabel.ForeColor = System.Drawing.Color.DimGray
        Me.lblCustomerNotesLabel.Location = New System.Drawing.Point(14, 2)
        Me.lblCustomerNotesLabel.Name = "lblCustomerNotesLabel"
        Me.lblCustomerNotesLabel.Size = New System.Drawing.Size(80, 13)
        Me.lblCustomerNotesLabel.TabIndex = 2
        Me.lblCustomerNotesLabel.Text = "Customer notes"
        '
        'lblClose
        '
        Me.lblClose.AutoSize = True
        Me.lblClose.BackColor = System.Drawing.Color.Gray
        Me.lblClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClose.ForeColor = System.Drawing.Color.White
        Me.lblClose.Location = New System.Drawing.Point(333, -1)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(16, 15)
        Me.lblClose.TabIndex = 1
        Me.lblClose.Text = "X"
        '
        'btnAIFinish
        '
        Me.btnAIFinish.BackgroundImage = CType(resources.GetObject("btnAIFinish.BackgroundImage"), System.Drawing.Image)
        Me.btnAIFinish.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAIFinish.Location = New System.Drawing.Point(660, 95)
        Me.btnAIFinish.Name = "btnAIFinish"
        Me.btnAIFinish.Size = New System.Drawing.Size(35, 33)
        Me.btnAIFinish.TabIndex = 237
        Me.btnAIFinish.UseVisualStyleBackColor = True
        '
        'lblCR
        '
        Me.lblCR.AutoSize = True
        Me.lblCR.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblCR.Enabled = False
        Me.lblCR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCR.Location = New System.Drawing.Point(625, 68)
        Me.lblCR.Name = "lblCR"
        Me.lblCR.Size = New System.Drawing.Size(24, 13)
        Me.lblCR.TabIndex = 236
        Me.lblCR.Text = "CR"
        '
        'chkAD
        '
        Me.chkAD.AutoSize = True
        Me.chkAD.Enabled = False
        Me.chkAD.Location = New System.Drawing.Point(9, 43)
        Me.chkAD.Name = "chkAD"
        Me.chkAD.Size = New System.Drawing.Size(15, 14)
        Me.chkAD.TabIndex = 235
        Me.chkAD.UseVisualStyleBackColor = True
        '
        'pnlBookOut
        '
        Me.pnlBookOut.BackColor = System.Drawing.Color.DarkGray
        Me.pnlBookOut.Controls.Add(Me.lblProcessQty)
        Me.pnlBookOut.Controls.Add(Me.txtProcessQty)
        Me.pnlBookOut.Controls.Add(Me.btnUpdateBatch)
        Me.pnlBookOut.Controls.Add(Me.lblBatchNotes)
        Me.pnlBookOut.Controls.Add(Me.btnCreateBatch)
        Me.pnlBookOut.Controls.Add(Me.txtBatchDate)
        Me.pnlBookOut.Controls.Add(Me.txtBatchIDNo)
        Me.pnlBookOut.Controls.Add(Me.lblPacked)
        Me.pnlBookOut.Controls.Add(Me.cboPacked)
        Me.pnlBookOut.Controls.Add(Me.txtBatchText2)
        Me.pnlBookOut.Controls.Add(Me.txtBatchText1)
        Me.pnlBookOut.Controls.Add(Me.btnBookOut)
        Me.pnlBookOut.Controls.Add(Me.lblOrderedQty)
        Me.pnlBookOut.Controls.Add(Me.txtOrderedQty)
        Me.pnlBookOut.Controls.Add(Me.chkJobComplete)
        Me.pnlBookOut.Controls.Add(Me.lblBookOutQty)
        Me.pnlBookOut.Controls.Add(Me.lblRemainingQty)
        Me.pnlBookOut.Controls.Add(Me.txtRemainingQty)
        Me.pnlBookOut.Controls.Add(Me.txtBookOutQty)
        Me.pnlBookOut.Location = New System.Drawing.Point(3, 509)
        Me.pnlBookOut.Name = "pnlBookOut"
        Me.pnlBookOut.Size = New System.Drawing.Size(545, 110)
        Me.pnlBookOut.TabIndex = 75
        Me.pnlBookOut.Visible = False
        '
        'lblProcessQty
        '
        Me.lblProcessQty.AutoSize = True
        Me.lblProcessQty.Location = New System.Drawing.Point(10, 30)
        Me.lblProcessQty.Name = "lblProcessQty"
        Me.lblProcessQty.Size = New System.Drawing.Size(74, 13)
        Me.lblProcessQty.TabIndex = 87
        Me.lblProcessQty.Text = "Processed qty"
        '
        'txtProcessQty
        '
        Me.txtProcessQty.Enabled = False
        Me.txtProcessQty.Location = New System.Drawing.Point(90, 25)
        Me.txtProcessQty.Name = "txtProcessQty"
        Me.txtProcessQty.Size = New System.Drawing.Size(60, 20)
        Me.txtProcessQty.TabIndex = 86
        Me.txtProcessQty.Text = "0"
        Me.txtProcessQty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnUpdateBatch
        '
        Me.btnUpdateBatch.Enabled = False
        Me.btnUpdateBatch.Location = New System.Drawing.Point(5, 76)
        Me.btnUpdateBatch.Name = "btnUpdateBatch"
        Me.btnUpdateBatch.Size = New System.Drawing.Size(80, 30)
        Me.btnUpdateBatch.TabIndex = 85
        Me.btnUpdateBatch.Text = "Update"
        Me.btnUpdateBatch.UseVisualStyleBackColor = True
        Me.btnUpdateBatch.Visible = False
        '
        'lblBatchNotes
        '
        Me.lblBatchNotes.AutoSize = True
        Me.lblBatchNotes.Location = New System.Drawing.Point(275, 25)
        Me.lblBatchNotes.Name = "lblBatchNotes"
        Me.lblBatchNotes.Size = New System.Drawing.Size(172, 13)
        Me.lblBatchNotes.TabIndex = 84
        Me.lblBatchNotes.Text = "Batch notes / Inspection test result"
        '
        'btnCreateBatch
        '
        Me.btnCreateBatch.Enabled = False
        Me.btnCreateBatch.Location = New System.Drawing.Point(5, 75)
        Me.btnCreateBatch.Name = "btnCreateBatch"
        Me.btnCreateBatch.Size = New System.Drawing.Size(80, 30)
        Me.btnCreateBatch.TabIndex = 83
        Me.btnCreateBatch.Text = "Create Batch"
        Me.btnCreateBatch.UseVisualStyleBackColor = True
        Me.btnCreateBatch.Visible = False
        '
        'txtBatchDate
        '
        Me.txtBatchDate.Enabled = False
        Me.txtBatchDate.Location = New System.Drawing.Point(415, 5)
        Me.txtBatchDate.Name = "txtBatchDate"
        Me.txtBatchDate.Size = New System.Drawing.Size(124, 20)
        Me.txtBatchDate.TabIndex = 51
        Me.txtBatchDate.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtBatchIDNo
        '
        Me.txtBatchIDNo.Enabled = False
        Me.txtBatchIDNo.Location = New System.Drawing.Point(315, 5)
        Me.txtBatchIDNo.Name = "txtBatchIDNo"
        Me.txtBatchIDNo.Size = New System.Drawing.Size(98, 20)
        Me.txtBatchIDNo.TabIndex = 49
        Me.txtBatchIDNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblPacked
        '
        Me.lblPacked.AutoSize = True
        Me.lblPacked.Location = New System.Drawing.Point(225, 85)
        Me.lblPacked.Name = "lblPacked"
        Me.lblPacked.Size = New System.Drawing.Size(69, 13)
        Me.lblPacked.TabIndex = 47
        Me.lblPacked.Text = "OPER / PAX"
        '
        'cboPacked
        '
        Me.cboPacked.FormattingEnabled = True
        Me.cboPacked.Location = New System.Drawing.Point(300, 80)
        Me.cboPacked.Name = "cboPacked"
        Me.cboPacked.Size = New System.Drawing.Size(240, 21)
        Me.cboPacked.TabIndex = 45
        '
        'txtBatchText2
        '
        Me.txtBatchText2.Location = New System.Drawing.Point(275, 60)
        Me.txtBatchText2.Name = "txtBatchText2"
        Me.txtBatchText2.Size = New System.Drawing.Size(265, 20)
        Me.txtBatchText2.TabIndex = 44
        '
        'txtBatchText1
        '
        Me.txtBatchText1.Location = New System.Drawing.Point(275, 40)
        Me.txtBatchText1.Name = "txtBatchText1"
        Me.txtBatchText1.Size = New System.Drawing.Size(265, 20)
        Me.txtBatchText1.TabIndex = 43
        '
        'btnBookOut
        '
        Me.btnBookOut.Location = New System.Drawing.Point(5, 75)
        Me.btnBookOut.Name = "btnBookOut"
        Me.btnBookOut.Size = New System.Drawing.Size(74, 30)
        Me.btnBookOut.TabIndex = 41
        Me.btnBookOut.Text = "Book out"
        Me.btnBookOut.UseVisualStyleBackColor = True
        '
        'lblOrderedQty
        '
        Me.lblOrderedQty.AutoSize = True
        Me.lblOrderedQty.Location = New System.Drawing.Point(35, 10)
        Me.lblOrderedQty.Name = "lblOrderedQty"
        Me.lblOrderedQty.Size = New System.Drawing.Size(50, 13)
        Me.lblOrderedQty.TabIndex = 36
        Me.lblOrderedQty.Text = "Order qty"
        '
        'txtOrderedQty
        '
        Me.txtOrderedQty.Enabled = False
        Me.txtOrderedQty.Location = New System.Drawing.Point(90, 5)
        Me.txtOrderedQty.Name = "txtOrderedQty"
        Me.txtOrderedQty.Size = New System.Drawing.Size(60, 20)
        Me.txtOrderedQty.TabIndex = 35
        Me.txtOrderedQty.Text = "0"
        Me.txtOrderedQty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkJobComplete
        '
        Me.chkJobComplete.AutoSize = True
        Me.chkJobComplete.BackColor = System.Drawing.Color.Gold
        Me.chkJobComplete.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkJobComplete.Location = New System.Drawing.Point(155, 45)
        Me.chkJobComplete.Name = "chkJobComplete"
        Me.chkJobComplete.Size = New System.Drawing.Size(110, 20)
        Me.chkJobComplete.TabIndex = 34
        Me.chkJobComplete.Text = "Job Complete"
        Me.chkJobComplete.UseVisualStyleBackColor = False
        '
        'lblBookOutQty
        '
        Me.lblBookOutQty.AutoSize = True
        Me.lblBookOutQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBookOutQty.Location = New System.Drawing.Point(90, 85)
        Me.lblBookOutQty.Name = "lblBookOutQty"
        Me.lblBookOutQty.Size = New System.Drawing.Size(68, 13)
        Me.lblBookOutQty.TabIndex = 33
        Me.lblBookOutQty.Text = "Batch qty>"
        '
        'lblRemainingQty
        '
        Me.lblRemainingQty.AutoSize = True
        Me.lblRemainingQty.Location = New System.Drawing.Point(10, 50)
        Me.lblRemainingQty.Name = "lblRemainingQty"
        Me.lblRemainingQty.Size = New System.Drawing.Size(74, 13)
        Me.lblRemainingQty.TabIndex = 32
        Me.lblRemainingQty.Text = "Remaining qty"
        '
        'txtRemainingQty
        '
        Me.txtRemainingQty.Enabled = False
        Me.txtRemainingQty.Location = New System.Drawing.Point(90, 45)
        Me.txtRemainingQty.Name = "txtRemainingQty"
        Me.txtRemainingQty.Size = New System.Drawing.Size(60, 20)
        Me.txtRemainingQty.TabIndex = 31
        Me.txtRemainingQty.Text = "0"
        Me.txtRemainingQty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtBookOutQty
        '
        Me.txtBookOutQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBookOutQty.Location = New System.Drawing.Point(160, 80)
        Me.txtBookOutQty.Name = "txtBookOutQty"
        Me.txtBookOutQty.Size = New System.Drawing.Size(61, 20)
        Me.txtBookOutQty.TabIndex = 30
        Me.txtBookOutQty.Text = "0"
        Me.txtBookOutQty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkOnHold
        '
        Me.chkOnHold.AutoSize = True
        Me.chkOnHold.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkOnHold.Location = New System.Drawing.Point(467, 600)
        Me.chkOnHold.Name = "chkOnHold"
        Me.chkOnHold.Size = New System.Drawing.Size(70, 17)
        Me.chkOnHold.TabIndex = 218
        Me.chkOnHold.Text = "On hold"
        Me.chkOnHold.UseVisualStyleBackColor = True
        '
        'lblORD2OD
        '
        Me.lblORD2OD.AutoSize = True
        Me.lblORD2OD.Location = New System.Drawing.Point(1012, 8)
        Me.lblORD2OD.Name = "lblORD2OD"
        Me.lblORD2OD.Size = New System.Drawing.Size(19, 13)
        Me.lblORD2OD.TabIndex = 234
        Me.lblORD2OD.Text = "<<"
        '
        'dgvConfOrd
        '
        Me.dgvConfOrd.AllowUserToAddRows = False
        Me.dgvConfOrd.AllowUserToDeleteRows = False
        Me.dgvConfOrd.AllowUserToOrderColumns = True
        DataGridViewCellStyle10.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dgvConfOrd.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle10
        Me.dgvConfOrd.BackgroundColor = System.Drawing.Color.LightSteelBlue
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvConfOrd.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle11
        Me.dgvConfOrd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle12.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle12.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvConfOrd.DefaultCellStyle = DataGridViewCellStyle12
        Me.dgvConfOrd.Location = New System.Drawing.Point(1142, 24)
        Me.dgvConfOrd.Name = "dgvConfOrd"
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvConfOrd.RowHeadersDefaultCellStyle = DataGridViewCellStyle13
        Me.dgvConfOrd.RowHeadersVisible = False
        Me.dgvConfOrd.RowHeadersWidth = 28
        Me.dgvConfOrd.Size = New System.Drawing.Size(46, 31)
        Me.dgvConfOrd.TabIndex = 233
        Me.dgvConfOrd.Visible = False
        '
        'lblOR
        '
        Me.lblOR.AutoSize = True
        Me.lblOR.ForeColor = System.Drawing.Color.Gray
        Me.lblOR.Location = New System.Drawing.Point(1030, 25)
        Me.lblOR.Name = "lblOR"
        Me.lblOR.Size = New System.Drawing.Size(101, 13)
        Me.lblOR.TabIndex = 231
        Me.lblOR.Text = "Order received date"
        '
        'dtpOR
        '
        Me.dtpOR.CustomFormat = ""
        Me.dtpOR.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpOR.Location = New System.Drawing.Point(1033, 5)
        Me.dtpOR.MinDate = New Date(2001, 1, 1, 0, 0, 0, 0)
        Me.dtpOR.Name = "dtpOR"
        Me.dtpOR.Size = New System.Drawing.Size(101, 20)
        Me.dtpOR.TabIndex = 230
        Me.dtpOR.Value = New Date(2008, 11, 19, 14, 29, 53, 0)
        '
        'lblM
        '
        Me.lblM.AutoSize = True
        Me.lblM.BackColor = System.Drawing.Color.White
        Me.lblM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblM.ForeColor = System.Drawing.Color.Gray
        Me.lblM.Location = New System.Drawing.Point(1171, 1)
        Me.lblM.Name = "lblM"
        Me.lblM.Size = New System.Drawing.Size(17, 13)
        Me.lblM.TabIndex = 229
        Me.lblM.Tag = "Add edit Memo to this job"
        Me.lblM.Text = "M"
        '
        'txtPartIss
        '
        Me.txtPartIss.ForeColor = System.Drawing.Color.DarkBlue
        Me.txtPartIss.Location = New System.Drawing.Point(553, 65)
        Me.txtPartIss.MaxLength = 30
        Me.txtPartIss.Name = "txtPartIss"
        Me.txtPartIss.Size = New System.Drawing.Size(62, 20)
        Me.txtPartIss.TabIndex = 227
        Me.txtPartIss.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'chkKeepCoy
        '
        Me.chkKeepCoy.AutoSize = True
        Me.chkKeepCoy.Location = New System.Drawing.Point(140, 570)
        Me.chkKeepCoy.Name = "chkKeepCoy"
        Me.chkKeepCoy.Size = New System.Drawing.Size(97, 17)
        Me.chkKeepCoy.TabIndex = 226
        Me.chkKeepCoy.Text = "Keep customer"
        Me.chkKeepCoy.UseVisualStyleBackColor = True
        '
        'btnSplitOrder
        '
        Me.btnSplitOrder.Enabled = False
        Me.btnSplitOrder.Location = New System.Drawing.Point(504, 2)
        Me.btnSplitOrder.Name = "btnSplitOrder"
        Me.btnSplitOrder.Size = New System.Drawing.Size(47, 23)
        Me.btnSplitOrder.TabIndex = 225
        Me.btnSplitOrder.Text = "Split"
        Me.btnSplitOrder.UseVisualStyleBackColor = True
        '
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(640, 581)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(31, 30)
        Me.btnNext.TabIndex = 224
        Me.btnNext.Text = "<"
        Me.btnNext.UseVisualStyleBackColor = True
        Me.btnNext.Visible = False
        '
        'btnPrevious
        '
        Me.btnPrevious.Location = New System.Drawing.Point(671, 581)
        Me.btnPrevious.Name = "btnPrevious"
        Me.btnPrevious.Size = New System.Drawing.Size(31, 30)
        Me.btnPrevious.TabIndex = 223
        Me.btnPrevious.Text = ">"
        Me.btnPrevious.UseVisualStyleBackColor = True
        Me.btnPrevious.Visible = False
        '
        'txtSpecNotes
        '
        Me.txtSpecNotes.Location = New System.Drawing.Point(8, 139)
        Me.txtSpecNotes.Name = "txtSpecNotes"
        Me.txtSpecNotes.Size = New System.Drawing.Size(24, 20)
        Me.txtSpecNotes.TabIndex = 222
        Me.txtSpecNotes.Visible = False
        '
        'lblDateFormat
        '
        Me.lblDateFormat.AutoSize = True
        Me.lblDateFormat.ForeColor = System.Drawing.Color.Gray
        Me.lblDateFormat.Location = New System.Drawing.Point(555, 25)
        Me.lblDateFormat.Name = "lblDateFormat"
        Me.lblDateFormat.Size = New System.Drawing.Size(65, 13)
        Me.lblDateFormat.TabIndex = 221
        Me.lblDateFormat.Text = "Date Format"
        '
        'lblIss
        '
        Me.lblIss.AutoSize = True
        Me.lblIss.Location = New System.Drawing.Point(115, 10)
        Me.lblIss.Name = "lblIss"
        Me.lblIss.Size = New System.Drawing.Size(20, 13)
        Me.lblIss.TabIndex = 220
        Me.lblIss.Text = "Iss"
        '
        'txtIss
        '
        Me.txtIss.ForeColor = System.Drawing.Color.DarkBlue
        Me.txtIss.Location = New System.Drawing.Point(140, 5)
        Me.txtIss.Name = "txtIss"
        Me.txtIss.Size = New System.Drawing.Size(31, 20)
        Me.txtIss.TabIndex = 83
        Me.txtIss.Text = "1"
        Me.txtIss.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnPrintJobSheet
        '
        Me.btnPrintJobSheet.Enabled = False
        Me.btnPrintJobSheet.Location = New System.Drawing.Point(549, 534)
        Me.btnPrintJobSheet.Name = "btnPrintJobSheet"
        Me.btnPrintJobSheet.Size = New System.Drawing.Size(75, 45)
        Me.btnPrintJobSheet.TabIndex = 64
        Me.btnPrintJobSheet.Text = "Job Card"
        Me.btnPrintJobSheet.UseVisualStyleBackColor = True
        '
        'pnlOpenJob
        '
        Me.pnlOpenJob.BackColor = System.Drawing.Color.DarkGray
        Me.pnlOpenJob.Controls.Add(Me.lblTypeJobNo)
        Me.pnlOpenJob.Controls.Add(Me.txtGetJob)
        Me.pnlOpenJob.Controls.Add(Me.btnBookOutMode)
        Me.pnlOpenJob.Controls.Add(Me.btnGetJobNo)
        Me.pnlOpenJob.Location = New System.Drawing.Point(704, 582)
        Me.pnlOpenJob.Name = "pnlOpenJob"
        Me.pnlOpenJob.Size = New System.Drawing.Size(325, 35)
        Me.pnlOpenJob.TabIndex = 219
        '
        'lblTypeJobNo
        '
        Me.lblTypeJobNo.AutoSize = True
        Me.lblTypeJobNo.Location = New System.Drawing.Point(4, 7)
        Me.InitializeComponentPart2()
        Me.InitializeComponentPart3()
        Me.InitializeComponentPart4()
        Me.InitializeComponentPart5()
    End Sub
End Class
