<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDispatch
    Inherits System.Windows.Forms.Form

    Public Sub New()
        'This call is required by the Windows Form Designer.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDispatch))
        Me.tabDispatch = New System.Windows.Forms.TabControl()
        Me.tabDeliver = New System.Windows.Forms.TabPage()
        Me.tabAddress = New System.Windows.Forms.TabPage()
        Me.chkMultiDeliveryNotes = New System.Windows.Forms.CheckBox()
        Me.chkSelectAll = New System.Windows.Forms.CheckBox()
        Me.chkSubCon = New System.Windows.Forms.CheckBox()
        Me.dgvCustomers = New System.Windows.Forms.DataGridView()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtCustomer = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtAccNo = New System.Windows.Forms.TextBox()
        Me.txtAccType = New System.Windows.Forms.TextBox()
        Me.lblOnHold = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtDC = New System.Windows.Forms.TextBox()
        Me.txtDeliveryNo = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtDeliveryDate = New System.Windows.Forms.TextBox()
        Me.lblDateFormat = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cboMethod = New System.Windows.Forms.ComboBox()
        Me.lblDelRef = New System.Windows.Forms.Label()
        Me.txtDelRef = New System.Windows.Forms.TextBox()
        Me.chkStrapline = New System.Windows.Forms.CheckBox()
        Me.txtStrapline = New System.Windows.Forms.TextBox()
        Me.dgvBatches = New System.Windows.Forms.DataGridView()
        Me.btnAddAllBatches = New System.Windows.Forms.Button()
        Me.chkIncludeAllBatches = New System.Windows.Forms.CheckBox()
        Me.lblSelectedRecords = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtNotes = New System.Windows.Forms.TextBox()
        Me.btnAddUpdateDispatch = New System.Windows.Forms.Button()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.btnReset = New System.Windows.Forms.Button()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.chkPrint2Copies = New System.Windows.Forms.CheckBox()
        Me.chkPrintPreview = New System.Windows.Forms.CheckBox()
        Me.btnAttachments = New System.Windows.Forms.Button()
        Me.lblEmail = New System.Windows.Forms.Label()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.cboFAO = New System.Windows.Forms.ComboBox()
        Me.txtSendEmail = New System.Windows.Forms.TextBox()
        Me.btnEmailPDF = New System.Windows.Forms.Button()
        Me.pnlCustomerNotes = New System.Windows.Forms.Panel()
        Me.lblMove = New System.Windows.Forms.Label()
        Me.lblClose = New System.Windows.Forms.Label()
        Me.txtCustomerNotes = New System.Windows.Forms.TextBox()
        Me.pnlAttachPDF = New System.Windows.Forms.Panel()
        Me.lblAttachPDF = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtCompany = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtAddLine1 = New System.Windows.Forms.TextBox()
        Me.txtAddLine2 = New System.Windows.Forms.TextBox()
        Me.txtAddLine3 = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtTown = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtCounty = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtPostCode = New System.Windows.Forms.TextBox()
        Me.picMap = New System.Windows.Forms.PictureBox()
        Me.lblGoogleMaps = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtCountry = New System.Windows.Forms.TextBox()
        Me.btnDefaultAddress = New System.Windows.Forms.Button()
        Me.dgvAddresses = New System.Windows.Forms.DataGridView()
        Me.lblDispachSinceDate = New System.Windows.Forms.Label()
        Me.dtpDispatchedSinceDate = New System.Windows.Forms.DateTimePicker()
        Me.chkShowAll = New System.Windows.Forms.CheckBox()
        Me.lblSearchRecord = New System.Windows.Forms.Label()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.btnEdit = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.dgvDispatched = New System.Windows.Forms.DataGridView()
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
        Me.colOrderDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPartBatchNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colFinish = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colFinishDesc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSpecification = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPacked = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colBatchText1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colBatchText2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDispatchID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colJT1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colJT2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colJT3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colJT4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colJT5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colJT6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCOC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colEXP = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colIss = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colOnHold = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPriority = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDelayed = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colRecID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTick = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colCustomer = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAccNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAdd1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAdd2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAdd3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTown = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCounty = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPostCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCountry = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colNotes = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSettings = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colMainEmail = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colStrapLine = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAccType = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colOnStop = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tmrLoad = New System.Windows.Forms.Timer(Me.components)
        Me.tmrSelect = New System.Windows.Forms.Timer(Me.components)
        Me.tmrPanelMove = New System.Windows.Forms.Timer(Me.components)
        Me.tmrAttachPDFtoEmail = New System.Windows.Forms.Timer(Me.components)
        Me.ppdPrintPreview = New System.Windows.Forms.PrintPreviewDialog()
        Me.pdgPrint = New System.Windows.Forms.PrintDialog()
        Me.tabDispatch.SuspendLayout()
        Me.tabDeliver.SuspendLayout()
        Me.tabAddress.SuspendLayout()
        Me.pnlCustomerNotes.SuspendLayout()
        Me.pnlAttachPDF.SuspendLayout()
        CType(Me.dgvCustomers, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvBatches, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picMap, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvAddresses, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvDispatched, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tabDispatch
        '
        Me.tabDispatch.Controls.Add(Me.tabDeliver)
        Me.tabDispatch.Controls.Add(Me.tabAddress)
        Me.tabDispatch.Location = New System.Drawing.Point(5, 5)
        Me.tabDispatch.Name = "tabDispatch"
        Me.tabDispatch.Size = New System.Drawing.Size(1170, 445)
        Me.tabDispatch.SelectedIndex = 0
        '
        'tabDeliver
        '
        Me.tabDeliver.Controls.Add(Me.pnlCustomerNotes)
        Me.tabDeliver.Controls.Add(Me.pnlAttachPDF)
        Me.tabDeliver.Controls.Add(Me.chkMultiDeliveryNotes)
        Me.tabDeliver.Controls.Add(Me.chkSelectAll)
        Me.tabDeliver.Controls.Add(Me.chkSubCon)
        Me.tabDeliver.Controls.Add(Me.dgvCustomers)
        Me.tabDeliver.Controls.Add(Me.Label1)
        Me.tabDeliver.Controls.Add(Me.txtCustomer)
        Me.tabDeliver.Controls.Add(Me.Label2)
        Me.tabDeliver.Controls.Add(Me.txtAccNo)
        Me.tabDeliver.Controls.Add(Me.txtAccType)
        Me.tabDeliver.Controls.Add(Me.lblOnHold)
        Me.tabDeliver.Controls.Add(Me.Label3)
        Me.tabDeliver.Controls.Add(Me.txtDC)
        Me.tabDeliver.Controls.Add(Me.txtDeliveryNo)
        Me.tabDeliver.Controls.Add(Me.Label4)
        Me.tabDeliver.Controls.Add(Me.txtDeliveryDate)
        Me.tabDeliver.Controls.Add(Me.lblDateFormat)
        Me.tabDeliver.Controls.Add(Me.Label5)
        Me.tabDeliver.Controls.Add(Me.cboMethod)
        Me.tabDeliver.Controls.Add(Me.lblDelRef)
        Me.tabDeliver.Controls.Add(Me.txtDelRef)
        Me.tabDeliver.Controls.Add(Me.chkStrapline)
        Me.tabDeliver.Controls.Add(Me.txtStrapline)
        Me.tabDeliver.Controls.Add(Me.dgvBatches)
        Me.tabDeliver.Controls.Add(Me.btnAddAllBatches)
        Me.tabDeliver.Controls.Add(Me.chkIncludeAllBatches)
        Me.tabDeliver.Controls.Add(Me.lblSelectedRecords)
        Me.tabDeliver.Controls.Add(Me.Label6)
        Me.tabDeliver.Controls.Add(Me.txtNotes)
        Me.tabDeliver.Controls.Add(Me.btnAddUpdateDispatch)
        Me.tabDeliver.Controls.Add(Me.btnNext)
        Me.tabDeliver.Controls.Add(Me.btnReset)
        Me.tabDeliver.Controls.Add(Me.btnPrint)
        Me.tabDeliver.Controls.Add(Me.chkPrint2Copies)
        Me.tabDeliver.Controls.Add(Me.chkPrintPreview)
        Me.tabDeliver.Controls.Add(Me.btnAttachments)
        Me.tabDeliver.Controls.Add(Me.lblEmail)
        Me.tabDeliver.Controls.Add(Me.txtEmail)
        Me.tabDeliver.Controls.Add(Me.cboFAO)
        Me.tabDeliver.Controls.Add(Me.txtSendEmail)
        Me.tabDeliver.Controls.Add(Me.btnEmailPDF)
        Me.tabDeliver.UseVisualStyleBackColor = True
        Me.tabDeliver.Padding = New System.Windows.Forms.Padding(3)
        Me.tabDeliver.Location = New System.Drawing.Point(4, 22)
        Me.tabDeliver.Name = "tabDeliver"
        Me.tabDeliver.Size = New System.Drawing.Size(1162, 419)
        Me.tabDeliver.Text = "Deliver"
        '
        'tabAddress
        '
        Me.tabAddress.Controls.Add(Me.Label7)
        Me.tabAddress.Controls.Add(Me.txtCompany)
        Me.tabAddress.Controls.Add(Me.Label8)
        Me.tabAddress.Controls.Add(Me.txtAddLine1)
        Me.tabAddress.Controls.Add(Me.txtAddLine2)
        Me.tabAddress.Controls.Add(Me.txtAddLine3)
        Me.tabAddress.Controls.Add(Me.Label9)
        Me.tabAddress.Controls.Add(Me.txtTown)
        Me.tabAddress.Controls.Add(Me.Label10)
        Me.tabAddress.Controls.Add(Me.txtCounty)
        Me.tabAddress.Controls.Add(Me.Label11)
        Me.tabAddress.Controls.Add(Me.txtPostCode)
        Me.tabAddress.Controls.Add(Me.picMap)
        Me.tabAddress.Controls.Add(Me.lblGoogleMaps)
        Me.tabAddress.Controls.Add(Me.Label12)
        Me.tabAddress.Controls.Add(Me.txtCountry)
        Me.tabAddress.Controls.Add(Me.btnDefaultAddress)
        Me.tabAddress.Controls.Add(Me.dgvAddresses)
        Me.tabAddress.UseVisualStyleBackColor = True
        Me.tabAddress.Padding = New System.Windows.Forms.Padding(3)
        Me.tabAddress.Location = New System.Drawing.Point(4, 22)
        Me.tabAddress.Name = "tabAddress"
        Me.tabAddress.Size = New System.Drawing.Size(1162, 419)
        Me.tabAddress.Text = "Delivery Address"
        '
        'chkMultiDeliveryNotes
        '
        Me.chkMultiDeliveryNotes.AutoSize = True
        Me.chkMultiDeliveryNotes.UseVisualStyleBackColor = True
        Me.chkMultiDeliveryNotes.Visible = False
        Me.chkMultiDeliveryNotes.Location = New System.Drawing.Point(8, 8)
        Me.chkMultiDeliveryNotes.Name = "chkMultiDeliveryNotes"
        Me.chkMultiDeliveryNotes.Size = New System.Drawing.Size(160, 20)
        Me.chkMultiDeliveryNotes.Text = "Multiple delivery notes"
        '
        'chkSelectAll
        '
        Me.chkSelectAll.AutoSize = True
        Me.chkSelectAll.UseVisualStyleBackColor = True
        Me.chkSelectAll.Visible = False
        Me.chkSelectAll.Location = New System.Drawing.Point(175, 8)
        Me.chkSelectAll.Name = "chkSelectAll"
        Me.chkSelectAll.Size = New System.Drawing.Size(85, 20)
        Me.chkSelectAll.Text = "Select all"
        '
        'chkSubCon
        '
        Me.chkSubCon.AutoSize = True
        Me.chkSubCon.UseVisualStyleBackColor = True
        Me.chkSubCon.Visible = False
        Me.chkSubCon.Location = New System.Drawing.Point(265, 8)
        Me.chkSubCon.Name = "chkSubCon"
        Me.chkSubCon.Size = New System.Drawing.Size(100, 20)
        Me.chkSubCon.Text = "Sub-contract"
        '
        'dgvCustomers
        '
        Me.dgvCustomers.AllowUserToAddRows = False
        Me.dgvCustomers.AllowUserToDeleteRows = False
        Me.dgvCustomers.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvCustomers.RowHeadersVisible = False
        Me.dgvCustomers.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colRecID, Me.colTick, Me.colCustomer, Me.colAccNo, Me.colAdd1, Me.colAdd2, Me.colAdd3, Me.colTown, Me.colCounty, Me.colPostCode, Me.colCountry, Me.colNotes, Me.colSettings, Me.colMainEmail, Me.colStrapLine, Me.colAccType, Me.colOnStop})
        Me.dgvCustomers.MultiSelect = False
        Me.dgvCustomers.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvCustomers.Location = New System.Drawing.Point(8, 32)
        Me.dgvCustomers.Name = "dgvCustomers"
        Me.dgvCustomers.Size = New System.Drawing.Size(360, 300)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(380, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 16)
        Me.Label1.Text = "Customer"
        '
        'txtCustomer
        '
        Me.txtCustomer.ReadOnly = True
        Me.txtCustomer.Location = New System.Drawing.Point(445, 8)
        Me.txtCustomer.Name = "txtCustomer"
        Me.txtCustomer.Size = New System.Drawing.Size(260, 20)
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(715, 11)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(50, 16)
        Me.Label2.Text = "Acc. No"
        '
        'txtAccNo
        '
        Me.txtAccNo.ReadOnly = True
        Me.txtAccNo.Location = New System.Drawing.Point(770, 8)
        Me.txtAccNo.Name = "txtAccNo"
        Me.txtAccNo.Size = New System.Drawing.Size(90, 20)
        '
        'txtAccType
        '
        Me.txtAccType.ReadOnly = True
        Me.txtAccType.Location = New System.Drawing.Point(865, 8)
        Me.txtAccType.Name = "txtAccType"
        Me.txtAccType.Size = New System.Drawing.Size(90, 20)
        '
        'lblOnHold
        '
        Me.lblOnHold.AutoSize = True
        Me.lblOnHold.ForeColor = System.Drawing.Color.Red
        Me.lblOnHold.Visible = False
        Me.lblOnHold.Location = New System.Drawing.Point(965, 11)
        Me.lblOnHold.Name = "lblOnHold"
        Me.lblOnHold.Size = New System.Drawing.Size(190, 16)
        Me.lblOnHold.Text = "Batches in red are on hold"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(380, 39)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 16)
        Me.Label3.Text = "Delivery No"
        '
        'txtDC
        '
        Me.txtDC.ReadOnly = True
        Me.txtDC.Location = New System.Drawing.Point(445, 36)
        Me.txtDC.Name = "txtDC"
        Me.txtDC.Size = New System.Drawing.Size(25, 20)
        '
        'txtDeliveryNo
        '
        Me.txtDeliveryNo.ReadOnly = True
        Me.txtDeliveryNo.Location = New System.Drawing.Point(472, 36)
        Me.txtDeliveryNo.Name = "txtDeliveryNo"
        Me.txtDeliveryNo.Size = New System.Drawing.Size(70, 20)
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(552, 39)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(35, 16)
        Me.Label4.Text = "Date"
        '
        'txtDeliveryDate
        '
        Me.txtDeliveryDate.Location = New System.Drawing.Point(590, 36)
        Me.txtDeliveryDate.Name = "txtDeliveryDate"
        Me.txtDeliveryDate.Size = New System.Drawing.Size(140, 20)
        '
        'lblDateFormat
        '
        Me.lblDateFormat.AutoSize = True
        Me.lblDateFormat.Location = New System.Drawing.Point(735, 39)
        Me.lblDateFormat.Name = "lblDateFormat"
        Me.lblDateFormat.Size = New System.Drawing.Size(85, 16)
        Me.lblDateFormat.Text = "DD/MM/YYYY"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(830, 39)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(50, 16)
        Me.Label5.Text = "Method"
        '
        'cboMethod
        '
        Me.cboMethod.Location = New System.Drawing.Point(880, 36)
        Me.cboMethod.Name = "cboMethod"
        Me.cboMethod.Size = New System.Drawing.Size(150, 21)
        Me.cboMethod.FormattingEnabled = True
        '
        'lblDelRef
        '
        Me.lblDelRef.AutoSize = True
        Me.lblDelRef.Visible = False
        Me.lblDelRef.Location = New System.Drawing.Point(380, 67)
        Me.lblDelRef.Name = "lblDelRef"
        Me.lblDelRef.Size = New System.Drawing.Size(60, 16)
        Me.lblDelRef.Text = "Del. Ref"
        '
        'txtDelRef
        '
        Me.txtDelRef.Visible = False
        Me.txtDelRef.Location = New System.Drawing.Point(445, 64)
        Me.txtDelRef.Name = "txtDelRef"
        Me.txtDelRef.Size = New System.Drawing.Size(150, 20)
        '
        'chkStrapline
        '
        Me.chkStrapline.AutoSize = True
        Me.chkStrapline.UseVisualStyleBackColor = True
        Me.chkStrapline.Visible = False
        Me.chkStrapline.Location = New System.Drawing.Point(605, 66)
        Me.chkStrapline.Name = "chkStrapline"
        Me.chkStrapline.Size = New System.Drawing.Size(80, 20)
        Me.chkStrapline.Text = "Strapline"
        '
        'txtStrapline
        '
        Me.txtStrapline.Visible = False
        Me.txtStrapline.Location = New System.Drawing.Point(690, 64)
        Me.txtStrapline.Name = "txtStrapline"
        Me.txtStrapline.Size = New System.Drawing.Size(340, 20)
        '
        'dgvBatches
        '
        Me.dgvBatches.AllowUserToAddRows = False
        Me.dgvBatches.AllowUserToDeleteRows = False
        Me.dgvBatches.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvBatches.RowHeadersVisible = False
        Me.dgvBatches.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colCheck, Me.colID, Me.colBatch, Me.colDate, Me.colBatchQty, Me.colUnits, Me.colPartNo, Me.colPartName, Me.colMJC, Me.colOrderNo, Me.colOrderDate, Me.colPartBatchNo, Me.colFinish, Me.colFinishDesc, Me.colSpecification, Me.colPacked, Me.colBatchText1, Me.colBatchText2, Me.colDispatchID, Me.colJT1, Me.colJT2, Me.colJT3, Me.colJT4, Me.colJT5, Me.colJT6, Me.colCOC, Me.colEXP, Me.colIss, Me.colOnHold, Me.colPriority, Me.colDelayed})
        Me.dgvBatches.Location = New System.Drawing.Point(380, 92)
        Me.dgvBatches.Name = "dgvBatches"
        Me.dgvBatches.Size = New System.Drawing.Size(775, 220)
        '
        'btnAddAllBatches
        '
        Me.btnAddAllBatches.UseVisualStyleBackColor = True
        Me.btnAddAllBatches.Enabled = False
        Me.btnAddAllBatches.Location = New System.Drawing.Point(380, 318)
        Me.btnAddAllBatches.Name = "btnAddAllBatches"
        Me.btnAddAllBatches.Size = New System.Drawing.Size(120, 25)
        Me.btnAddAllBatches.Text = "Select all batches"
        '
        'chkIncludeAllBatches
        '
        Me.chkIncludeAllBatches.AutoSize = True
        Me.chkIncludeAllBatches.UseVisualStyleBackColor = True
        Me.chkIncludeAllBatches.Visible = False
        Me.chkIncludeAllBatches.Location = New System.Drawing.Point(510, 321)
        Me.chkIncludeAllBatches.Name = "chkIncludeAllBatches"
        Me.chkIncludeAllBatches.Size = New System.Drawing.Size(150, 20)
        Me.chkIncludeAllBatches.Text = "Include all batches"
        '
        'lblSelectedRecords
        '
        Me.lblSelectedRecords.AutoSize = True
        Me.lblSelectedRecords.Location = New System.Drawing.Point(670, 323)
        Me.lblSelectedRecords.Name = "lblSelectedRecords"
        Me.lblSelectedRecords.Size = New System.Drawing.Size(250, 16)
        Me.lblSelectedRecords.Text = "0 selected - 1 page"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(8, 343)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(45, 16)
        Me.Label6.Text = "Notes"
        '
        'txtNotes
        '
        Me.txtNotes.Multiline = True
        Me.txtNotes.Location = New System.Drawing.Point(60, 340)
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.Size = New System.Drawing.Size(308, 70)
        '
        'btnAddUpdateDispatch
        '
        Me.btnAddUpdateDispatch.UseVisualStyleBackColor = True
        Me.btnAddUpdateDispatch.Enabled = False
        Me.btnAddUpdateDispatch.Location = New System.Drawing.Point(380, 350)
        Me.btnAddUpdateDispatch.Name = "btnAddUpdateDispatch"
        Me.btnAddUpdateDispatch.Size = New System.Drawing.Size(90, 28)
        Me.btnAddUpdateDispatch.Text = "Save"
        '
        'btnNext
        '
        Me.btnNext.UseVisualStyleBackColor = True
        Me.btnNext.Enabled = False
        Me.btnNext.Location = New System.Drawing.Point(475, 350)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(90, 28)
        Me.btnNext.Text = "Next"
        '
        'btnReset
        '
        Me.btnReset.UseVisualStyleBackColor = True
        Me.btnReset.Location = New System.Drawing.Point(570, 350)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(90, 28)
        Me.btnReset.Text = "Reset"
        '
        'btnPrint
        '
        Me.btnPrint.UseVisualStyleBackColor = True
        Me.btnPrint.Enabled = False
        Me.btnPrint.Location = New System.Drawing.Point(665, 350)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(90, 28)
        Me.btnPrint.Text = "Print"
        '
        'chkPrint2Copies
        '
        Me.chkPrint2Copies.AutoSize = True
        Me.chkPrint2Copies.UseVisualStyleBackColor = True
        Me.chkPrint2Copies.Location = New System.Drawing.Point(760, 354)
        Me.chkPrint2Copies.Name = "chkPrint2Copies"
        Me.chkPrint2Copies.Size = New System.Drawing.Size(75, 20)
        Me.chkPrint2Copies.Text = "2 copies"
        '
        'chkPrintPreview
        '
        Me.chkPrintPreview.AutoSize = True
        Me.chkPrintPreview.UseVisualStyleBackColor = True
        Me.chkPrintPreview.Location = New System.Drawing.Point(840, 354)
        Me.chkPrintPreview.Name = "chkPrintPreview"
        Me.chkPrintPreview.Size = New System.Drawing.Size(80, 20)
        Me.chkPrintPreview.Text = "Preview"
        '
        'btnAttachments
        '
        Me.btnAttachments.UseVisualStyleBackColor = True
        Me.btnAttachments.Enabled = False
        Me.btnAttachments.Location = New System.Drawing.Point(930, 350)
        Me.btnAttachments.Name = "btnAttachments"
        Me.btnAttachments.Size = New System.Drawing.Size(120, 28)
        Me.btnAttachments.Text = "Attachments (0)"
        '
        'lblEmail
        '
        Me.lblEmail.AutoSize = True
        Me.lblEmail.Location = New System.Drawing.Point(380, 388)
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.Size = New System.Drawing.Size(40, 16)
        Me.lblEmail.Text = "Email"
        '
        'txtEmail
        '
        Me.txtEmail.Location = New System.Drawing.Point(425, 385)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(200, 20)
        '
        'cboFAO
        '
        Me.cboFAO.Location = New System.Drawing.Point(630, 385)
        Me.cboFAO.Name = "cboFAO"
        Me.cboFAO.Size = New System.Drawing.Size(150, 21)
        Me.cboFAO.FormattingEnabled = True
        '
        'txtSendEmail
        '
        Me.txtSendEmail.Visible = False
        Me.txtSendEmail.Location = New System.Drawing.Point(785, 385)
        Me.txtSendEmail.Name = "txtSendEmail"
        Me.txtSendEmail.Size = New System.Drawing.Size(200, 20)
        '
        'btnEmailPDF
        '
        Me.btnEmailPDF.UseVisualStyleBackColor = True
        Me.btnEmailPDF.Enabled = False
        Me.btnEmailPDF.Location = New System.Drawing.Point(990, 382)
        Me.btnEmailPDF.Name = "btnEmailPDF"
        Me.btnEmailPDF.Size = New System.Drawing.Size(110, 28)
        Me.btnEmailPDF.Text = "Email PDF"
        '
        'pnlCustomerNotes
        '
        Me.pnlCustomerNotes.Controls.Add(Me.lblMove)
        Me.pnlCustomerNotes.Controls.Add(Me.lblClose)
        Me.pnlCustomerNotes.Controls.Add(Me.txtCustomerNotes)
        Me.pnlCustomerNotes.BackColor = System.Drawing.Color.LightYellow
        Me.pnlCustomerNotes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlCustomerNotes.Visible = False
        Me.pnlCustomerNotes.Location = New System.Drawing.Point(700, 120)
        Me.pnlCustomerNotes.Name = "pnlCustomerNotes"
        Me.pnlCustomerNotes.Size = New System.Drawing.Size(300, 160)
        '
        'lblMove
        '
        Me.lblMove.BackColor = System.Drawing.Color.Khaki
        Me.lblMove.Cursor = System.Windows.Forms.Cursors.SizeAll
        Me.lblMove.Location = New System.Drawing.Point(0, 0)
        Me.lblMove.Name = "lblMove"
        Me.lblMove.Size = New System.Drawing.Size(272, 18)
        Me.lblMove.Text = "Customer notes"
        '
        'lblClose
        '
        Me.lblClose.BackColor = System.Drawing.Color.Khaki
        Me.lblClose.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblClose.Location = New System.Drawing.Point(276, 0)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(20, 18)
        Me.lblClose.Text = "X"
        '
        'txtCustomerNotes
        '
        Me.txtCustomerNotes.Multiline = True
        Me.txtCustomerNotes.ReadOnly = True
        Me.txtCustomerNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtCustomerNotes.Location = New System.Drawing.Point(3, 21)
        Me.txtCustomerNotes.Name = "txtCustomerNotes"
        Me.txtCustomerNotes.Size = New System.Drawing.Size(292, 133)
        '
        'pnlAttachPDF
        '
        Me.pnlAttachPDF.Controls.Add(Me.lblAttachPDF)
        Me.pnlAttachPDF.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlAttachPDF.Visible = False
        Me.pnlAttachPDF.Location = New System.Drawing.Point(450, 150)
        Me.pnlAttachPDF.Name = "pnlAttachPDF"
        Me.pnlAttachPDF.Size = New System.Drawing.Size(280, 60)
        '
        'lblAttachPDF
        '
        Me.lblAttachPDF.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblAttachPDF.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblAttachPDF.Location = New System.Drawing.Point(0, 0)
        Me.lblAttachPDF.Name = "lblAttachPDF"
        Me.lblAttachPDF.Size = New System.Drawing.Size(278, 58)
        Me.lblAttachPDF.Text = "Attaching the PDF to an e-mail, please wait..."
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(8, 11)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(75, 16)
        Me.Label7.Text = "Company"
        '
        'txtCompany
        '
        Me.txtCompany.Location = New System.Drawing.Point(90, 8)
        Me.txtCompany.Name = "txtCompany"
        Me.txtCompany.Size = New System.Drawing.Size(300, 20)
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(8, 39)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(75, 16)
        Me.Label8.Text = "Address"
        '
        'txtAddLine1
        '
        Me.txtAddLine1.Location = New System.Drawing.Point(90, 36)
        Me.txtAddLine1.Name = "txtAddLine1"
        Me.txtAddLine1.Size = New System.Drawing.Size(300, 20)
        '
        'txtAddLine2
        '
        Me.txtAddLine2.Location = New System.Drawing.Point(90, 62)
        Me.txtAddLine2.Name = "txtAddLine2"
        Me.txtAddLine2.Size = New System.Drawing.Size(300, 20)
        '
        'txtAddLine3
        '
        Me.txtAddLine3.Location = New System.Drawing.Point(90, 88)
        Me.txtAddLine3.Name = "txtAddLine3"
        Me.txtAddLine3.Size = New System.Drawing.Size(300, 20)
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(8, 117)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(75, 16)
        Me.Label9.Text = "Town"
        '
        'txtTown
        '
        Me.txtTown.Location = New System.Drawing.Point(90, 114)
        Me.txtTown.Name = "txtTown"
        Me.txtTown.Size = New System.Drawing.Size(300, 20)
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(8, 143)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(75, 16)
        Me.Label10.Text = "County"
        '
        'txtCounty
        '
        Me.txtCounty.Location = New System.Drawing.Point(90, 140)
        Me.txtCounty.Name = "txtCounty"
        Me.txtCounty.Size = New System.Drawing.Size(300, 20)
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(8, 169)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(75, 16)
        Me.Label11.Text = "Post code"
        '
        'txtPostCode
        '
        Me.txtPostCode.Location = New System.Drawing.Point(90, 166)
        Me.txtPostCode.Name = "txtPostCode"
        Me.txtPostCode.Size = New System.Drawing.Size(120, 20)
        '
        'picMap
        '
        Me.picMap.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picMap.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picMap.Image = CType(resources.GetObject("picMap.Image"), System.Drawing.Image)
        Me.picMap.Location = New System.Drawing.Point(215, 164)
        Me.picMap.Name = "picMap"
        Me.picMap.Size = New System.Drawing.Size(24, 24)
        '
        'lblGoogleMaps
        '
        Me.lblGoogleMaps.AutoSize = True
        Me.lblGoogleMaps.Location = New System.Drawing.Point(245, 169)
        Me.lblGoogleMaps.Name = "lblGoogleMaps"
        Me.lblGoogleMaps.Size = New System.Drawing.Size(100, 16)
        Me.lblGoogleMaps.Text = "Map"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(8, 195)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(75, 16)
        Me.Label12.Text = "Country"
        '
        'txtCountry
        '
        Me.txtCountry.Location = New System.Drawing.Point(90, 192)
        Me.txtCountry.Name = "txtCountry"
        Me.txtCountry.Size = New System.Drawing.Size(300, 20)
        '
        'btnDefaultAddress
        '
        Me.btnDefaultAddress.UseVisualStyleBackColor = True
        Me.btnDefaultAddress.Location = New System.Drawing.Point(90, 222)
        Me.btnDefaultAddress.Name = "btnDefaultAddress"
        Me.btnDefaultAddress.Size = New System.Drawing.Size(150, 28)
        Me.btnDefaultAddress.Text = "Default address"
        '
        'dgvAddresses
        '
        Me.dgvAddresses.AllowUserToAddRows = False
        Me.dgvAddresses.AllowUserToDeleteRows = False
        Me.dgvAddresses.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvAddresses.RowHeadersVisible = False
        Me.dgvAddresses.ReadOnly = True
        Me.dgvAddresses.MultiSelect = False
        Me.dgvAddresses.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvAddresses.Location = New System.Drawing.Point(410, 8)
        Me.dgvAddresses.Name = "dgvAddresses"
        Me.dgvAddresses.Size = New System.Drawing.Size(740, 400)
        '
        'lblDispachSinceDate
        '
        Me.lblDispachSinceDate.AutoSize = True
        Me.lblDispachSinceDate.Location = New System.Drawing.Point(8, 458)
        Me.lblDispachSinceDate.Name = "lblDispachSinceDate"
        Me.lblDispachSinceDate.Size = New System.Drawing.Size(100, 16)
        Me.lblDispachSinceDate.Text = "Dispatched since"
        '
        'dtpDispatchedSinceDate
        '
        Me.dtpDispatchedSinceDate.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpDispatchedSinceDate.Location = New System.Drawing.Point(110, 455)
        Me.dtpDispatchedSinceDate.Name = "dtpDispatchedSinceDate"
        Me.dtpDispatchedSinceDate.Size = New System.Drawing.Size(120, 20)
        '
        'chkShowAll
        '
        Me.chkShowAll.AutoSize = True
        Me.chkShowAll.UseVisualStyleBackColor = True
        Me.chkShowAll.Location = New System.Drawing.Point(240, 456)
        Me.chkShowAll.Name = "chkShowAll"
        Me.chkShowAll.Size = New System.Drawing.Size(80, 20)
        Me.chkShowAll.Text = "Show all"
        '
        'lblSearchRecord
        '
        Me.lblSearchRecord.AutoSize = True
        Me.lblSearchRecord.Location = New System.Drawing.Point(330, 458)
        Me.lblSearchRecord.Name = "lblSearchRecord"
        Me.lblSearchRecord.Size = New System.Drawing.Size(115, 16)
        Me.lblSearchRecord.Text = "Search delivery no"
        '
        'txtSearch
        '
        Me.txtSearch.Location = New System.Drawing.Point(450, 455)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(80, 20)
        '
        'btnSearch
        '
        Me.btnSearch.UseVisualStyleBackColor = True
        Me.btnSearch.Location = New System.Drawing.Point(535, 453)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(70, 25)
        Me.btnSearch.Text = "Search"
        '
        'btnRefresh
        '
        Me.btnRefresh.UseVisualStyleBackColor = True
        Me.btnRefresh.Location = New System.Drawing.Point(610, 453)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(70, 25)
        Me.btnRefresh.Text = "Refresh"
        '
        'btnEdit
        '
        Me.btnEdit.UseVisualStyleBackColor = True
        Me.btnEdit.Enabled = False
        Me.btnEdit.Location = New System.Drawing.Point(685, 453)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(70, 25)
        Me.btnEdit.Text = "Edit"
        '
        'btnExit
        '
        Me.btnExit.UseVisualStyleBackColor = True
        Me.btnExit.Location = New System.Drawing.Point(1085, 453)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(90, 25)
        Me.btnExit.Text = "Exit"
        '
        'dgvDispatched
        '
        Me.dgvDispatched.AllowUserToAddRows = False
        Me.dgvDispatched.AllowUserToDeleteRows = False
        Me.dgvDispatched.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDispatched.RowHeadersVisible = False
        Me.dgvDispatched.ReadOnly = True
        Me.dgvDispatched.MultiSelect = False
        Me.dgvDispatched.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvDispatched.Location = New System.Drawing.Point(5, 485)
        Me.dgvDispatched.Name = "dgvDispatched"
        Me.dgvDispatched.Size = New System.Drawing.Size(1170, 210)
        '
        'colCheck
        '
        Me.colCheck.FalseValue = "0"
        Me.colCheck.TrueValue = "1"
        Me.colCheck.Width = 50
        Me.colCheck.HeaderText = "Deliver"
        Me.colCheck.Name = "colCheck"
        '
        'colID
        '
        Me.colID.ReadOnly = True
        Me.colID.HeaderText = "ID"
        Me.colID.Name = "colID"
        '
        'colBatch
        '
        Me.colBatch.ReadOnly = True
        Me.colBatch.HeaderText = "Batch No"
        Me.colBatch.Name = "colBatch"
        '
        'colDate
        '
        Me.colDate.ReadOnly = True
        Me.colDate.HeaderText = "Batch Date"
        Me.colDate.Name = "colDate"
        '
        'colBatchQty
        '
        Me.colBatchQty.ReadOnly = True
        Me.colBatchQty.HeaderText = "Qty"
        Me.colBatchQty.Name = "colBatchQty"
        '
        'colUnits
        '
        Me.colUnits.ReadOnly = True
        Me.colUnits.HeaderText = "Units"
        Me.colUnits.Name = "colUnits"
        '
        'colPartNo
        '
        Me.colPartNo.ReadOnly = True
        Me.colPartNo.HeaderText = "Part No"
        Me.colPartNo.Name = "colPartNo"
        '
        'colPartName
        '
        Me.colPartName.ReadOnly = True
        Me.colPartName.HeaderText = "Part Name"
        Me.colPartName.Name = "colPartName"
        '
        'colMJC
        '
        Me.colMJC.ReadOnly = True
        Me.colMJC.HeaderText = "MJC"
        Me.colMJC.Name = "colMJC"
        '
        'colOrderNo
        '
        Me.colOrderNo.ReadOnly = True
        Me.colOrderNo.HeaderText = "Order No"
        Me.colOrderNo.Name = "colOrderNo"
        '
        'colOrderDate
        '
        Me.colOrderDate.ReadOnly = True
        Me.colOrderDate.HeaderText = "Order Date"
        Me.colOrderDate.Name = "colOrderDate"
        '
        'colPartBatchNo
        '
        Me.colPartBatchNo.ReadOnly = True
        Me.colPartBatchNo.HeaderText = "Job Batch No"
        Me.colPartBatchNo.Name = "colPartBatchNo"
        '
        'colFinish
        '
        Me.colFinish.ReadOnly = True
        Me.colFinish.HeaderText = "Finish"
        Me.colFinish.Name = "colFinish"
        '
        'colFinishDesc
        '
        Me.colFinishDesc.ReadOnly = True
        Me.colFinishDesc.HeaderText = "Finish Description"
        Me.colFinishDesc.Name = "colFinishDesc"
        '
        'colSpecification
        '
        Me.colSpecification.ReadOnly = True
        Me.colSpecification.HeaderText = "Specification"
        Me.colSpecification.Name = "colSpecification"
        '
        'colPacked
        '
        Me.colPacked.ReadOnly = True
        Me.colPacked.HeaderText = "Packed"
        Me.colPacked.Name = "colPacked"
        '
        'colBatchText1
        '
        Me.colBatchText1.ReadOnly = True
        Me.colBatchText1.HeaderText = "Batch Text 1"
        Me.colBatchText1.Name = "colBatchText1"
        '
        'colBatchText2
        '
        Me.colBatchText2.ReadOnly = True
        Me.colBatchText2.HeaderText = "Batch Text 2"
        Me.colBatchText2.Name = "colBatchText2"
        '
        'colDispatchID
        '
        Me.colDispatchID.ReadOnly = True
        Me.colDispatchID.HeaderText = "Dispatch ID"
        Me.colDispatchID.Name = "colDispatchID"
        '
        'colJT1
        '
        Me.colJT1.ReadOnly = True
        Me.colJT1.HeaderText = "Job Text 1"
        Me.colJT1.Name = "colJT1"
        '
        'colJT2
        '
        Me.colJT2.ReadOnly = True
        Me.colJT2.HeaderText = "Job Text 2"
        Me.colJT2.Name = "colJT2"
        '
        'colJT3
        '
        Me.colJT3.ReadOnly = True
        Me.colJT3.HeaderText = "Job Text 3"
        Me.colJT3.Name = "colJT3"
        '
        'colJT4
        '
        Me.colJT4.ReadOnly = True
        Me.colJT4.HeaderText = "Job Text 4"
        Me.colJT4.Name = "colJT4"
        '
        'colJT5
        '
        Me.colJT5.ReadOnly = True
        Me.colJT5.HeaderText = "Job Text 5"
        Me.colJT5.Name = "colJT5"
        '
        'colJT6
        '
        Me.colJT6.ReadOnly = True
        Me.colJT6.HeaderText = "Job Text 6"
        Me.colJT6.Name = "colJT6"
        '
        'colCOC
        '
        Me.colCOC.ReadOnly = True
        Me.colCOC.HeaderText = "C of C"
        Me.colCOC.Name = "colCOC"
        '
        'colEXP
        '
        Me.colEXP.ReadOnly = True
        Me.colEXP.HeaderText = "Expiry"
        Me.colEXP.Name = "colEXP"
        '
        'colIss
        '
        Me.colIss.ReadOnly = True
        Me.colIss.HeaderText = "Iss"
        Me.colIss.Name = "colIss"
        '
        'colOnHold
        '
        Me.colOnHold.ReadOnly = True
        Me.colOnHold.HeaderText = "On Hold"
        Me.colOnHold.Name = "colOnHold"
        '
        'colPriority
        '
        Me.colPriority.ReadOnly = True
        Me.colPriority.HeaderText = "Priority"
        Me.colPriority.Name = "colPriority"
        '
        'colDelayed
        '
        Me.colDelayed.ReadOnly = True
        Me.colDelayed.HeaderText = "Delayed"
        Me.colDelayed.Name = "colDelayed"
        '
        'colRecID
        '
        Me.colRecID.ReadOnly = True
        Me.colRecID.Visible = False
        Me.colRecID.HeaderText = "ID"
        Me.colRecID.Name = "colRecID"
        '
        'colTick
        '
        Me.colTick.FalseValue = "0"
        Me.colTick.TrueValue = "1"
        Me.colTick.Width = 40
        Me.colTick.Visible = False
        Me.colTick.HeaderText = "Add"
        Me.colTick.Name = "colTick"
        '
        'colCustomer
        '
        Me.colCustomer.ReadOnly = True
        Me.colCustomer.Width = 150
        Me.colCustomer.HeaderText = "Customer"
        Me.colCustomer.Name = "colCustomer"
        '
        'colAccNo
        '
        Me.colAccNo.ReadOnly = True
        Me.colAccNo.HeaderText = "Acc. No"
        Me.colAccNo.Name = "colAccNo"
        '
        'colAdd1
        '
        Me.colAdd1.ReadOnly = True
        Me.colAdd1.Visible = False
        Me.colAdd1.HeaderText = "Address 1"
        Me.colAdd1.Name = "colAdd1"
        '
        'colAdd2
        '
        Me.colAdd2.ReadOnly = True
        Me.colAdd2.Visible = False
        Me.colAdd2.HeaderText = "Address 2"
        Me.colAdd2.Name = "colAdd2"
        '
        'colAdd3
        '
        Me.colAdd3.ReadOnly = True
        Me.colAdd3.Visible = False
        Me.colAdd3.HeaderText = "Address 3"
        Me.colAdd3.Name = "colAdd3"
        '
        'colTown
        '
        Me.colTown.ReadOnly = True
        Me.colTown.HeaderText = "Town"
        Me.colTown.Name = "colTown"
        '
        'colCounty
        '
        Me.colCounty.ReadOnly = True
        Me.colCounty.Visible = False
        Me.colCounty.HeaderText = "County"
        Me.colCounty.Name = "colCounty"
        '
        'colPostCode
        '
        Me.colPostCode.ReadOnly = True
        Me.colPostCode.HeaderText = "Post Code"
        Me.colPostCode.Name = "colPostCode"
        '
        'colCountry
        '
        Me.colCountry.ReadOnly = True
        Me.colCountry.Visible = False
        Me.colCountry.HeaderText = "Country"
        Me.colCountry.Name = "colCountry"
        '
        'colNotes
        '
        Me.colNotes.ReadOnly = True
        Me.colNotes.Visible = False
        Me.colNotes.HeaderText = "Notes"
        Me.colNotes.Name = "colNotes"
        '
        'colSettings
        '
        Me.colSettings.ReadOnly = True
        Me.colSettings.Visible = False
        Me.colSettings.HeaderText = "Settings"
        Me.colSettings.Name = "colSettings"
        '
        'colMainEmail
        '
        Me.colMainEmail.ReadOnly = True
        Me.colMainEmail.Visible = False
        Me.colMainEmail.HeaderText = "Email"
        Me.colMainEmail.Name = "colMainEmail"
        '
        'colStrapLine
        '
        Me.colStrapLine.ReadOnly = True
        Me.colStrapLine.Visible = False
        Me.colStrapLine.HeaderText = "Strapline"
        Me.colStrapLine.Name = "colStrapLine"
        '
        'colAccType
        '
        Me.colAccType.ReadOnly = True
        Me.colAccType.Visible = False
        Me.colAccType.HeaderText = "Acc. Type"
        Me.colAccType.Name = "colAccType"
        '
        'colOnStop
        '
        Me.colOnStop.ReadOnly = True
        Me.colOnStop.Visible = False
        Me.colOnStop.HeaderText = "On Stop"
        Me.colOnStop.Name = "colOnStop"
        '
        'tmrLoad
        '
        Me.tmrLoad.Interval = 100
        '
        'tmrSelect
        '
        Me.tmrSelect.Interval = 100
        '
        'tmrPanelMove
        '
        Me.tmrPanelMove.Interval = 20
        '
        'tmrAttachPDFtoEmail
        '
        Me.tmrAttachPDFtoEmail.Interval = 3500
        '
        'ppdPrintPreview
        '
        Me.ppdPrintPreview.ClientSize = New System.Drawing.Size(800, 600)
        Me.ppdPrintPreview.Enabled = True
        Me.ppdPrintPreview.Name = "ppdPrintPreview"
        Me.ppdPrintPreview.Visible = False
        '
        'pdgPrint
        '
        Me.pdgPrint.UseEXDialog = True
        '
        'frmDispatch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1180, 700)
        Me.Controls.Add(Me.tabDispatch)
        Me.Controls.Add(Me.lblDispachSinceDate)
        Me.Controls.Add(Me.dtpDispatchedSinceDate)
        Me.Controls.Add(Me.chkShowAll)
        Me.Controls.Add(Me.lblSearchRecord)
        Me.Controls.Add(Me.txtSearch)
        Me.Controls.Add(Me.btnSearch)
        Me.Controls.Add(Me.btnRefresh)
        Me.Controls.Add(Me.btnEdit)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.dgvDispatched)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmDispatch"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Dispatch - Delivery Notes"
        CType(Me.dgvCustomers, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvBatches, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picMap, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvAddresses, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvDispatched, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabDispatch.ResumeLayout(False)
        Me.tabDeliver.ResumeLayout(False)
        Me.tabDeliver.PerformLayout()
        Me.tabAddress.ResumeLayout(False)
        Me.tabAddress.PerformLayout()
        Me.pnlCustomerNotes.ResumeLayout(False)
        Me.pnlCustomerNotes.PerformLayout()
        Me.pnlAttachPDF.ResumeLayout(False)
        Me.pnlAttachPDF.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents tmrLoad As System.Windows.Forms.Timer
    Friend WithEvents chkShowAll As System.Windows.Forms.CheckBox
    Friend WithEvents lblDateFormat As System.Windows.Forms.Label
    Friend WithEvents chkSelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents chkMultiDeliveryNotes As System.Windows.Forms.CheckBox
    Friend WithEvents picMap As System.Windows.Forms.PictureBox
    Friend WithEvents lblGoogleMaps As System.Windows.Forms.Label
    Friend WithEvents txtDelRef As System.Windows.Forms.TextBox
    Friend WithEvents lblDelRef As System.Windows.Forms.Label
    Friend WithEvents cboFAO As System.Windows.Forms.ComboBox
    Friend WithEvents lblEmail As System.Windows.Forms.Label
    Friend WithEvents chkStrapline As System.Windows.Forms.CheckBox
    Friend WithEvents txtStrapline As System.Windows.Forms.TextBox
    Friend WithEvents chkSubCon As System.Windows.Forms.CheckBox
    Friend WithEvents lblSearchRecord As System.Windows.Forms.Label
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents txtAccType As System.Windows.Forms.TextBox
    Friend WithEvents btnAttachments As System.Windows.Forms.Button
    Friend WithEvents lblOnHold As System.Windows.Forms.Label
    Friend WithEvents colCheck As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents colID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colBatch As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colBatchQty As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colUnits As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colPartNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colPartName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMJC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colOrderNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colOrderDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colPartBatchNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colFinish As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colFinishDesc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSpecification As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colPacked As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colBatchText1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colBatchText2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDispatchID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colJT1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colJT2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colJT3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colJT4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colJT5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colJT6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCOC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colEXP As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colIss As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colOnHold As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colPriority As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDelayed As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtSendEmail As System.Windows.Forms.TextBox
    Friend WithEvents colRecID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colTick As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents colCustomer As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colAccNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colAdd1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colAdd2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colAdd3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colTown As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCounty As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colPostCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCountry As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colNotes As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnDefaultAddress As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents lblMove As System.Windows.Forms.Label
    Friend WithEvents lblClose As System.Windows.Forms.Label
    Friend WithEvents lblAttachPDF As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
End Class
