Partial Class frmPrint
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
        Dim DataGridViewCellStyle32 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle33 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle34 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrint))
        Me.dgvJobs = New System.Windows.Forms.DataGridView()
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
        Me.txtFF = New System.Windows.Forms.TextBox()
        Me.pdgPrint = New System.Windows.Forms.PrintDialog()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.dgvCertificates = New System.Windows.Forms.DataGridView()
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
        Me.colPJIss = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.chkPrintJobcards = New System.Windows.Forms.CheckBox()
        Me.chkPrintCertificates = New System.Windows.Forms.CheckBox()
        Me.chkPrintDeliveryNotes = New System.Windows.Forms.CheckBox()
        Me.chkPrintInvoices = New System.Windows.Forms.CheckBox()
        Me.dgvDispatched = New System.Windows.Forms.DataGridView()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.dgvInvoices = New System.Windows.Forms.DataGridView()
        Me.dgvInvoiceItems = New System.Windows.Forms.DataGridView()
        Me.DataGridViewCheckBoxColumn1 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colType = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colBatchNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colQTY = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPrice = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPricePer = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colMinCharge = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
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
        Me.colJPIss = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tmrRefresh = New System.Windows.Forms.Timer(Me.components)
        Me.txtReprint = New System.Windows.Forms.TextBox()
        Me.btnRePrint = New System.Windows.Forms.Button()
        Me.radCerts = New System.Windows.Forms.RadioButton()
        Me.radDel = New System.Windows.Forms.RadioButton()
        Me.radInv = New System.Windows.Forms.RadioButton()
        Me.btnRPrint = New System.Windows.Forms.Button()
        Me.lblRePrint = New System.Windows.Forms.Label()
        Me.panSetPrint = New System.Windows.Forms.Panel()
        Me.radPrinted = New System.Windows.Forms.RadioButton()
        Me.radToPrint = New System.Windows.Forms.RadioButton()
        Me.pbrRePrint = New System.Windows.Forms.ProgressBar()
        Me.tmrEmail = New System.Windows.Forms.Timer(Me.components)
        Me.chkEmailInvoices = New System.Windows.Forms.CheckBox()
        Me.dgvEmails = New System.Windows.Forms.DataGridView()
        Me.dgvEmailItems = New System.Windows.Forms.DataGridView()
        Me.DataGridViewCheckBoxColumn2 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn14 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn15 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn16 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn17 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn18 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn19 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn20 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn21 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewCheckBoxColumn3 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewTextBoxColumn22 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn23 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn24 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn25 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn26 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn27 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn28 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn29 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn30 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn31 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn32 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn33 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn34 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tmrSendEmail = New System.Windows.Forms.Timer(Me.components)
        Me.pbrEmail = New System.Windows.Forms.ProgressBar()
        Me.tmrStartEmail = New System.Windows.Forms.Timer(Me.components)
        Me.lblEmailing = New System.Windows.Forms.Label()
        Me.chkAllCustomers = New System.Windows.Forms.CheckBox()
        CType(Me.dgvJobs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvTreatments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvCertificates, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvBatches, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvDispatched, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvInvoices, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvInvoiceItems, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panSetPrint.SuspendLayout()
        CType(Me.dgvEmails, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvEmailItems, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgvJobs
        '
        Me.dgvJobs.AllowUserToAddRows = False
        Me.dgvJobs.AllowUserToDeleteRows = False
        Me.dgvJobs.AllowUserToOrderColumns = True
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dgvJobs.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvJobs.BackgroundColor = System.Drawing.Color.LightSteelBlue
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvJobs.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.dgvJobs.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvJobs.DefaultCellStyle = DataGridViewCellStyle3
        Me.dgvJobs.Location = New System.Drawing.Point(15, 240)
        Me.dgvJobs.Name = "dgvJobs"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvJobs.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.dgvJobs.RowHeadersVisible = False
        Me.dgvJobs.RowHeadersWidth = 28
        Me.dgvJobs.Size = New System.Drawing.Size(625, 130)
        Me.dgvJobs.TabIndex = 1
        '
        'dgvTreatments
        '
        Me.dgvTreatments.AllowUserToAddRows = False
        Me.dgvTreatments.AllowUserToDeleteRows = False
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dgvTreatments.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle5
        Me.dgvTreatments.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvTreatments.BackgroundColor = System.Drawing.Color.DarkGray
        Me.dgvTreatments.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvTreatments.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.dgvTreatments.ColumnHeadersHeight = 16
        Me.dgvTreatments.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.chkInclude, Me.colPos, Me.colProcessName, Me.colProcessNotes, Me.colNotes, Me.colProcessType, Me.colRec1ID, Me.colRec2, Me.colLinkType, Me.colRecID, Me.colFreeform})
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvTreatments.DefaultCellStyle = DataGridViewCellStyle7
        Me.dgvTreatments.EnableHeadersVisualStyles = False
        Me.dgvTreatments.Location = New System.Drawing.Point(635, 155)
        Me.dgvTreatments.MultiSelect = False
        Me.dgvTreatments.Name = "dgvTreatments"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvTreatments.RowHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.dgvTreatments.RowHeadersVisible = False
        Me.dgvTreatments.Size = New System.Drawing.Size(625, 130)
        Me.dgvTreatments.TabIndex = 2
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
        Me.colLinkType.Visible = False
        Me.colLinkType.Width = 56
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
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        Me.colFreeform.DefaultCellStyle = DataGridViewCellStyle9
        Me.colFreeform.FillWeight = 500.0!
        Me.colFreeform.HeaderText = "FREEFORM"
        Me.colFreeform.Name = "colFreeform"
        Me.colFreeform.Width = 90
        '
        'txtFF
        '
        Me.txtFF.Location = New System.Drawing.Point(635, 130)
        Me.txtFF.Name = "txtFF"
        Me.txtFF.Size = New System.Drawing.Size(105, 20)
        Me.txtFF.TabIndex = 3
        Me.txtFF.Visible = False
        '
        'pdgPrint
        '
        Me.pdgPrint.UseEXDialog = True
        '
        'btnPrint
        '
        Me.btnPrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrint.Location = New System.Drawing.Point(217, 6)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(105, 54)
        Me.btnPrint.TabIndex = 4
        Me.btnPrint.Text = "Print"
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'dgvCertificates
        '
        Me.dgvCertificates.AllowUserToAddRows = False
        Me.dgvCertificates.AllowUserToDeleteRows = False
        Me.dgvCertificates.AllowUserToOrderColumns = True
        DataGridViewCellStyle10.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dgvCertificates.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle10
        Me.dgvCertificates.BackgroundColor = System.Drawing.Color.LightSteelBlue
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvCertificates.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle11
        Me.dgvCertificates.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvCertificates.Location = New System.Drawing.Point(10, 285)
        Me.dgvCertificates.MultiSelect = False
        Me.dgvCertificates.Name = "dgvCertificates"
        Me.dgvCertificates.ReadOnly = True
        Me.dgvCertificates.RowHeadersWidth = 26
        Me.dgvCertificates.Size = New System.Drawing.Size(625, 110)
        Me.dgvCertificates.TabIndex = 5
        '
        'dgvBatches
        '
        Me.dgvBatches.AllowUserToAddRows = False
        Me.dgvBatches.AllowUserToDeleteRows = False
        Me.dgvBatches.AllowUserToOrderColumns = True
        DataGridViewCellStyle12.BackColor = System.Drawing.Color.LightGray
        Me.dgvBatches.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle12
        Me.dgvBatches.BackgroundColor = System.Drawing.Color.LightSteelBlue
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvBatches.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle13
        Me.dgvBatches.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colCheck, Me.colID, Me.colBatch, Me.colDate, Me.colBatchQty, Me.colUnits, Me.colPartNo, Me.colPartName, Me.colMJC, Me.colOrderNo, Me.colPartBatchNo, Me.colSerial, Me.colRelease, Me.colFinish, Me.colFinishDesc, Me.colSpecification, Me.colBatchText1, Me.colBatchText2, Me.colText1, Me.colText2, Me.colText3, Me.colText4, Me.colText5, Me.colText6, Me.colCOFCID, Me.colPJIss})
        Me.dgvBatches.Location = New System.Drawing.Point(635, 285)
        Me.dgvBatches.MultiSelect = False
        Me.dgvBatches.Name = "dgvBatches"
        Me.dgvBatches.RowHeadersVisible = False
        Me.dgvBatches.Size = New System.Drawing.Size(695, 220)
        Me.dgvBatches.TabIndex = 6
        '
        'colCheck
        '
        Me.colCheck.FalseValue = "0"
        Me.colCheck.HeaderText = " "
        Me.colCheck.Name = "colCheck"
        Me.colCheck.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colCheck.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.colCheck.TrueValue = "1"
        Me.colCheck.Width = 20
        '
        'colID
        '
        Me.colID.HeaderText = "ID"
        Me.colID.MaxInputLength = 20
        Me.colID.Name = "colID"
        Me.colID.ReadOnly = True
        '
        'colBatch
        '
        Me.colBatch.HeaderText = "BATCH"
        Me.colBatch.MaxInputLength = 20
        Me.colBatch.Name = "colBatch"
        Me.colBatch.ReadOnly = True
        '
        'colDate
        '
        Me.colDate.HeaderText = "DATE"
        Me.colDate.MaxInputLength = 20
        Me.colDate.Name = "colDate"
        Me.colDate.ReadOnly = True
        '
        'colBatchQty
        '
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colBatchQty.DefaultCellStyle = DataGridViewCellStyle14
        Me.colBatchQty.HeaderText = "QTY"
        Me.colBatchQty.MaxInputLength = 100
        Me.colBatchQty.Name = "colBatchQty"
        Me.colBatchQty.ReadOnly = True
        '
        'colUnits
        '
        Me.colUnits.HeaderText = "UNITS"
        Me.colUnits.MaxInputLength = 100
        Me.colUnits.Name = "colUnits"
        Me.colUnits.ReadOnly = True
        '
        'colPartNo
        '
        Me.colPartNo.HeaderText = "PART NO"
        Me.colPartNo.MaxInputLength = 255
        Me.colPartNo.Name = "colPartNo"
        Me.colPartNo.ReadOnly = True
        '
        'colPartName
        '
        Me.colPartName.HeaderText = "PART NAME"
        Me.colPartName.MaxInputLength = 255
        Me.colPartName.Name = "colPartName"
        Me.colPartName.ReadOnly = True
        '
        'colMJC
        '
        Me.colMJC.HeaderText = "MJC"
        Me.colMJC.MaxInputLength = 100
        Me.colMJC.Name = "colMJC"
        Me.colMJC.ReadOnly = True
        '
        'colOrderNo
        '
        Me.colOrderNo.HeaderText = "ORDER NO"
        Me.colOrderNo.MaxInputLength = 255
        Me.colOrderNo.Name = "colOrderNo"
        Me.colOrderNo.ReadOnly = True
        '
        'colPartBatchNo
        '
        Me.colPartBatchNo.HeaderText = "BATCH NO"
        Me.colPartBatchNo.MaxInputLength = 255
        Me.colPartBatchNo.Name = "colPartBatchNo"
        Me.colPartBatchNo.ReadOnly = True
        '
        'colSerial
        '
        Me.colSerial.HeaderText = "SERIAL"
        Me.colSerial.MaxInputLength = 255
        Me.colSerial.Name = "colSerial"
        Me.colSerial.ReadOnly = True
        '
        'colRelease
        '
        Me.colRelease.HeaderText = "RELEASE"
        Me.colRelease.MaxInputLength = 255
        Me.colRelease.Name = "colRelease"
        Me.colRelease.ReadOnly = True
        '
        'colFinish
        '
        Me.colFinish.HeaderText = "FINISH"
        Me.colFinish.MaxInputLength = 255
        Me.colFinish.Name = "colFinish"
        Me.colFinish.ReadOnly = True
        '
        'colFinishDesc
        '
        Me.colFinishDesc.HeaderText = "FINISH DESC"
        Me.colFinishDesc.MaxInputLength = 255
        Me.colFinishDesc.Name = "colFinishDesc"
        Me.colFinishDesc.ReadOnly = True
        '
        'colSpecification
        '
        Me.colSpecification.HeaderText = "SPECIFICATION"
        Me.colSpecification.MaxInputLength = 255
        Me.colSpecification.Name = "colSpecification"
        Me.colSpecification.ReadOnly = True
        '
        'colBatchText1
        '
        Me.colBatchText1.HeaderText = "TEXT"
        Me.colBatchText1.MaxInputLength = 255
        Me.colBatchText1.Name = "colBatchText1"
        Me.colBatchText1.ReadOnly = True
        '
        'colBatchText2
        '
        Me.colBatchText2.HeaderText = "TEXT"
        Me.colBatchText2.MaxInputLength = 255
        Me.colBatchText2.Name = "colBatchText2"
        Me.colBatchText2.ReadOnly = True
        '
        'colText1
        '
        Me.colText1.HeaderText = "TEXT"
        Me.colText1.MaxInputLength = 255
        Me.colText1.Name = "colText1"
        Me.colText1.ReadOnly = True
        '
        'colText2
        '
        Me.colText2.HeaderText = "TEXT"
        Me.colText2.MaxInputLength = 255
        Me.colText2.Name = "colText2"
        Me.colText2.ReadOnly = True
        '
        'colText3
        '
        Me.colText3.HeaderText = "TEXT"
        Me.colText3.MaxInputLength = 255
        Me.colText3.Name = "colText3"
        Me.colText3.ReadOnly = True
        '
        'colText4
        '
        Me.colText4.HeaderText = "TEXT"
        Me.colText4.MaxInputLength = 255
        Me.colText4.Name = "colText4"
        Me.colText4.ReadOnly = True
        '
        'colText5
        '
        Me.colText5.HeaderText = "TEXT"
        Me.colText5.MaxInputLength = 255
        Me.colText5.Name = "colText5"
        Me.colText5.ReadOnly = True
        '
        'colText6
        '
        Me.colText6.HeaderText = "TEXT"
        Me.colText6.MaxInputLength = 255
        Me.colText6.Name = "colText6"
        Me.colText6.ReadOnly = True
        '
        'colCOFCID
        '
        Me.colCOFCID.HeaderText = "COFC"
        Me.colCOFCID.MaxInputLength = 100
        Me.colCOFCID.Name = "colCOFCID"
        Me.colCOFCID.ReadOnly = True
        Me.colCOFCID.Visible = False
        '
        'colPJIss
        '
        Me.colPJIss.HeaderText = "ISS"
        Me.colPJIss.Name = "colPJIss"
        '
        'chkPrintJobcards
        '
        Me.chkPrintJobcards.AutoSize = True
        Me.chkPrintJobcards.Checked = True
        Me.chkPrintJobcards.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPrintJobcards.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPrintJobcards.Location = New System.Drawing.Point(15, 15)
        Me.chkPrintJobcards.Name = "chkPrintJobcards"
        Me.chkPrintJobcards.Size = New System.Drawing.Size(135, 19)
        Me.chkPrintJobcards.TabIndex = 7
        Me.chkPrintJobcards.Text = "Print all jobcards"
        Me.chkPrintJobcards.UseVisualStyleBackColor = True
        '
        'chkPrintCertificates
        '
        Me.chkPrintCertificates.AutoSize = True
        Me.chkPrintCertificates.Checked = True
        Me.chkPrintCertificates.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPrintCertificates.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPrintCertificates.Location = New System.Drawing.Point(15, 35)
        Me.chkPrintCertificates.Name = "chkPrintCertificates"
        Me.chkPrintCertificates.Size = New System.Drawing.Size(150, 19)
        Me.chkPrintCertificates.TabIndex = 8
        Me.chkPrintCertificates.Text = "Print all certificates"
        Me.chkPrintCertificates.UseVisualStyleBackColor = True
        '
        'chkPrintDeliveryNotes
        '
        Me.chkPrintDeliveryNotes.AutoSize = True
        Me.chkPrintDeliveryNotes.Checked = True
        Me.chkPrintDeliveryNotes.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPrintDeliveryNotes.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPrintDeliveryNotes.Location = New System.Drawing.Point(15, 55)
        Me.chkPrintDeliveryNotes.Name = "chkPrintDeliveryNotes"
        Me.chkPrintDeliveryNotes.Size = New System.Drawing.Size(168, 19)
        Me.chkPrintDeliveryNotes.TabIndex = 9
        Me.chkPrintDeliveryNotes.Text = "Print all delivery notes"
        Me.chkPrintDeliveryNotes.UseVisualStyleBackColor = True
        '
        'chkPrintInvoices
        '
        Me.chkPrintInvoices.AutoSize = True
        Me.chkPrintInvoices.Checked = True
        Me.chkPrintInvoices.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPrintInvoices.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPrintInvoices.Location = New System.Drawing.Point(15, 75)
        Me.chkPrintInvoices.Name = "chkPrintInvoices"
        Me.chkPrintInvoices.Size = New System.Drawing.Size(132, 19)
        Me.chkPrintInvoices.TabIndex = 10
        Me.chkPrintInvoices.Text = "Print all invoices"
        Me.chkPrintInvoices.UseVisualStyleBackColor = True
        '
        'dgvDispatched
        '
        Me.dgvDispatched.AllowUserToAddRows = False
        Me.dgvDispatched.AllowUserToDeleteRows = False
        Me.dgvDispatched.AllowUserToOrderColumns = True
        DataGridViewCellStyle15.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dgvDispatched.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle15
        Me.dgvDispatched.BackgroundColor = System.Drawing.Color.LightSteelBlue
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle16.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle16.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle16.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle16.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle16.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle16.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvDispatched.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle16
        Me.dgvDispatched.Location = New System.Drawing.Point(10, 395)
        Me.dgvDispatched.MultiSelect = False
        Me.dgvDispatched.Name = "dgvDispatched"
        Me.dgvDispatched.ReadOnly = True
        Me.dgvDispatched.RowHeadersWidth = 28
        Me.dgvDispatched.Size = New System.Drawing.Size(625, 110)
        Me.dgvDispatched.TabIndex = 11
        '
        'btnExit
        '
        Me.btnExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExit.Location = New System.Drawing.Point(217, 63)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(105, 25)
        Me.btnExit.TabIndex = 12
        Me.btnExit.Text = "Exit"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'dgvInvoices
        '
        Me.dgvInvoices.AllowUserToAddRows = False
        Me.dgvInvoices.AllowUserToDeleteRows = False
        Me.dgvInvoices.AllowUserToOrderColumns = True
        DataGridViewCellStyle17.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dgvInvoices.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle17
        Me.dgvInvoices.BackgroundColor = System.Drawing.Color.LightSteelBlue
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        DataGridViewCellStyle18.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle18.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle18.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle18.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle18.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle18.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvInvoices.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle18
        Me.dgvInvoices.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvInvoices.Location = New System.Drawing.Point(10, 505)
        Me.dgvInvoices.Name = "dgvInvoices"
        Me.dgvInvoices.RowHeadersWidth = 25
        Me.dgvInvoices.Size = New System.Drawing.Size(625, 115)
        Me.dgvInvoices.TabIndex = 13
        '
        'dgvInvoiceItems
        '
        Me.dgvInvoiceItems.AllowUserToAddRows = False
        Me.dgvInvoiceItems.AllowUserToDeleteRows = False
        DataGridViewCellStyle19.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dgvInvoiceItems.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle19
        Me.dgvInvoiceItems.BackgroundColor = System.Drawing.Color.LightSteelBlue
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle20.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle20.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle20.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle20.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle20.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle20.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvInvoiceItems.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle20
        Me.dgvInvoiceItems.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvInvoiceItems.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewCheckBoxColumn1, Me.DataGridViewTextBoxColumn1, Me.colType, Me.colNo, Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn4, Me.DataGridViewTextBoxColumn5, Me.colBatchNo, Me.colQTY, Me.DataGridViewTextBoxColumn6, Me.colPrice, Me.colPricePer, Me.colMinCharge, Me.DataGridViewTextBoxColumn7, Me.DataGridViewTextBoxColumn8, Me.DataGridViewTextBoxColumn9, Me.colItemTotal, Me.colDispatch, Me.colDept, Me.colOriginalPrice, Me.colOriginalQty, Me.colJID, Me.colInvQty, Me.colOrderValue, Me.colFOC, Me.JID, Me.colJPIss})
        Me.dgvInvoiceItems.Location = New System.Drawing.Point(635, 505)
        Me.dgvInvoiceItems.Name = "dgvInvoiceItems"
        Me.dgvInvoiceItems.RowHeadersVisible = False
        Me.dgvInvoiceItems.Size = New System.Drawing.Size(695, 115)
        Me.dgvInvoiceItems.TabIndex = 14
        '
        'DataGridViewCheckBoxColumn1
        '
        Me.DataGridViewCheckBoxColumn1.FalseValue = "0"
        Me.DataGridViewCheckBoxColumn1.HeaderText = " "
        Me.DataGridViewCheckBoxColumn1.Name = "DataGridViewCheckBoxColumn1"
        Me.DataGridViewCheckBoxColumn1.TrueValue = "1"
        Me.DataGridViewCheckBoxColumn1.Width = 20
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "ID"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.Visible = False
        '
        'colType
        '
        Me.colType.HeaderText = "TYPE"
        Me.colType.Name = "colType"
        '
        'colNo
        '
        Me.colNo.HeaderText = "NO"
        Me.colNo.Name = "colNo"
        Me.colNo.ReadOnly = True
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "MJC"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "ORDER"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.HeaderText = "PART NO"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.HeaderText = "PART NAME"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        '
        'colBatchNo
        '
        Me.colBatchNo.HeaderText = "BATCH"
        Me.colBatchNo.Name = "colBatchNo"
        Me.colBatchNo.ReadOnly = True
        '
        'colQTY
        '
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colQTY.DefaultCellStyle = DataGridViewCellStyle21
        Me.colQTY.HeaderText = "QTY"
        Me.colQTY.Name = "colQTY"
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.HeaderText = "UNITS"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        '
        'colPrice
        '
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colPrice.DefaultCellStyle = DataGridViewCellStyle22
        Me.colPrice.HeaderText = "PRICE"
        Me.colPrice.Name = "colPrice"
        '
        'colPricePer
        '
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.colPricePer.DefaultCellStyle = DataGridViewCellStyle23
        Me.colPricePer.HeaderText = "PER"
        Me.colPricePer.Name = "colPricePer"
        '
        'colMinCharge
        '
        Me.colMinCharge.FalseValue = "0"
        Me.colMinCharge.HeaderText = "MIN"
        Me.colMinCharge.IndeterminateValue = "2"
        Me.colMinCharge.Name = "colMinCharge"
        Me.colMinCharge.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colMinCharge.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.colMinCharge.TrueValue = "1"
        '
        'DataGridViewTextBoxColumn7
        '
        DataGridViewCellStyle24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridViewTextBoxColumn7.DefaultCellStyle = DataGridViewCellStyle24
        Me.DataGridViewTextBoxColumn7.HeaderText = "FINISH"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.ReadOnly = True
        Me.DataGridViewTextBoxColumn7.Width = 5
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.HeaderText = "DESC"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.ReadOnly = True
        Me.DataGridViewTextBoxColumn8.Width = 5
        '
        'DataGridViewTextBoxColumn9
        '
        Me.DataGridViewTextBoxColumn9.HeaderText = "SPECIFICATION"
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.ReadOnly = True
        Me.DataGridViewTextBoxColumn9.Width = 5
        '
        'colItemTotal
        '
        DataGridViewCellStyle25.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle25.ForeColor = System.Drawing.Color.DarkRed
        DataGridViewCellStyle25.SelectionBackColor = System.Drawing.Color.LightYellow
        Me.colItemTotal.DefaultCellStyle = DataGridViewCellStyle25
        Me.colItemTotal.HeaderText = "TOTAL"
        Me.colItemTotal.Name = "colItemTotal"
        Me.colItemTotal.ReadOnly = True
        Me.colItemTotal.Width = 5
        '
        'colDispatch
        '
        Me.colDispatch.HeaderText = "DISPATCH"
        Me.colDispatch.Name = "colDispatch"
        Me.colDispatch.Width = 5
        '
        'colDept
        '
        Me.colDept.HeaderText = "DEPT"
        Me.colDept.Name = "colDept"
        '
        'colOriginalPrice
        '
        Me.colOriginalPrice.HeaderText = "OPrice"
        Me.colOriginalPrice.Name = "colOriginalPrice"
        Me.colOriginalPrice.ReadOnly = True
        Me.colOriginalPrice.Visible = False
        '
        'colOriginalQty
        '
        Me.colOriginalQty.HeaderText = "OQty"
        Me.colOriginalQty.Name = "colOriginalQty"
        Me.colOriginalQty.ReadOnly = True
        Me.colOriginalQty.Visible = False
        '
        'colJID
        '
        Me.colJID.HeaderText = "JID"
        Me.colJID.Name = "colJID"
        Me.colJID.ReadOnly = True
        Me.colJID.Visible = False
        '
        'colInvQty
        '
        Me.colInvQty.HeaderText = "INVQTY"
        Me.colInvQty.Name = "colInvQty"
        Me.colInvQty.ReadOnly = True
        Me.colInvQty.Visible = False
        '
        'colOrderValue
        '
        Me.colOrderValue.HeaderText = "OV"
        Me.colOrderValue.Name = "colOrderValue"
        Me.colOrderValue.ReadOnly = True
        Me.colOrderValue.Visible = False
        '
        'colFOC
        '
        Me.colFOC.HeaderText = "FOC"
        Me.colFOC.Name = "colFOC"
        Me.colFOC.Visible = False
        '
        'JID
        '
        Me.JID.HeaderText = "JID"
        Me.JID.Name = "JID"
        Me.JID.Visible = False
        '
        'colJPIss
        '
        Me.colJPIss.HeaderText = "ISS"
        Me.colJPIss.Name = "colJPIss"
        '
        'tmrRefresh
        '
        Me.tmrRefresh.Enabled = True
        Me.tmrRefresh.Interval = 20000
        '
        'txtReprint
        '
        Me.txtReprint.Location = New System.Drawing.Point(440, 30)
        Me.txtReprint.Name = "txtReprint"
        Me.txtReprint.Size = New System.Drawing.Size(230, 20)
        Me.txtReprint.TabIndex = 15
        '
        'btnRePrint
        '
        Me.btnRePrint.Enabled = False
        Me.btnRePrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRePrint.Location = New System.Drawing.Point(461, 65)
        Me.btnRePrint.Name = "btnRePrint"
        Me.btnRePrint.Size = New System.Drawing.Size(77, 25)
        Me.btnRePrint.TabIndex = 16
        Me.btnRePrint.Text = "Set >>"
        Me.btnRePrint.UseVisualStyleBackColor = True
        '
        'radCerts
        '
        Me.radCerts.AutoSize = True
        Me.radCerts.Location = New System.Drawing.Point(345, 25)
        Me.radCerts.Name = "radCerts"
        Me.radCerts.Size = New System.Drawing.Size(77, 17)
        Me.radCerts.TabIndex = 17
        Me.radCerts.TabStop = True
        Me.radCerts.Text = "Certificates"
        Me.radCerts.UseVisualStyleBackColor = True
        '
        'radDel
        '
        Me.radDel.AutoSize = True
        Me.radDel.Location = New System.Drawing.Point(345, 45)
        Me.radDel.Name = "radDel"
        Me.radDel.Size = New System.Drawing.Size(94, 17)
        Me.radDel.TabIndex = 18
        Me.radDel.TabStop = True
        Me.radDel.Text = "Delivery Notes"
        Me.radDel.UseVisualStyleBackColor = True
        '
        'radInv
        '
        Me.radInv.AutoSize = True
        Me.radInv.Location = New System.Drawing.Point(345, 65)
        Me.radInv.Name = "radInv"
        Me.radInv.Size = New System.Drawing.Size(65, 17)
        Me.radInv.TabIndex = 19
        Me.radInv.TabStop = True
        Me.radInv.Text = "Invoices"
        Me.radInv.UseVisualStyleBackColor = True
        '
        'btnRPrint
        '
        Me.btnRPrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRPrint.Location = New System.Drawing.Point(217, 89)
        Me.btnRPrint.Name = "btnRPrint"
        Me.btnRPrint.Size = New System.Drawing.Size(105, 26)
        Me.btnRPrint.TabIndex = 20
        Me.btnRPrint.Text = "Settings >"
        Me.btnRPrint.UseVisualStyleBackColor = True
        '
        'lblRePrint
        '
        Me.lblRePrint.AutoSize = True
        Me.lblRePrint.ForeColor = System.Drawing.Color.Maroon
        Me.lblRePrint.Location = New System.Drawing.Point(345, 5)
        Me.lblRePrint.Name = "lblRePrint"
        Me.lblRePrint.Size = New System.Drawing.Size(318, 13)
        Me.lblRePrint.TabIndex = 21
        Me.lblRePrint.Text = "Enter numbers only, leading zeros not required Eg., 1,2,3, 5-10, 12"
        '
        'panSetPrint
        '
        Me.panSetPrint.Controls.Add(Me.radPrinted)
        Me.panSetPrint.Controls.Add(Me.radToPrint)
        Me.panSetPrint.Location = New System.Drawing.Point(554, 55)
        Me.panSetPrint.Name = "panSetPrint"
        Me.panSetPrint.Size = New System.Drawing.Size(95, 50)
        Me.panSetPrint.TabIndex = 22
        '
        'radPrinted
        '
        Me.radPrinted.AutoSize = True
        Me.radPrinted.Location = New System.Drawing.Point(15, 25)
        Me.radPrinted.Name = "radPrinted"
        Me.radPrinted.Size = New System.Drawing.Size(72, 17)
        Me.radPrinted.TabIndex = 21
        Me.radPrinted.Text = "As printed"
        Me.radPrinted.UseVisualStyleBackColor = True
        '
        'radToPrint
        '
        Me.radToPrint.AutoSize = True
        Me.radToPrint.Checked = True
        Me.radToPrint.Location = New System.Drawing.Point(15, 5)
        Me.radToPrint.Name = "radToPrint"
        Me.radToPrint.Size = New System.Drawing.Size(61, 17)
        Me.radToPrint.TabIndex = 20
        Me.radToPrint.TabStop = True
        Me.radToPrint.Text = "To print"
        Me.radToPrint.UseVisualStyleBackColor = True
        '
        'pbrRePrint
        '
        Me.pbrRePrint.Location = New System.Drawing.Point(345, 105)
        Me.pbrRePrint.Name = "pbrRePrint"
        Me.pbrRePrint.Size = New System.Drawing.Size(325, 10)
        Me.pbrRePrint.TabIndex = 23
        '
        'tmrEmail
        '
        Me.tmrEmail.Interval = 2500
        '
        'chkEmailInvoices
        '
        Me.chkEmailInvoices.AutoSize = True
        Me.chkEmailInvoices.Checked = True
        Me.chkEmailInvoices.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkEmailInvoices.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEmailInvoices.Location = New System.Drawing.Point(15, 95)
        Me.chkEmailInvoices.Name = "chkEmailInvoices"
        Me.chkEmailInvoices.Size = New System.Drawing.Size(139, 19)
        Me.chkEmailInvoices.TabIndex = 26
        Me.chkEmailInvoices.Text = "Email all invoices"
        Me.chkEmailInvoices.UseVisualStyleBackColor = True
        '
        'dgvEmails
        '
        Me.dgvEmails.AllowUserToAddRows = False
        Me.dgvEmails.AllowUserToDeleteRows = False
        Me.dgvEmails.AllowUserToOrderColumns = True
        DataGridViewCellStyle26.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dgvEmails.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle26
        Me.dgvEmails.BackgroundColor = System.Drawing.Color.LightSteelBlue
        DataGridViewCellStyle27.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        DataGridViewCellStyle27.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle27.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle27.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle27.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle27.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle27.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvEmails.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle27
        Me.dgvEmails.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvEmails.Location = New System.Drawing.Point(10, 620)
        Me.dgvEmails.Name = "dgvEmails"
        Me.dgvEmails.RowHeadersWidth = 25
        Me.dgvEmails.Size = New System.Drawing.Size(625, 115)
        Me.dgvEmails.TabIndex = 27
        '
        'dgvEmailItems
        '
        Me.dgvEmailItems.AllowUserToAddRows = False
        Me.dgvEmailItems.AllowUserToDeleteRows = False
        DataGridViewCellStyle28.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dgvEmailItems.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle28
        Me.dgvEmailItems.BackgroundColor = System.Drawing.Color.LightSteelBlue
        DataGridViewCellStyle29.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle29.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle29.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle29.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle29.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle29.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle29.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvEmailItems.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle29
        Me.dgvEmailItems.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvEmailItems.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewCheckBoxColumn2, Me.DataGridViewTextBoxColumn10, Me.DataGridViewTextBoxColumn11, Me.DataGridViewTextBoxColumn12, Me.DataGridViewTextBoxColumn13, Me.DataGridViewTextBoxColumn14, Me.DataGridViewTextBoxColumn15, Me.DataGridViewTextBoxColumn16, Me.DataGridViewTextBoxColumn17, Me.DataGridViewTextBoxColumn18, Me.DataGridViewTextBoxColumn19, Me.DataGridViewTextBoxColumn20, Me.DataGridViewTextBoxColumn21, Me.DataGridViewCheckBoxColumn3, Me.DataGridViewTextBoxColumn22, Me.DataGridViewTextBoxColumn23, Me.DataGridViewTextBoxColumn24, Me.DataGridViewTextBoxColumn25, Me.DataGridViewTextBoxColumn26, Me.DataGridViewTextBoxColumn27, Me.DataGridViewTextBoxColumn28, Me.DataGridViewTextBoxColumn29, Me.DataGridViewTextBoxColumn30, Me.DataGridViewTextBoxColumn31, Me.DataGridViewTextBoxColumn32, Me.DataGridViewTextBoxColumn33, Me.DataGridViewTextBoxColumn34})
        Me.dgvEmailItems.Location = New System.Drawing.Point(635, 620)
        Me.dgvEmailItems.Name = "dgvEmailItems"
        Me.dgvEmailItems.RowHeadersVisible = False
        Me.dgvEmailItems.Size = New System.Drawing.Size(695, 115)
        Me.dgvEmailItems.TabIndex = 28
        '
        'DataGridViewCheckBoxColumn2
        '
        Me.DataGridViewCheckBoxColumn2.FalseValue = "0"
        Me.DataGridViewCheckBoxColumn2.HeaderText = " "
        Me.DataGridViewCheckBoxColumn2.Name = "DataGridViewCheckBoxColumn2"
        Me.DataGridViewCheckBoxColumn2.TrueValue = "1"
        Me.DataGridViewCheckBoxColumn2.Width = 20
        '
        'DataGridViewTextBoxColumn10
        '
        Me.DataGridViewTextBoxColumn10.HeaderText = "ID"
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.Visible = False
        '
        'DataGridViewTextBoxColumn11
        '
        Me.DataGridViewTextBoxColumn11.HeaderText = "TYPE"
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        '
        'DataGridViewTextBoxColumn12
        '
        Me.DataGridViewTextBoxColumn12.HeaderText = "NO"
        Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        Me.DataGridViewTextBoxColumn12.ReadOnly = True
        '
        'DataGridViewTextBoxColumn13
        '
        Me.DataGridViewTextBoxColumn13.HeaderText = "MJC"
        Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        Me.DataGridViewTextBoxColumn13.ReadOnly = True
        '
        'DataGridViewTextBoxColumn14
        '
        Me.DataGridViewTextBoxColumn14.HeaderText = "ORDER"
        Me.DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
        Me.DataGridViewTextBoxColumn14.ReadOnly = True
        '
        'DataGridViewTextBoxColumn15
        '
        Me.DataGridViewTextBoxColumn15.HeaderText = "PART NO"
        Me.DataGridViewTextBoxColumn15.Name = "DataGridViewTextBoxColumn15"
        Me.DataGridViewTextBoxColumn15.ReadOnly = True
        '
        'DataGridViewTextBoxColumn16
        '
        Me.DataGridViewTextBoxColumn16.HeaderText = "PART NAME"
        Me.DataGridViewTextBoxColumn16.Name = "DataGridViewTextBoxColumn16"
        Me.DataGridViewTextBoxColumn16.ReadOnly = True
        '
        'DataGridViewTextBoxColumn17
        '
        Me.DataGridViewTextBoxColumn17.HeaderText = "BATCH"
        Me.DataGridViewTextBoxColumn17.Name = "DataGridViewTextBoxColumn17"
        Me.DataGridViewTextBoxColumn17.ReadOnly = True
        '
        'DataGridViewTextBoxColumn18
        '
        DataGridViewCellStyle30.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn18.DefaultCellStyle = DataGridViewCellStyle30
        Me.DataGridViewTextBoxColumn18.HeaderText = "QTY"
        Me.DataGridViewTextBoxColumn18.Name = "DataGridViewTextBoxColumn18"
        '
        'DataGridViewTextBoxColumn19
        '
        Me.DataGridViewTextBoxColumn19.HeaderText = "UNITS"
        Me.DataGridViewTextBoxColumn19.Name = "DataGridViewTextBoxColumn19"
        '
        'DataGridViewTextBoxColumn20
        '
        DataGridViewCellStyle31.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn20.DefaultCellStyle = DataGridViewCellStyle31
        Me.DataGridViewTextBoxColumn20.HeaderText = "PRICE"
        Me.DataGridViewTextBoxColumn20.Name = "DataGridViewTextBoxColumn20"
        '
        'DataGridViewTextBoxColumn21
        '
        DataGridViewCellStyle32.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn21.DefaultCellStyle = DataGridViewCellStyle32
        Me.DataGridViewTextBoxColumn21.HeaderText = "PER"
        Me.DataGridViewTextBoxColumn21.Name = "DataGridViewTextBoxColumn21"
        '
        'DataGridViewCheckBoxColumn3
        '
        Me.DataGridViewCheckBoxColumn3.FalseValue = "0"
        Me.DataGridViewCheckBoxColumn3.HeaderText = "MIN"
        Me.DataGridViewCheckBoxColumn3.IndeterminateValue = "2"
        Me.DataGridViewCheckBoxColumn3.Name = "DataGridViewCheckBoxColumn3"
        Me.DataGridViewCheckBoxColumn3.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewCheckBoxColumn3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DataGridViewCheckBoxColumn3.TrueValue = "1"
        '
        'DataGridViewTextBoxColumn22
        '
        DataGridViewCellStyle33.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridViewTextBoxColumn22.DefaultCellStyle = DataGridViewCellStyle33
        Me.DataGridViewTextBoxColumn22.HeaderText = "FINISH"
        Me.DataGridViewTextBoxColumn22.Name = "DataGridViewTextBoxColumn22"
        Me.DataGridViewTextBoxColumn22.ReadOnly = True
        Me.DataGridViewTextBoxColumn22.Width = 5
        '
        'DataGridViewTextBoxColumn23
        '
        Me.DataGridViewTextBoxColumn23.HeaderText = "DESC"
        Me.DataGridViewTextBoxColumn23.Name = "DataGridViewTextBoxColumn23"
        Me.DataGridViewTextBoxColumn23.ReadOnly = True
        Me.DataGridViewTextBoxColumn23.Width = 5
        '
        'DataGridViewTextBoxColumn24
        '
        Me.DataGridViewTextBoxColumn24.HeaderText = "SPECIFICATION"
        Me.DataGridViewTextBoxColumn24.Name = "DataGridViewTextBoxColumn24"
        Me.DataGridViewTextBoxColumn24.ReadOnly = True
        Me.DataGridViewTextBoxColumn24.Width = 5
        '
        'DataGridViewTextBoxColumn25
        '
        DataGridViewCellStyle34.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle34.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle34.ForeColor = System.Drawing.Color.DarkRed
        DataGridViewCellStyle34.SelectionBackColor = System.Drawing.Color.LightYellow
        Me.DataGridViewTextBoxColumn25.DefaultCellStyle = DataGridViewCellStyle34
        Me.DataGridViewTextBoxColumn25.HeaderText = "TOTAL"
        Me.DataGridViewTextBoxColumn25.Name = "DataGridViewTextBoxColumn25"
        Me.DataGridViewTextBoxColumn25.ReadOnly = True
        Me.DataGridViewTextBoxColumn25.Width = 5
        '
        'DataGridViewTextBoxColumn26
        '
        Me.DataGridViewTextBoxColumn26.HeaderText = "DISPATCH"
        Me.DataGridViewTextBoxColumn26.Name = "DataGridViewTextBoxColumn26"
        Me.DataGridViewTextBoxColumn26.Width = 5
        '
        'DataGridViewTextBoxColumn27
        '
        Me.DataGridViewTextBoxColumn27.HeaderText = "DEPT"
        Me.DataGridViewTextBoxColumn27.Name = "DataGridViewTextBoxColumn27"
        '
        'DataGridViewTextBoxColumn28
        '
        Me.DataGridViewTextBoxColumn28.HeaderText = "OPrice"
        Me.DataGridViewTextBoxColumn28.Name = "DataGridViewTextBoxColumn28"
        Me.DataGridViewTextBoxColumn28.ReadOnly = True
        Me.DataGridViewTextBoxColumn28.Visible = False
        '
        'DataGridViewTextBoxColumn29
        '
        Me.DataGridViewTextBoxColumn29.HeaderText = "OQty"
        Me.DataGridViewTextBoxColumn29.Name = "DataGridViewTextBoxColumn29"
        Me.DataGridViewTextBoxColumn29.ReadOnly = True
        Me.DataGridViewTextBoxColumn29.Visible = False
        '
        'DataGridViewTextBoxColumn30
        '
        Me.DataGridViewTextBoxColumn30.HeaderText = "JID"
        Me.DataGridViewTextBoxColumn30.Name = "DataGridViewTextBoxColumn30"
        Me.DataGridViewTextBoxColumn30.ReadOnly = True
        Me.DataGridViewTextBoxColumn30.Visible = False
        '
        'DataGridViewTextBoxColumn31
        '
        Me.DataGridViewTextBoxColumn31.HeaderText = "INVQTY"
        Me.DataGridViewTextBoxColumn31.Name = "DataGridViewTextBoxColumn31"
        Me.DataGridViewTextBoxColumn31.ReadOnly = True
        Me.DataGridViewTextBoxColumn31.Visible = False
        '
        'DataGridViewTextBoxColumn32
        '
        Me.DataGridViewTextBoxColumn32.HeaderText = "OV"
        Me.DataGridViewTextBoxColumn32.Name = "DataGridViewTextBoxColumn32"
        Me.DataGridViewTextBoxColumn32.ReadOnly = True
        Me.DataGridViewTextBoxColumn32.Visible = False
        '
        'DataGridViewTextBoxColumn33
        '
        Me.DataGridViewTextBoxColumn33.HeaderText = "FOC"
        Me.DataGridViewTextBoxColumn33.Name = "DataGridViewTextBoxColumn33"
        Me.DataGridViewTextBoxColumn33.Visible = False
        '
        'DataGridViewTextBoxColumn34
        '
        Me.DataGridViewTextBoxColumn34.HeaderText = "JID"
        Me.DataGridViewTextBoxColumn34.Name = "DataGridViewTextBoxColumn34"
        Me.DataGridViewTextBoxColumn34.Visible = False
        '
        'tmrSendEmail
        '
        Me.tmrSendEmail.Interval = 2800
        '
        'pbrEmail
        '
        Me.pbrEmail.Location = New System.Drawing.Point(15, 135)
        Me.pbrEmail.Name = "pbrEmail"
        Me.pbrEmail.Size = New System.Drawing.Size(250, 10)
        Me.pbrEmail.TabIndex = 29
        '
        'tmrStartEmail
        '
        Me.tmrStartEmail.Interval = 20000
        '
        'lblEmailing
        '
        Me.lblEmailing.AutoSize = True
        Me.lblEmailing.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEmailing.Location = New System.Drawing.Point(15, 118)
        Me.lblEmailing.Name = "lblEmailing"
        Me.lblEmailing.Size = New System.Drawing.Size(0, 13)
        Me.lblEmailing.TabIndex = 0
        '
        'chkAllCustomers
        '
        Me.chkAllCustomers.AutoSize = True
        Me.chkAllCustomers.Location = New System.Drawing.Point(368, 82)
        Me.chkAllCustomers.Name = "chkAllCustomers"
        Me.chkAllCustomers.Size = New System.Drawing.Size(87, 17)
        Me.chkAllCustomers.TabIndex = 30
        Me.chkAllCustomers.Text = "all customers"
        Me.chkAllCustomers.UseVisualStyleBackColor = True
        '
        'frmPrint
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(687, 150)
        Me.Controls.Add(Me.chkAllCustomers)
        Me.Controls.Add(Me.lblEmailing)
        Me.Controls.Add(Me.pbrEmail)
        Me.Controls.Add(Me.dgvEmailItems)
        Me.Controls.Add(Me.dgvEmails)
        Me.Controls.Add(Me.chkEmailInvoices)
        Me.Controls.Add(Me.pbrRePrint)
        Me.Controls.Add(Me.panSetPrint)
        Me.Controls.Add(Me.lblRePrint)
        Me.Controls.Add(Me.btnRPrint)
        Me.Controls.Add(Me.radInv)
        Me.Controls.Add(Me.radDel)
        Me.Controls.Add(Me.radCerts)
        Me.Controls.Add(Me.btnRePrint)
        Me.Controls.Add(Me.txtReprint)
        Me.Controls.Add(Me.dgvInvoiceItems)
        Me.Controls.Add(Me.dgvInvoices)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.dgvDispatched)
        Me.Controls.Add(Me.chkPrintInvoices)
        Me.Controls.Add(Me.chkPrintDeliveryNotes)
        Me.Controls.Add(Me.chkPrintCertificates)
        Me.Controls.Add(Me.chkPrintJobcards)
        Me.Controls.Add(Me.dgvBatches)
        Me.Controls.Add(Me.dgvCertificates)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.txtFF)
        Me.Controls.Add(Me.dgvTreatments)
        Me.Controls.Add(Me.dgvJobs)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPrint"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Print"
        CType(Me.dgvJobs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvTreatments, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvCertificates, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvBatches, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvDispatched, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvInvoices, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvInvoiceItems, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panSetPrint.ResumeLayout(False)
        Me.panSetPrint.PerformLayout()
        CType(Me.dgvEmails, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvEmailItems, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
