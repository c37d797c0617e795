<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSettings
    Inherits System.Windows.Forms.Form

    Public Sub New()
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

    Friend WithEvents tabSettings As System.Windows.Forms.TabControl
    Friend WithEvents tabMainSettings As System.Windows.Forms.TabPage
    Friend WithEvents chkPurchase As System.Windows.Forms.CheckBox
    Friend WithEvents chkProducts As System.Windows.Forms.CheckBox
    Friend WithEvents chkChemical As System.Windows.Forms.CheckBox
    Friend WithEvents chkQuality As System.Windows.Forms.CheckBox
    Friend WithEvents chkDispatch As System.Windows.Forms.CheckBox
    Friend WithEvents chkOrders As System.Windows.Forms.CheckBox
    Friend WithEvents chkQuotation As System.Windows.Forms.CheckBox
    Friend WithEvents chkLogin As System.Windows.Forms.CheckBox
    Friend WithEvents chkPrintDocuments As System.Windows.Forms.CheckBox
    Friend WithEvents chkFastStart As System.Windows.Forms.CheckBox
    Friend WithEvents chkInvoice As System.Windows.Forms.CheckBox
    Friend WithEvents radSQLServer As System.Windows.Forms.RadioButton
    Friend WithEvents radAccess2007 As System.Windows.Forms.RadioButton
    Friend WithEvents btnDatabase As System.Windows.Forms.Button
    Friend WithEvents txtDataSource As System.Windows.Forms.TextBox
    Friend WithEvents lblDatabaseLocation As System.Windows.Forms.Label
    Friend WithEvents txtProvider As System.Windows.Forms.TextBox
    Friend WithEvents btnTestConnection As System.Windows.Forms.Button
    Friend WithEvents btnPicturePath As System.Windows.Forms.Button
    Friend WithEvents txtPicturePath As System.Windows.Forms.TextBox
    Friend WithEvents btnServerPath As System.Windows.Forms.Button
    Friend WithEvents txtServerPath As System.Windows.Forms.TextBox
    Friend WithEvents fbdPaths As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents btnBackUpPath As System.Windows.Forms.Button
    Friend WithEvents txtBackUpPath As System.Windows.Forms.TextBox
    Friend WithEvents txtWorkStation As System.Windows.Forms.TextBox
    Friend WithEvents lblBackUpPath As System.Windows.Forms.Label
    Friend WithEvents lblPicturePath As System.Windows.Forms.Label
    Friend WithEvents lblServerPath As System.Windows.Forms.Label
    Friend WithEvents lblWorkStation As System.Windows.Forms.Label
    Friend WithEvents btnSaveLocal As System.Windows.Forms.Button
    Friend WithEvents sfdFiles As System.Windows.Forms.SaveFileDialog
    Friend WithEvents tabAccountSettings As System.Windows.Forms.TabPage
    Friend WithEvents btnCSVFile As System.Windows.Forms.Button
    Friend WithEvents txtCSVFile As System.Windows.Forms.TextBox
    Friend WithEvents txtVatRate As System.Windows.Forms.TextBox
    Friend WithEvents txtDefaultCharge As System.Windows.Forms.TextBox
    Friend WithEvents txtNextCreditNo As System.Windows.Forms.TextBox
    Friend WithEvents txtNextInvoiceNo As System.Windows.Forms.TextBox
    Friend WithEvents txtConv As System.Windows.Forms.TextBox
    Friend WithEvents cboCurrency As System.Windows.Forms.ComboBox
    Friend WithEvents lblCurrConv As System.Windows.Forms.Label
    Friend WithEvents lblOtherUsedCurrency As System.Windows.Forms.Label
    Friend WithEvents lblNextCreditNo As System.Windows.Forms.Label
    Friend WithEvents lblNextInvoiceNo As System.Windows.Forms.Label
    Friend WithEvents lblDefaultCharge As System.Windows.Forms.Label
    Friend WithEvents lblVAT As System.Windows.Forms.Label
    Friend WithEvents txtRef As System.Windows.Forms.TextBox
    Friend WithEvents dgvRef As System.Windows.Forms.DataGridView
    Friend WithEvents radTransactions As System.Windows.Forms.RadioButton
    Friend WithEvents radDeptCodes As System.Windows.Forms.RadioButton
    Friend WithEvents radNominalAcc As System.Windows.Forms.RadioButton
    Friend WithEvents radTaxCodes As System.Windows.Forms.RadioButton
    Friend WithEvents btnDeleteRef As System.Windows.Forms.Button
    Friend WithEvents btnAddUpdateRef As System.Windows.Forms.Button
    Friend WithEvents txtRefNotes As System.Windows.Forms.TextBox
    Friend WithEvents txtRefVal As System.Windows.Forms.TextBox
    Friend WithEvents chkDeptCodeAsNom As System.Windows.Forms.CheckBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.tabSettings = New System.Windows.Forms.TabControl()
        Me.btnSaveAll = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.fbdPaths = New System.Windows.Forms.FolderBrowserDialog()
        Me.sfdFiles = New System.Windows.Forms.SaveFileDialog()
        Me.pdgPrinter = New System.Windows.Forms.PrintDialog()
        Me.filAttachedDocuments = New System.Windows.Forms.OpenFileDialog()
        Me.tabMainSettings = New System.Windows.Forms.TabPage()
        Me.tabAccountSettings = New System.Windows.Forms.TabPage()
        Me.tabSQL = New System.Windows.Forms.TabPage()
        Me.pnlStatus = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.grbCompanyDetail = New System.Windows.Forms.GroupBox()
        Me.chkQuotation = New System.Windows.Forms.CheckBox()
        Me.chkOrders = New System.Windows.Forms.CheckBox()
        Me.chkDispatch = New System.Windows.Forms.CheckBox()
        Me.chkQuality = New System.Windows.Forms.CheckBox()
        Me.chkChemical = New System.Windows.Forms.CheckBox()
        Me.chkProducts = New System.Windows.Forms.CheckBox()
        Me.chkPurchase = New System.Windows.Forms.CheckBox()
        Me.chkInvoice = New System.Windows.Forms.CheckBox()
        Me.chkLogin = New System.Windows.Forms.CheckBox()
        Me.chkFastStart = New System.Windows.Forms.CheckBox()
        Me.chkPrintDocuments = New System.Windows.Forms.CheckBox()
        Me.lblBuildName = New System.Windows.Forms.Label()
        Me.txtBuildName = New System.Windows.Forms.TextBox()
        Me.lblBuilDate = New System.Windows.Forms.Label()
        Me.txtBuildDate = New System.Windows.Forms.TextBox()
        Me.lblDatabaseDate = New System.Windows.Forms.Label()
        Me.txtDatabaseDate = New System.Windows.Forms.TextBox()
        Me.lblLastUpload = New System.Windows.Forms.Label()
        Me.txtLastUpload = New System.Windows.Forms.TextBox()
        Me.lblDataDate = New System.Windows.Forms.Label()
        Me.txtDataDate = New System.Windows.Forms.TextBox()
        Me.btnUploadCheck = New System.Windows.Forms.Button()
        Me.lbldb_mb = New System.Windows.Forms.Label()
        Me.lblProviderBit = New System.Windows.Forms.Label()
        Me.txtProvider = New System.Windows.Forms.TextBox()
        Me.radAccess2000 = New System.Windows.Forms.RadioButton()
        Me.radAccess2007 = New System.Windows.Forms.RadioButton()
        Me.radSQLServer = New System.Windows.Forms.RadioButton()
        Me.lblDatabaseLocation = New System.Windows.Forms.Label()
        Me.txtDataSource = New System.Windows.Forms.TextBox()
        Me.btnDatabase = New System.Windows.Forms.Button()
        Me.btnTestConnection = New System.Windows.Forms.Button()
        Me.lblServerPath = New System.Windows.Forms.Label()
        Me.txtServerPath = New System.Windows.Forms.TextBox()
        Me.btnServerPath = New System.Windows.Forms.Button()
        Me.lblPicturePath = New System.Windows.Forms.Label()
        Me.txtPicturePath = New System.Windows.Forms.TextBox()
        Me.btnPicturePath = New System.Windows.Forms.Button()
        Me.lblBackUpPath = New System.Windows.Forms.Label()
        Me.txtBackUpPath = New System.Windows.Forms.TextBox()
        Me.btnBackUpPath = New System.Windows.Forms.Button()
        Me.lblCSV = New System.Windows.Forms.Label()
        Me.txtCSVFile = New System.Windows.Forms.TextBox()
        Me.btnCSVFile = New System.Windows.Forms.Button()
        Me.lblBackground = New System.Windows.Forms.Label()
        Me.txtBackground = New System.Windows.Forms.TextBox()
        Me.btnBackground = New System.Windows.Forms.Button()
        Me.lblWorkStation = New System.Windows.Forms.Label()
        Me.txtWorkStation = New System.Windows.Forms.TextBox()
        Me.lblLeadingChar = New System.Windows.Forms.Label()
        Me.txtDocChar = New System.Windows.Forms.TextBox()
        Me.lblLocalPath = New System.Windows.Forms.Label()
        Me.pnlMachine = New System.Windows.Forms.Panel()
        Me.radProcess = New System.Windows.Forms.RadioButton()
        Me.radMachine = New System.Windows.Forms.RadioButton()
        Me.btnSaveLocal = New System.Windows.Forms.Button()
        Me.btnBackUpNow = New System.Windows.Forms.Button()
        Me.btnResetTrainingDatabase = New System.Windows.Forms.Button()
        Me.btnMakeLocalDB = New System.Windows.Forms.Button()
        Me.btnArchiveDB = New System.Windows.Forms.Button()
        Me.btnCompact = New System.Windows.Forms.Button()
        Me.btnZipData = New System.Windows.Forms.Button()
        Me.btnPurgeStock = New System.Windows.Forms.Button()
        Me.btnUnlockNotes = New System.Windows.Forms.Button()
        Me.btnCheckPermissions = New System.Windows.Forms.Button()
        Me.btnAdminRegistry = New System.Windows.Forms.Button()
        Me.btnNetworkInstall = New System.Windows.Forms.Button()
        Me.btnShortcut = New System.Windows.Forms.Button()
        Me.txtShortcut = New System.Windows.Forms.TextBox()
        Me.btnFix = New System.Windows.Forms.Button()
        Me.grpProcessEngine = New System.Windows.Forms.GroupBox()
        Me.lblProEng = New System.Windows.Forms.Label()
        Me.radAllData = New System.Windows.Forms.RadioButton()
        Me.radAllClosed = New System.Windows.Forms.RadioButton()
        Me.radOlderThan = New System.Windows.Forms.RadioButton()
        Me.dtpProcessEngine = New System.Windows.Forms.DateTimePicker()
        Me.chkPurgeJobProcesses = New System.Windows.Forms.CheckBox()
        Me.txtYears = New System.Windows.Forms.TextBox()
        Me.lblYears = New System.Windows.Forms.Label()
        Me.btnPEPurge = New System.Windows.Forms.Button()
        Me.lblPEStatus = New System.Windows.Forms.Label()
        Me.grbGeneral = New System.Windows.Forms.GroupBox()
        Me.chkUseMultipleJobCards = New System.Windows.Forms.CheckBox()
        Me.chkFreeText = New System.Windows.Forms.CheckBox()
        Me.chkOneFinish = New System.Windows.Forms.CheckBox()
        Me.chkDateTimeMJC = New System.Windows.Forms.CheckBox()
        Me.chkSerial = New System.Windows.Forms.CheckBox()
        Me.chkReleaseNo = New System.Windows.Forms.CheckBox()
        Me.chkMemoAlerts = New System.Windows.Forms.CheckBox()
        Me.chkFocOnInvoice = New System.Windows.Forms.CheckBox()
        Me.chkCustomerNotes = New System.Windows.Forms.CheckBox()
        Me.chkOrderConfirmation = New System.Windows.Forms.CheckBox()
        Me.chkAutoRef = New System.Windows.Forms.CheckBox()
        Me.chkFinishDescription = New System.Windows.Forms.CheckBox()
        Me.chkQuickAdd = New System.Windows.Forms.CheckBox()
        Me.chkOutlookCalendar = New System.Windows.Forms.CheckBox()
        Me.chkCSVManually = New System.Windows.Forms.CheckBox()
        Me.chkPartNo = New System.Windows.Forms.CheckBox()
        Me.chkPromptUnpriced = New System.Windows.Forms.CheckBox()
        Me.chkSwitchMode = New System.Windows.Forms.CheckBox()
        Me.chkJobBatches = New System.Windows.Forms.CheckBox()
        Me.chkMJCCertificate = New System.Windows.Forms.CheckBox()
        Me.chkPartPrice = New System.Windows.Forms.CheckBox()
        Me.chkUniversalPart = New System.Windows.Forms.CheckBox()
        Me.chkFreeForm = New System.Windows.Forms.CheckBox()
        Me.chkNotCompare = New System.Windows.Forms.CheckBox()
        Me.chkStopUpload = New System.Windows.Forms.CheckBox()
        Me.chkAutoBackUp = New System.Windows.Forms.CheckBox()
        Me.chkMultiDocuments = New System.Windows.Forms.CheckBox()
        Me.chkDelRef = New System.Windows.Forms.CheckBox()
        Me.chkBatchNo = New System.Windows.Forms.CheckBox()
        Me.chkLockDates = New System.Windows.Forms.CheckBox()
        Me.chkClearOutputFiles = New System.Windows.Forms.CheckBox()
        Me.chkPromptForPrice = New System.Windows.Forms.CheckBox()
        Me.chkHiLightProcesses = New System.Windows.Forms.CheckBox()
        Me.chkAttachedDocs = New System.Windows.Forms.CheckBox()
        Me.chkDayBook = New System.Windows.Forms.CheckBox()
        Me.chkDBCO = New System.Windows.Forms.CheckBox()
        Me.chkSubCon = New System.Windows.Forms.CheckBox()
        Me.chkJIPPic = New System.Windows.Forms.CheckBox()
        Me.chkEmailInvoices = New System.Windows.Forms.CheckBox()
        Me.chkPromptCOC = New System.Windows.Forms.CheckBox()
        Me.chkAlerts = New System.Windows.Forms.CheckBox()
        Me.chkDoNotPromptDuplicateOrders = New System.Windows.Forms.CheckBox()
        Me.chkReqMat = New System.Windows.Forms.CheckBox()
        Me.chkUseJobProfileFirst = New System.Windows.Forms.CheckBox()
        Me.chkShowPrices = New System.Windows.Forms.CheckBox()
        Me.chkOutput = New System.Windows.Forms.CheckBox()
        Me.chkPromptPartPrice = New System.Windows.Forms.CheckBox()
        Me.chkNoPrompt = New System.Windows.Forms.CheckBox()
        Me.chkWarnOnStop = New System.Windows.Forms.CheckBox()
        Me.chkAspectRatio = New System.Windows.Forms.CheckBox()
        Me.chkBmpJpg = New System.Windows.Forms.CheckBox()
        Me.chkChatGPT = New System.Windows.Forms.CheckBox()
        Me.chkReqCR = New System.Windows.Forms.CheckBox()
        Me.lblProcessEngine = New System.Windows.Forms.Label()
        Me.chkPE = New System.Windows.Forms.CheckBox()
        Me.chkPEBC = New System.Windows.Forms.CheckBox()
        Me.pnlLocalOptions = New System.Windows.Forms.Panel()
        Me.radLocalOptions = New System.Windows.Forms.RadioButton()
        Me.radNetworkOptions = New System.Windows.Forms.RadioButton()
        Me.btnSaveOptions = New System.Windows.Forms.Button()
        Me.chkRevealSpecial = New System.Windows.Forms.CheckBox()
        Me.grbInvoiceSettings = New System.Windows.Forms.GroupBox()
        Me.lblOtherUsedCurrency = New System.Windows.Forms.Label()
        Me.cboCurrency = New System.Windows.Forms.ComboBox()
        Me.lblCurrConv = New System.Windows.Forms.Label()
        Me.txtConv = New System.Windows.Forms.TextBox()
        Me.lblVAT = New System.Windows.Forms.Label()
        Me.txtVatRate = New System.Windows.Forms.TextBox()
        Me.lblNextInvoiceNo = New System.Windows.Forms.Label()
        Me.txtNextInvoiceNo = New System.Windows.Forms.TextBox()
        Me.lblNextCreditNo = New System.Windows.Forms.Label()
        Me.txtNextCreditNo = New System.Windows.Forms.TextBox()
        Me.lblMustIncludeNo = New System.Windows.Forms.Label()
        Me.lblDefaultCharge = New System.Windows.Forms.Label()
        Me.txtDefaultCharge = New System.Windows.Forms.TextBox()
        Me.lblHighlightPriority = New System.Windows.Forms.Label()
        Me.txtPriorityVal = New System.Windows.Forms.TextBox()
        Me.lblAdminPassword = New System.Windows.Forms.Label()
        Me.txtAdminPassword = New System.Windows.Forms.TextBox()
        Me.lblQuoteDays = New System.Windows.Forms.Label()
        Me.txtQuoteDays = New System.Windows.Forms.TextBox()
        Me.lblPriceDays = New System.Windows.Forms.Label()
        Me.txtPriceDays = New System.Windows.Forms.TextBox()
        Me.lblTurnaround = New System.Windows.Forms.Label()
        Me.cboAlerter = New System.Windows.Forms.ComboBox()
        Me.lblSetAllDueDays = New System.Windows.Forms.Label()
        Me.txtPaymentDue = New System.Windows.Forms.TextBox()
        Me.btnApplyAll = New System.Windows.Forms.Button()
        Me.lblJCI = New System.Windows.Forms.Label()
        Me.txtJCIText = New System.Windows.Forms.TextBox()
        Me.picJCI = New System.Windows.Forms.PictureBox()
        Me.btnSaveInvoiceSettings = New System.Windows.Forms.Button()
        Me.grbAccounts = New System.Windows.Forms.GroupBox()
        Me.lblAccountsPassword = New System.Windows.Forms.Label()
        Me.txtAccountsPassword = New System.Windows.Forms.TextBox()
        Me.lblAccPackages = New System.Windows.Forms.Label()
        Me.radSage = New System.Windows.Forms.RadioButton()
        Me.radXero = New System.Windows.Forms.RadioButton()
        Me.radXeroX = New System.Windows.Forms.RadioButton()
        Me.radXeroMP = New System.Windows.Forms.RadioButton()
        Me.chkXeroMP = New System.Windows.Forms.CheckBox()
        Me.chkDeptCodeAsNom = New System.Windows.Forms.CheckBox()
        Me.pnlSage = New System.Windows.Forms.Panel()
        Me.lblSageDSN = New System.Windows.Forms.Label()
        Me.cboSageDSN = New System.Windows.Forms.ComboBox()
        Me.lblSageUid = New System.Windows.Forms.Label()
        Me.txtSageUser = New System.Windows.Forms.TextBox()
        Me.lblSagePwd = New System.Windows.Forms.Label()
        Me.txtSagePassword = New System.Windows.Forms.TextBox()
        Me.btnTestSage = New System.Windows.Forms.Button()
        Me.picSage = New System.Windows.Forms.PictureBox()
        Me.radTaxCodes = New System.Windows.Forms.RadioButton()
        Me.radNominalAcc = New System.Windows.Forms.RadioButton()
        Me.radDeptCodes = New System.Windows.Forms.RadioButton()
        Me.radTransactions = New System.Windows.Forms.RadioButton()
        Me.dgvRef = New System.Windows.Forms.DataGridView()
        Me.lblRefName = New System.Windows.Forms.Label()
        Me.txtRef = New System.Windows.Forms.TextBox()
        Me.lblRefVal = New System.Windows.Forms.Label()
        Me.txtRefVal = New System.Windows.Forms.TextBox()
        Me.lblRefNotes = New System.Windows.Forms.Label()
        Me.txtRefNotes = New System.Windows.Forms.TextBox()
        Me.btnAddUpdateRef = New System.Windows.Forms.Button()
        Me.btnDeleteRef = New System.Windows.Forms.Button()
        Me.btnRefreshRef = New System.Windows.Forms.Button()
        Me.grbPrintOutput = New System.Windows.Forms.GroupBox()
        Me.lblEmailServer = New System.Windows.Forms.Label()
        Me.txtSMTP = New System.Windows.Forms.TextBox()
        Me.lblPort = New System.Windows.Forms.Label()
        Me.txtSMTPPort = New System.Windows.Forms.TextBox()
        Me.lblSMTPUsername = New System.Windows.Forms.Label()
        Me.txtSMTPUsername = New System.Windows.Forms.TextBox()
        Me.lblSMTPPassword = New System.Windows.Forms.Label()
        Me.txtSMTPPassword = New System.Windows.Forms.TextBox()
        Me.lblGeneralEmail = New System.Windows.Forms.Label()
        Me.txtDefaultEmail = New System.Windows.Forms.TextBox()
        Me.lblTestEmail = New System.Windows.Forms.Label()
        Me.txtTestEmail = New System.Windows.Forms.TextBox()
        Me.btnTestEmail = New System.Windows.Forms.Button()
        Me.chkCCin = New System.Windows.Forms.CheckBox()
        Me.txtCCEmail = New System.Windows.Forms.TextBox()
        Me.chkBCCin = New System.Windows.Forms.CheckBox()
        Me.txtBCCEmail = New System.Windows.Forms.TextBox()
        Me.lblPDFPrinter = New System.Windows.Forms.Label()
        Me.cboPDFPrinter = New System.Windows.Forms.ComboBox()
        Me.lblPdfWriteTime = New System.Windows.Forms.Label()
        Me.txtPDFWriteTime = New System.Windows.Forms.TextBox()
        Me.lblMS = New System.Windows.Forms.Label()
        Me.lblEmailSettings = New System.Windows.Forms.Label()
        Me.chkUseSMTPEmail = New System.Windows.Forms.CheckBox()
        Me.chkUseOutlook = New System.Windows.Forms.CheckBox()
        Me.chkSSL = New System.Windows.Forms.CheckBox()
        Me.chkTryEmailFirst = New System.Windows.Forms.CheckBox()
        Me.btnSaveEmailSettings = New System.Windows.Forms.Button()
        Me.lblInvoiceEmail = New System.Windows.Forms.Label()
        Me.txtEmailBody = New System.Windows.Forms.TextBox()
        Me.lblQuotationEmail = New System.Windows.Forms.Label()
        Me.txtQuoteEmail = New System.Windows.Forms.TextBox()
        Me.lblDeliveryEmail = New System.Windows.Forms.Label()
        Me.txtDeliveryEmail = New System.Windows.Forms.TextBox()
        Me.lblCertificateEmail = New System.Windows.Forms.Label()
        Me.txtCertificateEmail = New System.Windows.Forms.TextBox()
        Me.lblPurchaseEmail = New System.Windows.Forms.Label()
        Me.txtPurchaseEmail = New System.Windows.Forms.TextBox()
        Me.grbAIAPIKey = New System.Windows.Forms.GroupBox()
        Me.txtAIAPIKey = New System.Windows.Forms.TextBox()
        Me.grbUsers = New System.Windows.Forms.GroupBox()
        Me.lblUsersname = New System.Windows.Forms.Label()
        Me.txtUsername = New System.Windows.Forms.TextBox()
        Me.lblUserPass = New System.Windows.Forms.Label()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.lblUType = New System.Windows.Forms.Label()
        Me.cboUserType = New System.Windows.Forms.ComboBox()
        Me.lblUserEmail = New System.Windows.Forms.Label()
        Me.txtUserEmail = New System.Windows.Forms.TextBox()
        Me.lblUserSection = New System.Windows.Forms.Label()
        Me.chkAllUserCB = New System.Windows.Forms.CheckBox()
        Me.pnlModules = New System.Windows.Forms.Panel()
        Me.chkAddEditCustomers = New System.Windows.Forms.CheckBox()
        Me.chkHidePartNotes = New System.Windows.Forms.CheckBox()
        Me.chkViewCustomers = New System.Windows.Forms.CheckBox()
        Me.chkViewParts = New System.Windows.Forms.CheckBox()
        Me.chkProcessEngine = New System.Windows.Forms.CheckBox()
        Me.chkPEAdmin = New System.Windows.Forms.CheckBox()
        Me.chkDelJobs = New System.Windows.Forms.CheckBox()
        Me.btnAddEditUser = New System.Windows.Forms.Button()
        Me.btnDeleteUserSel = New System.Windows.Forms.Button()
        Me.btnResetRefUser = New System.Windows.Forms.Button()
        Me.panSignStamp = New System.Windows.Forms.Panel()
        Me.lblSign = New System.Windows.Forms.Label()
        Me.txtSign = New System.Windows.Forms.TextBox()
        Me.btnSign = New System.Windows.Forms.Button()
        Me.btnDelSign = New System.Windows.Forms.Button()
        Me.picSign = New System.Windows.Forms.PictureBox()
        Me.lblStamp = New System.Windows.Forms.Label()
        Me.txtStamp = New System.Windows.Forms.TextBox()
        Me.btnStamp = New System.Windows.Forms.Button()
        Me.btnDelStamp = New System.Windows.Forms.Button()
        Me.picStamp = New System.Windows.Forms.PictureBox()
        Me.dgvUsers = New System.Windows.Forms.DataGridView()
        Me.chkHighligtUsers = New System.Windows.Forms.CheckBox()
        Me.dgvWorkStations = New System.Windows.Forms.DataGridView()
        Me.chkArchivedWorkstations = New System.Windows.Forms.CheckBox()
        Me.btnArchiveWorkstations = New System.Windows.Forms.Button()
        Me.lblUserName = New System.Windows.Forms.Label()
        Me.lblPassword = New System.Windows.Forms.Label()
        Me.lblUserType = New System.Windows.Forms.Label()
        Me.txtxUserName = New System.Windows.Forms.TextBox()
        Me.txtXPassword = New System.Windows.Forms.TextBox()
        Me.dgvXUsers = New System.Windows.Forms.DataGridView()
        Me.btnAddUpdateUser = New System.Windows.Forms.Button()
        Me.btnDeleteUser = New System.Windows.Forms.Button()
        Me.btnResetUser = New System.Windows.Forms.Button()
        Me.grbSQL = New System.Windows.Forms.GroupBox()
        Me.cboTable = New System.Windows.Forms.ComboBox()
        Me.btnRefreshTable = New System.Windows.Forms.Button()
        Me.txtSQL = New System.Windows.Forms.TextBox()
        Me.btnSQL = New System.Windows.Forms.Button()
        Me.dgvSQL = New System.Windows.Forms.DataGridView()
        Me.tabSettings.SuspendLayout()
        Me.tabMainSettings.SuspendLayout()
        Me.tabAccountSettings.SuspendLayout()
        Me.tabSQL.SuspendLayout()
        Me.pnlStatus.SuspendLayout()
        Me.grbCompanyDetail.SuspendLayout()
        Me.pnlMachine.SuspendLayout()
        Me.grpProcessEngine.SuspendLayout()
        Me.grbGeneral.SuspendLayout()
        Me.pnlLocalOptions.SuspendLayout()
        Me.grbInvoiceSettings.SuspendLayout()
        Me.grbAccounts.SuspendLayout()
        Me.pnlSage.SuspendLayout()
        Me.grbPrintOutput.SuspendLayout()
        Me.grbAIAPIKey.SuspendLayout()
        Me.grbUsers.SuspendLayout()
        Me.pnlModules.SuspendLayout()
        Me.panSignStamp.SuspendLayout()
        Me.grbSQL.SuspendLayout()
        CType(Me.picJCI, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvRef, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSign, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picStamp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvUsers, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvWorkStations, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvXUsers, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvSQL, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnSaveAll
        '
        Me.btnSaveAll.Location = New System.Drawing.Point(1050, 642)
        Me.btnSaveAll.Size = New System.Drawing.Size(100, 28)
        Me.btnSaveAll.Name = "btnSaveAll"
        Me.btnSaveAll.TabIndex = 0
        Me.btnSaveAll.Text = "Save All"
        Me.btnSaveAll.UseVisualStyleBackColor = True
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(1156, 642)
        Me.btnExit.Size = New System.Drawing.Size(100, 28)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.TabIndex = 1
        Me.btnExit.Text = "Exit"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'fbdPaths
        '
        '
        'sfdFiles
        '
        '
        'pdgPrinter
        '
        '
        'filAttachedDocuments
        '
        '
        'tabMainSettings
        '
        Me.tabMainSettings.Controls.Add(Me.pnlStatus)
        Me.tabMainSettings.Controls.Add(Me.grbCompanyDetail)
        Me.tabMainSettings.Controls.Add(Me.chkQuotation)
        Me.tabMainSettings.Controls.Add(Me.chkOrders)
        Me.tabMainSettings.Controls.Add(Me.chkDispatch)
        Me.tabMainSettings.Controls.Add(Me.chkQuality)
        Me.tabMainSettings.Controls.Add(Me.chkChemical)
        Me.tabMainSettings.Controls.Add(Me.chkProducts)
        Me.tabMainSettings.Controls.Add(Me.chkPurchase)
        Me.tabMainSettings.Controls.Add(Me.chkInvoice)
        Me.tabMainSettings.Controls.Add(Me.chkLogin)
        Me.tabMainSettings.Controls.Add(Me.chkFastStart)
        Me.tabMainSettings.Controls.Add(Me.chkPrintDocuments)
        Me.tabMainSettings.Controls.Add(Me.lblBuildName)
        Me.tabMainSettings.Controls.Add(Me.txtBuildName)
        Me.tabMainSettings.Controls.Add(Me.lblBuilDate)
        Me.tabMainSettings.Controls.Add(Me.txtBuildDate)
        Me.tabMainSettings.Controls.Add(Me.lblDatabaseDate)
        Me.tabMainSettings.Controls.Add(Me.txtDatabaseDate)
        Me.tabMainSettings.Controls.Add(Me.lblLastUpload)
        Me.tabMainSettings.Controls.Add(Me.txtLastUpload)
        Me.tabMainSettings.Controls.Add(Me.lblDataDate)
        Me.tabMainSettings.Controls.Add(Me.txtDataDate)
        Me.tabMainSettings.Controls.Add(Me.btnUploadCheck)
        Me.tabMainSettings.Controls.Add(Me.lbldb_mb)
        Me.tabMainSettings.Controls.Add(Me.lblProviderBit)
        Me.tabMainSettings.Controls.Add(Me.txtProvider)
        Me.tabMainSettings.Controls.Add(Me.radAccess2000)
        Me.tabMainSettings.Controls.Add(Me.radAccess2007)
        Me.tabMainSettings.Controls.Add(Me.radSQLServer)
        Me.tabMainSettings.Controls.Add(Me.lblDatabaseLocation)
        Me.tabMainSettings.Controls.Add(Me.txtDataSource)
        Me.tabMainSettings.Controls.Add(Me.btnDatabase)
        Me.tabMainSettings.Controls.Add(Me.btnTestConnection)
        Me.tabMainSettings.Controls.Add(Me.lblServerPath)
        Me.tabMainSettings.Controls.Add(Me.txtServerPath)
        Me.tabMainSettings.Controls.Add(Me.btnServerPath)
        Me.tabMainSettings.Controls.Add(Me.lblPicturePath)
        Me.tabMainSettings.Controls.Add(Me.txtPicturePath)
        Me.tabMainSettings.Controls.Add(Me.btnPicturePath)
        Me.tabMainSettings.Controls.Add(Me.lblBackUpPath)
        Me.tabMainSettings.Controls.Add(Me.txtBackUpPath)
        Me.tabMainSettings.Controls.Add(Me.btnBackUpPath)
        Me.tabMainSettings.Controls.Add(Me.lblCSV)
        Me.tabMainSettings.Controls.Add(Me.txtCSVFile)
        Me.tabMainSettings.Controls.Add(Me.btnCSVFile)
        Me.tabMainSettings.Controls.Add(Me.lblBackground)
        Me.tabMainSettings.Controls.Add(Me.txtBackground)
        Me.tabMainSettings.Controls.Add(Me.btnBackground)
        Me.tabMainSettings.Controls.Add(Me.lblWorkStation)
        Me.tabMainSettings.Controls.Add(Me.txtWorkStation)
        Me.tabMainSettings.Controls.Add(Me.lblLeadingChar)
        Me.tabMainSettings.Controls.Add(Me.txtDocChar)
        Me.tabMainSettings.Controls.Add(Me.lblLocalPath)
        Me.tabMainSettings.Controls.Add(Me.pnlMachine)
        Me.tabMainSettings.Controls.Add(Me.btnSaveLocal)
        Me.tabMainSettings.Controls.Add(Me.btnBackUpNow)
        Me.tabMainSettings.Controls.Add(Me.btnResetTrainingDatabase)
        Me.tabMainSettings.Controls.Add(Me.btnMakeLocalDB)
        Me.tabMainSettings.Controls.Add(Me.btnArchiveDB)
        Me.tabMainSettings.Controls.Add(Me.btnCompact)
        Me.tabMainSettings.Controls.Add(Me.btnZipData)
        Me.tabMainSettings.Controls.Add(Me.btnPurgeStock)
        Me.tabMainSettings.Controls.Add(Me.btnUnlockNotes)
        Me.tabMainSettings.Controls.Add(Me.btnCheckPermissions)
        Me.tabMainSettings.Controls.Add(Me.btnAdminRegistry)
        Me.tabMainSettings.Controls.Add(Me.btnNetworkInstall)
        Me.tabMainSettings.Controls.Add(Me.btnShortcut)
        Me.tabMainSettings.Controls.Add(Me.txtShortcut)
        Me.tabMainSettings.Controls.Add(Me.btnFix)
        Me.tabMainSettings.Controls.Add(Me.grpProcessEngine)
        Me.tabMainSettings.Controls.Add(Me.grbGeneral)
        Me.tabMainSettings.Location = New System.Drawing.Point(4, 22)
        Me.tabMainSettings.Size = New System.Drawing.Size(1248, 606)
        Me.tabMainSettings.Name = "tabMainSettings"
        Me.tabMainSettings.TabIndex = 2
        Me.tabMainSettings.AutoScroll = True
        Me.tabMainSettings.Padding = New System.Windows.Forms.Padding(3)
        Me.tabMainSettings.UseVisualStyleBackColor = True
        Me.tabMainSettings.Text = "System"
        '
        'tabAccountSettings
        '
        Me.tabAccountSettings.Controls.Add(Me.grbInvoiceSettings)
        Me.tabAccountSettings.Controls.Add(Me.grbAccounts)
        Me.tabAccountSettings.Controls.Add(Me.radTaxCodes)
        Me.tabAccountSettings.Controls.Add(Me.radNominalAcc)
        Me.tabAccountSettings.Controls.Add(Me.radDeptCodes)
        Me.tabAccountSettings.Controls.Add(Me.radTransactions)
        Me.tabAccountSettings.Controls.Add(Me.dgvRef)
        Me.tabAccountSettings.Controls.Add(Me.lblRefName)
        Me.tabAccountSettings.Controls.Add(Me.txtRef)
        Me.tabAccountSettings.Controls.Add(Me.lblRefVal)
        Me.tabAccountSettings.Controls.Add(Me.txtRefVal)
        Me.tabAccountSettings.Controls.Add(Me.lblRefNotes)
        Me.tabAccountSettings.Controls.Add(Me.txtRefNotes)
        Me.tabAccountSettings.Controls.Add(Me.btnAddUpdateRef)
        Me.tabAccountSettings.Controls.Add(Me.btnDeleteRef)
        Me.tabAccountSettings.Controls.Add(Me.btnRefreshRef)
        Me.tabAccountSettings.Controls.Add(Me.grbPrintOutput)
        Me.tabAccountSettings.Controls.Add(Me.grbAIAPIKey)
        Me.tabAccountSettings.Location = New System.Drawing.Point(4, 22)
        Me.tabAccountSettings.Size = New System.Drawing.Size(1248, 606)
        Me.tabAccountSettings.Name = "tabAccountSettings"
        Me.tabAccountSettings.TabIndex = 3
        Me.tabAccountSettings.AutoScroll = True
        Me.tabAccountSettings.Padding = New System.Windows.Forms.Padding(3)
        Me.tabAccountSettings.UseVisualStyleBackColor = True
        Me.tabAccountSettings.Text = "Accounts and e-mail"
        '
        'tabSQL
        '
        Me.tabSQL.Controls.Add(Me.grbSQL)
        Me.tabSQL.Location = New System.Drawing.Point(4, 22)
        Me.tabSQL.Size = New System.Drawing.Size(1248, 606)
        Me.tabSQL.Name = "tabSQL"
        Me.tabSQL.TabIndex = 4
        Me.tabSQL.AutoScroll = True
        Me.tabSQL.Padding = New System.Windows.Forms.Padding(3)
        Me.tabSQL.UseVisualStyleBackColor = True
        Me.tabSQL.Text = "Tables"
        '
        'pnlStatus
        '
        Me.pnlStatus.Controls.Add(Me.Label1)
        Me.pnlStatus.Location = New System.Drawing.Point(400, 200)
        Me.pnlStatus.Size = New System.Drawing.Size(400, 60)
        Me.pnlStatus.Name = "pnlStatus"
        Me.pnlStatus.TabIndex = 5
        Me.pnlStatus.Visible = False
        Me.pnlStatus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(20, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Please wait..."
        '
        'grbCompanyDetail
        '
        Me.grbCompanyDetail.Location = New System.Drawing.Point(6, 6)
        Me.grbCompanyDetail.Size = New System.Drawing.Size(640, 262)
        Me.grbCompanyDetail.Name = "grbCompanyDetail"
        Me.grbCompanyDetail.TabIndex = 7
        Me.grbCompanyDetail.Text = "Company details"
        '
        'chkQuotation
        '
        Me.chkQuotation.AutoSize = True
        Me.chkQuotation.Location = New System.Drawing.Point(660, 12)
        Me.chkQuotation.Name = "chkQuotation"
        Me.chkQuotation.TabIndex = 8
        Me.chkQuotation.Text = "Quotations"
        Me.chkQuotation.UseVisualStyleBackColor = True
        '
        'chkOrders
        '
        Me.chkOrders.AutoSize = True
        Me.chkOrders.Location = New System.Drawing.Point(660, 34)
        Me.chkOrders.Name = "chkOrders"
        Me.chkOrders.TabIndex = 9
        Me.chkOrders.Text = "Orders"
        Me.chkOrders.UseVisualStyleBackColor = True
        '
        'chkDispatch
        '
        Me.chkDispatch.AutoSize = True
        Me.chkDispatch.Location = New System.Drawing.Point(660, 56)
        Me.chkDispatch.Name = "chkDispatch"
        Me.chkDispatch.TabIndex = 10
        Me.chkDispatch.Text = "Dispatch"
        Me.chkDispatch.UseVisualStyleBackColor = True
        '
        'chkQuality
        '
        Me.chkQuality.AutoSize = True
        Me.chkQuality.Location = New System.Drawing.Point(660, 78)
        Me.chkQuality.Name = "chkQuality"
        Me.chkQuality.TabIndex = 11
        Me.chkQuality.Text = "Quality"
        Me.chkQuality.UseVisualStyleBackColor = True
        '
        'chkChemical
        '
        Me.chkChemical.AutoSize = True
        Me.chkChemical.Location = New System.Drawing.Point(660, 100)
        Me.chkChemical.Name = "chkChemical"
        Me.chkChemical.TabIndex = 12
        Me.chkChemical.Text = "Chemical"
        Me.chkChemical.UseVisualStyleBackColor = True
        '
        'chkProducts
        '
        Me.chkProducts.AutoSize = True
        Me.chkProducts.Location = New System.Drawing.Point(660, 122)
        Me.chkProducts.Name = "chkProducts"
        Me.chkProducts.TabIndex = 13
        Me.chkProducts.Text = "Products"
        Me.chkProducts.UseVisualStyleBackColor = True
        '
        'chkPurchase
        '
        Me.chkPurchase.AutoSize = True
        Me.chkPurchase.Location = New System.Drawing.Point(660, 144)
        Me.chkPurchase.Name = "chkPurchase"
        Me.chkPurchase.TabIndex = 14
        Me.chkPurchase.Text = "Purchase"
        Me.chkPurchase.UseVisualStyleBackColor = True
        '
        'chkInvoice
        '
        Me.chkInvoice.AutoSize = True
        Me.chkInvoice.Location = New System.Drawing.Point(660, 166)
        Me.chkInvoice.Name = "chkInvoice"
        Me.chkInvoice.TabIndex = 15
        Me.chkInvoice.Text = "Invoices"
        Me.chkInvoice.UseVisualStyleBackColor = True
        '
        'chkLogin
        '
        Me.chkLogin.AutoSize = True
        Me.chkLogin.Location = New System.Drawing.Point(660, 188)
        Me.chkLogin.Name = "chkLogin"
        Me.chkLogin.TabIndex = 16
        Me.chkLogin.Text = "Login required"
        Me.chkLogin.UseVisualStyleBackColor = True
        '
        'chkFastStart
        '
        Me.chkFastStart.AutoSize = True
        Me.chkFastStart.Location = New System.Drawing.Point(660, 210)
        Me.chkFastStart.Name = "chkFastStart"
        Me.chkFastStart.TabIndex = 17
        Me.chkFastStart.Text = "Fast start"
        Me.chkFastStart.UseVisualStyleBackColor = True
        '
        'chkPrintDocuments
        '
        Me.chkPrintDocuments.AutoSize = True
        Me.chkPrintDocuments.Location = New System.Drawing.Point(660, 232)
        Me.chkPrintDocuments.Name = "chkPrintDocuments"
        Me.chkPrintDocuments.TabIndex = 18
        Me.chkPrintDocuments.Text = "Document printing"
        Me.chkPrintDocuments.UseVisualStyleBackColor = True
        '
        'lblBuildName
        '
        Me.lblBuildName.AutoSize = True
        Me.lblBuildName.Location = New System.Drawing.Point(860, 293)
        Me.lblBuildName.Name = "lblBuildName"
        Me.lblBuildName.TabIndex = 19
        Me.lblBuildName.Text = "This build"
        '
        'txtBuildName
        '
        Me.txtBuildName.Location = New System.Drawing.Point(990, 290)
        Me.txtBuildName.Size = New System.Drawing.Size(200, 20)
        Me.txtBuildName.Name = "txtBuildName"
        Me.txtBuildName.TabIndex = 20
        Me.txtBuildName.ReadOnly = True
        '
        'lblBuilDate
        '
        Me.lblBuilDate.AutoSize = True
        Me.lblBuilDate.Location = New System.Drawing.Point(860, 319)
        Me.lblBuilDate.Name = "lblBuilDate"
        Me.lblBuilDate.TabIndex = 21
        Me.lblBuilDate.Text = "Build date"
        '
        'txtBuildDate
        '
        Me.txtBuildDate.Location = New System.Drawing.Point(990, 316)
        Me.txtBuildDate.Size = New System.Drawing.Size(200, 20)
        Me.txtBuildDate.Name = "txtBuildDate"
        Me.txtBuildDate.TabIndex = 22
        Me.txtBuildDate.ReadOnly = True
        '
        'lblDatabaseDate
        '
        Me.lblDatabaseDate.AutoSize = True
        Me.lblDatabaseDate.Location = New System.Drawing.Point(860, 345)
        Me.lblDatabaseDate.Name = "lblDatabaseDate"
        Me.lblDatabaseDate.TabIndex = 23
        Me.lblDatabaseDate.Text = "Database date"
        '
        'txtDatabaseDate
        '
        Me.txtDatabaseDate.Location = New System.Drawing.Point(990, 342)
        Me.txtDatabaseDate.Size = New System.Drawing.Size(200, 20)
        Me.txtDatabaseDate.Name = "txtDatabaseDate"
        Me.txtDatabaseDate.TabIndex = 24
        Me.txtDatabaseDate.ReadOnly = True
        '
        'lblLastUpload
        '
        Me.lblLastUpload.AutoSize = True
        Me.lblLastUpload.Location = New System.Drawing.Point(860, 371)
        Me.lblLastUpload.Name = "lblLastUpload"
        Me.lblLastUpload.TabIndex = 25
        Me.lblLastUpload.Text = "Last upload"
        '
        'txtLastUpload
        '
        Me.txtLastUpload.Location = New System.Drawing.Point(990, 368)
        Me.txtLastUpload.Size = New System.Drawing.Size(200, 20)
        Me.txtLastUpload.Name = "txtLastUpload"
        Me.txtLastUpload.TabIndex = 26
        Me.txtLastUpload.ReadOnly = True
        '
        'lblDataDate
        '
        Me.lblDataDate.AutoSize = True
        Me.lblDataDate.Location = New System.Drawing.Point(860, 397)
        Me.lblDataDate.Name = "lblDataDate"
        Me.lblDataDate.TabIndex = 27
        Me.lblDataDate.Text = "Last data check"
        '
        'txtDataDate
        '
        Me.txtDataDate.Location = New System.Drawing.Point(990, 394)
        Me.txtDataDate.Size = New System.Drawing.Size(200, 20)
        Me.txtDataDate.Name = "txtDataDate"
        Me.txtDataDate.TabIndex = 28
        Me.txtDataDate.ReadOnly = True
        '
        'btnUploadCheck
        '
        Me.btnUploadCheck.Location = New System.Drawing.Point(990, 420)
        Me.btnUploadCheck.Size = New System.Drawing.Size(120, 23)
        Me.btnUploadCheck.Name = "btnUploadCheck"
        Me.btnUploadCheck.TabIndex = 29
        Me.btnUploadCheck.Text = "Upload check"
        Me.btnUploadCheck.UseVisualStyleBackColor = True
        '
        'lbldb_mb
        '
        Me.lbldb_mb.AutoSize = True
        Me.lbldb_mb.Location = New System.Drawing.Point(860, 453)
        Me.lbldb_mb.Name = "lbldb_mb"
        Me.lbldb_mb.TabIndex = 30
        Me.lbldb_mb.Text = "Database size"
        '
        'lblProviderBit
        '
        Me.lblProviderBit.AutoSize = True
        Me.lblProviderBit.Location = New System.Drawing.Point(6, 287)
        Me.lblProviderBit.Name = "lblProviderBit"
        Me.lblProviderBit.TabIndex = 31
        Me.lblProviderBit.Text = "Provider"
        '
        'txtProvider
        '
        Me.txtProvider.Location = New System.Drawing.Point(110, 284)
        Me.txtProvider.Size = New System.Drawing.Size(300, 20)
        Me.txtProvider.Name = "txtProvider"
        Me.txtProvider.TabIndex = 32
        '
        'radAccess2000
        '
        Me.radAccess2000.AutoSize = True
        Me.radAccess2000.Location = New System.Drawing.Point(420, 284)
        Me.radAccess2000.Name = "radAccess2000"
        Me.radAccess2000.TabIndex = 33
        Me.radAccess2000.Text = "Access 2000"
        Me.radAccess2000.UseVisualStyleBackColor = True
        '
        'radAccess2007
        '
        Me.radAccess2007.AutoSize = True
        Me.radAccess2007.Location = New System.Drawing.Point(520, 284)
        Me.radAccess2007.Name = "radAccess2007"
        Me.radAccess2007.TabIndex = 34
        Me.radAccess2007.Text = "Access 2007"
        Me.radAccess2007.UseVisualStyleBackColor = True
        '
        'radSQLServer
        '
        Me.radSQLServer.AutoSize = True
        Me.radSQLServer.Location = New System.Drawing.Point(620, 284)
        Me.radSQLServer.Name = "radSQLServer"
        Me.radSQLServer.TabIndex = 35
        Me.radSQLServer.Text = "SQL Server"
        Me.radSQLServer.UseVisualStyleBackColor = True
        '
        'lblDatabaseLocation
        '
        Me.lblDatabaseLocation.AutoSize = True
        Me.lblDatabaseLocation.Location = New System.Drawing.Point(6, 313)
        Me.lblDatabaseLocation.Name = "lblDatabaseLocation"
        Me.lblDatabaseLocation.TabIndex = 36
        Me.lblDatabaseLocation.Text = "Database"
        '
        'txtDataSource
        '
        Me.txtDataSource.Location = New System.Drawing.Point(110, 310)
        Me.txtDataSource.Size = New System.Drawing.Size(440, 20)
        Me.txtDataSource.Name = "txtDataSource"
        Me.txtDataSource.TabIndex = 37
        '
        'btnDatabase
        '
        Me.btnDatabase.Location = New System.Drawing.Point(556, 309)
        Me.btnDatabase.Size = New System.Drawing.Size(80, 23)
        Me.btnDatabase.Name = "btnDatabase"
        Me.btnDatabase.TabIndex = 38
        Me.btnDatabase.Text = "Browse..."
        Me.btnDatabase.UseVisualStyleBackColor = True
        '
        'btnTestConnection
        '
        Me.btnTestConnection.Location = New System.Drawing.Point(642, 309)
        Me.btnTestConnection.Size = New System.Drawing.Size(120, 23)
        Me.btnTestConnection.Name = "btnTestConnection"
        Me.btnTestConnection.TabIndex = 39
        Me.btnTestConnection.Text = "Test connection"
        Me.btnTestConnection.UseVisualStyleBackColor = True
        '
        'lblServerPath
        '
        Me.lblServerPath.AutoSize = True
        Me.lblServerPath.Location = New System.Drawing.Point(6, 339)
        Me.lblServerPath.Name = "lblServerPath"
        Me.lblServerPath.TabIndex = 40
        Me.lblServerPath.Text = "Server path"
        '
        'txtServerPath
        '
        Me.txtServerPath.Location = New System.Drawing.Point(110, 336)
        Me.txtServerPath.Size = New System.Drawing.Size(440, 20)
        Me.txtServerPath.Name = "txtServerPath"
        Me.txtServerPath.TabIndex = 41
        '
        'btnServerPath
        '
        Me.btnServerPath.Location = New System.Drawing.Point(556, 335)
        Me.btnServerPath.Size = New System.Drawing.Size(80, 23)
        Me.btnServerPath.Name = "btnServerPath"
        Me.btnServerPath.TabIndex = 42
        Me.btnServerPath.Text = "Browse..."
        Me.btnServerPath.UseVisualStyleBackColor = True
        '
        'lblPicturePath
        '
        Me.lblPicturePath.AutoSize = True
        Me.lblPicturePath.Location = New System.Drawing.Point(6, 365)
        Me.lblPicturePath.Name = "lblPicturePath"
        Me.lblPicturePath.TabIndex = 43
        Me.lblPicturePath.Text = "Picture folder"
        '
        'txtPicturePath
        '
        Me.txtPicturePath.Location = New System.Drawing.Point(110, 362)
        Me.txtPicturePath.Size = New System.Drawing.Size(440, 20)
        Me.txtPicturePath.Name = "txtPicturePath"
        Me.txtPicturePath.TabIndex = 44
        '
        'btnPicturePath
        '
        Me.btnPicturePath.Location = New System.Drawing.Point(556, 361)
        Me.btnPicturePath.Size = New System.Drawing.Size(80, 23)
        Me.btnPicturePath.Name = "btnPicturePath"
        Me.btnPicturePath.TabIndex = 45
        Me.btnPicturePath.Text = "Browse..."
        Me.btnPicturePath.UseVisualStyleBackColor = True
        '
        'lblBackUpPath
        '
        Me.lblBackUpPath.AutoSize = True
        Me.lblBackUpPath.Location = New System.Drawing.Point(6, 391)
        Me.lblBackUpPath.Name = "lblBackUpPath"
        Me.lblBackUpPath.TabIndex = 46
        Me.lblBackUpPath.Text = "Back up folder"
        '
        'txtBackUpPath
        '
        Me.txtBackUpPath.Location = New System.Drawing.Point(110, 388)
        Me.txtBackUpPath.Size = New System.Drawing.Size(440, 20)
        Me.txtBackUpPath.Name = "txtBackUpPath"
        Me.txtBackUpPath.TabIndex = 47
        '
        'btnBackUpPath
        '
        Me.btnBackUpPath.Location = New System.Drawing.Point(556, 387)
        Me.btnBackUpPath.Size = New System.Drawing.Size(80, 23)
        Me.btnBackUpPath.Name = "btnBackUpPath"
        Me.btnBackUpPath.TabIndex = 48
        Me.btnBackUpPath.Text = "Browse..."
        Me.btnBackUpPath.UseVisualStyleBackColor = True
        '
        'lblCSV
        '
        Me.lblCSV.AutoSize = True
        Me.lblCSV.Location = New System.Drawing.Point(6, 417)
        Me.lblCSV.Name = "lblCSV"
        Me.lblCSV.TabIndex = 49
        Me.lblCSV.Text = "Invoice CSV file"
        '
        'txtCSVFile
        '
        Me.txtCSVFile.Location = New System.Drawing.Point(110, 414)
        Me.txtCSVFile.Size = New System.Drawing.Size(440, 20)
        Me.txtCSVFile.Name = "txtCSVFile"
        Me.txtCSVFile.TabIndex = 50
        '
        'btnCSVFile
        '
        Me.btnCSVFile.Location = New System.Drawing.Point(556, 413)
        Me.btnCSVFile.Size = New System.Drawing.Size(80, 23)
        Me.btnCSVFile.Name = "btnCSVFile"
        Me.btnCSVFile.TabIndex = 51
        Me.btnCSVFile.Text = "Browse..."
        Me.btnCSVFile.UseVisualStyleBackColor = True
        '
        'lblBackground
        '
        Me.lblBackground.AutoSize = True
        Me.lblBackground.Location = New System.Drawing.Point(6, 443)
        Me.lblBackground.Name = "lblBackground"
        Me.lblBackground.TabIndex = 52
        Me.lblBackground.Text = "Background"
        '
        'txtBackground
        '
        Me.txtBackground.Location = New System.Drawing.Point(110, 440)
        Me.txtBackground.Size = New System.Drawing.Size(440, 20)
        Me.txtBackground.Name = "txtBackground"
        Me.txtBackground.TabIndex = 53
        '
        'btnBackground
        '
        Me.btnBackground.Location = New System.Drawing.Point(556, 439)
        Me.btnBackground.Size = New System.Drawing.Size(80, 23)
        Me.btnBackground.Name = "btnBackground"
        Me.btnBackground.TabIndex = 54
        Me.btnBackground.Text = "Browse..."
        Me.btnBackground.UseVisualStyleBackColor = True
        '
        'lblWorkStation
        '
        Me.lblWorkStation.AutoSize = True
        Me.lblWorkStation.Location = New System.Drawing.Point(6, 469)
        Me.lblWorkStation.Name = "lblWorkStation"
        Me.lblWorkStation.TabIndex = 55
        Me.lblWorkStation.Text = "Workstation"
        '
        'txtWorkStation
        '
        Me.txtWorkStation.Location = New System.Drawing.Point(110, 466)
        Me.txtWorkStation.Size = New System.Drawing.Size(200, 20)
        Me.txtWorkStation.Name = "txtWorkStation"
        Me.txtWorkStation.TabIndex = 56
        Me.txtWorkStation.ReadOnly = True
        '
        'lblLeadingChar
        '
        Me.lblLeadingChar.AutoSize = True
        Me.lblLeadingChar.Location = New System.Drawing.Point(330, 469)
        Me.lblLeadingChar.Name = "lblLeadingChar"
        Me.lblLeadingChar.TabIndex = 57
        Me.lblLeadingChar.Text = "Document character"
        '
        'txtDocChar
        '
        Me.txtDocChar.Location = New System.Drawing.Point(450, 466)
        Me.txtDocChar.Size = New System.Drawing.Size(40, 20)
        Me.txtDocChar.Name = "txtDocChar"
        Me.txtDocChar.TabIndex = 58
        '
        'lblLocalPath
        '
        Me.lblLocalPath.AutoSize = True
        Me.lblLocalPath.Location = New System.Drawing.Point(6, 495)
        Me.lblLocalPath.Name = "lblLocalPath"
        Me.lblLocalPath.TabIndex = 59
        Me.lblLocalPath.Text = "Saved on this workstation"
        '
        'pnlMachine
        '
        Me.pnlMachine.Controls.Add(Me.radProcess)
        Me.pnlMachine.Controls.Add(Me.radMachine)
        Me.pnlMachine.Location = New System.Drawing.Point(330, 489)
        Me.pnlMachine.Size = New System.Drawing.Size(260, 26)
        Me.pnlMachine.Name = "pnlMachine"
        Me.pnlMachine.TabIndex = 60
        '
        'radProcess
        '
        Me.radProcess.AutoSize = True
        Me.radProcess.Location = New System.Drawing.Point(3, 3)
        Me.radProcess.Name = "radProcess"
        Me.radProcess.TabIndex = 61
        Me.radProcess.Text = "Process mode"
        Me.radProcess.UseVisualStyleBackColor = True
        '
        'radMachine
        '
        Me.radMachine.AutoSize = True
        Me.radMachine.Location = New System.Drawing.Point(130, 3)
        Me.radMachine.Name = "radMachine"
        Me.radMachine.TabIndex = 62
        Me.radMachine.Text = "Machine mode"
        Me.radMachine.UseVisualStyleBackColor = True
        '
        'btnSaveLocal
        '
        Me.btnSaveLocal.Location = New System.Drawing.Point(110, 520)
        Me.btnSaveLocal.Size = New System.Drawing.Size(200, 23)
        Me.btnSaveLocal.Name = "btnSaveLocal"
        Me.btnSaveLocal.TabIndex = 63
        Me.btnSaveLocal.Text = "Save workstation settings"
        Me.btnSaveLocal.UseVisualStyleBackColor = True
        '
        'btnBackUpNow
        '
        Me.btnBackUpNow.Location = New System.Drawing.Point(6, 556)
        Me.btnBackUpNow.Size = New System.Drawing.Size(136, 23)
        Me.btnBackUpNow.Name = "btnBackUpNow"
        Me.btnBackUpNow.TabIndex = 64
        Me.btnBackUpNow.Text = "Back up now"
        Me.btnBackUpNow.UseVisualStyleBackColor = True
        '
        'btnResetTrainingDatabase
        '
        Me.btnResetTrainingDatabase.Location = New System.Drawing.Point(148, 556)
        Me.btnResetTrainingDatabase.Size = New System.Drawing.Size(136, 23)
        Me.btnResetTrainingDatabase.Name = "btnResetTrainingDatabase"
        Me.btnResetTrainingDatabase.TabIndex = 65
        Me.btnResetTrainingDatabase.Text = "Reset training database"
        Me.btnResetTrainingDatabase.UseVisualStyleBackColor = True
        '
        'btnMakeLocalDB
        '
        Me.btnMakeLocalDB.Location = New System.Drawing.Point(290, 556)
        Me.btnMakeLocalDB.Size = New System.Drawing.Size(136, 23)
        Me.btnMakeLocalDB.Name = "btnMakeLocalDB"
        Me.btnMakeLocalDB.TabIndex = 66
        Me.btnMakeLocalDB.Text = "Make local copy"
        Me.btnMakeLocalDB.UseVisualStyleBackColor = True
        '
        'btnArchiveDB
        '
        Me.btnArchiveDB.Location = New System.Drawing.Point(432, 556)
        Me.btnArchiveDB.Size = New System.Drawing.Size(136, 23)
        Me.btnArchiveDB.Name = "btnArchiveDB"
        Me.btnArchiveDB.TabIndex = 67
        Me.btnArchiveDB.Text = "Archive database"
        Me.btnArchiveDB.UseVisualStyleBackColor = True
        '
        'btnCompact
        '
        Me.btnCompact.Location = New System.Drawing.Point(574, 556)
        Me.btnCompact.Size = New System.Drawing.Size(136, 23)
        Me.btnCompact.Name = "btnCompact"
        Me.btnCompact.TabIndex = 68
        Me.btnCompact.Text = "Compact database"
        Me.btnCompact.UseVisualStyleBackColor = True
        '
        'btnZipData
        '
        Me.btnZipData.Location = New System.Drawing.Point(716, 556)
        Me.btnZipData.Size = New System.Drawing.Size(136, 23)
        Me.btnZipData.Name = "btnZipData"
        Me.btnZipData.TabIndex = 69
        Me.btnZipData.Text = "Send data file"
        Me.btnZipData.UseVisualStyleBackColor = True
        '
        'btnPurgeStock
        '
        Me.btnPurgeStock.Location = New System.Drawing.Point(6, 586)
        Me.btnPurgeStock.Size = New System.Drawing.Size(136, 23)
        Me.btnPurgeStock.Name = "btnPurgeStock"
        Me.btnPurgeStock.TabIndex = 70
        Me.btnPurgeStock.Text = "Purge stock"
        Me.btnPurgeStock.UseVisualStyleBackColor = True
        '
        'btnUnlockNotes
        '
        Me.btnUnlockNotes.Location = New System.Drawing.Point(148, 586)
        Me.btnUnlockNotes.Size = New System.Drawing.Size(136, 23)
        Me.btnUnlockNotes.Name = "btnUnlockNotes"
        Me.btnUnlockNotes.TabIndex = 71
        Me.btnUnlockNotes.Text = "Unlock notes"
        Me.btnUnlockNotes.UseVisualStyleBackColor = True
        '
        'btnCheckPermissions
        '
        Me.btnCheckPermissions.Location = New System.Drawing.Point(290, 586)
        Me.btnCheckPermissions.Size = New System.Drawing.Size(136, 23)
        Me.btnCheckPermissions.Name = "btnCheckPermissions"
        Me.btnCheckPermissions.TabIndex = 72
        Me.btnCheckPermissions.Text = "Check permissions"
        Me.btnCheckPermissions.UseVisualStyleBackColor = True
        '
        'btnAdminRegistry
        '
        Me.btnAdminRegistry.Location = New System.Drawing.Point(432, 586)
        Me.btnAdminRegistry.Size = New System.Drawing.Size(136, 23)
        Me.btnAdminRegistry.Name = "btnAdminRegistry"
        Me.btnAdminRegistry.TabIndex = 73
        Me.btnAdminRegistry.Text = "Admin registry"
        Me.btnAdminRegistry.UseVisualStyleBackColor = True
        '
        'btnNetworkInstall
        '
        Me.btnNetworkInstall.Location = New System.Drawing.Point(574, 586)
        Me.btnNetworkInstall.Size = New System.Drawing.Size(136, 23)
        Me.btnNetworkInstall.Name = "btnNetworkInstall"
        Me.btnNetworkInstall.TabIndex = 74
        Me.btnNetworkInstall.Text = "Network install"
        Me.btnNetworkInstall.UseVisualStyleBackColor = True
        '
        'btnShortcut
        '
        Me.btnShortcut.Location = New System.Drawing.Point(716, 586)
        Me.btnShortcut.Size = New System.Drawing.Size(136, 23)
        Me.btnShortcut.Name = "btnShortcut"
        Me.btnShortcut.TabIndex = 75
        Me.btnShortcut.Text = "Create shortcut"
        Me.btnShortcut.UseVisualStyleBackColor = True
        '
        'txtShortcut
        '
        Me.txtShortcut.Location = New System.Drawing.Point(716, 616)
        Me.txtShortcut.Size = New System.Drawing.Size(136, 20)
        Me.txtShortcut.Name = "txtShortcut"
        Me.txtShortcut.TabIndex = 76
        '
        'btnFix
        '
        Me.btnFix.Location = New System.Drawing.Point(1014, 586)
        Me.btnFix.Size = New System.Drawing.Size(60, 23)
        Me.btnFix.Name = "btnFix"
        Me.btnFix.TabIndex = 77
        Me.btnFix.Text = "Fix"
        Me.btnFix.Visible = False
        Me.btnFix.UseVisualStyleBackColor = True
        '
        'grpProcessEngine
        '
        Me.grpProcessEngine.Controls.Add(Me.lblProEng)
        Me.grpProcessEngine.Controls.Add(Me.radAllData)
        Me.grpProcessEngine.Controls.Add(Me.radAllClosed)
        Me.grpProcessEngine.Controls.Add(Me.radOlderThan)
        Me.grpProcessEngine.Controls.Add(Me.dtpProcessEngine)
        Me.grpProcessEngine.Controls.Add(Me.chkPurgeJobProcesses)
        Me.grpProcessEngine.Controls.Add(Me.txtYears)
        Me.grpProcessEngine.Controls.Add(Me.lblYears)
        Me.grpProcessEngine.Controls.Add(Me.btnPEPurge)
        Me.grpProcessEngine.Controls.Add(Me.lblPEStatus)
        Me.grpProcessEngine.Location = New System.Drawing.Point(860, 470)
        Me.grpProcessEngine.Size = New System.Drawing.Size(380, 190)
        Me.grpProcessEngine.Name = "grpProcessEngine"
        Me.grpProcessEngine.TabIndex = 78
        Me.grpProcessEngine.Enabled = False
        Me.grpProcessEngine.Text = "Process Engine Database"
        '
        'lblProEng
        '
        Me.lblProEng.AutoSize = True
        Me.lblProEng.Location = New System.Drawing.Point(10, 21)
        Me.lblProEng.Name = "lblProEng"
        Me.lblProEng.TabIndex = 79
        Me.lblProEng.Text = "Archive and purge processing records"
        '
        'radAllData
        '
        Me.radAllData.AutoSize = True
        Me.radAllData.Location = New System.Drawing.Point(10, 44)
        Me.radAllData.Name = "radAllData"
        Me.radAllData.TabIndex = 80
        Me.radAllData.Text = "All data"
        Me.radAllData.UseVisualStyleBackColor = True
        '
        'radAllClosed
        '
        Me.radAllClosed.AutoSize = True
        Me.radAllClosed.Location = New System.Drawing.Point(10, 66)
        Me.radAllClosed.Name = "radAllClosed"
        Me.radAllClosed.TabIndex = 81
        Me.radAllClosed.Text = "All closed"
        Me.radAllClosed.UseVisualStyleBackColor = True
        '
        'radOlderThan
        '
        Me.radOlderThan.AutoSize = True
        Me.radOlderThan.Location = New System.Drawing.Point(10, 88)
        Me.radOlderThan.Name = "radOlderThan"
        Me.radOlderThan.TabIndex = 82
        Me.radOlderThan.Text = "Older than"
        Me.radOlderThan.UseVisualStyleBackColor = True
        '
        'dtpProcessEngine
        '
        Me.dtpProcessEngine.Location = New System.Drawing.Point(110, 86)
        Me.dtpProcessEngine.Size = New System.Drawing.Size(150, 20)
        Me.dtpProcessEngine.Name = "dtpProcessEngine"
        Me.dtpProcessEngine.TabIndex = 83
        '
        'chkPurgeJobProcesses
        '
        Me.chkPurgeJobProcesses.AutoSize = True
        Me.chkPurgeJobProcesses.Location = New System.Drawing.Point(10, 114)
        Me.chkPurgeJobProcesses.Name = "chkPurgeJobProcesses"
        Me.chkPurgeJobProcesses.TabIndex = 84
        Me.chkPurgeJobProcesses.Text = "Purge job processes older than"
        Me.chkPurgeJobProcesses.UseVisualStyleBackColor = True
        '
        'txtYears
        '
        Me.txtYears.Location = New System.Drawing.Point(240, 112)
        Me.txtYears.Size = New System.Drawing.Size(40, 20)
        Me.txtYears.Name = "txtYears"
        Me.txtYears.TabIndex = 85
        '
        'lblYears
        '
        Me.lblYears.AutoSize = True
        Me.lblYears.Location = New System.Drawing.Point(285, 115)
        Me.lblYears.Name = "lblYears"
        Me.lblYears.TabIndex = 86
        Me.lblYears.Text = "years"
        '
        'btnPEPurge
        '
        Me.btnPEPurge.Location = New System.Drawing.Point(10, 138)
        Me.btnPEPurge.Size = New System.Drawing.Size(120, 23)
        Me.btnPEPurge.Name = "btnPEPurge"
        Me.btnPEPurge.TabIndex = 87
        Me.btnPEPurge.Text = "Purge"
        Me.btnPEPurge.UseVisualStyleBackColor = True
        '
        'lblPEStatus
        '
        Me.lblPEStatus.AutoSize = True
        Me.lblPEStatus.Location = New System.Drawing.Point(10, 165)
        Me.lblPEStatus.Name = "lblPEStatus"
        Me.lblPEStatus.TabIndex = 88
        Me.lblPEStatus.Text = ""
        '
        'grbGeneral
        '
        Me.grbGeneral.Controls.Add(Me.chkUseMultipleJobCards)
        Me.grbGeneral.Controls.Add(Me.chkFreeText)
        Me.grbGeneral.Controls.Add(Me.chkOneFinish)
        Me.grbGeneral.Controls.Add(Me.chkDateTimeMJC)
        Me.grbGeneral.Controls.Add(Me.chkSerial)
        Me.grbGeneral.Controls.Add(Me.chkReleaseNo)
        Me.grbGeneral.Controls.Add(Me.chkMemoAlerts)
        Me.grbGeneral.Controls.Add(Me.chkFocOnInvoice)
        Me.grbGeneral.Controls.Add(Me.chkCustomerNotes)
        Me.grbGeneral.Controls.Add(Me.chkOrderConfirmation)
        Me.grbGeneral.Controls.Add(Me.chkAutoRef)
        Me.grbGeneral.Controls.Add(Me.chkFinishDescription)
        Me.grbGeneral.Controls.Add(Me.chkQuickAdd)
        Me.grbGeneral.Controls.Add(Me.chkOutlookCalendar)
        Me.grbGeneral.Controls.Add(Me.chkCSVManually)
        Me.grbGeneral.Controls.Add(Me.chkPartNo)
        Me.grbGeneral.Controls.Add(Me.chkPromptUnpriced)
        Me.grbGeneral.Controls.Add(Me.chkSwitchMode)
        Me.grbGeneral.Controls.Add(Me.chkJobBatches)
        Me.grbGeneral.Controls.Add(Me.chkMJCCertificate)
        Me.grbGeneral.Controls.Add(Me.chkPartPrice)
        Me.grbGeneral.Controls.Add(Me.chkUniversalPart)
        Me.grbGeneral.Controls.Add(Me.chkFreeForm)
        Me.grbGeneral.Controls.Add(Me.chkNotCompare)
        Me.grbGeneral.Controls.Add(Me.chkStopUpload)
        Me.grbGeneral.Controls.Add(Me.chkAutoBackUp)
        Me.grbGeneral.Controls.Add(Me.chkMultiDocuments)
        Me.grbGeneral.Controls.Add(Me.chkDelRef)
        Me.grbGeneral.Controls.Add(Me.chkBatchNo)
        Me.grbGeneral.Controls.Add(Me.chkLockDates)
        Me.grbGeneral.Controls.Add(Me.chkClearOutputFiles)
        Me.grbGeneral.Controls.Add(Me.chkPromptForPrice)
        Me.grbGeneral.Controls.Add(Me.chkHiLightProcesses)
        Me.grbGeneral.Controls.Add(Me.chkAttachedDocs)
        Me.grbGeneral.Controls.Add(Me.chkDayBook)
        Me.grbGeneral.Controls.Add(Me.chkDBCO)
        Me.grbGeneral.Controls.Add(Me.chkSubCon)
        Me.grbGeneral.Controls.Add(Me.chkJIPPic)
        Me.grbGeneral.Controls.Add(Me.chkEmailInvoices)
        Me.grbGeneral.Controls.Add(Me.chkPromptCOC)
        Me.grbGeneral.Controls.Add(Me.chkAlerts)
        Me.grbGeneral.Controls.Add(Me.chkDoNotPromptDuplicateOrders)
        Me.grbGeneral.Controls.Add(Me.chkReqMat)
        Me.grbGeneral.Controls.Add(Me.chkUseJobProfileFirst)
        Me.grbGeneral.Controls.Add(Me.chkShowPrices)
        Me.grbGeneral.Controls.Add(Me.chkOutput)
        Me.grbGeneral.Controls.Add(Me.chkPromptPartPrice)
        Me.grbGeneral.Controls.Add(Me.chkNoPrompt)
        Me.grbGeneral.Controls.Add(Me.chkWarnOnStop)
        Me.grbGeneral.Controls.Add(Me.chkAspectRatio)
        Me.grbGeneral.Controls.Add(Me.chkBmpJpg)
        Me.grbGeneral.Controls.Add(Me.chkChatGPT)
        Me.grbGeneral.Controls.Add(Me.chkReqCR)
        Me.grbGeneral.Controls.Add(Me.lblProcessEngine)
        Me.grbGeneral.Controls.Add(Me.chkPE)
        Me.grbGeneral.Controls.Add(Me.chkPEBC)
        Me.grbGeneral.Controls.Add(Me.pnlLocalOptions)
        Me.grbGeneral.Controls.Add(Me.btnSaveOptions)
        Me.grbGeneral.Controls.Add(Me.chkRevealSpecial)
        Me.grbGeneral.Location = New System.Drawing.Point(6, 680)
        Me.grbGeneral.Size = New System.Drawing.Size(1160, 425)
        Me.grbGeneral.Name = "grbGeneral"
        Me.grbGeneral.TabIndex = 89
        Me.grbGeneral.Text = "System options"
        '
        'chkUseMultipleJobCards
        '
        Me.chkUseMultipleJobCards.AutoSize = True
        Me.chkUseMultipleJobCards.Location = New System.Drawing.Point(10, 20)
        Me.chkUseMultipleJobCards.Name = "chkUseMultipleJobCards"
        Me.chkUseMultipleJobCards.TabIndex = 90
        Me.chkUseMultipleJobCards.Text = "Multiple job cards"
        Me.chkUseMultipleJobCards.UseVisualStyleBackColor = True
        '
        'chkFreeText
        '
        Me.chkFreeText.AutoSize = True
        Me.chkFreeText.Location = New System.Drawing.Point(10, 43)
        Me.chkFreeText.Name = "chkFreeText"
        Me.chkFreeText.TabIndex = 91
        Me.chkFreeText.Text = "Free text"
        Me.chkFreeText.UseVisualStyleBackColor = True
        '
        'chkOneFinish
        '
        Me.chkOneFinish.AutoSize = True
        Me.chkOneFinish.Location = New System.Drawing.Point(10, 66)
        Me.chkOneFinish.Name = "chkOneFinish"
        Me.chkOneFinish.TabIndex = 92
        Me.chkOneFinish.Text = "One finish per job card"
        Me.chkOneFinish.UseVisualStyleBackColor = True
        '
        'chkDateTimeMJC
        '
        Me.chkDateTimeMJC.AutoSize = True
        Me.chkDateTimeMJC.Location = New System.Drawing.Point(10, 89)
        Me.chkDateTimeMJC.Name = "chkDateTimeMJC"
        Me.chkDateTimeMJC.TabIndex = 93
        Me.chkDateTimeMJC.Text = "Date and time on job cards"
        Me.chkDateTimeMJC.UseVisualStyleBackColor = True
        '
        'chkSerial
        '
        Me.chkSerial.AutoSize = True
        Me.chkSerial.Location = New System.Drawing.Point(10, 112)
        Me.chkSerial.Name = "chkSerial"
        Me.chkSerial.TabIndex = 94
        Me.chkSerial.Text = "Serial numbers"
        Me.chkSerial.UseVisualStyleBackColor = True
        '
        'chkReleaseNo
        '
        Me.chkReleaseNo.AutoSize = True
        Me.chkReleaseNo.Location = New System.Drawing.Point(10, 135)
        Me.chkReleaseNo.Name = "chkReleaseNo"
        Me.chkReleaseNo.TabIndex = 95
        Me.chkReleaseNo.Text = "Release numbers"
        Me.chkReleaseNo.UseVisualStyleBackColor = True
        '
        'chkMemoAlerts
        '
        Me.chkMemoAlerts.AutoSize = True
        Me.chkMemoAlerts.Location = New System.Drawing.Point(10, 158)
        Me.chkMemoAlerts.Name = "chkMemoAlerts"
        Me.chkMemoAlerts.TabIndex = 96
        Me.chkMemoAlerts.Text = "Memo alerts"
        Me.chkMemoAlerts.UseVisualStyleBackColor = True
        '
        'chkFocOnInvoice
        '
        Me.chkFocOnInvoice.AutoSize = True
        Me.chkFocOnInvoice.Location = New System.Drawing.Point(10, 181)
        Me.chkFocOnInvoice.Name = "chkFocOnInvoice"
        Me.chkFocOnInvoice.TabIndex = 97
        Me.chkFocOnInvoice.Text = "FOC on invoice"
        Me.chkFocOnInvoice.UseVisualStyleBackColor = True
        '
        'chkCustomerNotes
        '
        Me.chkCustomerNotes.AutoSize = True
        Me.chkCustomerNotes.Location = New System.Drawing.Point(10, 227)
        Me.chkCustomerNotes.Name = "chkCustomerNotes"
        Me.chkCustomerNotes.TabIndex = 98
        Me.chkCustomerNotes.Text = "Customer notes"
        Me.chkCustomerNotes.UseVisualStyleBackColor = True
        '
        'chkOrderConfirmation
        '
        Me.chkOrderConfirmation.AutoSize = True
        Me.chkOrderConfirmation.Location = New System.Drawing.Point(10, 319)
        Me.chkOrderConfirmation.Name = "chkOrderConfirmation"
        Me.chkOrderConfirmation.TabIndex = 99
        Me.chkOrderConfirmation.Text = "Order confirmation"
        Me.chkOrderConfirmation.UseVisualStyleBackColor = True
        '
        'chkAutoRef
        '
        Me.chkAutoRef.AutoSize = True
        Me.chkAutoRef.Location = New System.Drawing.Point(10, 342)
        Me.chkAutoRef.Name = "chkAutoRef"
        Me.chkAutoRef.TabIndex = 100
        Me.chkAutoRef.Text = "Automatic reference"
        Me.chkAutoRef.UseVisualStyleBackColor = True
        '
        'chkFinishDescription
        '
        Me.chkFinishDescription.AutoSize = True
        Me.chkFinishDescription.Location = New System.Drawing.Point(10, 365)
        Me.chkFinishDescription.Name = "chkFinishDescription"
        Me.chkFinishDescription.TabIndex = 101
        Me.chkFinishDescription.Text = "Finish description"
        Me.chkFinishDescription.UseVisualStyleBackColor = True
        '
        'chkQuickAdd
        '
        Me.chkQuickAdd.AutoSize = True
        Me.chkQuickAdd.Location = New System.Drawing.Point(240, 20)
        Me.chkQuickAdd.Name = "chkQuickAdd"
        Me.chkQuickAdd.TabIndex = 102
        Me.chkQuickAdd.Text = "Quick add"
        Me.chkQuickAdd.UseVisualStyleBackColor = True
        '
        'chkOutlookCalendar
        '
        Me.chkOutlookCalendar.AutoSize = True
        Me.chkOutlookCalendar.Location = New System.Drawing.Point(240, 43)
        Me.chkOutlookCalendar.Name = "chkOutlookCalendar"
        Me.chkOutlookCalendar.TabIndex = 103
        Me.chkOutlookCalendar.Text = "Outlook calendar"
        Me.chkOutlookCalendar.UseVisualStyleBackColor = True
        '
        'chkCSVManually
        '
        Me.chkCSVManually.AutoSize = True
        Me.chkCSVManually.Location = New System.Drawing.Point(240, 66)
        Me.chkCSVManually.Name = "chkCSVManually"
        Me.chkCSVManually.TabIndex = 104
        Me.chkCSVManually.Text = "Export CSV manually"
        Me.chkCSVManually.UseVisualStyleBackColor = True
        '
        'chkPartNo
        '
        Me.chkPartNo.AutoSize = True
        Me.chkPartNo.Location = New System.Drawing.Point(240, 89)
        Me.chkPartNo.Name = "chkPartNo"
        Me.chkPartNo.TabIndex = 105
        Me.chkPartNo.Text = "Part number"
        Me.chkPartNo.UseVisualStyleBackColor = True
        '
        'chkPromptUnpriced
        '
        Me.chkPromptUnpriced.AutoSize = True
        Me.chkPromptUnpriced.Location = New System.Drawing.Point(240, 112)
        Me.chkPromptUnpriced.Name = "chkPromptUnpriced"
        Me.chkPromptUnpriced.TabIndex = 106
        Me.chkPromptUnpriced.Text = "Prompt for unpriced"
        Me.chkPromptUnpriced.UseVisualStyleBackColor = True
        '
        'chkSwitchMode
        '
        Me.chkSwitchMode.AutoSize = True
        Me.chkSwitchMode.Location = New System.Drawing.Point(240, 135)
        Me.chkSwitchMode.Name = "chkSwitchMode"
        Me.chkSwitchMode.TabIndex = 107
        Me.chkSwitchMode.Text = "Switch mode"
        Me.chkSwitchMode.UseVisualStyleBackColor = True
        '
        'chkJobBatches
        '
        Me.chkJobBatches.AutoSize = True
        Me.chkJobBatches.Location = New System.Drawing.Point(240, 181)
        Me.chkJobBatches.Name = "chkJobBatches"
        Me.chkJobBatches.TabIndex = 108
        Me.chkJobBatches.Text = "Job batches"
        Me.chkJobBatches.UseVisualStyleBackColor = True
        '
        'chkMJCCertificate
        '
        Me.chkMJCCertificate.AutoSize = True
        Me.chkMJCCertificate.Location = New System.Drawing.Point(240, 204)
        Me.chkMJCCertificate.Name = "chkMJCCertificate"
        Me.chkMJCCertificate.TabIndex = 109
        Me.chkMJCCertificate.Text = "Certificate per job card"
        Me.chkMJCCertificate.UseVisualStyleBackColor = True
        '
        'chkPartPrice
        '
        Me.chkPartPrice.AutoSize = True
        Me.chkPartPrice.Location = New System.Drawing.Point(240, 227)
        Me.chkPartPrice.Name = "chkPartPrice"
        Me.chkPartPrice.TabIndex = 110
        Me.chkPartPrice.Text = "Part price"
        Me.chkPartPrice.UseVisualStyleBackColor = True
        '
        'chkUniversalPart
        '
        Me.chkUniversalPart.AutoSize = True
        Me.chkUniversalPart.Location = New System.Drawing.Point(240, 250)
        Me.chkUniversalPart.Name = "chkUniversalPart"
        Me.chkUniversalPart.TabIndex = 111
        Me.chkUniversalPart.Text = "Universal part"
        Me.chkUniversalPart.UseVisualStyleBackColor = True
        '
        'chkFreeForm
        '
        Me.chkFreeForm.AutoSize = True
        Me.chkFreeForm.Location = New System.Drawing.Point(240, 273)
        Me.chkFreeForm.Name = "chkFreeForm"
        Me.chkFreeForm.TabIndex = 112
        Me.chkFreeForm.Text = "Free form"
        Me.chkFreeForm.UseVisualStyleBackColor = True
        '
        'chkNotCompare
        '
        Me.chkNotCompare.AutoSize = True
        Me.chkNotCompare.Location = New System.Drawing.Point(240, 319)
        Me.chkNotCompare.Name = "chkNotCompare"
        Me.chkNotCompare.TabIndex = 113
        Me.chkNotCompare.Text = "Do not compare prices"
        Me.chkNotCompare.UseVisualStyleBackColor = True
        '
        'chkStopUpload
        '
        Me.chkStopUpload.AutoSize = True
        Me.chkStopUpload.Location = New System.Drawing.Point(240, 342)
        Me.chkStopUpload.Name = "chkStopUpload"
        Me.chkStopUpload.TabIndex = 114
        Me.chkStopUpload.Text = "Stop data upload"
        Me.chkStopUpload.Visible = False
        Me.chkStopUpload.UseVisualStyleBackColor = True
        '
        'chkAutoBackUp
        '
        Me.chkAutoBackUp.AutoSize = True
        Me.chkAutoBackUp.Location = New System.Drawing.Point(470, 20)
        Me.chkAutoBackUp.Name = "chkAutoBackUp"
        Me.chkAutoBackUp.TabIndex = 115
        Me.chkAutoBackUp.Text = "Automatic back up"
        Me.chkAutoBackUp.UseVisualStyleBackColor = True
        '
        'chkMultiDocuments
        '
        Me.chkMultiDocuments.AutoSize = True
        Me.chkMultiDocuments.Location = New System.Drawing.Point(470, 66)
        Me.chkMultiDocuments.Name = "chkMultiDocuments"
        Me.chkMultiDocuments.TabIndex = 116
        Me.chkMultiDocuments.Text = "Multiple documents"
        Me.chkMultiDocuments.UseVisualStyleBackColor = True
        '
        'chkDelRef
        '
        Me.chkDelRef.AutoSize = True
        Me.chkDelRef.Location = New System.Drawing.Point(470, 89)
        Me.chkDelRef.Name = "chkDelRef"
        Me.chkDelRef.TabIndex = 117
        Me.chkDelRef.Text = "Delivery reference"
        Me.chkDelRef.UseVisualStyleBackColor = True
        '
        'chkBatchNo
        '
        Me.chkBatchNo.AutoSize = True
        Me.chkBatchNo.Location = New System.Drawing.Point(470, 112)
        Me.chkBatchNo.Name = "chkBatchNo"
        Me.chkBatchNo.TabIndex = 118
        Me.chkBatchNo.Text = "Batch numbers"
        Me.chkBatchNo.UseVisualStyleBackColor = True
        '
        'chkLockDates
        '
        Me.chkLockDates.AutoSize = True
        Me.chkLockDates.Location = New System.Drawing.Point(470, 135)
        Me.chkLockDates.Name = "chkLockDates"
        Me.chkLockDates.TabIndex = 119
        Me.chkLockDates.Text = "Lock dates"
        Me.chkLockDates.UseVisualStyleBackColor = True
        '
        'chkClearOutputFiles
        '
        Me.chkClearOutputFiles.AutoSize = True
        Me.chkClearOutputFiles.Location = New System.Drawing.Point(470, 158)
        Me.chkClearOutputFiles.Name = "chkClearOutputFiles"
        Me.chkClearOutputFiles.TabIndex = 120
        Me.chkClearOutputFiles.Text = "Clear output files"
        Me.chkClearOutputFiles.UseVisualStyleBackColor = True
        '
        'chkPromptForPrice
        '
        Me.chkPromptForPrice.AutoSize = True
        Me.chkPromptForPrice.Location = New System.Drawing.Point(470, 181)
        Me.chkPromptForPrice.Name = "chkPromptForPrice"
        Me.chkPromptForPrice.TabIndex = 121
        Me.chkPromptForPrice.Text = "Prompt for price"
        Me.chkPromptForPrice.UseVisualStyleBackColor = True
        '
        'chkHiLightProcesses
        '
        Me.chkHiLightProcesses.AutoSize = True
        Me.chkHiLightProcesses.Location = New System.Drawing.Point(470, 204)
        Me.chkHiLightProcesses.Name = "chkHiLightProcesses"
        Me.chkHiLightProcesses.TabIndex = 122
        Me.chkHiLightProcesses.Text = "Highlight processes"
        Me.chkHiLightProcesses.UseVisualStyleBackColor = True
        '
        'chkAttachedDocs
        '
        Me.chkAttachedDocs.AutoSize = True
        Me.chkAttachedDocs.Location = New System.Drawing.Point(470, 227)
        Me.chkAttachedDocs.Name = "chkAttachedDocs"
        Me.chkAttachedDocs.TabIndex = 123
        Me.chkAttachedDocs.Text = "Attached documents"
        Me.chkAttachedDocs.UseVisualStyleBackColor = True
        '
        'chkDayBook
        '
        Me.chkDayBook.AutoSize = True
        Me.chkDayBook.Location = New System.Drawing.Point(470, 250)
        Me.chkDayBook.Name = "chkDayBook"
        Me.chkDayBook.TabIndex = 124
        Me.chkDayBook.Text = "Day book"
        Me.chkDayBook.UseVisualStyleBackColor = True
        '
        'chkDBCO
        '
        Me.chkDBCO.AutoSize = True
        Me.chkDBCO.Location = New System.Drawing.Point(470, 273)
        Me.chkDBCO.Name = "chkDBCO"
        Me.chkDBCO.TabIndex = 125
        Me.chkDBCO.Text = "Day book credit notes only"
        Me.chkDBCO.UseVisualStyleBackColor = True
        '
        'chkSubCon
        '
        Me.chkSubCon.AutoSize = True
        Me.chkSubCon.Location = New System.Drawing.Point(470, 296)
        Me.chkSubCon.Name = "chkSubCon"
        Me.chkSubCon.TabIndex = 126
        Me.chkSubCon.Text = "Subcontract"
        Me.chkSubCon.UseVisualStyleBackColor = True
        '
        'chkJIPPic
        '
        Me.chkJIPPic.AutoSize = True
        Me.chkJIPPic.Location = New System.Drawing.Point(470, 319)
        Me.chkJIPPic.Name = "chkJIPPic"
        Me.chkJIPPic.TabIndex = 127
        Me.chkJIPPic.Text = "Job picture"
        Me.chkJIPPic.UseVisualStyleBackColor = True
        '
        'chkEmailInvoices
        '
        Me.chkEmailInvoices.AutoSize = True
        Me.chkEmailInvoices.Location = New System.Drawing.Point(470, 342)
        Me.chkEmailInvoices.Name = "chkEmailInvoices"
        Me.chkEmailInvoices.TabIndex = 128
        Me.chkEmailInvoices.Text = "E-mail invoices"
        Me.chkEmailInvoices.UseVisualStyleBackColor = True
        '
        'chkPromptCOC
        '
        Me.chkPromptCOC.AutoSize = True
        Me.chkPromptCOC.Location = New System.Drawing.Point(470, 365)
        Me.chkPromptCOC.Name = "chkPromptCOC"
        Me.chkPromptCOC.TabIndex = 129
        Me.chkPromptCOC.Text = "Prompt for certificate"
        Me.chkPromptCOC.UseVisualStyleBackColor = True
        '
        'chkAlerts
        '
        Me.chkAlerts.AutoSize = True
        Me.chkAlerts.Location = New System.Drawing.Point(700, 20)
        Me.chkAlerts.Name = "chkAlerts"
        Me.chkAlerts.TabIndex = 130
        Me.chkAlerts.Text = "Alerts"
        Me.chkAlerts.UseVisualStyleBackColor = True
        '
        'chkDoNotPromptDuplicateOrders
        '
        Me.chkDoNotPromptDuplicateOrders.AutoSize = True
        Me.chkDoNotPromptDuplicateOrders.Location = New System.Drawing.Point(700, 43)
        Me.chkDoNotPromptDuplicateOrders.Name = "chkDoNotPromptDuplicateOrders"
        Me.chkDoNotPromptDuplicateOrders.TabIndex = 131
        Me.chkDoNotPromptDuplicateOrders.Text = "Do not prompt duplicate orders"
        Me.chkDoNotPromptDuplicateOrders.UseVisualStyleBackColor = True
        '
        'chkReqMat
        '
        Me.chkReqMat.AutoSize = True
        Me.chkReqMat.Location = New System.Drawing.Point(700, 66)
        Me.chkReqMat.Name = "chkReqMat"
        Me.chkReqMat.TabIndex = 132
        Me.chkReqMat.Text = "Material required"
        Me.chkReqMat.UseVisualStyleBackColor = True
        '
        'chkUseJobProfileFirst
        '
        Me.chkUseJobProfileFirst.AutoSize = True
        Me.chkUseJobProfileFirst.Location = New System.Drawing.Point(700, 89)
        Me.chkUseJobProfileFirst.Name = "chkUseJobProfileFirst"
        Me.chkUseJobProfileFirst.TabIndex = 133
        Me.chkUseJobProfileFirst.Text = "Use job profile first"
        Me.chkUseJobProfileFirst.UseVisualStyleBackColor = True
        '
        'chkShowPrices
        '
        Me.chkShowPrices.AutoSize = True
        Me.chkShowPrices.Location = New System.Drawing.Point(700, 112)
        Me.chkShowPrices.Name = "chkShowPrices"
        Me.chkShowPrices.TabIndex = 134
        Me.chkShowPrices.Text = "Show prices"
        Me.chkShowPrices.UseVisualStyleBackColor = True
        '
        'chkOutput
        '
        Me.chkOutput.AutoSize = True
        Me.chkOutput.Location = New System.Drawing.Point(700, 135)
        Me.chkOutput.Name = "chkOutput"
        Me.chkOutput.TabIndex = 135
        Me.chkOutput.Text = "Shared output folder"
        Me.chkOutput.UseVisualStyleBackColor = True
        '
        'chkPromptPartPrice
        '
        Me.chkPromptPartPrice.AutoSize = True
        Me.chkPromptPartPrice.Location = New System.Drawing.Point(700, 158)
        Me.chkPromptPartPrice.Name = "chkPromptPartPrice"
        Me.chkPromptPartPrice.TabIndex = 136
        Me.chkPromptPartPrice.Text = "Prompt part price"
        Me.chkPromptPartPrice.UseVisualStyleBackColor = True
        '
        'chkNoPrompt
        '
        Me.chkNoPrompt.AutoSize = True
        Me.chkNoPrompt.Location = New System.Drawing.Point(700, 181)
        Me.chkNoPrompt.Name = "chkNoPrompt"
        Me.chkNoPrompt.TabIndex = 137
        Me.chkNoPrompt.Text = "No prompt"
        Me.chkNoPrompt.UseVisualStyleBackColor = True
        '
        'chkWarnOnStop
        '
        Me.chkWarnOnStop.AutoSize = True
        Me.chkWarnOnStop.Location = New System.Drawing.Point(700, 204)
        Me.chkWarnOnStop.Name = "chkWarnOnStop"
        Me.chkWarnOnStop.TabIndex = 138
        Me.chkWarnOnStop.Text = "Warn on stop"
        Me.chkWarnOnStop.UseVisualStyleBackColor = True
        '
        'chkAspectRatio
        '
        Me.chkAspectRatio.AutoSize = True
        Me.chkAspectRatio.Location = New System.Drawing.Point(700, 227)
        Me.chkAspectRatio.Name = "chkAspectRatio"
        Me.chkAspectRatio.TabIndex = 139
        Me.chkAspectRatio.Text = "Keep aspect ratio"
        Me.chkAspectRatio.UseVisualStyleBackColor = True
        '
        'chkBmpJpg
        '
        Me.chkBmpJpg.AutoSize = True
        Me.chkBmpJpg.Location = New System.Drawing.Point(700, 250)
        Me.chkBmpJpg.Name = "chkBmpJpg"
        Me.chkBmpJpg.TabIndex = 140
        Me.chkBmpJpg.Text = "BMP as JPG"
        Me.chkBmpJpg.UseVisualStyleBackColor = True
        '
        'chkChatGPT
        '
        Me.chkChatGPT.AutoSize = True
        Me.chkChatGPT.Location = New System.Drawing.Point(700, 273)
        Me.chkChatGPT.Name = "chkChatGPT"
        Me.chkChatGPT.TabIndex = 141
        Me.chkChatGPT.Text = "Ask ChatGPT"
        Me.chkChatGPT.UseVisualStyleBackColor = True
        '
        'chkReqCR
        '
        Me.chkReqCR.AutoSize = True
        Me.chkReqCR.Location = New System.Drawing.Point(700, 296)
        Me.chkReqCR.Name = "chkReqCR"
        Me.chkReqCR.TabIndex = 142
        Me.chkReqCR.Text = "Contract review required"
        Me.chkReqCR.UseVisualStyleBackColor = True
        '
        'lblProcessEngine
        '
        Me.lblProcessEngine.AutoSize = True
        Me.lblProcessEngine.Location = New System.Drawing.Point(700, 321)
        Me.lblProcessEngine.Name = "lblProcessEngine"
        Me.lblProcessEngine.TabIndex = 143
        Me.lblProcessEngine.Text = "Process Engine:"
        '
        'chkPE
        '
        Me.chkPE.AutoSize = True
        Me.chkPE.Location = New System.Drawing.Point(700, 342)
        Me.chkPE.Name = "chkPE"
        Me.chkPE.TabIndex = 144
        Me.chkPE.Text = "Process Engine"
        Me.chkPE.UseVisualStyleBackColor = True
        '
        'chkPEBC
        '
        Me.chkPEBC.AutoSize = True
        Me.chkPEBC.Location = New System.Drawing.Point(700, 365)
        Me.chkPEBC.Name = "chkPEBC"
        Me.chkPEBC.TabIndex = 145
        Me.chkPEBC.Text = "Process Engine barcodes"
        Me.chkPEBC.UseVisualStyleBackColor = True
        '
        'pnlLocalOptions
        '
        Me.pnlLocalOptions.Controls.Add(Me.radLocalOptions)
        Me.pnlLocalOptions.Controls.Add(Me.radNetworkOptions)
        Me.pnlLocalOptions.Location = New System.Drawing.Point(10, 390)
        Me.pnlLocalOptions.Size = New System.Drawing.Size(300, 26)
        Me.pnlLocalOptions.Name = "pnlLocalOptions"
        Me.pnlLocalOptions.TabIndex = 146
        '
        'radLocalOptions
        '
        Me.radLocalOptions.AutoSize = True
        Me.radLocalOptions.Location = New System.Drawing.Point(3, 3)
        Me.radLocalOptions.Name = "radLocalOptions"
        Me.radLocalOptions.TabIndex = 147
        Me.radLocalOptions.Text = "Local options"
        Me.radLocalOptions.UseVisualStyleBackColor = True
        '
        'radNetworkOptions
        '
        Me.radNetworkOptions.AutoSize = True
        Me.radNetworkOptions.Location = New System.Drawing.Point(140, 3)
        Me.radNetworkOptions.Name = "radNetworkOptions"
        Me.radNetworkOptions.TabIndex = 148
        Me.radNetworkOptions.Text = "Network options"
        Me.radNetworkOptions.UseVisualStyleBackColor = True
        '
        'btnSaveOptions
        '
        Me.btnSaveOptions.Location = New System.Drawing.Point(320, 390)
        Me.btnSaveOptions.Size = New System.Drawing.Size(120, 23)
        Me.btnSaveOptions.Name = "btnSaveOptions"
        Me.btnSaveOptions.TabIndex = 149
        Me.btnSaveOptions.Text = "Save options"
        Me.btnSaveOptions.UseVisualStyleBackColor = True
        '
        'chkRevealSpecial
        '
        Me.chkRevealSpecial.AutoSize = True
        Me.chkRevealSpecial.Location = New System.Drawing.Point(460, 394)
        Me.chkRevealSpecial.Name = "chkRevealSpecial"
        Me.chkRevealSpecial.TabIndex = 150
        Me.chkRevealSpecial.Text = "Reveal special options"
        Me.chkRevealSpecial.UseVisualStyleBackColor = True
        '
        'grbInvoiceSettings
        '
        Me.grbInvoiceSettings.Controls.Add(Me.lblOtherUsedCurrency)
        Me.grbInvoiceSettings.Controls.Add(Me.cboCurrency)
        Me.grbInvoiceSettings.Controls.Add(Me.lblCurrConv)
        Me.grbInvoiceSettings.Controls.Add(Me.txtConv)
        Me.grbInvoiceSettings.Controls.Add(Me.lblVAT)
        Me.grbInvoiceSettings.Controls.Add(Me.txtVatRate)
        Me.grbInvoiceSettings.Controls.Add(Me.lblNextInvoiceNo)
        Me.grbInvoiceSettings.Controls.Add(Me.txtNextInvoiceNo)
        Me.grbInvoiceSettings.Controls.Add(Me.lblNextCreditNo)
        Me.grbInvoiceSettings.Controls.Add(Me.txtNextCreditNo)
        Me.grbInvoiceSettings.Controls.Add(Me.lblMustIncludeNo)
        Me.grbInvoiceSettings.Controls.Add(Me.lblDefaultCharge)
        Me.grbInvoiceSettings.Controls.Add(Me.txtDefaultCharge)
        Me.grbInvoiceSettings.Controls.Add(Me.lblHighlightPriority)
        Me.grbInvoiceSettings.Controls.Add(Me.txtPriorityVal)
        Me.grbInvoiceSettings.Controls.Add(Me.lblAdminPassword)
        Me.grbInvoiceSettings.Controls.Add(Me.txtAdminPassword)
        Me.grbInvoiceSettings.Controls.Add(Me.lblQuoteDays)
        Me.grbInvoiceSettings.Controls.Add(Me.txtQuoteDays)
        Me.grbInvoiceSettings.Controls.Add(Me.lblPriceDays)
        Me.grbInvoiceSettings.Controls.Add(Me.txtPriceDays)
        Me.grbInvoiceSettings.Controls.Add(Me.lblTurnaround)
        Me.grbInvoiceSettings.Controls.Add(Me.cboAlerter)
        Me.grbInvoiceSettings.Controls.Add(Me.lblSetAllDueDays)
        Me.grbInvoiceSettings.Controls.Add(Me.txtPaymentDue)
        Me.grbInvoiceSettings.Controls.Add(Me.btnApplyAll)
        Me.grbInvoiceSettings.Controls.Add(Me.lblJCI)
        Me.grbInvoiceSettings.Controls.Add(Me.txtJCIText)
        Me.grbInvoiceSettings.Controls.Add(Me.picJCI)
        Me.grbInvoiceSettings.Controls.Add(Me.btnSaveInvoiceSettings)
        Me.grbInvoiceSettings.Location = New System.Drawing.Point(6, 6)
        Me.grbInvoiceSettings.Size = New System.Drawing.Size(400, 525)
        Me.grbInvoiceSettings.Name = "grbInvoiceSettings"
        Me.grbInvoiceSettings.TabIndex = 151
        Me.grbInvoiceSettings.Text = "Invoice settings"
        '
        'lblOtherUsedCurrency
        '
        Me.lblOtherUsedCurrency.AutoSize = True
        Me.lblOtherUsedCurrency.Location = New System.Drawing.Point(10, 23)
        Me.lblOtherUsedCurrency.Name = "lblOtherUsedCurrency"
        Me.lblOtherUsedCurrency.TabIndex = 152
        Me.lblOtherUsedCurrency.Text = "Currency"
        '
        'cboCurrency
        '
        Me.cboCurrency.Location = New System.Drawing.Point(170, 20)
        Me.cboCurrency.Size = New System.Drawing.Size(120, 21)
        Me.cboCurrency.Name = "cboCurrency"
        Me.cboCurrency.TabIndex = 153
        '
        'lblCurrConv
        '
        Me.lblCurrConv.AutoSize = True
        Me.lblCurrConv.Location = New System.Drawing.Point(10, 49)
        Me.lblCurrConv.Name = "lblCurrConv"
        Me.lblCurrConv.TabIndex = 154
        Me.lblCurrConv.Text = "Conversion rate"
        '
        'txtConv
        '
        Me.txtConv.Location = New System.Drawing.Point(170, 46)
        Me.txtConv.Size = New System.Drawing.Size(120, 20)
        Me.txtConv.Name = "txtConv"
        Me.txtConv.TabIndex = 155
        '
        'lblVAT
        '
        Me.lblVAT.AutoSize = True
        Me.lblVAT.Location = New System.Drawing.Point(10, 75)
        Me.lblVAT.Name = "lblVAT"
        Me.lblVAT.TabIndex = 156
        Me.lblVAT.Text = "VAT rate"
        '
        'txtVatRate
        '
        Me.txtVatRate.Location = New System.Drawing.Point(170, 72)
        Me.txtVatRate.Size = New System.Drawing.Size(120, 20)
        Me.txtVatRate.Name = "txtVatRate"
        Me.txtVatRate.TabIndex = 157
        '
        'lblNextInvoiceNo
        '
        Me.lblNextInvoiceNo.AutoSize = True
        Me.lblNextInvoiceNo.Location = New System.Drawing.Point(10, 101)
        Me.lblNextInvoiceNo.Name = "lblNextInvoiceNo"
        Me.lblNextInvoiceNo.TabIndex = 158
        Me.lblNextInvoiceNo.Text = "Next invoice number"
        '
        'txtNextInvoiceNo
        '
        Me.txtNextInvoiceNo.Location = New System.Drawing.Point(170, 98)
        Me.txtNextInvoiceNo.Size = New System.Drawing.Size(120, 20)
        Me.txtNextInvoiceNo.Name = "txtNextInvoiceNo"
        Me.txtNextInvoiceNo.TabIndex = 159
        '
        'lblNextCreditNo
        '
        Me.lblNextCreditNo.AutoSize = True
        Me.lblNextCreditNo.Location = New System.Drawing.Point(10, 127)
        Me.lblNextCreditNo.Name = "lblNextCreditNo"
        Me.lblNextCreditNo.TabIndex = 160
        Me.lblNextCreditNo.Text = "Next credit note number"
        '
        'txtNextCreditNo
        '
        Me.txtNextCreditNo.Location = New System.Drawing.Point(170, 124)
        Me.txtNextCreditNo.Size = New System.Drawing.Size(120, 20)
        Me.txtNextCreditNo.Name = "txtNextCreditNo"
        Me.txtNextCreditNo.TabIndex = 161
        '
        'lblMustIncludeNo
        '
        Me.lblMustIncludeNo.AutoSize = True
        Me.lblMustIncludeNo.Location = New System.Drawing.Point(170, 150)
        Me.lblMustIncludeNo.Name = "lblMustIncludeNo"
        Me.lblMustIncludeNo.TabIndex = 162
        Me.lblMustIncludeNo.Text = "Five digits"
        '
        'lblDefaultCharge
        '
        Me.lblDefaultCharge.AutoSize = True
        Me.lblDefaultCharge.Location = New System.Drawing.Point(10, 173)
        Me.lblDefaultCharge.Name = "lblDefaultCharge"
        Me.lblDefaultCharge.TabIndex = 163
        Me.lblDefaultCharge.Text = "Minimum charge"
        '
        'txtDefaultCharge
        '
        Me.txtDefaultCharge.Location = New System.Drawing.Point(170, 170)
        Me.txtDefaultCharge.Size = New System.Drawing.Size(120, 20)
        Me.txtDefaultCharge.Name = "txtDefaultCharge"
        Me.txtDefaultCharge.TabIndex = 164
        '
        'lblHighlightPriority
        '
        Me.lblHighlightPriority.AutoSize = True
        Me.lblHighlightPriority.Location = New System.Drawing.Point(10, 199)
        Me.lblHighlightPriority.Name = "lblHighlightPriority"
        Me.lblHighlightPriority.TabIndex = 165
        Me.lblHighlightPriority.Text = "Highlight priority"
        '
        'txtPriorityVal
        '
        Me.txtPriorityVal.Location = New System.Drawing.Point(170, 196)
        Me.txtPriorityVal.Size = New System.Drawing.Size(120, 20)
        Me.txtPriorityVal.Name = "txtPriorityVal"
        Me.txtPriorityVal.TabIndex = 166
        '
        'lblAdminPassword
        '
        Me.lblAdminPassword.AutoSize = True
        Me.lblAdminPassword.Location = New System.Drawing.Point(10, 225)
        Me.lblAdminPassword.Name = "lblAdminPassword"
        Me.lblAdminPassword.TabIndex = 167
        Me.lblAdminPassword.Text = "Admin password"
        '
        'txtAdminPassword
        '
        Me.txtAdminPassword.Location = New System.Drawing.Point(170, 222)
        Me.txtAdminPassword.Size = New System.Drawing.Size(120, 20)
        Me.txtAdminPassword.Name = "txtAdminPassword"
        Me.txtAdminPassword.TabIndex = 168
        Me.txtAdminPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        '
        'lblQuoteDays
        '
        Me.lblQuoteDays.AutoSize = True
        Me.lblQuoteDays.Location = New System.Drawing.Point(10, 251)
        Me.lblQuoteDays.Name = "lblQuoteDays"
        Me.lblQuoteDays.TabIndex = 169
        Me.lblQuoteDays.Text = "Quotation valid days"
        '
        'txtQuoteDays
        '
        Me.txtQuoteDays.Location = New System.Drawing.Point(170, 248)
        Me.txtQuoteDays.Size = New System.Drawing.Size(120, 20)
        Me.txtQuoteDays.Name = "txtQuoteDays"
        Me.txtQuoteDays.TabIndex = 170
        '
        'lblPriceDays
        '
        Me.lblPriceDays.AutoSize = True
        Me.lblPriceDays.Location = New System.Drawing.Point(10, 277)
        Me.lblPriceDays.Name = "lblPriceDays"
        Me.lblPriceDays.TabIndex = 171
        Me.lblPriceDays.Text = "Price prompt days"
        '
        'txtPriceDays
        '
        Me.txtPriceDays.Location = New System.Drawing.Point(170, 274)
        Me.txtPriceDays.Size = New System.Drawing.Size(120, 20)
        Me.txtPriceDays.Name = "txtPriceDays"
        Me.txtPriceDays.TabIndex = 172
        '
        'lblTurnaround
        '
        Me.lblTurnaround.AutoSize = True
        Me.lblTurnaround.Location = New System.Drawing.Point(10, 303)
        Me.lblTurnaround.Name = "lblTurnaround"
        Me.lblTurnaround.TabIndex = 173
        Me.lblTurnaround.Text = "Alert turnaround"
        '
        'cboAlerter
        '
        Me.cboAlerter.Location = New System.Drawing.Point(170, 300)
        Me.cboAlerter.Size = New System.Drawing.Size(200, 21)
        Me.cboAlerter.Name = "cboAlerter"
        Me.cboAlerter.TabIndex = 174
        '
        'lblSetAllDueDays
        '
        Me.lblSetAllDueDays.AutoSize = True
        Me.lblSetAllDueDays.Location = New System.Drawing.Point(10, 329)
        Me.lblSetAllDueDays.Name = "lblSetAllDueDays"
        Me.lblSetAllDueDays.TabIndex = 175
        Me.lblSetAllDueDays.Text = "Payment terms, all customers"
        '
        'txtPaymentDue
        '
        Me.txtPaymentDue.Location = New System.Drawing.Point(170, 326)
        Me.txtPaymentDue.Size = New System.Drawing.Size(60, 20)
        Me.txtPaymentDue.Name = "txtPaymentDue"
        Me.txtPaymentDue.TabIndex = 176
        '
        'btnApplyAll
        '
        Me.btnApplyAll.Location = New System.Drawing.Point(236, 325)
        Me.btnApplyAll.Size = New System.Drawing.Size(90, 23)
        Me.btnApplyAll.Name = "btnApplyAll"
        Me.btnApplyAll.TabIndex = 177
        Me.btnApplyAll.Text = "Apply to all"
        Me.btnApplyAll.UseVisualStyleBackColor = True
        '
        'lblJCI
        '
        Me.lblJCI.AutoSize = True
        Me.lblJCI.Location = New System.Drawing.Point(10, 359)
        Me.lblJCI.Name = "lblJCI"
        Me.lblJCI.TabIndex = 178
        Me.lblJCI.Text = "JCI certificate text"
        '
        'txtJCIText
        '
        Me.txtJCIText.Location = New System.Drawing.Point(170, 356)
        Me.txtJCIText.Size = New System.Drawing.Size(220, 60)
        Me.txtJCIText.Multiline = True
        Me.txtJCIText.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtJCIText.Name = "txtJCIText"
        Me.txtJCIText.TabIndex = 179
        '
        'picJCI
        '
        Me.picJCI.Location = New System.Drawing.Point(170, 422)
        Me.picJCI.Size = New System.Drawing.Size(100, 60)
        Me.picJCI.Name = "picJCI"
        Me.picJCI.TabIndex = 180
        Me.picJCI.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        '
        'btnSaveInvoiceSettings
        '
        Me.btnSaveInvoiceSettings.Location = New System.Drawing.Point(170, 488)
        Me.btnSaveInvoiceSettings.Size = New System.Drawing.Size(150, 23)
        Me.btnSaveInvoiceSettings.Name = "btnSaveInvoiceSettings"
        Me.btnSaveInvoiceSettings.TabIndex = 181
        Me.btnSaveInvoiceSettings.Text = "Save settings"
        Me.btnSaveInvoiceSettings.UseVisualStyleBackColor = True
        '
        'grbAccounts
        '
        Me.grbAccounts.Controls.Add(Me.lblAccountsPassword)
        Me.grbAccounts.Controls.Add(Me.txtAccountsPassword)
        Me.grbAccounts.Controls.Add(Me.lblAccPackages)
        Me.grbAccounts.Controls.Add(Me.radSage)
        Me.grbAccounts.Controls.Add(Me.radXero)
        Me.grbAccounts.Controls.Add(Me.radXeroX)
        Me.grbAccounts.Controls.Add(Me.radXeroMP)
        Me.grbAccounts.Controls.Add(Me.chkXeroMP)
        Me.grbAccounts.Controls.Add(Me.chkDeptCodeAsNom)
        Me.grbAccounts.Controls.Add(Me.pnlSage)
        Me.grbAccounts.Location = New System.Drawing.Point(6, 537)
        Me.grbAccounts.Size = New System.Drawing.Size(400, 310)
        Me.grbAccounts.Name = "grbAccounts"
        Me.grbAccounts.TabIndex = 182
        Me.grbAccounts.Text = "Accounts"
        '
        'lblAccountsPassword
        '
        Me.lblAccountsPassword.AutoSize = True
        Me.lblAccountsPassword.Location = New System.Drawing.Point(10, 75)
        Me.lblAccountsPassword.Name = "lblAccountsPassword"
        Me.lblAccountsPassword.TabIndex = 183
        Me.lblAccountsPassword.Text = "Accounts password"
        '
        'txtAccountsPassword
        '
        Me.txtAccountsPassword.Location = New System.Drawing.Point(120, 72)
        Me.txtAccountsPassword.Size = New System.Drawing.Size(150, 20)
        Me.txtAccountsPassword.Name = "txtAccountsPassword"
        Me.txtAccountsPassword.TabIndex = 184
        Me.txtAccountsPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        '
        'lblAccPackages
        '
        Me.lblAccPackages.AutoSize = True
        Me.lblAccPackages.Location = New System.Drawing.Point(10, 102)
        Me.lblAccPackages.Name = "lblAccPackages"
        Me.lblAccPackages.TabIndex = 185
        Me.lblAccPackages.Text = "Accounts package"
        '
        'radSage
        '
        Me.radSage.AutoSize = True
        Me.radSage.Location = New System.Drawing.Point(120, 99)
        Me.radSage.Name = "radSage"
        Me.radSage.TabIndex = 186
        Me.radSage.Text = "Sage"
        Me.radSage.UseVisualStyleBackColor = True
        '
        'radXero
        '
        Me.radXero.AutoSize = True
        Me.radXero.Location = New System.Drawing.Point(185, 99)
        Me.radXero.Name = "radXero"
        Me.radXero.TabIndex = 187
        Me.radXero.Text = "Xero"
        Me.radXero.UseVisualStyleBackColor = True
        '
        'radXeroX
        '
        Me.radXeroX.AutoSize = True
        Me.radXeroX.Location = New System.Drawing.Point(250, 99)
        Me.radXeroX.Name = "radXeroX"
        Me.radXeroX.TabIndex = 188
        Me.radXeroX.Text = "Xero X"
        Me.radXeroX.UseVisualStyleBackColor = True
        '
        'radXeroMP
        '
        Me.radXeroMP.AutoSize = True
        Me.radXeroMP.Location = New System.Drawing.Point(325, 99)
        Me.radXeroMP.Name = "radXeroMP"
        Me.radXeroMP.TabIndex = 189
        Me.radXeroMP.Text = "Xero MP"
        Me.radXeroMP.UseVisualStyleBackColor = True
        '
        'chkXeroMP
        '
        Me.chkXeroMP.AutoSize = True
        Me.chkXeroMP.Location = New System.Drawing.Point(120, 122)
        Me.chkXeroMP.Name = "chkXeroMP"
        Me.chkXeroMP.TabIndex = 190
        Me.chkXeroMP.Text = "Xero MP export"
        Me.chkXeroMP.UseVisualStyleBackColor = True
        '
        'chkDeptCodeAsNom
        '
        Me.chkDeptCodeAsNom.AutoSize = True
        Me.chkDeptCodeAsNom.Location = New System.Drawing.Point(120, 145)
        Me.chkDeptCodeAsNom.Name = "chkDeptCodeAsNom"
        Me.chkDeptCodeAsNom.TabIndex = 191
        Me.chkDeptCodeAsNom.Text = "Department code as nominal"
        Me.chkDeptCodeAsNom.UseVisualStyleBackColor = True
        '
        'pnlSage
        '
        Me.pnlSage.Controls.Add(Me.lblSageDSN)
        Me.pnlSage.Controls.Add(Me.cboSageDSN)
        Me.pnlSage.Controls.Add(Me.lblSageUid)
        Me.pnlSage.Controls.Add(Me.txtSageUser)
        Me.pnlSage.Controls.Add(Me.lblSagePwd)
        Me.pnlSage.Controls.Add(Me.txtSagePassword)
        Me.pnlSage.Controls.Add(Me.btnTestSage)
        Me.pnlSage.Controls.Add(Me.picSage)
        Me.pnlSage.Location = New System.Drawing.Point(6, 170)
        Me.pnlSage.Size = New System.Drawing.Size(385, 130)
        Me.pnlSage.Name = "pnlSage"
        Me.pnlSage.TabIndex = 192
        Me.pnlSage.Visible = False
        '
        'lblSageDSN
        '
        Me.lblSageDSN.AutoSize = True
        Me.lblSageDSN.Location = New System.Drawing.Point(5, 8)
        Me.lblSageDSN.Name = "lblSageDSN"
        Me.lblSageDSN.TabIndex = 193
        Me.lblSageDSN.Text = "Sage DSN"
        '
        'cboSageDSN
        '
        Me.cboSageDSN.Location = New System.Drawing.Point(100, 5)
        Me.cboSageDSN.Size = New System.Drawing.Size(180, 21)
        Me.cboSageDSN.Name = "cboSageDSN"
        Me.cboSageDSN.TabIndex = 194
        '
        'lblSageUid
        '
        Me.lblSageUid.AutoSize = True
        Me.lblSageUid.Location = New System.Drawing.Point(5, 34)
        Me.lblSageUid.Name = "lblSageUid"
        Me.lblSageUid.TabIndex = 195
        Me.lblSageUid.Text = "User ID"
        '
        'txtSageUser
        '
        Me.txtSageUser.Location = New System.Drawing.Point(100, 31)
        Me.txtSageUser.Size = New System.Drawing.Size(180, 20)
        Me.txtSageUser.Name = "txtSageUser"
        Me.txtSageUser.TabIndex = 196
        '
        'lblSagePwd
        '
        Me.lblSagePwd.AutoSize = True
        Me.lblSagePwd.Location = New System.Drawing.Point(5, 60)
        Me.lblSagePwd.Name = "lblSagePwd"
        Me.lblSagePwd.TabIndex = 197
        Me.lblSagePwd.Text = "Password"
        '
        'txtSagePassword
        '
        Me.txtSagePassword.Location = New System.Drawing.Point(100, 57)
        Me.txtSagePassword.Size = New System.Drawing.Size(180, 20)
        Me.txtSagePassword.Name = "txtSagePassword"
        Me.txtSagePassword.TabIndex = 198
        Me.txtSagePassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        '
        'btnTestSage
        '
        Me.btnTestSage.Location = New System.Drawing.Point(100, 84)
        Me.btnTestSage.Size = New System.Drawing.Size(120, 23)
        Me.btnTestSage.Name = "btnTestSage"
        Me.btnTestSage.TabIndex = 199
        Me.btnTestSage.Text = "Test Sage"
        Me.btnTestSage.UseVisualStyleBackColor = True
        '
        'picSage
        '
        Me.picSage.Location = New System.Drawing.Point(300, 5)
        Me.picSage.Size = New System.Drawing.Size(70, 70)
        Me.picSage.Name = "picSage"
        Me.picSage.TabIndex = 200
        Me.picSage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        '
        'radTaxCodes
        '
        Me.radTaxCodes.AutoSize = True
        Me.radTaxCodes.Location = New System.Drawing.Point(420, 10)
        Me.radTaxCodes.Name = "radTaxCodes"
        Me.radTaxCodes.TabIndex = 201
        Me.radTaxCodes.Text = "Tax codes"
        Me.radTaxCodes.UseVisualStyleBackColor = True
        '
        'radNominalAcc
        '
        Me.radNominalAcc.AutoSize = True
        Me.radNominalAcc.Location = New System.Drawing.Point(520, 10)
        Me.radNominalAcc.Name = "radNominalAcc"
        Me.radNominalAcc.TabIndex = 202
        Me.radNominalAcc.Text = "Nominal accounts"
        Me.radNominalAcc.UseVisualStyleBackColor = True
        '
        'radDeptCodes
        '
        Me.radDeptCodes.AutoSize = True
        Me.radDeptCodes.Location = New System.Drawing.Point(650, 10)
        Me.radDeptCodes.Name = "radDeptCodes"
        Me.radDeptCodes.TabIndex = 203
        Me.radDeptCodes.Text = "Department codes"
        Me.radDeptCodes.UseVisualStyleBackColor = True
        '
        'radTransactions
        '
        Me.radTransactions.AutoSize = True
        Me.radTransactions.Location = New System.Drawing.Point(790, 10)
        Me.radTransactions.Name = "radTransactions"
        Me.radTransactions.TabIndex = 204
        Me.radTransactions.Text = "Transaction types"
        Me.radTransactions.UseVisualStyleBackColor = True
        '
        'dgvRef
        '
        Me.dgvRef.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvRef.Location = New System.Drawing.Point(420, 36)
        Me.dgvRef.Size = New System.Drawing.Size(520, 250)
        Me.dgvRef.Name = "dgvRef"
        Me.dgvRef.TabIndex = 205
        Me.dgvRef.AllowUserToAddRows = False
        Me.dgvRef.ReadOnly = True
        '
        'lblRefName
        '
        Me.lblRefName.AutoSize = True
        Me.lblRefName.Location = New System.Drawing.Point(420, 297)
        Me.lblRefName.Name = "lblRefName"
        Me.lblRefName.TabIndex = 206
        Me.lblRefName.Text = "Name"
        '
        'txtRef
        '
        Me.txtRef.Location = New System.Drawing.Point(520, 294)
        Me.txtRef.Size = New System.Drawing.Size(200, 20)
        Me.txtRef.Name = "txtRef"
        Me.txtRef.TabIndex = 207
        '
        'lblRefVal
        '
        Me.lblRefVal.AutoSize = True
        Me.lblRefVal.Location = New System.Drawing.Point(420, 323)
        Me.lblRefVal.Name = "lblRefVal"
        Me.lblRefVal.TabIndex = 208
        Me.lblRefVal.Text = "Value"
        '
        'txtRefVal
        '
        Me.txtRefVal.Location = New System.Drawing.Point(520, 320)
        Me.txtRefVal.Size = New System.Drawing.Size(80, 20)
        Me.txtRefVal.Name = "txtRefVal"
        Me.txtRefVal.TabIndex = 209
        '
        'lblRefNotes
        '
        Me.lblRefNotes.AutoSize = True
        Me.lblRefNotes.Location = New System.Drawing.Point(420, 349)
        Me.lblRefNotes.Name = "lblRefNotes"
        Me.lblRefNotes.TabIndex = 210
        Me.lblRefNotes.Text = "Notes"
        '
        'txtRefNotes
        '
        Me.txtRefNotes.Location = New System.Drawing.Point(520, 346)
        Me.txtRefNotes.Size = New System.Drawing.Size(300, 20)
        Me.txtRefNotes.Name = "txtRefNotes"
        Me.txtRefNotes.TabIndex = 211
        '
        'btnAddUpdateRef
        '
        Me.btnAddUpdateRef.Location = New System.Drawing.Point(520, 372)
        Me.btnAddUpdateRef.Size = New System.Drawing.Size(90, 23)
        Me.btnAddUpdateRef.Name = "btnAddUpdateRef"
        Me.btnAddUpdateRef.TabIndex = 212
        Me.btnAddUpdateRef.Text = "Add"
        Me.btnAddUpdateRef.Enabled = False
        Me.btnAddUpdateRef.UseVisualStyleBackColor = True
        '
        'btnDeleteRef
        '
        Me.btnDeleteRef.Location = New System.Drawing.Point(615, 372)
        Me.btnDeleteRef.Size = New System.Drawing.Size(90, 23)
        Me.btnDeleteRef.Name = "btnDeleteRef"
        Me.btnDeleteRef.TabIndex = 213
        Me.btnDeleteRef.Text = "Delete"
        Me.btnDeleteRef.Enabled = False
        Me.btnDeleteRef.UseVisualStyleBackColor = True
        '
        'btnRefreshRef
        '
        Me.btnRefreshRef.Location = New System.Drawing.Point(710, 372)
        Me.btnRefreshRef.Size = New System.Drawing.Size(90, 23)
        Me.btnRefreshRef.Name = "btnRefreshRef"
        Me.btnRefreshRef.TabIndex = 214
        Me.btnRefreshRef.Text = "Refresh"
        Me.btnRefreshRef.Enabled = False
        Me.btnRefreshRef.UseVisualStyleBackColor = True
        '
        'grbPrintOutput
        '
        Me.grbPrintOutput.Controls.Add(Me.lblEmailServer)
        Me.grbPrintOutput.Controls.Add(Me.txtSMTP)
        Me.grbPrintOutput.Controls.Add(Me.lblPort)
        Me.grbPrintOutput.Controls.Add(Me.txtSMTPPort)
        Me.grbPrintOutput.Controls.Add(Me.lblSMTPUsername)
        Me.grbPrintOutput.Controls.Add(Me.txtSMTPUsername)
        Me.grbPrintOutput.Controls.Add(Me.lblSMTPPassword)
        Me.grbPrintOutput.Controls.Add(Me.txtSMTPPassword)
        Me.grbPrintOutput.Controls.Add(Me.lblGeneralEmail)
        Me.grbPrintOutput.Controls.Add(Me.txtDefaultEmail)
        Me.grbPrintOutput.Controls.Add(Me.lblTestEmail)
        Me.grbPrintOutput.Controls.Add(Me.txtTestEmail)
        Me.grbPrintOutput.Controls.Add(Me.btnTestEmail)
        Me.grbPrintOutput.Controls.Add(Me.chkCCin)
        Me.grbPrintOutput.Controls.Add(Me.txtCCEmail)
        Me.grbPrintOutput.Controls.Add(Me.chkBCCin)
        Me.grbPrintOutput.Controls.Add(Me.txtBCCEmail)
        Me.grbPrintOutput.Controls.Add(Me.lblPDFPrinter)
        Me.grbPrintOutput.Controls.Add(Me.cboPDFPrinter)
        Me.grbPrintOutput.Controls.Add(Me.lblPdfWriteTime)
        Me.grbPrintOutput.Controls.Add(Me.txtPDFWriteTime)
        Me.grbPrintOutput.Controls.Add(Me.lblMS)
        Me.grbPrintOutput.Controls.Add(Me.lblEmailSettings)
        Me.grbPrintOutput.Controls.Add(Me.chkUseSMTPEmail)
        Me.grbPrintOutput.Controls.Add(Me.chkUseOutlook)
        Me.grbPrintOutput.Controls.Add(Me.chkSSL)
        Me.grbPrintOutput.Controls.Add(Me.chkTryEmailFirst)
        Me.grbPrintOutput.Controls.Add(Me.btnSaveEmailSettings)
        Me.grbPrintOutput.Controls.Add(Me.lblInvoiceEmail)
        Me.grbPrintOutput.Controls.Add(Me.txtEmailBody)
        Me.grbPrintOutput.Controls.Add(Me.lblQuotationEmail)
        Me.grbPrintOutput.Controls.Add(Me.txtQuoteEmail)
        Me.grbPrintOutput.Controls.Add(Me.lblDeliveryEmail)
        Me.grbPrintOutput.Controls.Add(Me.txtDeliveryEmail)
        Me.grbPrintOutput.Controls.Add(Me.lblCertificateEmail)
        Me.grbPrintOutput.Controls.Add(Me.txtCertificateEmail)
        Me.grbPrintOutput.Controls.Add(Me.lblPurchaseEmail)
        Me.grbPrintOutput.Controls.Add(Me.txtPurchaseEmail)
        Me.grbPrintOutput.Location = New System.Drawing.Point(420, 410)
        Me.grbPrintOutput.Size = New System.Drawing.Size(820, 340)
        Me.grbPrintOutput.Name = "grbPrintOutput"
        Me.grbPrintOutput.TabIndex = 215
        Me.grbPrintOutput.Text = "E-mail and PDF output"
        '
        'lblEmailServer
        '
        Me.lblEmailServer.AutoSize = True
        Me.lblEmailServer.Location = New System.Drawing.Point(10, 23)
        Me.lblEmailServer.Name = "lblEmailServer"
        Me.lblEmailServer.TabIndex = 216
        Me.lblEmailServer.Text = "SMTP server"
        '
        'txtSMTP
        '
        Me.txtSMTP.Location = New System.Drawing.Point(120, 20)
        Me.txtSMTP.Size = New System.Drawing.Size(200, 20)
        Me.txtSMTP.Name = "txtSMTP"
        Me.txtSMTP.TabIndex = 217
        '
        'lblPort
        '
        Me.lblPort.AutoSize = True
        Me.lblPort.Location = New System.Drawing.Point(10, 49)
        Me.lblPort.Name = "lblPort"
        Me.lblPort.TabIndex = 218
        Me.lblPort.Text = "Port"
        '
        'txtSMTPPort
        '
        Me.txtSMTPPort.Location = New System.Drawing.Point(120, 46)
        Me.txtSMTPPort.Size = New System.Drawing.Size(200, 20)
        Me.txtSMTPPort.Name = "txtSMTPPort"
        Me.txtSMTPPort.TabIndex = 219
        '
        'lblSMTPUsername
        '
        Me.lblSMTPUsername.AutoSize = True
        Me.lblSMTPUsername.Location = New System.Drawing.Point(10, 75)
        Me.lblSMTPUsername.Name = "lblSMTPUsername"
        Me.lblSMTPUsername.TabIndex = 220
        Me.lblSMTPUsername.Text = "SMTP user name"
        '
        'txtSMTPUsername
        '
        Me.txtSMTPUsername.Location = New System.Drawing.Point(120, 72)
        Me.txtSMTPUsername.Size = New System.Drawing.Size(200, 20)
        Me.txtSMTPUsername.Name = "txtSMTPUsername"
        Me.txtSMTPUsername.TabIndex = 221
        '
        'lblSMTPPassword
        '
        Me.lblSMTPPassword.AutoSize = True
        Me.lblSMTPPassword.Location = New System.Drawing.Point(10, 101)
        Me.lblSMTPPassword.Name = "lblSMTPPassword"
        Me.lblSMTPPassword.TabIndex = 222
        Me.lblSMTPPassword.Text = "SMTP password"
        '
        'txtSMTPPassword
        '
        Me.txtSMTPPassword.Location = New System.Drawing.Point(120, 98)
        Me.txtSMTPPassword.Size = New System.Drawing.Size(200, 20)
        Me.txtSMTPPassword.Name = "txtSMTPPassword"
        Me.txtSMTPPassword.TabIndex = 223
        '
        'lblGeneralEmail
        '
        Me.lblGeneralEmail.AutoSize = True
        Me.lblGeneralEmail.Location = New System.Drawing.Point(10, 127)
        Me.lblGeneralEmail.Name = "lblGeneralEmail"
        Me.lblGeneralEmail.TabIndex = 224
        Me.lblGeneralEmail.Text = "Default e-mail"
        '
        'txtDefaultEmail
        '
        Me.txtDefaultEmail.Location = New System.Drawing.Point(120, 124)
        Me.txtDefaultEmail.Size = New System.Drawing.Size(200, 20)
        Me.txtDefaultEmail.Name = "txtDefaultEmail"
        Me.txtDefaultEmail.TabIndex = 225
        '
        'lblTestEmail
        '
        Me.lblTestEmail.AutoSize = True
        Me.lblTestEmail.Location = New System.Drawing.Point(10, 153)
        Me.lblTestEmail.Name = "lblTestEmail"
        Me.lblTestEmail.TabIndex = 226
        Me.lblTestEmail.Text = "Test e-mail to"
        '
        'txtTestEmail
        '
        Me.txtTestEmail.Location = New System.Drawing.Point(120, 150)
        Me.txtTestEmail.Size = New System.Drawing.Size(200, 20)
        Me.txtTestEmail.Name = "txtTestEmail"
        Me.txtTestEmail.TabIndex = 227
        '
        'btnTestEmail
        '
        Me.btnTestEmail.Location = New System.Drawing.Point(326, 149)
        Me.btnTestEmail.Size = New System.Drawing.Size(70, 23)
        Me.btnTestEmail.Name = "btnTestEmail"
        Me.btnTestEmail.TabIndex = 228
        Me.btnTestEmail.Text = "Test"
        Me.btnTestEmail.UseVisualStyleBackColor = True
        '
        'chkCCin
        '
        Me.chkCCin.AutoSize = True
        Me.chkCCin.Location = New System.Drawing.Point(10, 176)
        Me.chkCCin.Name = "chkCCin"
        Me.chkCCin.TabIndex = 229
        Me.chkCCin.Text = "CC"
        Me.chkCCin.UseVisualStyleBackColor = True
        '
        'txtCCEmail
        '
        Me.txtCCEmail.Location = New System.Drawing.Point(120, 176)
        Me.txtCCEmail.Size = New System.Drawing.Size(200, 20)
        Me.txtCCEmail.Name = "txtCCEmail"
        Me.txtCCEmail.TabIndex = 230
        '
        'chkBCCin
        '
        Me.chkBCCin.AutoSize = True
        Me.chkBCCin.Location = New System.Drawing.Point(10, 202)
        Me.chkBCCin.Name = "chkBCCin"
        Me.chkBCCin.TabIndex = 231
        Me.chkBCCin.Text = "BCC"
        Me.chkBCCin.UseVisualStyleBackColor = True
        '
        'txtBCCEmail
        '
        Me.txtBCCEmail.Location = New System.Drawing.Point(120, 202)
        Me.txtBCCEmail.Size = New System.Drawing.Size(200, 20)
        Me.txtBCCEmail.Name = "txtBCCEmail"
        Me.txtBCCEmail.TabIndex = 232
        '
        'lblPDFPrinter
        '
        Me.lblPDFPrinter.AutoSize = True
        Me.lblPDFPrinter.Location = New System.Drawing.Point(10, 231)
        Me.lblPDFPrinter.Name = "lblPDFPrinter"
        Me.lblPDFPrinter.TabIndex = 233
        Me.lblPDFPrinter.Text = "PDF printer"
        '
        'cboPDFPrinter
        '
        Me.cboPDFPrinter.Location = New System.Drawing.Point(120, 228)
        Me.cboPDFPrinter.Size = New System.Drawing.Size(200, 21)
        Me.cboPDFPrinter.Name = "cboPDFPrinter"
        Me.cboPDFPrinter.TabIndex = 234
        '
        'lblPdfWriteTime
        '
        Me.lblPdfWriteTime.AutoSize = True
        Me.lblPdfWriteTime.Location = New System.Drawing.Point(10, 257)
        Me.lblPdfWriteTime.Name = "lblPdfWriteTime"
        Me.lblPdfWriteTime.TabIndex = 235
        Me.lblPdfWriteTime.Text = "PDF write time"
        '
        'txtPDFWriteTime
        '
        Me.txtPDFWriteTime.Location = New System.Drawing.Point(120, 254)
        Me.txtPDFWriteTime.Size = New System.Drawing.Size(60, 20)
        Me.txtPDFWriteTime.Name = "txtPDFWriteTime"
        Me.txtPDFWriteTime.TabIndex = 236
        '
        'lblMS
        '
        Me.lblMS.AutoSize = True
        Me.lblMS.Location = New System.Drawing.Point(185, 257)
        Me.lblMS.Name = "lblMS"
        Me.lblMS.TabIndex = 237
        Me.lblMS.Text = "ms"
        '
        'lblEmailSettings
        '
        Me.lblEmailSettings.AutoSize = True
        Me.lblEmailSettings.Location = New System.Drawing.Point(10, 283)
        Me.lblEmailSettings.Name = "lblEmailSettings"
        Me.lblEmailSettings.TabIndex = 238
        Me.lblEmailSettings.Text = "Send by"
        '
        'chkUseSMTPEmail
        '
        Me.chkUseSMTPEmail.AutoSize = True
        Me.chkUseSMTPEmail.Location = New System.Drawing.Point(120, 280)
        Me.chkUseSMTPEmail.Name = "chkUseSMTPEmail"
        Me.chkUseSMTPEmail.TabIndex = 239
        Me.chkUseSMTPEmail.Text = "SMTP"
        Me.chkUseSMTPEmail.UseVisualStyleBackColor = True
        '
        'chkUseOutlook
        '
        Me.chkUseOutlook.AutoSize = True
        Me.chkUseOutlook.Location = New System.Drawing.Point(180, 280)
        Me.chkUseOutlook.Name = "chkUseOutlook"
        Me.chkUseOutlook.TabIndex = 240
        Me.chkUseOutlook.Text = "Outlook"
        Me.chkUseOutlook.UseVisualStyleBackColor = True
        '
        'chkSSL
        '
        Me.chkSSL.AutoSize = True
        Me.chkSSL.Location = New System.Drawing.Point(260, 280)
        Me.chkSSL.Name = "chkSSL"
        Me.chkSSL.TabIndex = 241
        Me.chkSSL.Text = "SSL"
        Me.chkSSL.UseVisualStyleBackColor = True
        '
        'chkTryEmailFirst
        '
        Me.chkTryEmailFirst.AutoSize = True
        Me.chkTryEmailFirst.Location = New System.Drawing.Point(120, 303)
        Me.chkTryEmailFirst.Name = "chkTryEmailFirst"
        Me.chkTryEmailFirst.TabIndex = 242
        Me.chkTryEmailFirst.Text = "Try e-mail first"
        Me.chkTryEmailFirst.UseVisualStyleBackColor = True
        '
        'btnSaveEmailSettings
        '
        Me.btnSaveEmailSettings.Location = New System.Drawing.Point(120, 329)
        Me.btnSaveEmailSettings.Size = New System.Drawing.Size(150, 23)
        Me.btnSaveEmailSettings.Name = "btnSaveEmailSettings"
        Me.btnSaveEmailSettings.TabIndex = 243
        Me.btnSaveEmailSettings.Text = "Save e-mail settings"
        Me.btnSaveEmailSettings.UseVisualStyleBackColor = True
        '
        'lblInvoiceEmail
        '
        Me.lblInvoiceEmail.AutoSize = True
        Me.lblInvoiceEmail.Location = New System.Drawing.Point(420, 23)
        Me.lblInvoiceEmail.Name = "lblInvoiceEmail"
        Me.lblInvoiceEmail.TabIndex = 244
        Me.lblInvoiceEmail.Text = "Invoice e-mail"
        '
        'txtEmailBody
        '
        Me.txtEmailBody.Location = New System.Drawing.Point(540, 20)
        Me.txtEmailBody.Size = New System.Drawing.Size(270, 56)
        Me.txtEmailBody.Multiline = True
        Me.txtEmailBody.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtEmailBody.Name = "txtEmailBody"
        Me.txtEmailBody.TabIndex = 245
        '
        'lblQuotationEmail
        '
        Me.lblQuotationEmail.AutoSize = True
        Me.lblQuotationEmail.Location = New System.Drawing.Point(420, 85)
        Me.lblQuotationEmail.Name = "lblQuotationEmail"
        Me.lblQuotationEmail.TabIndex = 246
        Me.lblQuotationEmail.Text = "Quotation e-mail"
        '
        'txtQuoteEmail
        '
        Me.txtQuoteEmail.Location = New System.Drawing.Point(540, 82)
        Me.txtQuoteEmail.Size = New System.Drawing.Size(270, 56)
        Me.txtQuoteEmail.Multiline = True
        Me.txtQuoteEmail.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtQuoteEmail.Name = "txtQuoteEmail"
        Me.txtQuoteEmail.TabIndex = 247
        '
        'lblDeliveryEmail
        '
        Me.lblDeliveryEmail.AutoSize = True
        Me.lblDeliveryEmail.Location = New System.Drawing.Point(420, 147)
        Me.lblDeliveryEmail.Name = "lblDeliveryEmail"
        Me.lblDeliveryEmail.TabIndex = 248
        Me.lblDeliveryEmail.Text = "Delivery note e-mail"
        '
        'txtDeliveryEmail
        '
        Me.txtDeliveryEmail.Location = New System.Drawing.Point(540, 144)
        Me.txtDeliveryEmail.Size = New System.Drawing.Size(270, 56)
        Me.txtDeliveryEmail.Multiline = True
        Me.txtDeliveryEmail.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDeliveryEmail.Name = "txtDeliveryEmail"
        Me.txtDeliveryEmail.TabIndex = 249
        '
        'lblCertificateEmail
        '
        Me.lblCertificateEmail.AutoSize = True
        Me.lblCertificateEmail.Location = New System.Drawing.Point(420, 209)
        Me.lblCertificateEmail.Name = "lblCertificateEmail"
        Me.lblCertificateEmail.TabIndex = 250
        Me.lblCertificateEmail.Text = "Certificate e-mail"
        '
        'txtCertificateEmail
        '
        Me.txtCertificateEmail.Location = New System.Drawing.Point(540, 206)
        Me.txtCertificateEmail.Size = New System.Drawing.Size(270, 56)
        Me.txtCertificateEmail.Multiline = True
        Me.txtCertificateEmail.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtCertificateEmail.Name = "txtCertificateEmail"
        Me.txtCertificateEmail.TabIndex = 251
        '
        'lblPurchaseEmail
        '
        Me.lblPurchaseEmail.AutoSize = True
        Me.lblPurchaseEmail.Location = New System.Drawing.Point(420, 271)
        Me.lblPurchaseEmail.Name = "lblPurchaseEmail"
        Me.lblPurchaseEmail.TabIndex = 252
        Me.lblPurchaseEmail.Text = "Purchase order e-mail"
        '
        'txtPurchaseEmail
        '
        Me.txtPurchaseEmail.Location = New System.Drawing.Point(540, 268)
        Me.txtPurchaseEmail.Size = New System.Drawing.Size(270, 56)
        Me.txtPurchaseEmail.Multiline = True
        Me.txtPurchaseEmail.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtPurchaseEmail.Name = "txtPurchaseEmail"
        Me.txtPurchaseEmail.TabIndex = 253
        '
        'grbAIAPIKey
        '
        Me.grbAIAPIKey.Controls.Add(Me.txtAIAPIKey)
        Me.grbAIAPIKey.Location = New System.Drawing.Point(6, 853)
        Me.grbAIAPIKey.Size = New System.Drawing.Size(400, 50)
        Me.grbAIAPIKey.Name = "grbAIAPIKey"
        Me.grbAIAPIKey.TabIndex = 254
        Me.grbAIAPIKey.Text = "AI API key"
        '
        'txtAIAPIKey
        '
        Me.txtAIAPIKey.Location = New System.Drawing.Point(10, 20)
        Me.txtAIAPIKey.Size = New System.Drawing.Size(380, 20)
        Me.txtAIAPIKey.Name = "txtAIAPIKey"
        Me.txtAIAPIKey.TabIndex = 255
        '
        'grbUsers
        '
        Me.grbUsers.Controls.Add(Me.lblUsersname)
        Me.grbUsers.Controls.Add(Me.txtUsername)
        Me.grbUsers.Controls.Add(Me.lblUserPass)
        Me.grbUsers.Controls.Add(Me.txtPassword)
        Me.grbUsers.Controls.Add(Me.lblUType)
        Me.grbUsers.Controls.Add(Me.cboUserType)
        Me.grbUsers.Controls.Add(Me.lblUserEmail)
        Me.grbUsers.Controls.Add(Me.txtUserEmail)
        Me.grbUsers.Controls.Add(Me.lblUserSection)
        Me.grbUsers.Controls.Add(Me.chkAllUserCB)
        Me.grbUsers.Controls.Add(Me.pnlModules)
        Me.grbUsers.Controls.Add(Me.btnAddEditUser)
        Me.grbUsers.Controls.Add(Me.btnDeleteUserSel)
        Me.grbUsers.Controls.Add(Me.btnResetRefUser)
        Me.grbUsers.Controls.Add(Me.panSignStamp)
        Me.grbUsers.Controls.Add(Me.dgvUsers)
        Me.grbUsers.Controls.Add(Me.chkHighligtUsers)
        Me.grbUsers.Controls.Add(Me.dgvWorkStations)
        Me.grbUsers.Controls.Add(Me.chkArchivedWorkstations)
        Me.grbUsers.Controls.Add(Me.btnArchiveWorkstations)
        Me.grbUsers.Controls.Add(Me.lblUserName)
        Me.grbUsers.Controls.Add(Me.lblPassword)
        Me.grbUsers.Controls.Add(Me.lblUserType)
        Me.grbUsers.Controls.Add(Me.txtxUserName)
        Me.grbUsers.Controls.Add(Me.txtXPassword)
        Me.grbUsers.Controls.Add(Me.dgvXUsers)
        Me.grbUsers.Controls.Add(Me.btnAddUpdateUser)
        Me.grbUsers.Controls.Add(Me.btnDeleteUser)
        Me.grbUsers.Controls.Add(Me.btnResetUser)
        Me.grbUsers.Location = New System.Drawing.Point(6, 6)
        Me.grbUsers.Size = New System.Drawing.Size(1228, 582)
        Me.grbUsers.Name = "grbUsers"
        Me.grbUsers.TabIndex = 256
        Me.grbUsers.Text = "Users"
        '
        'lblUsersname
        '
        Me.lblUsersname.AutoSize = True
        Me.lblUsersname.Location = New System.Drawing.Point(10, 23)
        Me.lblUsersname.Name = "lblUsersname"
        Me.lblUsersname.TabIndex = 257
        Me.lblUsersname.Text = "User name"
        '
        'txtUsername
        '
        Me.txtUsername.Location = New System.Drawing.Point(100, 20)
        Me.txtUsername.Size = New System.Drawing.Size(180, 20)
        Me.txtUsername.Name = "txtUsername"
        Me.txtUsername.TabIndex = 258
        '
        'lblUserPass
        '
        Me.lblUserPass.AutoSize = True
        Me.lblUserPass.Location = New System.Drawing.Point(10, 49)
        Me.lblUserPass.Name = "lblUserPass"
        Me.lblUserPass.TabIndex = 259
        Me.lblUserPass.Text = "Password"
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(100, 46)
        Me.txtPassword.Size = New System.Drawing.Size(180, 20)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.TabIndex = 260
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        '
        'lblUType
        '
        Me.lblUType.AutoSize = True
        Me.lblUType.Location = New System.Drawing.Point(10, 75)
        Me.lblUType.Name = "lblUType"
        Me.lblUType.TabIndex = 261
        Me.lblUType.Text = "User type"
        '
        'cboUserType
        '
        Me.cboUserType.Location = New System.Drawing.Point(100, 72)
        Me.cboUserType.Size = New System.Drawing.Size(180, 21)
        Me.cboUserType.Name = "cboUserType"
        Me.cboUserType.TabIndex = 262
        '
        'lblUserEmail
        '
        Me.lblUserEmail.AutoSize = True
        Me.lblUserEmail.Location = New System.Drawing.Point(10, 101)
        Me.lblUserEmail.Name = "lblUserEmail"
        Me.lblUserEmail.TabIndex = 263
        Me.lblUserEmail.Text = "E-mail"
        '
        'txtUserEmail
        '
        Me.txtUserEmail.Location = New System.Drawing.Point(100, 98)
        Me.txtUserEmail.Size = New System.Drawing.Size(180, 20)
        Me.txtUserEmail.Name = "txtUserEmail"
        Me.txtUserEmail.TabIndex = 264
        '
        'lblUserSection
        '
        Me.lblUserSection.AutoSize = True
        Me.lblUserSection.Location = New System.Drawing.Point(10, 127)
        Me.lblUserSection.Name = "lblUserSection"
        Me.lblUserSection.TabIndex = 265
        Me.lblUserSection.Text = "Permissions"
        '
        'chkAllUserCB
        '
        Me.chkAllUserCB.AutoSize = True
        Me.chkAllUserCB.Location = New System.Drawing.Point(100, 124)
        Me.chkAllUserCB.Name = "chkAllUserCB"
        Me.chkAllUserCB.TabIndex = 266
        Me.chkAllUserCB.Text = "All"
        Me.chkAllUserCB.UseVisualStyleBackColor = True
        '
        'pnlModules
        '
        Me.pnlModules.Controls.Add(Me.chkAddEditCustomers)
        Me.pnlModules.Controls.Add(Me.chkHidePartNotes)
        Me.pnlModules.Controls.Add(Me.chkViewCustomers)
        Me.pnlModules.Controls.Add(Me.chkViewParts)
        Me.pnlModules.Controls.Add(Me.chkProcessEngine)
        Me.pnlModules.Controls.Add(Me.chkPEAdmin)
        Me.pnlModules.Controls.Add(Me.chkDelJobs)
        Me.pnlModules.Location = New System.Drawing.Point(10, 148)
        Me.pnlModules.Size = New System.Drawing.Size(520, 230)
        Me.pnlModules.Name = "pnlModules"
        Me.pnlModules.TabIndex = 267
        '
        'chkAddEditCustomers
        '
        Me.chkAddEditCustomers.AutoSize = True
        Me.chkAddEditCustomers.Location = New System.Drawing.Point(345, 71)
        Me.chkAddEditCustomers.Name = "chkAddEditCustomers"
        Me.chkAddEditCustomers.TabIndex = 268
        Me.chkAddEditCustomers.Text = "Add and edit customers"
        Me.chkAddEditCustomers.UseVisualStyleBackColor = True
        '
        'chkHidePartNotes
        '
        Me.chkHidePartNotes.AutoSize = True
        Me.chkHidePartNotes.Location = New System.Drawing.Point(345, 93)
        Me.chkHidePartNotes.Name = "chkHidePartNotes"
        Me.chkHidePartNotes.TabIndex = 269
        Me.chkHidePartNotes.Text = "Hide part notes"
        Me.chkHidePartNotes.UseVisualStyleBackColor = True
        '
        'chkViewCustomers
        '
        Me.chkViewCustomers.AutoSize = True
        Me.chkViewCustomers.Location = New System.Drawing.Point(345, 115)
        Me.chkViewCustomers.Name = "chkViewCustomers"
        Me.chkViewCustomers.TabIndex = 270
        Me.chkViewCustomers.Text = "View customers"
        Me.chkViewCustomers.UseVisualStyleBackColor = True
        '
        'chkViewParts
        '
        Me.chkViewParts.AutoSize = True
        Me.chkViewParts.Location = New System.Drawing.Point(345, 137)
        Me.chkViewParts.Name = "chkViewParts"
        Me.chkViewParts.TabIndex = 271
        Me.chkViewParts.Text = "View parts"
        Me.chkViewParts.UseVisualStyleBackColor = True
        '
        'chkProcessEngine
        '
        Me.chkProcessEngine.AutoSize = True
        Me.chkProcessEngine.Location = New System.Drawing.Point(345, 159)
        Me.chkProcessEngine.Name = "chkProcessEngine"
        Me.chkProcessEngine.TabIndex = 272
        Me.chkProcessEngine.Text = "Process Engine"
        Me.chkProcessEngine.UseVisualStyleBackColor = True
        '
        'chkPEAdmin
        '
        Me.chkPEAdmin.AutoSize = True
        Me.chkPEAdmin.Location = New System.Drawing.Point(345, 181)
        Me.chkPEAdmin.Name = "chkPEAdmin"
        Me.chkPEAdmin.TabIndex = 273
        Me.chkPEAdmin.Text = "Process Engine admin"
        Me.chkPEAdmin.UseVisualStyleBackColor = True
        '
        'chkDelJobs
        '
        Me.chkDelJobs.AutoSize = True
        Me.chkDelJobs.Location = New System.Drawing.Point(345, 203)
        Me.chkDelJobs.Name = "chkDelJobs"
        Me.chkDelJobs.TabIndex = 274
        Me.chkDelJobs.Text = "Delete jobs"
        Me.chkDelJobs.UseVisualStyleBackColor = True
        '
        'btnAddEditUser
        '
        Me.btnAddEditUser.Location = New System.Drawing.Point(10, 384)
        Me.btnAddEditUser.Size = New System.Drawing.Size(90, 23)
        Me.btnAddEditUser.Name = "btnAddEditUser"
        Me.btnAddEditUser.TabIndex = 275
        Me.btnAddEditUser.Text = "Add"
        Me.btnAddEditUser.UseVisualStyleBackColor = True
        '
        'btnDeleteUserSel
        '
        Me.btnDeleteUserSel.Location = New System.Drawing.Point(106, 384)
        Me.btnDeleteUserSel.Size = New System.Drawing.Size(90, 23)
        Me.btnDeleteUserSel.Name = "btnDeleteUserSel"
        Me.btnDeleteUserSel.TabIndex = 276
        Me.btnDeleteUserSel.Text = "Delete"
        Me.btnDeleteUserSel.Enabled = False
        Me.btnDeleteUserSel.UseVisualStyleBackColor = True
        '
        'btnResetRefUser
        '
        Me.btnResetRefUser.Location = New System.Drawing.Point(202, 384)
        Me.btnResetRefUser.Size = New System.Drawing.Size(90, 23)
        Me.btnResetRefUser.Name = "btnResetRefUser"
        Me.btnResetRefUser.TabIndex = 277
        Me.btnResetRefUser.Text = "Reset"
        Me.btnResetRefUser.UseVisualStyleBackColor = True
        '
        'panSignStamp
        '
        Me.panSignStamp.Controls.Add(Me.lblSign)
        Me.panSignStamp.Controls.Add(Me.txtSign)
        Me.panSignStamp.Controls.Add(Me.btnSign)
        Me.panSignStamp.Controls.Add(Me.btnDelSign)
        Me.panSignStamp.Controls.Add(Me.picSign)
        Me.panSignStamp.Controls.Add(Me.lblStamp)
        Me.panSignStamp.Controls.Add(Me.txtStamp)
        Me.panSignStamp.Controls.Add(Me.btnStamp)
        Me.panSignStamp.Controls.Add(Me.btnDelStamp)
        Me.panSignStamp.Controls.Add(Me.picStamp)
        Me.panSignStamp.Location = New System.Drawing.Point(540, 20)
        Me.panSignStamp.Size = New System.Drawing.Size(300, 200)
        Me.panSignStamp.Name = "panSignStamp"
        Me.panSignStamp.TabIndex = 278
        '
        'lblSign
        '
        Me.lblSign.AutoSize = True
        Me.lblSign.Location = New System.Drawing.Point(5, 5)
        Me.lblSign.Name = "lblSign"
        Me.lblSign.TabIndex = 279
        Me.lblSign.Text = "Signature"
        '
        'txtSign
        '
        Me.txtSign.Location = New System.Drawing.Point(65, 2)
        Me.txtSign.Size = New System.Drawing.Size(150, 20)
        Me.txtSign.Name = "txtSign"
        Me.txtSign.TabIndex = 280
        '
        'btnSign
        '
        Me.btnSign.Location = New System.Drawing.Point(220, 1)
        Me.btnSign.Size = New System.Drawing.Size(36, 23)
        Me.btnSign.Name = "btnSign"
        Me.btnSign.TabIndex = 281
        Me.btnSign.Text = "..."
        Me.btnSign.UseVisualStyleBackColor = True
        '
        'btnDelSign
        '
        Me.btnDelSign.Location = New System.Drawing.Point(260, 1)
        Me.btnDelSign.Size = New System.Drawing.Size(36, 23)
        Me.btnDelSign.Name = "btnDelSign"
        Me.btnDelSign.TabIndex = 282
        Me.btnDelSign.Text = "X"
        Me.btnDelSign.UseVisualStyleBackColor = True
        '
        'picSign
        '
        Me.picSign.Location = New System.Drawing.Point(65, 28)
        Me.picSign.Size = New System.Drawing.Size(150, 60)
        Me.picSign.Name = "picSign"
        Me.picSign.TabIndex = 283
        Me.picSign.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        '
        'lblStamp
        '
        Me.lblStamp.AutoSize = True
        Me.lblStamp.Location = New System.Drawing.Point(5, 103)
        Me.lblStamp.Name = "lblStamp"
        Me.lblStamp.TabIndex = 284
        Me.lblStamp.Text = "Stamp"
        '
        'txtStamp
        '
        Me.txtStamp.Location = New System.Drawing.Point(65, 100)
        Me.txtStamp.Size = New System.Drawing.Size(150, 20)
        Me.txtStamp.Name = "txtStamp"
        Me.txtStamp.TabIndex = 285
        '
        'btnStamp
        '
        Me.btnStamp.Location = New System.Drawing.Point(220, 99)
        Me.btnStamp.Size = New System.Drawing.Size(36, 23)
        Me.btnStamp.Name = "btnStamp"
        Me.btnStamp.TabIndex = 286
        Me.btnStamp.Text = "..."
        Me.btnStamp.UseVisualStyleBackColor = True
        '
        'btnDelStamp
        '
        Me.btnDelStamp.Location = New System.Drawing.Point(260, 99)
        Me.btnDelStamp.Size = New System.Drawing.Size(36, 23)
        Me.btnDelStamp.Name = "btnDelStamp"
        Me.btnDelStamp.TabIndex = 287
        Me.btnDelStamp.Text = "X"
        Me.btnDelStamp.UseVisualStyleBackColor = True
        '
        'picStamp
        '
        Me.picStamp.Location = New System.Drawing.Point(65, 126)
        Me.picStamp.Size = New System.Drawing.Size(150, 60)
        Me.picStamp.Name = "picStamp"
        Me.picStamp.TabIndex = 288
        Me.picStamp.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        '
        'dgvUsers
        '
        Me.dgvUsers.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvUsers.Location = New System.Drawing.Point(850, 20)
        Me.dgvUsers.Size = New System.Drawing.Size(370, 300)
        Me.dgvUsers.Name = "dgvUsers"
        Me.dgvUsers.TabIndex = 289
        Me.dgvUsers.AllowUserToAddRows = False
        Me.dgvUsers.ReadOnly = True
        '
        'chkHighligtUsers
        '
        Me.chkHighligtUsers.AutoSize = True
        Me.chkHighligtUsers.Location = New System.Drawing.Point(850, 326)
        Me.chkHighligtUsers.Name = "chkHighligtUsers"
        Me.chkHighligtUsers.TabIndex = 290
        Me.chkHighligtUsers.Text = "Highlight logged-in users"
        Me.chkHighligtUsers.UseVisualStyleBackColor = True
        '
        'dgvWorkStations
        '
        Me.dgvWorkStations.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvWorkStations.Location = New System.Drawing.Point(10, 420)
        Me.dgvWorkStations.Size = New System.Drawing.Size(1210, 125)
        Me.dgvWorkStations.Name = "dgvWorkStations"
        Me.dgvWorkStations.TabIndex = 291
        Me.dgvWorkStations.AllowUserToAddRows = False
        Me.dgvWorkStations.ReadOnly = True
        '
        'chkArchivedWorkstations
        '
        Me.chkArchivedWorkstations.AutoSize = True
        Me.chkArchivedWorkstations.Location = New System.Drawing.Point(10, 554)
        Me.chkArchivedWorkstations.Name = "chkArchivedWorkstations"
        Me.chkArchivedWorkstations.TabIndex = 292
        Me.chkArchivedWorkstations.Text = "Show archived workstations"
        Me.chkArchivedWorkstations.UseVisualStyleBackColor = True
        '
        'btnArchiveWorkstations
        '
        Me.btnArchiveWorkstations.Location = New System.Drawing.Point(220, 551)
        Me.btnArchiveWorkstations.Size = New System.Drawing.Size(200, 23)
        Me.btnArchiveWorkstations.Name = "btnArchiveWorkstations"
        Me.btnArchiveWorkstations.TabIndex = 293
        Me.btnArchiveWorkstations.Text = "Archive old workstations"
        Me.btnArchiveWorkstations.UseVisualStyleBackColor = True
        '
        'lblUserName
        '
        Me.lblUserName.AutoSize = True
        Me.lblUserName.Location = New System.Drawing.Point(540, 243)
        Me.lblUserName.Name = "lblUserName"
        Me.lblUserName.TabIndex = 294
        Me.lblUserName.Text = "User name"
        Me.lblUserName.Visible = False
        '
        'lblPassword
        '
        Me.lblPassword.AutoSize = True
        Me.lblPassword.Location = New System.Drawing.Point(540, 243)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.TabIndex = 295
        Me.lblPassword.Text = "Password"
        Me.lblPassword.Visible = False
        '
        'lblUserType
        '
        Me.lblUserType.AutoSize = True
        Me.lblUserType.Location = New System.Drawing.Point(540, 243)
        Me.lblUserType.Name = "lblUserType"
        Me.lblUserType.TabIndex = 296
        Me.lblUserType.Text = "User type"
        Me.lblUserType.Visible = False
        '
        'txtxUserName
        '
        Me.txtxUserName.Location = New System.Drawing.Point(540, 240)
        Me.txtxUserName.Size = New System.Drawing.Size(100, 20)
        Me.txtxUserName.Name = "txtxUserName"
        Me.txtxUserName.TabIndex = 297
        Me.txtxUserName.Visible = False
        '
        'txtXPassword
        '
        Me.txtXPassword.Location = New System.Drawing.Point(540, 240)
        Me.txtXPassword.Size = New System.Drawing.Size(100, 20)
        Me.txtXPassword.Name = "txtXPassword"
        Me.txtXPassword.TabIndex = 298
        Me.txtXPassword.Visible = False
        '
        'dgvXUsers
        '
        Me.dgvXUsers.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvXUsers.Location = New System.Drawing.Point(540, 240)
        Me.dgvXUsers.Size = New System.Drawing.Size(100, 60)
        Me.dgvXUsers.Name = "dgvXUsers"
        Me.dgvXUsers.TabIndex = 299
        Me.dgvXUsers.Visible = False
        '
        'btnAddUpdateUser
        '
        Me.btnAddUpdateUser.Location = New System.Drawing.Point(540, 240)
        Me.btnAddUpdateUser.Size = New System.Drawing.Size(60, 23)
        Me.btnAddUpdateUser.Name = "btnAddUpdateUser"
        Me.btnAddUpdateUser.TabIndex = 300
        Me.btnAddUpdateUser.Text = "Add"
        Me.btnAddUpdateUser.Visible = False
        Me.btnAddUpdateUser.UseVisualStyleBackColor = True
        '
        'btnDeleteUser
        '
        Me.btnDeleteUser.Location = New System.Drawing.Point(540, 240)
        Me.btnDeleteUser.Size = New System.Drawing.Size(60, 23)
        Me.btnDeleteUser.Name = "btnDeleteUser"
        Me.btnDeleteUser.TabIndex = 301
        Me.btnDeleteUser.Text = "Delete"
        Me.btnDeleteUser.Visible = False
        Me.btnDeleteUser.UseVisualStyleBackColor = True
        '
        'btnResetUser
        '
        Me.btnResetUser.Location = New System.Drawing.Point(540, 240)
        Me.btnResetUser.Size = New System.Drawing.Size(60, 23)
        Me.btnResetUser.Name = "btnResetUser"
        Me.btnResetUser.TabIndex = 302
        Me.btnResetUser.Text = "Reset"
        Me.btnResetUser.Visible = False
        Me.btnResetUser.UseVisualStyleBackColor = True
        '
        'grbSQL
        '
        Me.grbSQL.Controls.Add(Me.cboTable)
        Me.grbSQL.Controls.Add(Me.btnRefreshTable)
        Me.grbSQL.Controls.Add(Me.txtSQL)
        Me.grbSQL.Controls.Add(Me.btnSQL)
        Me.grbSQL.Controls.Add(Me.dgvSQL)
        Me.grbSQL.Location = New System.Drawing.Point(6, 6)
        Me.grbSQL.Size = New System.Drawing.Size(1230, 590)
        Me.grbSQL.Name = "grbSQL"
        Me.grbSQL.TabIndex = 303
        Me.grbSQL.Text = "Tables"
        '
        'cboTable
        '
        Me.cboTable.Location = New System.Drawing.Point(10, 20)
        Me.cboTable.Size = New System.Drawing.Size(250, 21)
        Me.cboTable.Name = "cboTable"
        Me.cboTable.TabIndex = 304
        Me.cboTable.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'btnRefreshTable
        '
        Me.btnRefreshTable.Location = New System.Drawing.Point(270, 19)
        Me.btnRefreshTable.Size = New System.Drawing.Size(90, 23)
        Me.btnRefreshTable.Name = "btnRefreshTable"
        Me.btnRefreshTable.TabIndex = 305
        Me.btnRefreshTable.Text = "Refresh"
        Me.btnRefreshTable.UseVisualStyleBackColor = True
        '
        'txtSQL
        '
        Me.txtSQL.Location = New System.Drawing.Point(10, 50)
        Me.txtSQL.Size = New System.Drawing.Size(1000, 40)
        Me.txtSQL.Multiline = True
        Me.txtSQL.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSQL.Name = "txtSQL"
        Me.txtSQL.TabIndex = 306
        '
        'btnSQL
        '
        Me.btnSQL.Location = New System.Drawing.Point(1020, 50)
        Me.btnSQL.Size = New System.Drawing.Size(100, 23)
        Me.btnSQL.Name = "btnSQL"
        Me.btnSQL.TabIndex = 307
        Me.btnSQL.Text = "Run SQL"
        Me.btnSQL.UseVisualStyleBackColor = True
        '
        'dgvSQL
        '
        Me.dgvSQL.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvSQL.Location = New System.Drawing.Point(10, 100)
        Me.dgvSQL.Size = New System.Drawing.Size(1210, 480)
        Me.dgvSQL.Name = "dgvSQL"
        Me.dgvSQL.TabIndex = 308
        '
        'tabSettings
        '
        Me.tabSettings.Controls.Add(Me.tabMainSettings)
        Me.tabSettings.Controls.Add(Me.tabAccountSettings)
        Me.InitializeComponentPart2()
        Me.tabSettings.Controls.Add(Me.tabSQL)
        Me.tabSettings.Location = New System.Drawing.Point(4, 4)
        Me.tabSettings.Size = New System.Drawing.Size(1256, 632)
        Me.tabSettings.Name = "tabSettings"
        Me.tabSettings.TabIndex = 309
        '
        'frmSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1264, 680)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnSaveAll)
        Me.Controls.Add(Me.tabSettings)
        Me.Name = "frmSettings"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "System Administration"
        CType(Me.picJCI, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvRef, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSign, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picStamp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvUsers, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvWorkStations, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvXUsers, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvSQL, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grbSQL.ResumeLayout(False)
        Me.grbSQL.PerformLayout()
        Me.panSignStamp.ResumeLayout(False)
        Me.panSignStamp.PerformLayout()
        Me.pnlModules.ResumeLayout(False)
        Me.pnlModules.PerformLayout()
        Me.grbUsers.ResumeLayout(False)
        Me.grbUsers.PerformLayout()
        Me.grbAIAPIKey.ResumeLayout(False)
        Me.grbAIAPIKey.PerformLayout()
        Me.grbPrintOutput.ResumeLayout(False)
        Me.grbPrintOutput.PerformLayout()
        Me.pnlSage.ResumeLayout(False)
        Me.pnlSage.PerformLayout()
        Me.grbAccounts.ResumeLayout(False)
        Me.grbAccounts.PerformLayout()
        Me.grbInvoiceSettings.ResumeLayout(False)
        Me.grbInvoiceSettings.PerformLayout()
        Me.pnlLocalOptions.ResumeLayout(False)
        Me.pnlLocalOptions.PerformLayout()
        Me.grbGeneral.ResumeLayout(False)
        Me.grbGeneral.PerformLayout()
        Me.grpProcessEngine.ResumeLayout(False)
        Me.grpProcessEngine.PerformLayout()
        Me.pnlMachine.ResumeLayout(False)
        Me.pnlMachine.PerformLayout()
        Me.grbCompanyDetail.ResumeLayout(False)
        Me.grbCompanyDetail.PerformLayout()
        Me.pnlStatus.ResumeLayout(False)
        Me.pnlStatus.PerformLayout()
        Me.tabSQL.ResumeLayout(False)
        Me.tabSQL.PerformLayout()
        Me.tabAccountSettings.ResumeLayout(False)
        Me.tabAccountSettings.PerformLayout()
        Me.tabMainSettings.ResumeLayout(False)
        Me.tabMainSettings.PerformLayout()
        Me.tabSettings.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    ' Creates the controls the code uses that no other part creates. Their parents (tabSettings,
    ' tabMainSettings, grbCompanyDetail, grbAccounts, grbGeneral, pnlModules, grbUsers) must be
    ' created before InitializeComponent calls it.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Me.tabUsers = New System.Windows.Forms.TabPage()
        Me.lblCompanyName = New System.Windows.Forms.Label()
        Me.txtCompanyName = New System.Windows.Forms.TextBox()
        Me.lblAdd1 = New System.Windows.Forms.Label()
        Me.txtAdd1 = New System.Windows.Forms.TextBox()
        Me.lblAdd2 = New System.Windows.Forms.Label()
        Me.txtAdd2 = New System.Windows.Forms.TextBox()
        Me.lblAdd3 = New System.Windows.Forms.Label()
        Me.txtAdd3 = New System.Windows.Forms.TextBox()
        Me.lblTown = New System.Windows.Forms.Label()
        Me.txtTown = New System.Windows.Forms.TextBox()
        Me.lblCounty = New System.Windows.Forms.Label()
        Me.txtCounty = New System.Windows.Forms.TextBox()
        Me.lblPostCode = New System.Windows.Forms.Label()
        Me.txtPostCode = New System.Windows.Forms.TextBox()
        Me.lblCountry = New System.Windows.Forms.Label()
        Me.txtCountry = New System.Windows.Forms.TextBox()
        Me.lblContact = New System.Windows.Forms.Label()
        Me.txtContact = New System.Windows.Forms.TextBox()
        Me.lblPhone1 = New System.Windows.Forms.Label()
        Me.txtPhone1 = New System.Windows.Forms.TextBox()
        Me.lblPhone2 = New System.Windows.Forms.Label()
        Me.txtPhone2 = New System.Windows.Forms.TextBox()
        Me.lblFax = New System.Windows.Forms.Label()
        Me.txtFax = New System.Windows.Forms.TextBox()
        Me.lblEmail = New System.Windows.Forms.Label()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.lblWebsite = New System.Windows.Forms.Label()
        Me.txtWebsite = New System.Windows.Forms.TextBox()
        Me.lblVatNo = New System.Windows.Forms.Label()
        Me.txtVatNo = New System.Windows.Forms.TextBox()
        Me.lblRegNo = New System.Windows.Forms.Label()
        Me.txtRegNo = New System.Windows.Forms.TextBox()
        Me.lblSecurityKey = New System.Windows.Forms.Label()
        Me.txtSecurityKey = New System.Windows.Forms.TextBox()
        Me.lblBacsAccNo = New System.Windows.Forms.Label()
        Me.txtBacsAccNo = New System.Windows.Forms.TextBox()
        Me.lblBacsSortCode = New System.Windows.Forms.Label()
        Me.txtBacsSortCode = New System.Windows.Forms.TextBox()
        Me.lblLatestBuild = New System.Windows.Forms.Label()
        Me.txtLatestBuild = New System.Windows.Forms.TextBox()
        Me.lblLatestDate = New System.Windows.Forms.Label()
        Me.txtLatestDate = New System.Windows.Forms.TextBox()
        Me.lblUpdateBuild = New System.Windows.Forms.Label()
        Me.txtUpdateBuild = New System.Windows.Forms.TextBox()
        Me.lblUpdateDate = New System.Windows.Forms.Label()
        Me.txtUpdateDate = New System.Windows.Forms.TextBox()
        Me.txtSysInfo = New System.Windows.Forms.TextBox()
        Me.chkPrintNotification = New System.Windows.Forms.CheckBox()
        Me.chkDefault2Cofcs = New System.Windows.Forms.CheckBox()
        Me.chkDefault2Invoices = New System.Windows.Forms.CheckBox()
        Me.chkEnableJobSheets = New System.Windows.Forms.CheckBox()
        Me.chkDefault2DeliveryNotes = New System.Windows.Forms.CheckBox()
        Me.chkDeliveryInvoice = New System.Windows.Forms.CheckBox()
        Me.chkPollDatabase = New System.Windows.Forms.CheckBox()
        Me.chkAutoCheckUpdate = New System.Windows.Forms.CheckBox()
        Me.chkUserQuotation = New System.Windows.Forms.CheckBox()
        Me.chkUserOrders = New System.Windows.Forms.CheckBox()
        Me.chkUserDispatch = New System.Windows.Forms.CheckBox()
        Me.chkUserQuality = New System.Windows.Forms.CheckBox()
        Me.chkUserChemical = New System.Windows.Forms.CheckBox()
        Me.chkUserProducts = New System.Windows.Forms.CheckBox()
        Me.chkUserPurchase = New System.Windows.Forms.CheckBox()
        Me.chkUserInvoice = New System.Windows.Forms.CheckBox()
        Me.chkChangeCustomerStatus = New System.Windows.Forms.CheckBox()
        Me.chkParts = New System.Windows.Forms.CheckBox()
        Me.chkEditJobs = New System.Windows.Forms.CheckBox()
        Me.chkFinishes = New System.Windows.Forms.CheckBox()
        Me.chkSpecs = New System.Windows.Forms.CheckBox()
        Me.chkReports = New System.Windows.Forms.CheckBox()
        Me.chkCOFC = New System.Windows.Forms.CheckBox()
        Me.chkSuppliers = New System.Windows.Forms.CheckBox()
        Me.chkPricing = New System.Windows.Forms.CheckBox()
        Me.chkSalesAnalysis = New System.Windows.Forms.CheckBox()
        Me.chkMultiRecordSearch = New System.Windows.Forms.CheckBox()
        Me.chkOnlineUpdate = New System.Windows.Forms.CheckBox()
        Me.tabUsers.SuspendLayout()
        '
        'tabUsers
        '
        Me.tabUsers.Controls.Add(Me.grbUsers)
        Me.tabUsers.Location = New System.Drawing.Point(4, 22)
        Me.tabUsers.Name = "tabUsers"
        Me.tabUsers.Padding = New System.Windows.Forms.Padding(3)
        Me.tabUsers.Size = New System.Drawing.Size(1242, 594)
        Me.tabUsers.TabIndex = 4
        Me.tabUsers.Text = "Users"
        Me.tabUsers.UseVisualStyleBackColor = True
        '
        'lblCompanyName
        '
        Me.lblCompanyName.AutoSize = True
        Me.lblCompanyName.Location = New System.Drawing.Point(10, 23)
        Me.lblCompanyName.Name = "lblCompanyName"
        Me.lblCompanyName.Size = New System.Drawing.Size(76, 13)
        Me.lblCompanyName.TabIndex = 1
        Me.lblCompanyName.Text = "Company name"
        '
        'txtCompanyName
        '
        Me.txtCompanyName.Location = New System.Drawing.Point(100, 20)
        Me.txtCompanyName.Name = "txtCompanyName"
        Me.txtCompanyName.Size = New System.Drawing.Size(200, 20)
        Me.txtCompanyName.TabIndex = 2
        '
        'lblAdd1
        '
        Me.lblAdd1.AutoSize = True
        Me.lblAdd1.Location = New System.Drawing.Point(10, 49)
        Me.lblAdd1.Name = "lblAdd1"
        Me.lblAdd1.Size = New System.Drawing.Size(58, 13)
        Me.lblAdd1.TabIndex = 3
        Me.lblAdd1.Text = "Address 1"
        '
        'txtAdd1
        '
        Me.txtAdd1.Location = New System.Drawing.Point(100, 46)
        Me.txtAdd1.Name = "txtAdd1"
        Me.txtAdd1.Size = New System.Drawing.Size(200, 20)
        Me.txtAdd1.TabIndex = 4
        '
        'lblAdd2
        '
        Me.lblAdd2.AutoSize = True
        Me.lblAdd2.Location = New System.Drawing.Point(10, 75)
        Me.lblAdd2.Name = "lblAdd2"
        Me.lblAdd2.Size = New System.Drawing.Size(58, 13)
        Me.lblAdd2.TabIndex = 5
        Me.lblAdd2.Text = "Address 2"
        '
        'txtAdd2
        '
        Me.txtAdd2.Location = New System.Drawing.Point(100, 72)
        Me.txtAdd2.Name = "txtAdd2"
        Me.txtAdd2.Size = New System.Drawing.Size(200, 20)
        Me.txtAdd2.TabIndex = 6
        '
        'lblAdd3
        '
        Me.lblAdd3.AutoSize = True
        Me.lblAdd3.Location = New System.Drawing.Point(10, 101)
        Me.lblAdd3.Name = "lblAdd3"
        Me.lblAdd3.Size = New System.Drawing.Size(58, 13)
        Me.lblAdd3.TabIndex = 7
        Me.lblAdd3.Text = "Address 3"
        '
        'txtAdd3
        '
        Me.txtAdd3.Location = New System.Drawing.Point(100, 98)
        Me.txtAdd3.Name = "txtAdd3"
        Me.txtAdd3.Size = New System.Drawing.Size(200, 20)
        Me.txtAdd3.TabIndex = 8
        '
        'lblTown
        '
        Me.lblTown.AutoSize = True
        Me.lblTown.Location = New System.Drawing.Point(10, 127)
        Me.lblTown.Name = "lblTown"
        Me.lblTown.Size = New System.Drawing.Size(28, 13)
        Me.lblTown.TabIndex = 9
        Me.lblTown.Text = "Town"
        '
        'txtTown
        '
        Me.txtTown.Location = New System.Drawing.Point(100, 124)
        Me.txtTown.Name = "txtTown"
        Me.txtTown.Size = New System.Drawing.Size(200, 20)
        Me.txtTown.TabIndex = 10
        '
        'lblCounty
        '
        Me.lblCounty.AutoSize = True
        Me.lblCounty.Location = New System.Drawing.Point(10, 153)
        Me.lblCounty.Name = "lblCounty"
        Me.lblCounty.Size = New System.Drawing.Size(40, 13)
        Me.lblCounty.TabIndex = 11
        Me.lblCounty.Text = "County"
        '
        'txtCounty
        '
        Me.txtCounty.Location = New System.Drawing.Point(100, 150)
        Me.txtCounty.Name = "txtCounty"
        Me.txtCounty.Size = New System.Drawing.Size(200, 20)
        Me.txtCounty.TabIndex = 12
        '
        'lblPostCode
        '
        Me.lblPostCode.AutoSize = True
        Me.lblPostCode.Location = New System.Drawing.Point(10, 179)
        Me.lblPostCode.Name = "lblPostCode"
        Me.lblPostCode.Size = New System.Drawing.Size(58, 13)
        Me.lblPostCode.TabIndex = 13
        Me.lblPostCode.Text = "Post code"
        '
        'txtPostCode
        '
        Me.txtPostCode.Location = New System.Drawing.Point(100, 176)
        Me.txtPostCode.Name = "txtPostCode"
        Me.txtPostCode.Size = New System.Drawing.Size(200, 20)
        Me.txtPostCode.TabIndex = 14
        '
        'lblCountry
        '
        Me.lblCountry.AutoSize = True
        Me.lblCountry.Location = New System.Drawing.Point(10, 205)
        Me.lblCountry.Name = "lblCountry"
        Me.lblCountry.Size = New System.Drawing.Size(46, 13)
        Me.lblCountry.TabIndex = 15
        Me.lblCountry.Text = "Country"
        '
        'txtCountry
        '
        Me.txtCountry.Location = New System.Drawing.Point(100, 202)
        Me.txtCountry.Name = "txtCountry"
        Me.txtCountry.Size = New System.Drawing.Size(200, 20)
        Me.txtCountry.TabIndex = 16
        '
        'lblContact
        '
        Me.lblContact.AutoSize = True
        Me.lblContact.Location = New System.Drawing.Point(10, 231)
        Me.lblContact.Name = "lblContact"
        Me.lblContact.Size = New System.Drawing.Size(46, 13)
        Me.lblContact.TabIndex = 17
        Me.lblContact.Text = "Contact"
        '
        'txtContact
        '
        Me.txtContact.Location = New System.Drawing.Point(100, 228)
        Me.txtContact.Name = "txtContact"
        Me.txtContact.Size = New System.Drawing.Size(200, 20)
        Me.txtContact.TabIndex = 18
        '
        'lblPhone1
        '
        Me.lblPhone1.AutoSize = True
        Me.lblPhone1.Location = New System.Drawing.Point(320, 23)
        Me.lblPhone1.Name = "lblPhone1"
        Me.lblPhone1.Size = New System.Drawing.Size(70, 13)
        Me.lblPhone1.TabIndex = 19
        Me.lblPhone1.Text = "Telephone 1"
        '
        'txtPhone1
        '
        Me.txtPhone1.Location = New System.Drawing.Point(410, 20)
        Me.txtPhone1.Name = "txtPhone1"
        Me.txtPhone1.Size = New System.Drawing.Size(200, 20)
        Me.txtPhone1.TabIndex = 20
        '
        'lblPhone2
        '
        Me.lblPhone2.AutoSize = True
        Me.lblPhone2.Location = New System.Drawing.Point(320, 49)
        Me.lblPhone2.Name = "lblPhone2"
        Me.lblPhone2.Size = New System.Drawing.Size(70, 13)
        Me.lblPhone2.TabIndex = 21
        Me.lblPhone2.Text = "Telephone 2"
        '
        'txtPhone2
        '
        Me.txtPhone2.Location = New System.Drawing.Point(410, 46)
        Me.txtPhone2.Name = "txtPhone2"
        Me.txtPhone2.Size = New System.Drawing.Size(200, 20)
        Me.txtPhone2.TabIndex = 22
        '
        'lblFax
        '
        Me.lblFax.AutoSize = True
        Me.lblFax.Location = New System.Drawing.Point(320, 75)
        Me.lblFax.Name = "lblFax"
        Me.lblFax.Size = New System.Drawing.Size(22, 13)
        Me.lblFax.TabIndex = 23
        Me.lblFax.Text = "Fax"
        '
        'txtFax
        '
        Me.txtFax.Location = New System.Drawing.Point(410, 72)
        Me.txtFax.Name = "txtFax"
        Me.txtFax.Size = New System.Drawing.Size(200, 20)
        Me.txtFax.TabIndex = 24
        '
        'lblEmail
        '
        Me.lblEmail.AutoSize = True
        Me.lblEmail.Location = New System.Drawing.Point(320, 101)
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.Size = New System.Drawing.Size(34, 13)
        Me.lblEmail.TabIndex = 25
        Me.lblEmail.Text = "Email"
        '
        'txtEmail
        '
        Me.txtEmail.Location = New System.Drawing.Point(410, 98)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(200, 20)
        Me.txtEmail.TabIndex = 26
        '
        'lblWebsite
        '
        Me.lblWebsite.AutoSize = True
        Me.lblWebsite.Location = New System.Drawing.Point(320, 127)
        Me.lblWebsite.Name = "lblWebsite"
        Me.lblWebsite.Size = New System.Drawing.Size(46, 13)
        Me.lblWebsite.TabIndex = 27
        Me.lblWebsite.Text = "Website"
        '
        'txtWebsite
        '
        Me.txtWebsite.Location = New System.Drawing.Point(410, 124)
        Me.txtWebsite.Name = "txtWebsite"
        Me.txtWebsite.Size = New System.Drawing.Size(200, 20)
        Me.txtWebsite.TabIndex = 28
        '
        'lblVatNo
        '
        Me.lblVatNo.AutoSize = True
        Me.lblVatNo.Location = New System.Drawing.Point(320, 153)
        Me.lblVatNo.Name = "lblVatNo"
        Me.lblVatNo.Size = New System.Drawing.Size(46, 13)
        Me.lblVatNo.TabIndex = 29
        Me.lblVatNo.Text = "VAT No."
        '
        'txtVatNo
        '
        Me.txtVatNo.Location = New System.Drawing.Point(410, 150)
        Me.txtVatNo.Name = "txtVatNo"
        Me.txtVatNo.Size = New System.Drawing.Size(200, 20)
        Me.txtVatNo.TabIndex = 30
        '
        'lblRegNo
        '
        Me.lblRegNo.AutoSize = True
        Me.lblRegNo.Location = New System.Drawing.Point(320, 179)
        Me.lblRegNo.Name = "lblRegNo"
        Me.lblRegNo.Size = New System.Drawing.Size(52, 13)
        Me.lblRegNo.TabIndex = 31
        Me.lblRegNo.Text = "Reg. No."
        '
        'txtRegNo
        '
        Me.txtRegNo.Location = New System.Drawing.Point(410, 176)
        Me.txtRegNo.Name = "txtRegNo"
        Me.txtRegNo.Size = New System.Drawing.Size(200, 20)
        Me.txtRegNo.TabIndex = 32
        '
        'lblSecurityKey
        '
        Me.lblSecurityKey.AutoSize = True
        Me.lblSecurityKey.Location = New System.Drawing.Point(320, 205)
        Me.lblSecurityKey.Name = "lblSecurityKey"
        Me.lblSecurityKey.Size = New System.Drawing.Size(76, 13)
        Me.lblSecurityKey.TabIndex = 33
        Me.lblSecurityKey.Text = "Security key"
        '
        'txtSecurityKey
        '
        Me.txtSecurityKey.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtSecurityKey.Location = New System.Drawing.Point(410, 202)
        Me.txtSecurityKey.Name = "txtSecurityKey"
        Me.txtSecurityKey.Size = New System.Drawing.Size(200, 20)
        Me.txtSecurityKey.TabIndex = 34
        '
        'lblBacsAccNo
        '
        Me.lblBacsAccNo.AutoSize = True
        Me.lblBacsAccNo.Location = New System.Drawing.Point(10, 23)
        Me.lblBacsAccNo.Name = "lblBacsAccNo"
        Me.lblBacsAccNo.Size = New System.Drawing.Size(100, 13)
        Me.lblBacsAccNo.TabIndex = 35
        Me.lblBacsAccNo.Text = "BACS account No."
        '
        'txtBacsAccNo
        '
        Me.txtBacsAccNo.Location = New System.Drawing.Point(120, 20)
        Me.txtBacsAccNo.Name = "txtBacsAccNo"
        Me.txtBacsAccNo.Size = New System.Drawing.Size(150, 20)
        Me.txtBacsAccNo.TabIndex = 36
        '
        'lblBacsSortCode
        '
        Me.lblBacsSortCode.AutoSize = True
        Me.lblBacsSortCode.Location = New System.Drawing.Point(10, 49)
        Me.lblBacsSortCode.Name = "lblBacsSortCode"
        Me.lblBacsSortCode.Size = New System.Drawing.Size(88, 13)
        Me.lblBacsSortCode.TabIndex = 37
        Me.lblBacsSortCode.Text = "BACS sort code"
        '
        'txtBacsSortCode
        '
        Me.txtBacsSortCode.Location = New System.Drawing.Point(120, 46)
        Me.txtBacsSortCode.Name = "txtBacsSortCode"
        Me.txtBacsSortCode.Size = New System.Drawing.Size(150, 20)
        Me.txtBacsSortCode.TabIndex = 38
        '
        'lblLatestBuild
        '
        Me.lblLatestBuild.AutoSize = True
        Me.lblLatestBuild.Location = New System.Drawing.Point(860, 15)
        Me.lblLatestBuild.Name = "lblLatestBuild"
        Me.lblLatestBuild.Size = New System.Drawing.Size(124, 13)
        Me.lblLatestBuild.TabIndex = 39
        Me.lblLatestBuild.Text = "Network latest build"
        '
        'txtLatestBuild
        '
        Me.txtLatestBuild.ReadOnly = True
        Me.txtLatestBuild.Location = New System.Drawing.Point(990, 12)
        Me.txtLatestBuild.Name = "txtLatestBuild"
        Me.txtLatestBuild.Size = New System.Drawing.Size(200, 20)
        Me.txtLatestBuild.TabIndex = 40
        '
        'lblLatestDate
        '
        Me.lblLatestDate.AutoSize = True
        Me.lblLatestDate.Location = New System.Drawing.Point(860, 41)
        Me.lblLatestDate.Name = "lblLatestDate"
        Me.lblLatestDate.Size = New System.Drawing.Size(118, 13)
        Me.lblLatestDate.TabIndex = 41
        Me.lblLatestDate.Text = "Network latest date"
        '
        'txtLatestDate
        '
        Me.txtLatestDate.ReadOnly = True
        Me.txtLatestDate.Location = New System.Drawing.Point(990, 38)
        Me.txtLatestDate.Name = "txtLatestDate"
        Me.txtLatestDate.Size = New System.Drawing.Size(200, 20)
        Me.txtLatestDate.TabIndex = 42
        '
        'lblUpdateBuild
        '
        Me.lblUpdateBuild.AutoSize = True
        Me.lblUpdateBuild.Location = New System.Drawing.Point(860, 67)
        Me.lblUpdateBuild.Name = "lblUpdateBuild"
        Me.lblUpdateBuild.Size = New System.Drawing.Size(76, 13)
        Me.lblUpdateBuild.TabIndex = 43
        Me.lblUpdateBuild.Text = "Update build"
        '
        'txtUpdateBuild
        '
        Me.txtUpdateBuild.ReadOnly = True
        Me.txtUpdateBuild.Location = New System.Drawing.Point(990, 64)
        Me.txtUpdateBuild.Name = "txtUpdateBuild"
        Me.txtUpdateBuild.Size = New System.Drawing.Size(200, 20)
        Me.txtUpdateBuild.TabIndex = 44
        '
        'lblUpdateDate
        '
        Me.lblUpdateDate.AutoSize = True
        Me.lblUpdateDate.Location = New System.Drawing.Point(860, 93)
        Me.lblUpdateDate.Name = "lblUpdateDate"
        Me.lblUpdateDate.Size = New System.Drawing.Size(70, 13)
        Me.lblUpdateDate.TabIndex = 45
        Me.lblUpdateDate.Text = "Update date"
        '
        'txtUpdateDate
        '
        Me.txtUpdateDate.ReadOnly = True
        Me.txtUpdateDate.Location = New System.Drawing.Point(990, 90)
        Me.txtUpdateDate.Name = "txtUpdateDate"
        Me.txtUpdateDate.Size = New System.Drawing.Size(200, 20)
        Me.txtUpdateDate.TabIndex = 46
        '
        'txtSysInfo
        '
        Me.txtSysInfo.Location = New System.Drawing.Point(860, 120)
        Me.txtSysInfo.Multiline = True
        Me.txtSysInfo.Name = "txtSysInfo"
        Me.txtSysInfo.ReadOnly = True
        Me.txtSysInfo.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSysInfo.Size = New System.Drawing.Size(330, 160)
        Me.txtSysInfo.TabIndex = 47
        '
        'chkPrintNotification
        '
        Me.chkPrintNotification.AutoSize = True
        Me.chkPrintNotification.Location = New System.Drawing.Point(10, 204)
        Me.chkPrintNotification.Name = "chkPrintNotification"
        Me.chkPrintNotification.Size = New System.Drawing.Size(182, 17)
        Me.chkPrintNotification.TabIndex = 48
        Me.chkPrintNotification.Text = "Warn of unprinted documents"
        Me.chkPrintNotification.UseVisualStyleBackColor = True
        '
        'chkDefault2Cofcs
        '
        Me.chkDefault2Cofcs.AutoSize = True
        Me.chkDefault2Cofcs.Location = New System.Drawing.Point(10, 250)
        Me.chkDefault2Cofcs.Name = "chkDefault2Cofcs"
        Me.chkDefault2Cofcs.Size = New System.Drawing.Size(140, 17)
        Me.chkDefault2Cofcs.TabIndex = 49
        Me.chkDefault2Cofcs.Text = "Print 2 certificates"
        Me.chkDefault2Cofcs.UseVisualStyleBackColor = True
        '
        'chkDefault2Invoices
        '
        Me.chkDefault2Invoices.AutoSize = True
        Me.chkDefault2Invoices.Location = New System.Drawing.Point(10, 273)
        Me.chkDefault2Invoices.Name = "chkDefault2Invoices"
        Me.chkDefault2Invoices.Size = New System.Drawing.Size(116, 17)
        Me.chkDefault2Invoices.TabIndex = 50
        Me.chkDefault2Invoices.Text = "Print 2 invoices"
        Me.chkDefault2Invoices.UseVisualStyleBackColor = True
        '
        'chkEnableJobSheets
        '
        Me.chkEnableJobSheets.AutoSize = True
        Me.chkEnableJobSheets.Location = New System.Drawing.Point(10, 296)
        Me.chkEnableJobSheets.Name = "chkEnableJobSheets"
        Me.chkEnableJobSheets.Size = New System.Drawing.Size(122, 17)
        Me.chkEnableJobSheets.TabIndex = 51
        Me.chkEnableJobSheets.Text = "Enable job sheets"
        Me.chkEnableJobSheets.UseVisualStyleBackColor = True
        '
        'chkDefault2DeliveryNotes
        '
        Me.chkDefault2DeliveryNotes.AutoSize = True
        Me.chkDefault2DeliveryNotes.Location = New System.Drawing.Point(240, 158)
        Me.chkDefault2DeliveryNotes.Name = "chkDefault2DeliveryNotes"
        Me.chkDefault2DeliveryNotes.Size = New System.Drawing.Size(152, 17)
        Me.chkDefault2DeliveryNotes.TabIndex = 52
        Me.chkDefault2DeliveryNotes.Text = "Print 2 delivery notes"
        Me.chkDefault2DeliveryNotes.UseVisualStyleBackColor = True
        '
        'chkDeliveryInvoice
        '
        Me.chkDeliveryInvoice.AutoSize = True
        Me.chkDeliveryInvoice.Location = New System.Drawing.Point(240, 296)
        Me.chkDeliveryInvoice.Name = "chkDeliveryInvoice"
        Me.chkDeliveryInvoice.Size = New System.Drawing.Size(176, 17)
        Me.chkDeliveryInvoice.TabIndex = 53
        Me.chkDeliveryInvoice.Text = "Delivery note with invoice"
        Me.chkDeliveryInvoice.UseVisualStyleBackColor = True
        '
        'chkPollDatabase
        '
        Me.chkPollDatabase.AutoSize = True
        Me.chkPollDatabase.Location = New System.Drawing.Point(240, 365)
        Me.chkPollDatabase.Name = "chkPollDatabase"
        Me.chkPollDatabase.Size = New System.Drawing.Size(98, 17)
        Me.chkPollDatabase.TabIndex = 54
        Me.chkPollDatabase.Text = "Poll database"
        Me.chkPollDatabase.UseVisualStyleBackColor = True
        '
        'chkAutoCheckUpdate
        '
        Me.chkAutoCheckUpdate.AutoSize = True
        Me.chkAutoCheckUpdate.Visible = False
        Me.chkAutoCheckUpdate.Location = New System.Drawing.Point(470, 43)
        Me.chkAutoCheckUpdate.Name = "chkAutoCheckUpdate"
        Me.chkAutoCheckUpdate.Size = New System.Drawing.Size(170, 17)
        Me.chkAutoCheckUpdate.TabIndex = 55
        Me.chkAutoCheckUpdate.Text = "No automatic update check"
        Me.chkAutoCheckUpdate.UseVisualStyleBackColor = True
        '
        'chkUserQuotation
        '
        Me.chkUserQuotation.AutoSize = True
        Me.chkUserQuotation.Location = New System.Drawing.Point(5, 5)
        Me.chkUserQuotation.Name = "chkUserQuotation"
        Me.chkUserQuotation.Size = New System.Drawing.Size(74, 17)
        Me.chkUserQuotation.TabIndex = 56
        Me.chkUserQuotation.Text = "Quotation"
        Me.chkUserQuotation.UseVisualStyleBackColor = True
        '
        'chkUserOrders
        '
        Me.chkUserOrders.AutoSize = True
        Me.chkUserOrders.Location = New System.Drawing.Point(5, 27)
        Me.chkUserOrders.Name = "chkUserOrders"
        Me.chkUserOrders.Size = New System.Drawing.Size(56, 17)
        Me.chkUserOrders.TabIndex = 57
        Me.chkUserOrders.Text = "Orders"
        Me.chkUserOrders.UseVisualStyleBackColor = True
        '
        'chkUserDispatch
        '
        Me.chkUserDispatch.AutoSize = True
        Me.chkUserDispatch.Location = New System.Drawing.Point(5, 49)
        Me.chkUserDispatch.Name = "chkUserDispatch"
        Me.chkUserDispatch.Size = New System.Drawing.Size(68, 17)
        Me.chkUserDispatch.TabIndex = 58
        Me.chkUserDispatch.Text = "Dispatch"
        Me.chkUserDispatch.UseVisualStyleBackColor = True
        '
        'chkUserQuality
        '
        Me.chkUserQuality.AutoSize = True
        Me.chkUserQuality.Location = New System.Drawing.Point(5, 71)
        Me.chkUserQuality.Name = "chkUserQuality"
        Me.chkUserQuality.Size = New System.Drawing.Size(62, 17)
        Me.chkUserQuality.TabIndex = 59
        Me.chkUserQuality.Text = "Quality"
        Me.chkUserQuality.UseVisualStyleBackColor = True
        '
        'chkUserChemical
        '
        Me.chkUserChemical.AutoSize = True
        Me.chkUserChemical.Location = New System.Drawing.Point(5, 93)
        Me.chkUserChemical.Name = "chkUserChemical"
        Me.chkUserChemical.Size = New System.Drawing.Size(68, 17)
        Me.chkUserChemical.TabIndex = 60
        Me.chkUserChemical.Text = "Chemical"
        Me.chkUserChemical.UseVisualStyleBackColor = True
        '
        'chkUserProducts
        '
        Me.chkUserProducts.AutoSize = True
        Me.chkUserProducts.Location = New System.Drawing.Point(5, 115)
        Me.chkUserProducts.Name = "chkUserProducts"
        Me.chkUserProducts.Size = New System.Drawing.Size(68, 17)
        Me.chkUserProducts.TabIndex = 61
        Me.chkUserProducts.Text = "Products"
        Me.chkUserProducts.UseVisualStyleBackColor = True
        '
        'chkUserPurchase
        '
        Me.chkUserPurchase.AutoSize = True
        Me.chkUserPurchase.Location = New System.Drawing.Point(5, 137)
        Me.chkUserPurchase.Name = "chkUserPurchase"
        Me.chkUserPurchase.Size = New System.Drawing.Size(68, 17)
        Me.chkUserPurchase.TabIndex = 62
        Me.chkUserPurchase.Text = "Purchase"
        Me.chkUserPurchase.UseVisualStyleBackColor = True
        '
        'chkUserInvoice
        '
        Me.chkUserInvoice.AutoSize = True
        Me.chkUserInvoice.Location = New System.Drawing.Point(5, 159)
        Me.chkUserInvoice.Name = "chkUserInvoice"
        Me.chkUserInvoice.Size = New System.Drawing.Size(62, 17)
        Me.chkUserInvoice.TabIndex = 63
        Me.chkUserInvoice.Text = "Invoice"
        Me.chkUserInvoice.UseVisualStyleBackColor = True
        '
        'chkChangeCustomerStatus
        '
        Me.chkChangeCustomerStatus.AutoSize = True
        Me.chkChangeCustomerStatus.Location = New System.Drawing.Point(175, 5)
        Me.chkChangeCustomerStatus.Name = "chkChangeCustomerStatus"
        Me.chkChangeCustomerStatus.Size = New System.Drawing.Size(152, 17)
        Me.chkChangeCustomerStatus.TabIndex = 64
        Me.chkChangeCustomerStatus.Text = "Change customer status"
        Me.chkChangeCustomerStatus.UseVisualStyleBackColor = True
        '
        'chkParts
        '
        Me.chkParts.AutoSize = True
        Me.chkParts.Location = New System.Drawing.Point(175, 27)
        Me.chkParts.Name = "chkParts"
        Me.chkParts.Size = New System.Drawing.Size(104, 17)
        Me.chkParts.TabIndex = 65
        Me.chkParts.Text = "Add/edit parts"
        Me.chkParts.UseVisualStyleBackColor = True
        '
        'chkEditJobs
        '
        Me.chkEditJobs.AutoSize = True
        Me.chkEditJobs.Location = New System.Drawing.Point(175, 49)
        Me.chkEditJobs.Name = "chkEditJobs"
        Me.chkEditJobs.Size = New System.Drawing.Size(74, 17)
        Me.chkEditJobs.TabIndex = 66
        Me.chkEditJobs.Text = "Edit jobs"
        Me.chkEditJobs.UseVisualStyleBackColor = True
        '
        'chkFinishes
        '
        Me.chkFinishes.AutoSize = True
        Me.chkFinishes.Location = New System.Drawing.Point(175, 71)
        Me.chkFinishes.Name = "chkFinishes"
        Me.chkFinishes.Size = New System.Drawing.Size(92, 17)
        Me.chkFinishes.TabIndex = 67
        Me.chkFinishes.Text = "Add finishes"
        Me.chkFinishes.UseVisualStyleBackColor = True
        '
        'chkSpecs
        '
        Me.chkSpecs.AutoSize = True
        Me.chkSpecs.Location = New System.Drawing.Point(175, 93)
        Me.chkSpecs.Name = "chkSpecs"
        Me.chkSpecs.Size = New System.Drawing.Size(128, 17)
        Me.chkSpecs.TabIndex = 68
        Me.chkSpecs.Text = "Add specifications"
        Me.chkSpecs.UseVisualStyleBackColor = True
        '
        'chkReports
        '
        Me.chkReports.AutoSize = True
        Me.chkReports.Location = New System.Drawing.Point(175, 115)
        Me.chkReports.Name = "chkReports"
        Me.chkReports.Size = New System.Drawing.Size(62, 17)
        Me.chkReports.TabIndex = 69
        Me.chkReports.Text = "Reports"
        Me.chkReports.UseVisualStyleBackColor = True
        '
        'chkCOFC
        '
        Me.chkCOFC.AutoSize = True
        Me.chkCOFC.Location = New System.Drawing.Point(175, 137)
        Me.chkCOFC.Name = "chkCOFC"
        Me.chkCOFC.Size = New System.Drawing.Size(92, 17)
        Me.chkCOFC.TabIndex = 70
        Me.chkCOFC.Text = "Certificates"
        Me.chkCOFC.UseVisualStyleBackColor = True
        '
        'chkSuppliers
        '
        Me.chkSuppliers.AutoSize = True
        Me.chkSuppliers.Location = New System.Drawing.Point(175, 159)
        Me.chkSuppliers.Name = "chkSuppliers"
        Me.chkSuppliers.Size = New System.Drawing.Size(74, 17)
        Me.chkSuppliers.TabIndex = 71
        Me.chkSuppliers.Text = "Suppliers"
        Me.chkSuppliers.UseVisualStyleBackColor = True
        '
        'chkPricing
        '
        Me.chkPricing.AutoSize = True
        Me.chkPricing.Location = New System.Drawing.Point(175, 181)
        Me.chkPricing.Name = "chkPricing"
        Me.chkPricing.Size = New System.Drawing.Size(98, 17)
        Me.chkPricing.TabIndex = 72
        Me.chkPricing.Text = "Change prices"
        Me.chkPricing.UseVisualStyleBackColor = True
        '
        'chkSalesAnalysis
        '
        Me.chkSalesAnalysis.AutoSize = True
        Me.chkSalesAnalysis.Location = New System.Drawing.Point(345, 5)
        Me.chkSalesAnalysis.Name = "chkSalesAnalysis"
        Me.chkSalesAnalysis.Size = New System.Drawing.Size(104, 17)
        Me.chkSalesAnalysis.TabIndex = 73
        Me.chkSalesAnalysis.Text = "Sales analysis"
        Me.chkSalesAnalysis.UseVisualStyleBackColor = True
        '
        'chkMultiRecordSearch
        '
        Me.chkMultiRecordSearch.AutoSize = True
        Me.chkMultiRecordSearch.Location = New System.Drawing.Point(345, 27)
        Me.chkMultiRecordSearch.Name = "chkMultiRecordSearch"
        Me.chkMultiRecordSearch.Size = New System.Drawing.Size(134, 17)
        Me.chkMultiRecordSearch.TabIndex = 74
        Me.chkMultiRecordSearch.Text = "Multi-record search"
        Me.chkMultiRecordSearch.UseVisualStyleBackColor = True
        '
        'chkOnlineUpdate
        '
        Me.chkOnlineUpdate.AutoSize = True
        Me.chkOnlineUpdate.Location = New System.Drawing.Point(345, 49)
        Me.chkOnlineUpdate.Name = "chkOnlineUpdate"
        Me.chkOnlineUpdate.Size = New System.Drawing.Size(98, 17)
        Me.chkOnlineUpdate.TabIndex = 75
        Me.chkOnlineUpdate.Text = "Online update"
        Me.chkOnlineUpdate.UseVisualStyleBackColor = True
        '
        Me.tabSettings.Controls.Add(Me.tabUsers)
        Me.grbCompanyDetail.Controls.Add(Me.lblCompanyName)
        Me.grbCompanyDetail.Controls.Add(Me.txtCompanyName)
        Me.grbCompanyDetail.Controls.Add(Me.lblAdd1)
        Me.grbCompanyDetail.Controls.Add(Me.txtAdd1)
        Me.grbCompanyDetail.Controls.Add(Me.lblAdd2)
        Me.grbCompanyDetail.Controls.Add(Me.txtAdd2)
        Me.grbCompanyDetail.Controls.Add(Me.lblAdd3)
        Me.grbCompanyDetail.Controls.Add(Me.txtAdd3)
        Me.grbCompanyDetail.Controls.Add(Me.lblTown)
        Me.grbCompanyDetail.Controls.Add(Me.txtTown)
        Me.grbCompanyDetail.Controls.Add(Me.lblCounty)
        Me.grbCompanyDetail.Controls.Add(Me.txtCounty)
        Me.grbCompanyDetail.Controls.Add(Me.lblPostCode)
        Me.grbCompanyDetail.Controls.Add(Me.txtPostCode)
        Me.grbCompanyDetail.Controls.Add(Me.lblCountry)
        Me.grbCompanyDetail.Controls.Add(Me.txtCountry)
        Me.grbCompanyDetail.Controls.Add(Me.lblContact)
        Me.grbCompanyDetail.Controls.Add(Me.txtContact)
        Me.grbCompanyDetail.Controls.Add(Me.lblPhone1)
        Me.grbCompanyDetail.Controls.Add(Me.txtPhone1)
        Me.grbCompanyDetail.Controls.Add(Me.lblPhone2)
        Me.grbCompanyDetail.Controls.Add(Me.txtPhone2)
        Me.grbCompanyDetail.Controls.Add(Me.lblFax)
        Me.grbCompanyDetail.Controls.Add(Me.txtFax)
        Me.grbCompanyDetail.Controls.Add(Me.lblEmail)
        Me.grbCompanyDetail.Controls.Add(Me.txtEmail)
        Me.grbCompanyDetail.Controls.Add(Me.lblWebsite)
        Me.grbCompanyDetail.Controls.Add(Me.txtWebsite)
        Me.grbCompanyDetail.Controls.Add(Me.lblVatNo)
        Me.grbCompanyDetail.Controls.Add(Me.txtVatNo)
        Me.grbCompanyDetail.Controls.Add(Me.lblRegNo)
        Me.grbCompanyDetail.Controls.Add(Me.txtRegNo)
        Me.grbCompanyDetail.Controls.Add(Me.lblSecurityKey)
        Me.grbCompanyDetail.Controls.Add(Me.txtSecurityKey)
        Me.grbAccounts.Controls.Add(Me.lblBacsAccNo)
        Me.grbAccounts.Controls.Add(Me.txtBacsAccNo)
        Me.grbAccounts.Controls.Add(Me.lblBacsSortCode)
        Me.grbAccounts.Controls.Add(Me.txtBacsSortCode)
        Me.tabMainSettings.Controls.Add(Me.lblLatestBuild)
        Me.tabMainSettings.Controls.Add(Me.txtLatestBuild)
        Me.tabMainSettings.Controls.Add(Me.lblLatestDate)
        Me.tabMainSettings.Controls.Add(Me.txtLatestDate)
        Me.tabMainSettings.Controls.Add(Me.lblUpdateBuild)
        Me.tabMainSettings.Controls.Add(Me.txtUpdateBuild)
        Me.tabMainSettings.Controls.Add(Me.lblUpdateDate)
        Me.tabMainSettings.Controls.Add(Me.txtUpdateDate)
        Me.tabMainSettings.Controls.Add(Me.txtSysInfo)
        Me.grbGeneral.Controls.Add(Me.chkPrintNotification)
        Me.grbGeneral.Controls.Add(Me.chkDefault2Cofcs)
        Me.grbGeneral.Controls.Add(Me.chkDefault2Invoices)
        Me.grbGeneral.Controls.Add(Me.chkEnableJobSheets)
        Me.grbGeneral.Controls.Add(Me.chkDefault2DeliveryNotes)
        Me.grbGeneral.Controls.Add(Me.chkDeliveryInvoice)
        Me.grbGeneral.Controls.Add(Me.chkPollDatabase)
        Me.grbGeneral.Controls.Add(Me.chkAutoCheckUpdate)
        Me.pnlModules.Controls.Add(Me.chkUserQuotation)
        Me.pnlModules.Controls.Add(Me.chkUserOrders)
        Me.pnlModules.Controls.Add(Me.chkUserDispatch)
        Me.pnlModules.Controls.Add(Me.chkUserQuality)
        Me.pnlModules.Controls.Add(Me.chkUserChemical)
        Me.pnlModules.Controls.Add(Me.chkUserProducts)
        Me.pnlModules.Controls.Add(Me.chkUserPurchase)
        Me.pnlModules.Controls.Add(Me.chkUserInvoice)
        Me.pnlModules.Controls.Add(Me.chkChangeCustomerStatus)
        Me.pnlModules.Controls.Add(Me.chkParts)
        Me.pnlModules.Controls.Add(Me.chkEditJobs)
        Me.pnlModules.Controls.Add(Me.chkFinishes)
        Me.pnlModules.Controls.Add(Me.chkSpecs)
        Me.pnlModules.Controls.Add(Me.chkReports)
        Me.pnlModules.Controls.Add(Me.chkCOFC)
        Me.pnlModules.Controls.Add(Me.chkSuppliers)
        Me.pnlModules.Controls.Add(Me.chkPricing)
        Me.pnlModules.Controls.Add(Me.chkSalesAnalysis)
        Me.pnlModules.Controls.Add(Me.chkMultiRecordSearch)
        Me.pnlModules.Controls.Add(Me.chkOnlineUpdate)
        Me.tabUsers.ResumeLayout(False)

    End Sub

    Friend WithEvents tabUsers As System.Windows.Forms.TabPage
    Friend WithEvents lblCompanyName As System.Windows.Forms.Label
    Friend WithEvents txtCompanyName As System.Windows.Forms.TextBox
    Friend WithEvents lblAdd1 As System.Windows.Forms.Label
    Friend WithEvents txtAdd1 As System.Windows.Forms.TextBox
    Friend WithEvents lblAdd2 As System.Windows.Forms.Label
    Friend WithEvents txtAdd2 As System.Windows.Forms.TextBox
    Friend WithEvents lblAdd3 As System.Windows.Forms.Label
    Friend WithEvents txtAdd3 As System.Windows.Forms.TextBox
    Friend WithEvents lblTown As System.Windows.Forms.Label
    Friend WithEvents txtTown As System.Windows.Forms.TextBox
    Friend WithEvents lblCounty As System.Windows.Forms.Label
    Friend WithEvents txtCounty As System.Windows.Forms.TextBox
    Friend WithEvents lblPostCode As System.Windows.Forms.Label
    Friend WithEvents txtPostCode As System.Windows.Forms.TextBox
    Friend WithEvents lblCountry As System.Windows.Forms.Label
    Friend WithEvents txtCountry As System.Windows.Forms.TextBox
    Friend WithEvents lblContact As System.Windows.Forms.Label
    Friend WithEvents txtContact As System.Windows.Forms.TextBox
    Friend WithEvents lblPhone1 As System.Windows.Forms.Label
    Friend WithEvents txtPhone1 As System.Windows.Forms.TextBox
    Friend WithEvents lblPhone2 As System.Windows.Forms.Label
    Friend WithEvents txtPhone2 As System.Windows.Forms.TextBox
    Friend WithEvents lblFax As System.Windows.Forms.Label
    Friend WithEvents txtFax As System.Windows.Forms.TextBox
    Friend WithEvents lblEmail As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents lblWebsite As System.Windows.Forms.Label
    Friend WithEvents txtWebsite As System.Windows.Forms.TextBox
    Friend WithEvents lblVatNo As System.Windows.Forms.Label
    Friend WithEvents txtVatNo As System.Windows.Forms.TextBox
    Friend WithEvents lblRegNo As System.Windows.Forms.Label
    Friend WithEvents txtRegNo As System.Windows.Forms.TextBox
    Friend WithEvents lblSecurityKey As System.Windows.Forms.Label
    Friend WithEvents txtSecurityKey As System.Windows.Forms.TextBox
    Friend WithEvents lblBacsAccNo As System.Windows.Forms.Label
    Friend WithEvents txtBacsAccNo As System.Windows.Forms.TextBox
    Friend WithEvents lblBacsSortCode As System.Windows.Forms.Label
    Friend WithEvents txtBacsSortCode As System.Windows.Forms.TextBox
    Friend WithEvents lblLatestBuild As System.Windows.Forms.Label
    Friend WithEvents txtLatestBuild As System.Windows.Forms.TextBox
    Friend WithEvents lblLatestDate As System.Windows.Forms.Label
    Friend WithEvents txtLatestDate As System.Windows.Forms.TextBox
    Friend WithEvents lblUpdateBuild As System.Windows.Forms.Label
    Friend WithEvents txtUpdateBuild As System.Windows.Forms.TextBox
    Friend WithEvents lblUpdateDate As System.Windows.Forms.Label
    Friend WithEvents txtUpdateDate As System.Windows.Forms.TextBox
    Friend WithEvents txtSysInfo As System.Windows.Forms.TextBox
    Friend WithEvents chkPrintNotification As System.Windows.Forms.CheckBox
    Friend WithEvents chkDefault2Cofcs As System.Windows.Forms.CheckBox
    Friend WithEvents chkDefault2Invoices As System.Windows.Forms.CheckBox
    Friend WithEvents chkEnableJobSheets As System.Windows.Forms.CheckBox
    Friend WithEvents chkDefault2DeliveryNotes As System.Windows.Forms.CheckBox
    Friend WithEvents chkDeliveryInvoice As System.Windows.Forms.CheckBox
    Friend WithEvents chkPollDatabase As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoCheckUpdate As System.Windows.Forms.CheckBox
    Friend WithEvents chkUserQuotation As System.Windows.Forms.CheckBox
    Friend WithEvents chkUserOrders As System.Windows.Forms.CheckBox
    Friend WithEvents chkUserDispatch As System.Windows.Forms.CheckBox
    Friend WithEvents chkUserQuality As System.Windows.Forms.CheckBox
    Friend WithEvents chkUserChemical As System.Windows.Forms.CheckBox
    Friend WithEvents chkUserProducts As System.Windows.Forms.CheckBox
    Friend WithEvents chkUserPurchase As System.Windows.Forms.CheckBox
    Friend WithEvents chkUserInvoice As System.Windows.Forms.CheckBox
    Friend WithEvents chkChangeCustomerStatus As System.Windows.Forms.CheckBox
    Friend WithEvents chkParts As System.Windows.Forms.CheckBox
    Friend WithEvents chkEditJobs As System.Windows.Forms.CheckBox
    Friend WithEvents chkFinishes As System.Windows.Forms.CheckBox
    Friend WithEvents chkSpecs As System.Windows.Forms.CheckBox
    Friend WithEvents chkReports As System.Windows.Forms.CheckBox
    Friend WithEvents chkCOFC As System.Windows.Forms.CheckBox
    Friend WithEvents chkSuppliers As System.Windows.Forms.CheckBox
    Friend WithEvents chkPricing As System.Windows.Forms.CheckBox
    Friend WithEvents chkSalesAnalysis As System.Windows.Forms.CheckBox
    Friend WithEvents chkMultiRecordSearch As System.Windows.Forms.CheckBox
    Friend WithEvents chkOnlineUpdate As System.Windows.Forms.CheckBox
End Class
