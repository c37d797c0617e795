Partial Class frmParts
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmParts))
        Dim DataGridViewCellStyle46 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle47 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle48 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle61 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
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
        Dim DataGridViewCellStyle59 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle60 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.tabParts = New System.Windows.Forms.TabControl()
        Me.tabAddEditPart = New System.Windows.Forms.TabPage()
        Me.pnlRecList = New System.Windows.Forms.Panel()
        Me.lstRecList = New System.Windows.Forms.ListBox()
        Me.btnAttachments = New System.Windows.Forms.Button()
        Me.lblPartIss = New System.Windows.Forms.Label()
        Me.txtPartIss = New System.Windows.Forms.TextBox()
        Me.chkCoC = New System.Windows.Forms.CheckBox()
        Me.chkRoHS = New System.Windows.Forms.CheckBox()
        Me.chkShowInternalNotes = New System.Windows.Forms.CheckBox()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.lblProfileToAdd = New System.Windows.Forms.Label()
        Me.btnJobProfile = New System.Windows.Forms.Button()
        Me.picPartPhoto = New System.Windows.Forms.PictureBox()
        Me.picBlankPhoto = New System.Windows.Forms.PictureBox()
        Me.txtPhotoFile = New System.Windows.Forms.TextBox()
        Me.btnClearPhoto = New System.Windows.Forms.Button()
        Me.btnOpenPhoto = New System.Windows.Forms.Button()
        Me.chkChangeCustomer = New System.Windows.Forms.CheckBox()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.btnReset = New System.Windows.Forms.Button()
        Me.btnAddUpdatePart = New System.Windows.Forms.Button()
        Me.lblSubstrate = New System.Windows.Forms.Label()
        Me.cboSubstrate = New System.Windows.Forms.ComboBox()
        Me.tabPart = New System.Windows.Forms.TabControl()
        Me.tabPartDetail = New System.Windows.Forms.TabPage()
        Me.lblUpdatePrice = New System.Windows.Forms.Label()
        Me.btnUpdatePrice = New System.Windows.Forms.Button()
        Me.txtSubNote = New System.Windows.Forms.TextBox()
        Me.txtCostNote = New System.Windows.Forms.TextBox()
        Me.lblSubCost = New System.Windows.Forms.Label()
        Me.txtSubCost = New System.Windows.Forms.TextBox()
        Me.txtCost = New System.Windows.Forms.TextBox()
        Me.lblCost = New System.Windows.Forms.Label()
        Me.lblDays = New System.Windows.Forms.Label()
        Me.txtPriceReview = New System.Windows.Forms.TextBox()
        Me.lblLastPriced = New System.Windows.Forms.Label()
        Me.chkReviewPrice = New System.Windows.Forms.CheckBox()
        Me.cboUnits = New System.Windows.Forms.ComboBox()
        Me.txtPrice = New System.Windows.Forms.TextBox()
        Me.lblPrice = New System.Windows.Forms.Label()
        Me.txtPricePer = New System.Windows.Forms.TextBox()
        Me.lblPricePer = New System.Windows.Forms.Label()
        Me.lblUnits = New System.Windows.Forms.Label()
        Me.tabPartNotes = New System.Windows.Forms.TabPage()
        Me.cboPretreat = New System.Windows.Forms.ComboBox()
        Me.lblPretreat = New System.Windows.Forms.Label()
        Me.lblPacking = New System.Windows.Forms.Label()
        Me.txtPacking = New System.Windows.Forms.TextBox()
        Me.txtJigging = New System.Windows.Forms.TextBox()
        Me.lblLoadTime = New System.Windows.Forms.Label()
        Me.lblSurfaceArea = New System.Windows.Forms.Label()
        Me.txtLoadTime = New System.Windows.Forms.TextBox()
        Me.lblJigLoad = New System.Windows.Forms.Label()
        Me.txtSurfaceArea = New System.Windows.Forms.TextBox()
        Me.lblJigQty = New System.Windows.Forms.Label()
        Me.txtJigLoad = New System.Windows.Forms.TextBox()
        Me.txtWidth = New System.Windows.Forms.TextBox()
        Me.txtJigQty = New System.Windows.Forms.TextBox()
        Me.txtHeight = New System.Windows.Forms.TextBox()
        Me.lblHeight = New System.Windows.Forms.Label()
        Me.txtLength = New System.Windows.Forms.TextBox()
        Me.lblWidth = New System.Windows.Forms.Label()
        Me.lblLength = New System.Windows.Forms.Label()
        Me.txtWeight = New System.Windows.Forms.TextBox()
        Me.lblWeight = New System.Windows.Forms.Label()
        Me.cboJigging = New System.Windows.Forms.ComboBox()
        Me.lblJigging = New System.Windows.Forms.Label()
        Me.txtProcessNotes = New System.Windows.Forms.TextBox()
        Me.txtNotes = New System.Windows.Forms.TextBox()
        Me.lblNotes = New System.Windows.Forms.Label()
        Me.lblProcessing = New System.Windows.Forms.Label()
        Me.tabPricing = New System.Windows.Forms.TabPage()
        Me.panOther = New System.Windows.Forms.Panel()
        Me.txtWC = New System.Windows.Forms.TextBox()
        Me.lblWC = New System.Windows.Forms.Label()
        Me.txtWAdM = New System.Windows.Forms.TextBox()
        Me.txtWAlM = New System.Windows.Forms.TextBox()
        Me.lblWeigh = New System.Windows.Forms.Label()
        Me.lblAssembly = New System.Windows.Forms.Label()
        Me.txtSAdM = New System.Windows.Forms.TextBox()
        Me.txtTAlM = New System.Windows.Forms.TextBox()
        Me.txtMAdM = New System.Windows.Forms.TextBox()
        Me.txtTC = New System.Windows.Forms.TextBox()
        Me.lblStripping = New System.Windows.Forms.Label()
        Me.lblTC = New System.Windows.Forms.Label()
        Me.lblMasking = New System.Windows.Forms.Label()
        Me.lblTank = New System.Windows.Forms.Label()
        Me.txtTAdM = New System.Windows.Forms.TextBox()
        Me.txtRAlM = New System.Windows.Forms.TextBox()
        Me.txtSC = New System.Windows.Forms.TextBox()
        Me.txtRC = New System.Windows.Forms.TextBox()
        Me.txtMC = New System.Windows.Forms.TextBox()
        Me.lblRC = New System.Windows.Forms.Label()
        Me.txtSAlM = New System.Windows.Forms.TextBox()
        Me.lblRepair = New System.Windows.Forms.Label()
        Me.txtMAlM = New System.Windows.Forms.TextBox()
        Me.txtRAdM = New System.Windows.Forms.TextBox()
        Me.txtDAdM = New System.Windows.Forms.TextBox()
        Me.txtDAlM = New System.Windows.Forms.TextBox()
        Me.txtDC = New System.Windows.Forms.TextBox()
        Me.lblCM = New System.Windows.Forms.Label()
        Me.lblCS = New System.Windows.Forms.Label()
        Me.lblAssem = New System.Windows.Forms.Label()
        Me.panFinJig = New System.Windows.Forms.Panel()
        Me.txtFAlM = New System.Windows.Forms.TextBox()
        Me.txtFAdM = New System.Windows.Forms.TextBox()
        Me.lblFinishing = New System.Windows.Forms.Label()
        Me.txtFC = New System.Windows.Forms.TextBox()
        Me.labJig = New System.Windows.Forms.Label()
        Me.txtJAlM = New System.Windows.Forms.TextBox()
        Me.txtJAdM = New System.Windows.Forms.TextBox()
        Me.txtJC = New System.Windows.Forms.TextBox()
        Me.lblJM = New System.Windows.Forms.Label()
        Me.lblCF = New System.Windows.Forms.Label()
        Me.lblCombined = New System.Windows.Forms.Label()
        Me.lblAdditional = New System.Windows.Forms.Label()
        Me.lblAllocated = New System.Windows.Forms.Label()
        Me.lblZArea = New System.Windows.Forms.Label()
        Me.lblZone = New System.Windows.Forms.Label()
        Me.txtTSA = New System.Windows.Forms.TextBox()
        Me.txtMSA = New System.Windows.Forms.TextBox()
        Me.txtISA = New System.Windows.Forms.TextBox()
        Me.lblTSA = New System.Windows.Forms.Label()
        Me.lblMSA = New System.Windows.Forms.Label()
        Me.lblISA = New System.Windows.Forms.Label()
        Me.txtVSA = New System.Windows.Forms.TextBox()
        Me.lblVSA = New System.Windows.Forms.Label()
        Me.tabHistory = New System.Windows.Forms.TabPage()
        Me.txtTotalProcessed = New System.Windows.Forms.TextBox()
        Me.dgvJobHistory = New System.Windows.Forms.DataGridView()
        Me.lblTotalOrdered = New System.Windows.Forms.Label()
        Me.txtJobs = New System.Windows.Forms.TextBox()
        Me.txtTotalOrdered = New System.Windows.Forms.TextBox()
        Me.lblTotalProcessed = New System.Windows.Forms.Label()
        Me.lblJobs = New System.Windows.Forms.Label()
        Me.txtLastProcessed = New System.Windows.Forms.TextBox()
        Me.lblFirstProcessed = New System.Windows.Forms.Label()
        Me.lblLastProcessed = New System.Windows.Forms.Label()
        Me.txtFirstProcessed = New System.Windows.Forms.TextBox()
        Me.chkAutoPartRef = New System.Windows.Forms.CheckBox()
        Me.lblCustomer = New System.Windows.Forms.Label()
        Me.chkUniversalPart = New System.Windows.Forms.CheckBox()
        Me.lblPartName = New System.Windows.Forms.Label()
        Me.lblPartNo = New System.Windows.Forms.Label()
        Me.lblPartRef = New System.Windows.Forms.Label()
        Me.txtCustomer = New System.Windows.Forms.TextBox()
        Me.txtPartRef = New System.Windows.Forms.TextBox()
        Me.txtPartNo = New System.Windows.Forms.TextBox()
        Me.txtPartName = New System.Windows.Forms.TextBox()
        Me.chkSearchMode = New System.Windows.Forms.CheckBox()
        Me.chkHide = New System.Windows.Forms.CheckBox()
        Me.tabPartsList = New System.Windows.Forms.TabPage()
        Me.picNoImage = New System.Windows.Forms.PictureBox()
        Me.chkPhotoList = New System.Windows.Forms.CheckBox()
        Me.dgvPartPhotos = New System.Windows.Forms.DataGridView()
        Me.colID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPhoto = New System.Windows.Forms.DataGridViewImageColumn()
        Me.colComp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.picPartPic = New System.Windows.Forms.PictureBox()
        Me.chkShowUniversalParts = New System.Windows.Forms.CheckBox()
        Me.lblRecordCount = New System.Windows.Forms.Label()
        Me.btnRefreshList = New System.Windows.Forms.Button()
        Me.btnEdit = New System.Windows.Forms.Button()
        Me.chkShowAll = New System.Windows.Forms.CheckBox()
        Me.dgvParts = New System.Windows.Forms.DataGridView()
        Me.tabJobProfile = New System.Windows.Forms.TabPage()
        Me.chkTerms = New System.Windows.Forms.CheckBox()
        Me.chkRoHSProfile = New System.Windows.Forms.CheckBox()
        Me.cboTreatmentProcess = New System.Windows.Forms.ComboBox()
        Me.pnlRecList2 = New System.Windows.Forms.Panel()
        Me.lstRecList2 = New System.Windows.Forms.ListBox()
        Me.trkRisk = New System.Windows.Forms.TrackBar()
        Me.lblRiskValue = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblRiskEvaluation = New System.Windows.Forms.Label()
        Me.lblPOC = New System.Windows.Forms.Label()
        Me.cboPOC = New System.Windows.Forms.ComboBox()
        Me.chkDelCanDo = New System.Windows.Forms.CheckBox()
        Me.chkDelTime = New System.Windows.Forms.CheckBox()
        Me.chkClone = New System.Windows.Forms.CheckBox()
        Me.txtClone = New System.Windows.Forms.TextBox()
        Me.btnReport = New System.Windows.Forms.Button()
        Me.lblReviewBy = New System.Windows.Forms.Label()
        Me.txtCRUser = New System.Windows.Forms.TextBox()
        Me.lblContractRev = New System.Windows.Forms.Label()
        Me.chkDrwgHeld = New System.Windows.Forms.CheckBox()
        Me.chkAccCanDo = New System.Windows.Forms.CheckBox()
        Me.chkAccepCrit = New System.Windows.Forms.CheckBox()
        Me.chkSpecHeld = New System.Windows.Forms.CheckBox()
        Me.chkAppHeld = New System.Windows.Forms.CheckBox()
        Me.chkNDTCanDo = New System.Windows.Forms.CheckBox()
        Me.dtpContractReview = New System.Windows.Forms.DateTimePicker()
        Me.chkNDT = New System.Windows.Forms.CheckBox()
        Me.chkDimTolCanDo = New System.Windows.Forms.CheckBox()
        Me.chkDimTol = New System.Windows.Forms.CheckBox()
        Me.lblContractReviewNotes = New System.Windows.Forms.Label()
        Me.chkHTCD = New System.Windows.Forms.CheckBox()
        Me.chkSCCD = New System.Windows.Forms.CheckBox()
        Me.chkTestCanDo = New System.Windows.Forms.CheckBox()
        Me.chkMaskCD = New System.Windows.Forms.CheckBox()
        Me.chkMask = New System.Windows.Forms.CheckBox()
        Me.chkCR = New System.Windows.Forms.CheckBox()
        Me.chkITAR = New System.Windows.Forms.CheckBox()
        Me.txtFreeForm = New System.Windows.Forms.TextBox()
        Me.chkHT = New System.Windows.Forms.CheckBox()
        Me.chkSubCon = New System.Windows.Forms.CheckBox()
        Me.chkTestReq = New System.Windows.Forms.CheckBox()
        Me.chkPartDrg = New System.Windows.Forms.CheckBox()
        Me.chkSpecReq = New System.Windows.Forms.CheckBox()
        Me.chkApprovalsReq = New System.Windows.Forms.CheckBox()
        Me.btnEditPart = New System.Windows.Forms.Button()
        Me.lblPart = New System.Windows.Forms.Label()
        Me.btnResetJobProfile = New System.Windows.Forms.Button()
        Me.lblProcessOps = New System.Windows.Forms.Label()
        Me.btnUpdate = New System.Windows.Forms.Button()
        Me.txtPos = New System.Windows.Forms.TextBox()
        Me.btnAddUpdateTreatment = New System.Windows.Forms.Button()
        Me.btnRefreshTreatmentProcess = New System.Windows.Forms.Button()
        Me.dgvTreatments = New System.Windows.Forms.DataGridView()
        Me.chkInclude = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colPos = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colProcessName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colProcessNotes = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colNotes = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colProcessType = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colRec1ID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colRec2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colLinkType = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colRecID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colFreeform = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lblPartSpecific = New System.Windows.Forms.Label()
        Me.txtFinish = New System.Windows.Forms.TextBox()
        Me.lblProcessSpecific = New System.Windows.Forms.Label()
        Me.txtSpecification = New System.Windows.Forms.TextBox()
        Me.txtText6 = New System.Windows.Forms.TextBox()
        Me.cboDept = New System.Windows.Forms.ComboBox()
        Me.txtText5 = New System.Windows.Forms.TextBox()
        Me.lblMainFinish = New System.Windows.Forms.Label()
        Me.txtText4 = New System.Windows.Forms.TextBox()
        Me.lblSpecification = New System.Windows.Forms.Label()
        Me.txtText3 = New System.Windows.Forms.TextBox()
        Me.lblDept = New System.Windows.Forms.Label()
        Me.txtText2 = New System.Windows.Forms.TextBox()
        Me.txtSerialNo = New System.Windows.Forms.TextBox()
        Me.txtText1 = New System.Windows.Forms.TextBox()
        Me.txtReleaseNo = New System.Windows.Forms.TextBox()
        Me.tmrPnlRecListInvisible = New System.Windows.Forms.Timer(Me.components)
        Me.filPartPhoto = New System.Windows.Forms.OpenFileDialog()
        Me.tabParts.SuspendLayout()
        Me.tabAddEditPart.SuspendLayout()
        Me.pnlRecList.SuspendLayout()
        CType(Me.picPartPhoto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picBlankPhoto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabPart.SuspendLayout()
        Me.tabPartDetail.SuspendLayout()
        Me.tabPartNotes.SuspendLayout()
        Me.tabPricing.SuspendLayout()
        Me.panOther.SuspendLayout()
        Me.panFinJig.SuspendLayout()
        Me.tabHistory.SuspendLayout()
        CType(Me.dgvJobHistory, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabPartsList.SuspendLayout()
        CType(Me.picNoImage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvPartPhotos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPartPic, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvParts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabJobProfile.SuspendLayout()
        Me.pnlRecList2.SuspendLayout()
        CType(Me.trkRisk, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvTreatments, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tabParts
        '
        Me.tabParts.Controls.Add(Me.tabAddEditPart)
        Me.tabParts.Controls.Add(Me.tabPartsList)
        Me.tabParts.Controls.Add(Me.tabJobProfile)
        Me.tabParts.Location = New System.Drawing.Point(1, 1)
        Me.tabParts.Name = "tabParts"
        Me.tabParts.SelectedIndex = 0
        Me.tabParts.Size = New System.Drawing.Size(1089, 623)
        Me.tabParts.TabIndex = 0
        '
        'tabAddEditPart
        '
        Me.tabAddEditPart.BackColor = System.Drawing.Color.LightSteelBlue
        Me.tabAddEditPart.Controls.Add(Me.pnlRecList)
        Me.tabAddEditPart.Controls.Add(Me.btnAttachments)
        Me.tabAddEditPart.Controls.Add(Me.lblPartIss)
        Me.tabAddEditPart.Controls.Add(Me.txtPartIss)
        Me.tabAddEditPart.Controls.Add(Me.chkCoC)
        Me.tabAddEditPart.Controls.Add(Me.chkRoHS)
        Me.tabAddEditPart.Controls.Add(Me.chkShowInternalNotes)
        Me.tabAddEditPart.Controls.Add(Me.btnDelete)
        Me.tabAddEditPart.Controls.Add(Me.lblProfileToAdd)
        Me.tabAddEditPart.Controls.Add(Me.btnJobProfile)
        Me.tabAddEditPart.Controls.Add(Me.picPartPhoto)
        Me.tabAddEditPart.Controls.Add(Me.picBlankPhoto)
        Me.tabAddEditPart.Controls.Add(Me.txtPhotoFile)
        Me.tabAddEditPart.Controls.Add(Me.btnClearPhoto)
        Me.tabAddEditPart.Controls.Add(Me.btnOpenPhoto)
        Me.tabAddEditPart.Controls.Add(Me.chkChangeCustomer)
        Me.tabAddEditPart.Controls.Add(Me.btnExit)
        Me.tabAddEditPart.Controls.Add(Me.btnReset)
        Me.tabAddEditPart.Controls.Add(Me.btnAddUpdatePart)
        Me.tabAddEditPart.Controls.Add(Me.lblSubstrate)
        Me.tabAddEditPart.Controls.Add(Me.cboSubstrate)
        Me.tabAddEditPart.Controls.Add(Me.tabPart)
        Me.tabAddEditPart.Controls.Add(Me.chkAutoPartRef)
        Me.tabAddEditPart.Controls.Add(Me.lblCustomer)
        Me.tabAddEditPart.Controls.Add(Me.chkUniversalPart)
        Me.tabAddEditPart.Controls.Add(Me.lblPartName)
        Me.tabAddEditPart.Controls.Add(Me.lblPartNo)
        Me.tabAddEditPart.Controls.Add(Me.lblPartRef)
        Me.tabAddEditPart.Controls.Add(Me.txtCustomer)
        Me.tabAddEditPart.Controls.Add(Me.txtPartRef)
        Me.tabAddEditPart.Controls.Add(Me.txtPartNo)
        Me.tabAddEditPart.Controls.Add(Me.txtPartName)
        Me.tabAddEditPart.Controls.Add(Me.chkSearchMode)
        Me.tabAddEditPart.Controls.Add(Me.chkHide)
        Me.tabAddEditPart.Location = New System.Drawing.Point(4, 22)
        Me.tabAddEditPart.Name = "tabAddEditPart"
        Me.tabAddEditPart.Padding = New System.Windows.Forms.Padding(3)
        Me.tabAddEditPart.Size = New System.Drawing.Size(1081, 597)
        Me.tabAddEditPart.TabIndex = 0
        Me.tabAddEditPart.Text = "Add / Edit Part"
        '
        'pnlRecList
        '
        Me.pnlRecList.Controls.Add(Me.lstRecList)
        Me.pnlRecList.Location = New System.Drawing.Point(555, 50)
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
        'btnAttachments
        '
        Me.btnAttachments.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAttachments.Location = New System.Drawing.Point(630, 392)
        Me.btnAttachments.Name = "btnAttachments"
        Me.btnAttachments.Size = New System.Drawing.Size(136, 39)
        Me.btnAttachments.TabIndex = 302
        Me.btnAttachments.Text = "Attachments (0)"
        Me.btnAttachments.UseVisualStyleBackColor = True
        '
        'lblPartIss
        '
        Me.lblPartIss.AutoSize = True
        Me.lblPartIss.Location = New System.Drawing.Point(395, 130)
        Me.lblPartIss.Name = "lblPartIss"
        Me.lblPartIss.Size = New System.Drawing.Size(84, 13)
        Me.lblPartIss.TabIndex = 228
        Me.lblPartIss.Text = "Issue / Revision"
        '
        'txtPartIss
        '
        Me.txtPartIss.Location = New System.Drawing.Point(480, 125)
        Me.txtPartIss.MaxLength = 255
        Me.txtPartIss.Name = "txtPartIss"
        Me.txtPartIss.Size = New System.Drawing.Size(105, 20)
        Me.txtPartIss.TabIndex = 5
        '
        'chkCoC
        '
        Me.chkCoC.AutoSize = True
        Me.chkCoC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCoC.Location = New System.Drawing.Point(225, 142)
        Me.chkCoC.Name = "chkCoC"
        Me.chkCoC.Size = New System.Drawing.Size(212, 17)
        Me.chkCoC.TabIndex = 226
        Me.chkCoC.Text = "Requires Cetificate of Conformity"
        Me.chkCoC.UseVisualStyleBackColor = True
        '
        'chkRoHS
        '
        Me.chkRoHS.AutoSize = True
        Me.chkRoHS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRoHS.Location = New System.Drawing.Point(74, 122)
        Me.chkRoHS.Name = "chkRoHS"
        Me.chkRoHS.Size = New System.Drawing.Size(59, 17)
        Me.chkRoHS.TabIndex = 225
        Me.chkRoHS.Text = "RoHS"
        Me.chkRoHS.UseVisualStyleBackColor = True
        '
        'chkShowInternalNotes
        '
        Me.chkShowInternalNotes.AutoSize = True
        Me.chkShowInternalNotes.Location = New System.Drawing.Point(75, 142)
        Me.chkShowInternalNotes.Name = "chkShowInternalNotes"
        Me.chkShowInternalNotes.Size = New System.Drawing.Size(119, 17)
        Me.chkShowInternalNotes.TabIndex = 115
        Me.chkShowInternalNotes.Text = "Show internal notes"
        Me.chkShowInternalNotes.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        Me.btnDelete.Enabled = False
        Me.btnDelete.Location = New System.Drawing.Point(73, 561)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(72, 30)
        Me.btnDelete.TabIndex = 113
        Me.btnDelete.Text = "DELETE"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'lblProfileToAdd
        '
        Me.lblProfileToAdd.AutoSize = True
        Me.lblProfileToAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProfileToAdd.ForeColor = System.Drawing.Color.Maroon
        Me.lblProfileToAdd.Location = New System.Drawing.Point(283, 571)
        Me.lblProfileToAdd.Name = "lblProfileToAdd"
        Me.lblProfileToAdd.Size = New System.Drawing.Size(173, 16)
        Me.lblProfileToAdd.TabIndex = 112
        Me.lblProfileToAdd.Text = "Job profile ready to add"
        Me.lblProfileToAdd.Visible = False
        '
        'btnJobProfile
        '
        Me.btnJobProfile.Location = New System.Drawing.Point(173, 561)
        Me.btnJobProfile.Name = "btnJobProfile"
        Me.btnJobProfile.Size = New System.Drawing.Size(105, 30)
        Me.btnJobProfile.TabIndex = 111
        Me.btnJobProfile.Text = "Job Profile >>"
        Me.btnJobProfile.UseVisualStyleBackColor = True
        '
        'picPartPhoto
        '
        Me.picPartPhoto.BackColor = System.Drawing.SystemColors.HotTrack
        Me.picPartPhoto.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.picPartPhoto.Image = CType(resources.GetObject("picPartPhoto.Image"), System.Drawing.Image)
        Me.picPartPhoto.InitialImage = Nothing
        Me.picPartPhoto.Location = New System.Drawing.Point(630, 5)
        Me.picPartPhoto.Name = "picPartPhoto"
        Me.picPartPhoto.Size = New System.Drawing.Size(441, 325)
        Me.picPartPhoto.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picPartPhoto.TabIndex = 43
        Me.picPartPhoto.TabStop = False
        '
        'picBlankPhoto
        '
        Me.picBlankPhoto.BackColor = System.Drawing.SystemColors.HotTrack
        Me.picBlankPhoto.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.picBlankPhoto.Image = CType(resources.GetObject("picBlankPhoto.Image"), System.Drawing.Image)
        Me.picBlankPhoto.InitialImage = Nothing
        Me.picBlankPhoto.Location = New System.Drawing.Point(635, 260)
        Me.picBlankPhoto.Name = "picBlankPhoto"
        Me.picBlankPhoto.Size = New System.Drawing.Size(80, 68)
        Me.picBlankPhoto.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picBlankPhoto.TabIndex = 67
        Me.picBlankPhoto.TabStop = False
        '
        'txtPhotoFile
        '
        Me.txtPhotoFile.Enabled = False
        Me.txtPhotoFile.Location = New System.Drawing.Point(630, 330)
        Me.txtPhotoFile.Name = "txtPhotoFile"
        Me.txtPhotoFile.Size = New System.Drawing.Size(440, 20)
        Me.txtPhotoFile.TabIndex = 45
        '
        'btnClearPhoto
        '
        Me.btnClearPhoto.Location = New System.Drawing.Point(1030, 350)
        Me.btnClearPhoto.Name = "btnClearPhoto"
        Me.btnClearPhoto.Size = New System.Drawing.Size(43, 25)
        Me.btnClearPhoto.TabIndex = 51
        Me.btnClearPhoto.Text = "Clear"
        Me.btnClearPhoto.UseVisualStyleBackColor = True
        '
        'btnOpenPhoto
        '
        Me.btnOpenPhoto.Location = New System.Drawing.Point(630, 350)
        Me.btnOpenPhoto.Name = "btnOpenPhoto"
        Me.btnOpenPhoto.Size = New System.Drawing.Size(115, 25)
        Me.btnOpenPhoto.TabIndex = 16
        Me.btnOpenPhoto.Text = "Open photo folder"
        Me.btnOpenPhoto.UseVisualStyleBackColor = True
        '
        'chkChangeCustomer
        '
        Me.chkChangeCustomer.AutoSize = True
        Me.chkChangeCustomer.Location = New System.Drawing.Point(505, 10)
        Me.chkChangeCustomer.Name = "chkChangeCustomer"
        Me.chkChangeCustomer.Size = New System.Drawing.Size(109, 17)
        Me.chkChangeCustomer.TabIndex = 68
        Me.chkChangeCustomer.Text = "Change customer"
        Me.chkChangeCustomer.UseVisualStyleBackColor = True
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(1008, 561)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(63, 30)
        Me.btnExit.TabIndex = 19
        Me.btnExit.Text = "Exit"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'btnReset
        '
        Me.btnReset.Location = New System.Drawing.Point(938, 561)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(63, 30)
        Me.btnReset.TabIndex = 18
        Me.btnReset.Text = "Reset"
        Me.btnReset.UseVisualStyleBackColor = True
        '
        'btnAddUpdatePart
        '
        Me.btnAddUpdatePart.Location = New System.Drawing.Point(8, 561)
        Me.btnAddUpdatePart.Name = "btnAddUpdatePart"
        Me.btnAddUpdatePart.Size = New System.Drawing.Size(63, 30)
        Me.btnAddUpdatePart.TabIndex = 17
        Me.btnAddUpdatePart.Text = "Add"
        Me.btnAddUpdatePart.UseVisualStyleBackColor = True
        '
        'lblSubstrate
        '
        Me.lblSubstrate.AutoSize = True
        Me.lblSubstrate.Location = New System.Drawing.Point(25, 163)
        Me.lblSubstrate.Name = "lblSubstrate"
        Me.lblSubstrate.Size = New System.Drawing.Size(44, 13)
        Me.lblSubstrate.TabIndex = 159
        Me.lblSubstrate.Text = "Material"
        '
        'cboSubstrate
        '
        Me.cboSubstrate.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboSubstrate.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboSubstrate.FormattingEnabled = True
        Me.cboSubstrate.Location = New System.Drawing.Point(75, 160)
        Me.cboSubstrate.Name = "cboSubstrate"
        Me.cboSubstrate.Size = New System.Drawing.Size(508, 21)
        Me.cboSubstrate.TabIndex = 152
        '
        'tabPart
        '
        Me.tabPart.Controls.Add(Me.tabPartDetail)
        Me.tabPart.Controls.Add(Me.tabPartNotes)
        Me.tabPart.Controls.Add(Me.tabPricing)
        Me.tabPart.Controls.Add(Me.tabHistory)
        Me.tabPart.Location = New System.Drawing.Point(8, 205)
        Me.tabPart.Name = "tabPart"
        Me.tabPart.SelectedIndex = 0
        Me.tabPart.Size = New System.Drawing.Size(610, 350)
        Me.tabPart.TabIndex = 4
        '
        'tabPartDetail
        '
        Me.tabPartDetail.BackColor = System.Drawing.Color.LightSteelBlue
        Me.tabPartDetail.Controls.Add(Me.lblUpdatePrice)
        Me.tabPartDetail.Controls.Add(Me.btnUpdatePrice)
        Me.tabPartDetail.Controls.Add(Me.txtSubNote)
        Me.tabPartDetail.Controls.Add(Me.txtCostNote)
        Me.tabPartDetail.Controls.Add(Me.lblSubCost)
        Me.tabPartDetail.Controls.Add(Me.txtSubCost)
        Me.tabPartDetail.Controls.Add(Me.txtCost)
        Me.tabPartDetail.Controls.Add(Me.lblCost)
        Me.tabPartDetail.Controls.Add(Me.lblDays)
        Me.tabPartDetail.Controls.Add(Me.txtPriceReview)
        Me.tabPartDetail.Controls.Add(Me.lblLastPriced)
        Me.tabPartDetail.Controls.Add(Me.chkReviewPrice)
        Me.tabPartDetail.Controls.Add(Me.cboUnits)
        Me.tabPartDetail.Controls.Add(Me.txtPrice)
        Me.tabPartDetail.Controls.Add(Me.lblPrice)
        Me.tabPartDetail.Controls.Add(Me.txtPricePer)
        Me.tabPartDetail.Controls.Add(Me.lblPricePer)
        Me.tabPartDetail.Controls.Add(Me.lblUnits)
        Me.tabPartDetail.Location = New System.Drawing.Point(4, 22)
        Me.tabPartDetail.Name = "tabPartDetail"
        Me.tabPartDetail.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPartDetail.Size = New System.Drawing.Size(602, 324)
        Me.tabPartDetail.TabIndex = 0
        Me.tabPartDetail.Text = "Pricing Matrix"
        '
        'lblUpdatePrice
        '
        Me.lblUpdatePrice.AutoSize = True
        Me.lblUpdatePrice.Location = New System.Drawing.Point(173, 126)
        Me.lblUpdatePrice.Name = "lblUpdatePrice"
        Me.lblUpdatePrice.Size = New System.Drawing.Size(223, 13)
        Me.lblUpdatePrice.TabIndex = 240
        Me.lblUpdatePrice.Text = "(to make total price = cost + subcontract cost)"
        '
        'btnUpdatePrice
        '
        Me.btnUpdatePrice.Location = New System.Drawing.Point(112, 121)
        Me.btnUpdatePrice.Name = "btnUpdatePrice"
        Me.btnUpdatePrice.Size = New System.Drawing.Size(55, 22)
        Me.btnUpdatePrice.TabIndex = 239
        Me.btnUpdatePrice.Text = "Update"
        Me.btnUpdatePrice.UseVisualStyleBackColor = True
        '
        'txtSubNote
        '
        Me.txtSubNote.Location = New System.Drawing.Point(169, 95)
        Me.txtSubNote.MaxLength = 100
        Me.txtSubNote.Name = "txtSubNote"
        Me.txtSubNote.Size = New System.Drawing.Size(400, 20)
        Me.txtSubNote.TabIndex = 238
        '
        'txtCostNote
        '
        Me.txtCostNote.Location = New System.Drawing.Point(169, 68)
        Me.txtCostNote.MaxLength = 100
        Me.txtCostNote.Name = "txtCostNote"
        Me.txtCostNote.Size = New System.Drawing.Size(400, 20)
        Me.txtCostNote.TabIndex = 237
        '
        'lblSubCost
        '
        Me.lblSubCost.AutoSize = True
        Me.lblSubCost.Location = New System.Drawing.Point(15, 98)
        Me.lblSubCost.Name = "lblSubCost"
        Me.lblSubCost.Size = New System.Drawing.Size(89, 13)
        Me.lblSubCost.TabIndex = 236
        Me.lblSubCost.Text = "Subcontract Cost"
        '
        'txtSubCost
        '
        Me.txtSubCost.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSubCost.Location = New System.Drawing.Point(110, 95)
        Me.txtSubCost.Name = "txtSubCost"
        Me.txtSubCost.Size = New System.Drawing.Size(56, 20)
        Me.txtSubCost.TabIndex = 235
        Me.txtSubCost.Text = "0.00"
        Me.txtSubCost.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtCost
        '
        Me.txtCost.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCost.Location = New System.Drawing.Point(110, 69)
        Me.txtCost.Name = "txtCost"
        Me.txtCost.Size = New System.Drawing.Size(56, 20)
        Me.txtCost.TabIndex = 234
        Me.txtCost.Text = "0.00"
        Me.txtCost.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblCost
        '
        Me.lblCost.AutoSize = True
        Me.lblCost.Location = New System.Drawing.Point(76, 73)
        Me.lblCost.Name = "lblCost"
        Me.lblCost.Size = New System.Drawing.Size(28, 13)
        Me.lblCost.TabIndex = 233
        Me.lblCost.Text = "Cost"
        '
        'lblDays
        '
        Me.lblDays.AutoSize = True
        Me.lblDays.Location = New System.Drawing.Point(242, 178)
        Me.lblDays.Name = "lblDays"
        Me.lblDays.Size = New System.Drawing.Size(29, 13)
        Me.lblDays.TabIndex = 232
        Me.lblDays.Text = "days"
        '
        'txtPriceReview
        '
        Me.txtPriceReview.Location = New System.Drawing.Point(198, 175)
        Me.txtPriceReview.Name = "txtPriceReview"
        Me.txtPriceReview.Size = New System.Drawing.Size(38, 20)
        Me.txtPriceReview.TabIndex = 230
        Me.txtPriceReview.Text = "0"
        Me.txtPriceReview.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblLastPriced
        '
        Me.lblLastPriced.AutoSize = True
        Me.lblLastPriced.Location = New System.Drawing.Point(429, 154)
        Me.lblLastPriced.Name = "lblLastPriced"
        Me.lblLastPriced.Size = New System.Drawing.Size(116, 13)
        Me.lblLastPriced.TabIndex = 224
        Me.lblLastPriced.Text = "Last price change date"
        '
        'chkReviewPrice
        '
        Me.chkReviewPrice.AutoSize = True
        Me.chkReviewPrice.Location = New System.Drawing.Point(44, 177)
        Me.chkReviewPrice.Name = "chkReviewPrice"
        Me.chkReviewPrice.Size = New System.Drawing.Size(148, 17)
        Me.chkReviewPrice.TabIndex = 114
        Me.chkReviewPrice.Text = "Always review price every"
        Me.chkReviewPrice.UseVisualStyleBackColor = True
        '
        'cboUnits
        '
        Me.cboUnits.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append
        Me.cboUnits.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboUnits.FormattingEnabled = True
        Me.cboUnits.Location = New System.Drawing.Point(273, 149)
        Me.cboUnits.Name = "cboUnits"
        Me.cboUnits.Size = New System.Drawing.Size(150, 21)
        Me.cboUnits.TabIndex = 18
        Me.cboUnits.Text = "EA"
        '
        'txtPrice
        '
        Me.txtPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPrice.Location = New System.Drawing.Point(111, 149)
        Me.txtPrice.Name = "txtPrice"
        Me.txtPrice.Size = New System.Drawing.Size(56, 20)
        Me.txtPrice.TabIndex = 16
        Me.txtPrice.Text = "0.00"
        Me.txtPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblPrice
        '
        Me.lblPrice.AutoSize = True
        Me.lblPrice.Location = New System.Drawing.Point(47, 152)
        Me.lblPrice.Name = "lblPrice"
        Me.lblPrice.Size = New System.Drawing.Size(58, 13)
        Me.lblPrice.TabIndex = 26
        Me.lblPrice.Text = "Total Price"
        '
        'txtPricePer
        '
        Me.txtPricePer.Location = New System.Drawing.Point(198, 149)
        Me.txtPricePer.Name = "txtPricePer"
        Me.txtPricePer.Size = New System.Drawing.Size(38, 20)
        Me.txtPricePer.TabIndex = 17
        Me.txtPricePer.Text = "1"
        Me.txtPricePer.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblPricePer
        '
        Me.lblPricePer.AutoSize = True
        Me.lblPricePer.Location = New System.Drawing.Point(173, 154)
        Me.lblPricePer.Name = "lblPricePer"
        Me.lblPricePer.Size = New System.Drawing.Size(23, 13)
        Me.lblPricePer.TabIndex = 28
        Me.lblPricePer.Text = "Per"
        '
        'lblUnits
        '
        Me.lblUnits.AutoSize = True
        Me.lblUnits.Location = New System.Drawing.Point(243, 154)
        Me.lblUnits.Name = "lblUnits"
        Me.lblUnits.Size = New System.Drawing.Size(31, 13)
        Me.lblUnits.TabIndex = 30
        Me.lblUnits.Text = "Units"
        '
        'tabPartNotes
        '
        Me.tabPartNotes.BackColor = System.Drawing.Color.LightSteelBlue
        Me.tabPartNotes.Controls.Add(Me.cboPretreat)
        Me.tabPartNotes.Controls.Add(Me.lblPretreat)
        Me.tabPartNotes.Controls.Add(Me.lblPacking)
        Me.tabPartNotes.Controls.Add(Me.txtPacking)
        Me.tabPartNotes.Controls.Add(Me.txtJigging)
        Me.tabPartNotes.Controls.Add(Me.lblLoadTime)
        Me.tabPartNotes.Controls.Add(Me.lblSurfaceArea)
        Me.tabPartNotes.Controls.Add(Me.txtLoadTime)
        Me.tabPartNotes.Controls.Add(Me.lblJigLoad)
        Me.tabPartNotes.Controls.Add(Me.txtSurfaceArea)
        Me.tabPartNotes.Controls.Add(Me.lblJigQty)
        Me.tabPartNotes.Controls.Add(Me.txtJigLoad)
        Me.tabPartNotes.Controls.Add(Me.txtWidth)
        Me.tabPartNotes.Controls.Add(Me.txtJigQty)
        Me.tabPartNotes.Controls.Add(Me.txtHeight)
        Me.tabPartNotes.Controls.Add(Me.lblHeight)
        Me.tabPartNotes.Controls.Add(Me.txtLength)
        Me.tabPartNotes.Controls.Add(Me.lblWidth)
        Me.tabPartNotes.Controls.Add(Me.lblLength)
        Me.tabPartNotes.Controls.Add(Me.txtWeight)
        Me.tabPartNotes.Controls.Add(Me.lblWeight)
        Me.tabPartNotes.Controls.Add(Me.cboJigging)
        Me.tabPartNotes.Controls.Add(Me.lblJigging)
        Me.tabPartNotes.Controls.Add(Me.txtProcessNotes)
        Me.tabPartNotes.Controls.Add(Me.txtNotes)
        Me.tabPartNotes.Controls.Add(Me.lblNotes)
        Me.tabPartNotes.Controls.Add(Me.lblProcessing)
        Me.tabPartNotes.Location = New System.Drawing.Point(4, 22)
        Me.tabPartNotes.Name = "tabPartNotes"
        Me.tabPartNotes.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPartNotes.Size = New System.Drawing.Size(602, 324)
        Me.tabPartNotes.TabIndex = 1
        Me.tabPartNotes.Text = "Details"
        '
        'cboPretreat
        '
        Me.cboPretreat.FormattingEnabled = True
        Me.cboPretreat.Location = New System.Drawing.Point(94, 210)
        Me.cboPretreat.MaxLength = 100
        Me.cboPretreat.Name = "cboPretreat"
        Me.cboPretreat.Size = New System.Drawing.Size(485, 21)
        Me.cboPretreat.TabIndex = 313
        '
        'lblPretreat
        '
        Me.lblPretreat.AutoSize = True
        Me.lblPretreat.Location = New System.Drawing.Point(14, 213)
        Me.lblPretreat.Name = "lblPretreat"
        Me.lblPretreat.Size = New System.Drawing.Size(74, 13)
        Me.lblPretreat.TabIndex = 304
        Me.lblPretreat.Text = "Pre-Treatment"
        '
        'lblPacking
        '
        Me.lblPacking.AutoSize = True
        Me.lblPacking.Location = New System.Drawing.Point(24, 244)
        Me.lblPacking.Name = "lblPacking"
        Me.lblPacking.Size = New System.Drawing.Size(67, 13)
        Me.lblPacking.TabIndex = 167
        Me.lblPacking.Text = "Packing Info"
        '
        'txtPacking
        '
        Me.txtPacking.Location = New System.Drawing.Point(94, 236)
        Me.txtPacking.MaxLength = 255
        Me.txtPacking.Multiline = True
        Me.txtPacking.Name = "txtPacking"
        Me.txtPacking.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtPacking.Size = New System.Drawing.Size(485, 67)
        Me.txtPacking.TabIndex = 166
        '
        'txtJigging
        '
        Me.txtJigging.Location = New System.Drawing.Point(94, 52)
        Me.txtJigging.MaxLength = 100
        Me.txtJigging.Multiline = True
        Me.txtJigging.Name = "txtJigging"
        Me.txtJigging.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtJigging.Size = New System.Drawing.Size(485, 39)
        Me.txtJigging.TabIndex = 155
        '
        'lblLoadTime
        '
        Me.lblLoadTime.AutoSize = True
        Me.lblLoadTime.Location = New System.Drawing.Point(369, 102)
        Me.lblLoadTime.Name = "lblLoadTime"
        Me.lblLoadTime.Size = New System.Drawing.Size(157, 13)
        Me.lblLoadTime.TabIndex = 163
        Me.lblLoadTime.Text = "Load processing time in minutes"
        '
        'lblSurfaceArea
        '
        Me.lblSurfaceArea.AutoSize = True
        Me.lblSurfaceArea.Location = New System.Drawing.Point(24, 11)
        Me.lblSurfaceArea.Name = "lblSurfaceArea"
        Me.lblSurfaceArea.Size = New System.Drawing.Size(68, 13)
        Me.lblSurfaceArea.TabIndex = 149
        Me.lblSurfaceArea.Text = "Surface area"
        '
        'txtLoadTime
        '
        Me.txtLoadTime.Location = New System.Drawing.Point(529, 97)
        Me.txtLoadTime.Name = "txtLoadTime"
        Me.txtLoadTime.Size = New System.Drawing.Size(50, 20)
        Me.txtLoadTime.TabIndex = 158
        Me.txtLoadTime.Text = "0"
        Me.txtLoadTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblJigLoad
        '
        Me.lblJigLoad.AutoSize = True
        Me.lblJigLoad.Location = New System.Drawing.Point(164, 102)
        Me.lblJigLoad.Name = "lblJigLoad"
        Me.lblJigLoad.Size = New System.Drawing.Size(141, 13)
        Me.lblJigLoad.TabIndex = 162
        Me.lblJigLoad.Text = "Jigs / wires per process load"
        '
        'txtSurfaceArea
        '
        Me.txtSurfaceArea.Location = New System.Drawing.Point(94, 6)
        Me.txtSurfaceArea.Name = "txtSurfaceArea"
        Me.txtSurfaceArea.Size = New System.Drawing.Size(50, 20)
        Me.txtSurfaceArea.TabIndex = 144
        Me.txtSurfaceArea.Text = "0.00"
        Me.txtSurfaceArea.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblJigQty
        '
        Me.lblJigQty.AutoSize = True
        Me.lblJigQty.Location = New System.Drawing.Point(24, 102)
        Me.lblJigQty.Name = "lblJigQty"
        Me.lblJigQty.Size = New System.Drawing.Size(67, 13)
        Me.lblJigQty.TabIndex = 161
        Me.lblJigQty.Text = "Jig / wire qty"
        '
        'txtJigLoad
        '
        Me.txtJigLoad.Location = New System.Drawing.Point(309, 97)
        Me.txtJigLoad.Name = "txtJigLoad"
        Me.txtJigLoad.Size = New System.Drawing.Size(50, 20)
        Me.txtJigLoad.TabIndex = 157
        Me.txtJigLoad.Text = "0"
        Me.txtJigLoad.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtWidth
        '
        Me.txtWidth.Location = New System.Drawing.Point(524, 6)
        Me.txtWidth.Name = "txtWidth"
        Me.txtWidth.Size = New System.Drawing.Size(55, 20)
        Me.txtWidth.TabIndex = 151
        Me.txtWidth.Text = "0.00"
        Me.txtWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtJigQty
        '
        Me.txtJigQty.Location = New System.Drawing.Point(94, 97)
        Me.txtJigQty.Name = "txtJigQty"
        Me.txtJigQty.Size = New System.Drawing.Size(50, 20)
        Me.txtJigQty.TabIndex = 156
        Me.txtJigQty.Text = "0"
        Me.txtJigQty.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtHeight
        '
        Me.txtHeight.Location = New System.Drawing.Point(294, 6)
        Me.txtHeight.Name = "txtHeight"
        Me.txtHeight.Size = New System.Drawing.Size(55, 20)
        Me.txtHeight.TabIndex = 148
        Me.txtHeight.Text = "0.00"
        Me.txtHeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblHeight
        '
        Me.lblHeight.AutoSize = True
        Me.lblHeight.Location = New System.Drawing.Point(254, 11)
        Me.lblHeight.Name = "lblHeight"
        Me.lblHeight.Size = New System.Drawing.Size(38, 13)
        Me.lblHeight.TabIndex = 143
        Me.lblHeight.Text = "Height"
        '
        'txtLength
        '
        Me.txtLength.Location = New System.Drawing.Point(394, 6)
        Me.txtLength.Name = "txtLength"
        Me.txtLength.Size = New System.Drawing.Size(55, 20)
        Me.txtLength.TabIndex = 150
        Me.txtLength.Text = "0.00"
        Me.txtLength.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblWidth
        '
        Me.lblWidth.AutoSize = True
        Me.lblWidth.Location = New System.Drawing.Point(459, 11)
        Me.lblWidth.Name = "lblWidth"
        Me.lblWidth.Size = New System.Drawing.Size(62, 13)
        Me.lblWidth.TabIndex = 145
        Me.lblWidth.Text = "Width / Dia"
        '
        'lblLength
        '
        Me.lblLength.AutoSize = True
        Me.lblLength.Location = New System.Drawing.Point(354, 11)
        Me.lblLength.Name = "lblLength"
        Me.lblLength.Size = New System.Drawing.Size(40, 13)
        Me.lblLength.TabIndex = 147
        Me.lblLength.Text = "Length"
        '
        'txtWeight
        '
        Me.txtWeight.Location = New System.Drawing.Point(194, 6)
        Me.txtWeight.Name = "txtWeight"
        Me.txtWeight.Size = New System.Drawing.Size(50, 20)
        Me.txtWeight.TabIndex = 146
        Me.txtWeight.Text = "0.00"
        Me.txtWeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblWeight
        '
        Me.lblWeight.AutoSize = True
        Me.lblWeight.Location = New System.Drawing.Point(159, 11)
        Me.lblWeight.Name = "lblWeight"
        Me.lblWeight.Size = New System.Drawing.Size(32, 13)
        Me.lblWeight.TabIndex = 153
        Me.lblWeight.Text = "Mass"
        '
        'cboJigging
        '
        Me.cboJigging.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboJigging.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboJigging.FormattingEnabled = True
        Me.cboJigging.Location = New System.Drawing.Point(94, 32)
        Me.cboJigging.MaxLength = 100
        Me.cboJigging.Name = "cboJigging"
        Me.cboJigging.Size = New System.Drawing.Size(485, 21)
        Me.cboJigging.TabIndex = 154
        '
        'lblJigging
        '
        Me.lblJigging.AutoSize = True
        Me.lblJigging.Location = New System.Drawing.Point(49, 51)
        Me.lblJigging.Name = "lblJigging"
        Me.lblJigging.Size = New System.Drawing.Size(40, 13)
        Me.lblJigging.TabIndex = 160
        Me.lblJigging.Text = "Jigging"
        '
        'txtProcessNotes
        '
        Me.txtProcessNotes.Location = New System.Drawing.Point(94, 165)
        Me.txtProcessNotes.MaxLength = 255
        Me.txtProcessNotes.Multiline = True
        Me.txtProcessNotes.Name = "txtProcessNotes"
        Me.txtProcessNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtProcessNotes.Size = New System.Drawing.Size(485, 39)
        Me.txtProcessNotes.TabIndex = 26
        '
        'txtNotes
        '
        Me.txtNotes.Location = New System.Drawing.Point(94, 126)
        Me.txtNotes.MaxLength = 255
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNotes.Size = New System.Drawing.Size(485, 34)
        Me.txtNotes.TabIndex = 25
        '
        'lblNotes
        '
        Me.lblNotes.AutoSize = True
        Me.lblNotes.Location = New System.Drawing.Point(34, 129)
        Me.lblNotes.Name = "lblNotes"
        Me.lblNotes.Size = New System.Drawing.Size(55, 13)
        Me.lblNotes.TabIndex = 24
        Me.lblNotes.Text = "Part notes"
        '
        'lblProcessing
        '
        Me.lblProcessing.AutoSize = True
        Me.lblProcessing.Location = New System.Drawing.Point(23, 168)
        Me.lblProcessing.Name = "lblProcessing"
        Me.lblProcessing.Size = New System.Drawing.Size(66, 13)
        Me.lblProcessing.TabIndex = 20
        Me.lblProcessing.Text = "Internal note"
        '
        'tabPricing
        '
        Me.tabPricing.BackColor = System.Drawing.Color.LightSteelBlue
        Me.tabPricing.Controls.Add(Me.panOther)
        Me.tabPricing.Controls.Add(Me.panFinJig)
        Me.tabPricing.Controls.Add(Me.lblCombined)
        Me.tabPricing.Controls.Add(Me.lblAdditional)
        Me.tabPricing.Controls.Add(Me.lblAllocated)
        Me.tabPricing.Controls.Add(Me.lblZArea)
        Me.tabPricing.Controls.Add(Me.lblZone)
        Me.tabPricing.Controls.Add(Me.txtTSA)
        Me.tabPricing.Controls.Add(Me.txtMSA)
        Me.tabPricing.Controls.Add(Me.txtISA)
        Me.tabPricing.Controls.Add(Me.lblTSA)
        Me.tabPricing.Controls.Add(Me.lblMSA)
        Me.tabPricing.Controls.Add(Me.lblISA)
        Me.tabPricing.Controls.Add(Me.txtVSA)
        Me.tabPricing.Controls.Add(Me.lblVSA)
        Me.tabPricing.Location = New System.Drawing.Point(4, 22)
        Me.tabPricing.Name = "tabPricing"
        Me.tabPricing.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPricing.Size = New System.Drawing.Size(602, 324)
        Me.tabPricing.TabIndex = 2
        Me.tabPricing.Text = "Surface Area / Timing Matrix"
        '
        'panOther
        '
        Me.panOther.BackColor = System.Drawing.Color.Thistle
        Me.panOther.Controls.Add(Me.txtWC)
        Me.panOther.Controls.Add(Me.lblWC)
        Me.panOther.Controls.Add(Me.txtWAdM)
        Me.panOther.Controls.Add(Me.txtWAlM)
        Me.panOther.Controls.Add(Me.lblWeigh)
        Me.panOther.Controls.Add(Me.lblAssembly)
        Me.panOther.Controls.Add(Me.txtSAdM)
        Me.panOther.Controls.Add(Me.txtTAlM)
        Me.panOther.Controls.Add(Me.txtMAdM)
        Me.panOther.Controls.Add(Me.txtTC)
        Me.panOther.Controls.Add(Me.lblStripping)
        Me.panOther.Controls.Add(Me.lblTC)
        Me.panOther.Controls.Add(Me.lblMasking)
        Me.panOther.Controls.Add(Me.lblTank)
        Me.panOther.Controls.Add(Me.txtTAdM)
        Me.panOther.Controls.Add(Me.txtRAlM)
        Me.panOther.Controls.Add(Me.txtSC)
        Me.panOther.Controls.Add(Me.txtRC)
        Me.panOther.Controls.Add(Me.txtMC)
        Me.panOther.Controls.Add(Me.lblRC)
        Me.panOther.Controls.Add(Me.txtSAlM)
        Me.panOther.Controls.Add(Me.lblRepair)
        Me.panOther.Controls.Add(Me.txtMAlM)
        Me.panOther.Controls.Add(Me.txtRAdM)
        Me.panOther.Controls.Add(Me.txtDAdM)
        Me.panOther.Controls.Add(Me.txtDAlM)
        Me.panOther.Controls.Add(Me.txtDC)
        Me.panOther.Controls.Add(Me.lblCM)
        Me.panOther.Controls.Add(Me.lblCS)
        Me.panOther.Controls.Add(Me.lblAssem)
        Me.panOther.Location = New System.Drawing.Point(201, 101)
        Me.panOther.Name = "panOther"
        Me.panOther.Size = New System.Drawing.Size(393, 176)
        Me.panOther.TabIndex = 49
        '
        'txtWC
        '
        Me.txtWC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWC.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtWC.Location = New System.Drawing.Point(322, 6)
        Me.txtWC.Name = "txtWC"
        Me.txtWC.Size = New System.Drawing.Size(62, 20)
        Me.txtWC.TabIndex = 51
        Me.txtWC.Text = "0.00"
        Me.txtWC.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblWC
        '
        Me.lblWC.BackColor = System.Drawing.Color.SlateBlue
        Me.lblWC.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWC.Location = New System.Drawing.Point(271, 0)
        Me.lblWC.Name = "lblWC"
        Me.lblWC.Size = New System.Drawing.Size(122, 32)
        Me.lblWC.TabIndex = 52
        Me.lblWC.Text = "Total"
        Me.lblWC.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtWAdM
        '
        Me.txtWAdM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWAdM.ForeColor = System.Drawing.Color.Black
        Me.txtWAdM.Location = New System.Drawing.Point(203, 6)
        Me.txtWAdM.Name = "txtWAdM"
        Me.txtWAdM.Size = New System.Drawing.Size(62, 20)
        Me.txtWAdM.TabIndex = 50
        Me.txtWAdM.Text = "0.00"
        Me.txtWAdM.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtWAlM
        '
        Me.txtWAlM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWAlM.ForeColor = System.Drawing.Color.DimGray
        Me.txtWAlM.Location = New System.Drawing.Point(136, 6)
        Me.txtWAlM.Name = "txtWAlM"
        Me.txtWAlM.Size = New System.Drawing.Size(62, 20)
        Me.txtWAlM.TabIndex = 49
        Me.txtWAlM.Text = "0.00"
        Me.txtWAlM.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblWeigh
        '
        Me.lblWeigh.AutoSize = True
        Me.lblWeigh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWeigh.Location = New System.Drawing.Point(76, 12)
        Me.lblWeigh.Name = "lblWeigh"
        Me.lblWeigh.Size = New System.Drawing.Size(55, 13)
        Me.lblWeigh.TabIndex = 48
        Me.lblWeigh.Text = "Weighing:"
        '
        'lblAssembly
        '
        Me.lblAssembly.AutoSize = True
        Me.lblAssembly.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAssembly.Location = New System.Drawing.Point(6, 38)
        Me.lblAssembly.Name = "lblAssembly"
        Me.lblAssembly.Size = New System.Drawing.Size(125, 13)
        Me.lblAssembly.TabIndex = 34
        Me.lblAssembly.Text = "Dismantle / Reassemble:"
        '
        'txtSAdM
        '
        Me.txtSAdM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSAdM.ForeColor = System.Drawing.Color.Black
        Me.txtSAdM.Location = New System.Drawing.Point(203, 63)
        Me.txtSAdM.Name = "txtSAdM"
        Me.txtSAdM.Size = New System.Drawing.Size(62, 20)
        Me.txtSAdM.TabIndex = 9
        Me.txtSAdM.Text = "0.00"
        Me.txtSAdM.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtTAlM
        '
        Me.txtTAlM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTAlM.ForeColor = System.Drawing.Color.DimGray
        Me.txtTAlM.Location = New System.Drawing.Point(135, 149)
        Me.txtTAlM.Name = "txtTAlM"
        Me.txtTAlM.Size = New System.Drawing.Size(62, 20)
        Me.txtTAlM.TabIndex = 47
        Me.txtTAlM.Text = "0.00"
        Me.txtTAlM.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtMAdM
        '
        Me.txtMAdM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMAdM.ForeColor = System.Drawing.Color.Black
        Me.txtMAdM.Location = New System.Drawing.Point(203, 119)
        Me.txtMAdM.Name = "txtMAdM"
        Me.txtMAdM.Size = New System.Drawing.Size(62, 20)
        Me.txtMAdM.TabIndex = 11
        Me.txtMAdM.Text = "0.00"
        Me.txtMAdM.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtTC
        '
        Me.txtTC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTC.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtTC.Location = New System.Drawing.Point(321, 149)
        Me.txtTC.Name = "txtTC"
        Me.txtTC.Size = New System.Drawing.Size(62, 20)
        Me.txtTC.TabIndex = 46
        Me.txtTC.Text = "0.00"
        Me.txtTC.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblStripping
        '
        Me.lblStripping.AutoSize = True
        Me.lblStripping.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStripping.Location = New System.Drawing.Point(80, 66)
        Me.lblStripping.Name = "lblStripping"
        Me.lblStripping.Size = New System.Drawing.Size(51, 13)
        Me.lblStripping.TabIndex = 14
        Me.lblStripping.Text = "Stripping:"
        '
        'lblTC
        '
        Me.lblTC.BackColor = System.Drawing.Color.SlateBlue
        Me.lblTC.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTC.Location = New System.Drawing.Point(271, 142)
        Me.lblTC.Name = "lblTC"
        Me.lblTC.Size = New System.Drawing.Size(122, 32)
        Me.lblTC.TabIndex = 45
        Me.lblTC.Text = "Total"
        Me.lblTC.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMasking
        '
        Me.lblMasking.AutoSize = True
        Me.lblMasking.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMasking.Location = New System.Drawing.Point(81, 119)
        Me.lblMasking.Name = "lblMasking"
        Me.lblMasking.Size = New System.Drawing.Size(50, 13)
        Me.lblMasking.TabIndex = 16
        Me.lblMasking.Text = "Masking:"
        '
        'lblTank
        '
        Me.lblTank.AutoSize = True
        Me.lblTank.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTank.Location = New System.Drawing.Point(33, 152)
        Me.lblTank.Name = "lblTank"
        Me.lblTank.Size = New System.Drawing.Size(98, 13)
        Me.lblTank.TabIndex = 44
        Me.lblTank.Text = "Full Tank Capacity:"
        '
        'txtTAdM
        '
        Me.txtTAdM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTAdM.ForeColor = System.Drawing.Color.Black
        Me.txtTAdM.Location = New System.Drawing.Point(203, 149)
        Me.txtTAdM.Name = "txtTAdM"
        Me.txtTAdM.Size = New System.Drawing.Size(62, 20)
        Me.txtTAdM.TabIndex = 43
        Me.txtTAdM.Text = "0.00"
        Me.txtTAdM.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtRAlM
        '
        Me.txtRAlM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRAlM.ForeColor = System.Drawing.Color.DimGray
        Me.txtRAlM.Location = New System.Drawing.Point(135, 91)
        Me.txtRAlM.Name = "txtRAlM"
        Me.txtRAlM.Size = New System.Drawing.Size(62, 20)
        Me.txtRAlM.TabIndex = 42
        Me.txtRAlM.Text = "0.00"
        Me.txtRAlM.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtSC
        '
        Me.txtSC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSC.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtSC.Location = New System.Drawing.Point(321, 63)
        Me.txtSC.Name = "txtSC"
        Me.txtSC.Size = New System.Drawing.Size(62, 20)
        Me.txtSC.TabIndex = 23
        Me.txtSC.Text = "0.00"
        Me.txtSC.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtRC
        '
        Me.txtRC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRC.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtRC.Location = New System.Drawing.Point(321, 91)
        Me.txtRC.Name = "txtRC"
        Me.txtRC.Size = New System.Drawing.Size(62, 20)
        Me.txtRC.TabIndex = 41
        Me.txtRC.Text = "0.00"
        Me.txtRC.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtMC
        '
        Me.txtMC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMC.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtMC.Location = New System.Drawing.Point(321, 119)
        Me.txtMC.Name = "txtMC"
        Me.txtMC.Size = New System.Drawing.Size(62, 20)
        Me.txtMC.TabIndex = 25
        Me.txtMC.Text = "0.00"
        Me.txtMC.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblRC
        '
        Me.lblRC.BackColor = System.Drawing.Color.SlateBlue
        Me.lblRC.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRC.Location = New System.Drawing.Point(271, 84)
        Me.lblRC.Name = "lblRC"
        Me.lblRC.Size = New System.Drawing.Size(122, 32)
        Me.lblRC.TabIndex = 40
        Me.lblRC.Text = "Total"
        Me.lblRC.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSAlM
        '
        Me.txtSAlM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSAlM.ForeColor = System.Drawing.Color.DimGray
        Me.txtSAlM.Location = New System.Drawing.Point(135, 63)
        Me.txtSAlM.Name = "txtSAlM"
        Me.txtSAlM.Size = New System.Drawing.Size(62, 20)
        Me.txtSAlM.TabIndex = 26
        Me.txtSAlM.Text = "0.00"
        Me.txtSAlM.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblRepair
        '
        Me.lblRepair.AutoSize = True
        Me.lblRepair.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRepair.Location = New System.Drawing.Point(24, 94)
        Me.lblRepair.Name = "lblRepair"
        Me.lblRepair.Size = New System.Drawing.Size(107, 13)
        Me.lblRepair.TabIndex = 39
        Me.lblRepair.Text = "Repair / Renovation:"
        '
        'txtMAlM
        '
        Me.txtMAlM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMAlM.ForeColor = System.Drawing.Color.DimGray
        Me.txtMAlM.Location = New System.Drawing.Point(135, 119)
        Me.txtMAlM.Name = "txtMAlM"
        Me.txtMAlM.Size = New System.Drawing.Size(62, 20)
        Me.txtMAlM.TabIndex = 27
        Me.txtMAlM.Text = "0.00"
        Me.txtMAlM.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtRAdM
        '
        Me.txtRAdM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRAdM.ForeColor = System.Drawing.Color.Black
        Me.txtRAdM.Location = New System.Drawing.Point(203, 91)
        Me.txtRAdM.Name = "txtRAdM"
        Me.txtRAdM.Size = New System.Drawing.Size(62, 20)
        Me.txtRAdM.TabIndex = 38
        Me.txtRAdM.Text = "0.00"
        Me.txtRAdM.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtDAdM
        '
        Me.txtDAdM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDAdM.ForeColor = System.Drawing.Color.Black
        Me.txtDAdM.Location = New System.Drawing.Point(203, 35)
        Me.txtDAdM.Name = "txtDAdM"
        Me.txtDAdM.Size = New System.Drawing.Size(62, 20)
        Me.txtDAdM.TabIndex = 33
        Me.txtDAdM.Text = "0.00"
        Me.txtDAdM.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtDAlM
        '
        Me.txtDAlM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDAlM.ForeColor = System.Drawing.Color.DimGray
        Me.txtDAlM.Location = New System.Drawing.Point(135, 35)
        Me.txtDAlM.Name = "txtDAlM"
        Me.txtDAlM.Size = New System.Drawing.Size(62, 20)
        Me.txtDAlM.TabIndex = 37
        Me.txtDAlM.Text = "0.00"
        Me.txtDAlM.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtDC
        '
        Me.txtDC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDC.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtDC.Location = New System.Drawing.Point(321, 35)
        Me.txtDC.Name = "txtDC"
        Me.txtDC.Size = New System.Drawing.Size(62, 20)
        Me.txtDC.TabIndex = 36
        Me.txtDC.Text = "0.00"
        Me.txtDC.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblCM
        '
        Me.lblCM.BackColor = System.Drawing.Color.SlateBlue
        Me.lblCM.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCM.Location = New System.Drawing.Point(271, 114)
        Me.lblCM.Name = "lblCM"
        Me.lblCM.Size = New System.Drawing.Size(122, 32)
        Me.lblCM.TabIndex = 22
        Me.lblCM.Text = "Total"
        Me.lblCM.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCS
        '
        Me.lblCS.BackColor = System.Drawing.Color.SlateBlue
        Me.lblCS.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCS.Location = New System.Drawing.Point(271, 56)
        Me.lblCS.Name = "lblCS"
        Me.lblCS.Size = New System.Drawing.Size(122, 32)
        Me.lblCS.TabIndex = 20
        Me.lblCS.Text = "Total"
        Me.lblCS.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblAssem
        '
        Me.lblAssem.BackColor = System.Drawing.Color.SlateBlue
        Me.lblAssem.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAssem.Location = New System.Drawing.Point(271, 28)
        Me.lblAssem.Name = "lblAssem"
        Me.lblAssem.Size = New System.Drawing.Size(122, 32)
        Me.lblAssem.TabIndex = 35
        Me.lblAssem.Text = "Total"
        Me.lblAssem.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panFinJig
        '
        Me.panFinJig.BackColor = System.Drawing.Color.OldLace
        Me.panFinJig.Controls.Add(Me.txtFAlM)
        Me.panFinJig.Controls.Add(Me.txtFAdM)
        Me.panFinJig.Controls.Add(Me.lblFinishing)
        Me.panFinJig.Controls.Add(Me.txtFC)
        Me.panFinJig.Controls.Add(Me.labJig)
        Me.panFinJig.Controls.Add(Me.txtJAlM)
        Me.panFinJig.Controls.Add(Me.txtJAdM)
        Me.panFinJig.Controls.Add(Me.txtJC)
        Me.panFinJig.Controls.Add(Me.lblJM)
        Me.panFinJig.Controls.Add(Me.lblCF)
        Me.panFinJig.Location = New System.Drawing.Point(201, 34)
        Me.panFinJig.Name = "panFinJig"
        Me.panFinJig.Size = New System.Drawing.Size(393, 61)
        Me.panFinJig.TabIndex = 48
        '
        'txtFAlM
        '
        Me.txtFAlM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFAlM.ForeColor = System.Drawing.Color.Black
        Me.txtFAlM.Location = New System.Drawing.Point(135, 6)
        Me.txtFAlM.Name = "txtFAlM"
        Me.txtFAlM.Size = New System.Drawing.Size(62, 20)
        Me.txtFAlM.TabIndex = 8
        Me.txtFAlM.Text = "0.00"
        Me.txtFAlM.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtFAdM
        '
        Me.txtFAdM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFAdM.ForeColor = System.Drawing.Color.Black
        Me.txtFAdM.Location = New System.Drawing.Point(203, 6)
        Me.txtFAdM.Name = "txtFAdM"
        Me.txtFAdM.Size = New System.Drawing.Size(62, 20)
        Me.txtFAdM.TabIndex = 10
        Me.txtFAdM.Text = "0.00"
        Me.txtFAdM.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblFinishing
        '
        Me.lblFinishing.AutoSize = True
        Me.lblFinishing.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFinishing.Location = New System.Drawing.Point(80, 9)
        Me.lblFinishing.Name = "lblFinishing"
        Me.lblFinishing.Size = New System.Drawing.Size(51, 13)
        Me.lblFinishing.TabIndex = 15
        Me.lblFinishing.Text = "Finishing:"
        '
        'txtFC
        '
        Me.txtFC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFC.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtFC.Location = New System.Drawing.Point(321, 6)
        Me.txtFC.Name = "txtFC"
        Me.txtFC.Size = New System.Drawing.Size(62, 20)
        Me.txtFC.TabIndex = 24
        Me.txtFC.Text = "0.00"
        Me.txtFC.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'labJig
        '
        Me.labJig.AutoSize = True
        Me.labJig.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labJig.Location = New System.Drawing.Point(86, 37)
        Me.labJig.Name = "labJig"
        Me.labJig.Size = New System.Drawing.Size(43, 13)
        Me.labJig.TabIndex = 28
        Me.labJig.Text = "Jigging:"
        '
        'txtJAlM
        '
        Me.txtJAlM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtJAlM.ForeColor = System.Drawing.Color.Black
        Me.txtJAlM.Location = New System.Drawing.Point(135, 34)
        Me.txtJAlM.Name = "txtJAlM"
        Me.txtJAlM.Size = New System.Drawing.Size(62, 20)
        Me.txtJAlM.TabIndex = 29
        Me.txtJAlM.Text = "0.00"
        Me.txtJAlM.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtJAdM
        '
        Me.txtJAdM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtJAdM.ForeColor = System.Drawing.Color.Black
        Me.txtJAdM.Location = New System.Drawing.Point(203, 34)
        Me.txtJAdM.Name = "txtJAdM"
        Me.txtJAdM.Size = New System.Drawing.Size(62, 20)
        Me.txtJAdM.TabIndex = 30
        Me.txtJAdM.Text = "0.00"
        Me.txtJAdM.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtJC
        '
        Me.txtJC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtJC.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtJC.Location = New System.Drawing.Point(321, 34)
        Me.txtJC.Name = "txtJC"
        Me.txtJC.Size = New System.Drawing.Size(62, 20)
        Me.txtJC.TabIndex = 32
        Me.txtJC.Text = "0.00"
        Me.txtJC.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblJM
        '
        Me.lblJM.BackColor = System.Drawing.Color.SlateBlue
        Me.lblJM.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblJM.Location = New System.Drawing.Point(271, 30)
        Me.lblJM.Name = "lblJM"
        Me.lblJM.Size = New System.Drawing.Size(122, 32)
        Me.lblJM.TabIndex = 31
        Me.lblJM.Text = "Total"
        Me.lblJM.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCF
        '
        Me.lblCF.BackColor = System.Drawing.Color.SlateBlue
        Me.lblCF.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCF.Location = New System.Drawing.Point(271, -1)
        Me.lblCF.Name = "lblCF"
        Me.lblCF.Size = New System.Drawing.Size(122, 32)
        Me.lblCF.TabIndex = 21
        Me.lblCF.Text = "Total"
        Me.lblCF.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCombined
        '
        Me.lblCombined.Location = New System.Drawing.Point(530, 3)
        Me.lblCombined.Name = "lblCombined"
        Me.lblCombined.Size = New System.Drawing.Size(55, 28)
        Me.lblCombined.TabIndex = 19
        Me.lblCombined.Text = "Combined minutes"
        Me.lblCombined.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAdditional
        '
        Me.lblAdditional.Location = New System.Drawing.Point(412, 3)
        Me.lblAdditional.Name = "lblAdditional"
        Me.lblAdditional.Size = New System.Drawing.Size(55, 28)
        Me.lblAdditional.TabIndex = 18
        Me.lblAdditional.Text = "Additional minutes"
        Me.lblAdditional.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAllocated
        '
        Me.lblAllocated.Location = New System.Drawing.Point(334, 3)
        Me.lblAllocated.Name = "lblAllocated"
        Me.lblAllocated.Size = New System.Drawing.Size(51, 28)
        Me.lblAllocated.TabIndex = 17
        Me.lblAllocated.Text = "Allocated minutes"
        Me.lblAllocated.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblZArea
        '
        Me.lblZArea.AutoSize = True
        Me.lblZArea.Location = New System.Drawing.Point(151, 103)
        Me.lblZArea.Name = "lblZArea"
        Me.lblZArea.Size = New System.Drawing.Size(29, 13)
        Me.lblZArea.TabIndex = 13
        Me.lblZArea.Text = "Area"
        '
        'lblZone
        '
        Me.lblZone.AutoSize = True
        Me.lblZone.Location = New System.Drawing.Point(57, 102)
        Me.lblZone.Name = "lblZone"
        Me.lblZone.Size = New System.Drawing.Size(32, 13)
        Me.lblZone.TabIndex = 12
        Me.lblZone.Text = "Zone"
        '
        'txtTSA
        '
        Me.txtTSA.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTSA.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtTSA.Location = New System.Drawing.Point(126, 223)
        Me.txtTSA.Name = "txtTSA"
        Me.txtTSA.Size = New System.Drawing.Size(62, 20)
        Me.txtTSA.TabIndex = 7
        Me.txtTSA.Text = "0.00"
        Me.txtTSA.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtMSA
        '
        Me.txtMSA.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMSA.ForeColor = System.Drawing.Color.Blue
        Me.txtMSA.Location = New System.Drawing.Point(126, 191)
        Me.txtMSA.Name = "txtMSA"
        Me.txtMSA.Size = New System.Drawing.Size(62, 20)
        Me.txtMSA.TabIndex = 6
        Me.txtMSA.Text = "0.00"
        Me.txtMSA.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtISA
        '
        Me.txtISA.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtISA.ForeColor = System.Drawing.Color.Blue
        Me.txtISA.Location = New System.Drawing.Point(126, 160)
        Me.txtISA.Name = "txtISA"
        Me.txtISA.Size = New System.Drawing.Size(62, 20)
        Me.txtISA.TabIndex = 5
        Me.txtISA.Text = "0.00"
        Me.txtISA.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblTSA
        '
        Me.lblTSA.BackColor = System.Drawing.Color.Yellow
        Me.lblTSA.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTSA.Location = New System.Drawing.Point(3, 216)
        Me.lblTSA.Name = "lblTSA"
        Me.lblTSA.Size = New System.Drawing.Size(192, 32)
        Me.lblTSA.TabIndex = 4
        Me.lblTSA.Text = "Total surface area"
        Me.lblTSA.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMSA
        '
        Me.lblMSA.BackColor = System.Drawing.Color.Plum
        Me.lblMSA.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMSA.Location = New System.Drawing.Point(3, 183)
        Me.lblMSA.Name = "lblMSA"
        Me.lblMSA.Size = New System.Drawing.Size(192, 32)
        Me.lblMSA.TabIndex = 3
        Me.lblMSA.Text = "Masked surface area"
        Me.lblMSA.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblISA
        '
        Me.lblISA.BackColor = System.Drawing.Color.Pink
        Me.lblISA.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblISA.Location = New System.Drawing.Point(3, 153)
        Me.lblISA.Name = "lblISA"
        Me.lblISA.Size = New System.Drawing.Size(192, 32)
        Me.lblISA.TabIndex = 2
        Me.lblISA.Text = "Invisible surface area"
        Me.lblISA.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtVSA
        '
        Me.txtVSA.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVSA.ForeColor = System.Drawing.Color.Blue
        Me.txtVSA.Location = New System.Drawing.Point(126, 129)
        Me.txtVSA.Name = "txtVSA"
        Me.txtVSA.Size = New System.Drawing.Size(62, 20)
        Me.txtVSA.TabIndex = 1
        Me.txtVSA.Text = "0.00"
        Me.txtVSA.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblVSA
        '
        Me.lblVSA.BackColor = System.Drawing.Color.GreenYellow
        Me.lblVSA.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVSA.Location = New System.Drawing.Point(3, 121)
        Me.lblVSA.Name = "lblVSA"
        Me.lblVSA.Size = New System.Drawing.Size(192, 32)
        Me.lblVSA.TabIndex = 0
        Me.lblVSA.Text = "Visible surface area"
        Me.lblVSA.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tabHistory
        '
        Me.tabHistory.BackColor = System.Drawing.Color.LightSteelBlue
        Me.tabHistory.Controls.Add(Me.txtTotalProcessed)
        Me.tabHistory.Controls.Add(Me.dgvJobHistory)
        Me.tabHistory.Controls.Add(Me.lblTotalOrdered)
        Me.tabHistory.Controls.Add(Me.txtJobs)
        Me.tabHistory.Controls.Add(Me.txtTotalOrdered)
        Me.tabHistory.Controls.Add(Me.lblTotalProcessed)
        Me.tabHistory.Controls.Add(Me.lblJobs)
        Me.tabHistory.Controls.Add(Me.txtLastProcessed)
        Me.tabHistory.Controls.Add(Me.lblFirstProcessed)
        Me.tabHistory.Controls.Add(Me.lblLastProcessed)
        Me.tabHistory.Controls.Add(Me.txtFirstProcessed)
        Me.tabHistory.Location = New System.Drawing.Point(4, 22)
        Me.tabHistory.Name = "tabHistory"
        Me.tabHistory.Padding = New System.Windows.Forms.Padding(3)
        Me.tabHistory.Size = New System.Drawing.Size(602, 324)
        Me.tabHistory.TabIndex = 3
        Me.tabHistory.Text = "Processing History"
        '
        'txtTotalProcessed
        '
        Me.txtTotalProcessed.BackColor = System.Drawing.Color.Gold
        Me.txtTotalProcessed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalProcessed.Location = New System.Drawing.Point(243, 26)
        Me.txtTotalProcessed.Name = "txtTotalProcessed"
        Me.txtTotalProcessed.Size = New System.Drawing.Size(60, 20)
        Me.txtTotalProcessed.TabIndex = 60
        Me.txtTotalProcessed.Text = "0"
        Me.txtTotalProcessed.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'dgvJobHistory
        '
        Me.dgvJobHistory.AllowUserToAddRows = False
        Me.dgvJobHistory.AllowUserToDeleteRows = False
        Me.dgvJobHistory.AllowUserToOrderColumns = True
        DataGridViewCellStyle46.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dgvJobHistory.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle46
        Me.dgvJobHistory.BackgroundColor = System.Drawing.Color.LightSteelBlue
        DataGridViewCellStyle47.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle47.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle47.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle47.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle47.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle47.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle47.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvJobHistory.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle47
        Me.dgvJobHistory.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle48.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle48.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle48.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle48.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle48.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle48.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle48.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvJobHistory.DefaultCellStyle = DataGridViewCellStyle48
        Me.dgvJobHistory.Location = New System.Drawing.Point(6, 52)
        Me.dgvJobHistory.Name = "dgvJobHistory"
        DataGridViewCellStyle61.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle61.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle61.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle61.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle61.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle61.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle61.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvJobHistory.RowHeadersDefaultCellStyle = DataGridViewCellStyle61
        Me.dgvJobHistory.RowHeadersVisible = False
        Me.dgvJobHistory.RowHeadersWidth = 28
        Me.dgvJobHistory.Size = New System.Drawing.Size(590, 266)
        Me.dgvJobHistory.TabIndex = 1
        '
        'lblTotalOrdered
        '
        Me.lblTotalOrdered.AutoSize = True
        Me.lblTotalOrdered.Location = New System.Drawing.Point(173, 10)
        Me.lblTotalOrdered.Name = "lblTotalOrdered"
        Me.lblTotalOrdered.Size = New System.Drawing.Size(45, 13)
        Me.lblTotalOrdered.TabIndex = 66
        Me.lblTotalOrdered.Text = "Ordered"
        '
        'txtJobs
        '
        Me.txtJobs.BackColor = System.Drawing.Color.Gold
        Me.txtJobs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtJobs.Location = New System.Drawing.Point(309, 26)
        Me.txtJobs.Name = "txtJobs"
        Me.txtJobs.Size = New System.Drawing.Size(60, 20)
        Me.txtJobs.TabIndex = 63
        Me.txtJobs.Text = "0"
        Me.txtJobs.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtTotalOrdered
        '
        Me.txtTotalOrdered.BackColor = System.Drawing.Color.Gold
        Me.txtTotalOrdered.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalOrdered.Location = New System.Drawing.Point(173, 26)
        Me.txtTotalOrdered.Name = "txtTotalOrdered"
        Me.txtTotalOrdered.Size = New System.Drawing.Size(60, 20)
        Me.txtTotalOrdered.TabIndex = 65
        Me.txtTotalOrdered.Text = "0"
        Me.txtTotalOrdered.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblTotalProcessed
        '
        Me.lblTotalProcessed.AutoSize = True
        Me.lblTotalProcessed.Location = New System.Drawing.Point(246, 10)
        Me.lblTotalProcessed.Name = "lblTotalProcessed"
        Me.lblTotalProcessed.Size = New System.Drawing.Size(57, 13)
        Me.lblTotalProcessed.TabIndex = 62
        Me.lblTotalProcessed.Text = "Processed"
        '
        'lblJobs
        '
        Me.lblJobs.AutoSize = True
        Me.lblJobs.Location = New System.Drawing.Point(314, 10)
        Me.lblJobs.Name = "lblJobs"
        Me.lblJobs.Size = New System.Drawing.Size(55, 13)
        Me.lblJobs.TabIndex = 64
        Me.lblJobs.Text = "No of jobs"
        '
        'txtLastProcessed
        '
        Me.txtLastProcessed.BackColor = System.Drawing.Color.Gold
        Me.txtLastProcessed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLastProcessed.Location = New System.Drawing.Point(88, 26)
        Me.txtLastProcessed.Name = "txtLastProcessed"
        Me.txtLastProcessed.Size = New System.Drawing.Size(75, 20)
        Me.txtLastProcessed.TabIndex = 21
        Me.txtLastProcessed.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblFirstProcessed
        '
        Me.lblFirstProcessed.AutoSize = True
        Me.lblFirstProcessed.Location = New System.Drawing.Point(6, 10)
        Me.lblFirstProcessed.Name = "lblFirstProcessed"
        Me.lblFirstProcessed.Size = New System.Drawing.Size(76, 13)
        Me.lblFirstProcessed.TabIndex = 61
        Me.lblFirstProcessed.Text = "First booked in"
        '
        'lblLastProcessed
        '
        Me.lblLastProcessed.AutoSize = True
        Me.lblLastProcessed.Location = New System.Drawing.Point(88, 10)
        Me.lblLastProcessed.Name = "lblLastProcessed"
        Me.lblLastProcessed.Size = New System.Drawing.Size(79, 13)
        Me.lblLastProcessed.TabIndex = 22
        Me.lblLastProcessed.Text = "Last processed"
        '
        'txtFirstProcessed
        '
        Me.txtFirstProcessed.BackColor = System.Drawing.Color.Gold
        Me.txtFirstProcessed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFirstProcessed.Location = New System.Drawing.Point(7, 26)
        Me.txtFirstProcessed.Name = "txtFirstProcessed"
        Me.txtFirstProcessed.Size = New System.Drawing.Size(75, 20)
        Me.txtFirstProcessed.TabIndex = 59
        Me.txtFirstProcessed.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'chkAutoPartRef
        '
        Me.chkAutoPartRef.AutoSize = True
        Me.chkAutoPartRef.Location = New System.Drawing.Point(505, 35)
        Me.chkAutoPartRef.Name = "chkAutoPartRef"
        Me.chkAutoPartRef.Size = New System.Drawing.Size(84, 17)
        Me.chkAutoPartRef.TabIndex = 52
        Me.chkAutoPartRef.Text = "Auto part ref"
        Me.chkAutoPartRef.UseVisualStyleBackColor = True
        '
        'lblCustomer
        '
        Me.lblCustomer.AutoSize = True
        Me.lblCustomer.Location = New System.Drawing.Point(5, 10)
        Me.lblCustomer.Name = "lblCustomer"
        Me.lblCustomer.Size = New System.Drawing.Size(51, 13)
        Me.lblCustomer.TabIndex = 18
        Me.lblCustomer.Text = "Customer"
        '
        'chkUniversalPart
        '
        Me.chkUniversalPart.AutoSize = True
        Me.chkUniversalPart.Location = New System.Drawing.Point(320, 55)
        Me.chkUniversalPart.Name = "chkUniversalPart"
        Me.chkUniversalPart.Size = New System.Drawing.Size(177, 17)
        Me.chkUniversalPart.TabIndex = 53
        Me.chkUniversalPart.Text = "Make this a universal part / item"
        Me.chkUniversalPart.UseVisualStyleBackColor = True
        '
        'lblPartName
        '
        Me.lblPartName.AutoSize = True
        Me.lblPartName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPartName.Location = New System.Drawing.Point(5, 105)
        Me.lblPartName.Name = "lblPartName"
        Me.lblPartName.Size = New System.Drawing.Size(64, 13)
        Me.lblPartName.TabIndex = 14
        Me.lblPartName.Text = "Part name"
        '
        'lblPartNo
        '
        Me.lblPartNo.AutoSize = True
        Me.lblPartNo.Location = New System.Drawing.Point(30, 80)
        Me.lblPartNo.Name = "lblPartNo"
        Me.lblPartNo.Size = New System.Drawing.Size(41, 13)
        Me.lblPartNo.TabIndex = 13
        Me.lblPartNo.Text = "Part no"
        '
        'lblPartRef
        '
        Me.lblPartRef.AutoSize = True
        Me.lblPartRef.Location = New System.Drawing.Point(5, 35)
        Me.lblPartRef.Name = "lblPartRef"
        Me.lblPartRef.Size = New System.Drawing.Size(105, 13)
        Me.lblPartRef.TabIndex = 12
        Me.lblPartRef.Text = "Part ref / Prime OEM"
        '
        'txtCustomer
        '
        Me.txtCustomer.BackColor = System.Drawing.Color.LightPink
        Me.txtCustomer.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCustomer.Location = New System.Drawing.Point(60, 6)
        Me.txtCustomer.Name = "txtCustomer"
        Me.txtCustomer.Size = New System.Drawing.Size(440, 21)
        Me.txtCustomer.TabIndex = 1
        '
        'txtPartRef
        '
        Me.txtPartRef.Location = New System.Drawing.Point(110, 30)
        Me.txtPartRef.MaxLength = 255
        Me.txtPartRef.Name = "txtPartRef"
        Me.txtPartRef.Size = New System.Drawing.Size(390, 20)
        Me.txtPartRef.TabIndex = 2
        '
        'txtPartNo
        '
        Me.txtPartNo.Location = New System.Drawing.Point(75, 75)
        Me.txtPartNo.MaxLength = 255
        Me.txtPartNo.Name = "txtPartNo"
        Me.txtPartNo.Size = New System.Drawing.Size(510, 20)
        Me.txtPartNo.TabIndex = 3
        '
        'txtPartName
        '
        Me.txtPartName.BackColor = System.Drawing.Color.Gold
        Me.txtPartName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPartName.Location = New System.Drawing.Point(75, 100)
        Me.txtPartName.MaxLength = 100
        Me.txtPartName.Name = "txtPartName"
        Me.txtPartName.Size = New System.Drawing.Size(510, 20)
        Me.txtPartName.TabIndex = 4
        '
        'chkSearchMode
        '
        Me.chkSearchMode.AutoSize = True
        Me.chkSearchMode.Location = New System.Drawing.Point(75, 55)
        Me.chkSearchMode.Name = "chkSearchMode"
        Me.chkSearchMode.Size = New System.Drawing.Size(89, 17)
        Me.chkSearchMode.TabIndex = 50
        Me.chkSearchMode.Text = "Search mode"
        Me.chkSearchMode.UseVisualStyleBackColor = True
        '
        'chkHide
        '
        Me.chkHide.AutoSize = True
        Me.chkHide.Location = New System.Drawing.Point(225, 122)
        Me.chkHide.Name = "chkHide"
        Me.chkHide.Size = New System.Drawing.Size(105, 17)
        Me.chkHide.TabIndex = 229
        Me.chkHide.Text = "Hide in searches"
        Me.chkHide.UseVisualStyleBackColor = True
        '
        'tabPartsList
        '
        Me.tabPartsList.BackColor = System.Drawing.Color.LightSteelBlue
        Me.tabPartsList.Controls.Add(Me.picNoImage)
        Me.tabPartsList.Controls.Add(Me.chkPhotoList)
        Me.tabPartsList.Controls.Add(Me.dgvPartPhotos)
        Me.tabPartsList.Controls.Add(Me.picPartPic)
        Me.tabPartsList.Controls.Add(Me.chkShowUniversalParts)
        Me.tabPartsList.Controls.Add(Me.lblRecordCount)
        Me.tabPartsList.Controls.Add(Me.btnRefreshList)
        Me.tabPartsList.Controls.Add(Me.btnEdit)
        Me.tabPartsList.Controls.Add(Me.chkShowAll)
        Me.tabPartsList.Controls.Add(Me.dgvParts)
        Me.tabPartsList.Location = New System.Drawing.Point(4, 22)
        Me.tabPartsList.Name = "tabPartsList"
        Me.tabPartsList.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPartsList.Size = New System.Drawing.Size(1081, 597)
        Me.tabPartsList.TabIndex = 1
        Me.tabPartsList.Text = "Part Listing"
        '
        'picNoImage
        '
        Me.picNoImage.Image = CType(resources.GetObject("picNoImage.Image"), System.Drawing.Image)
        Me.picNoImage.Location = New System.Drawing.Point(992, 542)
        Me.picNoImage.Name = "picNoImage"
        Me.picNoImage.Size = New System.Drawing.Size(69, 27)
        Me.picNoImage.TabIndex = 47
        Me.picNoImage.TabStop = False
        Me.picNoImage.Visible = False
        '
        'chkPhotoList
        '
        Me.chkPhotoList.AutoSize = True
        Me.chkPhotoList.Enabled = False
        Me.chkPhotoList.Location = New System.Drawing.Point(308, 544)
        Me.chkPhotoList.Name = "chkPhotoList"
        Me.chkPhotoList.Size = New System.Drawing.Size(165, 17)
        Me.chkPhotoList.TabIndex = 46
        Me.chkPhotoList.Text = "Show customer part photo list"
        Me.chkPhotoList.UseVisualStyleBackColor = True
        '
        'dgvPartPhotos
        '
        Me.dgvPartPhotos.AllowUserToAddRows = False
        Me.dgvPartPhotos.AllowUserToDeleteRows = False
        Me.dgvPartPhotos.AllowUserToOrderColumns = True
        DataGridViewCellStyle49.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle49.NullValue = Nothing
        DataGridViewCellStyle49.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvPartPhotos.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle49
        Me.dgvPartPhotos.BackgroundColor = System.Drawing.Color.LightSteelBlue
        Me.dgvPartPhotos.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvPartPhotos.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.dgvPartPhotos.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle50.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle50.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle50.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle50.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle50.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle50.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle50.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvPartPhotos.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle50
        Me.dgvPartPhotos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvPartPhotos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colID, Me.colPhoto, Me.colComp})
        DataGridViewCellStyle51.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle51.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle51.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle51.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle51.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle51.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle51.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvPartPhotos.DefaultCellStyle = DataGridViewCellStyle51
        Me.dgvPartPhotos.GridColor = System.Drawing.Color.White
        Me.dgvPartPhotos.Location = New System.Drawing.Point(0, 3)
        Me.dgvPartPhotos.MultiSelect = False
        Me.dgvPartPhotos.Name = "dgvPartPhotos"
        Me.dgvPartPhotos.ReadOnly = True
        Me.dgvPartPhotos.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle52.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle52.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle52.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle52.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle52.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle52.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle52.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvPartPhotos.RowHeadersDefaultCellStyle = DataGridViewCellStyle52
        Me.dgvPartPhotos.RowHeadersVisible = False
        Me.dgvPartPhotos.RowHeadersWidth = 28
        DataGridViewCellStyle53.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvPartPhotos.RowsDefaultCellStyle = DataGridViewCellStyle53
        Me.dgvPartPhotos.RowTemplate.Height = 200
        Me.dgvPartPhotos.Size = New System.Drawing.Size(1078, 527)
        Me.dgvPartPhotos.TabIndex = 45
        Me.dgvPartPhotos.Visible = False
        '
        'colID
        '
        Me.colID.HeaderText = "ID"
        Me.colID.Name = "colID"
        Me.colID.ReadOnly = True
        Me.colID.Visible = False
        Me.colID.Width = 200
        '
        'colPhoto
        '
        Me.colPhoto.HeaderText = "PHOTO"
        Me.colPhoto.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.colPhoto.Name = "colPhoto"
        Me.colPhoto.ReadOnly = True
        Me.colPhoto.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colPhoto.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.colPhoto.Width = 300
        '
        'colComp
        '
        DataGridViewCellStyle54.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle54.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colComp.DefaultCellStyle = DataGridViewCellStyle54
        Me.colComp.HeaderText = "PART"
        Me.colComp.Name = "colComp"
        Me.colComp.ReadOnly = True
        Me.colComp.Width = 750
        '
        'picPartPic
        '
        Me.picPartPic.BackColor = System.Drawing.SystemColors.HotTrack
        Me.picPartPic.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.picPartPic.Image = CType(resources.GetObject("picPartPic.Image"), System.Drawing.Image)
        Me.picPartPic.InitialImage = Nothing
        Me.picPartPic.Location = New System.Drawing.Point(815, 350)
        Me.picPartPic.Name = "picPartPic"
        Me.picPartPic.Size = New System.Drawing.Size(235, 166)
        Me.picPartPic.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picPartPic.TabIndex = 44
        Me.picPartPic.TabStop = False
        Me.picPartPic.Visible = False
        '
        'chkShowUniversalParts
        '
        Me.chkShowUniversalParts.AutoSize = True
        Me.chkShowUniversalParts.Location = New System.Drawing.Point(80, 535)
        Me.chkShowUniversalParts.Name = "chkShowUniversalParts"
        Me.chkShowUniversalParts.Size = New System.Drawing.Size(124, 17)
        Me.chkShowUniversalParts.TabIndex = 16
        Me.chkShowUniversalParts.Text = "Show universal parts"
        Me.chkShowUniversalParts.UseVisualStyleBackColor = True
        '
        'lblRecordCount
        '
        Me.lblRecordCount.AutoSize = True
        Me.lblRecordCount.Location = New System.Drawing.Point(639, 545)
        Me.lblRecordCount.Name = "lblRecordCount"
        Me.lblRecordCount.Size = New System.Drawing.Size(90, 13)
        Me.lblRecordCount.TabIndex = 15
        Me.lblRecordCount.Text = "0 Records shown"
        '
        'btnRefreshList
        '
        Me.btnRefreshList.BackColor = System.Drawing.Color.LightSteelBlue
        Me.btnRefreshList.Location = New System.Drawing.Point(500, 534)
        Me.btnRefreshList.Name = "btnRefreshList"
        Me.btnRefreshList.Size = New System.Drawing.Size(105, 35)
        Me.btnRefreshList.TabIndex = 14
        Me.btnRefreshList.Text = "Refresh List"
        Me.btnRefreshList.UseVisualStyleBackColor = False
        '
        'btnEdit
        '
        Me.btnEdit.Enabled = False
        Me.btnEdit.Location = New System.Drawing.Point(5, 535)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(69, 35)
        Me.btnEdit.TabIndex = 13
        Me.btnEdit.Text = "<<Edit"
        Me.btnEdit.UseVisualStyleBackColor = True
        '
        'chkShowAll
        '
        Me.chkShowAll.AutoSize = True
        Me.chkShowAll.Location = New System.Drawing.Point(80, 555)
        Me.chkShowAll.Name = "chkShowAll"
        Me.chkShowAll.Size = New System.Drawing.Size(164, 17)
        Me.chkShowAll.TabIndex = 12
        Me.chkShowAll.Text = "Show all customers and parts"
        Me.chkShowAll.UseVisualStyleBackColor = True
        '
        'dgvParts
        '
        Me.dgvParts.AllowUserToAddRows = False
        Me.dgvParts.AllowUserToDeleteRows = False
        Me.dgvParts.AllowUserToOrderColumns = True
        DataGridViewCellStyle55.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dgvParts.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle55
        Me.dgvParts.BackgroundColor = System.Drawing.Color.LightSteelBlue
        DataGridViewCellStyle56.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle56.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle56.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle56.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle56.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle56.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle56.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvParts.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle56
        Me.dgvParts.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle57.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle57.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle57.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle57.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle57.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle57.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle57.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvParts.DefaultCellStyle = DataGridViewCellStyle57
        Me.dgvParts.Location = New System.Drawing.Point(0, 3)
        Me.dgvParts.MultiSelect = False
        Me.dgvParts.Name = "dgvParts"
        DataGridViewCellStyle58.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle58.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle58.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle58.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle58.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle58.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle58.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvParts.RowHeadersDefaultCellStyle = DataGridViewCellStyle58
        Me.dgvParts.RowHeadersWidth = 28
        Me.dgvParts.Size = New System.Drawing.Size(1075, 527)
        Me.dgvParts.TabIndex = 0
        '
        'tabJobProfile
        '
        Me.tabJobProfile.BackColor = System.Drawing.Color.LightSteelBlue
        Me.tabJobProfile.Controls.Add(Me.pnlRecList2)
        Me.tabJobProfile.Controls.Add(Me.chkTerms)
        Me.tabJobProfile.Controls.Add(Me.chkRoHSProfile)
        Me.tabJobProfile.Controls.Add(Me.cboTreatmentProcess)
        Me.tabJobProfile.Controls.Add(Me.trkRisk)
        Me.tabJobProfile.Controls.Add(Me.lblRiskValue)
        Me.tabJobProfile.Controls.Add(Me.Label4)
        Me.tabJobProfile.Controls.Add(Me.lblRiskEvaluation)
        Me.tabJobProfile.Controls.Add(Me.lblPOC)
        Me.tabJobProfile.Controls.Add(Me.cboPOC)
        Me.tabJobProfile.Controls.Add(Me.chkDelCanDo)
        Me.tabJobProfile.Controls.Add(Me.chkDelTime)
        Me.tabJobProfile.Controls.Add(Me.chkClone)
        Me.tabJobProfile.Controls.Add(Me.txtClone)
        Me.tabJobProfile.Controls.Add(Me.btnReport)
        Me.tabJobProfile.Controls.Add(Me.lblReviewBy)
        Me.tabJobProfile.Controls.Add(Me.txtCRUser)
        Me.tabJobProfile.Controls.Add(Me.lblContractRev)
        Me.tabJobProfile.Controls.Add(Me.chkDrwgHeld)
        Me.tabJobProfile.Controls.Add(Me.chkAccCanDo)
        Me.tabJobProfile.Controls.Add(Me.chkAccepCrit)
        Me.tabJobProfile.Controls.Add(Me.chkSpecHeld)
        Me.tabJobProfile.Controls.Add(Me.chkAppHeld)
        Me.tabJobProfile.Controls.Add(Me.chkNDTCanDo)
        Me.tabJobProfile.Controls.Add(Me.dtpContractReview)
        Me.tabJobProfile.Controls.Add(Me.chkNDT)
        Me.tabJobProfile.Controls.Add(Me.chkDimTolCanDo)
        Me.tabJobProfile.Controls.Add(Me.chkDimTol)
        Me.tabJobProfile.Controls.Add(Me.lblContractReviewNotes)
        Me.tabJobProfile.Controls.Add(Me.chkHTCD)
        Me.tabJobProfile.Controls.Add(Me.chkSCCD)
        Me.tabJobProfile.Controls.Add(Me.chkTestCanDo)
        Me.tabJobProfile.Controls.Add(Me.chkMaskCD)
        Me.tabJobProfile.Controls.Add(Me.chkMask)
        Me.tabJobProfile.Controls.Add(Me.chkCR)
        Me.tabJobProfile.Controls.Add(Me.chkITAR)
        Me.tabJobProfile.Controls.Add(Me.txtFreeForm)
        Me.tabJobProfile.Controls.Add(Me.chkHT)
        Me.tabJobProfile.Controls.Add(Me.chkSubCon)
        Me.tabJobProfile.Controls.Add(Me.chkTestReq)
        Me.tabJobProfile.Controls.Add(Me.chkPartDrg)
        Me.tabJobProfile.Controls.Add(Me.chkSpecReq)
        Me.tabJobProfile.Controls.Add(Me.chkApprovalsReq)
        Me.tabJobProfile.Controls.Add(Me.btnEditPart)
        Me.tabJobProfile.Controls.Add(Me.lblPart)
        Me.tabJobProfile.Controls.Add(Me.btnResetJobProfile)
        Me.tabJobProfile.Controls.Add(Me.lblProcessOps)
        Me.tabJobProfile.Controls.Add(Me.btnUpdate)
        Me.tabJobProfile.Controls.Add(Me.txtPos)
        Me.tabJobProfile.Controls.Add(Me.btnAddUpdateTreatment)
        Me.tabJobProfile.Controls.Add(Me.btnRefreshTreatmentProcess)
        Me.tabJobProfile.Controls.Add(Me.dgvTreatments)
        Me.tabJobProfile.Controls.Add(Me.lblPartSpecific)
        Me.tabJobProfile.Controls.Add(Me.txtFinish)
        Me.tabJobProfile.Controls.Add(Me.lblProcessSpecific)
        Me.tabJobProfile.Controls.Add(Me.txtSpecification)
        Me.tabJobProfile.Controls.Add(Me.txtText6)
        Me.tabJobProfile.Controls.Add(Me.cboDept)
        Me.tabJobProfile.Controls.Add(Me.txtText5)
        Me.tabJobProfile.Controls.Add(Me.lblMainFinish)
        Me.tabJobProfile.Controls.Add(Me.txtText4)
        Me.tabJobProfile.Controls.Add(Me.lblSpecification)
        Me.tabJobProfile.Controls.Add(Me.txtText3)
        Me.tabJobProfile.Controls.Add(Me.lblDept)
        Me.tabJobProfile.Controls.Add(Me.txtText2)
        Me.tabJobProfile.Controls.Add(Me.txtSerialNo)
        Me.tabJobProfile.Controls.Add(Me.txtText1)
        Me.tabJobProfile.Controls.Add(Me.txtReleaseNo)
        Me.tabJobProfile.Location = New System.Drawing.Point(4, 22)
        Me.tabJobProfile.Name = "tabJobProfile"
        Me.tabJobProfile.Padding = New System.Windows.Forms.Padding(3)
        Me.tabJobProfile.Size = New System.Drawing.Size(1081, 597)
        Me.tabJobProfile.TabIndex = 2
        Me.tabJobProfile.Text = "Contract Review / Job Profile"
        '
        'chkTerms
        '
        Me.chkTerms.AutoSize = True
        Me.chkTerms.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTerms.Location = New System.Drawing.Point(485, 480)
        Me.chkTerms.Name = "chkTerms"
        Me.chkTerms.Size = New System.Drawing.Size(286, 17)
        Me.chkTerms.TabIndex = 301
        Me.chkTerms.Text = "Customer Quality terms and condition agreed?"
        Me.chkTerms.UseVisualStyleBackColor = True
        '
        'chkRoHSProfile
        '
        Me.chkRoHSProfile.AutoSize = True
        Me.chkRoHSProfile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRoHSProfile.Location = New System.Drawing.Point(138, 26)
        Me.chkRoHSProfile.Name = "chkRoHSProfile"
        Me.chkRoHSProfile.Size = New System.Drawing.Size(59, 17)
        Me.chkRoHSProfile.TabIndex = 278
        Me.chkRoHSProfile.Text = "RoHS"
        Me.chkRoHSProfile.UseVisualStyleBackColor = True
        '
        'cboTreatmentProcess
        '
        Me.cboTreatmentProcess.FormattingEnabled = True
        Me.cboTreatmentProcess.Location = New System.Drawing.Point(570, 330)
        Me.cboTreatmentProcess.Name = "cboTreatmentProcess"
        Me.cboTreatmentProcess.Size = New System.Drawing.Size(430, 21)
        Me.cboTreatmentProcess.TabIndex = 106
        '
        'pnlRecList2
        '
        Me.pnlRecList2.Controls.Add(Me.lstRecList2)
        Me.pnlRecList2.Location = New System.Drawing.Point(395, 5)
        Me.pnlRecList2.Name = "pnlRecList2"
        Me.pnlRecList2.Size = New System.Drawing.Size(75, 28)
        Me.pnlRecList2.TabIndex = 109
        Me.pnlRecList2.Visible = False
        '
        'lstRecList2
        '
        Me.lstRecList2.FormattingEnabled = True
        Me.lstRecList2.Location = New System.Drawing.Point(0, 0)
        Me.lstRecList2.Name = "lstRecList2"
        Me.lstRecList2.Size = New System.Drawing.Size(58, 30)
        Me.lstRecList2.TabIndex = 0
        '
        'trkRisk
        '
        Me.trkRisk.BackColor = System.Drawing.Color.Black
        Me.trkRisk.LargeChange = 1
        Me.trkRisk.Location = New System.Drawing.Point(589, 392)
        Me.trkRisk.Maximum = 7
        Me.trkRisk.Name = "trkRisk"
        Me.trkRisk.Size = New System.Drawing.Size(183, 45)
        Me.trkRisk.TabIndex = 271
        '
        'lblRiskValue
        '
        Me.lblRiskValue.AutoSize = True
        Me.lblRiskValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRiskValue.ForeColor = System.Drawing.Color.Black
        Me.lblRiskValue.Location = New System.Drawing.Point(586, 444)
        Me.lblRiskValue.Name = "lblRiskValue"
        Me.lblRiskValue.Size = New System.Drawing.Size(114, 13)
        Me.lblRiskValue.TabIndex = 276
        Me.lblRiskValue.Text = "Risk not evaluated"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(778, 364)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(282, 130)
        Me.Label4.TabIndex = 275
        Me.Label4.Text = resources.GetString("Label4.Text")
        '
        'lblRiskEvaluation
        '
        Me.lblRiskEvaluation.AutoSize = True
        Me.lblRiskEvaluation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRiskEvaluation.ForeColor = System.Drawing.Color.Black
        Me.lblRiskEvaluation.Location = New System.Drawing.Point(586, 364)
        Me.lblRiskEvaluation.Name = "lblRiskEvaluation"
        Me.lblRiskEvaluation.Size = New System.Drawing.Size(183, 13)
        Me.lblRiskEvaluation.TabIndex = 274
        Me.lblRiskEvaluation.Text = "Risk Evaluation Considerations"
        '
        'lblPOC
        '
        Me.lblPOC.AutoSize = True
        Me.lblPOC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPOC.ForeColor = System.Drawing.Color.Black
        Me.lblPOC.Location = New System.Drawing.Point(16, 330)
        Me.lblPOC.Name = "lblPOC"
        Me.lblPOC.Size = New System.Drawing.Size(181, 13)
        Me.lblPOC.TabIndex = 265
        Me.lblPOC.Text = "Process Operation Code (POC)"
        '
        'cboPOC
        '
        Me.cboPOC.FormattingEnabled = True
        Me.cboPOC.Location = New System.Drawing.Point(15, 346)
        Me.cboPOC.MaxLength = 100
        Me.cboPOC.Name = "cboPOC"
        Me.cboPOC.Size = New System.Drawing.Size(452, 21)
        Me.cboPOC.TabIndex = 264
        '
        'chkDelCanDo
        '
        Me.chkDelCanDo.AutoSize = True
        Me.chkDelCanDo.Enabled = False
        Me.chkDelCanDo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDelCanDo.Location = New System.Drawing.Point(485, 380)
        Me.chkDelCanDo.Name = "chkDelCanDo"
        Me.chkDelCanDo.Size = New System.Drawing.Size(73, 17)
        Me.chkDelCanDo.TabIndex = 263
        Me.chkDelCanDo.Text = "Can do?"
        Me.chkDelCanDo.UseVisualStyleBackColor = True
        '
        'chkDelTime
        '
        Me.chkDelTime.AutoSize = True
        Me.chkDelTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDelTime.Location = New System.Drawing.Point(285, 380)
        Me.chkDelTime.Name = "chkDelTime"
        Me.chkDelTime.Size = New System.Drawing.Size(146, 17)
        Me.chkDelTime.TabIndex = 261
        Me.chkDelTime.Text = "Delivery Time Scale?"
        Me.chkDelTime.UseVisualStyleBackColor = True
        '
        'chkClone
        '
        Me.chkClone.AutoSize = True
        Me.chkClone.Location = New System.Drawing.Point(475, 25)
        Me.chkClone.Name = "chkClone"
        Me.chkClone.Size = New System.Drawing.Size(131, 17)
        Me.chkClone.TabIndex = 260
        Me.chkClone.Text = "Clone process data as"
        Me.chkClone.UseVisualStyleBackColor = True
        '
        'txtClone
        '
        Me.txtClone.Location = New System.Drawing.Point(475, 45)
        Me.txtClone.Name = "txtClone"
        Me.txtClone.Size = New System.Drawing.Size(595, 20)
        Me.txtClone.TabIndex = 259
        Me.txtClone.Visible = False
        '
        'btnReport
        '
        Me.btnReport.Enabled = False
        Me.btnReport.Image = CType(resources.GetObject("btnReport.Image"), System.Drawing.Image)
        Me.btnReport.Location = New System.Drawing.Point(485, 500)
        Me.btnReport.Name = "btnReport"
        Me.btnReport.Size = New System.Drawing.Size(84, 64)
        Me.btnReport.TabIndex = 258
        Me.btnReport.Text = "Report"
        Me.btnReport.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnReport.UseVisualStyleBackColor = True
        '
        'lblReviewBy
        '
        Me.lblReviewBy.AutoSize = True
        Me.lblReviewBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReviewBy.ForeColor = System.Drawing.Color.Black
        Me.lblReviewBy.Location = New System.Drawing.Point(255, 545)
        Me.lblReviewBy.Name = "lblReviewBy"
        Me.lblReviewBy.Size = New System.Drawing.Size(80, 13)
        Me.lblReviewBy.TabIndex = 257
        Me.lblReviewBy.Text = "Reviewed by"
        '
        'txtCRUser
        '
        Me.txtCRUser.Location = New System.Drawing.Point(340, 545)
        Me.txtCRUser.MaxLength = 32
        Me.txtCRUser.Name = "txtCRUser"
        Me.txtCRUser.Size = New System.Drawing.Size(135, 20)
        Me.txtCRUser.TabIndex = 256
        '
        'lblContractRev
        '
        Me.lblContractRev.AutoSize = True
        Me.lblContractRev.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblContractRev.ForeColor = System.Drawing.Color.DimGray
        Me.lblContractRev.Location = New System.Drawing.Point(14, 370)
        Me.lblContractRev.Name = "lblContractRev"
        Me.lblContractRev.Size = New System.Drawing.Size(146, 24)
        Me.lblContractRev.TabIndex = 255
        Me.lblContractRev.Text = "Contract Review"
        '
        'chkDrwgHeld
        '
        Me.chkDrwgHeld.AutoSize = True
        Me.chkDrwgHeld.Enabled = False
        Me.chkDrwgHeld.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDrwgHeld.Location = New System.Drawing.Point(195, 440)
        Me.chkDrwgHeld.Name = "chkDrwgHeld"
        Me.chkDrwgHeld.Size = New System.Drawing.Size(59, 17)
        Me.chkDrwgHeld.TabIndex = 254
        Me.chkDrwgHeld.Text = "Held?"
        Me.chkDrwgHeld.UseVisualStyleBackColor = True
        '
        'chkAccCanDo
        '
        Me.chkAccCanDo.AutoSize = True
        Me.chkAccCanDo.Enabled = False
        Me.chkAccCanDo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAccCanDo.Location = New System.Drawing.Point(195, 480)
        Me.chkAccCanDo.Name = "chkAccCanDo"
        Me.chkAccCanDo.Size = New System.Drawing.Size(73, 17)
        Me.chkAccCanDo.TabIndex = 253
        Me.chkAccCanDo.Text = "Can do?"
        Me.chkAccCanDo.UseVisualStyleBackColor = True
        '
        'chkAccepCrit
        '
        Me.chkAccepCrit.AutoSize = True
        Me.chkAccepCrit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAccepCrit.Location = New System.Drawing.Point(15, 480)
        Me.chkAccepCrit.Name = "chkAccepCrit"
        Me.chkAccepCrit.Size = New System.Drawing.Size(145, 17)
        Me.chkAccepCrit.TabIndex = 252
        Me.chkAccepCrit.Text = "Acceptance Criteria?"
        Me.chkAccepCrit.UseVisualStyleBackColor = True
        '
        'chkSpecHeld
        '
        Me.chkSpecHeld.AutoSize = True
        Me.chkSpecHeld.Enabled = False
        Me.chkSpecHeld.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSpecHeld.Location = New System.Drawing.Point(195, 420)
        Me.chkSpecHeld.Name = "chkSpecHeld"
        Me.chkSpecHeld.Size = New System.Drawing.Size(59, 17)
        Me.chkSpecHeld.TabIndex = 251
        Me.chkSpecHeld.Text = "Held?"
        Me.chkSpecHeld.UseVisualStyleBackColor = True
        '
        'chkAppHeld
        '
        Me.chkAppHeld.AutoSize = True
        Me.chkAppHeld.Enabled = False
        Me.chkAppHeld.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAppHeld.Location = New System.Drawing.Point(195, 400)
        Me.chkAppHeld.Name = "chkAppHeld"
        Me.chkAppHeld.Size = New System.Drawing.Size(59, 17)
        Me.chkAppHeld.TabIndex = 250
        Me.chkAppHeld.Text = "Held?"
        Me.chkAppHeld.UseVisualStyleBackColor = True
        '
        'chkNDTCanDo
        '
        Me.chkNDTCanDo.AutoSize = True
        Me.chkNDTCanDo.Enabled = False
        Me.chkNDTCanDo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkNDTCanDo.Location = New System.Drawing.Point(485, 400)
        Me.chkNDTCanDo.Name = "chkNDTCanDo"
        Me.chkNDTCanDo.Size = New System.Drawing.Size(73, 17)
        Me.chkNDTCanDo.TabIndex = 249
        Me.chkNDTCanDo.Text = "Can do?"
        Me.chkNDTCanDo.UseVisualStyleBackColor = True
        '
        'dtpContractReview
        '
        Me.dtpContractReview.Location = New System.Drawing.Point(340, 525)
        Me.dtpContractReview.Name = "dtpContractReview"
        Me.dtpContractReview.Size = New System.Drawing.Size(135, 20)
        Me.dtpContractReview.TabIndex = 248
        '
        'chkNDT
        '
        Me.chkNDT.AutoSize = True
        Me.chkNDT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkNDT.Location = New System.Drawing.Point(285, 400)
        Me.chkNDT.Name = "chkNDT"
        Me.chkNDT.Size = New System.Drawing.Size(134, 17)
        Me.chkNDT.TabIndex = 247
        Me.chkNDT.Text = "NDT Requirement?"
        Me.chkNDT.UseVisualStyleBackColor = True
        '
        'chkDimTolCanDo
        '
        Me.chkDimTolCanDo.AutoSize = True
        Me.chkDimTolCanDo.Enabled = False
        Me.chkDimTolCanDo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDimTolCanDo.Location = New System.Drawing.Point(195, 460)
        Me.chkDimTolCanDo.Name = "chkDimTolCanDo"
        Me.chkDimTolCanDo.Size = New System.Drawing.Size(73, 17)
        Me.chkDimTolCanDo.TabIndex = 246
        Me.chkDimTolCanDo.Text = "Can do?"
        Me.chkDimTolCanDo.UseVisualStyleBackColor = True
        '
        'chkDimTol
        '
        Me.chkDimTol.AutoSize = True
        Me.chkDimTol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDimTol.Location = New System.Drawing.Point(15, 460)
        Me.chkDimTol.Name = "chkDimTol"
        Me.chkDimTol.Size = New System.Drawing.Size(168, 17)
        Me.chkDimTol.TabIndex = 245
        Me.chkDimTol.Text = "Dimensional Tolorances?"
        Me.chkDimTol.UseVisualStyleBackColor = True
        '
        'lblContractReviewNotes
        '
        Me.lblContractReviewNotes.AutoSize = True
        Me.lblContractReviewNotes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblContractReviewNotes.ForeColor = System.Drawing.Color.Black
        Me.lblContractReviewNotes.Location = New System.Drawing.Point(586, 500)
        Me.lblContractReviewNotes.Name = "lblContractReviewNotes"
        Me.lblContractReviewNotes.Size = New System.Drawing.Size(138, 13)
        Me.lblContractReviewNotes.TabIndex = 244
        Me.lblContractReviewNotes.Text = "Contract Review Notes"
        '
        'chkHTCD
        '
        Me.chkHTCD.AutoSize = True
        Me.chkHTCD.Enabled = False
        Me.chkHTCD.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkHTCD.Location = New System.Drawing.Point(485, 440)
        Me.chkHTCD.Name = "chkHTCD"
        Me.chkHTCD.Size = New System.Drawing.Size(73, 17)
        Me.chkHTCD.TabIndex = 243
        Me.chkHTCD.Text = "Can do?"
        Me.chkHTCD.UseVisualStyleBackColor = True
        '
        'chkSCCD
        '
        Me.chkSCCD.AutoSize = True
        Me.chkSCCD.Enabled = False
        Me.chkSCCD.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSCCD.Location = New System.Drawing.Point(485, 460)
        Me.chkSCCD.Name = "chkSCCD"
        Me.chkSCCD.Size = New System.Drawing.Size(73, 17)
        Me.chkSCCD.TabIndex = 242
        Me.chkSCCD.Text = "Can do?"
        Me.chkSCCD.UseVisualStyleBackColor = True
        '
        'chkTestCanDo
        '
        Me.chkTestCanDo.AutoSize = True
        Me.chkTestCanDo.Enabled = False
        Me.chkTestCanDo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTestCanDo.Location = New System.Drawing.Point(195, 500)
        Me.chkTestCanDo.Name = "chkTestCanDo"
        Me.chkTestCanDo.Size = New System.Drawing.Size(73, 17)
        Me.chkTestCanDo.TabIndex = 241
        Me.chkTestCanDo.Text = "Can do?"
        Me.chkTestCanDo.UseVisualStyleBackColor = True
        '
        'chkMaskCD
        '
        Me.chkMaskCD.AutoSize = True
        Me.chkMaskCD.Enabled = False
        Me.chkMaskCD.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMaskCD.Location = New System.Drawing.Point(485, 420)
        Me.chkMaskCD.Name = "chkMaskCD"
        Me.chkMaskCD.Size = New System.Drawing.Size(73, 17)
        Me.chkMaskCD.TabIndex = 239
        Me.chkMaskCD.Text = "Can do?"
        Me.chkMaskCD.UseVisualStyleBackColor = True
        '
        'chkMask
        '
        Me.chkMask.AutoSize = True
        Me.chkMask.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMask.Location = New System.Drawing.Point(285, 420)
        Me.chkMask.Name = "chkMask"
        Me.chkMask.Size = New System.Drawing.Size(155, 17)
        Me.chkMask.TabIndex = 238
        Me.chkMask.Text = "Masking Requirement?"
        Me.chkMask.UseVisualStyleBackColor = True
        '
        'chkCR
        '
        Me.chkCR.AutoSize = True
        Me.chkCR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCR.ForeColor = System.Drawing.Color.DarkRed
        Me.chkCR.Location = New System.Drawing.Point(285, 500)
        Me.chkCR.Name = "chkCR"
        Me.chkCR.Size = New System.Drawing.Size(183, 17)
        Me.chkCR.TabIndex = 237
        Me.chkCR.Text = "Contract Review Complete?"
        Me.chkCR.UseVisualStyleBackColor = True
        '
        'chkITAR
        '
        Me.chkITAR.AutoSize = True
        Me.chkITAR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkITAR.Location = New System.Drawing.Point(285, 480)
        Me.chkITAR.Name = "chkITAR"
        Me.chkITAR.Size = New System.Drawing.Size(166, 17)
        Me.chkITAR.TabIndex = 236
        Me.chkITAR.Text = "ITAR / Export Controlled"
        Me.chkITAR.UseVisualStyleBackColor = True
        '
        'txtFreeForm
        '
        Me.txtFreeForm.Font = New System.Drawing.Font("Lucida Console", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFreeForm.Location = New System.Drawing.Point(589, 513)
        Me.txtFreeForm.MaxLength = 32000
        Me.txtFreeForm.Multiline = True
        Me.txtFreeForm.Name = "txtFreeForm"
        Me.txtFreeForm.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtFreeForm.Size = New System.Drawing.Size(477, 51)
        Me.txtFreeForm.TabIndex = 235
        '
        'chkHT
        '
        Me.chkHT.AutoSize = True
        Me.chkHT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkHT.Location = New System.Drawing.Point(285, 440)
        Me.chkHT.Name = "chkHT"
        Me.chkHT.Size = New System.Drawing.Size(196, 17)
        Me.chkHT.TabIndex = 234
        Me.chkHT.Text = "Heat Treatment Requirement?"
        Me.chkHT.UseVisualStyleBackColor = True
        '
        'chkSubCon
        '
        Me.chkSubCon.AutoSize = True
        Me.chkSubCon.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSubCon.Location = New System.Drawing.Point(285, 460)
        Me.chkSubCon.Name = "chkSubCon"
        Me.chkSubCon.Size = New System.Drawing.Size(182, 17)
        Me.chkSubCon.TabIndex = 233
        Me.chkSubCon.Text = "Sub Contract Requirement?"
        Me.chkSubCon.UseVisualStyleBackColor = True
        '
        'chkTestReq
        '
        Me.chkTestReq.AutoSize = True
        Me.chkTestReq.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTestReq.Location = New System.Drawing.Point(15, 500)
        Me.chkTestReq.Name = "chkTestReq"
        Me.chkTestReq.Size = New System.Drawing.Size(150, 17)
        Me.chkTestReq.TabIndex = 232
        Me.chkTestReq.Text = "Testing Requirement?"
        Me.chkTestReq.UseVisualStyleBackColor = True
        '
        'chkPartDrg
        '
        Me.chkPartDrg.AutoSize = True
        Me.chkPartDrg.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPartDrg.Location = New System.Drawing.Point(15, 440)
        Me.chkPartDrg.Name = "chkPartDrg"
        Me.chkPartDrg.Size = New System.Drawing.Size(106, 17)
        Me.chkPartDrg.TabIndex = 231
        Me.chkPartDrg.Text = "Part Drawing?"
        Me.chkPartDrg.UseVisualStyleBackColor = True
        '
        'chkSpecReq
        '
        Me.chkSpecReq.AutoSize = True
        Me.chkSpecReq.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSpecReq.Location = New System.Drawing.Point(15, 420)
        Me.chkSpecReq.Name = "chkSpecReq"
        Me.chkSpecReq.Size = New System.Drawing.Size(162, 17)
        Me.chkSpecReq.TabIndex = 230
        Me.chkSpecReq.Text = "Specification Required?"
        Me.chkSpecReq.UseVisualStyleBackColor = True
        '
        'chkApprovalsReq
        '
        Me.chkApprovalsReq.AutoSize = True
        Me.chkApprovalsReq.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkApprovalsReq.Location = New System.Drawing.Point(15, 400)
        Me.chkApprovalsReq.Name = "chkApprovalsReq"
        Me.chkApprovalsReq.Size = New System.Drawing.Size(138, 17)
        Me.chkApprovalsReq.TabIndex = 229
        Me.chkApprovalsReq.Text = "Approval Required?"
        Me.chkApprovalsReq.UseVisualStyleBackColor = True
        '
        'btnEditPart
        '
        Me.btnEditPart.Location = New System.Drawing.Point(108, 537)
        Me.btnEditPart.Name = "btnEditPart"
        Me.btnEditPart.Size = New System.Drawing.Size(129, 30)
        Me.btnEditPart.TabIndex = 228
        Me.btnEditPart.Text = "<< Part Details"
        Me.btnEditPart.UseVisualStyleBackColor = True
        '
        'lblPart
        '
        Me.lblPart.AutoSize = True
        Me.lblPart.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPart.ForeColor = System.Drawing.Color.DimGray
        Me.lblPart.Location = New System.Drawing.Point(11, 3)
        Me.lblPart.Name = "lblPart"
        Me.lblPart.Size = New System.Drawing.Size(135, 24)
        Me.lblPart.TabIndex = 227
        Me.lblPart.Text = "Part Job Profile"
        '
        'btnResetJobProfile
        '
        Me.btnResetJobProfile.Location = New System.Drawing.Point(1005, 7)
        Me.btnResetJobProfile.Name = "btnResetJobProfile"
        Me.btnResetJobProfile.Size = New System.Drawing.Size(56, 30)
        Me.btnResetJobProfile.TabIndex = 226
        Me.btnResetJobProfile.Text = "Reset"
        Me.btnResetJobProfile.UseVisualStyleBackColor = True
        '
        'lblProcessOps
        '
        Me.lblProcessOps.AutoSize = True
        Me.lblProcessOps.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProcessOps.ForeColor = System.Drawing.Color.Black
        Me.lblProcessOps.Location = New System.Drawing.Point(475, 75)
        Me.lblProcessOps.Name = "lblProcessOps"
        Me.lblProcessOps.Size = New System.Drawing.Size(117, 13)
        Me.lblProcessOps.TabIndex = 225
        Me.lblProcessOps.Text = "Process Operations"
        '
        'btnUpdate
        '
        Me.btnUpdate.Location = New System.Drawing.Point(7, 537)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(95, 30)
        Me.btnUpdate.TabIndex = 110
        Me.btnUpdate.Text = "Add"
        Me.btnUpdate.UseVisualStyleBackColor = True
        '
        'txtPos
        '
        Me.txtPos.Location = New System.Drawing.Point(535, 330)
        Me.txtPos.Name = "txtPos"
        Me.txtPos.Size = New System.Drawing.Size(32, 20)
        Me.txtPos.TabIndex = 107
        Me.txtPos.Text = "000"
        Me.txtPos.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnAddUpdateTreatment
        '
        Me.btnAddUpdateTreatment.Location = New System.Drawing.Point(1010, 330)
        Me.btnAddUpdateTreatment.Name = "btnAddUpdateTreatment"
        Me.btnAddUpdateTreatment.Size = New System.Drawing.Size(55, 22)
        Me.btnAddUpdateTreatment.TabIndex = 105
        Me.btnAddUpdateTreatment.Text = "Include"
        Me.btnAddUpdateTreatment.UseVisualStyleBackColor = True
        '
        'btnRefreshTreatmentProcess
        '
        Me.btnRefreshTreatmentProcess.Location = New System.Drawing.Point(475, 330)
        Me.btnRefreshTreatmentProcess.Name = "btnRefreshTreatmentProcess"
        Me.btnRefreshTreatmentProcess.Size = New System.Drawing.Size(55, 20)
        Me.btnRefreshTreatmentProcess.TabIndex = 108
        Me.btnRefreshTreatmentProcess.Text = "Refresh"
        Me.btnRefreshTreatmentProcess.UseVisualStyleBackColor = True
        '
        'dgvTreatments
        '
        Me.dgvTreatments.AllowUserToAddRows = False
        Me.dgvTreatments.AllowUserToDeleteRows = False
        DataGridViewCellStyle59.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dgvTreatments.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle59
        Me.dgvTreatments.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvTreatments.BackgroundColor = System.Drawing.Color.DarkGray
        Me.dgvTreatments.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle60.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle60.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle60.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle60.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle60.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle60.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle60.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvTreatments.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle60
        Me.dgvTreatments.ColumnHeadersHeight = 16
        Me.dgvTreatments.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.chkInclude, Me.colPos, Me.colProcessName, Me.colProcessNotes, Me.colNotes, Me.colProcessType, Me.colRec1ID, Me.colRec2, Me.colLinkType, Me.colRecID, Me.colFreeform})
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvTreatments.DefaultCellStyle = DataGridViewCellStyle1
        Me.dgvTreatments.EnableHeadersVisualStyles = False
        Me.dgvTreatments.Location = New System.Drawing.Point(476, 90)
        Me.dgvTreatments.MultiSelect = False
        Me.dgvTreatments.Name = "dgvTreatments"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvTreatments.RowHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.dgvTreatments.RowHeadersVisible = False
        Me.dgvTreatments.Size = New System.Drawing.Size(590, 235)
        Me.dgvTreatments.TabIndex = 104
        '
        'chkInclude
        '
        Me.chkInclude.FalseValue = "0"
        Me.chkInclude.HeaderText = " "
        Me.chkInclude.Name = "chkInclude"
        Me.chkInclude.TrueValue = "1"
        Me.chkInclude.Width = 15
        '
        'colPos
        '
        Me.colPos.HeaderText = "OP"
        Me.colPos.MaxInputLength = 6
        Me.colPos.Name = "colPos"
        Me.colPos.Width = 46
        '
        'colProcessName
        '
        Me.colProcessName.FillWeight = 200.0!
        Me.colProcessName.HeaderText = "PROCESS"
        Me.colProcessName.MaxInputLength = 255
        Me.colProcessName.Name = "colProcessName"
        Me.colProcessName.Width = 82
        '
        'colProcessNotes
        '
        Me.colProcessNotes.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.colProcessNotes.HeaderText = "CRITERIA"
        Me.colProcessNotes.MaxInputLength = 255
        Me.colProcessNotes.Name = "colProcessNotes"
        Me.colProcessNotes.Width = 81
        '
        'colNotes
        '
        Me.colNotes.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.colNotes.HeaderText = "NOTE"
        Me.colNotes.MaxInputLength = 100
        Me.colNotes.Name = "colNotes"
        Me.colNotes.ReadOnly = True
        Me.colNotes.Width = 61
        '
        'colProcessType
        '
        Me.colProcessType.HeaderText = "TYPE"
        Me.colProcessType.Name = "colProcessType"
        Me.colProcessType.Visible = False
        Me.colProcessType.Width = 60
        '
        'colRec1ID
        '
        Me.colRec1ID.HeaderText = "R1"
        Me.colRec1ID.Name = "colRec1ID"
        Me.colRec1ID.Visible = False
        Me.colRec1ID.Width = 46
        '
        'colRec2
        '
        Me.colRec2.HeaderText = "R2"
        Me.colRec2.Name = "colRec2"
        Me.colRec2.Visible = False
        Me.colRec2.Width = 46
        '
        'colLinkType
        '
        Me.colLinkType.HeaderText = "LINK"
        Me.colLinkType.Name = "colLinkType"
        Me.colLinkType.Width = 55
        '
        'colRecID
        '
        Me.colRecID.HeaderText = "RECID"
        Me.colRecID.Name = "colRecID"
        Me.colRecID.Visible = False
        Me.colRecID.Width = 65
        '
        'colFreeform
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        Me.colFreeform.DefaultCellStyle = DataGridViewCellStyle3
        Me.colFreeform.FillWeight = 500.0!
        Me.colFreeform.HeaderText = "FREEFORM"
        Me.colFreeform.Name = "colFreeform"
        Me.colFreeform.Width = 90
        '
        'lblPartSpecific
        '
        Me.lblPartSpecific.AutoSize = True
        Me.lblPartSpecific.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPartSpecific.ForeColor = System.Drawing.Color.Black
        Me.lblPartSpecific.Location = New System.Drawing.Point(18, 132)
        Me.lblPartSpecific.Name = "lblPartSpecific"
        Me.lblPartSpecific.Size = New System.Drawing.Size(111, 13)
        Me.lblPartSpecific.TabIndex = 103
        Me.lblPartSpecific.Text = "Part Specific Data"
        '
        'txtFinish
        '
        Me.txtFinish.BackColor = System.Drawing.Color.LightYellow
        Me.txtFinish.ForeColor = System.Drawing.Color.Black
        Me.txtFinish.Location = New System.Drawing.Point(15, 46)
        Me.txtFinish.Name = "txtFinish"
        Me.txtFinish.Size = New System.Drawing.Size(455, 20)
        Me.txtFinish.TabIndex = 8
        '
        'lblProcessSpecific
        '
        Me.lblProcessSpecific.AutoSize = True
        Me.lblProcessSpecific.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProcessSpecific.ForeColor = System.Drawing.Color.Black
        Me.lblProcessSpecific.Location = New System.Drawing.Point(18, 189)
        Me.lblProcessSpecific.Name = "lblProcessSpecific"
        Me.lblProcessSpecific.Size = New System.Drawing.Size(133, 13)
        Me.lblProcessSpecific.TabIndex = 102
        Me.lblProcessSpecific.Text = "Process Specific Data"
        '
        'txtSpecification
        '
        Me.txtSpecification.Location = New System.Drawing.Point(15, 86)
        Me.txtSpecification.Name = "txtSpecification"
        Me.txtSpecification.Size = New System.Drawing.Size(455, 20)
        Me.txtSpecification.TabIndex = 9
        '
        'txtText6
        '
        Me.txtText6.Location = New System.Drawing.Point(15, 305)
        Me.txtText6.Name = "txtText6"
        Me.txtText6.Size = New System.Drawing.Size(455, 20)
        Me.txtText6.TabIndex = 100
        '
        'cboDept
        '
        Me.cboDept.FormattingEnabled = True
        Me.cboDept.Location = New System.Drawing.Point(51, 107)
        Me.cboDept.Name = "cboDept"
        Me.cboDept.Size = New System.Drawing.Size(419, 21)
        Me.cboDept.TabIndex = 10
        '
        'txtText5
        '
        Me.txtText5.Location = New System.Drawing.Point(15, 285)
        Me.txtText5.Name = "txtText5"
        Me.txtText5.Size = New System.Drawing.Size(455, 20)
        Me.txtText5.TabIndex = 99
        '
        'lblMainFinish
        '
        Me.lblMainFinish.AutoSize = True
        Me.lblMainFinish.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMainFinish.ForeColor = System.Drawing.Color.Black
        Me.lblMainFinish.Location = New System.Drawing.Point(18, 30)
        Me.lblMainFinish.Name = "lblMainFinish"
        Me.lblMainFinish.Size = New System.Drawing.Size(99, 13)
        Me.lblMainFinish.TabIndex = 47
        Me.lblMainFinish.Text = "Finish / Process"
        '
        'txtText4
        '
        Me.txtText4.Location = New System.Drawing.Point(15, 265)
        Me.txtText4.Name = "txtText4"
        Me.txtText4.Size = New System.Drawing.Size(455, 20)
        Me.txtText4.TabIndex = 98
        '
        'lblSpecification
        '
        Me.lblSpecification.AutoSize = True
        Me.lblSpecification.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSpecification.ForeColor = System.Drawing.Color.Black
        Me.lblSpecification.Location = New System.Drawing.Point(18, 69)
        Me.lblSpecification.Name = "lblSpecification"
        Me.lblSpecification.Size = New System.Drawing.Size(81, 13)
        Me.lblSpecification.TabIndex = 45
        Me.lblSpecification.Text = "Specification"
        '
        'txtText3
        '
        Me.txtText3.Location = New System.Drawing.Point(15, 245)
        Me.txtText3.Name = "txtText3"
        Me.txtText3.Size = New System.Drawing.Size(455, 20)
        Me.txtText3.TabIndex = 97
        '
        'lblDept
        '
        Me.lblDept.AutoSize = True
        Me.lblDept.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDept.ForeColor = System.Drawing.Color.Black
        Me.lblDept.Location = New System.Drawing.Point(16, 110)
        Me.lblDept.Name = "lblDept"
        Me.lblDept.Size = New System.Drawing.Size(34, 13)
        Me.lblDept.TabIndex = 46
        Me.lblDept.Text = "Dept"
        '
        'txtText2
        '
        Me.txtText2.Location = New System.Drawing.Point(15, 225)
        Me.txtText2.Name = "txtText2"
        Me.txtText2.Size = New System.Drawing.Size(455, 20)
        Me.txtText2.TabIndex = 96
        '
        'txtSerialNo
        '
        Me.txtSerialNo.Location = New System.Drawing.Point(15, 148)
        Me.txtSerialNo.Name = "txtSerialNo"
        Me.txtSerialNo.Size = New System.Drawing.Size(455, 20)
        Me.txtSerialNo.TabIndex = 93
        '
        'txtText1
        '
        Me.txtText1.Location = New System.Drawing.Point(15, 205)
        Me.txtText1.Name = "txtText1"
        Me.txtText1.Size = New System.Drawing.Size(455, 20)
        Me.txtText1.TabIndex = 95
        '
        'txtReleaseNo
        '
        Me.txtReleaseNo.Location = New System.Drawing.Point(15, 168)
        Me.txtReleaseNo.Name = "txtReleaseNo"
        Me.txtReleaseNo.Size = New System.Drawing.Size(455, 20)
        Me.txtReleaseNo.TabIndex = 94
        '
        'tmrPnlRecListInvisible
        '
        Me.tmrPnlRecListInvisible.Interval = 200
        '
        'frmParts
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ClientSize = New System.Drawing.Size(1094, 627)
        Me.Controls.Add(Me.tabParts)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmParts"
        Me.ShowInTaskbar = False
        Me.Text = "Customer Parts"
        Me.tabParts.ResumeLayout(False)
        Me.tabAddEditPart.ResumeLayout(False)
        Me.tabAddEditPart.PerformLayout()
        Me.pnlRecList.ResumeLayout(False)
        CType(Me.picPartPhoto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picBlankPhoto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPart.ResumeLayout(False)
        Me.tabPartDetail.ResumeLayout(False)
        Me.tabPartDetail.PerformLayout()
        Me.tabPartNotes.ResumeLayout(False)
        Me.tabPartNotes.PerformLayout()
        Me.tabPricing.ResumeLayout(False)
        Me.tabPricing.PerformLayout()
        Me.panOther.ResumeLayout(False)
        Me.panOther.PerformLayout()
        Me.panFinJig.ResumeLayout(False)
        Me.panFinJig.PerformLayout()
        Me.tabHistory.ResumeLayout(False)
        Me.tabHistory.PerformLayout()
        CType(Me.dgvJobHistory, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPartsList.ResumeLayout(False)
        Me.tabPartsList.PerformLayout()
        CType(Me.picNoImage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvPartPhotos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPartPic, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvParts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabJobProfile.ResumeLayout(False)
        Me.tabJobProfile.PerformLayout()
        Me.pnlRecList2.ResumeLayout(False)
        CType(Me.trkRisk, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvTreatments, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
