<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFinSpecPro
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFinSpecPro))
        Me.tabFinishesSpecifications = New System.Windows.Forms.TabControl()
        Me.pnlSpecialChars = New System.Windows.Forms.Panel()
        Me.tabFinishes = New System.Windows.Forms.TabPage()
        Me.tabSpecifications = New System.Windows.Forms.TabPage()
        Me.tabProcesses = New System.Windows.Forms.TabPage()
        Me.tabNadcapFreeForms = New System.Windows.Forms.TabPage()
        Me.tabPOM = New System.Windows.Forms.TabPage()
        Me.dgvFinishes = New System.Windows.Forms.DataGridView()
        Me.lblFinish = New System.Windows.Forms.Label()
        Me.txtFinish = New System.Windows.Forms.TextBox()
        Me.lblFinishDesc = New System.Windows.Forms.Label()
        Me.txtFinishDesc = New System.Windows.Forms.TextBox()
        Me.lblFinishNotes = New System.Windows.Forms.Label()
        Me.txtFinishNotes = New System.Windows.Forms.TextBox()
        Me.lblFfreeform = New System.Windows.Forms.Label()
        Me.txtFinishFreeForm = New System.Windows.Forms.TextBox()
        Me.chkFrozenProcess = New System.Windows.Forms.CheckBox()
        Me.chkRoHS = New System.Windows.Forms.CheckBox()
        Me.btnAddUpdateFinish = New System.Windows.Forms.Button()
        Me.btnResetFinish = New System.Windows.Forms.Button()
        Me.btnDeleteFinish = New System.Windows.Forms.Button()
        Me.btnDuplicateFinish = New System.Windows.Forms.Button()
        Me.btnAddFinProcesses = New System.Windows.Forms.Button()
        Me.chkShowFinPro = New System.Windows.Forms.CheckBox()
        Me.chkShowFinInfo = New System.Windows.Forms.CheckBox()
        Me.lblFinishInfo = New System.Windows.Forms.Label()
        Me.btnExportFinishes = New System.Windows.Forms.Button()
        Me.btnDuplicateManager = New System.Windows.Forms.Button()
        Me.btnExitF = New System.Windows.Forms.Button()
        Me.pnlFinishProcesses = New System.Windows.Forms.Panel()
        Me.lblBuildFinish = New System.Windows.Forms.Label()
        Me.dgvFinishProcesses = New System.Windows.Forms.DataGridView()
        Me.lblFinProcess = New System.Windows.Forms.Label()
        Me.cboFinProcess = New System.Windows.Forms.ComboBox()
        Me.lblFinPos = New System.Windows.Forms.Label()
        Me.txtFinPos = New System.Windows.Forms.TextBox()
        Me.btnAddEditFinProcess = New System.Windows.Forms.Button()
        Me.btnDelFinPro = New System.Windows.Forms.Button()
        Me.btnHideFinPro = New System.Windows.Forms.Button()
        Me.lblFinishName = New System.Windows.Forms.Label()
        Me.txtFinishName = New System.Windows.Forms.TextBox()
        Me.dgvSpecification = New System.Windows.Forms.DataGridView()
        Me.lblSpecification = New System.Windows.Forms.Label()
        Me.txtSpecification = New System.Windows.Forms.TextBox()
        Me.lblSpecificationNotes = New System.Windows.Forms.Label()
        Me.txtSpecificationNotes = New System.Windows.Forms.TextBox()
        Me.lblSpecFF = New System.Windows.Forms.Label()
        Me.txtSpecFreeform = New System.Windows.Forms.TextBox()
        Me.btnAddUpdateSpecification = New System.Windows.Forms.Button()
        Me.btnResetSpecification = New System.Windows.Forms.Button()
        Me.btnAddSpecProcesses = New System.Windows.Forms.Button()
        Me.btnAttachments = New System.Windows.Forms.Button()
        Me.chkShowSpecPro = New System.Windows.Forms.CheckBox()
        Me.btnExitS = New System.Windows.Forms.Button()
        Me.pnlSpecificationProcesses = New System.Windows.Forms.Panel()
        Me.lblBuildSpec = New System.Windows.Forms.Label()
        Me.dgvSpecificationProcesses = New System.Windows.Forms.DataGridView()
        Me.lblSpecProName = New System.Windows.Forms.Label()
        Me.cboSpecProcess = New System.Windows.Forms.ComboBox()
        Me.lblSpecProcessPos = New System.Windows.Forms.Label()
        Me.txtSpecPos = New System.Windows.Forms.TextBox()
        Me.btnAddUpdateSpecProcess = New System.Windows.Forms.Button()
        Me.btnDelSpecPro = New System.Windows.Forms.Button()
        Me.btnHideSpecPro = New System.Windows.Forms.Button()
        Me.dgvProcesses = New System.Windows.Forms.DataGridView()
        Me.lblProcessName = New System.Windows.Forms.Label()
        Me.txtProcessName = New System.Windows.Forms.TextBox()
        Me.lblProcessType = New System.Windows.Forms.Label()
        Me.cboProcessType = New System.Windows.Forms.ComboBox()
        Me.lblProcessNotes = New System.Windows.Forms.Label()
        Me.txtProcessNotes = New System.Windows.Forms.TextBox()
        Me.lblProNotes = New System.Windows.Forms.Label()
        Me.txtProNotes = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtProFreeform = New System.Windows.Forms.TextBox()
        Me.chkSubCon = New System.Windows.Forms.CheckBox()
        Me.cboSubCon = New System.Windows.Forms.ComboBox()
        Me.chkBook = New System.Windows.Forms.CheckBox()
        Me.lblPMin = New System.Windows.Forms.Label()
        Me.txtPMin = New System.Windows.Forms.TextBox()
        Me.lblPPer = New System.Windows.Forms.Label()
        Me.txtPPer = New System.Windows.Forms.TextBox()
        Me.btnAddUpdateProcess = New System.Windows.Forms.Button()
        Me.btnResetProcesses = New System.Windows.Forms.Button()
        Me.btnDeleteProcess = New System.Windows.Forms.Button()
        Me.btnUsedWhere = New System.Windows.Forms.Button()
        Me.btnExitP = New System.Windows.Forms.Button()
        Me.pnlWhereUsed = New System.Windows.Forms.Panel()
        Me.lblLinks = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.dgvUsedWhere = New System.Windows.Forms.DataGridView()
        Me.lblSFF = New System.Windows.Forms.Label()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.lblFF = New System.Windows.Forms.Label()
        Me.dgvFreeForms = New System.Windows.Forms.DataGridView()
        Me.txtPOMFinish = New System.Windows.Forms.TextBox()
        Me.pnlProcess = New System.Windows.Forms.Panel()
        Me.btnGetProcess = New System.Windows.Forms.Button()
        Me.btnGetLinks = New System.Windows.Forms.Button()
        Me.btnUpdateProcess = New System.Windows.Forms.Button()
        Me.btnShow = New System.Windows.Forms.Button()
        Me.btnHide = New System.Windows.Forms.Button()
        Me.dgvProcess = New System.Windows.Forms.DataGridView()
        Me.lblSpecialCharactors = New System.Windows.Forms.Label()
        Me.btnMicron = New System.Windows.Forms.Button()
        Me.btnDegree = New System.Windows.Forms.Button()
        Me.btnPlusMinus = New System.Windows.Forms.Button()
        Me.btnQuarter = New System.Windows.Forms.Button()
        Me.btnHalf = New System.Windows.Forms.Button()
        Me.btnThreeQuarter = New System.Windows.Forms.Button()
        Me.btnSquared = New System.Windows.Forms.Button()
        Me.btnCubed = New System.Windows.Forms.Button()
        Me.lblSpChar = New System.Windows.Forms.Label()
        Me.colTick = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colLID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colLinkType = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colRec1ID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colRec2ID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPOS = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPRP = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colNote = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colFreeform = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tabFinishesSpecifications.SuspendLayout()
        Me.pnlSpecialChars.SuspendLayout()
        Me.tabFinishes.SuspendLayout()
        Me.tabSpecifications.SuspendLayout()
        Me.tabProcesses.SuspendLayout()
        Me.tabNadcapFreeForms.SuspendLayout()
        Me.tabPOM.SuspendLayout()
        Me.pnlFinishProcesses.SuspendLayout()
        Me.pnlSpecificationProcesses.SuspendLayout()
        Me.pnlWhereUsed.SuspendLayout()
        Me.pnlProcess.SuspendLayout()
        CType(Me.dgvFinishes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvFinishProcesses, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvSpecification, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvSpecificationProcesses, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvProcesses, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvUsedWhere, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvFreeForms, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvProcess, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tabFinishesSpecifications
        '
        Me.tabFinishesSpecifications.Controls.Add(Me.tabFinishes)
        Me.tabFinishesSpecifications.Controls.Add(Me.tabSpecifications)
        Me.tabFinishesSpecifications.Controls.Add(Me.tabProcesses)
        Me.tabFinishesSpecifications.Controls.Add(Me.tabNadcapFreeForms)
        Me.tabFinishesSpecifications.Controls.Add(Me.tabPOM)
        Me.tabFinishesSpecifications.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.tabFinishesSpecifications.SelectedIndex = 0
        Me.tabFinishesSpecifications.Location = New System.Drawing.Point(0, 0)
        Me.tabFinishesSpecifications.Name = "tabFinishesSpecifications"
        Me.tabFinishesSpecifications.Size = New System.Drawing.Size(1200, 690)
        Me.tabFinishesSpecifications.TabIndex = 0
        '
        'pnlSpecialChars
        '
        Me.pnlSpecialChars.Controls.Add(Me.lblSpecialCharactors)
        Me.pnlSpecialChars.Controls.Add(Me.btnMicron)
        Me.pnlSpecialChars.Controls.Add(Me.btnDegree)
        Me.pnlSpecialChars.Controls.Add(Me.btnPlusMinus)
        Me.pnlSpecialChars.Controls.Add(Me.btnQuarter)
        Me.pnlSpecialChars.Controls.Add(Me.btnHalf)
        Me.pnlSpecialChars.Controls.Add(Me.btnThreeQuarter)
        Me.pnlSpecialChars.Controls.Add(Me.btnSquared)
        Me.pnlSpecialChars.Controls.Add(Me.btnCubed)
        Me.pnlSpecialChars.Controls.Add(Me.lblSpChar)
        Me.pnlSpecialChars.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.pnlSpecialChars.Location = New System.Drawing.Point(0, 690)
        Me.pnlSpecialChars.Name = "pnlSpecialChars"
        Me.pnlSpecialChars.Size = New System.Drawing.Size(1200, 40)
        Me.pnlSpecialChars.TabIndex = 1
        '
        'tabFinishes
        '
        Me.tabFinishes.Controls.Add(Me.dgvFinishes)
        Me.tabFinishes.Controls.Add(Me.lblFinish)
        Me.tabFinishes.Controls.Add(Me.txtFinish)
        Me.tabFinishes.Controls.Add(Me.lblFinishDesc)
        Me.tabFinishes.Controls.Add(Me.txtFinishDesc)
        Me.tabFinishes.Controls.Add(Me.lblFinishNotes)
        Me.tabFinishes.Controls.Add(Me.txtFinishNotes)
        Me.tabFinishes.Controls.Add(Me.lblFfreeform)
        Me.tabFinishes.Controls.Add(Me.txtFinishFreeForm)
        Me.tabFinishes.Controls.Add(Me.chkFrozenProcess)
        Me.tabFinishes.Controls.Add(Me.chkRoHS)
        Me.tabFinishes.Controls.Add(Me.btnAddUpdateFinish)
        Me.tabFinishes.Controls.Add(Me.btnResetFinish)
        Me.tabFinishes.Controls.Add(Me.btnDeleteFinish)
        Me.tabFinishes.Controls.Add(Me.btnDuplicateFinish)
        Me.tabFinishes.Controls.Add(Me.btnAddFinProcesses)
        Me.tabFinishes.Controls.Add(Me.chkShowFinPro)
        Me.tabFinishes.Controls.Add(Me.chkShowFinInfo)
        Me.tabFinishes.Controls.Add(Me.lblFinishInfo)
        Me.tabFinishes.Controls.Add(Me.btnExportFinishes)
        Me.tabFinishes.Controls.Add(Me.btnDuplicateManager)
        Me.tabFinishes.Controls.Add(Me.btnExitF)
        Me.tabFinishes.Controls.Add(Me.pnlFinishProcesses)
        Me.tabFinishes.Padding = New System.Windows.Forms.Padding(3)
        Me.tabFinishes.UseVisualStyleBackColor = True
        Me.tabFinishes.Location = New System.Drawing.Point(4, 22)
        Me.tabFinishes.Name = "tabFinishes"
        Me.tabFinishes.Size = New System.Drawing.Size(1192, 664)
        Me.tabFinishes.TabIndex = 0
        Me.tabFinishes.Text = "Finishes"
        '
        'tabSpecifications
        '
        Me.tabSpecifications.Controls.Add(Me.lblFinishName)
        Me.tabSpecifications.Controls.Add(Me.txtFinishName)
        Me.tabSpecifications.Controls.Add(Me.dgvSpecification)
        Me.tabSpecifications.Controls.Add(Me.lblSpecification)
        Me.tabSpecifications.Controls.Add(Me.txtSpecification)
        Me.tabSpecifications.Controls.Add(Me.lblSpecificationNotes)
        Me.tabSpecifications.Controls.Add(Me.txtSpecificationNotes)
        Me.tabSpecifications.Controls.Add(Me.lblSpecFF)
        Me.tabSpecifications.Controls.Add(Me.txtSpecFreeform)
        Me.tabSpecifications.Controls.Add(Me.btnAddUpdateSpecification)
        Me.tabSpecifications.Controls.Add(Me.btnResetSpecification)
        Me.tabSpecifications.Controls.Add(Me.btnAddSpecProcesses)
        Me.tabSpecifications.Controls.Add(Me.btnAttachments)
        Me.tabSpecifications.Controls.Add(Me.chkShowSpecPro)
        Me.tabSpecifications.Controls.Add(Me.btnExitS)
        Me.tabSpecifications.Controls.Add(Me.pnlSpecificationProcesses)
        Me.tabSpecifications.Padding = New System.Windows.Forms.Padding(3)
        Me.tabSpecifications.UseVisualStyleBackColor = True
        Me.tabSpecifications.Location = New System.Drawing.Point(4, 22)
        Me.tabSpecifications.Name = "tabSpecifications"
        Me.tabSpecifications.Size = New System.Drawing.Size(1192, 664)
        Me.tabSpecifications.TabIndex = 1
        Me.tabSpecifications.Text = "Specifications"
        '
        'tabProcesses
        '
        Me.tabProcesses.Controls.Add(Me.dgvProcesses)
        Me.tabProcesses.Controls.Add(Me.lblProcessName)
        Me.tabProcesses.Controls.Add(Me.txtProcessName)
        Me.tabProcesses.Controls.Add(Me.lblProcessType)
        Me.tabProcesses.Controls.Add(Me.cboProcessType)
        Me.tabProcesses.Controls.Add(Me.lblProcessNotes)
        Me.tabProcesses.Controls.Add(Me.txtProcessNotes)
        Me.tabProcesses.Controls.Add(Me.lblProNotes)
        Me.tabProcesses.Controls.Add(Me.txtProNotes)
        Me.tabProcesses.Controls.Add(Me.Label1)
        Me.tabProcesses.Controls.Add(Me.txtProFreeform)
        Me.tabProcesses.Controls.Add(Me.chkSubCon)
        Me.tabProcesses.Controls.Add(Me.cboSubCon)
        Me.tabProcesses.Controls.Add(Me.chkBook)
        Me.tabProcesses.Controls.Add(Me.lblPMin)
        Me.tabProcesses.Controls.Add(Me.txtPMin)
        Me.tabProcesses.Controls.Add(Me.lblPPer)
        Me.tabProcesses.Controls.Add(Me.txtPPer)
        Me.tabProcesses.Controls.Add(Me.btnAddUpdateProcess)
        Me.tabProcesses.Controls.Add(Me.btnResetProcesses)
        Me.tabProcesses.Controls.Add(Me.btnDeleteProcess)
        Me.tabProcesses.Controls.Add(Me.btnUsedWhere)
        Me.tabProcesses.Controls.Add(Me.btnExitP)
        Me.tabProcesses.Controls.Add(Me.pnlWhereUsed)
        Me.tabProcesses.Padding = New System.Windows.Forms.Padding(3)
        Me.tabProcesses.UseVisualStyleBackColor = True
        Me.tabProcesses.Location = New System.Drawing.Point(4, 22)
        Me.tabProcesses.Name = "tabProcesses"
        Me.tabProcesses.Size = New System.Drawing.Size(1192, 664)
        Me.tabProcesses.TabIndex = 2
        Me.tabProcesses.Text = "Processes"
        '
        'tabNadcapFreeForms
        '
        Me.tabNadcapFreeForms.Controls.Add(Me.lblSFF)
        Me.tabNadcapFreeForms.Controls.Add(Me.txtSearch)
        Me.tabNadcapFreeForms.Controls.Add(Me.btnSearch)
        Me.tabNadcapFreeForms.Controls.Add(Me.btnRefresh)
        Me.tabNadcapFreeForms.Controls.Add(Me.lblFF)
        Me.tabNadcapFreeForms.Controls.Add(Me.dgvFreeForms)
        Me.tabNadcapFreeForms.Padding = New System.Windows.Forms.Padding(3)
        Me.tabNadcapFreeForms.UseVisualStyleBackColor = True
        Me.tabNadcapFreeForms.Location = New System.Drawing.Point(4, 22)
        Me.tabNadcapFreeForms.Name = "tabNadcapFreeForms"
        Me.tabNadcapFreeForms.Size = New System.Drawing.Size(1192, 664)
        Me.tabNadcapFreeForms.TabIndex = 3
        Me.tabNadcapFreeForms.Text = "NADCAP Free Forms"
        '
        'tabPOM
        '
        Me.tabPOM.Controls.Add(Me.txtPOMFinish)
        Me.tabPOM.Controls.Add(Me.pnlProcess)
        Me.tabPOM.Controls.Add(Me.dgvProcess)
        Me.tabPOM.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPOM.UseVisualStyleBackColor = True
        Me.tabPOM.Location = New System.Drawing.Point(4, 22)
        Me.tabPOM.Name = "tabPOM"
        Me.tabPOM.Size = New System.Drawing.Size(1192, 664)
        Me.tabPOM.TabIndex = 4
        Me.tabPOM.Text = "POM"
        '
        'dgvFinishes
        '
        Me.dgvFinishes.AllowUserToAddRows = False
        Me.dgvFinishes.AllowUserToDeleteRows = False
        Me.dgvFinishes.ReadOnly = True
        Me.dgvFinishes.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvFinishes.MultiSelect = False
        Me.dgvFinishes.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvFinishes.Location = New System.Drawing.Point(6, 6)
        Me.dgvFinishes.Name = "dgvFinishes"
        Me.dgvFinishes.Size = New System.Drawing.Size(1180, 300)
        Me.dgvFinishes.TabIndex = 0
        '
        'lblFinish
        '
        Me.lblFinish.AutoSize = True
        Me.lblFinish.Location = New System.Drawing.Point(6, 318)
        Me.lblFinish.Name = "lblFinish"
        Me.lblFinish.TabIndex = 1
        Me.lblFinish.Text = "Finish code"
        '
        'txtFinish
        '
        Me.txtFinish.Location = New System.Drawing.Point(110, 315)
        Me.txtFinish.Name = "txtFinish"
        Me.txtFinish.Size = New System.Drawing.Size(250, 20)
        Me.txtFinish.TabIndex = 2
        '
        'lblFinishDesc
        '
        Me.lblFinishDesc.AutoSize = True
        Me.lblFinishDesc.Location = New System.Drawing.Point(6, 345)
        Me.lblFinishDesc.Name = "lblFinishDesc"
        Me.lblFinishDesc.TabIndex = 3
        Me.lblFinishDesc.Text = "Description"
        '
        'txtFinishDesc
        '
        Me.txtFinishDesc.Location = New System.Drawing.Point(110, 342)
        Me.txtFinishDesc.Name = "txtFinishDesc"
        Me.txtFinishDesc.Size = New System.Drawing.Size(400, 20)
        Me.txtFinishDesc.TabIndex = 4
        '
        'lblFinishNotes
        '
        Me.lblFinishNotes.AutoSize = True
        Me.lblFinishNotes.Location = New System.Drawing.Point(6, 372)
        Me.lblFinishNotes.Name = "lblFinishNotes"
        Me.lblFinishNotes.TabIndex = 5
        Me.lblFinishNotes.Text = "Notes"
        '
        'txtFinishNotes
        '
        Me.txtFinishNotes.Multiline = True
        Me.txtFinishNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtFinishNotes.Location = New System.Drawing.Point(110, 369)
        Me.txtFinishNotes.Name = "txtFinishNotes"
        Me.txtFinishNotes.Size = New System.Drawing.Size(400, 60)
        Me.txtFinishNotes.TabIndex = 6
        '
        'lblFfreeform
        '
        Me.lblFfreeform.AutoSize = True
        Me.lblFfreeform.Location = New System.Drawing.Point(6, 438)
        Me.lblFfreeform.Name = "lblFfreeform"
        Me.lblFfreeform.TabIndex = 7
        Me.lblFfreeform.Text = "NADCAP free form"
        '
        'txtFinishFreeForm
        '
        Me.txtFinishFreeForm.Multiline = True
        Me.txtFinishFreeForm.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtFinishFreeForm.Location = New System.Drawing.Point(110, 435)
        Me.txtFinishFreeForm.Name = "txtFinishFreeForm"
        Me.txtFinishFreeForm.Size = New System.Drawing.Size(400, 100)
        Me.txtFinishFreeForm.TabIndex = 8
        '
        'chkFrozenProcess
        '
        Me.chkFrozenProcess.UseVisualStyleBackColor = True
        Me.chkFrozenProcess.Location = New System.Drawing.Point(110, 545)
        Me.chkFrozenProcess.Name = "chkFrozenProcess"
        Me.chkFrozenProcess.Size = New System.Drawing.Size(120, 17)
        Me.chkFrozenProcess.TabIndex = 9
        Me.chkFrozenProcess.Text = "Frozen process"
        '
        'chkRoHS
        '
        Me.chkRoHS.UseVisualStyleBackColor = True
        Me.chkRoHS.Location = New System.Drawing.Point(240, 545)
        Me.chkRoHS.Name = "chkRoHS"
        Me.chkRoHS.Size = New System.Drawing.Size(80, 17)
        Me.chkRoHS.TabIndex = 10
        Me.chkRoHS.Text = "RoHS"
        '
        'btnAddUpdateFinish
        '
        Me.btnAddUpdateFinish.UseVisualStyleBackColor = True
        Me.btnAddUpdateFinish.Location = New System.Drawing.Point(110, 575)
        Me.btnAddUpdateFinish.Name = "btnAddUpdateFinish"
        Me.btnAddUpdateFinish.Size = New System.Drawing.Size(75, 23)
        Me.btnAddUpdateFinish.TabIndex = 11
        Me.btnAddUpdateFinish.Text = "Add"
        '
        'btnResetFinish
        '
        Me.btnResetFinish.UseVisualStyleBackColor = True
        Me.btnResetFinish.Location = New System.Drawing.Point(190, 575)
        Me.btnResetFinish.Name = "btnResetFinish"
        Me.btnResetFinish.Size = New System.Drawing.Size(75, 23)
        Me.btnResetFinish.TabIndex = 12
        Me.btnResetFinish.Text = "Reset"
        '
        'btnDeleteFinish
        '
        Me.btnDeleteFinish.UseVisualStyleBackColor = True
        Me.btnDeleteFinish.Location = New System.Drawing.Point(270, 575)
        Me.btnDeleteFinish.Name = "btnDeleteFinish"
        Me.btnDeleteFinish.Size = New System.Drawing.Size(75, 23)
        Me.btnDeleteFinish.TabIndex = 13
        Me.btnDeleteFinish.Text = "Delete"
        '
        'btnDuplicateFinish
        '
        Me.btnDuplicateFinish.UseVisualStyleBackColor = True
        Me.btnDuplicateFinish.Location = New System.Drawing.Point(350, 575)
        Me.btnDuplicateFinish.Name = "btnDuplicateFinish"
        Me.btnDuplicateFinish.Size = New System.Drawing.Size(75, 23)
        Me.btnDuplicateFinish.TabIndex = 14
        Me.btnDuplicateFinish.Text = "Duplicate"
        '
        'btnAddFinProcesses
        '
        Me.btnAddFinProcesses.UseVisualStyleBackColor = True
        Me.btnAddFinProcesses.Location = New System.Drawing.Point(430, 575)
        Me.btnAddFinProcesses.Name = "btnAddFinProcesses"
        Me.btnAddFinProcesses.Size = New System.Drawing.Size(80, 23)
        Me.btnAddFinProcesses.TabIndex = 15
        Me.btnAddFinProcesses.Text = "Processes"
        '
        'chkShowFinPro
        '
        Me.chkShowFinPro.UseVisualStyleBackColor = True
        Me.chkShowFinPro.Checked = True
        Me.chkShowFinPro.Location = New System.Drawing.Point(110, 607)
        Me.chkShowFinPro.Name = "chkShowFinPro"
        Me.chkShowFinPro.Size = New System.Drawing.Size(150, 17)
        Me.chkShowFinPro.TabIndex = 16
        Me.chkShowFinPro.Text = "Show finish processes"
        '
        'chkShowFinInfo
        '
        Me.chkShowFinInfo.UseVisualStyleBackColor = True
        Me.chkShowFinInfo.Location = New System.Drawing.Point(270, 607)
        Me.chkShowFinInfo.Name = "chkShowFinInfo"
        Me.chkShowFinInfo.Size = New System.Drawing.Size(130, 17)
        Me.chkShowFinInfo.TabIndex = 17
        Me.chkShowFinInfo.Text = "Show finish info"
        '
        'lblFinishInfo
        '
        Me.lblFinishInfo.Location = New System.Drawing.Point(110, 632)
        Me.lblFinishInfo.Name = "lblFinishInfo"
        Me.lblFinishInfo.Size = New System.Drawing.Size(500, 13)
        Me.lblFinishInfo.TabIndex = 18
        Me.lblFinishInfo.Text = ""
        '
        'btnExportFinishes
        '
        Me.btnExportFinishes.UseVisualStyleBackColor = True
        Me.btnExportFinishes.Location = New System.Drawing.Point(820, 625)
        Me.btnExportFinishes.Name = "btnExportFinishes"
        Me.btnExportFinishes.Size = New System.Drawing.Size(150, 23)
        Me.btnExportFinishes.TabIndex = 19
        Me.btnExportFinishes.Text = "Export finish processes"
        '
        'btnDuplicateManager
        '
        Me.btnDuplicateManager.UseVisualStyleBackColor = True
        Me.btnDuplicateManager.Location = New System.Drawing.Point(975, 625)
        Me.btnDuplicateManager.Name = "btnDuplicateManager"
        Me.btnDuplicateManager.Size = New System.Drawing.Size(130, 23)
        Me.btnDuplicateManager.TabIndex = 20
        Me.btnDuplicateManager.Text = "Duplicate manager"
        '
        'btnExitF
        '
        Me.btnExitF.UseVisualStyleBackColor = True
        Me.btnExitF.Location = New System.Drawing.Point(1110, 625)
        Me.btnExitF.Name = "btnExitF"
        Me.btnExitF.Size = New System.Drawing.Size(75, 23)
        Me.btnExitF.TabIndex = 21
        Me.btnExitF.Text = "Exit"
        '
        'pnlFinishProcesses
        '
        Me.pnlFinishProcesses.Controls.Add(Me.lblBuildFinish)
        Me.pnlFinishProcesses.Controls.Add(Me.dgvFinishProcesses)
        Me.pnlFinishProcesses.Controls.Add(Me.lblFinProcess)
        Me.pnlFinishProcesses.Controls.Add(Me.cboFinProcess)
        Me.pnlFinishProcesses.Controls.Add(Me.lblFinPos)
        Me.pnlFinishProcesses.Controls.Add(Me.txtFinPos)
        Me.pnlFinishProcesses.Controls.Add(Me.btnAddEditFinProcess)
        Me.pnlFinishProcesses.Controls.Add(Me.btnDelFinPro)
        Me.pnlFinishProcesses.Controls.Add(Me.btnHideFinPro)
        Me.pnlFinishProcesses.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlFinishProcesses.Visible = False
        Me.pnlFinishProcesses.Location = New System.Drawing.Point(520, 312)
        Me.pnlFinishProcesses.Name = "pnlFinishProcesses"
        Me.pnlFinishProcesses.Size = New System.Drawing.Size(666, 305)
        Me.pnlFinishProcesses.TabIndex = 22
        '
        'lblBuildFinish
        '
        Me.lblBuildFinish.Location = New System.Drawing.Point(5, 5)
        Me.lblBuildFinish.Name = "lblBuildFinish"
        Me.lblBuildFinish.Size = New System.Drawing.Size(650, 13)
        Me.lblBuildFinish.TabIndex = 0
        Me.lblBuildFinish.Text = "Build finish operations / process stages"
        '
        'dgvFinishProcesses
        '
        Me.dgvFinishProcesses.AllowUserToAddRows = False
        Me.dgvFinishProcesses.AllowUserToDeleteRows = False
        Me.dgvFinishProcesses.ReadOnly = True
        Me.dgvFinishProcesses.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvFinishProcesses.MultiSelect = False
        Me.dgvFinishProcesses.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvFinishProcesses.Location = New System.Drawing.Point(5, 25)
        Me.dgvFinishProcesses.Name = "dgvFinishProcesses"
        Me.dgvFinishProcesses.Size = New System.Drawing.Size(654, 210)
        Me.dgvFinishProcesses.TabIndex = 1
        '
        'lblFinProcess
        '
        Me.lblFinProcess.AutoSize = True
        Me.lblFinProcess.Location = New System.Drawing.Point(5, 245)
        Me.lblFinProcess.Name = "lblFinProcess"
        Me.lblFinProcess.TabIndex = 2
        Me.lblFinProcess.Text = "Process"
        '
        'cboFinProcess
        '
        Me.cboFinProcess.FormattingEnabled = True
        Me.cboFinProcess.Location = New System.Drawing.Point(60, 242)
        Me.cboFinProcess.Name = "cboFinProcess"
        Me.cboFinProcess.Size = New System.Drawing.Size(300, 21)
        Me.cboFinProcess.TabIndex = 3
        '
        'lblFinPos
        '
        Me.lblFinPos.AutoSize = True
        Me.lblFinPos.Location = New System.Drawing.Point(370, 245)
        Me.lblFinPos.Name = "lblFinPos"
        Me.lblFinPos.TabIndex = 4
        Me.lblFinPos.Text = "Position"
        '
        'txtFinPos
        '
        Me.txtFinPos.Location = New System.Drawing.Point(425, 242)
        Me.txtFinPos.Name = "txtFinPos"
        Me.txtFinPos.Size = New System.Drawing.Size(50, 20)
        Me.txtFinPos.TabIndex = 5
        Me.txtFinPos.Text = "000"
        '
        'btnAddEditFinProcess
        '
        Me.btnAddEditFinProcess.UseVisualStyleBackColor = True
        Me.btnAddEditFinProcess.Location = New System.Drawing.Point(5, 272)
        Me.btnAddEditFinProcess.Name = "btnAddEditFinProcess"
        Me.btnAddEditFinProcess.Size = New System.Drawing.Size(75, 23)
        Me.btnAddEditFinProcess.TabIndex = 6
        Me.btnAddEditFinProcess.Text = "Add"
        '
        'btnDelFinPro
        '
        Me.btnDelFinPro.UseVisualStyleBackColor = True
        Me.btnDelFinPro.Location = New System.Drawing.Point(85, 272)
        Me.btnDelFinPro.Name = "btnDelFinPro"
        Me.btnDelFinPro.Size = New System.Drawing.Size(75, 23)
        Me.btnDelFinPro.TabIndex = 7
        Me.btnDelFinPro.Text = "Delete"
        '
        'btnHideFinPro
        '
        Me.btnHideFinPro.UseVisualStyleBackColor = True
        Me.btnHideFinPro.Location = New System.Drawing.Point(165, 272)
        Me.btnHideFinPro.Name = "btnHideFinPro"
        Me.btnHideFinPro.Size = New System.Drawing.Size(75, 23)
        Me.btnHideFinPro.TabIndex = 8
        Me.btnHideFinPro.Text = "Hide"
        '
        'lblFinishName
        '
        Me.lblFinishName.AutoSize = True
        Me.lblFinishName.Location = New System.Drawing.Point(6, 9)
        Me.lblFinishName.Name = "lblFinishName"
        Me.lblFinishName.TabIndex = 0
        Me.lblFinishName.Text = "Finish"
        '
        'txtFinishName
        '
        Me.txtFinishName.ReadOnly = True
        Me.txtFinishName.Location = New System.Drawing.Point(110, 6)
        Me.txtFinishName.Name = "txtFinishName"
        Me.txtFinishName.Size = New System.Drawing.Size(500, 20)
        Me.txtFinishName.TabIndex = 1
        '
        'dgvSpecification
        '
        Me.dgvSpecification.AllowUserToAddRows = False
        Me.dgvSpecification.AllowUserToDeleteRows = False
        Me.dgvSpecification.ReadOnly = True
        Me.dgvSpecification.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvSpecification.MultiSelect = False
        Me.dgvSpecification.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvSpecification.Location = New System.Drawing.Point(6, 35)
        Me.dgvSpecification.Name = "dgvSpecification"
        Me.dgvSpecification.Size = New System.Drawing.Size(1180, 260)
        Me.dgvSpecification.TabIndex = 2
        '
        'lblSpecification
        '
        Me.lblSpecification.AutoSize = True
        Me.lblSpecification.Location = New System.Drawing.Point(6, 308)
        Me.lblSpecification.Name = "lblSpecification"
        Me.lblSpecification.TabIndex = 3
        Me.lblSpecification.Text = "Specification"
        '
        'txtSpecification
        '
        Me.txtSpecification.Location = New System.Drawing.Point(110, 305)
        Me.txtSpecification.Name = "txtSpecification"
        Me.txtSpecification.Size = New System.Drawing.Size(400, 20)
        Me.txtSpecification.TabIndex = 4
        '
        'lblSpecificationNotes
        '
        Me.lblSpecificationNotes.AutoSize = True
        Me.lblSpecificationNotes.Location = New System.Drawing.Point(6, 335)
        Me.lblSpecificationNotes.Name = "lblSpecificationNotes"
        Me.lblSpecificationNotes.TabIndex = 5
        Me.lblSpecificationNotes.Text = "Notes"
        '
        'txtSpecificationNotes
        '
        Me.txtSpecificationNotes.Multiline = True
        Me.txtSpecificationNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSpecificationNotes.Location = New System.Drawing.Point(110, 332)
        Me.txtSpecificationNotes.Name = "txtSpecificationNotes"
        Me.txtSpecificationNotes.Size = New System.Drawing.Size(400, 60)
        Me.txtSpecificationNotes.TabIndex = 6
        '
        'lblSpecFF
        '
        Me.lblSpecFF.AutoSize = True
        Me.lblSpecFF.Location = New System.Drawing.Point(6, 402)
        Me.lblSpecFF.Name = "lblSpecFF"
        Me.lblSpecFF.TabIndex = 7
        Me.lblSpecFF.Text = "NADCAP free form"
        '
        'txtSpecFreeform
        '
        Me.txtSpecFreeform.Multiline = True
        Me.txtSpecFreeform.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSpecFreeform.Location = New System.Drawing.Point(110, 399)
        Me.txtSpecFreeform.Name = "txtSpecFreeform"
        Me.txtSpecFreeform.Size = New System.Drawing.Size(400, 100)
        Me.txtSpecFreeform.TabIndex = 8
        '
        'btnAddUpdateSpecification
        '
        Me.btnAddUpdateSpecification.UseVisualStyleBackColor = True
        Me.btnAddUpdateSpecification.Location = New System.Drawing.Point(110, 510)
        Me.btnAddUpdateSpecification.Name = "btnAddUpdateSpecification"
        Me.btnAddUpdateSpecification.Size = New System.Drawing.Size(75, 23)
        Me.btnAddUpdateSpecification.TabIndex = 9
        Me.btnAddUpdateSpecification.Text = "Add"
        '
        'btnResetSpecification
        '
        Me.btnResetSpecification.UseVisualStyleBackColor = True
        Me.btnResetSpecification.Location = New System.Drawing.Point(190, 510)
        Me.btnResetSpecification.Name = "btnResetSpecification"
        Me.btnResetSpecification.Size = New System.Drawing.Size(75, 23)
        Me.btnResetSpecification.TabIndex = 10
        Me.btnResetSpecification.Text = "Reset"
        '
        'btnAddSpecProcesses
        '
        Me.btnAddSpecProcesses.UseVisualStyleBackColor = True
        Me.btnAddSpecProcesses.Location = New System.Drawing.Point(270, 510)
        Me.btnAddSpecProcesses.Name = "btnAddSpecProcesses"
        Me.btnAddSpecProcesses.Size = New System.Drawing.Size(80, 23)
        Me.btnAddSpecProcesses.TabIndex = 11
        Me.btnAddSpecProcesses.Text = "Processes"
        '
        'btnAttachments
        '
        Me.btnAttachments.UseVisualStyleBackColor = True
        Me.btnAttachments.Location = New System.Drawing.Point(355, 510)
        Me.btnAttachments.Name = "btnAttachments"
        Me.btnAttachments.Size = New System.Drawing.Size(120, 23)
        Me.btnAttachments.TabIndex = 12
        Me.btnAttachments.Text = "Attachments (0)"
        '
        'chkShowSpecPro
        '
        Me.chkShowSpecPro.UseVisualStyleBackColor = True
        Me.chkShowSpecPro.Checked = True
        Me.chkShowSpecPro.Location = New System.Drawing.Point(110, 545)
        Me.chkShowSpecPro.Name = "chkShowSpecPro"
        Me.chkShowSpecPro.Size = New System.Drawing.Size(200, 17)
        Me.chkShowSpecPro.TabIndex = 13
        Me.chkShowSpecPro.Text = "Show specification processes"
        '
        'btnExitS
        '
        Me.btnExitS.UseVisualStyleBackColor = True
        Me.btnExitS.Location = New System.Drawing.Point(1110, 625)
        Me.btnExitS.Name = "btnExitS"
        Me.btnExitS.Size = New System.Drawing.Size(75, 23)
        Me.btnExitS.TabIndex = 14
        Me.btnExitS.Text = "Exit"
        '
        'pnlSpecificationProcesses
        '
        Me.pnlSpecificationProcesses.Controls.Add(Me.lblBuildSpec)
        Me.pnlSpecificationProcesses.Controls.Add(Me.dgvSpecificationProcesses)
        Me.pnlSpecificationProcesses.Controls.Add(Me.lblSpecProName)
        Me.pnlSpecificationProcesses.Controls.Add(Me.cboSpecProcess)
        Me.pnlSpecificationProcesses.Controls.Add(Me.lblSpecProcessPos)
        Me.pnlSpecificationProcesses.Controls.Add(Me.txtSpecPos)
        Me.pnlSpecificationProcesses.Controls.Add(Me.btnAddUpdateSpecProcess)
        Me.pnlSpecificationProcesses.Controls.Add(Me.btnDelSpecPro)
        Me.pnlSpecificationProcesses.Controls.Add(Me.btnHideSpecPro)
        Me.pnlSpecificationProcesses.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlSpecificationProcesses.Visible = False
        Me.pnlSpecificationProcesses.Location = New System.Drawing.Point(520, 300)
        Me.pnlSpecificationProcesses.Name = "pnlSpecificationProcesses"
        Me.pnlSpecificationProcesses.Size = New System.Drawing.Size(666, 305)
        Me.pnlSpecificationProcesses.TabIndex = 15
        '
        'lblBuildSpec
        '
        Me.lblBuildSpec.Location = New System.Drawing.Point(5, 5)
        Me.lblBuildSpec.Name = "lblBuildSpec"
        Me.lblBuildSpec.Size = New System.Drawing.Size(650, 13)
        Me.lblBuildSpec.TabIndex = 0
        Me.lblBuildSpec.Text = "Build specification operations / process stages"
        '
        'dgvSpecificationProcesses
        '
        Me.dgvSpecificationProcesses.AllowUserToAddRows = False
        Me.dgvSpecificationProcesses.AllowUserToDeleteRows = False
        Me.dgvSpecificationProcesses.ReadOnly = True
        Me.dgvSpecificationProcesses.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvSpecificationProcesses.MultiSelect = False
        Me.dgvSpecificationProcesses.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvSpecificationProcesses.Location = New System.Drawing.Point(5, 25)
        Me.dgvSpecificationProcesses.Name = "dgvSpecificationProcesses"
        Me.dgvSpecificationProcesses.Size = New System.Drawing.Size(654, 210)
        Me.dgvSpecificationProcesses.TabIndex = 1
        '
        'lblSpecProName
        '
        Me.lblSpecProName.AutoSize = True
        Me.lblSpecProName.Location = New System.Drawing.Point(5, 245)
        Me.lblSpecProName.Name = "lblSpecProName"
        Me.lblSpecProName.TabIndex = 2
        Me.lblSpecProName.Text = "Process"
        '
        'cboSpecProcess
        '
        Me.cboSpecProcess.FormattingEnabled = True
        Me.cboSpecProcess.Location = New System.Drawing.Point(60, 242)
        Me.cboSpecProcess.Name = "cboSpecProcess"
        Me.cboSpecProcess.Size = New System.Drawing.Size(300, 21)
        Me.cboSpecProcess.TabIndex = 3
        '
        'lblSpecProcessPos
        '
        Me.lblSpecProcessPos.AutoSize = True
        Me.lblSpecProcessPos.Location = New System.Drawing.Point(370, 245)
        Me.lblSpecProcessPos.Name = "lblSpecProcessPos"
        Me.lblSpecProcessPos.TabIndex = 4
        Me.lblSpecProcessPos.Text = "Position"
        '
        'txtSpecPos
        '
        Me.txtSpecPos.Location = New System.Drawing.Point(425, 242)
        Me.txtSpecPos.Name = "txtSpecPos"
        Me.txtSpecPos.Size = New System.Drawing.Size(50, 20)
        Me.txtSpecPos.TabIndex = 5
        Me.txtSpecPos.Text = "000"
        '
        'btnAddUpdateSpecProcess
        '
        Me.btnAddUpdateSpecProcess.UseVisualStyleBackColor = True
        Me.btnAddUpdateSpecProcess.Location = New System.Drawing.Point(5, 272)
        Me.btnAddUpdateSpecProcess.Name = "btnAddUpdateSpecProcess"
        Me.btnAddUpdateSpecProcess.Size = New System.Drawing.Size(75, 23)
        Me.btnAddUpdateSpecProcess.TabIndex = 6
        Me.btnAddUpdateSpecProcess.Text = "Add"
        '
        'btnDelSpecPro
        '
        Me.btnDelSpecPro.UseVisualStyleBackColor = True
        Me.btnDelSpecPro.Location = New System.Drawing.Point(85, 272)
        Me.btnDelSpecPro.Name = "btnDelSpecPro"
        Me.btnDelSpecPro.Size = New System.Drawing.Size(75, 23)
        Me.btnDelSpecPro.TabIndex = 7
        Me.btnDelSpecPro.Text = "Delete"
        '
        'btnHideSpecPro
        '
        Me.btnHideSpecPro.UseVisualStyleBackColor = True
        Me.btnHideSpecPro.Location = New System.Drawing.Point(165, 272)
        Me.btnHideSpecPro.Name = "btnHideSpecPro"
        Me.btnHideSpecPro.Size = New System.Drawing.Size(75, 23)
        Me.btnHideSpecPro.TabIndex = 8
        Me.btnHideSpecPro.Text = "Hide"
        '
        'dgvProcesses
        '
        Me.dgvProcesses.AllowUserToAddRows = False
        Me.dgvProcesses.AllowUserToDeleteRows = False
        Me.dgvProcesses.ReadOnly = True
        Me.dgvProcesses.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvProcesses.MultiSelect = False
        Me.dgvProcesses.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvProcesses.Location = New System.Drawing.Point(6, 6)
        Me.dgvProcesses.Name = "dgvProcesses"
        Me.dgvProcesses.Size = New System.Drawing.Size(1180, 300)
        Me.dgvProcesses.TabIndex = 0
        '
        'lblProcessName
        '
        Me.lblProcessName.AutoSize = True
        Me.lblProcessName.Location = New System.Drawing.Point(6, 318)
        Me.lblProcessName.Name = "lblProcessName"
        Me.lblProcessName.TabIndex = 1
        Me.lblProcessName.Text = "Process name"
        '
        'txtProcessName
        '
        Me.txtProcessName.Location = New System.Drawing.Point(110, 315)
        Me.txtProcessName.Name = "txtProcessName"
        Me.txtProcessName.Size = New System.Drawing.Size(300, 20)
        Me.txtProcessName.TabIndex = 2
        '
        'lblProcessType
        '
        Me.lblProcessType.AutoSize = True
        Me.lblProcessType.Location = New System.Drawing.Point(6, 345)
        Me.lblProcessType.Name = "lblProcessType"
        Me.lblProcessType.TabIndex = 3
        Me.lblProcessType.Text = "Process type"
        '
        'cboProcessType
        '
        Me.cboProcessType.FormattingEnabled = True
        Me.cboProcessType.Location = New System.Drawing.Point(110, 342)
        Me.cboProcessType.Name = "cboProcessType"
        Me.cboProcessType.Size = New System.Drawing.Size(200, 21)
        Me.cboProcessType.TabIndex = 4
        '
        'lblProcessNotes
        '
        Me.lblProcessNotes.AutoSize = True
        Me.lblProcessNotes.Location = New System.Drawing.Point(6, 372)
        Me.lblProcessNotes.Name = "lblProcessNotes"
        Me.lblProcessNotes.TabIndex = 5
        Me.lblProcessNotes.Text = "Process notes"
        '
        'txtProcessNotes
        '
        Me.txtProcessNotes.Multiline = True
        Me.txtProcessNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtProcessNotes.Location = New System.Drawing.Point(110, 369)
        Me.txtProcessNotes.Name = "txtProcessNotes"
        Me.txtProcessNotes.Size = New System.Drawing.Size(400, 50)
        Me.txtProcessNotes.TabIndex = 6
        '
        'lblProNotes
        '
        Me.lblProNotes.AutoSize = True
        Me.lblProNotes.Location = New System.Drawing.Point(6, 428)
        Me.lblProNotes.Name = "lblProNotes"
        Me.lblProNotes.TabIndex = 7
        Me.lblProNotes.Text = "Notes"
        '
        'txtProNotes
        '
        Me.txtProNotes.Multiline = True
        Me.txtProNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtProNotes.Location = New System.Drawing.Point(110, 425)
        Me.txtProNotes.Name = "txtProNotes"
        Me.txtProNotes.Size = New System.Drawing.Size(400, 50)
        Me.txtProNotes.TabIndex = 8
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 484)
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "NADCAP free form"
        '
        'txtProFreeform
        '
        Me.txtProFreeform.Multiline = True
        Me.txtProFreeform.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtProFreeform.Location = New System.Drawing.Point(110, 481)
        Me.txtProFreeform.Name = "txtProFreeform"
        Me.txtProFreeform.Size = New System.Drawing.Size(400, 70)
        Me.txtProFreeform.TabIndex = 10
        '
        'chkSubCon
        '
        Me.chkSubCon.UseVisualStyleBackColor = True
        Me.chkSubCon.Location = New System.Drawing.Point(110, 561)
        Me.chkSubCon.Name = "chkSubCon"
        Me.chkSubCon.Size = New System.Drawing.Size(95, 17)
        Me.chkSubCon.TabIndex = 11
        Me.chkSubCon.Text = "Subcontract"
        '
        'cboSubCon
        '
        Me.cboSubCon.FormattingEnabled = True
        Me.cboSubCon.Visible = False
        Me.cboSubCon.Location = New System.Drawing.Point(210, 559)
        Me.cboSubCon.Name = "cboSubCon"
        Me.cboSubCon.Size = New System.Drawing.Size(300, 21)
        Me.cboSubCon.TabIndex = 12
        '
        'chkBook
        '
        Me.chkBook.UseVisualStyleBackColor = True
        Me.chkBook.Checked = True
        Me.chkBook.Location = New System.Drawing.Point(110, 589)
        Me.chkBook.Name = "chkBook"
        Me.chkBook.Size = New System.Drawing.Size(80, 17)
        Me.chkBook.TabIndex = 13
        Me.chkBook.Text = "Booking"
        '
        'lblPMin
        '
        Me.lblPMin.AutoSize = True
        Me.lblPMin.Location = New System.Drawing.Point(200, 591)
        Me.lblPMin.Name = "lblPMin"
        Me.lblPMin.TabIndex = 14
        Me.lblPMin.Text = "Minutes"
        '
        'txtPMin
        '
        Me.txtPMin.Location = New System.Drawing.Point(255, 588)
        Me.txtPMin.Name = "txtPMin"
        Me.txtPMin.Size = New System.Drawing.Size(50, 20)
        Me.txtPMin.TabIndex = 15
        Me.txtPMin.Text = "0"
        '
        'lblPPer
        '
        Me.lblPPer.AutoSize = True
        Me.lblPPer.Location = New System.Drawing.Point(320, 591)
        Me.lblPPer.Name = "lblPPer"
        Me.lblPPer.TabIndex = 16
        Me.lblPPer.Text = "Per"
        '
        'txtPPer
        '
        Me.txtPPer.Location = New System.Drawing.Point(350, 588)
        Me.txtPPer.Name = "txtPPer"
        Me.txtPPer.Size = New System.Drawing.Size(50, 20)
        Me.txtPPer.TabIndex = 17
        Me.txtPPer.Text = "0"
        '
        'btnAddUpdateProcess
        '
        Me.btnAddUpdateProcess.UseVisualStyleBackColor = True
        Me.btnAddUpdateProcess.Location = New System.Drawing.Point(110, 620)
        Me.btnAddUpdateProcess.Name = "btnAddUpdateProcess"
        Me.btnAddUpdateProcess.Size = New System.Drawing.Size(75, 23)
        Me.btnAddUpdateProcess.TabIndex = 18
        Me.btnAddUpdateProcess.Text = "Add"
        '
        'btnResetProcesses
        '
        Me.btnResetProcesses.UseVisualStyleBackColor = True
        Me.btnResetProcesses.Location = New System.Drawing.Point(190, 620)
        Me.btnResetProcesses.Name = "btnResetProcesses"
        Me.btnResetProcesses.Size = New System.Drawing.Size(75, 23)
        Me.btnResetProcesses.TabIndex = 19
        Me.btnResetProcesses.Text = "Reset"
        '
        'btnDeleteProcess
        '
        Me.btnDeleteProcess.UseVisualStyleBackColor = True
        Me.btnDeleteProcess.Location = New System.Drawing.Point(270, 620)
        Me.btnDeleteProcess.Name = "btnDeleteProcess"
        Me.btnDeleteProcess.Size = New System.Drawing.Size(75, 23)
        Me.btnDeleteProcess.TabIndex = 20
        Me.btnDeleteProcess.Text = "Delete"
        '
        'btnUsedWhere
        '
        Me.btnUsedWhere.UseVisualStyleBackColor = True
        Me.btnUsedWhere.Location = New System.Drawing.Point(350, 620)
        Me.btnUsedWhere.Name = "btnUsedWhere"
        Me.btnUsedWhere.Size = New System.Drawing.Size(90, 23)
        Me.btnUsedWhere.TabIndex = 21
        Me.btnUsedWhere.Text = "Where used"
        '
        'btnExitP
        '
        Me.btnExitP.UseVisualStyleBackColor = True
        Me.btnExitP.Location = New System.Drawing.Point(1110, 625)
        Me.btnExitP.Name = "btnExitP"
        Me.btnExitP.Size = New System.Drawing.Size(75, 23)
        Me.btnExitP.TabIndex = 22
        Me.btnExitP.Text = "Exit"
        '
        'pnlWhereUsed
        '
        Me.pnlWhereUsed.Controls.Add(Me.lblLinks)
        Me.pnlWhereUsed.Controls.Add(Me.btnClose)
        Me.pnlWhereUsed.Controls.Add(Me.dgvUsedWhere)
        Me.pnlWhereUsed.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlWhereUsed.Visible = False
        Me.pnlWhereUsed.Location = New System.Drawing.Point(520, 312)
        Me.pnlWhereUsed.Name = "pnlWhereUsed"
        Me.pnlWhereUsed.Size = New System.Drawing.Size(666, 305)
        Me.pnlWhereUsed.TabIndex = 23
        '
        'lblLinks
        '
        Me.lblLinks.Location = New System.Drawing.Point(5, 7)
        Me.lblLinks.Name = "lblLinks"
        Me.lblLinks.Size = New System.Drawing.Size(570, 13)
        Me.lblLinks.TabIndex = 0
        Me.lblLinks.Text = ""
        '
        'btnClose
        '
        Me.btnClose.UseVisualStyleBackColor = True
        Me.btnClose.Location = New System.Drawing.Point(585, 2)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 1
        Me.btnClose.Text = "Close"
        '
        'dgvUsedWhere
        '
        Me.dgvUsedWhere.AllowUserToAddRows = False
        Me.dgvUsedWhere.AllowUserToDeleteRows = False
        Me.dgvUsedWhere.ReadOnly = True
        Me.dgvUsedWhere.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvUsedWhere.MultiSelect = False
        Me.dgvUsedWhere.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvUsedWhere.Location = New System.Drawing.Point(5, 30)
        Me.dgvUsedWhere.Name = "dgvUsedWhere"
        Me.dgvUsedWhere.Size = New System.Drawing.Size(654, 268)
        Me.dgvUsedWhere.TabIndex = 2
        '
        'lblSFF
        '
        Me.lblSFF.AutoSize = True
        Me.lblSFF.Location = New System.Drawing.Point(6, 9)
        Me.lblSFF.Name = "lblSFF"
        Me.lblSFF.TabIndex = 0
        Me.lblSFF.Text = "Search"
        '
        'txtSearch
        '
        Me.txtSearch.Location = New System.Drawing.Point(60, 6)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(300, 20)
        Me.txtSearch.TabIndex = 1
        '
        'btnSearch
        '
        Me.btnSearch.UseVisualStyleBackColor = True
        Me.btnSearch.Location = New System.Drawing.Point(370, 4)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(75, 23)
        Me.btnSearch.TabIndex = 2
        Me.btnSearch.Text = "Search"
        '
        'btnRefresh
        '
        Me.btnRefresh.UseVisualStyleBackColor = True
        Me.btnRefresh.Location = New System.Drawing.Point(450, 4)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(75, 23)
        Me.btnRefresh.TabIndex = 3
        Me.btnRefresh.Text = "Refresh"
        '
        'lblFF
        '
        Me.lblFF.AutoSize = True
        Me.lblFF.Location = New System.Drawing.Point(540, 9)
        Me.lblFF.Name = "lblFF"
        Me.lblFF.TabIndex = 4
        Me.lblFF.Text = "NADCAP free-form texts of finishes, specifications and processes"
        '
        'dgvFreeForms
        '
        Me.dgvFreeForms.DefaultCellStyle.WrapMode = System.Windows.Forms.DataGridViewTriState.True
        Me.dgvFreeForms.AllowUserToAddRows = False
        Me.dgvFreeForms.AllowUserToDeleteRows = False
        Me.dgvFreeForms.ReadOnly = True
        Me.dgvFreeForms.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvFreeForms.MultiSelect = False
        Me.dgvFreeForms.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvFreeForms.Location = New System.Drawing.Point(6, 35)
        Me.dgvFreeForms.Name = "dgvFreeForms"
        Me.dgvFreeForms.Size = New System.Drawing.Size(1180, 620)
        Me.dgvFreeForms.TabIndex = 5
        '
        'txtPOMFinish
        '
        Me.txtPOMFinish.ReadOnly = True
        Me.txtPOMFinish.Location = New System.Drawing.Point(6, 6)
        Me.txtPOMFinish.Name = "txtPOMFinish"
        Me.txtPOMFinish.Size = New System.Drawing.Size(400, 20)
        Me.txtPOMFinish.TabIndex = 0
        '
        'pnlProcess
        '
        Me.pnlProcess.Controls.Add(Me.btnGetProcess)
        Me.pnlProcess.Controls.Add(Me.btnGetLinks)
        Me.pnlProcess.Controls.Add(Me.btnUpdateProcess)
        Me.pnlProcess.Controls.Add(Me.btnShow)
        Me.pnlProcess.Controls.Add(Me.btnHide)
        Me.pnlProcess.Location = New System.Drawing.Point(6, 32)
        Me.pnlProcess.Name = "pnlProcess"
        Me.pnlProcess.Size = New System.Drawing.Size(1180, 28)
        Me.pnlProcess.TabIndex = 1
        '
        'btnGetProcess
        '
        Me.btnGetProcess.UseVisualStyleBackColor = True
        Me.btnGetProcess.Location = New System.Drawing.Point(0, 2)
        Me.btnGetProcess.Name = "btnGetProcess"
        Me.btnGetProcess.Size = New System.Drawing.Size(110, 23)
        Me.btnGetProcess.TabIndex = 0
        Me.btnGetProcess.Text = "Get processes"
        '
        'btnGetLinks
        '
        Me.btnGetLinks.UseVisualStyleBackColor = True
        Me.btnGetLinks.Location = New System.Drawing.Point(115, 2)
        Me.btnGetLinks.Name = "btnGetLinks"
        Me.btnGetLinks.Size = New System.Drawing.Size(110, 23)
        Me.btnGetLinks.TabIndex = 1
        Me.btnGetLinks.Text = "Get links"
        '
        'btnUpdateProcess
        '
        Me.btnUpdateProcess.UseVisualStyleBackColor = True
        Me.btnUpdateProcess.Location = New System.Drawing.Point(230, 2)
        Me.btnUpdateProcess.Name = "btnUpdateProcess"
        Me.btnUpdateProcess.Size = New System.Drawing.Size(110, 23)
        Me.btnUpdateProcess.TabIndex = 2
        Me.btnUpdateProcess.Text = "Update links"
        '
        'btnShow
        '
        Me.btnShow.UseVisualStyleBackColor = True
        Me.btnShow.Location = New System.Drawing.Point(345, 2)
        Me.btnShow.Name = "btnShow"
        Me.btnShow.Size = New System.Drawing.Size(75, 23)
        Me.btnShow.TabIndex = 3
        Me.btnShow.Text = "Show"
        '
        'btnHide
        '
        Me.btnHide.UseVisualStyleBackColor = True
        Me.btnHide.Location = New System.Drawing.Point(425, 2)
        Me.btnHide.Name = "btnHide"
        Me.btnHide.Size = New System.Drawing.Size(75, 23)
        Me.btnHide.TabIndex = 4
        Me.btnHide.Text = "Hide"
        '
        'dgvProcess
        '
        Me.dgvProcess.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colTick, Me.colLID, Me.colLinkType, Me.colRec1ID, Me.colRec2ID, Me.colPOS, Me.colPRP, Me.colCode, Me.colName, Me.colNote, Me.colFreeform})
        Me.dgvProcess.AllowUserToAddRows = False
        Me.dgvProcess.AllowUserToDeleteRows = False
        Me.dgvProcess.ReadOnly = False
        Me.dgvProcess.MultiSelect = False
        Me.dgvProcess.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvProcess.Location = New System.Drawing.Point(6, 66)
        Me.dgvProcess.Name = "dgvProcess"
        Me.dgvProcess.Size = New System.Drawing.Size(1180, 590)
        Me.dgvProcess.TabIndex = 2
        '
        'lblSpecialCharactors
        '
        Me.lblSpecialCharactors.AutoSize = True
        Me.lblSpecialCharactors.Location = New System.Drawing.Point(6, 12)
        Me.lblSpecialCharactors.Name = "lblSpecialCharactors"
        Me.lblSpecialCharactors.TabIndex = 0
        Me.lblSpecialCharactors.Text = "Special characters"
        '
        'btnMicron
        '
        Me.btnMicron.UseVisualStyleBackColor = True
        Me.btnMicron.Location = New System.Drawing.Point(110, 7)
        Me.btnMicron.Name = "btnMicron"
        Me.btnMicron.Size = New System.Drawing.Size(35, 23)
        Me.btnMicron.TabIndex = 1
        Me.btnMicron.Text = "µ"
        '
        'btnDegree
        '
        Me.btnDegree.UseVisualStyleBackColor = True
        Me.btnDegree.Location = New System.Drawing.Point(150, 7)
        Me.btnDegree.Name = "btnDegree"
        Me.btnDegree.Size = New System.Drawing.Size(35, 23)
        Me.btnDegree.TabIndex = 2
        Me.btnDegree.Text = "°"
        '
        'btnPlusMinus
        '
        Me.btnPlusMinus.UseVisualStyleBackColor = True
        Me.btnPlusMinus.Location = New System.Drawing.Point(190, 7)
        Me.btnPlusMinus.Name = "btnPlusMinus"
        Me.btnPlusMinus.Size = New System.Drawing.Size(35, 23)
        Me.btnPlusMinus.TabIndex = 3
        Me.btnPlusMinus.Text = "±"
        '
        'btnQuarter
        '
        Me.btnQuarter.UseVisualStyleBackColor = True
        Me.btnQuarter.Location = New System.Drawing.Point(230, 7)
        Me.btnQuarter.Name = "btnQuarter"
        Me.btnQuarter.Size = New System.Drawing.Size(35, 23)
        Me.btnQuarter.TabIndex = 4
        Me.btnQuarter.Text = "¼"
        '
        'btnHalf
        '
        Me.btnHalf.UseVisualStyleBackColor = True
        Me.btnHalf.Location = New System.Drawing.Point(270, 7)
        Me.btnHalf.Name = "btnHalf"
        Me.btnHalf.Size = New System.Drawing.Size(35, 23)
        Me.btnHalf.TabIndex = 5
        Me.btnHalf.Text = "½"
        '
        'btnThreeQuarter
        '
        Me.btnThreeQuarter.UseVisualStyleBackColor = True
        Me.btnThreeQuarter.Location = New System.Drawing.Point(310, 7)
        Me.btnThreeQuarter.Name = "btnThreeQuarter"
        Me.btnThreeQuarter.Size = New System.Drawing.Size(35, 23)
        Me.btnThreeQuarter.TabIndex = 6
        Me.btnThreeQuarter.Text = "¾"
        '
        'btnSquared
        '
        Me.btnSquared.UseVisualStyleBackColor = True
        Me.btnSquared.Location = New System.Drawing.Point(350, 7)
        Me.btnSquared.Name = "btnSquared"
        Me.btnSquared.Size = New System.Drawing.Size(35, 23)
        Me.btnSquared.TabIndex = 7
        Me.btnSquared.Text = "²"
        '
        'btnCubed
        '
        Me.btnCubed.UseVisualStyleBackColor = True
        Me.btnCubed.Location = New System.Drawing.Point(390, 7)
        Me.btnCubed.Name = "btnCubed"
        Me.btnCubed.Size = New System.Drawing.Size(35, 23)
        Me.btnCubed.TabIndex = 8
        Me.btnCubed.Text = "³"
        '
        'lblSpChar
        '
        Me.lblSpChar.AutoSize = True
        Me.lblSpChar.Location = New System.Drawing.Point(440, 12)
        Me.lblSpChar.Name = "lblSpChar"
        Me.lblSpChar.TabIndex = 9
        Me.lblSpChar.Text = "Click a character to copy it, then paste it with Ctrl+V"
        '
        'colTick
        '
        Me.colTick.HeaderText = "Linked"
        Me.colTick.Name = "colTick"
        '
        'colLID
        '
        Me.colLID.HeaderText = "Link ID"
        Me.colLID.Name = "colLID"
        '
        'colLinkType
        '
        Me.colLinkType.HeaderText = "Link type"
        Me.colLinkType.Name = "colLinkType"
        '
        'colRec1ID
        '
        Me.colRec1ID.HeaderText = "Finish"
        Me.colRec1ID.Name = "colRec1ID"
        '
        'colRec2ID
        '
        Me.colRec2ID.HeaderText = "Process"
        Me.colRec2ID.Name = "colRec2ID"
        '
        'colPOS
        '
        Me.colPOS.HeaderText = "Position"
        Me.colPOS.Name = "colPOS"
        '
        'colPRP
        '
        Me.colPRP.HeaderText = "Time"
        Me.colPRP.Name = "colPRP"
        '
        'colCode
        '
        Me.colCode.HeaderText = "Notes"
        Me.colCode.Name = "colCode"
        '
        'colName
        '
        Me.colName.HeaderText = "Name"
        Me.colName.Name = "colName"
        '
        'colNote
        '
        Me.colNote.HeaderText = "Process notes"
        Me.colNote.Name = "colNote"
        '
        'colFreeform
        '
        Me.colFreeform.HeaderText = "Free form"
        Me.colFreeform.Name = "colFreeform"
        '
        'frmFinSpecPro
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1200, 730)
        Me.Controls.Add(Me.tabFinishesSpecifications)
        Me.Controls.Add(Me.pnlSpecialChars)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmFinSpecPro"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Finishes, Specifications and Processes"
        CType(Me.dgvFinishes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvFinishProcesses, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvSpecification, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvSpecificationProcesses, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvProcesses, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvUsedWhere, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvFreeForms, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvProcess, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabFinishesSpecifications.ResumeLayout(False)
        Me.pnlSpecialChars.ResumeLayout(False)
        Me.pnlSpecialChars.PerformLayout()
        Me.tabFinishes.ResumeLayout(False)
        Me.tabFinishes.PerformLayout()
        Me.tabSpecifications.ResumeLayout(False)
        Me.tabSpecifications.PerformLayout()
        Me.tabProcesses.ResumeLayout(False)
        Me.tabProcesses.PerformLayout()
        Me.tabNadcapFreeForms.ResumeLayout(False)
        Me.tabNadcapFreeForms.PerformLayout()
        Me.tabPOM.ResumeLayout(False)
        Me.tabPOM.PerformLayout()
        Me.pnlFinishProcesses.ResumeLayout(False)
        Me.pnlFinishProcesses.PerformLayout()
        Me.pnlSpecificationProcesses.ResumeLayout(False)
        Me.pnlSpecificationProcesses.PerformLayout()
        Me.pnlWhereUsed.ResumeLayout(False)
        Me.pnlWhereUsed.PerformLayout()
        Me.pnlProcess.ResumeLayout(False)
        Me.pnlProcess.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
