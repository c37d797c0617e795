<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmQuotation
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
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmQuotation))
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.tabQuotation = New System.Windows.Forms.TabControl()
        Me.tabQuote = New System.Windows.Forms.TabPage()
        Me.pnlRecList = New System.Windows.Forms.Panel()
        Me.lstRecList = New System.Windows.Forms.ListBox()
        Me.btnHistory = New System.Windows.Forms.Button()
        Me.pnlCustomerNotes = New System.Windows.Forms.Panel()
        Me.lblMove = New System.Windows.Forms.Label()
        Me.lblCustomerNotesLabel = New System.Windows.Forms.Label()
        Me.lblClose = New System.Windows.Forms.Label()
        Me.txtCustomerNotes = New System.Windows.Forms.TextBox()
        Me.pnlPriceBook = New System.Windows.Forms.Panel()
        Me.btnCopyJ = New System.Windows.Forms.Button()
        Me.btnCopyQ = New System.Windows.Forms.Button()
        Me.lblPartOrderHistory = New System.Windows.Forms.Label()
        Me.dgvJobHistory = New System.Windows.Forms.DataGridView()
        Me.lblPartPBHistory = New System.Windows.Forms.Label()
        Me.lblClosePB = New System.Windows.Forms.Label()
        Me.dgvPriceBook = New System.Windows.Forms.DataGridView()
        Me.lblRFQ = New System.Windows.Forms.Label()
        Me.dtpRFQ = New System.Windows.Forms.DateTimePicker()
        Me.tabDocument = New System.Windows.Forms.TabControl()
        Me.tabQtyPrice = New System.Windows.Forms.TabPage()
        Me.txtPrice = New System.Windows.Forms.TextBox()
        Me.chkMinProCharge = New System.Windows.Forms.CheckBox()
        Me.lblUnits = New System.Windows.Forms.Label()
        Me.txtQty = New System.Windows.Forms.TextBox()
        Me.lblPrice = New System.Windows.Forms.Label()
        Me.cboUnits = New System.Windows.Forms.ComboBox()
        Me.lblPricePer = New System.Windows.Forms.Label()
        Me.lblQty = New System.Windows.Forms.Label()
        Me.txtPricePer = New System.Windows.Forms.TextBox()
        Me.tabAttachedDocuments = New System.Windows.Forms.TabPage()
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
        Me.btnDeleteDocument = New System.Windows.Forms.Button()
        Me.btnEditDocument = New System.Windows.Forms.Button()
        Me.btnOpenDocument = New System.Windows.Forms.Button()
        Me.btnPrintDocument = New System.Windows.Forms.Button()
        Me.btnAttachNewDocument = New System.Windows.Forms.Button()
        Me.dgvAttachedDocuments = New System.Windows.Forms.DataGridView()
        Me.btnRedate = New System.Windows.Forms.Button()
        Me.dgvQuoteItems = New System.Windows.Forms.DataGridView()
        Me.chkUniversalParts = New System.Windows.Forms.CheckBox()
        Me.pnlQuotation = New System.Windows.Forms.Panel()
        Me.txtSendEmail = New System.Windows.Forms.TextBox()
        Me.chkEditValid = New System.Windows.Forms.CheckBox()
        Me.lblValidTo = New System.Windows.Forms.Label()
        Me.dtpValidtoDate = New System.Windows.Forms.DateTimePicker()
        Me.chkStrapline = New System.Windows.Forms.CheckBox()
        Me.txtStrapline = New System.Windows.Forms.TextBox()
        Me.txtQuotationText = New System.Windows.Forms.TextBox()
        Me.btnAttachments = New System.Windows.Forms.Button()
        Me.lblCreditTerms = New System.Windows.Forms.Label()
        Me.lblQuotationText = New System.Windows.Forms.Label()
        Me.txtCreditTerms = New System.Windows.Forms.TextBox()
        Me.btnEmailPDF = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.btnReset = New System.Windows.Forms.Button()
        Me.pnlAttachPDF = New System.Windows.Forms.Panel()
        Me.lblAttachPDF = New System.Windows.Forms.Label()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.chkPrintPreview = New System.Windows.Forms.CheckBox()
        Me.lblSelectedRecords = New System.Windows.Forms.Label()
        Me.btnSaveQuotation = New System.Windows.Forms.Button()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.txtQuoteBy = New System.Windows.Forms.TextBox()
        Me.cboFAO = New System.Windows.Forms.ComboBox()
        Me.txtTel = New System.Windows.Forms.TextBox()
        Me.lblQuotationNotes = New System.Windows.Forms.Label()
        Me.txtFax = New System.Windows.Forms.TextBox()
        Me.txtQuotationNotes = New System.Windows.Forms.TextBox()
        Me.lblFAO = New System.Windows.Forms.Label()
        Me.lblFrom = New System.Windows.Forms.Label()
        Me.lblTel = New System.Windows.Forms.Label()
        Me.lblFax = New System.Windows.Forms.Label()
        Me.lblEmail = New System.Windows.Forms.Label()
        Me.txtAccNo = New System.Windows.Forms.TextBox()
        Me.btnDeleteItem = New System.Windows.Forms.Button()
        Me.btnAddItem = New System.Windows.Forms.Button()
        Me.cboItemNote = New System.Windows.Forms.ComboBox()
        Me.btnAddSpecification = New System.Windows.Forms.Button()
        Me.btnAddFinish = New System.Windows.Forms.Button()
        Me.btnAddPart = New System.Windows.Forms.Button()
        Me.btnAddCustomer = New System.Windows.Forms.Button()
        Me.txtQuotationDate = New System.Windows.Forms.TextBox()
        Me.lblItemNote = New System.Windows.Forms.Label()
        Me.lblSpecification = New System.Windows.Forms.Label()
        Me.lblFinish = New System.Windows.Forms.Label()
        Me.lblPart = New System.Windows.Forms.Label()
        Me.lblCustomer = New System.Windows.Forms.Label()
        Me.txtSpecification = New System.Windows.Forms.TextBox()
        Me.txtFinish = New System.Windows.Forms.TextBox()
        Me.txtPart = New System.Windows.Forms.TextBox()
        Me.txtCustomer = New System.Windows.Forms.TextBox()
        Me.txtQuotationNo = New System.Windows.Forms.TextBox()
        Me.chkKeepFinish = New System.Windows.Forms.CheckBox()
        Me.tabQuoteHistory = New System.Windows.Forms.TabPage()
        Me.lblTotalQuotations = New System.Windows.Forms.Label()
        Me.lblTotalPriceBooks = New System.Windows.Forms.Label()
        Me.lblAllWon = New System.Windows.Forms.Label()
        Me.lblInDateNotWon = New System.Windows.Forms.Label()
        Me.lblExpiredNotWon = New System.Windows.Forms.Label()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.lblSearchRecord = New System.Windows.Forms.Label()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.chkShowAll = New System.Windows.Forms.CheckBox()
        Me.btnEdit = New System.Windows.Forms.Button()
        Me.lblQuotationSinceDate = New System.Windows.Forms.Label()
        Me.dtpQuotationSinceDate = New System.Windows.Forms.DateTimePicker()
        Me.dgvQuotations = New System.Windows.Forms.DataGridView()
        Me.tmrPnlRecListInvisible = New System.Windows.Forms.Timer(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.ppdPrintPreview = New System.Windows.Forms.PrintPreviewDialog()
        Me.tmrPanelMove = New System.Windows.Forms.Timer(Me.components)
        Me.pdgPrint = New System.Windows.Forms.PrintDialog()
        Me.tmrAttachPDFtoEmail = New System.Windows.Forms.Timer(Me.components)
        Me.filAttachedDocuments = New System.Windows.Forms.OpenFileDialog()
        Me.tmrStartupCol = New System.Windows.Forms.Timer(Me.components)
        Me.tabQuotation.SuspendLayout()
        Me.tabQuote.SuspendLayout()
        Me.pnlRecList.SuspendLayout()
        Me.pnlCustomerNotes.SuspendLayout()
        Me.pnlPriceBook.SuspendLayout()
        CType(Me.dgvJobHistory, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvPriceBook, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabDocument.SuspendLayout()
        Me.tabQtyPrice.SuspendLayout()
        Me.tabAttachedDocuments.SuspendLayout()
        Me.pnlAttachedDocuments.SuspendLayout()
        CType(Me.dgvAttachedDocuments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvQuoteItems, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlQuotation.SuspendLayout()
        Me.pnlAttachPDF.SuspendLayout()
        Me.tabQuoteHistory.SuspendLayout()
        CType(Me.dgvQuotations, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tabQuotation
        '
        Me.tabQuotation.Controls.Add(Me.tabQuote)
        Me.tabQuotation.Controls.Add(Me.tabQuoteHistory)
        Me.tabQuotation.Location = New System.Drawing.Point(2, 3)
        Me.tabQuotation.Name = "tabQuotation"
        Me.tabQuotation.SelectedIndex = 0
        Me.tabQuotation.Size = New System.Drawing.Size(1188, 637)
        Me.tabQuotation.TabIndex = 0
        '
        'tabQuote
        '
        Me.tabQuote.BackColor = System.Drawing.Color.LightSteelBlue
        Me.tabQuote.Controls.Add(Me.pnlRecList)
        Me.tabQuote.Controls.Add(Me.btnHistory)
        Me.tabQuote.Controls.Add(Me.pnlCustomerNotes)
        Me.tabQuote.Controls.Add(Me.pnlPriceBook)
        Me.tabQuote.Controls.Add(Me.lblRFQ)
        Me.tabQuote.Controls.Add(Me.dtpRFQ)
        Me.tabQuote.Controls.Add(Me.tabDocument)
        Me.tabQuote.Controls.Add(Me.btnRedate)
        Me.tabQuote.Controls.Add(Me.dgvQuoteItems)
        Me.tabQuote.Controls.Add(Me.chkUniversalParts)
        Me.tabQuote.Controls.Add(Me.pnlQuotation)
        Me.tabQuote.Controls.Add(Me.txtAccNo)
        Me.tabQuote.Controls.Add(Me.btnDeleteItem)
        Me.tabQuote.Controls.Add(Me.btnAddItem)
        Me.tabQuote.Controls.Add(Me.cboItemNote)
        Me.tabQuote.Controls.Add(Me.btnAddSpecification)
        Me.tabQuote.Controls.Add(Me.btnAddFinish)
        Me.tabQuote.Controls.Add(Me.btnAddPart)
        Me.tabQuote.Controls.Add(Me.btnAddCustomer)
        Me.tabQuote.Controls.Add(Me.txtQuotationDate)
        Me.tabQuote.Controls.Add(Me.lblItemNote)
        Me.tabQuote.Controls.Add(Me.lblSpecification)
        Me.tabQuote.Controls.Add(Me.lblFinish)
        Me.tabQuote.Controls.Add(Me.lblPart)
        Me.tabQuote.Controls.Add(Me.lblCustomer)
        Me.tabQuote.Controls.Add(Me.txtSpecification)
        Me.tabQuote.Controls.Add(Me.txtFinish)
        Me.tabQuote.Controls.Add(Me.txtPart)
        Me.tabQuote.Controls.Add(Me.txtCustomer)
        Me.tabQuote.Controls.Add(Me.txtQuotationNo)
        Me.tabQuote.Controls.Add(Me.chkKeepFinish)
        Me.tabQuote.Location = New System.Drawing.Point(4, 22)
        Me.tabQuote.Name = "tabQuote"
        Me.tabQuote.Padding = New System.Windows.Forms.Padding(3)
        Me.tabQuote.Size = New System.Drawing.Size(1180, 611)
        Me.tabQuote.TabIndex = 0
        Me.tabQuote.Text = "Quotation"
        '
        'pnlRecList
        '
        Me.pnlRecList.Controls.Add(Me.lstRecList)
        Me.pnlRecList.Location = New System.Drawing.Point(497, 32)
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
        'btnHistory
        '
        Me.btnHistory.Location = New System.Drawing.Point(710, 282)
        Me.btnHistory.Name = "btnHistory"
        Me.btnHistory.Size = New System.Drawing.Size(59, 21)
        Me.btnHistory.TabIndex = 104
        Me.btnHistory.Text = "History"
        Me.btnHistory.UseVisualStyleBackColor = True
        '
        'pnlCustomerNotes
        '
        Me.pnlCustomerNotes.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlCustomerNotes.BackColor = System.Drawing.Color.LightYellow
        Me.pnlCustomerNotes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlCustomerNotes.Controls.Add(Me.lblMove)
        Me.pnlCustomerNotes.Controls.Add(Me.lblCustomerNotesLabel)
        Me.pnlCustomerNotes.Controls.Add(Me.lblClose)
        Me.pnlCustomerNotes.Controls.Add(Me.txtCustomerNotes)
        Me.pnlCustomerNotes.Location = New System.Drawing.Point(82, 54)
        Me.pnlCustomerNotes.Name = "pnlCustomerNotes"
        Me.pnlCustomerNotes.Size = New System.Drawing.Size(350, 216)
        Me.pnlCustomerNotes.TabIndex = 91
        Me.pnlCustomerNotes.Visible = False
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
        Me.lblCustomerNotesLabel.Location = New System.Drawing.Point(20, 2)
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
        Me.lblClose.Location = New System.Drawing.Point(332, 0)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(16, 15)
        Me.lblClose.TabIndex = 1
        Me.lblClose.Text = "X"
        '
        'txtCustomerNotes
        '
        Me.txtCustomerNotes.BackColor = System.Drawing.Color.LightYellow
        Me.txtCustomerNotes.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCustomerNotes.Location = New System.Drawing.Point(3, 18)
        Me.txtCustomerNotes.Multiline = True
        Me.txtCustomerNotes.Name = "txtCustomerNotes"
        Me.txtCustomerNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtCustomerNotes.Size = New System.Drawing.Size(342, 171)
        Me.txtCustomerNotes.TabIndex = 0
        '
        'pnlPriceBook
        '
        Me.pnlPriceBook.BackColor = System.Drawing.Color.Lavender
        Me.pnlPriceBook.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlPriceBook.Controls.Add(Me.btnCopyJ)
        Me.pnlPriceBook.Controls.Add(Me.btnCopyQ)
        Me.pnlPriceBook.Controls.Add(Me.lblPartOrderHistory)
        Me.pnlPriceBook.Controls.Add(Me.dgvJobHistory)
        Me.pnlPriceBook.Controls.Add(Me.lblPartPBHistory)
        Me.pnlPriceBook.Controls.Add(Me.lblClosePB)
        Me.pnlPriceBook.Controls.Add(Me.dgvPriceBook)
        Me.pnlPriceBook.Location = New System.Drawing.Point(8, 305)
        Me.pnlPriceBook.Name = "pnlPriceBook"
        Me.pnlPriceBook.Size = New System.Drawing.Size(1166, 304)
        Me.pnlPriceBook.TabIndex = 99
        Me.pnlPriceBook.Visible = False
        '
        'btnCopyJ
        '
        Me.btnCopyJ.Enabled = False
        Me.btnCopyJ.Location = New System.Drawing.Point(1068, 179)
        Me.btnCopyJ.Name = "btnCopyJ"
        Me.btnCopyJ.Size = New System.Drawing.Size(90, 117)
        Me.btnCopyJ.TabIndex = 106
        Me.btnCopyJ.Text = "Copy Job"
        Me.btnCopyJ.UseVisualStyleBackColor = True
        '
        'btnCopyQ
        '
        Me.btnCopyQ.Enabled = False
        Me.btnCopyQ.Location = New System.Drawing.Point(1068, 30)
        Me.btnCopyQ.Name = "btnCopyQ"
        Me.btnCopyQ.Size = New System.Drawing.Size(93, 115)
        Me.btnCopyQ.TabIndex = 105
        Me.btnCopyQ.Text = "Copy Quote"
        Me.btnCopyQ.UseVisualStyleBackColor = True
        '
        'lblPartOrderHistory
        '
        Me.lblPartOrderHistory.AutoSize = True
        Me.lblPartOrderHistory.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPartOrderHistory.ForeColor = System.Drawing.Color.Black
        Me.lblPartOrderHistory.Location = New System.Drawing.Point(5, 158)
        Me.lblPartOrderHistory.Name = "lblPartOrderHistory"
        Me.lblPartOrderHistory.Size = New System.Drawing.Size(131, 16)
        Me.lblPartOrderHistory.TabIndex = 102
        Me.lblPartOrderHistory.Text = "Part Order History"
        '
        'dgvJobHistory
        '
        Me.dgvJobHistory.AllowUserToAddRows = False
        Me.dgvJobHistory.AllowUserToDeleteRows = False
        Me.dgvJobHistory.AllowUserToOrderColumns = True
        DataGridViewCellStyle21.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dgvJobHistory.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle21
        Me.dgvJobHistory.BackgroundColor = System.Drawing.Color.LightSteelBlue
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle22.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle22.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle22.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle22.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle22.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvJobHistory.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle22
        Me.dgvJobHistory.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvJobHistory.DefaultCellStyle = DataGridViewCellStyle1
        Me.dgvJobHistory.Location = New System.Drawing.Point(4, 180)
        Me.dgvJobHistory.Name = "dgvJobHistory"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvJobHistory.RowHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.dgvJobHistory.RowHeadersWidth = 28
        Me.dgvJobHistory.Size = New System.Drawing.Size(1059, 116)
        Me.dgvJobHistory.TabIndex = 101
        '
        'lblPartPBHistory
        '
        Me.lblPartPBHistory.AutoSize = True
        Me.lblPartPBHistory.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPartPBHistory.ForeColor = System.Drawing.Color.Black
        Me.lblPartPBHistory.Location = New System.Drawing.Point(5, 9)
        Me.lblPartPBHistory.Name = "lblPartPBHistory"
        Me.lblPartPBHistory.Size = New System.Drawing.Size(158, 16)
        Me.lblPartPBHistory.TabIndex = 100
        Me.lblPartPBHistory.Text = "Part Quotation History"
        '
        'lblClosePB
        '
        Me.lblClosePB.AutoSize = True
        Me.lblClosePB.BackColor = System.Drawing.Color.Firebrick
        Me.lblClosePB.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClosePB.ForeColor = System.Drawing.Color.White
        Me.lblClosePB.Location = New System.Drawing.Point(1138, 1)
        Me.lblClosePB.Name = "lblClosePB"
        Me.lblClosePB.Size = New System.Drawing.Size(25, 24)
        Me.lblClosePB.TabIndex = 99
        Me.lblClosePB.Text = "X"
        '
        'dgvPriceBook
        '
        Me.dgvPriceBook.AllowUserToAddRows = False
        Me.dgvPriceBook.AllowUserToDeleteRows = False
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dgvPriceBook.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle3
        Me.dgvPriceBook.BackgroundColor = System.Drawing.Color.LightSteelBlue
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvPriceBook.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.dgvPriceBook.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvPriceBook.DefaultCellStyle = DataGridViewCellStyle5
        Me.dgvPriceBook.Location = New System.Drawing.Point(4, 30)
        Me.dgvPriceBook.MultiSelect = False
        Me.dgvPriceBook.Name = "dgvPriceBook"
        Me.dgvPriceBook.ReadOnly = True
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvPriceBook.RowHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.dgvPriceBook.RowHeadersWidth = 28
        Me.dgvPriceBook.Size = New System.Drawing.Size(1059, 116)
        Me.dgvPriceBook.TabIndex = 98
        '
        'lblRFQ
        '
        Me.lblRFQ.AutoSize = True
        Me.lblRFQ.Location = New System.Drawing.Point(728, 10)
        Me.lblRFQ.Name = "lblRFQ"
        Me.lblRFQ.Size = New System.Drawing.Size(53, 13)
        Me.lblRFQ.TabIndex = 103
        Me.lblRFQ.Text = "RFQ date"
        '
        'dtpRFQ
        '
        Me.dtpRFQ.CustomFormat = ""
        Me.dtpRFQ.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpRFQ.Location = New System.Drawing.Point(785, 6)
        Me.dtpRFQ.MinDate = New Date(2001, 1, 1, 0, 0, 0, 0)
        Me.dtpRFQ.Name = "dtpRFQ"
        Me.dtpRFQ.Size = New System.Drawing.Size(100, 20)
        Me.dtpRFQ.TabIndex = 102
        '
        'tabDocument
        '
        Me.tabDocument.Controls.Add(Me.tabQtyPrice)
        Me.tabDocument.Controls.Add(Me.tabAttachedDocuments)
        Me.tabDocument.Location = New System.Drawing.Point(785, 250)
        Me.tabDocument.Name = "tabDocument"
        Me.tabDocument.SelectedIndex = 0
        Me.tabDocument.Size = New System.Drawing.Size(305, 164)
        Me.tabDocument.TabIndex = 97
        '
        'tabQtyPrice
        '
        Me.tabQtyPrice.BackColor = System.Drawing.Color.LightSteelBlue
        Me.tabQtyPrice.Controls.Add(Me.txtPrice)
        Me.tabQtyPrice.Controls.Add(Me.chkMinProCharge)
        Me.tabQtyPrice.Controls.Add(Me.lblUnits)
        Me.tabQtyPrice.Controls.Add(Me.txtQty)
        Me.tabQtyPrice.Controls.Add(Me.lblPrice)
        Me.tabQtyPrice.Controls.Add(Me.cboUnits)
        Me.tabQtyPrice.Controls.Add(Me.lblPricePer)
        Me.tabQtyPrice.Controls.Add(Me.lblQty)
        Me.tabQtyPrice.Controls.Add(Me.txtPricePer)
        Me.tabQtyPrice.Location = New System.Drawing.Point(4, 22)
        Me.tabQtyPrice.Name = "tabQtyPrice"
        Me.tabQtyPrice.Padding = New System.Windows.Forms.Padding(3)
        Me.tabQtyPrice.Size = New System.Drawing.Size(297, 138)
        Me.tabQtyPrice.TabIndex = 7
        Me.tabQtyPrice.Text = "Qty & Price"
        '
        'txtPrice
        '
        Me.txtPrice.Location = New System.Drawing.Point(60, 33)
        Me.txtPrice.Name = "txtPrice"
        Me.txtPrice.Size = New System.Drawing.Size(50, 20)
        Me.txtPrice.TabIndex = 36
        Me.txtPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkMinProCharge
        '
        Me.chkMinProCharge.AutoSize = True
        Me.chkMinProCharge.Location = New System.Drawing.Point(116, 35)
        Me.chkMinProCharge.Name = "chkMinProCharge"
        Me.chkMinProCharge.Size = New System.Drawing.Size(103, 17)
        Me.chkMinProCharge.TabIndex = 41
        Me.chkMinProCharge.Text = "Minimum charge"
        Me.chkMinProCharge.UseVisualStyleBackColor = True
        '
        'lblUnits
        '
        Me.lblUnits.AutoSize = True
        Me.lblUnits.Location = New System.Drawing.Point(151, 57)
        Me.lblUnits.Name = "lblUnits"
        Me.lblUnits.Size = New System.Drawing.Size(31, 13)
        Me.lblUnits.TabIndex = 42
        Me.lblUnits.Text = "Units"
        '
        'txtQty
        '
        Me.txtQty.Location = New System.Drawing.Point(15, 33)
        Me.txtQty.Name = "txtQty"
        Me.txtQty.Size = New System.Drawing.Size(40, 20)
        Me.txtQty.TabIndex = 34
        '
        'lblPrice
        '
        Me.lblPrice.AutoSize = True
        Me.lblPrice.Location = New System.Drawing.Point(66, 18)
        Me.lblPrice.Name = "lblPrice"
        Me.lblPrice.Size = New System.Drawing.Size(31, 13)
        Me.lblPrice.TabIndex = 38
        Me.lblPrice.Text = "Price"
        '
        'cboUnits
        '
        Me.cboUnits.FormattingEnabled = True
        Me.cboUnits.Location = New System.Drawing.Point(101, 72)
        Me.cboUnits.Name = "cboUnits"
        Me.cboUnits.Size = New System.Drawing.Size(150, 21)
        Me.cboUnits.TabIndex = 37
        '
        'lblPricePer
        '
        Me.lblPricePer.AutoSize = True
        Me.lblPricePer.Location = New System.Drawing.Point(66, 57)
        Me.lblPricePer.Name = "lblPricePer"
        Me.lblPricePer.Size = New System.Drawing.Size(22, 13)
        Me.lblPricePer.TabIndex = 39
        Me.lblPricePer.Text = "per"
        '
        'lblQty
        '
        Me.lblQty.AutoSize = True
        Me.lblQty.Location = New System.Drawing.Point(25, 18)
        Me.lblQty.Name = "lblQty"
        Me.lblQty.Size = New System.Drawing.Size(23, 13)
        Me.lblQty.TabIndex = 40
        Me.lblQty.Text = "Qty"
        '
        'txtPricePer
        '
        Me.txtPricePer.Location = New System.Drawing.Point(61, 72)
        Me.txtPricePer.Name = "txtPricePer"
        Me.txtPricePer.Size = New System.Drawing.Size(36, 20)
        Me.txtPricePer.TabIndex = 35
        Me.txtPricePer.Text = "1"
        Me.txtPricePer.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'tabAttachedDocuments
        '
        Me.tabAttachedDocuments.BackColor = System.Drawing.Color.LightSteelBlue
        Me.tabAttachedDocuments.Controls.Add(Me.pnlAttachedDocuments)
        Me.tabAttachedDocuments.Controls.Add(Me.btnDeleteDocument)
        Me.tabAttachedDocuments.Controls.Add(Me.btnEditDocument)
        Me.tabAttachedDocuments.Controls.Add(Me.btnOpenDocument)
        Me.tabAttachedDocuments.Controls.Add(Me.btnPrintDocument)
        Me.tabAttachedDocuments.Controls.Add(Me.btnAttachNewDocument)
        Me.tabAttachedDocuments.Controls.Add(Me.dgvAttachedDocuments)
        Me.tabAttachedDocuments.Location = New System.Drawing.Point(4, 22)
        Me.tabAttachedDocuments.Name = "tabAttachedDocuments"
        Me.tabAttachedDocuments.Padding = New System.Windows.Forms.Padding(3)
        Me.tabAttachedDocuments.Size = New System.Drawing.Size(297, 138)
        Me.tabAttachedDocuments.TabIndex = 6
        Me.tabAttachedDocuments.Text = "Attached Documents"
        '
        'pnlAttachedDocuments
        '
        Me.pnlAttachedDocuments.BackColor = System.Drawing.Color.LightSteelBlue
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
        Me.pnlAttachedDocuments.Location = New System.Drawing.Point(3, 3)
        Me.pnlAttachedDocuments.Name = "pnlAttachedDocuments"
        Me.pnlAttachedDocuments.Size = New System.Drawing.Size(291, 132)
        Me.pnlAttachedDocuments.TabIndex = 34
        Me.pnlAttachedDocuments.Visible = False
        '
        'btnCancelDocument
        '
        Me.btnCancelDocument.Location = New System.Drawing.Point(231, 90)
        Me.btnCancelDocument.Name = "btnCancelDocument"
        Me.btnCancelDocument.Size = New System.Drawing.Size(50, 27)
        Me.btnCancelDocument.TabIndex = 39
        Me.btnCancelDocument.Text = "Cancel"
        Me.btnCancelDocument.UseVisualStyleBackColor = True
        '
        'btnChangeDocument
        '
        Me.btnChangeDocument.Enabled = False
        Me.btnChangeDocument.Location = New System.Drawing.Point(85, 90)
        Me.btnChangeDocument.Name = "btnChangeDocument"
        Me.btnChangeDocument.Size = New System.Drawing.Size(111, 27)
        Me.btnChangeDocument.TabIndex = 38
        Me.btnChangeDocument.Text = "Change Document"
        Me.btnChangeDocument.UseVisualStyleBackColor = True
        '
        'btnAddUpdateDocument
        '
        Me.btnAddUpdateDocument.Location = New System.Drawing.Point(5, 90)
        Me.btnAddUpdateDocument.Name = "btnAddUpdateDocument"
        Me.btnAddUpdateDocument.Size = New System.Drawing.Size(59, 27)
        Me.btnAddUpdateDocument.TabIndex = 37
        Me.btnAddUpdateDocument.Text = "Add"
        Me.btnAddUpdateDocument.UseVisualStyleBackColor = True
        '
        'txtDocumentNotes
        '
        Me.txtDocumentNotes.Location = New System.Drawing.Point(49, 69)
        Me.txtDocumentNotes.Name = "txtDocumentNotes"
        Me.txtDocumentNotes.Size = New System.Drawing.Size(233, 20)
        Me.txtDocumentNotes.TabIndex = 3
        '
        'lblDocumentPath
        '
        Me.lblDocumentPath.AutoSize = True
        Me.lblDocumentPath.Location = New System.Drawing.Point(7, 53)
        Me.lblDocumentPath.Name = "lblDocumentPath"
        Me.lblDocumentPath.Size = New System.Drawing.Size(80, 13)
        Me.lblDocumentPath.TabIndex = 33
        Me.lblDocumentPath.Text = "Document path"
        '
        'txtDocument
        '
        Me.txtDocument.Enabled = False
        Me.txtDocument.Location = New System.Drawing.Point(70, 7)
        Me.txtDocument.Name = "txtDocument"
        Me.txtDocument.Size = New System.Drawing.Size(212, 20)
        Me.txtDocument.TabIndex = 1
        '
        'lblDocumentNotes
        '
        Me.lblDocumentNotes.AutoSize = True
        Me.lblDocumentNotes.Location = New System.Drawing.Point(8, 72)
        Me.lblDocumentNotes.Name = "lblDocumentNotes"
        Me.lblDocumentNotes.Size = New System.Drawing.Size(35, 13)
        Me.lblDocumentNotes.TabIndex = 32
        Me.lblDocumentNotes.Text = "Notes"
        '
        'txtDocumentPath
        '
        Me.txtDocumentPath.Enabled = False
        Me.txtDocumentPath.Location = New System.Drawing.Point(97, 50)
        Me.txtDocumentPath.Name = "txtDocumentPath"
        Me.txtDocumentPath.Size = New System.Drawing.Size(185, 20)
        Me.txtDocumentPath.TabIndex = 2
        '
        'lblDocument
        '
        Me.lblDocument.AutoSize = True
        Me.lblDocument.Location = New System.Drawing.Point(8, 10)
        Me.lblDocument.Name = "lblDocument"
        Me.lblDocument.Size = New System.Drawing.Size(56, 13)
        Me.lblDocument.TabIndex = 31
        Me.lblDocument.Text = "Document"
        '
        'cboDocumentType
        '
        Me.cboDocumentType.FormattingEnabled = True
        Me.cboDocumentType.Location = New System.Drawing.Point(97, 29)
        Me.cboDocumentType.Name = "cboDocumentType"
        Me.cboDocumentType.Size = New System.Drawing.Size(185, 21)
        Me.cboDocumentType.TabIndex = 4
        '
        'lblDocumentType
        '
        Me.lblDocumentType.AutoSize = True
        Me.lblDocumentType.Location = New System.Drawing.Point(8, 32)
        Me.lblDocumentType.Name = "lblDocumentType"
        Me.lblDocumentType.Size = New System.Drawing.Size(79, 13)
        Me.lblDocumentType.TabIndex = 30
        Me.lblDocumentType.Text = "Document type"
        '
        'btnDeleteDocument
        '
        Me.btnDeleteDocument.Enabled = False
        Me.btnDeleteDocument.Location = New System.Drawing.Point(238, 104)
        Me.btnDeleteDocument.Name = "btnDeleteDocument"
        Me.btnDeleteDocument.Size = New System.Drawing.Size(50, 27)
        Me.btnDeleteDocument.TabIndex = 39
        Me.btnDeleteDocument.Text = "Delete"
        Me.btnDeleteDocument.UseVisualStyleBackColor = True
        '
        'btnEditDocument
        '
        Me.btnEditDocument.Enabled = False
        Me.btnEditDocument.Location = New System.Drawing.Point(187, 105)
        Me.btnEditDocument.Name = "btnEditDocument"
        Me.btnEditDocument.Size = New System.Drawing.Size(50, 27)
        Me.btnEditDocument.TabIndex = 38
        Me.btnEditDocument.Text = "Edit"
        Me.btnEditDocument.UseVisualStyleBackColor = True
        '
        'btnOpenDocument
        '
        Me.btnOpenDocument.Enabled = False
        Me.btnOpenDocument.Location = New System.Drawing.Point(143, 105)
        Me.btnOpenDocument.Name = "btnOpenDocument"
        Me.btnOpenDocument.Size = New System.Drawing.Size(41, 27)
        Me.btnOpenDocument.TabIndex = 37
        Me.btnOpenDocument.Text = "Open"
        Me.btnOpenDocument.UseVisualStyleBackColor = True
        '
        'btnPrintDocument
        '
        Me.btnPrintDocument.Enabled = False
        Me.btnPrintDocument.Location = New System.Drawing.Point(103, 105)
        Me.btnPrintDocument.Name = "btnPrintDocument"
        Me.btnPrintDocument.Size = New System.Drawing.Size(39, 27)
        Me.btnPrintDocument.TabIndex = 36
        Me.btnPrintDocument.Text = "Print"
        Me.btnPrintDocument.UseVisualStyleBackColor = True
        '
        'btnAttachNewDocument
        '
        Me.btnAttachNewDocument.Location = New System.Drawing.Point(6, 105)
        Me.btnAttachNewDocument.Name = "btnAttachNewDocument"
        Me.btnAttachNewDocument.Size = New System.Drawing.Size(91, 27)
        Me.btnAttachNewDocument.TabIndex = 35
        Me.btnAttachNewDocument.Text = "New Document"
        Me.btnAttachNewDocument.UseVisualStyleBackColor = True
        '
        'dgvAttachedDocuments
        '
        Me.dgvAttachedDocuments.AllowUserToAddRows = False
        Me.dgvAttachedDocuments.AllowUserToDeleteRows = False
        Me.dgvAttachedDocuments.AllowUserToOrderColumns = True
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.Gainsboro
        Me.dgvAttachedDocuments.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle7
        Me.dgvAttachedDocuments.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvAttachedDocuments.BackgroundColor = System.Drawing.Color.LightSteelBlue
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvAttachedDocuments.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.dgvAttachedDocuments.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvAttachedDocuments.ColumnHeadersVisible = False
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvAttachedDocuments.DefaultCellStyle = DataGridViewCellStyle9
        Me.dgvAttachedDocuments.Location = New System.Drawing.Point(6, 8)
        Me.dgvAttachedDocuments.Name = "dgvAttachedDocuments"
        Me.dgvAttachedDocuments.ReadOnly = True
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvAttachedDocuments.RowHeadersDefaultCellStyle = DataGridViewCellStyle10
        Me.dgvAttachedDocuments.RowHeadersVisible = False
        Me.dgvAttachedDocuments.RowHeadersWidth = 28
        Me.dgvAttachedDocuments.Size = New System.Drawing.Size(282, 91)
        Me.dgvAttachedDocuments.TabIndex = 0
        '
        'btnRedate
        '
        Me.btnRedate.Enabled = False
        Me.btnRedate.Location = New System.Drawing.Point(955, 28)
        Me.btnRedate.Name = "btnRedate"
        Me.btnRedate.Size = New System.Drawing.Size(129, 23)
        Me.btnRedate.TabIndex = 101
        Me.btnRedate.Text = "Re-Date Today"
        Me.btnRedate.UseVisualStyleBackColor = True
        '
        'dgvQuoteItems
        '
        Me.dgvQuoteItems.AllowUserToAddRows = False
        DataGridViewCellStyle11.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dgvQuoteItems.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle11
        Me.dgvQuoteItems.BackgroundColor = System.Drawing.Color.LightSteelBlue
        Me.dgvQuoteItems.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvQuoteItems.Location = New System.Drawing.Point(0, 54)
        Me.dgvQuoteItems.Name = "dgvQuoteItems"
        Me.dgvQuoteItems.RowHeadersVisible = False
        Me.dgvQuoteItems.RowHeadersWidth = 82
        Me.dgvQuoteItems.Size = New System.Drawing.Size(1177, 190)
        Me.dgvQuoteItems.TabIndex = 4
        '
        'chkUniversalParts
        '
        Me.chkUniversalParts.AutoSize = True
        Me.chkUniversalParts.Location = New System.Drawing.Point(531, 261)
        Me.chkUniversalParts.Name = "chkUniversalParts"
        Me.chkUniversalParts.Size = New System.Drawing.Size(126, 17)
        Me.chkUniversalParts.TabIndex = 96
        Me.chkUniversalParts.Text = "Universal part search"
        Me.chkUniversalParts.UseVisualStyleBackColor = True
        '
        'pnlQuotation
        '
        Me.pnlQuotation.BackColor = System.Drawing.Color.LightSteelBlue
        Me.pnlQuotation.Controls.Add(Me.txtSendEmail)
        Me.pnlQuotation.Controls.Add(Me.chkEditValid)
        Me.pnlQuotation.Controls.Add(Me.lblValidTo)
        Me.pnlQuotation.Controls.Add(Me.dtpValidtoDate)
        Me.pnlQuotation.Controls.Add(Me.chkStrapline)
        Me.pnlQuotation.Controls.Add(Me.txtStrapline)
        Me.pnlQuotation.Controls.Add(Me.txtQuotationText)
        Me.pnlQuotation.Controls.Add(Me.btnAttachments)
        Me.pnlQuotation.Controls.Add(Me.lblCreditTerms)
        Me.pnlQuotation.Controls.Add(Me.lblQuotationText)
        Me.pnlQuotation.Controls.Add(Me.txtCreditTerms)
        Me.pnlQuotation.Controls.Add(Me.btnEmailPDF)
        Me.pnlQuotation.Controls.Add(Me.btnExit)
        Me.pnlQuotation.Controls.Add(Me.btnReset)
        Me.pnlQuotation.Controls.Add(Me.pnlAttachPDF)
        Me.pnlQuotation.Controls.Add(Me.btnPrint)
        Me.pnlQuotation.Controls.Add(Me.chkPrintPreview)
        Me.pnlQuotation.Controls.Add(Me.lblSelectedRecords)
        Me.pnlQuotation.Controls.Add(Me.btnSaveQuotation)
        Me.pnlQuotation.Controls.Add(Me.txtEmail)
        Me.pnlQuotation.Controls.Add(Me.txtQuoteBy)
        Me.pnlQuotation.Controls.Add(Me.cboFAO)
        Me.pnlQuotation.Controls.Add(Me.txtTel)
        Me.pnlQuotation.Controls.Add(Me.lblQuotationNotes)
        Me.pnlQuotation.Controls.Add(Me.txtFax)
        Me.pnlQuotation.Controls.Add(Me.txtQuotationNotes)
        Me.pnlQuotation.Controls.Add(Me.lblFAO)
        Me.pnlQuotation.Controls.Add(Me.lblFrom)
        Me.pnlQuotation.Controls.Add(Me.lblTel)
        Me.pnlQuotation.Controls.Add(Me.lblFax)
        Me.pnlQuotation.Controls.Add(Me.lblEmail)
        Me.pnlQuotation.Location = New System.Drawing.Point(0, 420)
        Me.pnlQuotation.Name = "pnlQuotation"
        Me.pnlQuotation.Size = New System.Drawing.Size(1180, 190)
        Me.pnlQuotation.TabIndex = 96
        '
        'txtSendEmail
        '
        Me.txtSendEmail.Location = New System.Drawing.Point(665, 125)
        Me.txtSendEmail.Multiline = True
        Me.txtSendEmail.Name = "txtSendEmail"
        Me.txtSendEmail.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSendEmail.Size = New System.Drawing.Size(220, 58)
        Me.txtSendEmail.TabIndex = 101
        Me.txtSendEmail.Visible = False
        '
        'chkEditValid
        '
        Me.chkEditValid.AutoSize = True
        Me.chkEditValid.Location = New System.Drawing.Point(281, 121)
        Me.chkEditValid.Name = "chkEditValid"
        Me.chkEditValid.Size = New System.Drawing.Size(44, 17)
        Me.chkEditValid.TabIndex = 100
        Me.chkEditValid.Text = "Edit"
        Me.chkEditValid.UseVisualStyleBackColor = True
        '
        'lblValidTo
        '
        Me.lblValidTo.AutoSize = True
        Me.lblValidTo.Location = New System.Drawing.Point(36, 125)
        Me.lblValidTo.Name = "lblValidTo"
        Me.lblValidTo.Size = New System.Drawing.Size(133, 13)
        Me.lblValidTo.TabIndex = 99
        Me.lblValidTo.Text = "Quotation vaild for 90 days"
        '
        'dtpValidtoDate
        '
        Me.dtpValidtoDate.CustomFormat = ""
        Me.dtpValidtoDate.Enabled = False
        Me.dtpValidtoDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpValidtoDate.Location = New System.Drawing.Point(175, 120)
        Me.dtpValidtoDate.MinDate = New Date(2001, 1, 1, 0, 0, 0, 0)
        Me.dtpValidtoDate.Name = "dtpValidtoDate"
        Me.dtpValidtoDate.Size = New System.Drawing.Size(100, 20)
        Me.dtpValidtoDate.TabIndex = 98
        '
        'chkStrapline
        '
        Me.chkStrapline.AutoSize = True
        Me.chkStrapline.Location = New System.Drawing.Point(10, 92)
        Me.chkStrapline.Name = "chkStrapline"
        Me.chkStrapline.Size = New System.Drawing.Size(90, 17)
        Me.chkStrapline.TabIndex = 97
        Me.chkStrapline.Text = "Use foot note"
        Me.chkStrapline.UseVisualStyleBackColor = True
        Me.chkStrapline.Visible = False
        '
        'txtStrapline
        '
        Me.txtStrapline.Enabled = False
        Me.txtStrapline.Location = New System.Drawing.Point(106, 90)
        Me.txtStrapline.Name = "txtStrapline"
        Me.txtStrapline.Size = New System.Drawing.Size(485, 20)
        Me.txtStrapline.TabIndex = 96
        Me.txtStrapline.Visible = False
        '
        'txtQuotationText
        '
        Me.txtQuotationText.Location = New System.Drawing.Point(106, 15)
        Me.txtQuotationText.MaxLength = 255
        Me.txtQuotationText.Multiline = True
        Me.txtQuotationText.Name = "txtQuotationText"
        Me.txtQuotationText.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtQuotationText.Size = New System.Drawing.Size(485, 72)
        Me.txtQuotationText.TabIndex = 50
        '
        'btnAttachments
        '
        Me.btnAttachments.Enabled = False
        Me.btnAttachments.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAttachments.Location = New System.Drawing.Point(400, 145)
        Me.btnAttachments.Name = "btnAttachments"
        Me.btnAttachments.Size = New System.Drawing.Size(136, 39)
        Me.btnAttachments.TabIndex = 100
        Me.btnAttachments.Text = "Attachments (0)"
        Me.btnAttachments.UseVisualStyleBackColor = True
        '
        'lblCreditTerms
        '
        Me.lblCreditTerms.AutoSize = True
        Me.lblCreditTerms.Location = New System.Drawing.Point(595, 70)
        Me.lblCreditTerms.Name = "lblCreditTerms"
        Me.lblCreditTerms.Size = New System.Drawing.Size(62, 13)
        Me.lblCreditTerms.TabIndex = 95
        Me.lblCreditTerms.Text = "Credit terms"
        '
        'lblQuotationText
        '
        Me.lblQuotationText.AutoSize = True
        Me.lblQuotationText.Location = New System.Drawing.Point(25, 25)
        Me.lblQuotationText.Name = "lblQuotationText"
        Me.lblQuotationText.Size = New System.Drawing.Size(73, 13)
        Me.lblQuotationText.TabIndex = 68
        Me.lblQuotationText.Text = "Quotation text"
        '
        'txtCreditTerms
        '
        Me.txtCreditTerms.Enabled = False
        Me.txtCreditTerms.Location = New System.Drawing.Point(665, 65)
        Me.txtCreditTerms.Name = "txtCreditTerms"
        Me.txtCreditTerms.Size = New System.Drawing.Size(220, 20)
        Me.txtCreditTerms.TabIndex = 94
        '
        'btnEmailPDF
        '
        Me.btnEmailPDF.BackColor = System.Drawing.Color.LightSteelBlue
        Me.btnEmailPDF.Enabled = False
        Me.btnEmailPDF.Image = CType(resources.GetObject("btnEmailPDF.Image"), System.Drawing.Image)
        Me.btnEmailPDF.Location = New System.Drawing.Point(542, 130)
        Me.btnEmailPDF.Name = "btnEmailPDF"
        Me.btnEmailPDF.Size = New System.Drawing.Size(58, 54)
        Me.btnEmailPDF.TabIndex = 92
        Me.btnEmailPDF.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnEmailPDF.UseVisualStyleBackColor = False
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(1080, 155)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(89, 30)
        Me.btnExit.TabIndex = 67
        Me.btnExit.Text = "Exit"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'btnReset
        '
        Me.btnReset.Location = New System.Drawing.Point(1010, 155)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(65, 31)
        Me.btnReset.TabIndex = 54
        Me.btnReset.Text = "Reset"
        Me.btnReset.UseVisualStyleBackColor = True
        '
        'pnlAttachPDF
        '
        Me.pnlAttachPDF.BackColor = System.Drawing.Color.LightSteelBlue
        Me.pnlAttachPDF.Controls.Add(Me.lblAttachPDF)
        Me.pnlAttachPDF.Location = New System.Drawing.Point(331, 120)
        Me.pnlAttachPDF.Name = "pnlAttachPDF"
        Me.pnlAttachPDF.Size = New System.Drawing.Size(148, 25)
        Me.pnlAttachPDF.TabIndex = 93
        Me.pnlAttachPDF.Visible = False
        '
        'lblAttachPDF
        '
        Me.lblAttachPDF.AutoSize = True
        Me.lblAttachPDF.Location = New System.Drawing.Point(10, 10)
        Me.lblAttachPDF.Name = "lblAttachPDF"
        Me.lblAttachPDF.Size = New System.Drawing.Size(124, 13)
        Me.lblAttachPDF.TabIndex = 0
        Me.lblAttachPDF.Text = "Attaching PDF to email..."
        '
        'btnPrint
        '
        Me.btnPrint.Enabled = False
        Me.btnPrint.Location = New System.Drawing.Point(90, 150)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(80, 34)
        Me.btnPrint.TabIndex = 53
        Me.btnPrint.Text = "Print"
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'chkPrintPreview
        '
        Me.chkPrintPreview.AutoSize = True
        Me.chkPrintPreview.Location = New System.Drawing.Point(175, 150)
        Me.chkPrintPreview.Name = "chkPrintPreview"
        Me.chkPrintPreview.Size = New System.Drawing.Size(87, 17)
        Me.chkPrintPreview.TabIndex = 70
        Me.chkPrintPreview.Text = "Print preview"
        Me.chkPrintPreview.UseVisualStyleBackColor = True
        '
        'lblSelectedRecords
        '
        Me.lblSelectedRecords.AutoSize = True
        Me.lblSelectedRecords.Location = New System.Drawing.Point(175, 170)
        Me.lblSelectedRecords.Name = "lblSelectedRecords"
        Me.lblSelectedRecords.Size = New System.Drawing.Size(72, 13)
        Me.lblSelectedRecords.TabIndex = 87
        Me.lblSelectedRecords.Text = "Pages to print"
        '
        'btnSaveQuotation
        '
        Me.btnSaveQuotation.Enabled = False
        Me.btnSaveQuotation.Location = New System.Drawing.Point(10, 150)
        Me.btnSaveQuotation.Name = "btnSaveQuotation"
        Me.btnSaveQuotation.Size = New System.Drawing.Size(80, 34)
        Me.btnSaveQuotation.TabIndex = 51
        Me.btnSaveQuotation.Text = "Save"
        Me.btnSaveQuotation.UseVisualStyleBackColor = True
        '
        'txtEmail
        '
        Me.txtEmail.Enabled = False
        Me.txtEmail.Location = New System.Drawing.Point(665, 125)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(220, 20)
        Me.txtEmail.TabIndex = 10
        '
        'txtQuoteBy
        '
        Me.txtQuoteBy.Location = New System.Drawing.Point(665, 35)
        Me.txtQuoteBy.Name = "txtQuoteBy"
        Me.txtQuoteBy.Size = New System.Drawing.Size(220, 20)
        Me.txtQuoteBy.TabIndex = 2
        '
        'cboFAO
        '
        Me.cboFAO.FormattingEnabled = True
        Me.cboFAO.Location = New System.Drawing.Point(665, 10)
        Me.cboFAO.Name = "cboFAO"
        Me.cboFAO.Size = New System.Drawing.Size(220, 21)
        Me.cboFAO.TabIndex = 3
        '
        'txtTel
        '
        Me.txtTel.Enabled = False
        Me.txtTel.Location = New System.Drawing.Point(665, 85)
        Me.txtTel.Name = "txtTel"
        Me.txtTel.Size = New System.Drawing.Size(220, 20)
        Me.txtTel.TabIndex = 8
        '
        'lblQuotationNotes
        '
        Me.lblQuotationNotes.AutoSize = True
        Me.lblQuotationNotes.Location = New System.Drawing.Point(900, 10)
        Me.lblQuotationNotes.Name = "lblQuotationNotes"
        Me.lblQuotationNotes.Size = New System.Drawing.Size(136, 13)
        Me.lblQuotationNotes.TabIndex = 23
        Me.lblQuotationNotes.Text = "Internal Notes / Calculation"
        '
        'txtFax
        '
        Me.txtFax.Enabled = False
        Me.txtFax.Location = New System.Drawing.Point(665, 105)
        Me.txtFax.Name = "txtFax"
        Me.txtFax.Size = New System.Drawing.Size(220, 20)
        Me.txtFax.TabIndex = 9
        '
        'txtQuotationNotes
        '
        Me.txtQuotationNotes.Location = New System.Drawing.Point(900, 25)
        Me.txtQuotationNotes.MaxLength = 255
        Me.txtQuotationNotes.Multiline = True
        Me.txtQuotationNotes.Name = "txtQuotationNotes"
        Me.txtQuotationNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtQuotationNotes.Size = New System.Drawing.Size(270, 120)
        Me.txtQuotationNotes.TabIndex = 22
        '
        'lblFAO
        '
        Me.lblFAO.AutoSize = True
        Me.lblFAO.Location = New System.Drawing.Point(630, 15)
        Me.lblFAO.Name = "lblFAO"
        Me.lblFAO.Size = New System.Drawing.Size(28, 13)
        Me.lblFAO.TabIndex = 15
        Me.lblFAO.Text = "FAO"
        '
        'lblFrom
        '
        Me.lblFrom.AutoSize = True
        Me.lblFrom.Location = New System.Drawing.Point(630, 40)
        Me.lblFrom.Name = "lblFrom"
        Me.lblFrom.Size = New System.Drawing.Size(30, 13)
        Me.lblFrom.TabIndex = 16
        Me.lblFrom.Text = "From"
        '
        'lblTel
        '
        Me.lblTel.AutoSize = True
        Me.lblTel.Location = New System.Drawing.Point(635, 90)
        Me.lblTel.Name = "lblTel"
        Me.lblTel.Size = New System.Drawing.Size(22, 13)
        Me.lblTel.TabIndex = 17
        Me.lblTel.Text = "Tel"
        '
        'lblFax
        '
        Me.lblFax.AutoSize = True
        Me.lblFax.Location = New System.Drawing.Point(635, 110)
        Me.lblFax.Name = "lblFax"
        Me.lblFax.Size = New System.Drawing.Size(24, 13)
        Me.lblFax.TabIndex = 18
        Me.lblFax.Text = "Fax"
        '
        'lblEmail
        '
        Me.lblEmail.AutoSize = True
        Me.lblEmail.Location = New System.Drawing.Point(630, 130)
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.Size = New System.Drawing.Size(32, 13)
        Me.lblEmail.TabIndex = 19
        Me.lblEmail.Text = "Email"
        '
        'txtAccNo
        '
        Me.txtAccNo.Enabled = False
        Me.txtAccNo.Location = New System.Drawing.Point(572, 6)
        Me.txtAccNo.Name = "txtAccNo"
        Me.txtAccNo.Size = New System.Drawing.Size(87, 20)
        Me.txtAccNo.TabIndex = 71
        Me.txtAccNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnDeleteItem
        '
        Me.btnDeleteItem.Enabled = False
        Me.btnDeleteItem.Location = New System.Drawing.Point(1099, 382)
        Me.btnDeleteItem.Name = "btnDeleteItem"
        Me.btnDeleteItem.Size = New System.Drawing.Size(75, 28)
        Me.btnDeleteItem.TabIndex = 69
        Me.btnDeleteItem.Text = "Delete"
        Me.btnDeleteItem.UseVisualStyleBackColor = True
        '
        'btnAddItem
        '
        Me.btnAddItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.875!)
        Me.btnAddItem.Location = New System.Drawing.Point(1099, 272)
        Me.btnAddItem.Name = "btnAddItem"
        Me.btnAddItem.Size = New System.Drawing.Size(74, 92)
        Me.btnAddItem.TabIndex = 49
        Me.btnAddItem.Text = "Add Item"
        Me.btnAddItem.UseVisualStyleBackColor = True
        '
        'cboItemNote
        '
        Me.cboItemNote.FormattingEnabled = True
        Me.cboItemNote.Location = New System.Drawing.Point(82, 304)
        Me.cboItemNote.Name = "cboItemNote"
        Me.cboItemNote.Size = New System.Drawing.Size(575, 21)
        Me.cboItemNote.TabIndex = 48
        '
        'btnAddSpecification
        '
        Me.btnAddSpecification.Enabled = False
        Me.btnAddSpecification.Location = New System.Drawing.Point(662, 357)
        Me.btnAddSpecification.Name = "btnAddSpecification"
        Me.btnAddSpecification.Size = New System.Drawing.Size(42, 20)
        Me.btnAddSpecification.TabIndex = 47
        Me.btnAddSpecification.Text = "New"
        Me.btnAddSpecification.UseVisualStyleBackColor = True
        '
        'btnAddFinish
        '
        Me.btnAddFinish.Location = New System.Drawing.Point(662, 336)
        Me.btnAddFinish.Name = "btnAddFinish"
        Me.btnAddFinish.Size = New System.Drawing.Size(42, 20)
        Me.btnAddFinish.TabIndex = 46
        Me.btnAddFinish.Text = "New"
        Me.btnAddFinish.UseVisualStyleBackColor = True
        '
        'btnAddPart
        '
        Me.btnAddPart.Location = New System.Drawing.Point(662, 283)
        Me.btnAddPart.Name = "btnAddPart"
        Me.btnAddPart.Size = New System.Drawing.Size(42, 20)
        Me.btnAddPart.TabIndex = 45
        Me.btnAddPart.Text = "New"
        Me.btnAddPart.UseVisualStyleBackColor = True
        '
        'btnAddCustomer
        '
        Me.btnAddCustomer.Location = New System.Drawing.Point(662, 6)
        Me.btnAddCustomer.Name = "btnAddCustomer"
        Me.btnAddCustomer.Size = New System.Drawing.Size(42, 20)
        Me.btnAddCustomer.TabIndex = 44
        Me.btnAddCustomer.Text = "Add"
        Me.btnAddCustomer.UseVisualStyleBackColor = True
        '
        'txtQuotationDate
        '
        Me.txtQuotationDate.Location = New System.Drawing.Point(955, 5)
        Me.txtQuotationDate.Name = "txtQuotationDate"
        Me.txtQuotationDate.Size = New System.Drawing.Size(129, 20)
        Me.txtQuotationDate.TabIndex = 24
        Me.txtQuotationDate.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblItemNote
        '
        Me.lblItemNote.AutoSize = True
        Me.lblItemNote.Location = New System.Drawing.Point(25, 306)
        Me.lblItemNote.Name = "lblItemNote"
        Me.lblItemNote.Size = New System.Drawing.Size(51, 13)
        Me.lblItemNote.TabIndex = 21
        Me.lblItemNote.Text = "Item note"
        '
        'lblSpecification
        '
        Me.lblSpecification.AutoSize = True
        Me.lblSpecification.Location = New System.Drawing.Point(8, 360)
        Me.lblSpecification.Name = "lblSpecification"
        Me.lblSpecification.Size = New System.Drawing.Size(68, 13)
        Me.lblSpecification.TabIndex = 14
        Me.lblSpecification.Text = "Specification"
        '
        'lblFinish
        '
        Me.lblFinish.AutoSize = True
        Me.lblFinish.Location = New System.Drawing.Point(42, 339)
        Me.lblFinish.Name = "lblFinish"
        Me.lblFinish.Size = New System.Drawing.Size(34, 13)
        Me.lblFinish.TabIndex = 13
        Me.lblFinish.Text = "Finish"
        '
        'lblPart
        '
        Me.lblPart.AutoSize = True
        Me.lblPart.Location = New System.Drawing.Point(47, 287)
        Me.lblPart.Name = "lblPart"
        Me.lblPart.Size = New System.Drawing.Size(26, 13)
        Me.lblPart.TabIndex = 12
        Me.lblPart.Text = "Part"
        '
        'lblCustomer
        '
        Me.lblCustomer.AutoSize = True
        Me.lblCustomer.Location = New System.Drawing.Point(6, 9)
        Me.lblCustomer.Name = "lblCustomer"
        Me.lblCustomer.Size = New System.Drawing.Size(51, 13)
        Me.lblCustomer.TabIndex = 11
        Me.lblCustomer.Text = "Customer"
        '
        'txtSpecification
        '
        Me.txtSpecification.Location = New System.Drawing.Point(82, 357)
        Me.txtSpecification.Name = "txtSpecification"
        Me.txtSpecification.Size = New System.Drawing.Size(575, 20)
        Me.txtSpecification.TabIndex = 7
        '
        'txtFinish
        '
        Me.txtFinish.Location = New System.Drawing.Point(82, 336)
        Me.txtFinish.Name = "txtFinish"
        Me.txtFinish.Size = New System.Drawing.Size(575, 20)
        Me.txtFinish.TabIndex = 6
        '
        'txtPart
        '
        Me.txtPart.Location = New System.Drawing.Point(82, 283)
        Me.txtPart.Name = "txtPart"
        Me.txtPart.Size = New System.Drawing.Size(575, 20)
        Me.txtPart.TabIndex = 5
        '
        'txtCustomer
        '
        Me.txtCustomer.Location = New System.Drawing.Point(63, 6)
        Me.txtCustomer.Name = "txtCustomer"
        Me.txtCustomer.Size = New System.Drawing.Size(503, 20)
        Me.txtCustomer.TabIndex = 1
        '
        'txtQuotationNo
        '
        Me.txtQuotationNo.Enabled = False
        Me.txtQuotationNo.Location = New System.Drawing.Point(1090, 5)
        Me.txtQuotationNo.Name = "txtQuotationNo"
        Me.txtQuotationNo.Size = New System.Drawing.Size(84, 20)
        Me.txtQuotationNo.TabIndex = 0
        Me.txtQuotationNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'chkKeepFinish
        '
        Me.chkKeepFinish.AutoSize = True
        Me.chkKeepFinish.Location = New System.Drawing.Point(82, 382)
        Me.chkKeepFinish.Name = "chkKeepFinish"
        Me.chkKeepFinish.Size = New System.Drawing.Size(149, 17)
        Me.chkKeepFinish.TabIndex = 52
        Me.chkKeepFinish.Text = "Keep finish && specification"
        Me.chkKeepFinish.UseVisualStyleBackColor = True
        '
        'tabQuoteHistory
        '
        Me.tabQuoteHistory.BackColor = System.Drawing.Color.LightSteelBlue
        Me.tabQuoteHistory.Controls.Add(Me.lblTotalQuotations)
        Me.tabQuoteHistory.Controls.Add(Me.lblTotalPriceBooks)
        Me.tabQuoteHistory.Controls.Add(Me.lblAllWon)
        Me.tabQuoteHistory.Controls.Add(Me.lblInDateNotWon)
        Me.tabQuoteHistory.Controls.Add(Me.lblExpiredNotWon)
        Me.tabQuoteHistory.Controls.Add(Me.btnRefresh)
        Me.tabQuoteHistory.Controls.Add(Me.lblSearchRecord)
        Me.tabQuoteHistory.Controls.Add(Me.btnSearch)
        Me.tabQuoteHistory.Controls.Add(Me.txtSearch)
        Me.tabQuoteHistory.Controls.Add(Me.chkShowAll)
        Me.tabQuoteHistory.Controls.Add(Me.btnEdit)
        Me.tabQuoteHistory.Controls.Add(Me.lblQuotationSinceDate)
        Me.tabQuoteHistory.Controls.Add(Me.dtpQuotationSinceDate)
        Me.tabQuoteHistory.Controls.Add(Me.dgvQuotations)
        Me.tabQuoteHistory.Location = New System.Drawing.Point(4, 22)
        Me.tabQuoteHistory.Name = "tabQuoteHistory"
        Me.tabQuoteHistory.Padding = New System.Windows.Forms.Padding(3)
        Me.tabQuoteHistory.Size = New System.Drawing.Size(1180, 611)
        Me.tabQuoteHistory.TabIndex = 1
        Me.tabQuoteHistory.Text = "History"
        '
        'lblTotalQuotations
        '
        Me.lblTotalQuotations.AutoSize = True
        Me.lblTotalQuotations.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalQuotations.Location = New System.Drawing.Point(6, 512)
        Me.lblTotalQuotations.Name = "lblTotalQuotations"
        Me.lblTotalQuotations.Size = New System.Drawing.Size(103, 16)
        Me.lblTotalQuotations.TabIndex = 77
        Me.lblTotalQuotations.Text = "Total quotations"
        '
        'lblTotalPriceBooks
        '
        Me.lblTotalPriceBooks.AutoSize = True
        Me.lblTotalPriceBooks.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalPriceBooks.Location = New System.Drawing.Point(6, 537)
        Me.lblTotalPriceBooks.Name = "lblTotalPriceBooks"
        Me.lblTotalPriceBooks.Size = New System.Drawing.Size(112, 16)
        Me.lblTotalPriceBooks.TabIndex = 76
        Me.lblTotalPriceBooks.Text = "Total price books"
        '
        'lblAllWon
        '
        Me.lblAllWon.AutoSize = True
        Me.lblAllWon.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAllWon.Location = New System.Drawing.Point(665, 563)
        Me.lblAllWon.Name = "lblAllWon"
        Me.lblAllWon.Size = New System.Drawing.Size(49, 16)
        Me.lblAllWon.TabIndex = 75
        Me.lblAllWon.Text = "All won"
        '
        'lblInDateNotWon
        '
        Me.lblInDateNotWon.AutoSize = True
        Me.lblInDateNotWon.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInDateNotWon.Location = New System.Drawing.Point(665, 512)
        Me.lblInDateNotWon.Name = "lblInDateNotWon"
        Me.lblInDateNotWon.Size = New System.Drawing.Size(95, 16)
        Me.lblInDateNotWon.TabIndex = 74
        Me.lblInDateNotWon.Text = "In date not won"
        '
        'lblExpiredNotWon
        '
        Me.lblExpiredNotWon.AutoSize = True
        Me.lblExpiredNotWon.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExpiredNotWon.Location = New System.Drawing.Point(665, 537)
        Me.lblExpiredNotWon.Name = "lblExpiredNotWon"
        Me.lblExpiredNotWon.Size = New System.Drawing.Size(108, 16)
        Me.lblExpiredNotWon.TabIndex = 73
        Me.lblExpiredNotWon.Text = "Expired Not Won"
        '
        'btnRefresh
        '
        Me.btnRefresh.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRefresh.Location = New System.Drawing.Point(568, 577)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(76, 30)
        Me.btnRefresh.TabIndex = 72
        Me.btnRefresh.Text = "Refresh"
        Me.btnRefresh.UseVisualStyleBackColor = True
        '
        'lblSearchRecord
        '
        Me.lblSearchRecord.AutoSize = True
        Me.lblSearchRecord.Location = New System.Drawing.Point(364, 563)
        Me.lblSearchRecord.Name = "lblSearchRecord"
        Me.lblSearchRecord.Size = New System.Drawing.Size(200, 13)
        Me.lblSearchRecord.TabIndex = 71
        Me.lblSearchRecord.Text = "Search any part of the document number"
        '
        'btnSearch
        '
        Me.btnSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSearch.Location = New System.Drawing.Point(486, 577)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(76, 30)
        Me.btnSearch.TabIndex = 70
        Me.btnSearch.Text = "Search"
        Me.btnSearch.UseVisualStyleBackColor = True
        '
        'txtSearch
        '
        Me.txtSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSearch.Location = New System.Drawing.Point(367, 579)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(113, 26)
        Me.txtSearch.TabIndex = 69
        '
        'chkShowAll
        '
        Me.chkShowAll.AutoSize = True
        Me.chkShowAll.Location = New System.Drawing.Point(100, 565)
        Me.chkShowAll.Name = "chkShowAll"
        Me.chkShowAll.Size = New System.Drawing.Size(104, 17)
        Me.chkShowAll.TabIndex = 9
        Me.chkShowAll.Text = "Show all records"
        Me.chkShowAll.UseVisualStyleBackColor = True
        '
        'btnEdit
        '
        Me.btnEdit.Enabled = False
        Me.btnEdit.Location = New System.Drawing.Point(8, 572)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(81, 33)
        Me.btnEdit.TabIndex = 8
        Me.btnEdit.Text = "<<Edit / Print"
        Me.btnEdit.UseVisualStyleBackColor = True
        '
        'lblQuotationSinceDate
        '
        Me.lblQuotationSinceDate.AutoSize = True
        Me.lblQuotationSinceDate.Location = New System.Drawing.Point(95, 590)
        Me.lblQuotationSinceDate.Name = "lblQuotationSinceDate"
        Me.lblQuotationSinceDate.Size = New System.Drawing.Size(114, 13)
        Me.lblQuotationSinceDate.TabIndex = 7
        Me.lblQuotationSinceDate.Text = "Show quotations since"
        '
        'dtpQuotationSinceDate
        '
        Me.dtpQuotationSinceDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpQuotationSinceDate.Location = New System.Drawing.Point(215, 585)
        Me.dtpQuotationSinceDate.Name = "dtpQuotationSinceDate"
        Me.dtpQuotationSinceDate.Size = New System.Drawing.Size(113, 20)
        Me.dtpQuotationSinceDate.TabIndex = 6
        '
        'dgvQuotations
        '
        Me.dgvQuotations.AllowUserToAddRows = False
        DataGridViewCellStyle12.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dgvQuotations.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle12
        Me.dgvQuotations.BackgroundColor = System.Drawing.Color.LightSteelBlue
        Me.dgvQuotations.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvQuotations.Location = New System.Drawing.Point(3, 3)
        Me.dgvQuotations.Name = "dgvQuotations"
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvQuotations.RowHeadersDefaultCellStyle = DataGridViewCellStyle13
        Me.dgvQuotations.RowHeadersWidth = 28
        Me.dgvQuotations.Size = New System.Drawing.Size(1172, 506)
        Me.dgvQuotations.TabIndex = 5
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
        'tmrPanelMove
        '
        Me.tmrPanelMove.Interval = 1
        '
        'pdgPrint
        '
        Me.pdgPrint.UseEXDialog = True
        '
        'tmrAttachPDFtoEmail
        '
        Me.tmrAttachPDFtoEmail.Interval = 3500
        '
        'tmrStartupCol
        '
        Me.tmrStartupCol.Interval = 500
        '
        'frmQuotation
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ClientSize = New System.Drawing.Size(1198, 647)
        Me.Controls.Add(Me.tabQuotation)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmQuotation"
        Me.ShowInTaskbar = False
        Me.Text = "Quotation"
        Me.tabQuotation.ResumeLayout(False)
        Me.tabQuote.ResumeLayout(False)
        Me.tabQuote.PerformLayout()
        Me.pnlRecList.ResumeLayout(False)
        Me.pnlCustomerNotes.ResumeLayout(False)
        Me.pnlCustomerNotes.PerformLayout()
        Me.pnlPriceBook.ResumeLayout(False)
        Me.pnlPriceBook.PerformLayout()
        CType(Me.dgvJobHistory, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvPriceBook, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabDocument.ResumeLayout(False)
        Me.tabQtyPrice.ResumeLayout(False)
        Me.tabQtyPrice.PerformLayout()
        Me.tabAttachedDocuments.ResumeLayout(False)
        Me.pnlAttachedDocuments.ResumeLayout(False)
        Me.pnlAttachedDocuments.PerformLayout()
        CType(Me.dgvAttachedDocuments, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvQuoteItems, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlQuotation.ResumeLayout(False)
        Me.pnlQuotation.PerformLayout()
        Me.pnlAttachPDF.ResumeLayout(False)
        Me.pnlAttachPDF.PerformLayout()
        Me.tabQuoteHistory.ResumeLayout(False)
        Me.tabQuoteHistory.PerformLayout()
        CType(Me.dgvQuotations, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents tabQuotation As System.Windows.Forms.TabControl
    Friend WithEvents tabQuote As System.Windows.Forms.TabPage
    Friend WithEvents dgvQuoteItems As System.Windows.Forms.DataGridView
    Friend WithEvents lblQuotationText As System.Windows.Forms.Label
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents chkPrintPreview As System.Windows.Forms.CheckBox
    Friend WithEvents lblSelectedRecords As System.Windows.Forms.Label
    Friend WithEvents btnSaveQuotation As System.Windows.Forms.Button
    Friend WithEvents lblQuotationNotes As System.Windows.Forms.Label
    Friend WithEvents lblFAO As System.Windows.Forms.Label
    Friend WithEvents lblFrom As System.Windows.Forms.Label
    Friend WithEvents lblTel As System.Windows.Forms.Label
    Friend WithEvents lblFax As System.Windows.Forms.Label
    Friend WithEvents lblEmail As System.Windows.Forms.Label
    Friend WithEvents btnDeleteItem As System.Windows.Forms.Button
    Friend WithEvents btnAddItem As System.Windows.Forms.Button
    Friend WithEvents btnAddSpecification As System.Windows.Forms.Button
    Friend WithEvents btnAddFinish As System.Windows.Forms.Button
    Friend WithEvents btnAddPart As System.Windows.Forms.Button
    Friend WithEvents btnAddCustomer As System.Windows.Forms.Button
    Friend WithEvents lblItemNote As System.Windows.Forms.Label
    Friend WithEvents lblSpecification As System.Windows.Forms.Label
    Friend WithEvents lblFinish As System.Windows.Forms.Label
    Friend WithEvents lblPart As System.Windows.Forms.Label
    Friend WithEvents lblCustomer As System.Windows.Forms.Label
    Friend WithEvents txtPart As System.Windows.Forms.TextBox
    Friend WithEvents chkKeepFinish As System.Windows.Forms.CheckBox
    Friend WithEvents tabQuoteHistory As System.Windows.Forms.TabPage
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents lblQuotationSinceDate As System.Windows.Forms.Label
    Friend WithEvents tmrPnlRecListInvisible As System.Windows.Forms.Timer
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents ppdPrintPreview As System.Windows.Forms.PrintPreviewDialog
End Class
