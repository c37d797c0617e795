Partial Class frmQuality
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmQuality))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle27 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle28 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle29 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle30 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle31 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.tabQuality = New System.Windows.Forms.TabControl()
        Me.tabCertificatesOfConformity = New System.Windows.Forms.TabPage()
        Me.tabCertificates = New System.Windows.Forms.TabControl()
        Me.tabCreateCertificate = New System.Windows.Forms.TabPage()
        Me.btnCertAtt = New System.Windows.Forms.Button()
        Me.lblRelease = New System.Windows.Forms.Label()
        Me.cboRelease = New System.Windows.Forms.ComboBox()
        Me.txtUser = New System.Windows.Forms.TextBox()
        Me.txtStamp = New System.Windows.Forms.TextBox()
        Me.txtSign = New System.Windows.Forms.TextBox()
        Me.picStamp = New System.Windows.Forms.PictureBox()
        Me.picSign = New System.Windows.Forms.PictureBox()
        Me.chkStrapline = New System.Windows.Forms.CheckBox()
        Me.txtStrapline = New System.Windows.Forms.TextBox()
        Me.pnlCustomerNotes = New System.Windows.Forms.Panel()
        Me.lblMove = New System.Windows.Forms.Label()
        Me.lblCustomerNotesLabel = New System.Windows.Forms.Label()
        Me.lblClose = New System.Windows.Forms.Label()
        Me.txtCustomerNotes = New System.Windows.Forms.TextBox()
        Me.chkMultiCertificates = New System.Windows.Forms.CheckBox()
        Me.chkSelectAll = New System.Windows.Forms.CheckBox()
        Me.pnlAttachPDF = New System.Windows.Forms.Panel()
        Me.lblAttachPDF = New System.Windows.Forms.Label()
        Me.btnEmailPDF = New System.Windows.Forms.Button()
        Me.txtDC = New System.Windows.Forms.TextBox()
        Me.lblSelectedRecords = New System.Windows.Forms.Label()
        Me.chkPrint2Copies = New System.Windows.Forms.CheckBox()
        Me.txtAccNo = New System.Windows.Forms.TextBox()
        Me.chkPrintPreview = New System.Windows.Forms.CheckBox()
        Me.btnReset = New System.Windows.Forms.Button()
        Me.cboMJC = New System.Windows.Forms.ComboBox()
        Me.chkMJCCertificate = New System.Windows.Forms.CheckBox()
        Me.lblCertificateNotes = New System.Windows.Forms.Label()
        Me.lblCertificateText = New System.Windows.Forms.Label()
        Me.btnPrintCertificate = New System.Windows.Forms.Button()
        Me.tabCustomerDetails = New System.Windows.Forms.TabControl()
        Me.tabCustomerAddress = New System.Windows.Forms.TabPage()
        Me.txtSendEmail = New System.Windows.Forms.TextBox()
        Me.lblEmail = New System.Windows.Forms.Label()
        Me.cboFAO = New System.Windows.Forms.ComboBox()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.txtCountry = New System.Windows.Forms.TextBox()
        Me.txtPostCode = New System.Windows.Forms.TextBox()
        Me.txtCounty = New System.Windows.Forms.TextBox()
        Me.txtTown = New System.Windows.Forms.TextBox()
        Me.txtAddL3 = New System.Windows.Forms.TextBox()
        Me.txtAddL2 = New System.Windows.Forms.TextBox()
        Me.txtAddL1 = New System.Windows.Forms.TextBox()
        Me.txtCertificateDate = New System.Windows.Forms.TextBox()
        Me.chkAddAllBatches = New System.Windows.Forms.CheckBox()
        Me.btnExitCertificate = New System.Windows.Forms.Button()
        Me.btnSaveCertificate = New System.Windows.Forms.Button()
        Me.txtCertificateNotes = New System.Windows.Forms.TextBox()
        Me.txtCertificateText = New System.Windows.Forms.TextBox()
        Me.dgvBatches = New System.Windows.Forms.DataGridView()
        Me.colCheck = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colBatch = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colBatchQty = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colUnits = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPartNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPartName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colMJC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colOrderNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPartBatchNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSerial = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colRelease = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colFinish = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colFinishDesc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSpecification = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colBatchText1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colBatchText2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colText1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colText2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colText3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colText4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colText5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colText6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCOFCID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDelID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colIss = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDelivery = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDelayed = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtCustomer = New System.Windows.Forms.TextBox()
        Me.txtCertificateNo = New System.Windows.Forms.TextBox()
        Me.dgvCustomers = New System.Windows.Forms.DataGridView()
        Me.colCID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTICK = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colCust = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colOnStop = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tabCertificateList = New System.Windows.Forms.TabPage()
        Me.chkKeepOriginalUser = New System.Windows.Forms.CheckBox()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.lblSearchRecord = New System.Windows.Forms.Label()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.chkShowAll = New System.Windows.Forms.CheckBox()
        Me.lblCertificateSinceDate = New System.Windows.Forms.Label()
        Me.dtpCertificateDate = New System.Windows.Forms.DateTimePicker()
        Me.btnEditCertificate = New System.Windows.Forms.Button()
        Me.dgvCertificates = New System.Windows.Forms.DataGridView()
        Me.tabInspectNonConform = New System.Windows.Forms.TabPage()
        Me.btnAttachments = New System.Windows.Forms.Button()
        Me.lblReportType = New System.Windows.Forms.Label()
        Me.lblUser = New System.Windows.Forms.Label()
        Me.tabReports = New System.Windows.Forms.TabControl()
        Me.tabCreateUpdateReport = New System.Windows.Forms.TabPage()
        Me.pnlRecList = New System.Windows.Forms.Panel()
        Me.lstRecList = New System.Windows.Forms.ListBox()
        Me.lblQty = New System.Windows.Forms.Label()
        Me.txtQty = New System.Windows.Forms.TextBox()
        Me.lblReportText = New System.Windows.Forms.Label()
        Me.lblSubject = New System.Windows.Forms.Label()
        Me.lblPartHistory = New System.Windows.Forms.Label()
        Me.lblReportIDNo = New System.Windows.Forms.Label()
        Me.chkExpire = New System.Windows.Forms.CheckBox()
        Me.lblReportDate = New System.Windows.Forms.Label()
        Me.txtReportNo = New System.Windows.Forms.TextBox()
        Me.dtpExpire = New System.Windows.Forms.DateTimePicker()
        Me.btnResetReport = New System.Windows.Forms.Button()
        Me.btnDeleteReport = New System.Windows.Forms.Button()
        Me.txtSubject = New System.Windows.Forms.TextBox()
        Me.txtReportDate = New System.Windows.Forms.TextBox()
        Me.txtReport = New System.Windows.Forms.TextBox()
        Me.btnSaveReport = New System.Windows.Forms.Button()
        Me.dgvJobHistory = New System.Windows.Forms.DataGridView()
        Me.chkAnyPartOfName = New System.Windows.Forms.CheckBox()
        Me.txtCustomerAccNo = New System.Windows.Forms.TextBox()
        Me.chkAlert = New System.Windows.Forms.CheckBox()
        Me.txtPart = New System.Windows.Forms.TextBox()
        Me.txtJobNo = New System.Windows.Forms.TextBox()
        Me.txtCustomerName = New System.Windows.Forms.TextBox()
        Me.lblPart = New System.Windows.Forms.Label()
        Me.lblJobNo = New System.Windows.Forms.Label()
        Me.lblCustomer = New System.Windows.Forms.Label()
        Me.tabReportList = New System.Windows.Forms.TabPage()
        Me.btnEditReport = New System.Windows.Forms.Button()
        Me.lblShowReportsSince = New System.Windows.Forms.Label()
        Me.dgvReports = New System.Windows.Forms.DataGridView()
        Me.dtpReports = New System.Windows.Forms.DateTimePicker()
        Me.txtReportType = New System.Windows.Forms.TextBox()
        Me.pnlInspectNonConform = New System.Windows.Forms.Panel()
        Me.radTest = New System.Windows.Forms.RadioButton()
        Me.radNonConformanceReport = New System.Windows.Forms.RadioButton()
        Me.radInspection = New System.Windows.Forms.RadioButton()
        Me.txtReportUser = New System.Windows.Forms.TextBox()
        Me.tabNCR = New System.Windows.Forms.TabPage()
        Me.tabNCRMain = New System.Windows.Forms.TabControl()
        Me.tabNonConformance = New System.Windows.Forms.TabPage()
        Me.pnlFind = New System.Windows.Forms.Panel()
        Me.lblSelectFromHere = New System.Windows.Forms.Label()
        Me.lblTypeHere = New System.Windows.Forms.Label()
        Me.lblCloseFind = New System.Windows.Forms.Label()
        Me.lblFindWhat = New System.Windows.Forms.Label()
        Me.txtFind = New System.Windows.Forms.TextBox()
        Me.lstFind = New System.Windows.Forms.ListBox()
        Me.tabRCCA = New System.Windows.Forms.TabControl()
        Me.tabNC = New System.Windows.Forms.TabPage()
        Me.lblProblem = New System.Windows.Forms.Label()
        Me.cboNCCode = New System.Windows.Forms.ComboBox()
        Me.txtNonConformance = New System.Windows.Forms.TextBox()
        Me.lblNCR = New System.Windows.Forms.Label()
        Me.txtContainment = New System.Windows.Forms.TextBox()
        Me.lblContainment = New System.Windows.Forms.Label()
        Me.tabRC = New System.Windows.Forms.TabPage()
        Me.lblRCA = New System.Windows.Forms.Label()
        Me.txtRootCause = New System.Windows.Forms.TextBox()
        Me.lblRootCause = New System.Windows.Forms.Label()
        Me.cboRCCode = New System.Windows.Forms.ComboBox()
        Me.tabCA = New System.Windows.Forms.TabPage()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtCorrectiveAction = New System.Windows.Forms.TextBox()
        Me.cboCACode = New System.Windows.Forms.ComboBox()
        Me.lblCorrectiveAction = New System.Windows.Forms.Label()
        Me.lblEffectiveDate = New System.Windows.Forms.Label()
        Me.dtpEffectiveDate = New System.Windows.Forms.DateTimePicker()
        Me.pnlAttachedDocuments = New System.Windows.Forms.Panel()
        Me.lblDocumentDetail = New System.Windows.Forms.Label()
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
        Me.pnlAttached = New System.Windows.Forms.Panel()
        Me.lblNCRAttachedDocuments = New System.Windows.Forms.Label()
        Me.btnDeleteDocument = New System.Windows.Forms.Button()
        Me.btnEditDocument = New System.Windows.Forms.Button()
        Me.btnOpenDocument = New System.Windows.Forms.Button()
        Me.btnPrintDocument = New System.Windows.Forms.Button()
        Me.dgvAttachedDocuments = New System.Windows.Forms.DataGridView()
        Me.btnAttachNewDocument = New System.Windows.Forms.Button()
        Me.radSupp = New System.Windows.Forms.RadioButton()
        Me.radCust = New System.Windows.Forms.RadioButton()
        Me.btnDeleteNCR = New System.Windows.Forms.Button()
        Me.btnResetNCR = New System.Windows.Forms.Button()
        Me.chkReview = New System.Windows.Forms.CheckBox()
        Me.lblLastReview = New System.Windows.Forms.Label()
        Me.dtpLastReview = New System.Windows.Forms.DateTimePicker()
        Me.btnOpenNCR = New System.Windows.Forms.Button()
        Me.lblReview = New System.Windows.Forms.Label()
        Me.btnFindJob = New System.Windows.Forms.Button()
        Me.lblNextReview = New System.Windows.Forms.Label()
        Me.dtpNextReview = New System.Windows.Forms.DateTimePicker()
        Me.cboReviewFreq = New System.Windows.Forms.ComboBox()
        Me.dtpNCRDate = New System.Windows.Forms.DateTimePicker()
        Me.btnSaveNCR = New System.Windows.Forms.Button()
        Me.btnFindPart = New System.Windows.Forms.Button()
        Me.btnFindCustomer = New System.Windows.Forms.Button()
        Me.lblNCRNo = New System.Windows.Forms.Label()
        Me.txtNCRNo = New System.Windows.Forms.TextBox()
        Me.cboNCRStatus = New System.Windows.Forms.ComboBox()
        Me.txtNCRQty = New System.Windows.Forms.TextBox()
        Me.txtNCRSubject = New System.Windows.Forms.TextBox()
        Me.lblLastUpdated = New System.Windows.Forms.Label()
        Me.lblNCRQty = New System.Windows.Forms.Label()
        Me.txtNCRJobNo = New System.Windows.Forms.TextBox()
        Me.txtNCRPart = New System.Windows.Forms.TextBox()
        Me.lblNCRSubject = New System.Windows.Forms.Label()
        Me.txtNCRCompany = New System.Windows.Forms.TextBox()
        Me.cboNCRType = New System.Windows.Forms.ComboBox()
        Me.txtNCRREf = New System.Windows.Forms.TextBox()
        Me.txtNCRRaisedBy = New System.Windows.Forms.TextBox()
        Me.txtReviewNotes = New System.Windows.Forms.TextBox()
        Me.lblReviewNotes = New System.Windows.Forms.Label()
        Me.lblNCRStatus = New System.Windows.Forms.Label()
        Me.lblNCRDate = New System.Windows.Forms.Label()
        Me.lblNCRJobNo = New System.Windows.Forms.Label()
        Me.lblNCRUser = New System.Windows.Forms.Label()
        Me.lblNCRPart = New System.Windows.Forms.Label()
        Me.lblNCRRef = New System.Windows.Forms.Label()
        Me.lblNCRCompany = New System.Windows.Forms.Label()
        Me.lblNCRType = New System.Windows.Forms.Label()
        Me.tabNCRList = New System.Windows.Forms.TabPage()
        Me.btnAIAnalysis = New System.Windows.Forms.Button()
        Me.cboNCRCoys = New System.Windows.Forms.ComboBox()
        Me.lblShowNCRsSince = New System.Windows.Forms.Label()
        Me.dtpNCRSince = New System.Windows.Forms.DateTimePicker()
        Me.btnEditNCR = New System.Windows.Forms.Button()
        Me.dgvNCR = New System.Windows.Forms.DataGridView()
        Me.ppdPrintPreview = New System.Windows.Forms.PrintPreviewDialog()
        Me.tmrSelect = New System.Windows.Forms.Timer(Me.components)
        Me.tmrPnlRecListInvisible = New System.Windows.Forms.Timer(Me.components)
        Me.tmrPanelMove = New System.Windows.Forms.Timer(Me.components)
        Me.pdgPrint = New System.Windows.Forms.PrintDialog()
        Me.tmrAttachPDFtoEmail = New System.Windows.Forms.Timer(Me.components)
        Me.btnDeleteDocumentMISSING = New System.Windows.Forms.Button()
        Me.btnEditDocumentMISSING = New System.Windows.Forms.Button()
        Me.btnOpenDocumentMISSING = New System.Windows.Forms.Button()
        Me.btnPrintDocumentMISSING = New System.Windows.Forms.Button()
        Me.btnAttachMISSING = New System.Windows.Forms.Button()
        Me.dgvAttachedDocumentsMISSING = New System.Windows.Forms.DataGridView()
        Me.Button1MISSING = New System.Windows.Forms.Button()
        Me.Button2MISSING = New System.Windows.Forms.Button()
        Me.Button3MISSING = New System.Windows.Forms.Button()
        Me.Button4MISSING = New System.Windows.Forms.Button()
        Me.Button5MISSING = New System.Windows.Forms.Button()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.filAttachedDocuments = New System.Windows.Forms.OpenFileDialog()
        Me.tabQuality.SuspendLayout()
        Me.tabCertificatesOfConformity.SuspendLayout()
        Me.tabCertificates.SuspendLayout()
        Me.tabCreateCertificate.SuspendLayout()
        CType(Me.picStamp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSign, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlCustomerNotes.SuspendLayout()
        Me.pnlAttachPDF.SuspendLayout()
        Me.tabCustomerDetails.SuspendLayout()
        Me.tabCustomerAddress.SuspendLayout()
        CType(Me.dgvBatches, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvCustomers, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabCertificateList.SuspendLayout()
        CType(Me.dgvCertificates, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabInspectNonConform.SuspendLayout()
        Me.tabReports.SuspendLayout()
        Me.tabCreateUpdateReport.SuspendLayout()
        Me.pnlRecList.SuspendLayout()
        CType(Me.dgvJobHistory, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabReportList.SuspendLayout()
        CType(Me.dgvReports, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlInspectNonConform.SuspendLayout()
        Me.tabNCR.SuspendLayout()
        Me.tabNCRMain.SuspendLayout()
        Me.tabNonConformance.SuspendLayout()
        Me.pnlFind.SuspendLayout()
        Me.tabRCCA.SuspendLayout()
        Me.tabNC.SuspendLayout()
        Me.tabRC.SuspendLayout()
        Me.tabCA.SuspendLayout()
        Me.pnlAttachedDocuments.SuspendLayout()
        Me.pnlAttached.SuspendLayout()
        CType(Me.dgvAttachedDocuments, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabNCRList.SuspendLayout()
        CType(Me.dgvNCR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvAttachedDocumentsMISSING, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        'tabQuality
        Me.tabQuality.Controls.Add(Me.tabCertificatesOfConformity)
        Me.tabQuality.Controls.Add(Me.tabInspectNonConform)
        Me.tabQuality.Controls.Add(Me.tabNCR)
        Me.tabQuality.Location = New System.Drawing.Point(0, 12)
        Me.tabQuality.Name = "tabQuality"
        Me.tabQuality.SelectedIndex = 0
        Me.tabQuality.Size = New System.Drawing.Size(1052, 639)
        Me.tabQuality.TabIndex = 0
        'tabCertificatesOfConformity
        Me.tabCertificatesOfConformity.BackColor = System.Drawing.Color.LightSteelBlue
        Me.tabCertificatesOfConformity.Controls.Add(Me.tabCertificates)
        Me.tabCertificatesOfConformity.Location = New System.Drawing.Point(4, 22)
        Me.tabCertificatesOfConformity.Name = "tabCertificatesOfConformity"
        Me.tabCertificatesOfConformity.Padding = New System.Windows.Forms.Padding(3)
        Me.tabCertificatesOfConformity.Size = New System.Drawing.Size(1044, 613)
        Me.tabCertificatesOfConformity.TabIndex = 0
        Me.tabCertificatesOfConformity.Text = "Certification"
        'tabCertificates
        Me.tabCertificates.Controls.Add(Me.tabCreateCertificate)
        Me.tabCertificates.Controls.Add(Me.tabCertificateList)
        Me.tabCertificates.Location = New System.Drawing.Point(0, 3)
        Me.tabCertificates.Name = "tabCertificates"
        Me.tabCertificates.SelectedIndex = 0
        Me.tabCertificates.Size = New System.Drawing.Size(1036, 602)
        Me.tabCertificates.TabIndex = 0
        'tabCreateCertificate
        Me.tabCreateCertificate.BackColor = System.Drawing.Color.LightSteelBlue
        Me.tabCreateCertificate.Controls.Add(Me.btnCertAtt)
        Me.tabCreateCertificate.Controls.Add(Me.lblRelease)
        Me.tabCreateCertificate.Controls.Add(Me.cboRelease)
        Me.tabCreateCertificate.Controls.Add(Me.txtUser)
        Me.tabCreateCertificate.Controls.Add(Me.txtStamp)
        Me.tabCreateCertificate.Controls.Add(Me.txtSign)
        Me.tabCreateCertificate.Controls.Add(Me.picStamp)
        Me.tabCreateCertificate.Controls.Add(Me.picSign)
        Me.tabCreateCertificate.Controls.Add(Me.chkStrapline)
        Me.tabCreateCertificate.Controls.Add(Me.txtStrapline)
        Me.tabCreateCertificate.Controls.Add(Me.pnlCustomerNotes)
        Me.tabCreateCertificate.Controls.Add(Me.chkMultiCertificates)
        Me.tabCreateCertificate.Controls.Add(Me.chkSelectAll)
        Me.tabCreateCertificate.Controls.Add(Me.pnlAttachPDF)
        Me.tabCreateCertificate.Controls.Add(Me.btnEmailPDF)
        Me.tabCreateCertificate.Controls.Add(Me.txtDC)
        Me.tabCreateCertificate.Controls.Add(Me.lblSelectedRecords)
        Me.tabCreateCertificate.Controls.Add(Me.chkPrint2Copies)
        Me.tabCreateCertificate.Controls.Add(Me.txtAccNo)
        Me.tabCreateCertificate.Controls.Add(Me.chkPrintPreview)
        Me.tabCreateCertificate.Controls.Add(Me.btnReset)
        Me.tabCreateCertificate.Controls.Add(Me.cboMJC)
        Me.tabCreateCertificate.Controls.Add(Me.chkMJCCertificate)
        Me.tabCreateCertificate.Controls.Add(Me.lblCertificateNotes)
        Me.tabCreateCertificate.Controls.Add(Me.lblCertificateText)
        Me.tabCreateCertificate.Controls.Add(Me.btnPrintCertificate)
        Me.tabCreateCertificate.Controls.Add(Me.tabCustomerDetails)
        Me.tabCreateCertificate.Controls.Add(Me.txtCertificateDate)
        Me.tabCreateCertificate.Controls.Add(Me.chkAddAllBatches)
        Me.tabCreateCertificate.Controls.Add(Me.btnExitCertificate)
        Me.tabCreateCertificate.Controls.Add(Me.btnSaveCertificate)
        Me.tabCreateCertificate.Controls.Add(Me.txtCertificateNotes)
        Me.tabCreateCertificate.Controls.Add(Me.txtCertificateText)
        Me.tabCreateCertificate.Controls.Add(Me.dgvBatches)
        Me.tabCreateCertificate.Controls.Add(Me.txtCustomer)
        Me.tabCreateCertificate.Controls.Add(Me.txtCertificateNo)
        Me.tabCreateCertificate.Controls.Add(Me.dgvCustomers)
        Me.tabCreateCertificate.Location = New System.Drawing.Point(4, 22)
        Me.tabCreateCertificate.Name = "tabCreateCertificate"
        Me.tabCreateCertificate.Padding = New System.Windows.Forms.Padding(3)
        Me.tabCreateCertificate.Size = New System.Drawing.Size(1028, 576)
        Me.tabCreateCertificate.TabIndex = 0
        Me.tabCreateCertificate.Text = "Certificate of Conformity"
        'btnCertAtt
        Me.btnCertAtt.Enabled = False
        Me.btnCertAtt.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCertAtt.Location = New System.Drawing.Point(95, 342)
        Me.btnCertAtt.Name = "btnCertAtt"
        Me.btnCertAtt.Size = New System.Drawing.Size(127, 39)
        Me.btnCertAtt.TabIndex = 235
        Me.btnCertAtt.Text = "Attachments (0)"
        Me.btnCertAtt.UseVisualStyleBackColor = True
        'lblRelease
        Me.lblRelease.AutoSize = True
        Me.lblRelease.Location = New System.Drawing.Point(43, 391)
        Me.lblRelease.Name = "lblRelease"
        Me.lblRelease.Size = New System.Drawing.Size(46, 13)
        Me.lblRelease.TabIndex = 234
        Me.lblRelease.Text = "Release"
        'cboRelease
        Me.cboRelease.FormattingEnabled = True
        Me.cboRelease.Location = New System.Drawing.Point(95, 388)
        Me.cboRelease.MaxLength = 128
        Me.cboRelease.Name = "cboRelease"
        Me.cboRelease.Size = New System.Drawing.Size(537, 21)
        Me.cboRelease.TabIndex = 233
        'txtUser
        Me.txtUser.Enabled = False
        Me.txtUser.Location = New System.Drawing.Point(566, 554)
        Me.txtUser.Name = "txtUser"
        Me.txtUser.Size = New System.Drawing.Size(154, 20)
        Me.txtUser.TabIndex = 232
        'txtStamp
        Me.txtStamp.Enabled = False
        Me.txtStamp.Location = New System.Drawing.Point(796, 554)
        Me.txtStamp.Name = "txtStamp"
        Me.txtStamp.Size = New System.Drawing.Size(42, 20)
        Me.txtStamp.TabIndex = 231
        Me.txtStamp.Visible = False
        'txtSign
        Me.txtSign.Enabled = False
        Me.txtSign.Location = New System.Drawing.Point(743, 554)
        Me.txtSign.Name = "txtSign"
        Me.txtSign.Size = New System.Drawing.Size(47, 20)
        Me.txtSign.TabIndex = 230
        Me.txtSign.Visible = False
        'picStamp
        Me.picStamp.BackColor = System.Drawing.Color.White
        Me.picStamp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picStamp.Location = New System.Drawing.Point(496, 518)
        Me.picStamp.Name = "picStamp"
        Me.picStamp.Size = New System.Drawing.Size(64, 56)
        Me.picStamp.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picStamp.TabIndex = 229
        Me.picStamp.TabStop = False
        'picSign
        Me.picSign.BackColor = System.Drawing.Color.White
        Me.picSign.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picSign.Location = New System.Drawing.Point(316, 518)
        Me.picSign.Name = "picSign"
        Me.picSign.Size = New System.Drawing.Size(174, 56)
        Me.picSign.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picSign.TabIndex = 228
        Me.picSign.TabStop = False
        'chkStrapline
        Me.chkStrapline.AutoSize = True
        Me.chkStrapline.Location = New System.Drawing.Point(340, 345)
        Me.chkStrapline.Name = "chkStrapline"
        Me.chkStrapline.Size = New System.Drawing.Size(90, 17)
        Me.chkStrapline.TabIndex = 227
        Me.chkStrapline.Text = "Use foot note"
        Me.chkStrapline.UseVisualStyleBackColor = True
        Me.chkStrapline.Visible = False
        'txtStrapline
        Me.txtStrapline.Enabled = False
        Me.txtStrapline.Location = New System.Drawing.Point(435, 340)
        Me.txtStrapline.Name = "txtStrapline"
        Me.txtStrapline.Size = New System.Drawing.Size(300, 20)
        Me.txtStrapline.TabIndex = 226
        Me.txtStrapline.Visible = False
        'pnlCustomerNotes
        Me.pnlCustomerNotes.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlCustomerNotes.BackColor = System.Drawing.Color.LightYellow
        Me.pnlCustomerNotes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlCustomerNotes.Controls.Add(Me.lblMove)
        Me.pnlCustomerNotes.Controls.Add(Me.lblCustomerNotesLabel)
        Me.pnlCustomerNotes.Controls.Add(Me.lblClose)
        Me.pnlCustomerNotes.Controls.Add(Me.txtCustomerNotes)
        Me.pnlCustomerNotes.Location = New System.Drawing.Point(505, 30)
        Me.pnlCustomerNotes.Name = "pnlCustomerNotes"
        Me.pnlCustomerNotes.Size = New System.Drawing.Size(350, 216)
        Me.pnlCustomerNotes.TabIndex = 91
        Me.pnlCustomerNotes.Visible = False
        'lblMove
        Me.lblMove.AutoSize = True
        Me.lblMove.BackColor = System.Drawing.Color.Gray
        Me.lblMove.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMove.ForeColor = System.Drawing.Color.White
        Me.lblMove.Location = New System.Drawing.Point(0, 0)
        Me.lblMove.Name = "lblMove"
        Me.lblMove.Size = New System.Drawing.Size(14, 15)
        Me.lblMove.TabIndex = 3
        Me.lblMove.Text = "^"
        'lblCustomerNotesLabel
        Me.lblCustomerNotesLabel.AutoSize = True
        Me.lblCustomerNotesLabel.ForeColor = System.Drawing.Color.DimGray
        Me.lblCustomerNotesLabel.Location = New System.Drawing.Point(16, 0)
        Me.lblCustomerNotesLabel.Name = "lblCustomerNotesLabel"
        Me.lblCustomerNotesLabel.Size = New System.Drawing.Size(80, 13)
        Me.lblCustomerNotesLabel.TabIndex = 2
        Me.lblCustomerNotesLabel.Text = "Customer notes"
        'lblClose
        Me.lblClose.AutoSize = True
        Me.lblClose.BackColor = System.Drawing.Color.Gray
        Me.lblClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClose.ForeColor = System.Drawing.Color.White
        Me.lblClose.Location = New System.Drawing.Point(332, 0)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(16, 15)
        Me.lblClose.TabIndex = 1
        Me.lblClose.Text = "X"
        'txtCustomerNotes
        Me.txtCustomerNotes.BackColor = System.Drawing.Color.LightYellow
        Me.txtCustomerNotes.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCustomerNotes.Location = New System.Drawing.Point(3, 18)
        Me.txtCustomerNotes.Multiline = True
        Me.txtCustomerNotes.Name = "txtCustomerNotes"
        Me.txtCustomerNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtCustomerNotes.Size = New System.Drawing.Size(342, 171)
        Me.txtCustomerNotes.TabIndex = 0
        'chkMultiCertificates
        Me.chkMultiCertificates.AutoSize = True
        Me.chkMultiCertificates.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMultiCertificates.Location = New System.Drawing.Point(862, 28)
        Me.chkMultiCertificates.Name = "chkMultiCertificates"
        Me.chkMultiCertificates.Size = New System.Drawing.Size(154, 19)
        Me.chkMultiCertificates.TabIndex = 225
        Me.chkMultiCertificates.Text = "Multiple Certificates"
        Me.chkMultiCertificates.UseVisualStyleBackColor = True
        Me.chkMultiCertificates.Visible = False
        'chkSelectAll
        Me.chkSelectAll.AutoSize = True
        Me.chkSelectAll.Location = New System.Drawing.Point(9, 32)
        Me.chkSelectAll.Name = "chkSelectAll"
        Me.chkSelectAll.Size = New System.Drawing.Size(69, 17)
        Me.chkSelectAll.TabIndex = 224
        Me.chkSelectAll.Text = "Select all"
        Me.chkSelectAll.UseVisualStyleBackColor = True
        Me.chkSelectAll.Visible = False
        'pnlAttachPDF
        Me.pnlAttachPDF.BackColor = System.Drawing.Color.LightSteelBlue
        Me.pnlAttachPDF.Controls.Add(Me.lblAttachPDF)
        Me.pnlAttachPDF.Location = New System.Drawing.Point(571, 522)
        Me.pnlAttachPDF.Name = "pnlAttachPDF"
        Me.pnlAttachPDF.Size = New System.Drawing.Size(149, 28)
        Me.pnlAttachPDF.TabIndex = 94
        Me.pnlAttachPDF.Visible = False
        'lblAttachPDF
        Me.lblAttachPDF.AutoSize = True
        Me.lblAttachPDF.Location = New System.Drawing.Point(16, 6)
        Me.lblAttachPDF.Name = "lblAttachPDF"
        Me.lblAttachPDF.Size = New System.Drawing.Size(124, 13)
        Me.lblAttachPDF.TabIndex = 0
        Me.lblAttachPDF.Text = "Attaching PDF to email..."
        'btnEmailPDF
        Me.btnEmailPDF.BackColor = System.Drawing.Color.LightSteelBlue
        Me.btnEmailPDF.Enabled = False
        Me.btnEmailPDF.Image = CType(resources.GetObject("btnEmailPDF.Image"), System.Drawing.Image)
        Me.btnEmailPDF.Location = New System.Drawing.Point(638, 456)
        Me.btnEmailPDF.Name = "btnEmailPDF"
        Me.btnEmailPDF.Size = New System.Drawing.Size(62, 60)
        Me.btnEmailPDF.TabIndex = 93
        Me.btnEmailPDF.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnEmailPDF.UseVisualStyleBackColor = False
        'txtDC
        Me.txtDC.BackColor = System.Drawing.Color.LightSteelBlue
        Me.txtDC.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDC.Location = New System.Drawing.Point(897, 8)
        Me.txtDC.Name = "txtDC"
        Me.txtDC.Size = New System.Drawing.Size(41, 13)
        Me.txtDC.TabIndex = 92
        Me.txtDC.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        'lblSelectedRecords
        Me.lblSelectedRecords.AutoSize = True
        Me.lblSelectedRecords.Location = New System.Drawing.Point(340, 365)
        Me.lblSelectedRecords.Name = "lblSelectedRecords"
        Me.lblSelectedRecords.Size = New System.Drawing.Size(98, 13)
        Me.lblSelectedRecords.TabIndex = 87
        Me.lblSelectedRecords.Text = "0 selected - 1 page"
        'chkPrint2Copies
        Me.chkPrint2Copies.AutoSize = True
        Me.chkPrint2Copies.Location = New System.Drawing.Point(223, 557)
        Me.chkPrint2Copies.Name = "chkPrint2Copies"
        Me.chkPrint2Copies.Size = New System.Drawing.Size(90, 17)
        Me.chkPrint2Copies.TabIndex = 73
        Me.chkPrint2Copies.Text = "Print 2 copies"
        Me.chkPrint2Copies.UseVisualStyleBackColor = True
        'txtAccNo
        Me.txtAccNo.Enabled = False
        Me.txtAccNo.Location = New System.Drawing.Point(446, 6)
        Me.txtAccNo.Name = "txtAccNo"
        Me.txtAccNo.Size = New System.Drawing.Size(96, 20)
        Me.txtAccNo.TabIndex = 72
        Me.txtAccNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'chkPrintPreview
        Me.chkPrintPreview.AutoSize = True
        Me.chkPrintPreview.Location = New System.Drawing.Point(223, 539)
        Me.chkPrintPreview.Name = "chkPrintPreview"
        Me.chkPrintPreview.Size = New System.Drawing.Size(87, 17)
        Me.chkPrintPreview.TabIndex = 71
        Me.chkPrintPreview.Text = "Print preview"
        Me.chkPrintPreview.UseVisualStyleBackColor = True
        'btnReset
        Me.btnReset.Location = New System.Drawing.Point(882, 540)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(55, 31)
        Me.btnReset.TabIndex = 16
        Me.btnReset.Text = "Reset"
        Me.btnReset.UseVisualStyleBackColor = True
        'cboMJC
        Me.cboMJC.FormattingEnabled = True
        Me.cboMJC.Location = New System.Drawing.Point(650, 6)
        Me.cboMJC.Name = "cboMJC"
        Me.cboMJC.Size = New System.Drawing.Size(107, 21)
        Me.cboMJC.TabIndex = 15
        Me.cboMJC.Visible = False
        'chkMJCCertificate
        Me.chkMJCCertificate.AutoSize = True
        Me.chkMJCCertificate.Location = New System.Drawing.Point(548, 8)
        Me.chkMJCCertificate.Name = "chkMJCCertificate"
        Me.chkMJCCertificate.Size = New System.Drawing.Size(96, 17)
        Me.chkMJCCertificate.TabIndex = 14
        Me.chkMJCCertificate.Text = "MJC certificate"
        Me.chkMJCCertificate.UseVisualStyleBackColor = True
        'lblCertificateNotes
        Me.lblCertificateNotes.AutoSize = True
        Me.lblCertificateNotes.Location = New System.Drawing.Point(6, 453)
        Me.lblCertificateNotes.Name = "lblCertificateNotes"
        Me.lblCertificateNotes.Size = New System.Drawing.Size(83, 13)
        Me.lblCertificateNotes.TabIndex = 13
        Me.lblCertificateNotes.Text = "Certificate notes"
        'lblCertificateText
        Me.lblCertificateText.AutoSize = True
        Me.lblCertificateText.Location = New System.Drawing.Point(15, 418)
        Me.lblCertificateText.Name = "lblCertificateText"
        Me.lblCertificateText.Size = New System.Drawing.Size(74, 13)
        Me.lblCertificateText.TabIndex = 12
        Me.lblCertificateText.Text = "Certificate text"
        'btnPrintCertificate
        Me.btnPrintCertificate.Enabled = False
        Me.btnPrintCertificate.Location = New System.Drawing.Point(120, 539)
        Me.btnPrintCertificate.Name = "btnPrintCertificate"
        Me.btnPrintCertificate.Size = New System.Drawing.Size(97, 31)
        Me.btnPrintCertificate.TabIndex = 11
        Me.btnPrintCertificate.Text = "Print"
        Me.btnPrintCertificate.UseVisualStyleBackColor = True
        'tabCustomerDetails
        Me.tabCustomerDetails.Controls.Add(Me.tabCustomerAddress)
        Me.tabCustomerDetails.Location = New System.Drawing.Point(739, 342)
        Me.tabCustomerDetails.Name = "tabCustomerDetails"
        Me.tabCustomerDetails.SelectedIndex = 0
        Me.tabCustomerDetails.Size = New System.Drawing.Size(277, 198)
        Me.tabCustomerDetails.TabIndex = 10
        'tabCustomerAddress
        Me.tabCustomerAddress.BackColor = System.Drawing.Color.LightSteelBlue
        Me.tabCustomerAddress.Controls.Add(Me.txtSendEmail)
        Me.tabCustomerAddress.Controls.Add(Me.lblEmail)
        Me.tabCustomerAddress.Controls.Add(Me.cboFAO)
        Me.tabCustomerAddress.Controls.Add(Me.txtEmail)
        Me.tabCustomerAddress.Controls.Add(Me.txtCountry)
        Me.tabCustomerAddress.Controls.Add(Me.txtPostCode)
        Me.tabCustomerAddress.Controls.Add(Me.txtCounty)
        Me.tabCustomerAddress.Controls.Add(Me.txtTown)
        Me.tabCustomerAddress.Controls.Add(Me.txtAddL3)
        Me.tabCustomerAddress.Controls.Add(Me.txtAddL2)
        Me.tabCustomerAddress.Controls.Add(Me.txtAddL1)
        Me.tabCustomerAddress.Location = New System.Drawing.Point(4, 22)
        Me.tabCustomerAddress.Name = "tabCustomerAddress"
        Me.tabCustomerAddress.Padding = New System.Windows.Forms.Padding(3)
        Me.tabCustomerAddress.Size = New System.Drawing.Size(269, 172)
        Me.tabCustomerAddress.TabIndex = 1
        Me.tabCustomerAddress.Text = "Address"
        'txtSendEmail
        Me.txtSendEmail.Location = New System.Drawing.Point(10, 120)
        Me.txtSendEmail.Multiline = True
        Me.txtSendEmail.Name = "txtSendEmail"
        Me.txtSendEmail.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSendEmail.Size = New System.Drawing.Size(255, 45)
        Me.txtSendEmail.TabIndex = 236
        Me.txtSendEmail.Visible = False
        'lblEmail
        Me.lblEmail.AutoSize = True
        Me.lblEmail.Location = New System.Drawing.Point(10, 125)
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.Size = New System.Drawing.Size(44, 13)
        Me.lblEmail.TabIndex = 232
        Me.lblEmail.Text = "Email to"
        'cboFAO
        Me.cboFAO.FormattingEnabled = True
        Me.cboFAO.Location = New System.Drawing.Point(60, 120)
        Me.cboFAO.Name = "cboFAO"
        Me.cboFAO.Size = New System.Drawing.Size(205, 21)
        Me.cboFAO.TabIndex = 231
        'txtEmail
        Me.txtEmail.BackColor = System.Drawing.Color.LightSteelBlue
        Me.txtEmail.Location = New System.Drawing.Point(10, 145)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(254, 20)
        Me.txtEmail.TabIndex = 95
        'txtCountry
        Me.txtCountry.Enabled = False
        Me.txtCountry.Location = New System.Drawing.Point(125, 100)
        Me.txtCountry.Name = "txtCountry"
        Me.txtCountry.Size = New System.Drawing.Size(140, 20)
        Me.txtCountry.TabIndex = 6
        'txtPostCode
        Me.txtPostCode.Enabled = False
        Me.txtPostCode.Location = New System.Drawing.Point(10, 100)
        Me.txtPostCode.Name = "txtPostCode"
        Me.txtPostCode.Size = New System.Drawing.Size(106, 20)
        Me.txtPostCode.TabIndex = 5
        'txtCounty
        Me.txtCounty.Enabled = False
        Me.txtCounty.Location = New System.Drawing.Point(10, 80)
        Me.txtCounty.Name = "txtCounty"
        Me.txtCounty.Size = New System.Drawing.Size(255, 20)
        Me.txtCounty.TabIndex = 4
        'txtTown
        Me.txtTown.Enabled = False
        Me.txtTown.Location = New System.Drawing.Point(10, 60)
        Me.txtTown.Name = "txtTown"
        Me.txtTown.Size = New System.Drawing.Size(255, 20)
        Me.txtTown.TabIndex = 3
        'txtAddL3
        Me.txtAddL3.Enabled = False
        Me.txtAddL3.Location = New System.Drawing.Point(10, 40)
        Me.txtAddL3.Name = "txtAddL3"
        Me.txtAddL3.Size = New System.Drawing.Size(255, 20)
        Me.txtAddL3.TabIndex = 2
        'txtAddL2
        Me.txtAddL2.Enabled = False
        Me.txtAddL2.Location = New System.Drawing.Point(10, 20)
        Me.txtAddL2.Name = "txtAddL2"
        Me.txtAddL2.Size = New System.Drawing.Size(255, 20)
        Me.txtAddL2.TabIndex = 1
        'txtAddL1
        Me.txtAddL1.Enabled = False
        Me.txtAddL1.Location = New System.Drawing.Point(10, 1)
        Me.txtAddL1.Name = "txtAddL1"
        Me.txtAddL1.Size = New System.Drawing.Size(255, 20)
        Me.txtAddL1.TabIndex = 0
        'txtCertificateDate
        Me.txtCertificateDate.Location = New System.Drawing.Point(763, 5)
        Me.txtCertificateDate.Name = "txtCertificateDate"
        Me.txtCertificateDate.Size = New System.Drawing.Size(128, 20)
        Me.txtCertificateDate.TabIndex = 9
        Me.txtCertificateDate.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'chkAddAllBatches
        Me.chkAddAllBatches.AutoSize = True
        Me.chkAddAllBatches.Location = New System.Drawing.Point(341, 27)
        Me.chkAddAllBatches.Name = "chkAddAllBatches"
        Me.chkAddAllBatches.Size = New System.Drawing.Size(58, 17)
        Me.chkAddAllBatches.TabIndex = 8
        Me.chkAddAllBatches.Text = "Add all"
        Me.chkAddAllBatches.UseVisualStyleBackColor = True
        'btnExitCertificate
        Me.btnExitCertificate.Location = New System.Drawing.Point(943, 539)
        Me.btnExitCertificate.Name = "btnExitCertificate"
        Me.btnExitCertificate.Size = New System.Drawing.Size(73, 31)
        Me.btnExitCertificate.TabIndex = 7
        Me.btnExitCertificate.Text = "Exit"
        Me.btnExitCertificate.UseVisualStyleBackColor = True
        'btnSaveCertificate
        Me.btnSaveCertificate.Location = New System.Drawing.Point(6, 539)
        Me.btnSaveCertificate.Name = "btnSaveCertificate"
        Me.btnSaveCertificate.Size = New System.Drawing.Size(97, 31)
        Me.btnSaveCertificate.TabIndex = 6
        Me.btnSaveCertificate.Text = "Save"
        Me.btnSaveCertificate.UseVisualStyleBackColor = True
        'txtCertificateNotes
        Me.txtCertificateNotes.Location = New System.Drawing.Point(95, 450)
        Me.txtCertificateNotes.Multiline = True
        Me.txtCertificateNotes.Name = "txtCertificateNotes"
        Me.txtCertificateNotes.Size = New System.Drawing.Size(537, 34)
        Me.txtCertificateNotes.TabIndex = 5
        'txtCertificateText
        Me.txtCertificateText.Location = New System.Drawing.Point(95, 415)
        Me.txtCertificateText.Multiline = True
        Me.txtCertificateText.Name = "txtCertificateText"
        Me.txtCertificateText.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtCertificateText.Size = New System.Drawing.Size(537, 29)
        Me.txtCertificateText.TabIndex = 4
        'dgvBatches
        Me.dgvBatches.AllowUserToAddRows = False
        Me.dgvBatches.AllowUserToDeleteRows = False
        Me.dgvBatches.AllowUserToOrderColumns = True
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.LightGray
        Me.dgvBatches.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvBatches.BackgroundColor = System.Drawing.Color.LightSteelBlue
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvBatches.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.dgvBatches.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colCheck, Me.colID, Me.colBatch, Me.colDate, Me.colBatchQty, Me.colUnits, Me.colPartNo, Me.colPartName, Me.colMJC, Me.colOrderNo, Me.colPartBatchNo, Me.colSerial, Me.colRelease, Me.colFinish, Me.colFinishDesc, Me.colSpecification, Me.colBatchText1, Me.colBatchText2, Me.colText1, Me.colText2, Me.colText3, Me.colText4, Me.colText5, Me.colText6, Me.colCOFCID, Me.colDelID, Me.colIss, Me.colDelivery, Me.colDelayed})
        Me.dgvBatches.Location = New System.Drawing.Point(341, 50)
        Me.dgvBatches.MultiSelect = False
        Me.dgvBatches.Name = "dgvBatches"
        Me.dgvBatches.RowHeadersVisible = False
        Me.dgvBatches.Size = New System.Drawing.Size(675, 286)
        Me.dgvBatches.TabIndex = 3
        'colCheck
        Me.colCheck.FalseValue = "0"
        Me.colCheck.HeaderText = " "
        Me.colCheck.Name = "colCheck"
        Me.colCheck.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colCheck.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.colCheck.TrueValue = "1"
        Me.colCheck.Width = 20
        'colID
        Me.colID.HeaderText = "ID"
        Me.colID.MaxInputLength = 20
        Me.colID.Name = "colID"
        Me.colID.ReadOnly = True
        'colBatch
        Me.colBatch.HeaderText = "BATCH"
        Me.colBatch.MaxInputLength = 20
        Me.colBatch.Name = "colBatch"
        Me.colBatch.ReadOnly = True
        'colDate
        Me.colDate.HeaderText = "DATE"
        Me.colDate.MaxInputLength = 20
        Me.colDate.Name = "colDate"
        Me.colDate.ReadOnly = True
        'colBatchQty
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colBatchQty.DefaultCellStyle = DataGridViewCellStyle3
        Me.colBatchQty.HeaderText = "QTY"
        Me.colBatchQty.MaxInputLength = 100
        Me.colBatchQty.Name = "colBatchQty"
        Me.colBatchQty.ReadOnly = True
        'colUnits
        Me.colUnits.HeaderText = "UNITS"
        Me.colUnits.MaxInputLength = 100
        Me.colUnits.Name = "colUnits"
        Me.colUnits.ReadOnly = True
        'colPartNo
        Me.colPartNo.HeaderText = "PART NO"
        Me.colPartNo.MaxInputLength = 255
        Me.colPartNo.Name = "colPartNo"
        Me.colPartNo.ReadOnly = True
        'colPartName
        Me.colPartName.HeaderText = "PART NAME"
        Me.colPartName.MaxInputLength = 255
        Me.colPartName.Name = "colPartName"
        Me.colPartName.ReadOnly = True
        'colMJC
        Me.colMJC.HeaderText = "MJC"
        Me.colMJC.MaxInputLength = 100
        Me.colMJC.Name = "colMJC"
        Me.colMJC.ReadOnly = True
        'colOrderNo
        Me.colOrderNo.HeaderText = "ORDER NO"
        Me.colOrderNo.MaxInputLength = 255
        Me.colOrderNo.Name = "colOrderNo"
        Me.colOrderNo.ReadOnly = True
        'colPartBatchNo
        Me.colPartBatchNo.HeaderText = "BATCH NO"
        Me.colPartBatchNo.MaxInputLength = 255
        Me.colPartBatchNo.Name = "colPartBatchNo"
        Me.colPartBatchNo.ReadOnly = True
        'colSerial
        Me.colSerial.HeaderText = "SERIAL"
        Me.colSerial.MaxInputLength = 255
        Me.colSerial.Name = "colSerial"
        Me.colSerial.ReadOnly = True
        'colRelease
        Me.colRelease.HeaderText = "RELEASE"
        Me.colRelease.MaxInputLength = 255
        Me.colRelease.Name = "colRelease"
        Me.colRelease.ReadOnly = True
        'colFinish
        Me.colFinish.HeaderText = "FINISH"
        Me.colFinish.MaxInputLength = 255
        Me.colFinish.Name = "colFinish"
        Me.colFinish.ReadOnly = True
        'colFinishDesc
        Me.colFinishDesc.HeaderText = "FINISH DESC"
        Me.colFinishDesc.MaxInputLength = 255
        Me.colFinishDesc.Name = "colFinishDesc"
        Me.colFinishDesc.ReadOnly = True
        'colSpecification
        Me.colSpecification.HeaderText = "SPECIFICATION"
        Me.colSpecification.MaxInputLength = 255
        Me.colSpecification.Name = "colSpecification"
        Me.colSpecification.ReadOnly = True
        'colBatchText1
        Me.colBatchText1.HeaderText = "TEXT"
        Me.colBatchText1.MaxInputLength = 255
        Me.colBatchText1.Name = "colBatchText1"
        Me.colBatchText1.ReadOnly = True
        'colBatchText2
        Me.colBatchText2.HeaderText = "TEXT"
        Me.colBatchText2.MaxInputLength = 255
        Me.colBatchText2.Name = "colBatchText2"
        Me.colBatchText2.ReadOnly = True
        'colText1
        Me.colText1.HeaderText = "TEXT"
        Me.colText1.MaxInputLength = 255
        Me.colText1.Name = "colText1"
        Me.colText1.ReadOnly = True
        'colText2
        Me.colText2.HeaderText = "TEXT"
        Me.colText2.MaxInputLength = 255
        Me.colText2.Name = "colText2"
        Me.colText2.ReadOnly = True
        'colText3
        Me.colText3.HeaderText = "TEXT"
        Me.colText3.MaxInputLength = 255
        Me.colText3.Name = "colText3"
        Me.colText3.ReadOnly = True
        'colText4
        Me.colText4.HeaderText = "TEXT"
        Me.colText4.MaxInputLength = 255
        Me.colText4.Name = "colText4"
        Me.colText4.ReadOnly = True
        'colText5
        Me.colText5.HeaderText = "TEXT"
        Me.colText5.MaxInputLength = 255
        Me.colText5.Name = "colText5"
        Me.colText5.ReadOnly = True
        'colText6
        Me.colText6.HeaderText = "TEXT"
        Me.colText6.MaxInputLength = 255
        Me.colText6.Name = "colText6"
        Me.colText6.ReadOnly = True
        'colCOFCID
        Me.colCOFCID.HeaderText = "COFC"
        Me.colCOFCID.MaxInputLength = 100
        Me.colCOFCID.Name = "colCOFCID"
        Me.colCOFCID.ReadOnly = True
        Me.colCOFCID.Visible = False
        'colDelID
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.colDelID.DefaultCellStyle = DataGridViewCellStyle4
        Me.colDelID.HeaderText = "Delivered"
        Me.colDelID.Name = "colDelID"
        Me.colDelID.Width = 65
        'colIss
        Me.colIss.HeaderText = "ISS"
        Me.colIss.Name = "colIss"
        Me.colIss.Visible = False
        'colDelivery
        Me.colDelivery.HeaderText = "Advice Info"
        Me.colDelivery.Name = "colDelivery"
        Me.colDelivery.Visible = False
        'colDelayed
        Me.colDelayed.HeaderText = "Status"
        Me.colDelayed.Name = "colDelayed"
        Me.colDelayed.Visible = False
        'txtCustomer
        Me.txtCustomer.Enabled = False
        Me.txtCustomer.Location = New System.Drawing.Point(3, 6)
        Me.txtCustomer.Name = "txtCustomer"
        Me.txtCustomer.Size = New System.Drawing.Size(437, 20)
        Me.txtCustomer.TabIndex = 2
        'txtCertificateNo
        Me.txtCertificateNo.Enabled = False
        Me.txtCertificateNo.Location = New System.Drawing.Point(943, 6)
        Me.txtCertificateNo.Name = "txtCertificateNo"
        Me.txtCertificateNo.Size = New System.Drawing.Size(79, 20)
        Me.txtCertificateNo.TabIndex = 1
        Me.txtCertificateNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'dgvCustomers
        Me.dgvCustomers.AllowUserToAddRows = False
        Me.dgvCustomers.AllowUserToDeleteRows = False
        Me.dgvCustomers.AllowUserToOrderColumns = True
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.Color.Yellow
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.Color.Black
        Me.dgvCustomers.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle5
        Me.dgvCustomers.BackgroundColor = System.Drawing.Color.LightSteelBlue
        Me.dgvCustomers.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvCustomers.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvCustomers.ColumnHeadersVisible = False
        Me.dgvCustomers.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colCID, Me.colTICK, Me.colCust, Me.colOnStop})
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.Color.Yellow
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvCustomers.DefaultCellStyle = DataGridViewCellStyle6
        Me.dgvCustomers.Location = New System.Drawing.Point(6, 50)
        Me.dgvCustomers.MultiSelect = False
        Me.dgvCustomers.Name = "dgvCustomers"
        Me.dgvCustomers.RowHeadersVisible = False
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.Color.Yellow
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.Color.Black
        Me.dgvCustomers.RowsDefaultCellStyle = DataGridViewCellStyle7
        Me.dgvCustomers.Size = New System.Drawing.Size(329, 286)
        Me.dgvCustomers.TabIndex = 0
        'colCID
        Me.colCID.HeaderText = "ID"
        Me.colCID.Name = "colCID"
        Me.colCID.Visible = False
        'colTICK
        Me.colTICK.FalseValue = "0"
        Me.colTICK.HeaderText = ""
        Me.colTICK.Name = "colTICK"
        Me.colTICK.TrueValue = "1"
        Me.colTICK.Visible = False
        Me.colTICK.Width = 20
        'colCust
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colCust.DefaultCellStyle = DataGridViewCellStyle8
        Me.colCust.HeaderText = "Customer"
        Me.colCust.Name = "colCust"
        Me.colCust.ReadOnly = True
        Me.colCust.Width = 290
        'colOnStop
        Me.colOnStop.HeaderText = "OnStop"
        Me.colOnStop.Name = "colOnStop"
        Me.colOnStop.Visible = False
        'tabCertificateList
        Me.tabCertificateList.BackColor = System.Drawing.Color.LightSteelBlue
        Me.tabCertificateList.Controls.Add(Me.chkKeepOriginalUser)
        Me.tabCertificateList.Controls.Add(Me.btnRefresh)
        Me.tabCertificateList.Controls.Add(Me.lblSearchRecord)
        Me.tabCertificateList.Controls.Add(Me.btnSearch)
        Me.tabCertificateList.Controls.Add(Me.txtSearch)
        Me.tabCertificateList.Controls.Add(Me.chkShowAll)
        Me.tabCertificateList.Controls.Add(Me.lblCertificateSinceDate)
        Me.tabCertificateList.Controls.Add(Me.dtpCertificateDate)
        Me.tabCertificateList.Controls.Add(Me.btnEditCertificate)
        Me.tabCertificateList.Controls.Add(Me.dgvCertificates)
        Me.tabCertificateList.Location = New System.Drawing.Point(4, 22)
        Me.tabCertificateList.Name = "tabCertificateList"
        Me.tabCertificateList.Padding = New System.Windows.Forms.Padding(3)
        Me.tabCertificateList.Size = New System.Drawing.Size(1028, 576)
        Me.tabCertificateList.TabIndex = 1
        Me.tabCertificateList.Text = "Records"
        'chkKeepOriginalUser
        Me.chkKeepOriginalUser.AutoSize = True
        Me.chkKeepOriginalUser.Checked = True
        Me.chkKeepOriginalUser.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkKeepOriginalUser.Location = New System.Drawing.Point(6, 515)
        Me.chkKeepOriginalUser.Name = "chkKeepOriginalUser"
        Me.chkKeepOriginalUser.Size = New System.Drawing.Size(151, 17)
        Me.chkKeepOriginalUser.TabIndex = 74
        Me.chkKeepOriginalUser.Text = "Keep original creator detail"
        Me.chkKeepOriginalUser.UseVisualStyleBackColor = True
        'btnRefresh
        Me.btnRefresh.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRefresh.Location = New System.Drawing.Point(583, 545)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(76, 30)
        Me.btnRefresh.TabIndex = 73
        Me.btnRefresh.Text = "Refresh"
        Me.btnRefresh.UseVisualStyleBackColor = True
        'lblSearchRecord
        Me.lblSearchRecord.AutoSize = True
        Me.lblSearchRecord.Location = New System.Drawing.Point(379, 531)
        Me.lblSearchRecord.Name = "lblSearchRecord"
        Me.lblSearchRecord.Size = New System.Drawing.Size(200, 13)
        Me.lblSearchRecord.TabIndex = 72
        Me.lblSearchRecord.Text = "Search any part of the document number"
        'btnSearch
        Me.btnSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSearch.Location = New System.Drawing.Point(501, 545)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(76, 30)
        Me.btnSearch.TabIndex = 71
        Me.btnSearch.Text = "Search"
        Me.btnSearch.UseVisualStyleBackColor = True
        'txtSearch
        Me.txtSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSearch.Location = New System.Drawing.Point(382, 547)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(113, 26)
        Me.txtSearch.TabIndex = 70
        'chkShowAll
        Me.chkShowAll.AutoSize = True
        Me.chkShowAll.Location = New System.Drawing.Point(244, 514)
        Me.chkShowAll.Name = "chkShowAll"
        Me.chkShowAll.Size = New System.Drawing.Size(104, 17)
        Me.chkShowAll.TabIndex = 10
        Me.chkShowAll.Text = "Show all records"
        Me.chkShowAll.UseVisualStyleBackColor = True
        'lblCertificateSinceDate
        Me.lblCertificateSinceDate.AutoSize = True
        Me.lblCertificateSinceDate.Location = New System.Drawing.Point(122, 554)
        Me.lblCertificateSinceDate.Name = "lblCertificateSinceDate"
        Me.lblCertificateSinceDate.Size = New System.Drawing.Size(116, 13)
        Me.lblCertificateSinceDate.TabIndex = 7
        Me.lblCertificateSinceDate.Text = "Show certificates since"
        'dtpCertificateDate
        Me.dtpCertificateDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpCertificateDate.Location = New System.Drawing.Point(244, 550)
        Me.dtpCertificateDate.Name = "dtpCertificateDate"
        Me.dtpCertificateDate.Size = New System.Drawing.Size(113, 20)
        Me.dtpCertificateDate.TabIndex = 6
        'btnEditCertificate
        Me.btnEditCertificate.Location = New System.Drawing.Point(6, 538)
        Me.btnEditCertificate.Name = "btnEditCertificate"
        Me.btnEditCertificate.Size = New System.Drawing.Size(110, 32)
        Me.btnEditCertificate.TabIndex = 1
        Me.btnEditCertificate.Text = "<Edit / Print"
        Me.btnEditCertificate.UseVisualStyleBackColor = True
        'dgvCertificates
        Me.dgvCertificates.AllowUserToAddRows = False
        Me.dgvCertificates.AllowUserToDeleteRows = False
        Me.dgvCertificates.AllowUserToOrderColumns = True
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dgvCertificates.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle9
        Me.dgvCertificates.BackgroundColor = System.Drawing.Color.LightSteelBlue
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvCertificates.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle10
        Me.dgvCertificates.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvCertificates.Location = New System.Drawing.Point(3, 3)
        Me.dgvCertificates.Name = "dgvCertificates"
        Me.dgvCertificates.ReadOnly = True
        Me.dgvCertificates.RowHeadersWidth = 26
        Me.dgvCertificates.Size = New System.Drawing.Size(1019, 505)
        Me.dgvCertificates.TabIndex = 0
        'tabInspectNonConform
        Me.tabInspectNonConform.BackColor = System.Drawing.Color.LightSteelBlue
        Me.tabInspectNonConform.Controls.Add(Me.btnAttachments)
        Me.tabInspectNonConform.Controls.Add(Me.lblReportType)
        Me.tabInspectNonConform.Controls.Add(Me.lblUser)
        Me.tabInspectNonConform.Controls.Add(Me.tabReports)
        Me.tabInspectNonConform.Controls.Add(Me.txtReportType)
        Me.tabInspectNonConform.Controls.Add(Me.pnlInspectNonConform)
        Me.tabInspectNonConform.Controls.Add(Me.txtReportUser)
        Me.tabInspectNonConform.Location = New System.Drawing.Point(4, 22)
        Me.tabInspectNonConform.Name = "tabInspectNonConform"
        Me.tabInspectNonConform.Padding = New System.Windows.Forms.Padding(3)
        Me.tabInspectNonConform.Size = New System.Drawing.Size(1044, 613)
        Me.tabInspectNonConform.TabIndex = 1
        Me.tabInspectNonConform.Text = "Audit, Test && Inspection Reports"
        'btnAttachments
        Me.btnAttachments.Enabled = False
        Me.btnAttachments.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAttachments.Location = New System.Drawing.Point(566, 6)
        Me.btnAttachments.Name = "btnAttachments"
        Me.btnAttachments.Size = New System.Drawing.Size(136, 39)
        Me.btnAttachments.TabIndex = 101
        Me.btnAttachments.Text = "Attachments (0)"
        Me.btnAttachments.UseVisualStyleBackColor = True
        'lblReportType
        Me.lblReportType.AutoSize = True
        Me.lblReportType.Location = New System.Drawing.Point(7, 11)
        Me.lblReportType.Name = "lblReportType"
        Me.lblReportType.Size = New System.Drawing.Size(62, 13)
        Me.lblReportType.TabIndex = 64
        Me.lblReportType.Text = "Report type"
        'lblUser
        Me.lblUser.AutoSize = True
        Me.lblUser.Location = New System.Drawing.Point(853, 9)
        Me.lblUser.Name = "lblUser"
        Me.lblUser.Size = New System.Drawing.Size(29, 13)
        Me.lblUser.TabIndex = 65
        Me.lblUser.Text = "User"
        'tabReports
        Me.tabReports.Controls.Add(Me.tabCreateUpdateReport)
        Me.tabReports.Controls.Add(Me.tabReportList)
        Me.tabReports.Location = New System.Drawing.Point(3, 35)
        Me.tabReports.Name = "tabReports"
        Me.tabReports.SelectedIndex = 0
        Me.tabReports.Size = New System.Drawing.Size(1027, 567)
        Me.tabReports.TabIndex = 53
        'tabCreateUpdateReport
        Me.tabCreateUpdateReport.BackColor = System.Drawing.Color.LightSteelBlue
        Me.tabCreateUpdateReport.Controls.Add(Me.pnlRecList)
        Me.tabCreateUpdateReport.Controls.Add(Me.lblQty)
        Me.tabCreateUpdateReport.Controls.Add(Me.txtQty)
        Me.tabCreateUpdateReport.Controls.Add(Me.lblReportText)
        Me.tabCreateUpdateReport.Controls.Add(Me.lblSubject)
        Me.tabCreateUpdateReport.Controls.Add(Me.lblPartHistory)
        Me.tabCreateUpdateReport.Controls.Add(Me.lblReportIDNo)
        Me.tabCreateUpdateReport.Controls.Add(Me.chkExpire)
        Me.tabCreateUpdateReport.Controls.Add(Me.lblReportDate)
        Me.tabCreateUpdateReport.Controls.Add(Me.txtReportNo)
        Me.tabCreateUpdateReport.Controls.Add(Me.dtpExpire)
        Me.tabCreateUpdateReport.Controls.Add(Me.btnResetReport)
        Me.tabCreateUpdateReport.Controls.Add(Me.btnDeleteReport)
        Me.tabCreateUpdateReport.Controls.Add(Me.txtSubject)
        Me.tabCreateUpdateReport.Controls.Add(Me.txtReportDate)
        Me.tabCreateUpdateReport.Controls.Add(Me.txtReport)
        Me.tabCreateUpdateReport.Controls.Add(Me.btnSaveReport)
        Me.tabCreateUpdateReport.Controls.Add(Me.dgvJobHistory)
        Me.tabCreateUpdateReport.Controls.Add(Me.chkAnyPartOfName)
        Me.tabCreateUpdateReport.Controls.Add(Me.txtCustomerAccNo)
        Me.tabCreateUpdateReport.Controls.Add(Me.chkAlert)
        Me.tabCreateUpdateReport.Controls.Add(Me.txtPart)
        Me.tabCreateUpdateReport.Controls.Add(Me.txtJobNo)
        Me.tabCreateUpdateReport.Controls.Add(Me.txtCustomerName)
        Me.tabCreateUpdateReport.Controls.Add(Me.lblPart)
        Me.tabCreateUpdateReport.Controls.Add(Me.lblJobNo)
        Me.tabCreateUpdateReport.Controls.Add(Me.lblCustomer)
        Me.tabCreateUpdateReport.Location = New System.Drawing.Point(4, 22)
        Me.tabCreateUpdateReport.Name = "tabCreateUpdateReport"
        Me.tabCreateUpdateReport.Padding = New System.Windows.Forms.Padding(3)
        Me.tabCreateUpdateReport.Size = New System.Drawing.Size(1019, 541)
        Me.tabCreateUpdateReport.TabIndex = 0
        Me.tabCreateUpdateReport.Text = "Report"
        'pnlRecList
        Me.pnlRecList.Controls.Add(Me.lstRecList)
        Me.pnlRecList.Location = New System.Drawing.Point(442, 486)
        Me.pnlRecList.Name = "pnlRecList"
        Me.pnlRecList.Size = New System.Drawing.Size(67, 28)
        Me.pnlRecList.TabIndex = 42
        Me.pnlRecList.Visible = False
        'lstRecList
        Me.lstRecList.FormattingEnabled = True
        Me.lstRecList.Location = New System.Drawing.Point(0, 0)
        Me.lstRecList.Name = "lstRecList"
        Me.lstRecList.Size = New System.Drawing.Size(58, 30)
        Me.lstRecList.TabIndex = 0
        'lblQty
        Me.lblQty.AutoSize = True
        Me.lblQty.Location = New System.Drawing.Point(365, 100)
        Me.lblQty.Name = "lblQty"
        Me.lblQty.Size = New System.Drawing.Size(65, 13)
        Me.lblQty.TabIndex = 72
        Me.lblQty.Text = "Qty affected"
        'txtQty
        Me.txtQty.Location = New System.Drawing.Point(435, 95)
        Me.txtQty.Name = "txtQty"
        Me.txtQty.Size = New System.Drawing.Size(75, 20)
        Me.txtQty.TabIndex = 71
        Me.txtQty.Text = "0"
        Me.txtQty.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'lblReportText
        Me.lblReportText.AutoSize = True
        Me.lblReportText.Location = New System.Drawing.Point(6, 146)
        Me.lblReportText.Name = "lblReportText"
        Me.lblReportText.Size = New System.Drawing.Size(59, 13)
        Me.lblReportText.TabIndex = 70
        Me.lblReportText.Text = "Report text"
        'lblSubject
        Me.lblSubject.AutoSize = True
        Me.lblSubject.Location = New System.Drawing.Point(6, 123)
        Me.lblSubject.Name = "lblSubject"
        Me.lblSubject.Size = New System.Drawing.Size(115, 13)
        Me.lblSubject.TabIndex = 69
        Me.lblSubject.Text = "Subject / Report name"
        'lblPartHistory
        Me.lblPartHistory.AutoSize = True
        Me.lblPartHistory.Location = New System.Drawing.Point(520, 50)
        Me.lblPartHistory.Name = "lblPartHistory"
        Me.lblPartHistory.Size = New System.Drawing.Size(59, 13)
        Me.lblPartHistory.TabIndex = 68
        Me.lblPartHistory.Text = "Part history"
        'lblReportIDNo
        Me.lblReportIDNo.AutoSize = True
        Me.lblReportIDNo.Location = New System.Drawing.Point(850, 13)
        Me.lblReportIDNo.Name = "lblReportIDNo"
        Me.lblReportIDNo.Size = New System.Drawing.Size(70, 13)
        Me.lblReportIDNo.TabIndex = 66
        Me.lblReportIDNo.Text = "Report ID No"
        'chkExpire
        Me.chkExpire.AutoSize = True
        Me.chkExpire.Location = New System.Drawing.Point(60, 95)
        Me.chkExpire.Name = "chkExpire"
        Me.chkExpire.Size = New System.Drawing.Size(55, 17)
        Me.chkExpire.TabIndex = 63
        Me.chkExpire.Text = "Expire"
        Me.chkExpire.UseVisualStyleBackColor = True
        'lblReportDate
        Me.lblReportDate.AutoSize = True
        Me.lblReportDate.Location = New System.Drawing.Point(643, 13)
        Me.lblReportDate.Name = "lblReportDate"
        Me.lblReportDate.Size = New System.Drawing.Size(63, 13)
        Me.lblReportDate.TabIndex = 65
        Me.lblReportDate.Text = "Report date"
        'txtReportNo
        Me.txtReportNo.Enabled = False
        Me.txtReportNo.Location = New System.Drawing.Point(926, 10)
        Me.txtReportNo.Name = "txtReportNo"
        Me.txtReportNo.Size = New System.Drawing.Size(87, 20)
        Me.txtReportNo.TabIndex = 48
        Me.txtReportNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'dtpExpire
        Me.dtpExpire.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpExpire.Location = New System.Drawing.Point(125, 95)
        Me.dtpExpire.Name = "dtpExpire"
        Me.dtpExpire.Size = New System.Drawing.Size(96, 20)
        Me.dtpExpire.TabIndex = 62
        Me.dtpExpire.Visible = False
        'btnResetReport
        Me.btnResetReport.Location = New System.Drawing.Point(152, 509)
        Me.btnResetReport.Name = "btnResetReport"
        Me.btnResetReport.Size = New System.Drawing.Size(53, 26)
        Me.btnResetReport.TabIndex = 60
        Me.btnResetReport.Text = "Reset"
        Me.btnResetReport.UseVisualStyleBackColor = True
        'btnDeleteReport
        Me.btnDeleteReport.Location = New System.Drawing.Point(95, 509)
        Me.btnDeleteReport.Name = "btnDeleteReport"
        Me.btnDeleteReport.Size = New System.Drawing.Size(51, 26)
        Me.btnDeleteReport.TabIndex = 59
        Me.btnDeleteReport.Text = "Delete"
        Me.btnDeleteReport.UseVisualStyleBackColor = True
        'txtSubject
        Me.txtSubject.Location = New System.Drawing.Point(125, 120)
        Me.txtSubject.Name = "txtSubject"
        Me.txtSubject.Size = New System.Drawing.Size(384, 20)
        Me.txtSubject.TabIndex = 57
        'txtReportDate
        Me.txtReportDate.Enabled = False
        Me.txtReportDate.Location = New System.Drawing.Point(712, 10)
        Me.txtReportDate.Name = "txtReportDate"
        Me.txtReportDate.Size = New System.Drawing.Size(132, 20)
        Me.txtReportDate.TabIndex = 49
        Me.txtReportDate.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'txtReport
        Me.txtReport.Location = New System.Drawing.Point(9, 162)
        Me.txtReport.Multiline = True
        Me.txtReport.Name = "txtReport"
        Me.txtReport.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtReport.Size = New System.Drawing.Size(500, 318)
        Me.txtReport.TabIndex = 56
        'btnSaveReport
        Me.btnSaveReport.Location = New System.Drawing.Point(6, 509)
        Me.btnSaveReport.Name = "btnSaveReport"
        Me.btnSaveReport.Size = New System.Drawing.Size(83, 26)
        Me.btnSaveReport.TabIndex = 55
        Me.btnSaveReport.Text = "Save"
        Me.btnSaveReport.UseVisualStyleBackColor = True
        'dgvJobHistory
        Me.dgvJobHistory.AllowUserToAddRows = False
        Me.dgvJobHistory.AllowUserToDeleteRows = False
        Me.dgvJobHistory.AllowUserToOrderColumns = True
        DataGridViewCellStyle11.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dgvJobHistory.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle11
        Me.dgvJobHistory.BackgroundColor = System.Drawing.Color.LightSteelBlue
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle12.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle12.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvJobHistory.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle12
        Me.dgvJobHistory.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvJobHistory.DefaultCellStyle = DataGridViewCellStyle13
        Me.dgvJobHistory.Location = New System.Drawing.Point(515, 66)
        Me.dgvJobHistory.Name = "dgvJobHistory"
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle14.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvJobHistory.RowHeadersDefaultCellStyle = DataGridViewCellStyle14
        Me.dgvJobHistory.RowHeadersVisible = False
        Me.dgvJobHistory.RowHeadersWidth = 28
        Me.dgvJobHistory.Size = New System.Drawing.Size(498, 469)
        Me.dgvJobHistory.TabIndex = 54
        'chkAnyPartOfName
        Me.chkAnyPartOfName.AutoSize = True
        Me.chkAnyPartOfName.Location = New System.Drawing.Point(235, 20)
        Me.chkAnyPartOfName.Name = "chkAnyPartOfName"
        Me.chkAnyPartOfName.Size = New System.Drawing.Size(188, 17)
        Me.chkAnyPartOfName.TabIndex = 52
        Me.chkAnyPartOfName.Text = "Search any part of customer name"
        Me.chkAnyPartOfName.UseVisualStyleBackColor = True
        'txtCustomerAccNo
        Me.txtCustomerAccNo.Enabled = False
        Me.txtCustomerAccNo.Location = New System.Drawing.Point(425, 40)
        Me.txtCustomerAccNo.Name = "txtCustomerAccNo"
        Me.txtCustomerAccNo.Size = New System.Drawing.Size(84, 20)
        Me.txtCustomerAccNo.TabIndex = 51
        Me.txtCustomerAccNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'chkAlert
        Me.chkAlert.AutoSize = True
        Me.chkAlert.Location = New System.Drawing.Point(305, 145)
        Me.chkAlert.Name = "chkAlert"
        Me.chkAlert.Size = New System.Drawing.Size(203, 17)
        Me.chkAlert.TabIndex = 50
        Me.chkAlert.Text = "Alert user of this when booking in part"
        Me.chkAlert.UseVisualStyleBackColor = True
        Me.chkAlert.Visible = False
        'txtPart
        Me.txtPart.Location = New System.Drawing.Point(60, 66)
        Me.txtPart.Name = "txtPart"
        Me.txtPart.Size = New System.Drawing.Size(450, 20)
        Me.txtPart.TabIndex = 1
        'txtJobNo
        Me.txtJobNo.Location = New System.Drawing.Point(60, 10)
        Me.txtJobNo.Name = "txtJobNo"
        Me.txtJobNo.Size = New System.Drawing.Size(80, 20)
        Me.txtJobNo.TabIndex = 2
        'txtCustomerName
        Me.txtCustomerName.Location = New System.Drawing.Point(60, 40)
        Me.txtCustomerName.Name = "txtCustomerName"
        Me.txtCustomerName.Size = New System.Drawing.Size(359, 20)
        Me.txtCustomerName.TabIndex = 3
        'lblPart
        Me.lblPart.AutoSize = True
        Me.lblPart.Location = New System.Drawing.Point(31, 69)
        Me.lblPart.Name = "lblPart"
        Me.lblPart.Size = New System.Drawing.Size(26, 13)
        Me.lblPart.TabIndex = 45
        Me.lblPart.Text = "Part"
        'lblJobNo
        Me.lblJobNo.AutoSize = True
        Me.lblJobNo.Location = New System.Drawing.Point(18, 13)
        Me.lblJobNo.Name = "lblJobNo"
        Me.lblJobNo.Size = New System.Drawing.Size(39, 13)
        Me.lblJobNo.TabIndex = 46
        Me.lblJobNo.Text = "Job no"
        'lblCustomer
        Me.lblCustomer.AutoSize = True
        Me.lblCustomer.Location = New System.Drawing.Point(6, 43)
        Me.lblCustomer.Name = "lblCustomer"
        Me.lblCustomer.Size = New System.Drawing.Size(51, 13)
        Me.lblCustomer.TabIndex = 47
        Me.lblCustomer.Text = "Customer"
        'tabReportList
        Me.tabReportList.BackColor = System.Drawing.Color.LightSteelBlue
        Me.tabReportList.Controls.Add(Me.btnEditReport)
        Me.tabReportList.Controls.Add(Me.lblShowReportsSince)
        Me.tabReportList.Controls.Add(Me.dgvReports)
        Me.tabReportList.Controls.Add(Me.dtpReports)
        Me.tabReportList.Location = New System.Drawing.Point(4, 22)
        Me.tabReportList.Name = "tabReportList"
        Me.tabReportList.Padding = New System.Windows.Forms.Padding(3)
        Me.tabReportList.Size = New System.Drawing.Size(1019, 541)
        Me.tabReportList.TabIndex = 1
        Me.tabReportList.Text = "Report History"
        'btnEditReport
        Me.btnEditReport.Location = New System.Drawing.Point(6, 506)
        Me.btnEditReport.Name = "btnEditReport"
        Me.btnEditReport.Size = New System.Drawing.Size(66, 29)
        Me.btnEditReport.TabIndex = 54
        Me.btnEditReport.Text = "<Edit"
        Me.btnEditReport.UseVisualStyleBackColor = True
        'lblShowReportsSince
        Me.lblShowReportsSince.AutoSize = True
        Me.lblShowReportsSince.Location = New System.Drawing.Point(78, 514)
        Me.lblShowReportsSince.Name = "lblShowReportsSince"
        Me.lblShowReportsSince.Size = New System.Drawing.Size(97, 13)
        Me.lblShowReportsSince.TabIndex = 53
        Me.lblShowReportsSince.Text = "Show reports since"
        'dgvReports
        Me.dgvReports.AllowUserToAddRows = False
        Me.dgvReports.AllowUserToDeleteRows = False
        Me.dgvReports.AllowUserToOrderColumns = True
        DataGridViewCellStyle15.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dgvReports.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle15
        Me.dgvReports.BackgroundColor = System.Drawing.Color.LightSteelBlue
        Me.dgvReports.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvReports.Location = New System.Drawing.Point(6, 6)
        Me.dgvReports.Name = "dgvReports"
        Me.dgvReports.ReadOnly = True
        Me.dgvReports.RowHeadersWidth = 28
        Me.dgvReports.Size = New System.Drawing.Size(1007, 494)
        Me.dgvReports.TabIndex = 51
        'dtpReports
        Me.dtpReports.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpReports.Location = New System.Drawing.Point(181, 508)
        Me.dtpReports.Name = "dtpReports"
        Me.dtpReports.Size = New System.Drawing.Size(113, 20)
        Me.dtpReports.TabIndex = 52
        'txtReportType
        Me.txtReportType.BackColor = System.Drawing.Color.Snow
        Me.txtReportType.Enabled = False
        Me.txtReportType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReportType.ForeColor = System.Drawing.Color.Maroon
        Me.txtReportType.Location = New System.Drawing.Point(432, 7)
        Me.txtReportType.Name = "txtReportType"
        Me.txtReportType.Size = New System.Drawing.Size(118, 20)
        Me.txtReportType.TabIndex = 58
        Me.txtReportType.Text = "AUDIT"
        Me.txtReportType.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'pnlInspectNonConform
        Me.pnlInspectNonConform.Controls.Add(Me.radTest)
        Me.pnlInspectNonConform.Controls.Add(Me.radNonConformanceReport)
        Me.pnlInspectNonConform.Controls.Add(Me.radInspection)
        Me.pnlInspectNonConform.Location = New System.Drawing.Point(75, 3)
        Me.pnlInspectNonConform.Name = "pnlInspectNonConform"
        Me.pnlInspectNonConform.Size = New System.Drawing.Size(243, 26)
        Me.pnlInspectNonConform.TabIndex = 0
        'radTest
        Me.radTest.AutoSize = True
        Me.radTest.Location = New System.Drawing.Point(69, 6)
        Me.radTest.Name = "radTest"
        Me.radTest.Size = New System.Drawing.Size(46, 17)
        Me.radTest.TabIndex = 2
        Me.radTest.Text = "Test"
        Me.radTest.UseVisualStyleBackColor = True
        'radNonConformanceReport
        Me.radNonConformanceReport.AutoSize = True
        Me.radNonConformanceReport.Checked = True
        Me.radNonConformanceReport.Location = New System.Drawing.Point(3, 6)
        Me.radNonConformanceReport.Name = "radNonConformanceReport"
        Me.radNonConformanceReport.Size = New System.Drawing.Size(49, 17)
        Me.radNonConformanceReport.TabIndex = 1
        Me.radNonConformanceReport.TabStop = True
        Me.radNonConformanceReport.Text = "Audit"
        Me.radNonConformanceReport.UseVisualStyleBackColor = True
        'radInspection
        Me.radInspection.AutoSize = True
        Me.radInspection.Location = New System.Drawing.Point(132, 6)
        Me.radInspection.Name = "radInspection"
        Me.radInspection.Size = New System.Drawing.Size(74, 17)
        Me.radInspection.TabIndex = 0
        Me.radInspection.Text = "Inspection"
        Me.radInspection.UseVisualStyleBackColor = True
        'txtReportUser
        Me.txtReportUser.Enabled = False
        Me.txtReportUser.Location = New System.Drawing.Point(888, 6)
        Me.txtReportUser.Name = "txtReportUser"
        Me.txtReportUser.Size = New System.Drawing.Size(141, 20)
        Me.txtReportUser.TabIndex = 61
        'tabNCR
        Me.tabNCR.BackColor = System.Drawing.Color.LightSteelBlue
        Me.tabNCR.Controls.Add(Me.tabNCRMain)
        Me.tabNCR.Location = New System.Drawing.Point(4, 22)
        Me.tabNCR.Name = "tabNCR"
        Me.tabNCR.Padding = New System.Windows.Forms.Padding(3)
        Me.tabNCR.Size = New System.Drawing.Size(1044, 613)
        Me.tabNCR.TabIndex = 2
        Me.tabNCR.Text = "Root Cause Corrective Action"
        'tabNCRMain
        Me.tabNCRMain.Controls.Add(Me.tabNonConformance)
        Me.tabNCRMain.Controls.Add(Me.tabNCRList)
        Me.tabNCRMain.Location = New System.Drawing.Point(3, 6)
        Me.tabNCRMain.Name = "tabNCRMain"
        Me.tabNCRMain.SelectedIndex = 0
        Me.tabNCRMain.Size = New System.Drawing.Size(1035, 605)
        Me.tabNCRMain.TabIndex = 98
        'tabNonConformance
        Me.tabNonConformance.BackColor = System.Drawing.Color.LightSteelBlue
        Me.tabNonConformance.Controls.Add(Me.pnlFind)
        Me.tabNonConformance.Controls.Add(Me.tabRCCA)
        Me.tabNonConformance.Controls.Add(Me.lblEffectiveDate)
        Me.tabNonConformance.Controls.Add(Me.dtpEffectiveDate)
        Me.tabNonConformance.Controls.Add(Me.pnlAttachedDocuments)
        Me.tabNonConformance.Controls.Add(Me.pnlAttached)
        Me.tabNonConformance.Controls.Add(Me.radSupp)
        Me.tabNonConformance.Controls.Add(Me.radCust)
        Me.tabNonConformance.Controls.Add(Me.btnDeleteNCR)
        Me.tabNonConformance.Controls.Add(Me.btnResetNCR)
        Me.tabNonConformance.Controls.Add(Me.chkReview)
        Me.tabNonConformance.Controls.Add(Me.lblLastReview)
        Me.tabNonConformance.Controls.Add(Me.dtpLastReview)
        Me.tabNonConformance.Controls.Add(Me.btnOpenNCR)
        Me.tabNonConformance.Controls.Add(Me.lblReview)
        Me.tabNonConformance.Controls.Add(Me.btnFindJob)
        Me.tabNonConformance.Controls.Add(Me.lblNextReview)
        Me.tabNonConformance.Controls.Add(Me.dtpNextReview)
        Me.tabNonConformance.Controls.Add(Me.cboReviewFreq)
        Me.tabNonConformance.Controls.Add(Me.dtpNCRDate)
        Me.tabNonConformance.Controls.Add(Me.btnSaveNCR)
        Me.tabNonConformance.Controls.Add(Me.btnFindPart)
        Me.tabNonConformance.Controls.Add(Me.btnFindCustomer)
        Me.tabNonConformance.Controls.Add(Me.lblNCRNo)
        Me.tabNonConformance.Controls.Add(Me.txtNCRNo)
        Me.tabNonConformance.Controls.Add(Me.cboNCRStatus)
        Me.tabNonConformance.Controls.Add(Me.txtNCRQty)
        Me.tabNonConformance.Controls.Add(Me.txtNCRSubject)
        Me.tabNonConformance.Controls.Add(Me.lblLastUpdated)
        Me.tabNonConformance.Controls.Add(Me.lblNCRQty)
        Me.tabNonConformance.Controls.Add(Me.txtNCRJobNo)
        Me.tabNonConformance.Controls.Add(Me.txtNCRPart)
        Me.tabNonConformance.Controls.Add(Me.lblNCRSubject)
        Me.tabNonConformance.Controls.Add(Me.txtNCRCompany)
        Me.tabNonConformance.Controls.Add(Me.cboNCRType)
        Me.tabNonConformance.Controls.Add(Me.txtNCRREf)
        Me.tabNonConformance.Controls.Add(Me.txtNCRRaisedBy)
        Me.tabNonConformance.Controls.Add(Me.txtReviewNotes)
        Me.tabNonConformance.Controls.Add(Me.lblReviewNotes)
        Me.tabNonConformance.Controls.Add(Me.lblNCRStatus)
        Me.tabNonConformance.Controls.Add(Me.lblNCRDate)
        Me.tabNonConformance.Controls.Add(Me.lblNCRJobNo)
        Me.tabNonConformance.Controls.Add(Me.lblNCRUser)
        Me.tabNonConformance.Controls.Add(Me.lblNCRPart)
        Me.tabNonConformance.Controls.Add(Me.lblNCRRef)
        Me.tabNonConformance.Controls.Add(Me.lblNCRCompany)
        Me.tabNonConformance.Controls.Add(Me.lblNCRType)
        Me.tabNonConformance.Location = New System.Drawing.Point(4, 22)
        Me.tabNonConformance.Name = "tabNonConformance"
        Me.tabNonConformance.Padding = New System.Windows.Forms.Padding(3)
        Me.tabNonConformance.Size = New System.Drawing.Size(1027, 579)
        Me.tabNonConformance.TabIndex = 0
        Me.tabNonConformance.Text = "NCR"
        'pnlFind
        Me.pnlFind.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.pnlFind.Controls.Add(Me.lblSelectFromHere)
        Me.pnlFind.Controls.Add(Me.lblTypeHere)
        Me.pnlFind.Controls.Add(Me.lblCloseFind)
        Me.pnlFind.Controls.Add(Me.lblFindWhat)
        Me.pnlFind.Controls.Add(Me.txtFind)
        Me.pnlFind.Controls.Add(Me.lstFind)
        Me.pnlFind.Location = New System.Drawing.Point(561, 9)
        Me.pnlFind.Name = "pnlFind"
        Me.pnlFind.Size = New System.Drawing.Size(310, 145)
        Me.pnlFind.TabIndex = 99
        Me.pnlFind.Visible = False
        'lblSelectFromHere
        Me.lblSelectFromHere.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelectFromHere.ForeColor = System.Drawing.Color.DarkGray
        Me.lblSelectFromHere.Location = New System.Drawing.Point(5, 65)
        Me.lblSelectFromHere.Name = "lblSelectFromHere"
        Me.lblSelectFromHere.Size = New System.Drawing.Size(75, 50)
        Me.lblSelectFromHere.TabIndex = 5
        Me.lblSelectFromHere.Text = "Select from here >"
        Me.lblSelectFromHere.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'lblTypeHere
        Me.lblTypeHere.AutoSize = True
        Me.lblTypeHere.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTypeHere.ForeColor = System.Drawing.Color.DarkGray
        Me.lblTypeHere.Location = New System.Drawing.Point(5, 30)
        Me.lblTypeHere.Name = "lblTypeHere"
        Me.lblTypeHere.Size = New System.Drawing.Size(75, 13)
        Me.lblTypeHere.TabIndex = 4
        Me.lblTypeHere.Text = "Type here >"
        'lblCloseFind
        Me.lblCloseFind.AutoSize = True
        Me.lblCloseFind.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCloseFind.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCloseFind.Location = New System.Drawing.Point(290, 0)
        Me.lblCloseFind.Name = "lblCloseFind"
        Me.lblCloseFind.Size = New System.Drawing.Size(18, 18)
        Me.lblCloseFind.TabIndex = 3
        Me.lblCloseFind.Text = "X"
        'lblFindWhat
        Me.lblFindWhat.AutoSize = True
        Me.lblFindWhat.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFindWhat.Location = New System.Drawing.Point(5, 5)
        Me.lblFindWhat.Name = "lblFindWhat"
        Me.lblFindWhat.Size = New System.Drawing.Size(76, 16)
        Me.lblFindWhat.TabIndex = 2
        Me.lblFindWhat.Text = "Find What"
        'txtFind
        Me.txtFind.Location = New System.Drawing.Point(85, 25)
        Me.txtFind.Name = "txtFind"
        Me.txtFind.Size = New System.Drawing.Size(215, 20)
        Me.txtFind.TabIndex = 1
        'lstFind
        Me.lstFind.FormattingEnabled = True
        Me.lstFind.Location = New System.Drawing.Point(85, 50)
        Me.lstFind.Name = "lstFind"
        Me.lstFind.Size = New System.Drawing.Size(215, 82)
        Me.lstFind.TabIndex = 0
        'tabRCCA
        Me.tabRCCA.Controls.Add(Me.tabNC)
        Me.tabRCCA.Controls.Add(Me.tabRC)
        Me.tabRCCA.Controls.Add(Me.tabCA)
        Me.tabRCCA.Location = New System.Drawing.Point(14, 186)
        Me.tabRCCA.Name = "tabRCCA"
        Me.tabRCCA.SelectedIndex = 0
        Me.tabRCCA.Size = New System.Drawing.Size(996, 293)
        Me.tabRCCA.TabIndex = 128
        'tabNC
        Me.tabNC.BackColor = System.Drawing.Color.Salmon
        Me.tabNC.Controls.Add(Me.lblProblem)
        Me.tabNC.Controls.Add(Me.cboNCCode)
        Me.tabNC.Controls.Add(Me.txtNonConformance)
        Me.tabNC.Controls.Add(Me.lblNCR)
        Me.tabNC.Controls.Add(Me.txtContainment)
        Me.tabNC.Controls.Add(Me.lblContainment)
        Me.tabNC.Location = New System.Drawing.Point(4, 22)
        Me.tabNC.Name = "tabNC"
        Me.tabNC.Padding = New System.Windows.Forms.Padding(3)
        Me.tabNC.Size = New System.Drawing.Size(988, 267)
        Me.tabNC.TabIndex = 0
        Me.tabNC.Text = "Non-Conformance"
        'lblProblem
        Me.lblProblem.AutoSize = True
        Me.lblProblem.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProblem.ForeColor = System.Drawing.Color.Maroon
        Me.lblProblem.Location = New System.Drawing.Point(13, 42)
        Me.lblProblem.Name = "lblProblem"
        Me.lblProblem.Size = New System.Drawing.Size(556, 13)
        Me.lblProblem.TabIndex = 134
        Me.lblProblem.Text = "Non-Conformance - Problem statement, requirement and non-conformance againt the r" &
    "equirement"
        'cboNCCode
        Me.cboNCCode.FormattingEnabled = True
        Me.cboNCCode.Location = New System.Drawing.Point(127, 6)
        Me.cboNCCode.Name = "cboNCCode"
        Me.cboNCCode.Size = New System.Drawing.Size(850, 21)
        Me.cboNCCode.TabIndex = 133
        'txtNonConformance
        Me.txtNonConformance.Location = New System.Drawing.Point(15, 58)
        Me.txtNonConformance.Multiline = True
        Me.txtNonConformance.Name = "txtNonConformance"
        Me.txtNonConformance.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNonConformance.Size = New System.Drawing.Size(962, 123)
        Me.txtNonConformance.TabIndex = 131
        'lblNCR
        Me.lblNCR.AutoSize = True
        Me.lblNCR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNCR.ForeColor = System.Drawing.Color.DarkRed
        Me.lblNCR.Location = New System.Drawing.Point(13, 10)
        Me.lblNCR.Name = "lblNCR"
        Me.lblNCR.Size = New System.Drawing.Size(110, 13)
        Me.lblNCR.TabIndex = 132
        Me.lblNCR.Text = "NC Code / Phrase"
        'txtContainment
        Me.txtContainment.Location = New System.Drawing.Point(15, 200)
        Me.txtContainment.Multiline = True
        Me.txtContainment.Name = "txtContainment"
        Me.txtContainment.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtContainment.Size = New System.Drawing.Size(962, 49)
        Me.txtContainment.TabIndex = 129
        'lblContainment
        Me.lblContainment.AutoSize = True
        Me.lblContainment.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblContainment.ForeColor = System.Drawing.Color.Maroon
        Me.lblContainment.Location = New System.Drawing.Point(13, 184)
        Me.lblContainment.Name = "lblContainment"
        Me.lblContainment.Size = New System.Drawing.Size(246, 13)
        Me.lblContainment.TabIndex = 130
        Me.lblContainment.Text = "Containment - Immediate corrective action"
        'tabRC
        Me.tabRC.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.tabRC.Controls.Add(Me.lblRCA)
        Me.tabRC.Controls.Add(Me.txtRootCause)
        Me.tabRC.Controls.Add(Me.lblRootCause)
        Me.tabRC.Controls.Add(Me.cboRCCode)
        Me.tabRC.Location = New System.Drawing.Point(4, 22)
        Me.tabRC.Name = "tabRC"
        Me.tabRC.Padding = New System.Windows.Forms.Padding(3)
        Me.tabRC.Size = New System.Drawing.Size(988, 267)
        Me.tabRC.TabIndex = 1
        Me.tabRC.Text = "Root Cause"
        'lblRCA
        Me.lblRCA.AutoSize = True
        Me.lblRCA.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRCA.ForeColor = System.Drawing.Color.RoyalBlue
        Me.lblRCA.Location = New System.Drawing.Point(12, 40)
        Me.lblRCA.Name = "lblRCA"
        Me.lblRCA.Size = New System.Drawing.Size(449, 13)
        Me.lblRCA.TabIndex = 127
        Me.lblRCA.Text = "Root Cause Analysis - Direct, contributing and root cause (5 Why / Is - Is not)"
        'txtRootCause
        Me.txtRootCause.Location = New System.Drawing.Point(15, 56)
        Me.txtRootCause.Multiline = True
        Me.txtRootCause.Name = "txtRootCause"
        Me.txtRootCause.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRootCause.Size = New System.Drawing.Size(962, 184)
        Me.txtRootCause.TabIndex = 59
        'lblRootCause
        Me.lblRootCause.AutoSize = True
        Me.lblRootCause.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRootCause.ForeColor = System.Drawing.Color.RoyalBlue
        Me.lblRootCause.Location = New System.Drawing.Point(12, 10)
        Me.lblRootCause.Name = "lblRootCause"
        Me.lblRootCause.Size = New System.Drawing.Size(110, 13)
        Me.lblRootCause.TabIndex = 82
        Me.lblRootCause.Text = "RC Code / Phrase"
        'cboRCCode
        Me.cboRCCode.FormattingEnabled = True
        Me.cboRCCode.Location = New System.Drawing.Point(127, 7)
        Me.cboRCCode.Name = "cboRCCode"
        Me.cboRCCode.Size = New System.Drawing.Size(850, 21)
        Me.cboRCCode.TabIndex = 126
        'tabCA
        Me.tabCA.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.tabCA.Controls.Add(Me.Label2)
        Me.tabCA.Controls.Add(Me.txtCorrectiveAction)
        Me.tabCA.Controls.Add(Me.cboCACode)
        Me.tabCA.Controls.Add(Me.lblCorrectiveAction)
        Me.tabCA.Location = New System.Drawing.Point(4, 22)
        Me.tabCA.Name = "tabCA"
        Me.tabCA.Padding = New System.Windows.Forms.Padding(3)
        Me.tabCA.Size = New System.Drawing.Size(988, 267)
        Me.tabCA.TabIndex = 2
        Me.tabCA.Text = "Corrective / Preventive Action"
        'Label2
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Green
        Me.Label2.Location = New System.Drawing.Point(12, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(737, 13)
        Me.Label2.TabIndex = 128
        Me.Label2.Tag = ""
        Me.Label2.Text = "Corrective Action / Preventive Action - Prevent recurrence of this non-conformanc" &
    "e and occurrence of similar non-conformances"
        'txtCorrectiveAction
        Me.txtCorrectiveAction.Location = New System.Drawing.Point(15, 56)
        Me.txtCorrectiveAction.Multiline = True
        Me.txtCorrectiveAction.Name = "txtCorrectiveAction"
        Me.txtCorrectiveAction.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtCorrectiveAction.Size = New System.Drawing.Size(962, 179)
        Me.txtCorrectiveAction.TabIndex = 60
        'cboCACode
        Me.cboCACode.FormattingEnabled = True
        Me.cboCACode.Location = New System.Drawing.Point(127, 7)
        Me.cboCACode.Name = "cboCACode"
        Me.cboCACode.Size = New System.Drawing.Size(850, 21)
        Me.cboCACode.TabIndex = 127
        'lblCorrectiveAction
        Me.lblCorrectiveAction.AutoSize = True
        Me.lblCorrectiveAction.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCorrectiveAction.ForeColor = System.Drawing.Color.Green
        Me.lblCorrectiveAction.Location = New System.Drawing.Point(12, 10)
        Me.lblCorrectiveAction.Name = "lblCorrectiveAction"
        Me.lblCorrectiveAction.Size = New System.Drawing.Size(109, 13)
        Me.lblCorrectiveAction.TabIndex = 83
        Me.lblCorrectiveAction.Tag = "Corrective / Preventive Action"
        Me.lblCorrectiveAction.Text = "CA Code / Phrase"
        'lblEffectiveDate
        Me.lblEffectiveDate.AutoSize = True
        Me.lblEffectiveDate.Location = New System.Drawing.Point(645, 9)
        Me.lblEffectiveDate.Name = "lblEffectiveDate"
        Me.lblEffectiveDate.Size = New System.Drawing.Size(79, 13)
        Me.lblEffectiveDate.TabIndex = 124
        Me.lblEffectiveDate.Text = "Effectivity Date"
        'dtpEffectiveDate
        Me.dtpEffectiveDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpEffectiveDate.Location = New System.Drawing.Point(724, 6)
        Me.dtpEffectiveDate.Name = "dtpEffectiveDate"
        Me.dtpEffectiveDate.Size = New System.Drawing.Size(96, 20)
        Me.dtpEffectiveDate.TabIndex = 123
        'pnlAttachedDocuments
        Me.pnlAttachedDocuments.BackColor = System.Drawing.Color.LightSteelBlue
        Me.pnlAttachedDocuments.Controls.Add(Me.lblDocumentDetail)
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
        Me.pnlAttachedDocuments.Location = New System.Drawing.Point(615, 30)
        Me.pnlAttachedDocuments.Name = "pnlAttachedDocuments"
        Me.pnlAttachedDocuments.Size = New System.Drawing.Size(395, 150)
        Me.pnlAttachedDocuments.TabIndex = 118
        Me.pnlAttachedDocuments.Visible = False
        'lblDocumentDetail
        Me.lblDocumentDetail.AutoSize = True
        Me.lblDocumentDetail.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDocumentDetail.ForeColor = System.Drawing.Color.DimGray
        Me.lblDocumentDetail.Location = New System.Drawing.Point(105, 5)
        Me.lblDocumentDetail.Name = "lblDocumentDetail"
        Me.lblDocumentDetail.Size = New System.Drawing.Size(189, 20)
        Me.lblDocumentDetail.TabIndex = 40
        Me.lblDocumentDetail.Text = "Add Document Details"
        'btnCancelDocument
        Me.btnCancelDocument.Location = New System.Drawing.Point(335, 115)
        Me.btnCancelDocument.Name = "btnCancelDocument"
        Me.btnCancelDocument.Size = New System.Drawing.Size(50, 27)
        Me.btnCancelDocument.TabIndex = 39
        Me.btnCancelDocument.Text = "Cancel"
        Me.btnCancelDocument.UseVisualStyleBackColor = True
        'btnChangeDocument
        Me.btnChangeDocument.Enabled = False
        Me.btnChangeDocument.Location = New System.Drawing.Point(75, 115)
        Me.btnChangeDocument.Name = "btnChangeDocument"
        Me.btnChangeDocument.Size = New System.Drawing.Size(111, 27)
        Me.btnChangeDocument.TabIndex = 38
        Me.btnChangeDocument.Text = "Change Document"
        Me.btnChangeDocument.UseVisualStyleBackColor = True
        'btnAddUpdateDocument
        Me.btnAddUpdateDocument.Location = New System.Drawing.Point(10, 115)
        Me.btnAddUpdateDocument.Name = "btnAddUpdateDocument"
        Me.btnAddUpdateDocument.Size = New System.Drawing.Size(59, 27)
        Me.btnAddUpdateDocument.TabIndex = 37
        Me.btnAddUpdateDocument.Text = "Add"
        Me.btnAddUpdateDocument.UseVisualStyleBackColor = True
        'txtDocumentNotes
        Me.txtDocumentNotes.Location = New System.Drawing.Point(75, 85)
        Me.txtDocumentNotes.Name = "txtDocumentNotes"
        Me.txtDocumentNotes.Size = New System.Drawing.Size(305, 20)
        Me.txtDocumentNotes.TabIndex = 3
        'lblDocumentPath
        Me.lblDocumentPath.AutoSize = True
        Me.lblDocumentPath.Location = New System.Drawing.Point(20, 170)
        Me.lblDocumentPath.Name = "lblDocumentPath"
        Me.lblDocumentPath.Size = New System.Drawing.Size(80, 13)
        Me.lblDocumentPath.TabIndex = 33
        Me.lblDocumentPath.Text = "Document path"
        'txtDocument
        Me.txtDocument.Enabled = False
        Me.txtDocument.Location = New System.Drawing.Point(75, 35)
        Me.txtDocument.Name = "txtDocument"
        Me.txtDocument.Size = New System.Drawing.Size(305, 20)
        Me.txtDocument.TabIndex = 1
        'lblDocumentNotes
        Me.lblDocumentNotes.AutoSize = True
        Me.lblDocumentNotes.Location = New System.Drawing.Point(30, 90)
        Me.lblDocumentNotes.Name = "lblDocumentNotes"
        Me.lblDocumentNotes.Size = New System.Drawing.Size(35, 13)
        Me.lblDocumentNotes.TabIndex = 32
        Me.lblDocumentNotes.Text = "Notes"
        'txtDocumentPath
        Me.txtDocumentPath.Enabled = False
        Me.txtDocumentPath.Location = New System.Drawing.Point(20, 185)
        Me.txtDocumentPath.Name = "txtDocumentPath"
        Me.txtDocumentPath.Size = New System.Drawing.Size(211, 20)
        Me.txtDocumentPath.TabIndex = 2
        'lblDocument
        Me.lblDocument.AutoSize = True
        Me.lblDocument.Location = New System.Drawing.Point(10, 40)
        Me.lblDocument.Name = "lblDocument"
        Me.lblDocument.Size = New System.Drawing.Size(56, 13)
        Me.lblDocument.TabIndex = 31
        Me.lblDocument.Text = "Document"
        'cboDocumentType
        Me.cboDocumentType.FormattingEnabled = True
        Me.cboDocumentType.Location = New System.Drawing.Point(75, 60)
        Me.cboDocumentType.Name = "cboDocumentType"
        Me.cboDocumentType.Size = New System.Drawing.Size(305, 21)
        Me.cboDocumentType.TabIndex = 4
        'lblDocumentType
        Me.lblDocumentType.AutoSize = True
        Me.lblDocumentType.Location = New System.Drawing.Point(35, 65)
        Me.lblDocumentType.Name = "lblDocumentType"
        Me.lblDocumentType.Size = New System.Drawing.Size(31, 13)
        Me.lblDocumentType.TabIndex = 30
        Me.lblDocumentType.Text = "Type"
        'pnlAttached
        Me.pnlAttached.Controls.Add(Me.lblNCRAttachedDocuments)
        Me.pnlAttached.Controls.Add(Me.btnDeleteDocument)
        Me.pnlAttached.Controls.Add(Me.btnEditDocument)
        Me.pnlAttached.Controls.Add(Me.btnOpenDocument)
        Me.pnlAttached.Controls.Add(Me.btnPrintDocument)
        Me.pnlAttached.Controls.Add(Me.dgvAttachedDocuments)
        Me.pnlAttached.Controls.Add(Me.btnAttachNewDocument)
        Me.pnlAttached.Location = New System.Drawing.Point(620, 35)
        Me.pnlAttached.Name = "pnlAttached"
        Me.pnlAttached.Size = New System.Drawing.Size(390, 145)
        Me.pnlAttached.TabIndex = 122
        'lblNCRAttachedDocuments
        Me.lblNCRAttachedDocuments.AutoSize = True
        Me.lblNCRAttachedDocuments.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNCRAttachedDocuments.ForeColor = System.Drawing.Color.DimGray
        Me.lblNCRAttachedDocuments.Location = New System.Drawing.Point(80, 5)
        Me.lblNCRAttachedDocuments.Name = "lblNCRAttachedDocuments"
        Me.lblNCRAttachedDocuments.Size = New System.Drawing.Size(220, 20)
        Me.lblNCRAttachedDocuments.TabIndex = 126
        Me.lblNCRAttachedDocuments.Text = "NCR Attached Documents"
        'btnDeleteDocument
        Me.btnDeleteDocument.Enabled = False
        Me.btnDeleteDocument.Location = New System.Drawing.Point(335, 115)
        Me.btnDeleteDocument.Name = "btnDeleteDocument"
        Me.btnDeleteDocument.Size = New System.Drawing.Size(50, 27)
        Me.btnDeleteDocument.TabIndex = 125
        Me.btnDeleteDocument.Text = "Delete"
        Me.btnDeleteDocument.UseVisualStyleBackColor = True
        'btnEditDocument
        Me.btnEditDocument.Enabled = False
        Me.btnEditDocument.Location = New System.Drawing.Point(265, 115)
        Me.btnEditDocument.Name = "btnEditDocument"
        Me.btnEditDocument.Size = New System.Drawing.Size(50, 27)
        Me.btnEditDocument.TabIndex = 124
        Me.btnEditDocument.Text = "Edit"
        Me.btnEditDocument.UseVisualStyleBackColor = True
        'btnOpenDocument
        Me.btnOpenDocument.Enabled = False
        Me.btnOpenDocument.Location = New System.Drawing.Point(215, 115)
        Me.btnOpenDocument.Name = "btnOpenDocument"
        Me.btnOpenDocument.Size = New System.Drawing.Size(50, 27)
        Me.btnOpenDocument.TabIndex = 123
        Me.btnOpenDocument.Text = "Open"
        Me.btnOpenDocument.UseVisualStyleBackColor = True
        'btnPrintDocument
        Me.btnPrintDocument.Enabled = False
        Me.btnPrintDocument.Location = New System.Drawing.Point(165, 115)
        Me.btnPrintDocument.Name = "btnPrintDocument"
        Me.btnPrintDocument.Size = New System.Drawing.Size(50, 27)
        Me.btnPrintDocument.TabIndex = 122
        Me.btnPrintDocument.Text = "Print"
        Me.btnPrintDocument.UseVisualStyleBackColor = True
        'dgvAttachedDocuments
        Me.dgvAttachedDocuments.AllowUserToAddRows = False
        Me.dgvAttachedDocuments.AllowUserToDeleteRows = False
        Me.dgvAttachedDocuments.AllowUserToOrderColumns = True
        DataGridViewCellStyle16.BackColor = System.Drawing.Color.Moccasin
        Me.dgvAttachedDocuments.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle16
        Me.dgvAttachedDocuments.BackgroundColor = System.Drawing.Color.LightSteelBlue
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle17.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle17.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle17.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle17.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle17.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvAttachedDocuments.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle17
        Me.dgvAttachedDocuments.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle18.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle18.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle18.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle18.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle18.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvAttachedDocuments.DefaultCellStyle = DataGridViewCellStyle18
        Me.dgvAttachedDocuments.Location = New System.Drawing.Point(5, 25)
        Me.dgvAttachedDocuments.Name = "dgvAttachedDocuments"
        Me.dgvAttachedDocuments.ReadOnly = True
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle19.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle19.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle19.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle19.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle19.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvAttachedDocuments.RowHeadersDefaultCellStyle = DataGridViewCellStyle19
        Me.dgvAttachedDocuments.RowHeadersWidth = 28
        Me.dgvAttachedDocuments.Size = New System.Drawing.Size(380, 90)
        Me.dgvAttachedDocuments.TabIndex = 120
        'btnAttachNewDocument
        Me.btnAttachNewDocument.Enabled = False
        Me.btnAttachNewDocument.Location = New System.Drawing.Point(5, 115)
        Me.btnAttachNewDocument.Name = "btnAttachNewDocument"
        Me.btnAttachNewDocument.Size = New System.Drawing.Size(133, 27)
        Me.btnAttachNewDocument.TabIndex = 121
        Me.btnAttachNewDocument.Text = "Attach New Document"
        Me.btnAttachNewDocument.UseVisualStyleBackColor = True
        'radSupp
        Me.radSupp.AutoSize = True
        Me.radSupp.Location = New System.Drawing.Point(550, 100)
        Me.radSupp.Name = "radSupp"
        Me.radSupp.Size = New System.Drawing.Size(63, 17)
        Me.radSupp.TabIndex = 117
        Me.radSupp.Text = "Supplier"
        Me.radSupp.UseVisualStyleBackColor = True
        'radCust
        Me.radCust.AutoSize = True
        Me.radCust.Checked = True
        Me.radCust.Location = New System.Drawing.Point(550, 80)
        Me.radCust.Name = "radCust"
        Me.radCust.Size = New System.Drawing.Size(69, 17)
        Me.radCust.TabIndex = 116
        Me.radCust.TabStop = True
        Me.radCust.Text = "Customer"
        Me.radCust.UseVisualStyleBackColor = True
        'btnDeleteNCR
        Me.btnDeleteNCR.Location = New System.Drawing.Point(950, 540)
        Me.btnDeleteNCR.Name = "btnDeleteNCR"
        Me.btnDeleteNCR.Size = New System.Drawing.Size(65, 30)
        Me.btnDeleteNCR.TabIndex = 115
        Me.btnDeleteNCR.Text = "Delete"
        Me.btnDeleteNCR.UseVisualStyleBackColor = True
        'btnResetNCR
        Me.btnResetNCR.Location = New System.Drawing.Point(875, 540)
        Me.btnResetNCR.Name = "btnResetNCR"
        Me.btnResetNCR.Size = New System.Drawing.Size(65, 30)
        Me.btnResetNCR.TabIndex = 114
        Me.btnResetNCR.Text = "Reset"
        Me.btnResetNCR.UseVisualStyleBackColor = True
        'chkReview
        Me.chkReview.AutoSize = True
        Me.chkReview.Location = New System.Drawing.Point(60, 515)
        Me.chkReview.Name = "chkReview"
        Me.chkReview.Size = New System.Drawing.Size(99, 17)
        Me.chkReview.TabIndex = 113
        Me.chkReview.Text = "This is a review"
        Me.chkReview.UseVisualStyleBackColor = True
        'lblLastReview
        Me.lblLastReview.AutoSize = True
        Me.lblLastReview.Location = New System.Drawing.Point(168, 486)
        Me.lblLastReview.Name = "lblLastReview"
        Me.lblLastReview.Size = New System.Drawing.Size(66, 13)
        Me.lblLastReview.TabIndex = 110
        Me.lblLastReview.Text = "Last Review"
        'dtpLastReview
        Me.dtpLastReview.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpLastReview.Location = New System.Drawing.Point(240, 485)
        Me.dtpLastReview.Name = "dtpLastReview"
        Me.dtpLastReview.Size = New System.Drawing.Size(96, 20)
        Me.dtpLastReview.TabIndex = 109
        'btnOpenNCR
        Me.btnOpenNCR.Location = New System.Drawing.Point(970, 5)
        Me.btnOpenNCR.Name = "btnOpenNCR"
        Me.btnOpenNCR.Size = New System.Drawing.Size(43, 21)
        Me.btnOpenNCR.TabIndex = 108
        Me.btnOpenNCR.Text = "Open"
        Me.btnOpenNCR.UseVisualStyleBackColor = True
        'lblReview
        Me.lblReview.AutoSize = True
        Me.lblReview.Location = New System.Drawing.Point(14, 489)
        Me.lblReview.Name = "lblReview"
        Me.lblReview.Size = New System.Drawing.Size(43, 13)
        Me.lblReview.TabIndex = 107
        Me.lblReview.Text = "Review"
        'btnFindJob
        Me.btnFindJob.Location = New System.Drawing.Point(145, 65)
        Me.btnFindJob.Name = "btnFindJob"
        Me.btnFindJob.Size = New System.Drawing.Size(45, 20)
        Me.btnFindJob.TabIndex = 102
        Me.btnFindJob.Text = "Open"
        Me.btnFindJob.UseVisualStyleBackColor = True
        'lblNextReview
        Me.lblNextReview.AutoSize = True
        Me.lblNextReview.Location = New System.Drawing.Point(166, 515)
        Me.lblNextReview.Name = "lblNextReview"
        Me.lblNextReview.Size = New System.Drawing.Size(68, 13)
        Me.lblNextReview.TabIndex = 106
        Me.lblNextReview.Text = "Next Review"
        'dtpNextReview
        Me.dtpNextReview.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpNextReview.Location = New System.Drawing.Point(240, 510)
        Me.dtpNextReview.Name = "dtpNextReview"
        Me.dtpNextReview.Size = New System.Drawing.Size(96, 20)
        Me.dtpNextReview.TabIndex = 105
        'cboReviewFreq
        Me.cboReviewFreq.FormattingEnabled = True
        Me.cboReviewFreq.Location = New System.Drawing.Point(60, 485)
        Me.cboReviewFreq.Name = "cboReviewFreq"
        Me.cboReviewFreq.Size = New System.Drawing.Size(93, 21)
        Me.cboReviewFreq.TabIndex = 104
        'dtpNCRDate
        Me.dtpNCRDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpNCRDate.Location = New System.Drawing.Point(76, 5)
        Me.dtpNCRDate.Name = "dtpNCRDate"
        Me.dtpNCRDate.Size = New System.Drawing.Size(96, 20)
        Me.dtpNCRDate.TabIndex = 63
        'btnSaveNCR
        Me.btnSaveNCR.Location = New System.Drawing.Point(5, 540)
        Me.btnSaveNCR.Name = "btnSaveNCR"
        Me.btnSaveNCR.Size = New System.Drawing.Size(65, 30)
        Me.btnSaveNCR.TabIndex = 103
        Me.btnSaveNCR.Text = "Save"
        Me.btnSaveNCR.UseVisualStyleBackColor = True
        'btnFindPart
        Me.btnFindPart.Enabled = False
        Me.btnFindPart.Location = New System.Drawing.Point(505, 115)
        Me.btnFindPart.Name = "btnFindPart"
        Me.btnFindPart.Size = New System.Drawing.Size(40, 20)
        Me.btnFindPart.TabIndex = 101
        Me.btnFindPart.Text = "Find"
        Me.btnFindPart.UseVisualStyleBackColor = True
        'btnFindCustomer
        Me.btnFindCustomer.Location = New System.Drawing.Point(505, 90)
        Me.btnFindCustomer.Name = "btnFindCustomer"
        Me.btnFindCustomer.Size = New System.Drawing.Size(40, 20)
        Me.btnFindCustomer.TabIndex = 100
        Me.btnFindCustomer.Text = "Find"
        Me.btnFindCustomer.UseVisualStyleBackColor = True
        'lblNCRNo
        Me.lblNCRNo.AutoSize = True
        Me.lblNCRNo.Location = New System.Drawing.Point(845, 10)
        Me.lblNCRNo.Name = "lblNCRNo"
        Me.lblNCRNo.Size = New System.Drawing.Size(30, 13)
        Me.lblNCRNo.TabIndex = 98
        Me.lblNCRNo.Text = "NCR"
        'txtNCRNo
        Me.txtNCRNo.Location = New System.Drawing.Point(880, 5)
        Me.txtNCRNo.Name = "txtNCRNo"
        Me.txtNCRNo.Size = New System.Drawing.Size(85, 20)
        Me.txtNCRNo.TabIndex = 96
        'cboNCRStatus
        Me.cboNCRStatus.FormattingEnabled = True
        Me.cboNCRStatus.Location = New System.Drawing.Point(430, 4)
        Me.cboNCRStatus.Name = "cboNCRStatus"
        Me.cboNCRStatus.Size = New System.Drawing.Size(180, 21)
        Me.cboNCRStatus.TabIndex = 97
        'txtNCRQty
        Me.txtNCRQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNCRQty.Location = New System.Drawing.Point(500, 145)
        Me.txtNCRQty.Name = "txtNCRQty"
        Me.txtNCRQty.Size = New System.Drawing.Size(55, 20)
        Me.txtNCRQty.TabIndex = 95
        Me.txtNCRQty.Text = "0"
        Me.txtNCRQty.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'txtNCRSubject
        Me.txtNCRSubject.Location = New System.Drawing.Point(75, 145)
        Me.txtNCRSubject.Name = "txtNCRSubject"
        Me.txtNCRSubject.Size = New System.Drawing.Size(350, 20)
        Me.txtNCRSubject.TabIndex = 0
        'lblLastUpdated
        Me.lblLastUpdated.AutoSize = True
        Me.lblLastUpdated.Location = New System.Drawing.Point(90, 550)
        Me.lblLastUpdated.Name = "lblLastUpdated"
        Me.lblLastUpdated.Size = New System.Drawing.Size(71, 13)
        Me.lblLastUpdated.TabIndex = 85
        Me.lblLastUpdated.Text = "Last Updated"
        'lblNCRQty
        Me.lblNCRQty.AutoSize = True
        Me.lblNCRQty.Location = New System.Drawing.Point(430, 150)
        Me.lblNCRQty.Name = "lblNCRQty"
        Me.lblNCRQty.Size = New System.Drawing.Size(66, 13)
        Me.lblNCRQty.TabIndex = 78
        Me.lblNCRQty.Text = "Affected Qty"
        'txtNCRJobNo
        Me.txtNCRJobNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNCRJobNo.Location = New System.Drawing.Point(75, 65)
        Me.txtNCRJobNo.Name = "txtNCRJobNo"
        Me.txtNCRJobNo.Size = New System.Drawing.Size(70, 20)
        Me.txtNCRJobNo.TabIndex = 94
        Me.txtNCRJobNo.Text = "A130001"
        'txtNCRPart
        Me.txtNCRPart.Enabled = False
        Me.txtNCRPart.Location = New System.Drawing.Point(75, 115)
        Me.txtNCRPart.Name = "txtNCRPart"
        Me.txtNCRPart.Size = New System.Drawing.Size(425, 20)
        Me.txtNCRPart.TabIndex = 93
        'lblNCRSubject
        Me.lblNCRSubject.AutoSize = True
        Me.lblNCRSubject.Location = New System.Drawing.Point(20, 150)
        Me.lblNCRSubject.Name = "lblNCRSubject"
        Me.lblNCRSubject.Size = New System.Drawing.Size(43, 13)
        Me.lblNCRSubject.TabIndex = 79
        Me.lblNCRSubject.Text = "Subject"
        'txtNCRCompany
        Me.txtNCRCompany.Enabled = False
        Me.txtNCRCompany.Location = New System.Drawing.Point(75, 90)
        Me.txtNCRCompany.Name = "txtNCRCompany"
        Me.txtNCRCompany.Size = New System.Drawing.Size(425, 20)
        Me.txtNCRCompany.TabIndex = 92
        'cboNCRType
        Me.cboNCRType.FormattingEnabled = True
        Me.cboNCRType.Location = New System.Drawing.Point(430, 35)
        Me.cboNCRType.Name = "cboNCRType"
        Me.cboNCRType.Size = New System.Drawing.Size(180, 21)
        Me.cboNCRType.TabIndex = 91
        'txtNCRREf
        Me.txtNCRREf.Location = New System.Drawing.Point(240, 6)
        Me.txtNCRREf.Name = "txtNCRREf"
        Me.txtNCRREf.Size = New System.Drawing.Size(135, 20)
        Me.txtNCRREf.TabIndex = 90
        'txtNCRRaisedBy
        Me.txtNCRRaisedBy.Location = New System.Drawing.Point(75, 35)
        Me.txtNCRRaisedBy.Name = "txtNCRRaisedBy"
        Me.txtNCRRaisedBy.Size = New System.Drawing.Size(130, 20)
        Me.txtNCRRaisedBy.TabIndex = 89
        'txtReviewNotes
        Me.txtReviewNotes.Location = New System.Drawing.Point(390, 485)
        Me.txtReviewNotes.Multiline = True
        Me.txtReviewNotes.Name = "txtReviewNotes"
        Me.txtReviewNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtReviewNotes.Size = New System.Drawing.Size(620, 45)
        Me.txtReviewNotes.TabIndex = 88
        'lblReviewNotes
        Me.lblReviewNotes.Location = New System.Drawing.Point(342, 485)
        Me.lblReviewNotes.Name = "lblReviewNotes"
        Me.lblReviewNotes.Size = New System.Drawing.Size(50, 35)
        Me.lblReviewNotes.TabIndex = 87
        Me.lblReviewNotes.Text = "Review Notes"
        Me.lblReviewNotes.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'lblNCRStatus
        Me.lblNCRStatus.AutoSize = True
        Me.lblNCRStatus.Location = New System.Drawing.Point(390, 10)
        Me.lblNCRStatus.Name = "lblNCRStatus"
        Me.lblNCRStatus.Size = New System.Drawing.Size(37, 13)
        Me.lblNCRStatus.TabIndex = 84
        Me.lblNCRStatus.Text = "Status"
        'lblNCRDate
        Me.lblNCRDate.AutoSize = True
        Me.lblNCRDate.Location = New System.Drawing.Point(40, 9)
        Me.lblNCRDate.Name = "lblNCRDate"
        Me.lblNCRDate.Size = New System.Drawing.Size(30, 13)
        Me.lblNCRDate.TabIndex = 71
        Me.lblNCRDate.Text = "Date"
        'lblNCRJobNo
        Me.lblNCRJobNo.AutoSize = True
        Me.lblNCRJobNo.Location = New System.Drawing.Point(30, 70)
        Me.lblNCRJobNo.Name = "lblNCRJobNo"
        Me.lblNCRJobNo.Size = New System.Drawing.Size(41, 13)
        Me.lblNCRJobNo.TabIndex = 77
        Me.lblNCRJobNo.Text = "Job No"
        'lblNCRUser
        Me.lblNCRUser.AutoSize = True
        Me.lblNCRUser.Location = New System.Drawing.Point(20, 40)
        Me.lblNCRUser.Name = "lblNCRUser"
        Me.lblNCRUser.Size = New System.Drawing.Size(54, 13)
        Me.lblNCRUser.TabIndex = 72
        Me.lblNCRUser.Text = "Raised by"
        'lblNCRPart
        Me.lblNCRPart.AutoSize = True
        Me.lblNCRPart.Location = New System.Drawing.Point(45, 120)
        Me.lblNCRPart.Name = "lblNCRPart"
        Me.lblNCRPart.Size = New System.Drawing.Size(26, 13)
        Me.lblNCRPart.TabIndex = 76
        Me.lblNCRPart.Text = "Part"
        'lblNCRRef
        Me.lblNCRRef.AutoSize = True
        Me.lblNCRRef.Location = New System.Drawing.Point(178, 9)
        Me.lblNCRRef.Name = "lblNCRRef"
        Me.lblNCRRef.Size = New System.Drawing.Size(57, 13)
        Me.lblNCRRef.TabIndex = 73
        Me.lblNCRRef.Text = "Reference"
        'lblNCRCompany
        Me.lblNCRCompany.AutoSize = True
        Me.lblNCRCompany.Location = New System.Drawing.Point(20, 95)
        Me.lblNCRCompany.Name = "lblNCRCompany"
        Me.lblNCRCompany.Size = New System.Drawing.Size(51, 13)
        Me.lblNCRCompany.TabIndex = 75
        Me.lblNCRCompany.Text = "Company"
        'lblNCRType
        Me.lblNCRType.AutoSize = True
        Me.lblNCRType.Location = New System.Drawing.Point(370, 40)
        Me.lblNCRType.Name = "lblNCRType"
        Me.lblNCRType.Size = New System.Drawing.Size(57, 13)
        Me.lblNCRType.TabIndex = 74
        Me.lblNCRType.Text = "NCR Type"
        'tabNCRList
        Me.tabNCRList.BackColor = System.Drawing.Color.LightSteelBlue
        Me.tabNCRList.Controls.Add(Me.btnAIAnalysis)
        Me.tabNCRList.Controls.Add(Me.cboNCRCoys)
        Me.tabNCRList.Controls.Add(Me.lblShowNCRsSince)
        Me.tabNCRList.Controls.Add(Me.dtpNCRSince)
        Me.tabNCRList.Controls.Add(Me.btnEditNCR)
        Me.tabNCRList.Controls.Add(Me.dgvNCR)
        Me.tabNCRList.Location = New System.Drawing.Point(4, 22)
        Me.tabNCRList.Name = "tabNCRList"
        Me.tabNCRList.Padding = New System.Windows.Forms.Padding(3)
        Me.tabNCRList.Size = New System.Drawing.Size(1027, 579)
        Me.tabNCRList.TabIndex = 1
        Me.tabNCRList.Text = "NCR Records"
        'btnAIAnalysis
        Me.btnAIAnalysis.Enabled = False
        Me.btnAIAnalysis.Image = CType(resources.GetObject("btnAIAnalysis.Image"), System.Drawing.Image)
        Me.btnAIAnalysis.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAIAnalysis.Location = New System.Drawing.Point(845, 540)
        Me.btnAIAnalysis.Name = "btnAIAnalysis"
        Me.btnAIAnalysis.Size = New System.Drawing.Size(170, 32)
        Me.btnAIAnalysis.TabIndex = 106
        Me.btnAIAnalysis.Text = "AI Analysis"
        Me.btnAIAnalysis.UseVisualStyleBackColor = True
        'cboNCRCoys
        Me.cboNCRCoys.FormattingEnabled = True
        Me.cboNCRCoys.Location = New System.Drawing.Point(335, 550)
        Me.cboNCRCoys.Name = "cboNCRCoys"
        Me.cboNCRCoys.Size = New System.Drawing.Size(225, 21)
        Me.cboNCRCoys.TabIndex = 105
        'lblShowNCRsSince
        Me.lblShowNCRsSince.AutoSize = True
        Me.lblShowNCRsSince.Location = New System.Drawing.Point(97, 551)
        Me.lblShowNCRsSince.Name = "lblShowNCRsSince"
        Me.lblShowNCRsSince.Size = New System.Drawing.Size(95, 13)
        Me.lblShowNCRsSince.TabIndex = 54
        Me.lblShowNCRsSince.Text = "Show NCR's since"
        'dtpNCRSince
        Me.dtpNCRSince.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpNCRSince.Location = New System.Drawing.Point(195, 550)
        Me.dtpNCRSince.Name = "dtpNCRSince"
        Me.dtpNCRSince.Size = New System.Drawing.Size(113, 20)
        Me.dtpNCRSince.TabIndex = 53
        'btnEditNCR
        Me.btnEditNCR.Location = New System.Drawing.Point(5, 540)
        Me.btnEditNCR.Name = "btnEditNCR"
        Me.btnEditNCR.Size = New System.Drawing.Size(74, 34)
        Me.btnEditNCR.TabIndex = 2
        Me.btnEditNCR.Text = "< Edit"
        Me.btnEditNCR.UseVisualStyleBackColor = True
        'dgvNCR
        Me.dgvNCR.AllowUserToAddRows = False
        Me.dgvNCR.AllowUserToDeleteRows = False
        Me.dgvNCR.AllowUserToOrderColumns = True
        DataGridViewCellStyle20.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dgvNCR.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle20
        Me.dgvNCR.BackgroundColor = System.Drawing.Color.LightSteelBlue
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle21.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle21.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle21.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle21.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle21.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvNCR.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle21
        Me.dgvNCR.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle22.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle22.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle22.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle22.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle22.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvNCR.DefaultCellStyle = DataGridViewCellStyle22
        Me.dgvNCR.Location = New System.Drawing.Point(10, 10)
        Me.dgvNCR.MultiSelect = False
        Me.dgvNCR.Name = "dgvNCR"
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle23.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle23.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle23.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle23.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle23.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvNCR.RowHeadersDefaultCellStyle = DataGridViewCellStyle23
        Me.dgvNCR.RowHeadersWidth = 28
        Me.dgvNCR.Size = New System.Drawing.Size(1005, 515)
        Me.dgvNCR.TabIndex = 1
        'ppdPrintPreview
        Me.ppdPrintPreview.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.ppdPrintPreview.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.ppdPrintPreview.ClientSize = New System.Drawing.Size(400, 300)
        Me.ppdPrintPreview.Enabled = True
        Me.ppdPrintPreview.Icon = CType(resources.GetObject("ppdPrintPreview.Icon"), System.Drawing.Icon)
        Me.ppdPrintPreview.Name = "ppdPrintPreview"
        Me.ppdPrintPreview.Visible = False
        'tmrSelect
        Me.tmrSelect.Interval = 500
        'tmrPnlRecListInvisible
        Me.tmrPnlRecListInvisible.Interval = 200
        'tmrPanelMove
        Me.tmrPanelMove.Interval = 1
        'pdgPrint
        Me.pdgPrint.UseEXDialog = True
        'tmrAttachPDFtoEmail
        Me.tmrAttachPDFtoEmail.Interval = 3500
        'btnDeleteDocumentMISSING
        Me.btnDeleteDocumentMISSING.Enabled = False
        Me.btnDeleteDocumentMISSING.Location = New System.Drawing.Point(420, 275)
        Me.btnDeleteDocumentMISSING.Name = "btnDeleteDocumentMISSING"
        Me.btnDeleteDocumentMISSING.Size = New System.Drawing.Size(50, 27)
        Me.btnDeleteDocumentMISSING.TabIndex = 39
        Me.btnDeleteDocumentMISSING.Text = "Delete"
        Me.btnDeleteDocumentMISSING.UseVisualStyleBackColor = True
        'btnEditDocumentMISSING
        Me.btnEditDocumentMISSING.Enabled = False
        Me.btnEditDocumentMISSING.Location = New System.Drawing.Point(364, 275)
        Me.btnEditDocumentMISSING.Name = "btnEditDocumentMISSING"
        Me.btnEditDocumentMISSING.Size = New System.Drawing.Size(50, 27)
        Me.btnEditDocumentMISSING.TabIndex = 38
        Me.btnEditDocumentMISSING.Text = "Edit"
        Me.btnEditDocumentMISSING.UseVisualStyleBackColor = True
        'btnOpenDocumentMISSING
        Me.btnOpenDocumentMISSING.Enabled = False
        Me.btnOpenDocumentMISSING.Location = New System.Drawing.Point(310, 275)
        Me.btnOpenDocumentMISSING.Name = "btnOpenDocumentMISSING"
        Me.btnOpenDocumentMISSING.Size = New System.Drawing.Size(50, 27)
        Me.btnOpenDocumentMISSING.TabIndex = 37
        Me.btnOpenDocumentMISSING.Text = "Open"
        Me.btnOpenDocumentMISSING.UseVisualStyleBackColor = True
        'btnPrintDocumentMISSING
        Me.btnPrintDocumentMISSING.Enabled = False
        Me.btnPrintDocumentMISSING.Location = New System.Drawing.Point(254, 275)
        Me.btnPrintDocumentMISSING.Name = "btnPrintDocumentMISSING"
        Me.btnPrintDocumentMISSING.Size = New System.Drawing.Size(50, 27)
        Me.btnPrintDocumentMISSING.TabIndex = 36
        Me.btnPrintDocumentMISSING.Text = "Print"
        Me.btnPrintDocumentMISSING.UseVisualStyleBackColor = True
        'btnAttachMISSING
        Me.btnAttachMISSING.Location = New System.Drawing.Point(5, 275)
        Me.btnAttachMISSING.Name = "btnAttachMISSING"
        Me.btnAttachMISSING.Size = New System.Drawing.Size(133, 27)
        Me.btnAttachMISSING.TabIndex = 35
        Me.btnAttachMISSING.Text = "Attach New Document"
        Me.btnAttachMISSING.UseVisualStyleBackColor = True
        'dgvAttachedDocumentsMISSING
        Me.dgvAttachedDocumentsMISSING.AllowUserToAddRows = False
        Me.dgvAttachedDocumentsMISSING.AllowUserToDeleteRows = False
        Me.dgvAttachedDocumentsMISSING.AllowUserToOrderColumns = True
        DataGridViewCellStyle24.BackColor = System.Drawing.Color.Moccasin
        Me.dgvAttachedDocumentsMISSING.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle24
        Me.dgvAttachedDocumentsMISSING.BackgroundColor = System.Drawing.Color.Orange
        DataGridViewCellStyle25.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle25.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle25.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle25.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle25.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle25.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvAttachedDocumentsMISSING.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle25
        Me.dgvAttachedDocumentsMISSING.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle26.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle26.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle26.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle26.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle26.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle26.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvAttachedDocumentsMISSING.DefaultCellStyle = DataGridViewCellStyle26
        Me.dgvAttachedDocumentsMISSING.Location = New System.Drawing.Point(0, 0)
        Me.dgvAttachedDocumentsMISSING.Name = "dgvAttachedDocumentsMISSING"
        Me.dgvAttachedDocumentsMISSING.ReadOnly = True
        DataGridViewCellStyle27.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle27.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle27.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle27.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle27.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle27.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvAttachedDocumentsMISSING.RowHeadersDefaultCellStyle = DataGridViewCellStyle27
        Me.dgvAttachedDocumentsMISSING.RowHeadersWidth = 28
        Me.dgvAttachedDocumentsMISSING.Size = New System.Drawing.Size(464, 262)
        Me.dgvAttachedDocumentsMISSING.TabIndex = 0
        'Button1MISSING
        Me.Button1MISSING.Enabled = False
        Me.Button1MISSING.Location = New System.Drawing.Point(420, 275)
        Me.Button1MISSING.Name = "Button1MISSING"
        Me.Button1MISSING.Size = New System.Drawing.Size(50, 27)
        Me.Button1MISSING.TabIndex = 39
        Me.Button1MISSING.Text = "Delete"
        Me.Button1MISSING.UseVisualStyleBackColor = True
        'Button2MISSING
        Me.Button2MISSING.Enabled = False
        Me.Button2MISSING.Location = New System.Drawing.Point(364, 275)
        Me.Button2MISSING.Name = "Button2MISSING"
        Me.Button2MISSING.Size = New System.Drawing.Size(50, 27)
        Me.Button2MISSING.TabIndex = 38
        Me.Button2MISSING.Text = "Edit"
        Me.Button2MISSING.UseVisualStyleBackColor = True
        'Button3MISSING
        Me.Button3MISSING.Enabled = False
        Me.Button3MISSING.Location = New System.Drawing.Point(310, 275)
        Me.Button3MISSING.Name = "Button3MISSING"
        Me.Button3MISSING.Size = New System.Drawing.Size(50, 27)
        Me.Button3MISSING.TabIndex = 37
        Me.Button3MISSING.Text = "Open"
        Me.Button3MISSING.UseVisualStyleBackColor = True
        'Button4MISSING
        Me.Button4MISSING.Enabled = False
        Me.Button4MISSING.Location = New System.Drawing.Point(254, 275)
        Me.Button4MISSING.Name = "Button4MISSING"
        Me.Button4MISSING.Size = New System.Drawing.Size(50, 27)
        Me.Button4MISSING.TabIndex = 36
        Me.Button4MISSING.Text = "Print"
        Me.Button4MISSING.UseVisualStyleBackColor = True
        'Button5MISSING
        Me.Button5MISSING.Location = New System.Drawing.Point(5, 275)
        Me.Button5MISSING.Name = "Button5MISSING"
        Me.Button5MISSING.Size = New System.Drawing.Size(133, 27)
        Me.Button5MISSING.TabIndex = 35
        Me.Button5MISSING.Text = "Attach New Document"
        Me.Button5MISSING.UseVisualStyleBackColor = True
        'DataGridView1
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToOrderColumns = True
        DataGridViewCellStyle28.BackColor = System.Drawing.Color.Moccasin
        Me.DataGridView1.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle28
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.LightSteelBlue
        DataGridViewCellStyle29.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle29.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle29.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle29.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle29.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle29.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle29.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle29
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle30.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle30.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle30.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle30.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle30.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle30.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle30.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView1.DefaultCellStyle = DataGridViewCellStyle30
        Me.DataGridView1.Location = New System.Drawing.Point(6, 8)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        DataGridViewCellStyle31.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle31.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle31.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle31.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle31.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle31.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle31.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.RowHeadersDefaultCellStyle = DataGridViewCellStyle31
        Me.DataGridView1.RowHeadersWidth = 28
        Me.DataGridView1.Size = New System.Drawing.Size(464, 262)
        Me.DataGridView1.TabIndex = 0
        'frmQuality
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1052, 652)
        Me.Controls.Add(Me.tabQuality)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmQuality"
        Me.Text = "Quality"
        Me.tabQuality.ResumeLayout(False)
        Me.tabCertificatesOfConformity.ResumeLayout(False)
        Me.tabCertificates.ResumeLayout(False)
        Me.tabCreateCertificate.ResumeLayout(False)
        Me.tabCreateCertificate.PerformLayout()
        CType(Me.picStamp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSign, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlCustomerNotes.ResumeLayout(False)
        Me.pnlCustomerNotes.PerformLayout()
        Me.pnlAttachPDF.ResumeLayout(False)
        Me.pnlAttachPDF.PerformLayout()
        Me.tabCustomerDetails.ResumeLayout(False)
        Me.tabCustomerAddress.ResumeLayout(False)
        Me.tabCustomerAddress.PerformLayout()
        CType(Me.dgvBatches, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvCustomers, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabCertificateList.ResumeLayout(False)
        Me.tabCertificateList.PerformLayout()
        CType(Me.dgvCertificates, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabInspectNonConform.ResumeLayout(False)
        Me.tabInspectNonConform.PerformLayout()
        Me.tabReports.ResumeLayout(False)
        Me.tabCreateUpdateReport.ResumeLayout(False)
        Me.tabCreateUpdateReport.PerformLayout()
        Me.pnlRecList.ResumeLayout(False)
        CType(Me.dgvJobHistory, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabReportList.ResumeLayout(False)
        Me.tabReportList.PerformLayout()
        CType(Me.dgvReports, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlInspectNonConform.ResumeLayout(False)
        Me.pnlInspectNonConform.PerformLayout()
        Me.tabNCR.ResumeLayout(False)
        Me.tabNCRMain.ResumeLayout(False)
        Me.tabNonConformance.ResumeLayout(False)
        Me.tabNonConformance.PerformLayout()
        Me.pnlFind.ResumeLayout(False)
        Me.pnlFind.PerformLayout()
        Me.tabRCCA.ResumeLayout(False)
        Me.tabNC.ResumeLayout(False)
        Me.tabNC.PerformLayout()
        Me.tabRC.ResumeLayout(False)
        Me.tabRC.PerformLayout()
        Me.tabCA.ResumeLayout(False)
        Me.tabCA.PerformLayout()
        Me.pnlAttachedDocuments.ResumeLayout(False)
        Me.pnlAttachedDocuments.PerformLayout()
        Me.pnlAttached.ResumeLayout(False)
        Me.pnlAttached.PerformLayout()
        CType(Me.dgvAttachedDocuments, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabNCRList.ResumeLayout(False)
        Me.tabNCRList.PerformLayout()
        CType(Me.dgvNCR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvAttachedDocumentsMISSING, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
