Partial Class frmChemical
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle91 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle101 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle102 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle103 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle104 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle105 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle106 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle107 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle108 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle109 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle110 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle111 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle112 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle113 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle114 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle115 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmChemical))
        Me.tabChemical = New System.Windows.Forms.TabControl()
        Me.tabChemicalProducts = New System.Windows.Forms.TabPage()
        Me.lblECList = New System.Windows.Forms.Label()
        Me.txtECList = New System.Windows.Forms.TextBox()
        Me.lblCAS = New System.Windows.Forms.Label()
        Me.txtCAS = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboProducts = New System.Windows.Forms.ComboBox()
        Me.btnExitProducts = New System.Windows.Forms.Button()
        Me.btnDeleteProduct = New System.Windows.Forms.Button()
        Me.btnResetProducts = New System.Windows.Forms.Button()
        Me.btnSaveProduct = New System.Windows.Forms.Button()
        Me.lblProductNotes = New System.Windows.Forms.Label()
        Me.lblProductName = New System.Windows.Forms.Label()
        Me.txtProductNotes = New System.Windows.Forms.TextBox()
        Me.txtProductName = New System.Windows.Forms.TextBox()
        Me.dgvProducts = New System.Windows.Forms.DataGridView()
        Me.tabProcessSolutions = New System.Windows.Forms.TabPage()
        Me.pnlProcessChemistry = New System.Windows.Forms.Panel()
        Me.lblSelectfromlist = New System.Windows.Forms.Label()
        Me.btnDegree = New System.Windows.Forms.Button()
        Me.btnExitProcessSolution = New System.Windows.Forms.Button()
        Me.dgvSolutionChemistry = New System.Windows.Forms.DataGridView()
        Me.cboRangeUnits = New System.Windows.Forms.ComboBox()
        Me.btnDeleteProcessChemistry = New System.Windows.Forms.Button()
        Me.btnResetProcessChemistry = New System.Windows.Forms.Button()
        Me.lblChemicalNotes = New System.Windows.Forms.Label()
        Me.btnSaveProcessChemistry = New System.Windows.Forms.Button()
        Me.txtMnIR = New System.Windows.Forms.TextBox()
        Me.lblChemical = New System.Windows.Forms.Label()
        Me.txtMxIR = New System.Windows.Forms.TextBox()
        Me.lblUnits = New System.Windows.Forms.Label()
        Me.txtProcessChemistryNotes = New System.Windows.Forms.TextBox()
        Me.txtMnOR = New System.Windows.Forms.TextBox()
        Me.lblOMx = New System.Windows.Forms.Label()
        Me.txtMxOR = New System.Windows.Forms.TextBox()
        Me.lblIMx = New System.Windows.Forms.Label()
        Me.cboChemical = New System.Windows.Forms.ComboBox()
        Me.lblIMn = New System.Windows.Forms.Label()
        Me.lblOMn = New System.Windows.Forms.Label()
        Me.pnlSolution = New System.Windows.Forms.Panel()
        Me.btnDeleteSolution = New System.Windows.Forms.Button()
        Me.btnResetSolutions = New System.Windows.Forms.Button()
        Me.lblDegC = New System.Windows.Forms.Label()
        Me.txtSolutionName = New System.Windows.Forms.TextBox()
        Me.txtMinpH = New System.Windows.Forms.TextBox()
        Me.txtMaxpH = New System.Windows.Forms.TextBox()
        Me.txtMinTemp = New System.Windows.Forms.TextBox()
        Me.txtMaxTemp = New System.Windows.Forms.TextBox()
        Me.lblSolutionName = New System.Windows.Forms.Label()
        Me.lblpHRange = New System.Windows.Forms.Label()
        Me.lblTempRange = New System.Windows.Forms.Label()
        Me.txtSolutionNotes = New System.Windows.Forms.TextBox()
        Me.btnSaveSolution = New System.Windows.Forms.Button()
        Me.lblSolutionNotes = New System.Windows.Forms.Label()
        Me.dgvSolution = New System.Windows.Forms.DataGridView()
        Me.tabProcessTanks = New System.Windows.Forms.TabPage()
        Me.btnExitTanks = New System.Windows.Forms.Button()
        Me.btnDeleteTank = New System.Windows.Forms.Button()
        Me.btnResetTank = New System.Windows.Forms.Button()
        Me.btnSaveTank = New System.Windows.Forms.Button()
        Me.lblVolL = New System.Windows.Forms.Label()
        Me.lblHcm = New System.Windows.Forms.Label()
        Me.lblWcm = New System.Windows.Forms.Label()
        Me.lblLcm = New System.Windows.Forms.Label()
        Me.lblHeight = New System.Windows.Forms.Label()
        Me.lblWidth = New System.Windows.Forms.Label()
        Me.lblLength = New System.Windows.Forms.Label()
        Me.lblVolume = New System.Windows.Forms.Label()
        Me.lblTankType = New System.Windows.Forms.Label()
        Me.cboTankType = New System.Windows.Forms.ComboBox()
        Me.txtHeight = New System.Windows.Forms.TextBox()
        Me.txtWidth = New System.Windows.Forms.TextBox()
        Me.txtLength = New System.Windows.Forms.TextBox()
        Me.txtVolume = New System.Windows.Forms.TextBox()
        Me.lblTankSolution = New System.Windows.Forms.Label()
        Me.lblProcess = New System.Windows.Forms.Label()
        Me.lblDepartment = New System.Windows.Forms.Label()
        Me.cboProcess = New System.Windows.Forms.ComboBox()
        Me.cboSolution = New System.Windows.Forms.ComboBox()
        Me.cboDept = New System.Windows.Forms.ComboBox()
        Me.lblTankNotes = New System.Windows.Forms.Label()
        Me.lblTankName = New System.Windows.Forms.Label()
        Me.txtTankNotes = New System.Windows.Forms.TextBox()
        Me.txtTankName = New System.Windows.Forms.TextBox()
        Me.dgvTanks = New System.Windows.Forms.DataGridView()
        Me.tabChemicalAnalysis = New System.Windows.Forms.TabPage()
        Me.tabSolutionAnalysis = New System.Windows.Forms.TabControl()
        Me.tabAnalysis = New System.Windows.Forms.TabPage()
        Me.chkRecordZeroValues = New System.Windows.Forms.CheckBox()
        Me.chkPrintPreview = New System.Windows.Forms.CheckBox()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.btnCalculateAdditions = New System.Windows.Forms.Button()
        Me.btnDeleteAnalysisRecord = New System.Windows.Forms.Button()
        Me.btnResetChemicalAnalysis = New System.Windows.Forms.Button()
        Me.btnSaveChemicalAnaysis = New System.Windows.Forms.Button()
        Me.btnExitChemicalAnalysis = New System.Windows.Forms.Button()
        Me.lblAnalyst = New System.Windows.Forms.Label()
        Me.txtAnalyst = New System.Windows.Forms.TextBox()
        Me.dgvChemicalsToAnalyse = New System.Windows.Forms.DataGridView()
        Me.colANid = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colChemical = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colOmn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colIMN = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colImx = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colOmx = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colResult = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colUnit = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAddition = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.colAddVal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAddUnit = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTotal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTotalUnit = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colNotes = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lblAnSolutionNotes = New System.Windows.Forms.Label()
        Me.txtAnSolutionNotes = New System.Windows.Forms.TextBox()
        Me.lblAnTankNotes = New System.Windows.Forms.Label()
        Me.txtAnTankNotes = New System.Windows.Forms.TextBox()
        Me.lblL = New System.Windows.Forms.Label()
        Me.lblTankVolume = New System.Windows.Forms.Label()
        Me.lblANTankName = New System.Windows.Forms.Label()
        Me.lblAnTankSolution = New System.Windows.Forms.Label()
        Me.lblTankProcess = New System.Windows.Forms.Label()
        Me.lblTankDept = New System.Windows.Forms.Label()
        Me.lblAnTankType = New System.Windows.Forms.Label()
        Me.txtTankDept = New System.Windows.Forms.TextBox()
        Me.txtTankProcess = New System.Windows.Forms.TextBox()
        Me.txtTankVolume = New System.Windows.Forms.TextBox()
        Me.txtTankType = New System.Windows.Forms.TextBox()
        Me.txtTankSolution = New System.Windows.Forms.TextBox()
        Me.cboTank = New System.Windows.Forms.ComboBox()
        Me.txtAnalysisDate = New System.Windows.Forms.TextBox()
        Me.txtAnalysisNo = New System.Windows.Forms.TextBox()
        Me.tabAnalysisHistory = New System.Windows.Forms.TabPage()
        Me.btnEditAnalysis = New System.Windows.Forms.Button()
        Me.dgvAnalysisHistory = New System.Windows.Forms.DataGridView()
        Me.tmrAnalysisEdit = New System.Windows.Forms.Timer(Me.components)
        Me.ppdPrintPreview = New System.Windows.Forms.PrintPreviewDialog()
        Me.pdgPrint = New System.Windows.Forms.PrintDialog()
        Me.lblUKReach = New System.Windows.Forms.Label()
        Me.lblReach = New System.Windows.Forms.Label()
        Me.tabChemical.SuspendLayout()
        Me.tabChemicalProducts.SuspendLayout()
        CType(Me.dgvProducts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabProcessSolutions.SuspendLayout()
        Me.pnlProcessChemistry.SuspendLayout()
        CType(Me.dgvSolutionChemistry, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSolution.SuspendLayout()
        CType(Me.dgvSolution, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabProcessTanks.SuspendLayout()
        CType(Me.dgvTanks, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabChemicalAnalysis.SuspendLayout()
        Me.tabSolutionAnalysis.SuspendLayout()
        Me.tabAnalysis.SuspendLayout()
        CType(Me.dgvChemicalsToAnalyse, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabAnalysisHistory.SuspendLayout()
        CType(Me.dgvAnalysisHistory, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tabChemical
        '
        Me.tabChemical.Controls.Add(Me.tabChemicalProducts)
        Me.tabChemical.Controls.Add(Me.tabProcessSolutions)
        Me.tabChemical.Controls.Add(Me.tabProcessTanks)
        Me.tabChemical.Controls.Add(Me.tabChemicalAnalysis)
        Me.tabChemical.Location = New System.Drawing.Point(5, 5)
        Me.tabChemical.Name = "tabChemical"
        Me.tabChemical.SelectedIndex = 0
        Me.tabChemical.Size = New System.Drawing.Size(1200, 670)
        Me.tabChemical.TabIndex = 0
        '
        'tabChemicalProducts
        '
        Me.tabChemicalProducts.BackColor = System.Drawing.Color.LightSteelBlue
        Me.tabChemicalProducts.Controls.Add(Me.lblReach)
        Me.tabChemicalProducts.Controls.Add(Me.lblUKReach)
        Me.tabChemicalProducts.Controls.Add(Me.lblECList)
        Me.tabChemicalProducts.Controls.Add(Me.txtECList)
        Me.tabChemicalProducts.Controls.Add(Me.lblCAS)
        Me.tabChemicalProducts.Controls.Add(Me.txtCAS)
        Me.tabChemicalProducts.Controls.Add(Me.Label1)
        Me.tabChemicalProducts.Controls.Add(Me.cboProducts)
        Me.tabChemicalProducts.Controls.Add(Me.btnExitProducts)
        Me.tabChemicalProducts.Controls.Add(Me.btnDeleteProduct)
        Me.tabChemicalProducts.Controls.Add(Me.btnResetProducts)
        Me.tabChemicalProducts.Controls.Add(Me.btnSaveProduct)
        Me.tabChemicalProducts.Controls.Add(Me.lblProductNotes)
        Me.tabChemicalProducts.Controls.Add(Me.lblProductName)
        Me.tabChemicalProducts.Controls.Add(Me.txtProductNotes)
        Me.tabChemicalProducts.Controls.Add(Me.txtProductName)
        Me.tabChemicalProducts.Controls.Add(Me.dgvProducts)
        Me.tabChemicalProducts.Location = New System.Drawing.Point(4, 22)
        Me.tabChemicalProducts.Name = "tabChemicalProducts"
        Me.tabChemicalProducts.Padding = New System.Windows.Forms.Padding(3)
        Me.tabChemicalProducts.Size = New System.Drawing.Size(1192, 644)
        Me.tabChemicalProducts.TabIndex = 0
        Me.tabChemicalProducts.Text = "Chemicals"
        '
        'lblECList
        '
        Me.lblECList.AutoSize = True
        Me.lblECList.Location = New System.Drawing.Point(487, 495)
        Me.lblECList.Name = "lblECList"
        Me.lblECList.Size = New System.Drawing.Size(66, 13)
        Me.lblECList.TabIndex = 14
        Me.lblECList.Text = "EC / List no."
        Me.lblECList.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtECList
        '
        Me.txtECList.Location = New System.Drawing.Point(559, 492)
        Me.txtECList.Name = "txtECList"
        Me.txtECList.Size = New System.Drawing.Size(110, 20)
        Me.txtECList.TabIndex = 13
        '
        'lblCAS
        '
        Me.lblCAS.AutoSize = True
        Me.lblCAS.Location = New System.Drawing.Point(507, 466)
        Me.lblCAS.Name = "lblCAS"
        Me.lblCAS.Size = New System.Drawing.Size(46, 13)
        Me.lblCAS.TabIndex = 12
        Me.lblCAS.Text = "CAS no."
        Me.lblCAS.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtCAS
        '
        Me.txtCAS.Location = New System.Drawing.Point(559, 463)
        Me.txtCAS.Name = "txtCAS"
        Me.txtCAS.Size = New System.Drawing.Size(110, 20)
        Me.txtCAS.TabIndex = 11
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(475, 550)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(78, 13)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Linked product"
        '
        'cboProducts
        '
        Me.cboProducts.FormattingEnabled = True
        Me.cboProducts.Location = New System.Drawing.Point(559, 547)
        Me.cboProducts.Name = "cboProducts"
        Me.cboProducts.Size = New System.Drawing.Size(400, 21)
        Me.cboProducts.TabIndex = 9
        '
        'btnExitProducts
        '
        Me.btnExitProducts.Location = New System.Drawing.Point(1090, 600)
        Me.btnExitProducts.Name = "btnExitProducts"
        Me.btnExitProducts.Size = New System.Drawing.Size(89, 33)
        Me.btnExitProducts.TabIndex = 8
        Me.btnExitProducts.Text = "Exit"
        Me.btnExitProducts.UseVisualStyleBackColor = True
        '
        'btnDeleteProduct
        '
        Me.btnDeleteProduct.Enabled = False
        Me.btnDeleteProduct.Location = New System.Drawing.Point(206, 596)
        Me.btnDeleteProduct.Name = "btnDeleteProduct"
        Me.btnDeleteProduct.Size = New System.Drawing.Size(54, 33)
        Me.btnDeleteProduct.TabIndex = 7
        Me.btnDeleteProduct.Text = "Delete"
        Me.btnDeleteProduct.UseVisualStyleBackColor = True
        '
        'btnResetProducts
        '
        Me.btnResetProducts.Location = New System.Drawing.Point(106, 596)
        Me.btnResetProducts.Name = "btnResetProducts"
        Me.btnResetProducts.Size = New System.Drawing.Size(50, 33)
        Me.btnResetProducts.TabIndex = 6
        Me.btnResetProducts.Text = "Reset"
        Me.btnResetProducts.UseVisualStyleBackColor = True
        '
        'btnSaveProduct
        '
        Me.btnSaveProduct.Location = New System.Drawing.Point(11, 596)
        Me.btnSaveProduct.Name = "btnSaveProduct"
        Me.btnSaveProduct.Size = New System.Drawing.Size(89, 33)
        Me.btnSaveProduct.TabIndex = 5
        Me.btnSaveProduct.Text = "Save"
        Me.btnSaveProduct.UseVisualStyleBackColor = True
        '
        'lblProductNotes
        '
        Me.lblProductNotes.AutoSize = True
        Me.lblProductNotes.Location = New System.Drawing.Point(6, 492)
        Me.lblProductNotes.Name = "lblProductNotes"
        Me.lblProductNotes.Size = New System.Drawing.Size(79, 13)
        Me.lblProductNotes.TabIndex = 4
        Me.lblProductNotes.Text = "Chemical notes"
        '
        'lblProductName
        '
        Me.lblProductName.AutoSize = True
        Me.lblProductName.Location = New System.Drawing.Point(8, 466)
        Me.lblProductName.Name = "lblProductName"
        Me.lblProductName.Size = New System.Drawing.Size(79, 13)
        Me.lblProductName.TabIndex = 3
        Me.lblProductName.Text = "Chemical name"
        '
        'txtProductNotes
        '
        Me.txtProductNotes.Location = New System.Drawing.Point(93, 489)
        Me.txtProductNotes.Multiline = True
        Me.txtProductNotes.Name = "txtProductNotes"
        Me.txtProductNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtProductNotes.Size = New System.Drawing.Size(376, 79)
        Me.txtProductNotes.TabIndex = 2
        '
        'txtProductName
        '
        Me.txtProductName.Location = New System.Drawing.Point(93, 463)
        Me.txtProductName.Name = "txtProductName"
        Me.txtProductName.Size = New System.Drawing.Size(376, 20)
        Me.txtProductName.TabIndex = 1
        '
        'dgvProducts
        '
        Me.dgvProducts.AllowUserToAddRows = False
        Me.dgvProducts.AllowUserToDeleteRows = False
        Me.dgvProducts.AllowUserToOrderColumns = True
        DataGridViewCellStyle91.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dgvProducts.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle91
        Me.dgvProducts.BackgroundColor = System.Drawing.Color.LightSteelBlue
        Me.dgvProducts.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvProducts.Location = New System.Drawing.Point(6, 6)
        Me.dgvProducts.Name = "dgvProducts"
        Me.dgvProducts.ReadOnly = True
        Me.dgvProducts.RowHeadersWidth = 28
        Me.dgvProducts.Size = New System.Drawing.Size(1179, 437)
        Me.dgvProducts.TabIndex = 0
        '
        'tabProcessSolutions
        '
        Me.tabProcessSolutions.BackColor = System.Drawing.Color.LightSteelBlue
        Me.tabProcessSolutions.Controls.Add(Me.pnlProcessChemistry)
        Me.tabProcessSolutions.Controls.Add(Me.pnlSolution)
        Me.tabProcessSolutions.Location = New System.Drawing.Point(4, 22)
        Me.tabProcessSolutions.Name = "tabProcessSolutions"
        Me.tabProcessSolutions.Padding = New System.Windows.Forms.Padding(3)
        Me.tabProcessSolutions.Size = New System.Drawing.Size(1192, 644)
        Me.tabProcessSolutions.TabIndex = 1
        Me.tabProcessSolutions.Text = "Process Solutions"
        '
        'pnlProcessChemistry
        '
        Me.pnlProcessChemistry.BackColor = System.Drawing.Color.LightGray
        Me.pnlProcessChemistry.Controls.Add(Me.lblSelectfromlist)
        Me.pnlProcessChemistry.Controls.Add(Me.btnDegree)
        Me.pnlProcessChemistry.Controls.Add(Me.btnExitProcessSolution)
        Me.pnlProcessChemistry.Controls.Add(Me.dgvSolutionChemistry)
        Me.pnlProcessChemistry.Controls.Add(Me.cboRangeUnits)
        Me.pnlProcessChemistry.Controls.Add(Me.btnDeleteProcessChemistry)
        Me.pnlProcessChemistry.Controls.Add(Me.btnResetProcessChemistry)
        Me.pnlProcessChemistry.Controls.Add(Me.lblChemicalNotes)
        Me.pnlProcessChemistry.Controls.Add(Me.btnSaveProcessChemistry)
        Me.pnlProcessChemistry.Controls.Add(Me.txtMnIR)
        Me.pnlProcessChemistry.Controls.Add(Me.lblChemical)
        Me.pnlProcessChemistry.Controls.Add(Me.txtMxIR)
        Me.pnlProcessChemistry.Controls.Add(Me.lblUnits)
        Me.pnlProcessChemistry.Controls.Add(Me.txtProcessChemistryNotes)
        Me.pnlProcessChemistry.Controls.Add(Me.txtMnOR)
        Me.pnlProcessChemistry.Controls.Add(Me.lblOMx)
        Me.pnlProcessChemistry.Controls.Add(Me.txtMxOR)
        Me.pnlProcessChemistry.Controls.Add(Me.lblIMx)
        Me.pnlProcessChemistry.Controls.Add(Me.cboChemical)
        Me.pnlProcessChemistry.Controls.Add(Me.lblIMn)
        Me.pnlProcessChemistry.Controls.Add(Me.lblOMn)
        Me.pnlProcessChemistry.Enabled = False
        Me.pnlProcessChemistry.Location = New System.Drawing.Point(590, 5)
        Me.pnlProcessChemistry.Name = "pnlProcessChemistry"
        Me.pnlProcessChemistry.Size = New System.Drawing.Size(594, 635)
        Me.pnlProcessChemistry.TabIndex = 35
        '
        'lblSelectfromlist
        '
        Me.lblSelectfromlist.AutoSize = True
        Me.lblSelectfromlist.Location = New System.Drawing.Point(140, 430)
        Me.lblSelectfromlist.Name = "lblSelectfromlist"
        Me.lblSelectfromlist.Size = New System.Drawing.Size(397, 13)
        Me.lblSelectfromlist.TabIndex = 35
        Me.lblSelectfromlist.Text = "Please select chemical / element from list. To add a new item use the Chemical ta" & _
    "b"
        '
        'btnDegree
        '
        Me.btnDegree.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDegree.Location = New System.Drawing.Point(560, 485)
        Me.btnDegree.Name = "btnDegree"
        Me.btnDegree.Size = New System.Drawing.Size(23, 22)
        Me.btnDegree.TabIndex = 34
        Me.btnDegree.Text = "°"
        Me.btnDegree.UseVisualStyleBackColor = True
        '
        'btnExitProcessSolution
        '
        Me.btnExitProcessSolution.Location = New System.Drawing.Point(493, 586)
        Me.btnExitProcessSolution.Name = "btnExitProcessSolution"
        Me.btnExitProcessSolution.Size = New System.Drawing.Size(89, 33)
        Me.btnExitProcessSolution.TabIndex = 33
        Me.btnExitProcessSolution.Text = "Exit"
        Me.btnExitProcessSolution.UseVisualStyleBackColor = True
        '
        'dgvSolutionChemistry
        '
        Me.dgvSolutionChemistry.AllowUserToAddRows = False
        Me.dgvSolutionChemistry.AllowUserToDeleteRows = False
        Me.dgvSolutionChemistry.AllowUserToOrderColumns = True
        DataGridViewCellStyle101.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dgvSolutionChemistry.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle101
        Me.dgvSolutionChemistry.BackgroundColor = System.Drawing.Color.LightSteelBlue
        Me.dgvSolutionChemistry.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvSolutionChemistry.Location = New System.Drawing.Point(3, 3)
        Me.dgvSolutionChemistry.Name = "dgvSolutionChemistry"
        Me.dgvSolutionChemistry.ReadOnly = True
        Me.dgvSolutionChemistry.RowHeadersWidth = 28
        Me.dgvSolutionChemistry.Size = New System.Drawing.Size(588, 422)
        Me.dgvSolutionChemistry.TabIndex = 12
        '
        'cboRangeUnits
        '
        Me.cboRangeUnits.FormattingEnabled = True
        Me.cboRangeUnits.Location = New System.Drawing.Point(440, 485)
        Me.cboRangeUnits.Name = "cboRangeUnits"
        Me.cboRangeUnits.Size = New System.Drawing.Size(118, 21)
        Me.cboRangeUnits.TabIndex = 12
        '
        'btnDeleteProcessChemistry
        '
        Me.btnDeleteProcessChemistry.Location = New System.Drawing.Point(248, 586)
        Me.btnDeleteProcessChemistry.Name = "btnDeleteProcessChemistry"
        Me.btnDeleteProcessChemistry.Size = New System.Drawing.Size(56, 33)
        Me.btnDeleteProcessChemistry.TabIndex = 25
        Me.btnDeleteProcessChemistry.Text = "Delete"
        Me.btnDeleteProcessChemistry.UseVisualStyleBackColor = True
        '
        'btnResetProcessChemistry
        '
        Me.btnResetProcessChemistry.Location = New System.Drawing.Point(164, 586)
        Me.btnResetProcessChemistry.Name = "btnResetProcessChemistry"
        Me.btnResetProcessChemistry.Size = New System.Drawing.Size(46, 33)
        Me.btnResetProcessChemistry.TabIndex = 24
        Me.btnResetProcessChemistry.Text = "Reset"
        Me.btnResetProcessChemistry.UseVisualStyleBackColor = True
        '
        'lblChemicalNotes
        '
        Me.lblChemicalNotes.AutoSize = True
        Me.lblChemicalNotes.Location = New System.Drawing.Point(13, 524)
        Me.lblChemicalNotes.Name = "lblChemicalNotes"
        Me.lblChemicalNotes.Size = New System.Drawing.Size(79, 13)
        Me.lblChemicalNotes.TabIndex = 32
        Me.lblChemicalNotes.Text = "Chemical notes"
        '
        'btnSaveProcessChemistry
        '
        Me.btnSaveProcessChemistry.Location = New System.Drawing.Point(16, 586)
        Me.btnSaveProcessChemistry.Name = "btnSaveProcessChemistry"
        Me.btnSaveProcessChemistry.Size = New System.Drawing.Size(142, 33)
        Me.btnSaveProcessChemistry.TabIndex = 23
        Me.btnSaveProcessChemistry.Text = "Save Solution Chemistry"
        Me.btnSaveProcessChemistry.UseVisualStyleBackColor = True
        '
        'txtMnIR
        '
        Me.txtMnIR.BackColor = System.Drawing.Color.Bisque
        Me.txtMnIR.Location = New System.Drawing.Point(180, 490)
        Me.txtMnIR.Name = "txtMnIR"
        Me.txtMnIR.Size = New System.Drawing.Size(56, 20)
        Me.txtMnIR.TabIndex = 9
        Me.txtMnIR.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblChemical
        '
        Me.lblChemical.AutoSize = True
        Me.lblChemical.Location = New System.Drawing.Point(10, 455)
        Me.lblChemical.Name = "lblChemical"
        Me.lblChemical.Size = New System.Drawing.Size(103, 13)
        Me.lblChemical.TabIndex = 31
        Me.lblChemical.Text = " Element for analysis"
        '
        'txtMxIR
        '
        Me.txtMxIR.BackColor = System.Drawing.Color.Bisque
        Me.txtMxIR.Location = New System.Drawing.Point(275, 490)
        Me.txtMxIR.Name = "txtMxIR"
        Me.txtMxIR.Size = New System.Drawing.Size(56, 20)
        Me.txtMxIR.TabIndex = 10
        Me.txtMxIR.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblUnits
        '
        Me.lblUnits.AutoSize = True
        Me.lblUnits.Location = New System.Drawing.Point(405, 490)
        Me.lblUnits.Name = "lblUnits"
        Me.lblUnits.Size = New System.Drawing.Size(31, 13)
        Me.lblUnits.TabIndex = 30
        Me.lblUnits.Text = "Units"
        '
        'txtProcessChemistryNotes
        '
        Me.txtProcessChemistryNotes.Location = New System.Drawing.Point(16, 540)
        Me.txtProcessChemistryNotes.Multiline = True
        Me.txtProcessChemistryNotes.Name = "txtProcessChemistryNotes"
        Me.txtProcessChemistryNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtProcessChemistryNotes.Size = New System.Drawing.Size(362, 40)
        Me.txtProcessChemistryNotes.TabIndex = 13
        '
        'txtMnOR
        '
        Me.txtMnOR.BackColor = System.Drawing.Color.LightPink
        Me.txtMnOR.Location = New System.Drawing.Point(120, 490)
        Me.txtMnOR.Name = "txtMnOR"
        Me.txtMnOR.Size = New System.Drawing.Size(56, 20)
        Me.txtMnOR.TabIndex = 8
        Me.txtMnOR.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblOMx
        '
        Me.lblOMx.AutoSize = True
        Me.lblOMx.Location = New System.Drawing.Point(338, 475)
        Me.lblOMx.Name = "lblOMx"
        Me.lblOMx.Size = New System.Drawing.Size(55, 13)
        Me.lblOMx.TabIndex = 29
        Me.lblOMx.Text = "Outer max"
        '
        'txtMxOR
        '
        Me.txtMxOR.BackColor = System.Drawing.Color.LightPink
        Me.txtMxOR.Location = New System.Drawing.Point(337, 490)
        Me.txtMxOR.Name = "txtMxOR"
        Me.txtMxOR.Size = New System.Drawing.Size(56, 20)
        Me.txtMxOR.TabIndex = 11
        Me.txtMxOR.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblIMx
        '
        Me.lblIMx.AutoSize = True
        Me.lblIMx.Location = New System.Drawing.Point(272, 475)
        Me.lblIMx.Name = "lblIMx"
        Me.lblIMx.Size = New System.Drawing.Size(53, 13)
        Me.lblIMx.TabIndex = 28
        Me.lblIMx.Text = "Inner max"
        '
        'cboChemical
        '
        Me.cboChemical.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboChemical.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboChemical.FormattingEnabled = True
        Me.cboChemical.Location = New System.Drawing.Point(115, 448)
        Me.cboChemical.Name = "cboChemical"
        Me.cboChemical.Size = New System.Drawing.Size(465, 21)
        Me.cboChemical.TabIndex = 7
        '
        'lblIMn
        '
        Me.lblIMn.AutoSize = True
        Me.lblIMn.Location = New System.Drawing.Point(177, 475)
        Me.lblIMn.Name = "lblIMn"
        Me.lblIMn.Size = New System.Drawing.Size(50, 13)
        Me.lblIMn.TabIndex = 27
        Me.lblIMn.Text = "Inner min"
        '
        'lblOMn
        '
        Me.lblOMn.AutoSize = True
        Me.lblOMn.Location = New System.Drawing.Point(117, 475)
        Me.lblOMn.Name = "lblOMn"
        Me.lblOMn.Size = New System.Drawing.Size(52, 13)
        Me.lblOMn.TabIndex = 26
        Me.lblOMn.Text = "Outer min"
        '
        'pnlSolution
        '
        Me.pnlSolution.BackColor = System.Drawing.Color.LightSteelBlue
        Me.pnlSolution.Controls.Add(Me.btnDeleteSolution)
        Me.pnlSolution.Controls.Add(Me.btnResetSolutions)
        Me.pnlSolution.Controls.Add(Me.lblDegC)
        Me.pnlSolution.Controls.Add(Me.txtSolutionName)
        Me.pnlSolution.Controls.Add(Me.txtMinpH)
        Me.pnlSolution.Controls.Add(Me.txtMaxpH)
        Me.pnlSolution.Controls.Add(Me.txtMinTemp)
        Me.pnlSolution.Controls.Add(Me.txtMaxTemp)
        Me.pnlSolution.Controls.Add(Me.lblSolutionName)
        Me.pnlSolution.Controls.Add(Me.lblpHRange)
        Me.pnlSolution.Controls.Add(Me.lblTempRange)
        Me.pnlSolution.Controls.Add(Me.txtSolutionNotes)
        Me.pnlSolution.Controls.Add(Me.btnSaveSolution)
        Me.pnlSolution.Controls.Add(Me.lblSolutionNotes)
        Me.pnlSolution.Controls.Add(Me.dgvSolution)
        Me.pnlSolution.Location = New System.Drawing.Point(6, 6)
        Me.pnlSolution.Name = "pnlSolution"
        Me.pnlSolution.Size = New System.Drawing.Size(569, 632)
        Me.pnlSolution.TabIndex = 34
        '
        'btnDeleteSolution
        '
        Me.btnDeleteSolution.Location = New System.Drawing.Point(200, 585)
        Me.btnDeleteSolution.Name = "btnDeleteSolution"
        Me.btnDeleteSolution.Size = New System.Drawing.Size(56, 33)
        Me.btnDeleteSolution.TabIndex = 34
        Me.btnDeleteSolution.Text = "Delete"
        Me.btnDeleteSolution.UseVisualStyleBackColor = True
        '
        'btnResetSolutions
        '
        Me.btnResetSolutions.Location = New System.Drawing.Point(147, 586)
        Me.btnResetSolutions.Name = "btnResetSolutions"
        Me.btnResetSolutions.Size = New System.Drawing.Size(46, 33)
        Me.btnResetSolutions.TabIndex = 21
        Me.btnResetSolutions.Text = "Reset"
        Me.btnResetSolutions.UseVisualStyleBackColor = True
        '
        'lblDegC
        '
        Me.lblDegC.AutoSize = True
        Me.lblDegC.Location = New System.Drawing.Point(218, 456)
        Me.lblDegC.Name = "lblDegC"
        Me.lblDegC.Size = New System.Drawing.Size(18, 13)
        Me.lblDegC.TabIndex = 33
        Me.lblDegC.Text = "°C"
        '
        'txtSolutionName
        '
        Me.txtSolutionName.Location = New System.Drawing.Point(95, 400)
        Me.txtSolutionName.Name = "txtSolutionName"
        Me.txtSolutionName.Size = New System.Drawing.Size(460, 20)
        Me.txtSolutionName.TabIndex = 1
        '
        'txtMinpH
        '
        Me.txtMinpH.Location = New System.Drawing.Point(95, 427)
        Me.txtMinpH.Name = "txtMinpH"
        Me.txtMinpH.Size = New System.Drawing.Size(46, 20)
        Me.txtMinpH.TabIndex = 2
        '
        'txtMaxpH
        '
        Me.txtMaxpH.Location = New System.Drawing.Point(166, 427)
        Me.txtMaxpH.Name = "txtMaxpH"
        Me.txtMaxpH.Size = New System.Drawing.Size(46, 20)
        Me.txtMaxpH.TabIndex = 3
        '
        'txtMinTemp
        '
        Me.txtMinTemp.Location = New System.Drawing.Point(95, 453)
        Me.txtMinTemp.Name = "txtMinTemp"
        Me.txtMinTemp.Size = New System.Drawing.Size(46, 20)
        Me.txtMinTemp.TabIndex = 4
        '
        'txtMaxTemp
        '
        Me.txtMaxTemp.Location = New System.Drawing.Point(166, 453)
        Me.txtMaxTemp.Name = "txtMaxTemp"
        Me.txtMaxTemp.Size = New System.Drawing.Size(46, 20)
        Me.txtMaxTemp.TabIndex = 5
        '
        'lblSolutionName
        '
        Me.lblSolutionName.AutoSize = True
        Me.lblSolutionName.Location = New System.Drawing.Point(15, 405)
        Me.lblSolutionName.Name = "lblSolutionName"
        Me.lblSolutionName.Size = New System.Drawing.Size(74, 13)
        Me.lblSolutionName.TabIndex = 7
        Me.lblSolutionName.Text = "Solution name"
        '
        'lblpHRange
        '
        Me.lblpHRange.AutoSize = True
        Me.lblpHRange.Location = New System.Drawing.Point(35, 430)
        Me.lblpHRange.Name = "lblpHRange"
        Me.lblpHRange.Size = New System.Drawing.Size(51, 13)
        Me.lblpHRange.TabIndex = 8
        Me.lblpHRange.Text = "pH range"
        '
        'lblTempRange
        '
        Me.lblTempRange.AutoSize = True
        Me.lblTempRange.Location = New System.Drawing.Point(22, 456)
        Me.lblTempRange.Name = "lblTempRange"
        Me.lblTempRange.Size = New System.Drawing.Size(64, 13)
        Me.lblTempRange.TabIndex = 9
        Me.lblTempRange.Text = "Temp range"
        '
        'txtSolutionNotes
        '
        Me.txtSolutionNotes.Location = New System.Drawing.Point(19, 501)
        Me.txtSolutionNotes.Multiline = True
        Me.txtSolutionNotes.Name = "txtSolutionNotes"
        Me.txtSolutionNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSolutionNotes.Size = New System.Drawing.Size(536, 79)
        Me.txtSolutionNotes.TabIndex = 6
        '
        'btnSaveSolution
        '
        Me.btnSaveSolution.Location = New System.Drawing.Point(19, 586)
        Me.btnSaveSolution.Name = "btnSaveSolution"
        Me.btnSaveSolution.Size = New System.Drawing.Size(122, 33)
        Me.btnSaveSolution.TabIndex = 22
        Me.btnSaveSolution.Text = "Save Solution Data"
        Me.btnSaveSolution.UseVisualStyleBackColor = True
        '
        'lblSolutionNotes
        '
        Me.lblSolutionNotes.AutoSize = True
        Me.lblSolutionNotes.Location = New System.Drawing.Point(22, 485)
        Me.lblSolutionNotes.Name = "lblSolutionNotes"
        Me.lblSolutionNotes.Size = New System.Drawing.Size(74, 13)
        Me.lblSolutionNotes.TabIndex = 11
        Me.lblSolutionNotes.Text = "Solution notes"
        '
        'dgvSolution
        '
        Me.dgvSolution.AllowUserToAddRows = False
        Me.dgvSolution.AllowUserToDeleteRows = False
        Me.dgvSolution.AllowUserToOrderColumns = True
        DataGridViewCellStyle102.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dgvSolution.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle102
        Me.dgvSolution.BackgroundColor = System.Drawing.Color.LightSteelBlue
        Me.dgvSolution.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvSolution.Location = New System.Drawing.Point(3, 3)
        Me.dgvSolution.Name = "dgvSolution"
        Me.dgvSolution.ReadOnly = True
        Me.dgvSolution.RowHeadersWidth = 28
        Me.dgvSolution.Size = New System.Drawing.Size(557, 392)
        Me.dgvSolution.TabIndex = 1
        '
        'tabProcessTanks
        '
        Me.tabProcessTanks.BackColor = System.Drawing.Color.LightSteelBlue
        Me.tabProcessTanks.Controls.Add(Me.btnExitTanks)
        Me.tabProcessTanks.Controls.Add(Me.btnDeleteTank)
        Me.tabProcessTanks.Controls.Add(Me.btnResetTank)
        Me.tabProcessTanks.Controls.Add(Me.btnSaveTank)
        Me.tabProcessTanks.Controls.Add(Me.lblVolL)
        Me.tabProcessTanks.Controls.Add(Me.lblHcm)
        Me.tabProcessTanks.Controls.Add(Me.lblWcm)
        Me.tabProcessTanks.Controls.Add(Me.lblLcm)
        Me.tabProcessTanks.Controls.Add(Me.lblHeight)
        Me.tabProcessTanks.Controls.Add(Me.lblWidth)
        Me.tabProcessTanks.Controls.Add(Me.lblLength)
        Me.tabProcessTanks.Controls.Add(Me.lblVolume)
        Me.tabProcessTanks.Controls.Add(Me.lblTankType)
        Me.tabProcessTanks.Controls.Add(Me.cboTankType)
        Me.tabProcessTanks.Controls.Add(Me.txtHeight)
        Me.tabProcessTanks.Controls.Add(Me.txtWidth)
        Me.tabProcessTanks.Controls.Add(Me.txtLength)
        Me.tabProcessTanks.Controls.Add(Me.txtVolume)
        Me.tabProcessTanks.Controls.Add(Me.lblTankSolution)
        Me.tabProcessTanks.Controls.Add(Me.lblProcess)
        Me.tabProcessTanks.Controls.Add(Me.lblDepartment)
        Me.tabProcessTanks.Controls.Add(Me.cboProcess)
        Me.tabProcessTanks.Controls.Add(Me.cboSolution)
        Me.tabProcessTanks.Controls.Add(Me.cboDept)
        Me.tabProcessTanks.Controls.Add(Me.lblTankNotes)
        Me.tabProcessTanks.Controls.Add(Me.lblTankName)
        Me.tabProcessTanks.Controls.Add(Me.txtTankNotes)
        Me.tabProcessTanks.Controls.Add(Me.txtTankName)
        Me.tabProcessTanks.Controls.Add(Me.dgvTanks)
        Me.tabProcessTanks.Location = New System.Drawing.Point(4, 22)
        Me.tabProcessTanks.Name = "tabProcessTanks"
        Me.tabProcessTanks.Padding = New System.Windows.Forms.Padding(3)
        Me.tabProcessTanks.Size = New System.Drawing.Size(1192, 644)
        Me.tabProcessTanks.TabIndex = 2
        Me.tabProcessTanks.Text = "Process Tanks"
        '
        'btnExitTanks
        '
        Me.btnExitTanks.Location = New System.Drawing.Point(1095, 605)
        Me.btnExitTanks.Name = "btnExitTanks"
        Me.btnExitTanks.Size = New System.Drawing.Size(89, 33)
        Me.btnExitTanks.TabIndex = 34
        Me.btnExitTanks.Text = "Exit"
        Me.btnExitTanks.UseVisualStyleBackColor = True
        '
        'btnDeleteTank
        '
        Me.btnDeleteTank.Enabled = False
        Me.btnDeleteTank.Location = New System.Drawing.Point(201, 605)
        Me.btnDeleteTank.Name = "btnDeleteTank"
        Me.btnDeleteTank.Size = New System.Drawing.Size(54, 33)
        Me.btnDeleteTank.TabIndex = 31
        Me.btnDeleteTank.Text = "Delete"
        Me.btnDeleteTank.UseVisualStyleBackColor = True
        '
        'btnResetTank
        '
        Me.btnResetTank.Location = New System.Drawing.Point(101, 605)
        Me.btnResetTank.Name = "btnResetTank"
        Me.btnResetTank.Size = New System.Drawing.Size(44, 33)
        Me.btnResetTank.TabIndex = 30
        Me.btnResetTank.Text = "Reset"
        Me.btnResetTank.UseVisualStyleBackColor = True
        '
        'btnSaveTank
        '
        Me.btnSaveTank.Location = New System.Drawing.Point(6, 605)
        Me.btnSaveTank.Name = "btnSaveTank"
        Me.btnSaveTank.Size = New System.Drawing.Size(89, 33)
        Me.btnSaveTank.TabIndex = 29
        Me.btnSaveTank.Text = "Save"
        Me.btnSaveTank.UseVisualStyleBackColor = True
        '
        'lblVolL
        '
        Me.lblVolL.AutoSize = True
        Me.lblVolL.Location = New System.Drawing.Point(926, 565)
        Me.lblVolL.Name = "lblVolL"
        Me.lblVolL.Size = New System.Drawing.Size(13, 13)
        Me.lblVolL.TabIndex = 28
        Me.lblVolL.Text = "L"
        '
        'lblHcm
        '
        Me.lblHcm.AutoSize = True
        Me.lblHcm.Location = New System.Drawing.Point(763, 591)
        Me.lblHcm.Name = "lblHcm"
        Me.lblHcm.Size = New System.Drawing.Size(23, 13)
        Me.lblHcm.TabIndex = 27
        Me.lblHcm.Text = "mm"
        '
        'lblWcm
        '
        Me.lblWcm.AutoSize = True
        Me.lblWcm.Location = New System.Drawing.Point(763, 564)
        Me.lblWcm.Name = "lblWcm"
        Me.lblWcm.Size = New System.Drawing.Size(23, 13)
        Me.lblWcm.TabIndex = 26
        Me.lblWcm.Text = "mm"
        '
        'lblLcm
        '
        Me.lblLcm.AutoSize = True
        Me.lblLcm.Location = New System.Drawing.Point(763, 539)
        Me.lblLcm.Name = "lblLcm"
        Me.lblLcm.Size = New System.Drawing.Size(23, 13)
        Me.lblLcm.TabIndex = 25
        Me.lblLcm.Text = "mm"
        '
        'lblHeight
        '
        Me.lblHeight.AutoSize = True
        Me.lblHeight.Location = New System.Drawing.Point(657, 591)
        Me.lblHeight.Name = "lblHeight"
        Me.lblHeight.Size = New System.Drawing.Size(38, 13)
        Me.lblHeight.TabIndex = 24
        Me.lblHeight.Text = "Height"
        '
        'lblWidth
        '
        Me.lblWidth.AutoSize = True
        Me.lblWidth.Location = New System.Drawing.Point(660, 565)
        Me.lblWidth.Name = "lblWidth"
        Me.lblWidth.Size = New System.Drawing.Size(35, 13)
        Me.lblWidth.TabIndex = 23
        Me.lblWidth.Text = "Width"
        '
        'lblLength
        '
        Me.lblLength.AutoSize = True
        Me.lblLength.Location = New System.Drawing.Point(655, 539)
        Me.lblLength.Name = "lblLength"
        Me.lblLength.Size = New System.Drawing.Size(40, 13)
        Me.lblLength.TabIndex = 22
        Me.lblLength.Text = "Length"
        '
        'lblVolume
        '
        Me.lblVolume.AutoSize = True
        Me.lblVolume.Location = New System.Drawing.Point(816, 565)
        Me.lblVolume.Name = "lblVolume"
        Me.lblVolume.Size = New System.Drawing.Size(42, 13)
        Me.lblVolume.TabIndex = 21
        Me.lblVolume.Text = "Volume"
        '
        'lblTankType
        '
        Me.lblTankType.AutoSize = True
        Me.lblTankType.Location = New System.Drawing.Point(640, 512)
        Me.lblTankType.Name = "lblTankType"
        Me.lblTankType.Size = New System.Drawing.Size(55, 13)
        Me.lblTankType.TabIndex = 20
        Me.lblTankType.Text = "Tank type"
        '
        'cboTankType
        '
        Me.cboTankType.FormattingEnabled = True
        Me.cboTankType.Location = New System.Drawing.Point(701, 509)
        Me.cboTankType.Name = "cboTankType"
        Me.cboTankType.Size = New System.Drawing.Size(258, 21)
        Me.cboTankType.TabIndex = 19
        '
        'txtHeight
        '
        Me.txtHeight.Location = New System.Drawing.Point(701, 588)
        Me.txtHeight.Name = "txtHeight"
        Me.txtHeight.Size = New System.Drawing.Size(56, 20)
        Me.txtHeight.TabIndex = 18
        Me.txtHeight.Text = "0"
        Me.txtHeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtWidth
        '
        Me.txtWidth.Location = New System.Drawing.Point(701, 562)
        Me.txtWidth.Name = "txtWidth"
        Me.txtWidth.Size = New System.Drawing.Size(56, 20)
        Me.txtWidth.TabIndex = 17
        Me.txtWidth.Text = "0"
        Me.txtWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtLength
        '
        Me.txtLength.Location = New System.Drawing.Point(701, 536)
        Me.txtLength.Name = "txtLength"
        Me.txtLength.Size = New System.Drawing.Size(56, 20)
        Me.txtLength.TabIndex = 16
        Me.txtLength.Text = "0"
        Me.txtLength.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtVolume
        '
        Me.txtVolume.Location = New System.Drawing.Point(864, 562)
        Me.txtVolume.Name = "txtVolume"
        Me.txtVolume.Size = New System.Drawing.Size(56, 20)
        Me.txtVolume.TabIndex = 15
        Me.txtVolume.Text = "0"
        Me.txtVolume.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTankSolution
        '
        Me.lblTankSolution.AutoSize = True
        Me.lblTankSolution.Location = New System.Drawing.Point(33, 484)
        Me.lblTankSolution.Name = "lblTankSolution"
        Me.lblTankSolution.Size = New System.Drawing.Size(45, 13)
        Me.lblTankSolution.TabIndex = 14
        Me.lblTankSolution.Text = "Solution"
        '
        'lblProcess
        '
        Me.lblProcess.AutoSize = True
        Me.lblProcess.Location = New System.Drawing.Point(650, 480)
        Me.lblProcess.Name = "lblProcess"
        Me.lblProcess.Size = New System.Drawing.Size(45, 13)
        Me.lblProcess.TabIndex = 13
        Me.lblProcess.Text = "Process"
        '
        'lblDepartment
        '
        Me.lblDepartment.AutoSize = True
        Me.lblDepartment.Location = New System.Drawing.Point(581, 450)
        Me.lblDepartment.Name = "lblDepartment"
        Me.lblDepartment.Size = New System.Drawing.Size(114, 13)
        Me.lblDepartment.TabIndex = 12
        Me.lblDepartment.Text = "Department / Location"
        '
        'cboProcess
        '
        Me.cboProcess.FormattingEnabled = True
        Me.cboProcess.Location = New System.Drawing.Point(701, 477)
        Me.cboProcess.Name = "cboProcess"
        Me.cboProcess.Size = New System.Drawing.Size(258, 21)
        Me.cboProcess.TabIndex = 11
        '
        'cboSolution
        '
        Me.cboSolution.FormattingEnabled = True
        Me.cboSolution.Location = New System.Drawing.Point(84, 481)
        Me.cboSolution.Name = "cboSolution"
        Me.cboSolution.Size = New System.Drawing.Size(445, 21)
        Me.cboSolution.TabIndex = 10
        '
        'cboDept
        '
        Me.cboDept.FormattingEnabled = True
        Me.cboDept.Location = New System.Drawing.Point(701, 446)
        Me.cboDept.Name = "cboDept"
        Me.cboDept.Size = New System.Drawing.Size(258, 21)
        Me.cboDept.TabIndex = 9
        '
        'lblTankNotes
        '
        Me.lblTankNotes.AutoSize = True
        Me.lblTankNotes.Location = New System.Drawing.Point(17, 535)
        Me.lblTankNotes.Name = "lblTankNotes"
        Me.lblTankNotes.Size = New System.Drawing.Size(61, 13)
        Me.lblTankNotes.TabIndex = 8
        Me.lblTankNotes.Text = "Tank notes"
        '
        'lblTankName
        '
        Me.lblTankName.AutoSize = True
        Me.lblTankName.Location = New System.Drawing.Point(17, 449)
        Me.lblTankName.Name = "lblTankName"
        Me.lblTankName.Size = New System.Drawing.Size(61, 13)
        Me.lblTankName.TabIndex = 7
        Me.lblTankName.Text = "Tank name"
        '
        'txtTankNotes
        '
        Me.txtTankNotes.Location = New System.Drawing.Point(84, 535)
        Me.txtTankNotes.Multiline = True
        Me.txtTankNotes.Name = "txtTankNotes"
        Me.txtTankNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtTankNotes.Size = New System.Drawing.Size(376, 32)
        Me.txtTankNotes.TabIndex = 6
        '
        'txtTankName
        '
        Me.txtTankName.Location = New System.Drawing.Point(84, 445)
        Me.txtTankName.Name = "txtTankName"
        Me.txtTankName.Size = New System.Drawing.Size(445, 20)
        Me.txtTankName.TabIndex = 5
        '
        'dgvTanks
        '
        Me.dgvTanks.AllowUserToAddRows = False
        Me.dgvTanks.AllowUserToDeleteRows = False
        Me.dgvTanks.AllowUserToOrderColumns = True
        DataGridViewCellStyle103.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dgvTanks.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle103
        Me.dgvTanks.BackgroundColor = System.Drawing.Color.LightSteelBlue
        Me.dgvTanks.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvTanks.Location = New System.Drawing.Point(3, 3)
        Me.dgvTanks.Name = "dgvTanks"
        Me.dgvTanks.ReadOnly = True
        Me.dgvTanks.RowHeadersWidth = 28
        Me.dgvTanks.Size = New System.Drawing.Size(1182, 437)
        Me.dgvTanks.TabIndex = 1
        '
        'tabChemicalAnalysis
        '
        Me.tabChemicalAnalysis.BackColor = System.Drawing.Color.LightSteelBlue
        Me.tabChemicalAnalysis.Controls.Add(Me.tabSolutionAnalysis)
        Me.tabChemicalAnalysis.Location = New System.Drawing.Point(4, 22)
        Me.tabChemicalAnalysis.Name = "tabChemicalAnalysis"
        Me.tabChemicalAnalysis.Padding = New System.Windows.Forms.Padding(3)
        Me.tabChemicalAnalysis.Size = New System.Drawing.Size(1192, 644)
        Me.tabChemicalAnalysis.TabIndex = 3
        Me.tabChemicalAnalysis.Text = "Chemical Analysis"
        '
        'tabSolutionAnalysis
        '
        Me.tabSolutionAnalysis.Controls.Add(Me.tabAnalysis)
        Me.tabSolutionAnalysis.Controls.Add(Me.tabAnalysisHistory)
        Me.tabSolutionAnalysis.Location = New System.Drawing.Point(0, 0)
        Me.tabSolutionAnalysis.Name = "tabSolutionAnalysis"
        Me.tabSolutionAnalysis.SelectedIndex = 0
        Me.tabSolutionAnalysis.Size = New System.Drawing.Size(1190, 640)
        Me.tabSolutionAnalysis.TabIndex = 0
        '
        'tabAnalysis
        '
        Me.tabAnalysis.BackColor = System.Drawing.Color.LightSteelBlue
        Me.tabAnalysis.Controls.Add(Me.chkRecordZeroValues)
        Me.tabAnalysis.Controls.Add(Me.chkPrintPreview)
        Me.tabAnalysis.Controls.Add(Me.btnPrint)
        Me.tabAnalysis.Controls.Add(Me.btnCalculateAdditions)
        Me.tabAnalysis.Controls.Add(Me.btnDeleteAnalysisRecord)
        Me.tabAnalysis.Controls.Add(Me.btnResetChemicalAnalysis)
        Me.tabAnalysis.Controls.Add(Me.btnSaveChemicalAnaysis)
        Me.tabAnalysis.Controls.Add(Me.btnExitChemicalAnalysis)
        Me.tabAnalysis.Controls.Add(Me.lblAnalyst)
        Me.tabAnalysis.Controls.Add(Me.txtAnalyst)
        Me.tabAnalysis.Controls.Add(Me.dgvChemicalsToAnalyse)
        Me.tabAnalysis.Controls.Add(Me.lblAnSolutionNotes)
        Me.tabAnalysis.Controls.Add(Me.txtAnSolutionNotes)
        Me.tabAnalysis.Controls.Add(Me.lblAnTankNotes)
        Me.tabAnalysis.Controls.Add(Me.txtAnTankNotes)
        Me.tabAnalysis.Controls.Add(Me.lblL)
        Me.tabAnalysis.Controls.Add(Me.lblTankVolume)
        Me.tabAnalysis.Controls.Add(Me.lblANTankName)
        Me.tabAnalysis.Controls.Add(Me.lblAnTankSolution)
        Me.tabAnalysis.Controls.Add(Me.lblTankProcess)
        Me.tabAnalysis.Controls.Add(Me.lblTankDept)
        Me.tabAnalysis.Controls.Add(Me.lblAnTankType)
        Me.tabAnalysis.Controls.Add(Me.txtTankDept)
        Me.tabAnalysis.Controls.Add(Me.txtTankProcess)
        Me.tabAnalysis.Controls.Add(Me.txtTankVolume)
        Me.tabAnalysis.Controls.Add(Me.txtTankType)
        Me.tabAnalysis.Controls.Add(Me.txtTankSolution)
        Me.tabAnalysis.Controls.Add(Me.cboTank)
        Me.tabAnalysis.Controls.Add(Me.txtAnalysisDate)
        Me.tabAnalysis.Controls.Add(Me.txtAnalysisNo)
        Me.tabAnalysis.Location = New System.Drawing.Point(4, 22)
        Me.tabAnalysis.Name = "tabAnalysis"
        Me.tabAnalysis.Padding = New System.Windows.Forms.Padding(3)
        Me.tabAnalysis.Size = New System.Drawing.Size(1182, 614)
        Me.tabAnalysis.TabIndex = 0
        Me.tabAnalysis.Text = "Analyse Solutions"
        '
        'chkRecordZeroValues
        '
        Me.chkRecordZeroValues.AutoSize = True
        Me.chkRecordZeroValues.Checked = True
        Me.chkRecordZeroValues.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkRecordZeroValues.Location = New System.Drawing.Point(9, 549)
        Me.chkRecordZeroValues.Name = "chkRecordZeroValues"
        Me.chkRecordZeroValues.Size = New System.Drawing.Size(146, 17)
        Me.chkRecordZeroValues.TabIndex = 82
        Me.chkRecordZeroValues.Text = "Record zero value results"
        Me.chkRecordZeroValues.UseVisualStyleBackColor = True
        '
        'chkPrintPreview
        '
        Me.chkPrintPreview.AutoSize = True
        Me.chkPrintPreview.Location = New System.Drawing.Point(381, 549)
        Me.chkPrintPreview.Name = "chkPrintPreview"
        Me.chkPrintPreview.Size = New System.Drawing.Size(87, 17)
        Me.chkPrintPreview.TabIndex = 80
        Me.chkPrintPreview.Text = "Print preview"
        Me.chkPrintPreview.UseVisualStyleBackColor = True
        '
        'btnPrint
        '
        Me.btnPrint.Enabled = False
        Me.btnPrint.Location = New System.Drawing.Point(378, 572)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(61, 33)
        Me.btnPrint.TabIndex = 40
        Me.btnPrint.Text = "Print"
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'btnCalculateAdditions
        '
        Me.btnCalculateAdditions.Location = New System.Drawing.Point(630, 575)
        Me.btnCalculateAdditions.Name = "btnCalculateAdditions"
        Me.btnCalculateAdditions.Size = New System.Drawing.Size(105, 33)
        Me.btnCalculateAdditions.TabIndex = 39
        Me.btnCalculateAdditions.Text = "Calculate additions"
        Me.btnCalculateAdditions.UseVisualStyleBackColor = True
        '
        'btnDeleteAnalysisRecord
        '
        Me.btnDeleteAnalysisRecord.Location = New System.Drawing.Point(224, 572)
        Me.btnDeleteAnalysisRecord.Name = "btnDeleteAnalysisRecord"
        Me.btnDeleteAnalysisRecord.Size = New System.Drawing.Size(148, 33)
        Me.btnDeleteAnalysisRecord.TabIndex = 38
        Me.btnDeleteAnalysisRecord.Text = "Delete Analysis Record"
        Me.btnDeleteAnalysisRecord.UseVisualStyleBackColor = True
        '
        'btnResetChemicalAnalysis
        '
        Me.btnResetChemicalAnalysis.Location = New System.Drawing.Point(152, 572)
        Me.btnResetChemicalAnalysis.Name = "btnResetChemicalAnalysis"
        Me.btnResetChemicalAnalysis.Size = New System.Drawing.Size(66, 33)
        Me.btnResetChemicalAnalysis.TabIndex = 37
        Me.btnResetChemicalAnalysis.Text = "Reset"
        Me.btnResetChemicalAnalysis.UseVisualStyleBackColor = True
        '
        'btnSaveChemicalAnaysis
        '
        Me.btnSaveChemicalAnaysis.Location = New System.Drawing.Point(8, 572)
        Me.btnSaveChemicalAnaysis.Name = "btnSaveChemicalAnaysis"
        Me.btnSaveChemicalAnaysis.Size = New System.Drawing.Size(138, 33)
        Me.btnSaveChemicalAnaysis.TabIndex = 36
        Me.btnSaveChemicalAnaysis.Text = "Save Chemical Analysis"
        Me.btnSaveChemicalAnaysis.UseVisualStyleBackColor = True
        '
        'btnExitChemicalAnalysis
        '
        Me.btnExitChemicalAnalysis.Location = New System.Drawing.Point(1105, 570)
        Me.btnExitChemicalAnalysis.Name = "btnExitChemicalAnalysis"
        Me.btnExitChemicalAnalysis.Size = New System.Drawing.Size(55, 33)
        Me.btnExitChemicalAnalysis.TabIndex = 35
        Me.btnExitChemicalAnalysis.Text = "Exit"
        Me.btnExitChemicalAnalysis.UseVisualStyleBackColor = True
        '
        'lblAnalyst
        '
        Me.lblAnalyst.AutoSize = True
        Me.lblAnalyst.Location = New System.Drawing.Point(788, 84)
        Me.lblAnalyst.Name = "lblAnalyst"
        Me.lblAnalyst.Size = New System.Drawing.Size(72, 13)
        Me.lblAnalyst.TabIndex = 32
        Me.lblAnalyst.Text = "Analyst / user"
        '
        'txtAnalyst
        '
        Me.txtAnalyst.Enabled = False
        Me.txtAnalyst.Location = New System.Drawing.Point(780, 100)
        Me.txtAnalyst.Name = "txtAnalyst"
        Me.txtAnalyst.Size = New System.Drawing.Size(149, 20)
        Me.txtAnalyst.TabIndex = 31
        '
        'dgvChemicalsToAnalyse
        '
        Me.dgvChemicalsToAnalyse.AllowUserToAddRows = False
        Me.dgvChemicalsToAnalyse.AllowUserToDeleteRows = False
        DataGridViewCellStyle104.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dgvChemicalsToAnalyse.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle104
        Me.dgvChemicalsToAnalyse.BackgroundColor = System.Drawing.Color.LightSteelBlue
        Me.dgvChemicalsToAnalyse.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle105.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle105.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle105.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle105.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle105.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle105.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle105.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvChemicalsToAnalyse.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle105
        Me.dgvChemicalsToAnalyse.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvChemicalsToAnalyse.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colANid, Me.colID, Me.colChemical, Me.colOmn, Me.colIMN, Me.colImx, Me.colOmx, Me.colResult, Me.colUnit, Me.colAddition, Me.colAddVal, Me.colAddUnit, Me.colTotal, Me.colTotalUnit, Me.colNotes})
        Me.dgvChemicalsToAnalyse.Location = New System.Drawing.Point(10, 129)
        Me.dgvChemicalsToAnalyse.Name = "dgvChemicalsToAnalyse"
        Me.dgvChemicalsToAnalyse.RowHeadersVisible = False
        Me.dgvChemicalsToAnalyse.RowHeadersWidth = 28
        Me.dgvChemicalsToAnalyse.Size = New System.Drawing.Size(1155, 406)
        Me.dgvChemicalsToAnalyse.TabIndex = 30
        '
        'colANid
        '
        Me.colANid.HeaderText = "AN"
        Me.colANid.Name = "colANid"
        Me.colANid.ReadOnly = True
        Me.colANid.Visible = False
        '
        'colID
        '
        Me.colID.HeaderText = "ID"
        Me.colID.Name = "colID"
        Me.colID.Visible = False
        Me.colID.Width = 50
        '
        'colChemical
        '
        Me.colChemical.HeaderText = "CHEMICAL"
        Me.colChemical.Name = "colChemical"
        Me.colChemical.ReadOnly = True
        Me.colChemical.Width = 200
        '
        'colOmn
        '
        DataGridViewCellStyle106.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle106.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle106.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle106.SelectionForeColor = System.Drawing.Color.White
        Me.colOmn.DefaultCellStyle = DataGridViewCellStyle106
        Me.colOmn.HeaderText = "OMN"
        Me.colOmn.MaxInputLength = 20
        Me.colOmn.Name = "colOmn"
        Me.colOmn.ReadOnly = True
        Me.colOmn.Width = 35
        '
        'colIMN
        '
        DataGridViewCellStyle107.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle107.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle107.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.colIMN.DefaultCellStyle = DataGridViewCellStyle107
        Me.colIMN.HeaderText = "IMN"
        Me.colIMN.Name = "colIMN"
        Me.colIMN.ReadOnly = True
        Me.colIMN.Width = 40
        '
        'colImx
        '
        DataGridViewCellStyle108.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle108.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle108.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.colImx.DefaultCellStyle = DataGridViewCellStyle108
        Me.colImx.HeaderText = "IMX"
        Me.colImx.Name = "colImx"
        Me.colImx.ReadOnly = True
        Me.colImx.Width = 40
        '
        'colOmx
        '
        DataGridViewCellStyle109.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle109.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle109.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.colOmx.DefaultCellStyle = DataGridViewCellStyle109
        Me.colOmx.HeaderText = "OMX"
        Me.colOmx.Name = "colOmx"
        Me.colOmx.ReadOnly = True
        Me.colOmx.Width = 40
        '
        'colResult
        '
        DataGridViewCellStyle110.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle110.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle110.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle110.ForeColor = System.Drawing.Color.DarkGreen
        DataGridViewCellStyle110.SelectionBackColor = System.Drawing.Color.Green
        Me.colResult.DefaultCellStyle = DataGridViewCellStyle110
        Me.colResult.HeaderText = "RESULT"
        Me.colResult.MaxInputLength = 10
        Me.colResult.Name = "colResult"
        Me.colResult.ToolTipText = "Enter analysis result in this column"
        Me.colResult.Width = 45
        '
        'colUnit
        '
        Me.colUnit.HeaderText = "UNIT"
        Me.colUnit.MaxInputLength = 20
        Me.colUnit.Name = "colUnit"
        Me.colUnit.ReadOnly = True
        Me.colUnit.Width = 50
        '
        'colAddition
        '
        DataGridViewCellStyle111.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colAddition.DefaultCellStyle = DataGridViewCellStyle111
        Me.colAddition.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.colAddition.HeaderText = "ADD"
        Me.colAddition.Name = "colAddition"
        Me.colAddition.Width = 200
        '
        'colAddVal
        '
        DataGridViewCellStyle112.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colAddVal.DefaultCellStyle = DataGridViewCellStyle112
        Me.colAddVal.HeaderText = "VALUE"
        Me.colAddVal.MaxInputLength = 20
        Me.colAddVal.Name = "colAddVal"
        Me.colAddVal.Width = 40
        '
        'colAddUnit
        '
        Me.colAddUnit.HeaderText = "UNIT"
        Me.colAddUnit.MaxInputLength = 20
        Me.colAddUnit.Name = "colAddUnit"
        Me.colAddUnit.Width = 50
        '
        'colTotal
        '
        DataGridViewCellStyle113.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colTotal.DefaultCellStyle = DataGridViewCellStyle113
        Me.colTotal.HeaderText = "TOTAL"
        Me.colTotal.Name = "colTotal"
        Me.colTotal.Width = 40
        '
        'colTotalUnit
        '
        Me.colTotalUnit.HeaderText = "UNIT"
        Me.colTotalUnit.MaxInputLength = 20
        Me.colTotalUnit.Name = "colTotalUnit"
        Me.colTotalUnit.Width = 50
        '
        'colNotes
        '
        Me.colNotes.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle114.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colNotes.DefaultCellStyle = DataGridViewCellStyle114
        Me.colNotes.HeaderText = "NOTE"
        Me.colNotes.MaxInputLength = 255
        Me.colNotes.Name = "colNotes"
        '
        'lblAnSolutionNotes
        '
        Me.lblAnSolutionNotes.AutoSize = True
        Me.lblAnSolutionNotes.Location = New System.Drawing.Point(378, 91)
        Me.lblAnSolutionNotes.Name = "lblAnSolutionNotes"
        Me.lblAnSolutionNotes.Size = New System.Drawing.Size(74, 13)
        Me.lblAnSolutionNotes.TabIndex = 29
        Me.lblAnSolutionNotes.Text = "Solution notes"
        '
        'txtAnSolutionNotes
        '
        Me.txtAnSolutionNotes.Location = New System.Drawing.Point(458, 88)
        Me.txtAnSolutionNotes.Multiline = True
        Me.txtAnSolutionNotes.Name = "txtAnSolutionNotes"
        Me.txtAnSolutionNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtAnSolutionNotes.Size = New System.Drawing.Size(301, 32)
        Me.txtAnSolutionNotes.TabIndex = 28
        '
        'lblAnTankNotes
        '
        Me.lblAnTankNotes.AutoSize = True
        Me.lblAnTankNotes.Location = New System.Drawing.Point(-1, 91)
        Me.lblAnTankNotes.Name = "lblAnTankNotes"
        Me.lblAnTankNotes.Size = New System.Drawing.Size(61, 13)
        Me.lblAnTankNotes.TabIndex = 27
        Me.lblAnTankNotes.Text = "Tank notes"
        '
        'txtAnTankNotes
        '
        Me.txtAnTankNotes.Location = New System.Drawing.Point(66, 91)
        Me.txtAnTankNotes.Multiline = True
        Me.txtAnTankNotes.Name = "txtAnTankNotes"
        Me.txtAnTankNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtAnTankNotes.Size = New System.Drawing.Size(306, 32)
        Me.txtAnTankNotes.TabIndex = 26
        '
        'lblL
        '
        Me.lblL.AutoSize = True
        Me.lblL.Location = New System.Drawing.Point(885, 42)
        Me.lblL.Name = "lblL"
        Me.lblL.Size = New System.Drawing.Size(13, 13)
        Me.lblL.TabIndex = 25
        Me.lblL.Text = "L"
        '
        'lblTankVolume
        '
        Me.lblTankVolume.AutoSize = True
        Me.lblTankVolume.Location = New System.Drawing.Point(767, 42)
        Me.lblTankVolume.Name = "lblTankVolume"
        Me.lblTankVolume.Size = New System.Drawing.Size(42, 13)
        Me.lblTankVolume.TabIndex = 24
        Me.lblTankVolume.Text = "Volume"
        '
        'lblANTankName
        '
        Me.lblANTankName.AutoSize = True
        Me.lblANTankName.Location = New System.Drawing.Point(119, 15)
        Me.lblANTankName.Name = "lblANTankName"
        Me.lblANTankName.Size = New System.Drawing.Size(61, 13)
        Me.lblANTankName.TabIndex = 23
        Me.lblANTankName.Text = "Tank name"
        '
        'lblAnTankSolution
        '
        Me.lblAnTankSolution.AutoSize = True
        Me.lblAnTankSolution.Location = New System.Drawing.Point(394, 68)
        Me.lblAnTankSolution.Name = "lblAnTankSolution"
        Me.lblAnTankSolution.Size = New System.Drawing.Size(45, 13)
        Me.lblAnTankSolution.TabIndex = 22
        Me.lblAnTankSolution.Text = "Solution"
        '
        'lblTankProcess
        '
        Me.lblTankProcess.AutoSize = True
        Me.lblTankProcess.Location = New System.Drawing.Point(394, 45)
        Me.lblTankProcess.Name = "lblTankProcess"
        Me.lblTankProcess.Size = New System.Drawing.Size(45, 13)
        Me.lblTankProcess.TabIndex = 21
        Me.lblTankProcess.Text = "Process"
        '
        'lblTankDept
        '
        Me.lblTankDept.AutoSize = True
        Me.lblTankDept.Location = New System.Drawing.Point(30, 68)
        Me.lblTankDept.Name = "lblTankDept"
        Me.lblTankDept.Size = New System.Drawing.Size(30, 13)
        Me.lblTankDept.TabIndex = 20
        Me.lblTankDept.Text = "Dept"
        '
        'lblAnTankType
        '
        Me.lblAnTankType.AutoSize = True
        Me.lblAnTankType.Location = New System.Drawing.Point(5, 42)
        Me.lblAnTankType.Name = "lblAnTankType"
        Me.lblAnTankType.Size = New System.Drawing.Size(55, 13)
        Me.lblAnTankType.TabIndex = 19
        Me.lblAnTankType.Text = "Tank type"
        '
        'txtTankDept
        '
        Me.txtTankDept.Enabled = False
        Me.txtTankDept.Location = New System.Drawing.Point(66, 65)
        Me.txtTankDept.Name = "txtTankDept"
        Me.txtTankDept.Size = New System.Drawing.Size(306, 20)
        Me.txtTankDept.TabIndex = 18
        '
        'txtTankProcess
        '
        Me.txtTankProcess.Enabled = False
        Me.txtTankProcess.Location = New System.Drawing.Point(458, 38)
        Me.txtTankProcess.Name = "txtTankProcess"
        Me.txtTankProcess.Size = New System.Drawing.Size(301, 20)
        Me.txtTankProcess.TabIndex = 17
        '
        'txtTankVolume
        '
        Me.txtTankVolume.Enabled = False
        Me.txtTankVolume.Location = New System.Drawing.Point(815, 39)
        Me.txtTankVolume.Name = "txtTankVolume"
        Me.txtTankVolume.Size = New System.Drawing.Size(64, 20)
        Me.txtTankVolume.TabIndex = 16
        '
        'txtTankType
        '
        Me.txtTankType.Enabled = False
        Me.txtTankType.Location = New System.Drawing.Point(66, 39)
        Me.txtTankType.Name = "txtTankType"
        Me.txtTankType.Size = New System.Drawing.Size(306, 20)
        Me.txtTankType.TabIndex = 15
        '
        'txtTankSolution
        '
        Me.txtTankSolution.Enabled = False
        Me.txtTankSolution.Location = New System.Drawing.Point(458, 65)
        Me.txtTankSolution.Name = "txtTankSolution"
        Me.txtTankSolution.Size = New System.Drawing.Size(301, 20)
        Me.txtTankSolution.TabIndex = 14
        '
        'cboTank
        '
        Me.cboTank.FormattingEnabled = True
        Me.cboTank.Location = New System.Drawing.Point(186, 12)
        Me.cboTank.Name = "cboTank"
        Me.cboTank.Size = New System.Drawing.Size(573, 21)
        Me.cboTank.TabIndex = 2
        '
        'txtAnalysisDate
        '
        Me.txtAnalysisDate.Location = New System.Drawing.Point(770, 12)
        Me.txtAnalysisDate.Name = "txtAnalysisDate"
        Me.txtAnalysisDate.Size = New System.Drawing.Size(129, 20)
        Me.txtAnalysisDate.TabIndex = 1
        Me.txtAnalysisDate.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtAnalysisNo
        '
        Me.txtAnalysisNo.Enabled = False
        Me.txtAnalysisNo.Location = New System.Drawing.Point(9, 13)
        Me.txtAnalysisNo.Name = "txtAnalysisNo"
        Me.txtAnalysisNo.Size = New System.Drawing.Size(96, 20)
        Me.txtAnalysisNo.TabIndex = 0
        Me.txtAnalysisNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'tabAnalysisHistory
        '
        Me.tabAnalysisHistory.BackColor = System.Drawing.Color.LightSteelBlue
        Me.tabAnalysisHistory.Controls.Add(Me.btnEditAnalysis)
        Me.tabAnalysisHistory.Controls.Add(Me.dgvAnalysisHistory)
        Me.tabAnalysisHistory.Location = New System.Drawing.Point(4, 22)
        Me.tabAnalysisHistory.Name = "tabAnalysisHistory"
        Me.tabAnalysisHistory.Padding = New System.Windows.Forms.Padding(3)
        Me.tabAnalysisHistory.Size = New System.Drawing.Size(1182, 614)
        Me.tabAnalysisHistory.TabIndex = 1
        Me.tabAnalysisHistory.Text = "Analysis History"
        '
        'btnEditAnalysis
        '
        Me.btnEditAnalysis.Location = New System.Drawing.Point(6, 572)
        Me.btnEditAnalysis.Name = "btnEditAnalysis"
        Me.btnEditAnalysis.Size = New System.Drawing.Size(89, 33)
        Me.btnEditAnalysis.TabIndex = 6
        Me.btnEditAnalysis.Text = "< Send to edit"
        Me.btnEditAnalysis.UseVisualStyleBackColor = True
        '
        'dgvAnalysisHistory
        '
        Me.dgvAnalysisHistory.AllowUserToAddRows = False
        Me.dgvAnalysisHistory.AllowUserToDeleteRows = False
        Me.dgvAnalysisHistory.AllowUserToOrderColumns = True
        DataGridViewCellStyle115.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dgvAnalysisHistory.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle115
        Me.dgvAnalysisHistory.BackgroundColor = System.Drawing.Color.LightSteelBlue
        Me.dgvAnalysisHistory.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvAnalysisHistory.Location = New System.Drawing.Point(3, 3)
        Me.dgvAnalysisHistory.Name = "dgvAnalysisHistory"
        Me.dgvAnalysisHistory.ReadOnly = True
        Me.dgvAnalysisHistory.RowHeadersWidth = 28
        Me.dgvAnalysisHistory.Size = New System.Drawing.Size(1172, 563)
        Me.dgvAnalysisHistory.TabIndex = 2
        '
        'tmrAnalysisEdit
        '
        Me.tmrAnalysisEdit.Interval = 200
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
        'lblUKReach
        '
        Me.lblUKReach.AutoSize = True
        Me.lblUKReach.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUKReach.ForeColor = System.Drawing.Color.Blue
        Me.lblUKReach.Location = New System.Drawing.Point(690, 466)
        Me.lblUKReach.Name = "lblUKReach"
        Me.lblUKReach.Size = New System.Drawing.Size(110, 13)
        Me.lblUKReach.TabIndex = 15
        Me.lblUKReach.Text = "UK REACH explained"
        '
        'lblReach
        '
        Me.lblReach.AutoSize = True
        Me.lblReach.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReach.ForeColor = System.Drawing.Color.Blue
        Me.lblReach.Location = New System.Drawing.Point(690, 495)
        Me.lblReach.Name = "lblReach"
        Me.lblReach.Size = New System.Drawing.Size(355, 13)
        Me.lblReach.TabIndex = 16
        Me.lblReach.Text = "ECHA Registration, Evaluation, Authorisation and Restriction of Chemicals"
        '
        'frmChemical
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1208, 675)
        Me.Controls.Add(Me.tabChemical)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmChemical"
        Me.ShowInTaskbar = False
        Me.Text = "Chemicals, Solutions, Tanks & Chemical Analysis"
        Me.tabChemical.ResumeLayout(False)
        Me.tabChemicalProducts.ResumeLayout(False)
        Me.tabChemicalProducts.PerformLayout()
        CType(Me.dgvProducts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabProcessSolutions.ResumeLayout(False)
        Me.pnlProcessChemistry.ResumeLayout(False)
        Me.pnlProcessChemistry.PerformLayout()
        CType(Me.dgvSolutionChemistry, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSolution.ResumeLayout(False)
        Me.pnlSolution.PerformLayout()
        CType(Me.dgvSolution, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabProcessTanks.ResumeLayout(False)
        Me.tabProcessTanks.PerformLayout()
        CType(Me.dgvTanks, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabChemicalAnalysis.ResumeLayout(False)
        Me.tabSolutionAnalysis.ResumeLayout(False)
        Me.tabAnalysis.ResumeLayout(False)
        Me.tabAnalysis.PerformLayout()
        CType(Me.dgvChemicalsToAnalyse, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabAnalysisHistory.ResumeLayout(False)
        CType(Me.dgvAnalysisHistory, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
