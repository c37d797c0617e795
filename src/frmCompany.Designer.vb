Partial Class frmCompany
    Inherits System.Windows.Forms.Form

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Mono binds a grid again when its handle is made, which drops the column widths and row
        ' colours set before; the grids on tab pages not yet shown get their handles here.
        Dim GridHandles() As IntPtr = {dgvCompany.Handle, dgvAddress.Handle, dgvContacts.Handle}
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
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCompany))
        Me.pnlSaved = New System.Windows.Forms.Panel
        Me.lblRecordSave = New System.Windows.Forms.Label
        Me.tabCompany = New System.Windows.Forms.TabControl
        Me.btnAddUpdate = New System.Windows.Forms.Button
        Me.btnReset = New System.Windows.Forms.Button
        Me.btnCloseAccount = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.chkDuplicate = New System.Windows.Forms.CheckBox
        Me.btnPrint = New System.Windows.Forms.Button
        Me.chkPrintPreview = New System.Windows.Forms.CheckBox
        Me.btnEmailPDF = New System.Windows.Forms.Button
        Me.btnCSV = New System.Windows.Forms.Button
        Me.btnReport = New System.Windows.Forms.Button
        Me.btnAttachments = New System.Windows.Forms.Button
        Me.btnAICompany = New System.Windows.Forms.Button
        Me.btnTest = New System.Windows.Forms.Button
        Me.btnExit = New System.Windows.Forms.Button
        Me.lblDelete = New System.Windows.Forms.Label
        Me.tbpAddEdit = New System.Windows.Forms.TabPage
        Me.tabList = New System.Windows.Forms.TabPage
        Me.tabSageTransfer = New System.Windows.Forms.TabPage
        Me.pnlSearch = New System.Windows.Forms.Panel
        Me.lstCoy = New System.Windows.Forms.ListBox
        Me.lblCloseCal = New System.Windows.Forms.Label
        Me.calApproval = New System.Windows.Forms.MonthCalendar
        Me.lblCustomer = New System.Windows.Forms.Label
        Me.txtCompanyName = New System.Windows.Forms.TextBox
        Me.lblAccNo = New System.Windows.Forms.Label
        Me.txtAccNo = New System.Windows.Forms.TextBox
        Me.lblAddress = New System.Windows.Forms.Label
        Me.txtAddL1 = New System.Windows.Forms.TextBox
        Me.txtAddL2 = New System.Windows.Forms.TextBox
        Me.txtAddL3 = New System.Windows.Forms.TextBox
        Me.lblTown = New System.Windows.Forms.Label
        Me.txtTown = New System.Windows.Forms.TextBox
        Me.lblCounty = New System.Windows.Forms.Label
        Me.txtCounty = New System.Windows.Forms.TextBox
        Me.lblPostCode = New System.Windows.Forms.Label
        Me.txtPostCode = New System.Windows.Forms.TextBox
        Me.lblCountry = New System.Windows.Forms.Label
        Me.txtCountry = New System.Windows.Forms.TextBox
        Me.lblPhone1 = New System.Windows.Forms.Label
        Me.txtPhone1 = New System.Windows.Forms.TextBox
        Me.lblPhone2 = New System.Windows.Forms.Label
        Me.txtPhone2 = New System.Windows.Forms.TextBox
        Me.lblFax = New System.Windows.Forms.Label
        Me.txtFax = New System.Windows.Forms.TextBox
        Me.lblEmail = New System.Windows.Forms.Label
        Me.txtEmail = New System.Windows.Forms.TextBox
        Me.lblWebsite = New System.Windows.Forms.Label
        Me.txtWebsite = New System.Windows.Forms.TextBox
        Me.lblContact = New System.Windows.Forms.Label
        Me.txtContact = New System.Windows.Forms.TextBox
        Me.lblOtherRef = New System.Windows.Forms.Label
        Me.txtOtherRef = New System.Windows.Forms.TextBox
        Me.chkOtherRef = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtStrapLine = New System.Windows.Forms.TextBox
        Me.lblNotes = New System.Windows.Forms.Label
        Me.txtNotes = New System.Windows.Forms.TextBox
        Me.txtSearch = New System.Windows.Forms.TextBox
        Me.txtCoyType = New System.Windows.Forms.TextBox
        Me.txtCoyID = New System.Windows.Forms.TextBox
        Me.txtRecID = New System.Windows.Forms.TextBox
        Me.chkDisplayNotes = New System.Windows.Forms.CheckBox
        Me.chkEmailInvoices = New System.Windows.Forms.CheckBox
        Me.chkEmailBookedOut = New System.Windows.Forms.CheckBox
        Me.ckbCOC = New System.Windows.Forms.CheckBox
        Me.chkNadcap = New System.Windows.Forms.CheckBox
        Me.chkNoDelivery = New System.Windows.Forms.CheckBox
        Me.chkIPR = New System.Windows.Forms.CheckBox
        Me.chkIntrastat = New System.Windows.Forms.CheckBox
        Me.chkAD = New System.Windows.Forms.CheckBox
        Me.lblGDPR = New System.Windows.Forms.Label
        Me.chkConsentEmail = New System.Windows.Forms.CheckBox
        Me.chkConsentPhone = New System.Windows.Forms.CheckBox
        Me.chkConsentLetter = New System.Windows.Forms.CheckBox
        Me.lblRisk = New System.Windows.Forms.Label
        Me.cboRisk = New System.Windows.Forms.ComboBox
        Me.lblCategory = New System.Windows.Forms.Label
        Me.cboCategory = New System.Windows.Forms.ComboBox
        Me.lblScope = New System.Windows.Forms.Label
        Me.cboScope = New System.Windows.Forms.ComboBox
        Me.lblAccType = New System.Windows.Forms.Label
        Me.cboAccType = New System.Windows.Forms.ComboBox
        Me.lblCriteria = New System.Windows.Forms.Label
        Me.cboCriteria = New System.Windows.Forms.ComboBox
        Me.chkApproved = New System.Windows.Forms.CheckBox
        Me.lblApprovedDate = New System.Windows.Forms.Label
        Me.txtApprovedDate = New System.Windows.Forms.TextBox
        Me.lblNextApprovalDate = New System.Windows.Forms.Label
        Me.txtNextApprovalDate = New System.Windows.Forms.TextBox
        Me.lblApprovedBy = New System.Windows.Forms.Label
        Me.txtApprovedBy = New System.Windows.Forms.TextBox
        Me.lblApprovalNotes = New System.Windows.Forms.Label
        Me.txtApprovalNotes = New System.Windows.Forms.TextBox
        Me.tabCoyDetails = New System.Windows.Forms.TabControl
        Me.tabAccountDetails = New System.Windows.Forms.TabPage
        Me.tabAddresses = New System.Windows.Forms.TabPage
        Me.tabContacts = New System.Windows.Forms.TabPage
        Me.pnlAccountsPassword = New System.Windows.Forms.Panel
        Me.lblAccountsPassword = New System.Windows.Forms.Label
        Me.txtAccountsPassword = New System.Windows.Forms.TextBox
        Me.picLock = New System.Windows.Forms.PictureBox
        Me.pnlAccountDetails = New System.Windows.Forms.Panel
        Me.lblAccountsAddress = New System.Windows.Forms.Label
        Me.txtAccAdd1 = New System.Windows.Forms.TextBox
        Me.txtAccAdd2 = New System.Windows.Forms.TextBox
        Me.txtAccAdd3 = New System.Windows.Forms.TextBox
        Me.txtAccTown = New System.Windows.Forms.TextBox
        Me.txtAccCounty = New System.Windows.Forms.TextBox
        Me.txtAccPostCode = New System.Windows.Forms.TextBox
        Me.txtAccCountry = New System.Windows.Forms.TextBox
        Me.btnSameAsMainAddress = New System.Windows.Forms.Button
        Me.lblAccountsEmail = New System.Windows.Forms.Label
        Me.txtAccountsEmail = New System.Windows.Forms.TextBox
        Me.lblVATNo = New System.Windows.Forms.Label
        Me.txtVatNo = New System.Windows.Forms.TextBox
        Me.lblRegNo = New System.Windows.Forms.Label
        Me.txtRegNo = New System.Windows.Forms.TextBox
        Me.lblBacsAccNo = New System.Windows.Forms.Label
        Me.txtBankAccNo = New System.Windows.Forms.TextBox
        Me.lblSortCode = New System.Windows.Forms.Label
        Me.txtSortCode = New System.Windows.Forms.TextBox
        Me.lblCreditLimit = New System.Windows.Forms.Label
        Me.txtCreditLimit = New System.Windows.Forms.TextBox
        Me.lblCreditTerms = New System.Windows.Forms.Label
        Me.cboCreditTerms = New System.Windows.Forms.ComboBox
        Me.lblMinCharge = New System.Windows.Forms.Label
        Me.txtMinCharge = New System.Windows.Forms.TextBox
        Me.btnSetDefaultCharge = New System.Windows.Forms.Button
        Me.lblCredit = New System.Windows.Forms.Label
        Me.txtCredit = New System.Windows.Forms.TextBox
        Me.picSage = New System.Windows.Forms.PictureBox
        Me.lblBalUpdated = New System.Windows.Forms.Label
        Me.txtBalUpdated = New System.Windows.Forms.TextBox
        Me.lblLastOrder = New System.Windows.Forms.Label
        Me.txtLastOrder = New System.Windows.Forms.TextBox
        Me.ckbStop = New System.Windows.Forms.CheckBox
        Me.dgvAddress = New System.Windows.Forms.DataGridView
        Me.lblAlAddressType = New System.Windows.Forms.Label
        Me.txtAddressType = New System.Windows.Forms.TextBox
        Me.lblAlAddressName = New System.Windows.Forms.Label
        Me.txtAddressName = New System.Windows.Forms.TextBox
        Me.lblAlCompany = New System.Windows.Forms.Label
        Me.txtAlCompany = New System.Windows.Forms.TextBox
        Me.lblAlAddress = New System.Windows.Forms.Label
        Me.txtAlAdd1 = New System.Windows.Forms.TextBox
        Me.txtAlAdd2 = New System.Windows.Forms.TextBox
        Me.txtAlAdd3 = New System.Windows.Forms.TextBox
        Me.lblAlTown = New System.Windows.Forms.Label
        Me.txtAlTown = New System.Windows.Forms.TextBox
        Me.lblAlCounty = New System.Windows.Forms.Label
        Me.txtAlCounty = New System.Windows.Forms.TextBox
        Me.lblAlPostCode = New System.Windows.Forms.Label
        Me.txtAlPostCode = New System.Windows.Forms.TextBox
        Me.lblAlCountry = New System.Windows.Forms.Label
        Me.txtAlCountry = New System.Windows.Forms.TextBox
        Me.lblAddressNotes = New System.Windows.Forms.Label
        Me.txtAddressNotes = New System.Windows.Forms.TextBox
        Me.btnAddEditAddress = New System.Windows.Forms.Button
        Me.btnAddressReset = New System.Windows.Forms.Button
        Me.btnDeleteAddress = New System.Windows.Forms.Button
        Me.dgvContacts = New System.Windows.Forms.DataGridView
        Me.lblContactName = New System.Windows.Forms.Label
        Me.txtFullName = New System.Windows.Forms.TextBox
        Me.lblContactType = New System.Windows.Forms.Label
        Me.txtContactType = New System.Windows.Forms.TextBox
        Me.lblTelephone = New System.Windows.Forms.Label
        Me.txtTelephone = New System.Windows.Forms.TextBox
        Me.lblMobile = New System.Windows.Forms.Label
        Me.txtMobile = New System.Windows.Forms.TextBox
        Me.lblContactEmail = New System.Windows.Forms.Label
        Me.txtContactEmail = New System.Windows.Forms.TextBox
        Me.lblContactWebsite = New System.Windows.Forms.Label
        Me.txtContactWebsite = New System.Windows.Forms.TextBox
        Me.lblContactNotes = New System.Windows.Forms.Label
        Me.txtContactNotes = New System.Windows.Forms.TextBox
        Me.lblEmailContactfor = New System.Windows.Forms.Label
        Me.chkQuotation = New System.Windows.Forms.CheckBox
        Me.chkOrder = New System.Windows.Forms.CheckBox
        Me.chkCertificate = New System.Windows.Forms.CheckBox
        Me.chkDispatch = New System.Windows.Forms.CheckBox
        Me.chkInvoice = New System.Windows.Forms.CheckBox
        Me.btnAddUpdateContact = New System.Windows.Forms.Button
        Me.btnResetContacts = New System.Windows.Forms.Button
        Me.btnDeleteContact = New System.Windows.Forms.Button
        Me.chkAccClosed = New System.Windows.Forms.CheckBox
        Me.dgvCompany = New System.Windows.Forms.DataGridView
        Me.lblSageDB = New System.Windows.Forms.Label
        Me.dgvCTA = New System.Windows.Forms.DataGridView
        Me.btnAddSageCustomers = New System.Windows.Forms.Button
        Me.pbrSage = New System.Windows.Forms.ProgressBar
        Me.dgvSage = New System.Windows.Forms.DataGridView
        Me.dgvDPXCustomers = New System.Windows.Forms.DataGridView
        Me.colCB = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.colAccRef = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colAdd1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colAdd2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colAdd3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colAdd4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colAdd5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colTel = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colFax = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colEmail = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colWeb = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colBal = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colCreditLimit = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.tmrSaved = New System.Windows.Forms.Timer(Me.components)
        Me.tmrSage = New System.Windows.Forms.Timer(Me.components)
        Me.tmrHighLight = New System.Windows.Forms.Timer(Me.components)
        Me.tmrAttachPDFtoEmail = New System.Windows.Forms.Timer(Me.components)
        Me.ppdPrintPreview = New System.Windows.Forms.PrintPreviewDialog
        Me.pdgPrint = New System.Windows.Forms.PrintDialog
        Me.sfdCSV = New System.Windows.Forms.SaveFileDialog
        Me.pnlSaved.SuspendLayout()
        Me.tabCompany.SuspendLayout()
        Me.tbpAddEdit.SuspendLayout()
        Me.tabList.SuspendLayout()
        Me.tabSageTransfer.SuspendLayout()
        Me.pnlSearch.SuspendLayout()
        Me.tabCoyDetails.SuspendLayout()
        Me.tabAccountDetails.SuspendLayout()
        Me.tabAddresses.SuspendLayout()
        Me.tabContacts.SuspendLayout()
        Me.pnlAccountsPassword.SuspendLayout()
        Me.pnlAccountDetails.SuspendLayout()
        CType(Me.picLock, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvAddress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvContacts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvCompany, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvCTA, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvSage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvDPXCustomers, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlSaved
        '
        Me.pnlSaved.Controls.Add(Me.lblRecordSave)
        Me.pnlSaved.Location = New System.Drawing.Point(500, 300)
        Me.pnlSaved.Name = "pnlSaved"
        Me.pnlSaved.Size = New System.Drawing.Size(260, 60)
        Me.pnlSaved.BackColor = System.Drawing.Color.PaleGreen
        Me.pnlSaved.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlSaved.Visible = False
        Me.pnlSaved.TabIndex = 0
        '
        'lblRecordSave
        '
        Me.lblRecordSave.Location = New System.Drawing.Point(80, 20)
        Me.lblRecordSave.Name = "lblRecordSave"
        Me.lblRecordSave.Text = "Record saved"
        Me.lblRecordSave.AutoSize = True
        Me.lblRecordSave.TabIndex = 0
        '
        'tabCompany
        '
        Me.tabCompany.Controls.Add(Me.tbpAddEdit)
        Me.tabCompany.Controls.Add(Me.tabList)
        Me.tabCompany.Controls.Add(Me.tabSageTransfer)
        Me.tabCompany.Location = New System.Drawing.Point(3, 3)
        Me.tabCompany.Name = "tabCompany"
        Me.tabCompany.Size = New System.Drawing.Size(1264, 632)
        Me.tabCompany.SelectedIndex = 0
        Me.tabCompany.TabIndex = 1
        '
        'btnAddUpdate
        '
        Me.btnAddUpdate.Location = New System.Drawing.Point(3, 640)
        Me.btnAddUpdate.Name = "btnAddUpdate"
        Me.btnAddUpdate.Size = New System.Drawing.Size(80, 25)
        Me.btnAddUpdate.Text = "&Add"
        Me.btnAddUpdate.UseVisualStyleBackColor = True
        Me.btnAddUpdate.TabIndex = 2
        '
        'btnReset
        '
        Me.btnReset.Location = New System.Drawing.Point(88, 640)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(80, 25)
        Me.btnReset.Text = "Reset"
        Me.btnReset.UseVisualStyleBackColor = True
        Me.btnReset.TabIndex = 3
        '
        'btnCloseAccount
        '
        Me.btnCloseAccount.Location = New System.Drawing.Point(173, 640)
        Me.btnCloseAccount.Name = "btnCloseAccount"
        Me.btnCloseAccount.Size = New System.Drawing.Size(100, 25)
        Me.btnCloseAccount.Text = "Close account"
        Me.btnCloseAccount.UseVisualStyleBackColor = True
        Me.btnCloseAccount.TabIndex = 4
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(278, 640)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(80, 25)
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.UseVisualStyleBackColor = True
        Me.btnDelete.Enabled = False
        Me.btnDelete.TabIndex = 5
        '
        'chkDuplicate
        '
        Me.chkDuplicate.Location = New System.Drawing.Point(365, 644)
        Me.chkDuplicate.Name = "chkDuplicate"
        Me.chkDuplicate.Text = "Allow duplicate"
        Me.chkDuplicate.AutoSize = True
        Me.chkDuplicate.UseVisualStyleBackColor = True
        Me.chkDuplicate.TabIndex = 6
        '
        'btnPrint
        '
        Me.btnPrint.Location = New System.Drawing.Point(480, 640)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(80, 25)
        Me.btnPrint.Text = "Print"
        Me.btnPrint.UseVisualStyleBackColor = True
        Me.btnPrint.TabIndex = 7
        '
        'chkPrintPreview
        '
        Me.chkPrintPreview.Location = New System.Drawing.Point(565, 644)
        Me.chkPrintPreview.Name = "chkPrintPreview"
        Me.chkPrintPreview.Text = "Preview"
        Me.chkPrintPreview.AutoSize = True
        Me.chkPrintPreview.UseVisualStyleBackColor = True
        Me.chkPrintPreview.TabIndex = 8
        '
        'btnEmailPDF
        '
        Me.btnEmailPDF.Location = New System.Drawing.Point(640, 640)
        Me.btnEmailPDF.Name = "btnEmailPDF"
        Me.btnEmailPDF.Size = New System.Drawing.Size(80, 25)
        Me.btnEmailPDF.Text = "E-mail PDF"
        Me.btnEmailPDF.UseVisualStyleBackColor = True
        Me.btnEmailPDF.Enabled = False
        Me.btnEmailPDF.TabIndex = 9
        '
        'btnCSV
        '
        Me.btnCSV.Location = New System.Drawing.Point(725, 640)
        Me.btnCSV.Name = "btnCSV"
        Me.btnCSV.Size = New System.Drawing.Size(80, 25)
        Me.btnCSV.Text = "CSV"
        Me.btnCSV.UseVisualStyleBackColor = True
        Me.btnCSV.TabIndex = 10
        '
        'btnReport
        '
        Me.btnReport.Location = New System.Drawing.Point(810, 640)
        Me.btnReport.Name = "btnReport"
        Me.btnReport.Size = New System.Drawing.Size(80, 25)
        Me.btnReport.Text = "Report"
        Me.btnReport.UseVisualStyleBackColor = True
        Me.btnReport.TabIndex = 11
        '
        'btnAttachments
        '
        Me.btnAttachments.Location = New System.Drawing.Point(895, 640)
        Me.btnAttachments.Name = "btnAttachments"
        Me.btnAttachments.Size = New System.Drawing.Size(110, 25)
        Me.btnAttachments.Text = "Attachments (0)"
        Me.btnAttachments.UseVisualStyleBackColor = True
        Me.btnAttachments.Enabled = False
        Me.btnAttachments.TabIndex = 12
        '
        'btnAICompany
        '
        Me.btnAICompany.Location = New System.Drawing.Point(1010, 640)
        Me.btnAICompany.Name = "btnAICompany"
        Me.btnAICompany.Size = New System.Drawing.Size(60, 25)
        Me.btnAICompany.Text = "AI"
        Me.btnAICompany.UseVisualStyleBackColor = True
        Me.btnAICompany.TabIndex = 13
        '
        'btnTest
        '
        Me.btnTest.Location = New System.Drawing.Point(1075, 640)
        Me.btnTest.Name = "btnTest"
        Me.btnTest.Size = New System.Drawing.Size(80, 25)
        Me.btnTest.Text = "Test"
        Me.btnTest.UseVisualStyleBackColor = True
        Me.btnTest.Visible = False
        Me.btnTest.TabIndex = 14
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(1185, 640)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(80, 25)
        Me.btnExit.Text = "Exit"
        Me.btnExit.UseVisualStyleBackColor = True
        Me.btnExit.TabIndex = 15
        '
        'lblDelete
        '
        Me.lblDelete.Location = New System.Drawing.Point(3, 670)
        Me.lblDelete.Name = "lblDelete"
        Me.lblDelete.Text = ""
        Me.lblDelete.AutoSize = True
        Me.lblDelete.TabIndex = 16
        '
        'tbpAddEdit
        '
        Me.tbpAddEdit.Controls.Add(Me.pnlSearch)
        Me.tbpAddEdit.Controls.Add(Me.lblCloseCal)
        Me.tbpAddEdit.Controls.Add(Me.calApproval)
        Me.tbpAddEdit.Controls.Add(Me.lblCustomer)
        Me.tbpAddEdit.Controls.Add(Me.txtCompanyName)
        Me.tbpAddEdit.Controls.Add(Me.lblAccNo)
        Me.tbpAddEdit.Controls.Add(Me.txtAccNo)
        Me.tbpAddEdit.Controls.Add(Me.lblAddress)
        Me.tbpAddEdit.Controls.Add(Me.txtAddL1)
        Me.tbpAddEdit.Controls.Add(Me.txtAddL2)
        Me.tbpAddEdit.Controls.Add(Me.txtAddL3)
        Me.tbpAddEdit.Controls.Add(Me.lblTown)
        Me.tbpAddEdit.Controls.Add(Me.txtTown)
        Me.tbpAddEdit.Controls.Add(Me.lblCounty)
        Me.tbpAddEdit.Controls.Add(Me.txtCounty)
        Me.tbpAddEdit.Controls.Add(Me.lblPostCode)
        Me.tbpAddEdit.Controls.Add(Me.txtPostCode)
        Me.tbpAddEdit.Controls.Add(Me.lblCountry)
        Me.tbpAddEdit.Controls.Add(Me.txtCountry)
        Me.tbpAddEdit.Controls.Add(Me.lblPhone1)
        Me.tbpAddEdit.Controls.Add(Me.txtPhone1)
        Me.tbpAddEdit.Controls.Add(Me.lblPhone2)
        Me.tbpAddEdit.Controls.Add(Me.txtPhone2)
        Me.tbpAddEdit.Controls.Add(Me.lblFax)
        Me.tbpAddEdit.Controls.Add(Me.txtFax)
        Me.tbpAddEdit.Controls.Add(Me.lblEmail)
        Me.tbpAddEdit.Controls.Add(Me.txtEmail)
        Me.tbpAddEdit.Controls.Add(Me.lblWebsite)
        Me.tbpAddEdit.Controls.Add(Me.txtWebsite)
        Me.tbpAddEdit.Controls.Add(Me.lblContact)
        Me.tbpAddEdit.Controls.Add(Me.txtContact)
        Me.tbpAddEdit.Controls.Add(Me.lblOtherRef)
        Me.tbpAddEdit.Controls.Add(Me.txtOtherRef)
        Me.tbpAddEdit.Controls.Add(Me.chkOtherRef)
        Me.tbpAddEdit.Controls.Add(Me.Label1)
        Me.tbpAddEdit.Controls.Add(Me.txtStrapLine)
        Me.tbpAddEdit.Controls.Add(Me.lblNotes)
        Me.tbpAddEdit.Controls.Add(Me.txtNotes)
        Me.tbpAddEdit.Controls.Add(Me.txtSearch)
        Me.tbpAddEdit.Controls.Add(Me.txtCoyType)
        Me.tbpAddEdit.Controls.Add(Me.txtCoyID)
        Me.tbpAddEdit.Controls.Add(Me.txtRecID)
        Me.tbpAddEdit.Controls.Add(Me.chkDisplayNotes)
        Me.tbpAddEdit.Controls.Add(Me.chkEmailInvoices)
        Me.tbpAddEdit.Controls.Add(Me.chkEmailBookedOut)
        Me.tbpAddEdit.Controls.Add(Me.ckbCOC)
        Me.tbpAddEdit.Controls.Add(Me.chkNadcap)
        Me.tbpAddEdit.Controls.Add(Me.chkNoDelivery)
        Me.tbpAddEdit.Controls.Add(Me.chkIPR)
        Me.tbpAddEdit.Controls.Add(Me.chkIntrastat)
        Me.tbpAddEdit.Controls.Add(Me.chkAD)
        Me.tbpAddEdit.Controls.Add(Me.lblGDPR)
        Me.tbpAddEdit.Controls.Add(Me.chkConsentEmail)
        Me.tbpAddEdit.Controls.Add(Me.chkConsentPhone)
        Me.tbpAddEdit.Controls.Add(Me.chkConsentLetter)
        Me.tbpAddEdit.Controls.Add(Me.lblRisk)
        Me.tbpAddEdit.Controls.Add(Me.cboRisk)
        Me.tbpAddEdit.Controls.Add(Me.lblCategory)
        Me.tbpAddEdit.Controls.Add(Me.cboCategory)
        Me.tbpAddEdit.Controls.Add(Me.lblScope)
        Me.tbpAddEdit.Controls.Add(Me.cboScope)
        Me.tbpAddEdit.Controls.Add(Me.lblAccType)
        Me.tbpAddEdit.Controls.Add(Me.cboAccType)
        Me.tbpAddEdit.Controls.Add(Me.lblCriteria)
        Me.tbpAddEdit.Controls.Add(Me.cboCriteria)
        Me.tbpAddEdit.Controls.Add(Me.chkApproved)
        Me.tbpAddEdit.Controls.Add(Me.lblApprovedDate)
        Me.tbpAddEdit.Controls.Add(Me.txtApprovedDate)
        Me.tbpAddEdit.Controls.Add(Me.lblNextApprovalDate)
        Me.tbpAddEdit.Controls.Add(Me.txtNextApprovalDate)
        Me.tbpAddEdit.Controls.Add(Me.lblApprovedBy)
        Me.tbpAddEdit.Controls.Add(Me.txtApprovedBy)
        Me.tbpAddEdit.Controls.Add(Me.lblApprovalNotes)
        Me.tbpAddEdit.Controls.Add(Me.txtApprovalNotes)
        Me.tbpAddEdit.Controls.Add(Me.tabCoyDetails)
        Me.tbpAddEdit.Location = New System.Drawing.Point(4, 22)
        Me.tbpAddEdit.Name = "tbpAddEdit"
        Me.tbpAddEdit.Size = New System.Drawing.Size(1256, 606)
        Me.tbpAddEdit.Text = "Add / Edit"
        Me.tbpAddEdit.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpAddEdit.UseVisualStyleBackColor = True
        '
        'tabList
        '
        Me.tabList.Controls.Add(Me.chkAccClosed)
        Me.tabList.Controls.Add(Me.dgvCompany)
        Me.tabList.Location = New System.Drawing.Point(4, 22)
        Me.tabList.Name = "tabList"
        Me.tabList.Size = New System.Drawing.Size(1256, 606)
        Me.tabList.Text = "Customer List"
        Me.tabList.Padding = New System.Windows.Forms.Padding(3)
        Me.tabList.UseVisualStyleBackColor = True
        '
        'tabSageTransfer
        '
        Me.tabSageTransfer.Controls.Add(Me.lblSageDB)
        Me.tabSageTransfer.Controls.Add(Me.dgvCTA)
        Me.tabSageTransfer.Controls.Add(Me.btnAddSageCustomers)
        Me.tabSageTransfer.Controls.Add(Me.pbrSage)
        Me.tabSageTransfer.Controls.Add(Me.dgvSage)
        Me.tabSageTransfer.Controls.Add(Me.dgvDPXCustomers)
        Me.tabSageTransfer.Location = New System.Drawing.Point(4, 22)
        Me.tabSageTransfer.Name = "tabSageTransfer"
        Me.tabSageTransfer.Size = New System.Drawing.Size(1256, 606)
        Me.tabSageTransfer.Text = "Sage Transfer"
        Me.tabSageTransfer.Padding = New System.Windows.Forms.Padding(3)
        Me.tabSageTransfer.UseVisualStyleBackColor = True
        '
        'pnlSearch
        '
        Me.pnlSearch.Controls.Add(Me.lstCoy)
        Me.pnlSearch.Location = New System.Drawing.Point(380, 32)
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Size = New System.Drawing.Size(350, 150)
        Me.pnlSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlSearch.Visible = False
        Me.pnlSearch.TabIndex = 0
        '
        'lstCoy
        '
        Me.lstCoy.Name = "lstCoy"
        Me.lstCoy.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstCoy.FormattingEnabled = True
        '
        'lblCloseCal
        '
        Me.lblCloseCal.Location = New System.Drawing.Point(480, 266)
        Me.lblCloseCal.Name = "lblCloseCal"
        Me.lblCloseCal.Text = "Close calendar"
        Me.lblCloseCal.AutoSize = True
        Me.lblCloseCal.Visible = False
        Me.lblCloseCal.ForeColor = System.Drawing.Color.Blue
        Me.lblCloseCal.TabIndex = 1
        '
        'calApproval
        '
        Me.calApproval.Location = New System.Drawing.Point(480, 284)
        Me.calApproval.Name = "calApproval"
        Me.calApproval.Visible = False
        Me.calApproval.TabIndex = 2
        '
        'lblCustomer
        '
        Me.lblCustomer.Location = New System.Drawing.Point(8, 13)
        Me.lblCustomer.Name = "lblCustomer"
        Me.lblCustomer.Text = "Customer"
        Me.lblCustomer.AutoSize = True
        Me.lblCustomer.TabIndex = 3
        '
        'txtCompanyName
        '
        Me.txtCompanyName.Location = New System.Drawing.Point(100, 10)
        Me.txtCompanyName.Name = "txtCompanyName"
        Me.txtCompanyName.Size = New System.Drawing.Size(250, 20)
        Me.txtCompanyName.TabIndex = 4
        '
        'lblAccNo
        '
        Me.lblAccNo.Location = New System.Drawing.Point(8, 37)
        Me.lblAccNo.Name = "lblAccNo"
        Me.lblAccNo.Text = "Account No"
        Me.lblAccNo.AutoSize = True
        Me.lblAccNo.TabIndex = 5
        '
        'txtAccNo
        '
        Me.txtAccNo.Location = New System.Drawing.Point(100, 34)
        Me.txtAccNo.Name = "txtAccNo"
        Me.txtAccNo.Size = New System.Drawing.Size(250, 20)
        Me.txtAccNo.TabIndex = 6
        '
        'lblAddress
        '
        Me.lblAddress.Location = New System.Drawing.Point(8, 61)
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.Text = "Address"
        Me.lblAddress.AutoSize = True
        Me.lblAddress.TabIndex = 7
        '
        'txtAddL1
        '
        Me.txtAddL1.Location = New System.Drawing.Point(100, 58)
        Me.txtAddL1.Name = "txtAddL1"
        Me.txtAddL1.Size = New System.Drawing.Size(250, 20)
        Me.txtAddL1.TabIndex = 8
        '
        'txtAddL2
        '
        Me.txtAddL2.Location = New System.Drawing.Point(100, 82)
        Me.txtAddL2.Name = "txtAddL2"
        Me.txtAddL2.Size = New System.Drawing.Size(250, 20)
        Me.txtAddL2.TabIndex = 9
        '
        'txtAddL3
        '
        Me.txtAddL3.Location = New System.Drawing.Point(100, 106)
        Me.txtAddL3.Name = "txtAddL3"
        Me.txtAddL3.Size = New System.Drawing.Size(250, 20)
        Me.txtAddL3.TabIndex = 10
        '
        'lblTown
        '
        Me.lblTown.Location = New System.Drawing.Point(8, 133)
        Me.lblTown.Name = "lblTown"
        Me.lblTown.Text = "Town"
        Me.lblTown.AutoSize = True
        Me.lblTown.TabIndex = 11
        '
        'txtTown
        '
        Me.txtTown.Location = New System.Drawing.Point(100, 130)
        Me.txtTown.Name = "txtTown"
        Me.txtTown.Size = New System.Drawing.Size(250, 20)
        Me.txtTown.TabIndex = 12
        '
        'lblCounty
        '
        Me.lblCounty.Location = New System.Drawing.Point(8, 157)
        Me.lblCounty.Name = "lblCounty"
        Me.lblCounty.Text = "County"
        Me.lblCounty.AutoSize = True
        Me.lblCounty.TabIndex = 13
        '
        'txtCounty
        '
        Me.txtCounty.Location = New System.Drawing.Point(100, 154)
        Me.txtCounty.Name = "txtCounty"
        Me.txtCounty.Size = New System.Drawing.Size(250, 20)
        Me.txtCounty.TabIndex = 14
        '
        'lblPostCode
        '
        Me.lblPostCode.Location = New System.Drawing.Point(8, 181)
        Me.lblPostCode.Name = "lblPostCode"
        Me.lblPostCode.Text = "Post code"
        Me.lblPostCode.AutoSize = True
        Me.lblPostCode.TabIndex = 15
        '
        'txtPostCode
        '
        Me.txtPostCode.Location = New System.Drawing.Point(100, 178)
        Me.txtPostCode.Name = "txtPostCode"
        Me.txtPostCode.Size = New System.Drawing.Size(250, 20)
        Me.txtPostCode.TabIndex = 16
        '
        'lblCountry
        '
        Me.lblCountry.Location = New System.Drawing.Point(8, 205)
        Me.lblCountry.Name = "lblCountry"
        Me.lblCountry.Text = "Country"
        Me.lblCountry.AutoSize = True
        Me.lblCountry.TabIndex = 17
        '
        'txtCountry
        '
        Me.txtCountry.Location = New System.Drawing.Point(100, 202)
        Me.txtCountry.Name = "txtCountry"
        Me.txtCountry.Size = New System.Drawing.Size(250, 20)
        Me.txtCountry.TabIndex = 18
        '
        'lblPhone1
        '
        Me.lblPhone1.Location = New System.Drawing.Point(8, 229)
        Me.lblPhone1.Name = "lblPhone1"
        Me.lblPhone1.Text = "Phone"
        Me.lblPhone1.AutoSize = True
        Me.lblPhone1.TabIndex = 19
        '
        'txtPhone1
        '
        Me.txtPhone1.Location = New System.Drawing.Point(100, 226)
        Me.txtPhone1.Name = "txtPhone1"
        Me.txtPhone1.Size = New System.Drawing.Size(250, 20)
        Me.txtPhone1.TabIndex = 20
        '
        'lblPhone2
        '
        Me.lblPhone2.Location = New System.Drawing.Point(8, 253)
        Me.lblPhone2.Name = "lblPhone2"
        Me.lblPhone2.Text = "Other phone"
        Me.lblPhone2.AutoSize = True
        Me.lblPhone2.TabIndex = 21
        '
        'txtPhone2
        '
        Me.txtPhone2.Location = New System.Drawing.Point(100, 250)
        Me.txtPhone2.Name = "txtPhone2"
        Me.txtPhone2.Size = New System.Drawing.Size(250, 20)
        Me.txtPhone2.TabIndex = 22
        '
        'lblFax
        '
        Me.lblFax.Location = New System.Drawing.Point(8, 277)
        Me.lblFax.Name = "lblFax"
        Me.lblFax.Text = "Fax"
        Me.lblFax.AutoSize = True
        Me.lblFax.TabIndex = 23
        '
        'txtFax
        '
        Me.txtFax.Location = New System.Drawing.Point(100, 274)
        Me.txtFax.Name = "txtFax"
        Me.txtFax.Size = New System.Drawing.Size(250, 20)
        Me.txtFax.TabIndex = 24
        '
        'lblEmail
        '
        Me.lblEmail.Location = New System.Drawing.Point(8, 301)
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.Text = "E-mail"
        Me.lblEmail.AutoSize = True
        Me.lblEmail.TabIndex = 25
        '
        'txtEmail
        '
        Me.txtEmail.Location = New System.Drawing.Point(100, 298)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(250, 20)
        Me.txtEmail.TabIndex = 26
        '
        'lblWebsite
        '
        Me.lblWebsite.Location = New System.Drawing.Point(8, 325)
        Me.lblWebsite.Name = "lblWebsite"
        Me.lblWebsite.Text = "Website"
        Me.lblWebsite.AutoSize = True
        Me.lblWebsite.TabIndex = 27
        '
        'txtWebsite
        '
        Me.txtWebsite.Location = New System.Drawing.Point(100, 322)
        Me.txtWebsite.Name = "txtWebsite"
        Me.txtWebsite.Size = New System.Drawing.Size(250, 20)
        Me.txtWebsite.TabIndex = 28
        '
        'lblContact
        '
        Me.lblContact.Location = New System.Drawing.Point(8, 349)
        Me.lblContact.Name = "lblContact"
        Me.lblContact.Text = "Main contact"
        Me.lblContact.AutoSize = True
        Me.lblContact.TabIndex = 29
        '
        'txtContact
        '
        Me.txtContact.Location = New System.Drawing.Point(100, 346)
        Me.txtContact.Name = "txtContact"
        Me.txtContact.Size = New System.Drawing.Size(250, 20)
        Me.txtContact.TabIndex = 30
        '
        'lblOtherRef
        '
        Me.lblOtherRef.Location = New System.Drawing.Point(8, 373)
        Me.lblOtherRef.Name = "lblOtherRef"
        Me.lblOtherRef.Text = "Other ref"
        Me.lblOtherRef.AutoSize = True
        Me.lblOtherRef.TabIndex = 31
        '
        'txtOtherRef
        '
        Me.txtOtherRef.Location = New System.Drawing.Point(100, 370)
        Me.txtOtherRef.Name = "txtOtherRef"
        Me.txtOtherRef.Size = New System.Drawing.Size(250, 20)
        Me.txtOtherRef.Enabled = False
        Me.txtOtherRef.TabIndex = 32
        '
        'chkOtherRef
        '
        Me.chkOtherRef.Location = New System.Drawing.Point(100, 394)
        Me.chkOtherRef.Name = "chkOtherRef"
        Me.chkOtherRef.Text = "Other reference required"
        Me.chkOtherRef.AutoSize = True
        Me.chkOtherRef.UseVisualStyleBackColor = True
        Me.chkOtherRef.TabIndex = 33
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 421)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Strap line"
        Me.Label1.AutoSize = True
        Me.Label1.TabIndex = 34
        '
        'txtStrapLine
        '
        Me.txtStrapLine.Location = New System.Drawing.Point(100, 418)
        Me.txtStrapLine.Name = "txtStrapLine"
        Me.txtStrapLine.Size = New System.Drawing.Size(250, 20)
        Me.txtStrapLine.TabIndex = 35
        '
        'lblNotes
        '
        Me.lblNotes.Location = New System.Drawing.Point(8, 445)
        Me.lblNotes.Name = "lblNotes"
        Me.lblNotes.Text = "Notes"
        Me.lblNotes.AutoSize = True
        Me.lblNotes.TabIndex = 36
        '
        'txtNotes
        '
        Me.txtNotes.Location = New System.Drawing.Point(100, 442)
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.Size = New System.Drawing.Size(250, 130)
        Me.txtNotes.Multiline = True
        Me.txtNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNotes.TabIndex = 37
        '
        'txtSearch
        '
        Me.txtSearch.Location = New System.Drawing.Point(380, 10)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(350, 20)
        Me.txtSearch.Text = "Search"
        Me.txtSearch.TabIndex = 38
        '
        'txtCoyType
        '
        Me.txtCoyType.Location = New System.Drawing.Point(380, 34)
        Me.txtCoyType.Name = "txtCoyType"
        Me.txtCoyType.Size = New System.Drawing.Size(200, 20)
        Me.txtCoyType.ReadOnly = True
        Me.txtCoyType.TabIndex = 39
        '
        'txtCoyID
        '
        Me.txtCoyID.Location = New System.Drawing.Point(590, 34)
        Me.txtCoyID.Name = "txtCoyID"
        Me.txtCoyID.Size = New System.Drawing.Size(65, 20)
        Me.txtCoyID.ReadOnly = True
        Me.txtCoyID.TabIndex = 40
        '
        'txtRecID
        '
        Me.txtRecID.Location = New System.Drawing.Point(665, 34)
        Me.txtRecID.Name = "txtRecID"
        Me.txtRecID.Size = New System.Drawing.Size(65, 20)
        Me.txtRecID.ReadOnly = True
        Me.txtRecID.TabIndex = 41
        '
        'chkDisplayNotes
        '
        Me.chkDisplayNotes.Location = New System.Drawing.Point(380, 60)
        Me.chkDisplayNotes.Name = "chkDisplayNotes"
        Me.chkDisplayNotes.Text = "Display notes"
        Me.chkDisplayNotes.AutoSize = True
        Me.chkDisplayNotes.UseVisualStyleBackColor = True
        Me.chkDisplayNotes.TabIndex = 42
        '
        'chkEmailInvoices
        '
        Me.chkEmailInvoices.Location = New System.Drawing.Point(380, 82)
        Me.chkEmailInvoices.Name = "chkEmailInvoices"
        Me.chkEmailInvoices.Text = "E-mail invoices"
        Me.chkEmailInvoices.AutoSize = True
        Me.chkEmailInvoices.UseVisualStyleBackColor = True
        Me.chkEmailInvoices.TabIndex = 43
        '
        'chkEmailBookedOut
        '
        Me.chkEmailBookedOut.Location = New System.Drawing.Point(380, 104)
        Me.chkEmailBookedOut.Name = "chkEmailBookedOut"
        Me.chkEmailBookedOut.Text = "E-mail overdue despatch"
        Me.chkEmailBookedOut.AutoSize = True
        Me.chkEmailBookedOut.UseVisualStyleBackColor = True
        Me.chkEmailBookedOut.TabIndex = 44
        '
        'ckbCOC
        '
        Me.ckbCOC.Location = New System.Drawing.Point(380, 126)
        Me.ckbCOC.Name = "ckbCOC"
        Me.ckbCOC.Text = "Certificate of conformity required"
        Me.ckbCOC.AutoSize = True
        Me.ckbCOC.UseVisualStyleBackColor = True
        Me.ckbCOC.TabIndex = 45
        '
        'chkNadcap
        '
        Me.chkNadcap.Location = New System.Drawing.Point(380, 148)
        Me.chkNadcap.Name = "chkNadcap"
        Me.chkNadcap.Text = "Nadcap"
        Me.chkNadcap.AutoSize = True
        Me.chkNadcap.UseVisualStyleBackColor = True
        Me.chkNadcap.TabIndex = 46
        '
        'chkNoDelivery
        '
        Me.chkNoDelivery.Location = New System.Drawing.Point(380, 170)
        Me.chkNoDelivery.Name = "chkNoDelivery"
        Me.chkNoDelivery.Text = "No delivery charge"
        Me.chkNoDelivery.AutoSize = True
        Me.chkNoDelivery.UseVisualStyleBackColor = True
        Me.chkNoDelivery.TabIndex = 47
        '
        'chkIPR
        '
        Me.chkIPR.Location = New System.Drawing.Point(380, 192)
        Me.chkIPR.Name = "chkIPR"
        Me.chkIPR.Text = "IPR"
        Me.chkIPR.AutoSize = True
        Me.chkIPR.UseVisualStyleBackColor = True
        Me.chkIPR.TabIndex = 48
        '
        'chkIntrastat
        '
        Me.chkIntrastat.Location = New System.Drawing.Point(380, 214)
        Me.chkIntrastat.Name = "chkIntrastat"
        Me.chkIntrastat.Text = "Intrastat"
        Me.chkIntrastat.AutoSize = True
        Me.chkIntrastat.UseVisualStyleBackColor = True
        Me.chkIntrastat.TabIndex = 49
        '
        'chkAD
        '
        Me.chkAD.Location = New System.Drawing.Point(380, 236)
        Me.chkAD.Name = "chkAD"
        Me.chkAD.Text = "AD e-mail required"
        Me.chkAD.AutoSize = True
        Me.chkAD.UseVisualStyleBackColor = True
        Me.chkAD.TabIndex = 50
        '
        'lblGDPR
        '
        Me.lblGDPR.Location = New System.Drawing.Point(380, 260)
        Me.lblGDPR.Name = "lblGDPR"
        Me.lblGDPR.Text = "GDPR consent"
        Me.lblGDPR.AutoSize = True
        Me.lblGDPR.TabIndex = 51
        '
        'chkConsentEmail
        '
        Me.chkConsentEmail.Location = New System.Drawing.Point(480, 258)
        Me.chkConsentEmail.Name = "chkConsentEmail"
        Me.chkConsentEmail.Text = "E-mail"
        Me.chkConsentEmail.AutoSize = True
        Me.chkConsentEmail.UseVisualStyleBackColor = True
        Me.chkConsentEmail.TabIndex = 52
        '
        'chkConsentPhone
        '
        Me.chkConsentPhone.Location = New System.Drawing.Point(560, 258)
        Me.chkConsentPhone.Name = "chkConsentPhone"
        Me.chkConsentPhone.Text = "Phone"
        Me.chkConsentPhone.AutoSize = True
        Me.chkConsentPhone.UseVisualStyleBackColor = True
        Me.chkConsentPhone.TabIndex = 53
        '
        'chkConsentLetter
        '
        Me.chkConsentLetter.Location = New System.Drawing.Point(640, 258)
        Me.chkConsentLetter.Name = "chkConsentLetter"
        Me.chkConsentLetter.Text = "Letter"
        Me.chkConsentLetter.AutoSize = True
        Me.chkConsentLetter.UseVisualStyleBackColor = True
        Me.chkConsentLetter.TabIndex = 54
        '
        'lblRisk
        '
        Me.lblRisk.Location = New System.Drawing.Point(380, 287)
        Me.lblRisk.Name = "lblRisk"
        Me.lblRisk.Text = "Risk"
        Me.lblRisk.AutoSize = True
        Me.lblRisk.TabIndex = 55
        '
        'cboRisk
        '
        Me.cboRisk.Location = New System.Drawing.Point(480, 284)
        Me.cboRisk.Name = "cboRisk"
        Me.cboRisk.Size = New System.Drawing.Size(250, 21)
        Me.cboRisk.FormattingEnabled = True
        Me.cboRisk.TabIndex = 56
        '
        'lblCategory
        '
        Me.lblCategory.Location = New System.Drawing.Point(380, 311)
        Me.lblCategory.Name = "lblCategory"
        Me.lblCategory.Text = "Category"
        Me.lblCategory.AutoSize = True
        Me.lblCategory.TabIndex = 57
        '
        'cboCategory
        '
        Me.cboCategory.Location = New System.Drawing.Point(480, 308)
        Me.cboCategory.Name = "cboCategory"
        Me.cboCategory.Size = New System.Drawing.Size(250, 21)
        Me.cboCategory.FormattingEnabled = True
        Me.cboCategory.TabIndex = 58
        '
        'lblScope
        '
        Me.lblScope.Location = New System.Drawing.Point(380, 335)
        Me.lblScope.Name = "lblScope"
        Me.lblScope.Text = "Scope"
        Me.lblScope.AutoSize = True
        Me.lblScope.TabIndex = 59
        '
        'cboScope
        '
        Me.cboScope.Location = New System.Drawing.Point(480, 332)
        Me.cboScope.Name = "cboScope"
        Me.cboScope.Size = New System.Drawing.Size(250, 21)
        Me.cboScope.FormattingEnabled = True
        Me.cboScope.TabIndex = 60
        '
        'lblAccType
        '
        Me.lblAccType.Location = New System.Drawing.Point(380, 359)
        Me.lblAccType.Name = "lblAccType"
        Me.lblAccType.Text = "Account type"
        Me.lblAccType.AutoSize = True
        Me.lblAccType.TabIndex = 61
        '
        'cboAccType
        '
        Me.cboAccType.Location = New System.Drawing.Point(480, 356)
        Me.cboAccType.Name = "cboAccType"
        Me.cboAccType.Size = New System.Drawing.Size(250, 21)
        Me.cboAccType.FormattingEnabled = True
        Me.cboAccType.TabIndex = 62
        '
        'lblCriteria
        '
        Me.lblCriteria.Location = New System.Drawing.Point(380, 383)
        Me.lblCriteria.Name = "lblCriteria"
        Me.lblCriteria.Text = "Criteria"
        Me.lblCriteria.AutoSize = True
        Me.lblCriteria.TabIndex = 63
        '
        'cboCriteria
        '
        Me.cboCriteria.Location = New System.Drawing.Point(480, 380)
        Me.cboCriteria.Name = "cboCriteria"
        Me.cboCriteria.Size = New System.Drawing.Size(250, 21)
        Me.cboCriteria.FormattingEnabled = True
        Me.cboCriteria.TabIndex = 64
        '
        'chkApproved
        '
        Me.chkApproved.Location = New System.Drawing.Point(380, 408)
        Me.chkApproved.Name = "chkApproved"
        Me.chkApproved.Text = "Approved"
        Me.chkApproved.AutoSize = True
        Me.chkApproved.UseVisualStyleBackColor = True
        Me.chkApproved.TabIndex = 65
        '
        'lblApprovedDate
        '
        Me.lblApprovedDate.Location = New System.Drawing.Point(380, 435)
        Me.lblApprovedDate.Name = "lblApprovedDate"
        Me.lblApprovedDate.Text = "Approved"
        Me.lblApprovedDate.AutoSize = True
        Me.lblApprovedDate.TabIndex = 66
        '
        'txtApprovedDate
        '
        Me.txtApprovedDate.Location = New System.Drawing.Point(480, 432)
        Me.txtApprovedDate.Name = "txtApprovedDate"
        Me.txtApprovedDate.Size = New System.Drawing.Size(250, 20)
        Me.txtApprovedDate.TabIndex = 67
        '
        'lblNextApprovalDate
        '
        Me.lblNextApprovalDate.Location = New System.Drawing.Point(380, 459)
        Me.lblNextApprovalDate.Name = "lblNextApprovalDate"
        Me.lblNextApprovalDate.Text = "Re-approve"
        Me.lblNextApprovalDate.AutoSize = True
        Me.lblNextApprovalDate.TabIndex = 68
        '
        'txtNextApprovalDate
        '
        Me.txtNextApprovalDate.Location = New System.Drawing.Point(480, 456)
        Me.txtNextApprovalDate.Name = "txtNextApprovalDate"
        Me.txtNextApprovalDate.Size = New System.Drawing.Size(250, 20)
        Me.txtNextApprovalDate.TabIndex = 69
        '
        'lblApprovedBy
        '
        Me.lblApprovedBy.Location = New System.Drawing.Point(380, 483)
        Me.lblApprovedBy.Name = "lblApprovedBy"
        Me.lblApprovedBy.Text = "Approved by"
        Me.lblApprovedBy.AutoSize = True
        Me.lblApprovedBy.TabIndex = 70
        '
        'txtApprovedBy
        '
        Me.txtApprovedBy.Location = New System.Drawing.Point(480, 480)
        Me.txtApprovedBy.Name = "txtApprovedBy"
        Me.txtApprovedBy.Size = New System.Drawing.Size(250, 20)
        Me.txtApprovedBy.TabIndex = 71
        '
        'lblApprovalNotes
        '
        Me.lblApprovalNotes.Location = New System.Drawing.Point(380, 507)
        Me.lblApprovalNotes.Name = "lblApprovalNotes"
        Me.lblApprovalNotes.Text = "Approval notes"
        Me.lblApprovalNotes.AutoSize = True
        Me.lblApprovalNotes.TabIndex = 72
        '
        'txtApprovalNotes
        '
        Me.txtApprovalNotes.Location = New System.Drawing.Point(480, 504)
        Me.txtApprovalNotes.Name = "txtApprovalNotes"
        Me.txtApprovalNotes.Size = New System.Drawing.Size(250, 70)
        Me.txtApprovalNotes.Multiline = True
        Me.txtApprovalNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtApprovalNotes.TabIndex = 73
        '
        'tabCoyDetails
        '
        Me.tabCoyDetails.Controls.Add(Me.tabAccountDetails)
        Me.tabCoyDetails.Controls.Add(Me.tabAddresses)
        Me.tabCoyDetails.Controls.Add(Me.tabContacts)
        Me.tabCoyDetails.Location = New System.Drawing.Point(745, 6)
        Me.tabCoyDetails.Name = "tabCoyDetails"
        Me.tabCoyDetails.Size = New System.Drawing.Size(505, 594)
        Me.tabCoyDetails.SelectedIndex = 0
        Me.tabCoyDetails.TabIndex = 74
        '
        'tabAccountDetails
        '
        Me.tabAccountDetails.Controls.Add(Me.pnlAccountsPassword)
        Me.tabAccountDetails.Controls.Add(Me.picLock)
        Me.tabAccountDetails.Controls.Add(Me.pnlAccountDetails)
        Me.tabAccountDetails.Location = New System.Drawing.Point(4, 22)
        Me.tabAccountDetails.Name = "tabAccountDetails"
        Me.tabAccountDetails.Size = New System.Drawing.Size(497, 568)
        Me.tabAccountDetails.Text = "Account Details"
        Me.tabAccountDetails.Padding = New System.Windows.Forms.Padding(3)
        Me.tabAccountDetails.UseVisualStyleBackColor = True
        '
        'tabAddresses
        '
        Me.tabAddresses.Controls.Add(Me.dgvAddress)
        Me.tabAddresses.Controls.Add(Me.lblAlAddressType)
        Me.tabAddresses.Controls.Add(Me.txtAddressType)
        Me.tabAddresses.Controls.Add(Me.lblAlAddressName)
        Me.tabAddresses.Controls.Add(Me.txtAddressName)
        Me.tabAddresses.Controls.Add(Me.lblAlCompany)
        Me.tabAddresses.Controls.Add(Me.txtAlCompany)
        Me.tabAddresses.Controls.Add(Me.lblAlAddress)
        Me.tabAddresses.Controls.Add(Me.txtAlAdd1)
        Me.tabAddresses.Controls.Add(Me.txtAlAdd2)
        Me.tabAddresses.Controls.Add(Me.txtAlAdd3)
        Me.tabAddresses.Controls.Add(Me.lblAlTown)
        Me.tabAddresses.Controls.Add(Me.txtAlTown)
        Me.tabAddresses.Controls.Add(Me.lblAlCounty)
        Me.tabAddresses.Controls.Add(Me.txtAlCounty)
        Me.tabAddresses.Controls.Add(Me.lblAlPostCode)
        Me.tabAddresses.Controls.Add(Me.txtAlPostCode)
        Me.tabAddresses.Controls.Add(Me.lblAlCountry)
        Me.tabAddresses.Controls.Add(Me.txtAlCountry)
        Me.tabAddresses.Controls.Add(Me.lblAddressNotes)
        Me.tabAddresses.Controls.Add(Me.txtAddressNotes)
        Me.tabAddresses.Controls.Add(Me.btnAddEditAddress)
        Me.tabAddresses.Controls.Add(Me.btnAddressReset)
        Me.tabAddresses.Controls.Add(Me.btnDeleteAddress)
        Me.tabAddresses.Location = New System.Drawing.Point(4, 22)
        Me.tabAddresses.Name = "tabAddresses"
        Me.tabAddresses.Size = New System.Drawing.Size(497, 568)
        Me.tabAddresses.Text = "Addresses"
        Me.tabAddresses.Padding = New System.Windows.Forms.Padding(3)
        Me.tabAddresses.UseVisualStyleBackColor = True
        '
        'tabContacts
        '
        Me.tabContacts.Controls.Add(Me.dgvContacts)
        Me.tabContacts.Controls.Add(Me.lblContactName)
        Me.tabContacts.Controls.Add(Me.txtFullName)
        Me.tabContacts.Controls.Add(Me.lblContactType)
        Me.tabContacts.Controls.Add(Me.txtContactType)
        Me.tabContacts.Controls.Add(Me.lblTelephone)
        Me.tabContacts.Controls.Add(Me.txtTelephone)
        Me.tabContacts.Controls.Add(Me.lblMobile)
        Me.tabContacts.Controls.Add(Me.txtMobile)
        Me.tabContacts.Controls.Add(Me.lblContactEmail)
        Me.tabContacts.Controls.Add(Me.txtContactEmail)
        Me.tabContacts.Controls.Add(Me.lblContactWebsite)
        Me.tabContacts.Controls.Add(Me.txtContactWebsite)
        Me.tabContacts.Controls.Add(Me.lblContactNotes)
        Me.tabContacts.Controls.Add(Me.txtContactNotes)
        Me.tabContacts.Controls.Add(Me.lblEmailContactfor)
        Me.tabContacts.Controls.Add(Me.chkQuotation)
        Me.tabContacts.Controls.Add(Me.chkOrder)
        Me.tabContacts.Controls.Add(Me.chkCertificate)
        Me.tabContacts.Controls.Add(Me.chkDispatch)
        Me.tabContacts.Controls.Add(Me.chkInvoice)
        Me.tabContacts.Controls.Add(Me.btnAddUpdateContact)
        Me.tabContacts.Controls.Add(Me.btnResetContacts)
        Me.tabContacts.Controls.Add(Me.btnDeleteContact)
        Me.tabContacts.Location = New System.Drawing.Point(4, 22)
        Me.tabContacts.Name = "tabContacts"
        Me.tabContacts.Size = New System.Drawing.Size(497, 568)
        Me.tabContacts.Text = "Contacts"
        Me.tabContacts.Padding = New System.Windows.Forms.Padding(3)
        Me.tabContacts.UseVisualStyleBackColor = True
        '
        'pnlAccountsPassword
        '
        Me.pnlAccountsPassword.Controls.Add(Me.lblAccountsPassword)
        Me.pnlAccountsPassword.Controls.Add(Me.txtAccountsPassword)
        Me.pnlAccountsPassword.Location = New System.Drawing.Point(5, 5)
        Me.pnlAccountsPassword.Name = "pnlAccountsPassword"
        Me.pnlAccountsPassword.Size = New System.Drawing.Size(440, 28)
        Me.pnlAccountsPassword.Visible = False
        Me.pnlAccountsPassword.TabIndex = 0
        '
        'lblAccountsPassword
        '
        Me.lblAccountsPassword.Location = New System.Drawing.Point(3, 6)
        Me.lblAccountsPassword.Name = "lblAccountsPassword"
        Me.lblAccountsPassword.Text = "Accounts password"
        Me.lblAccountsPassword.AutoSize = True
        Me.lblAccountsPassword.TabIndex = 0
        '
        'txtAccountsPassword
        '
        Me.txtAccountsPassword.Location = New System.Drawing.Point(115, 3)
        Me.txtAccountsPassword.Name = "txtAccountsPassword"
        Me.txtAccountsPassword.Size = New System.Drawing.Size(150, 20)
        Me.txtAccountsPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtAccountsPassword.TabIndex = 1
        '
        'picLock
        '
        Me.picLock.Location = New System.Drawing.Point(455, 5)
        Me.picLock.Name = "picLock"
        Me.picLock.Size = New System.Drawing.Size(28, 28)
        Me.picLock.Image = CType(resources.GetObject("picLock.Image"), System.Drawing.Image)
        Me.picLock.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picLock.TabStop = False
        Me.picLock.Visible = False
        Me.picLock.TabIndex = 1
        '
        'pnlAccountDetails
        '
        Me.pnlAccountDetails.Controls.Add(Me.lblAccountsAddress)
        Me.pnlAccountDetails.Controls.Add(Me.txtAccAdd1)
        Me.pnlAccountDetails.Controls.Add(Me.txtAccAdd2)
        Me.pnlAccountDetails.Controls.Add(Me.txtAccAdd3)
        Me.pnlAccountDetails.Controls.Add(Me.txtAccTown)
        Me.pnlAccountDetails.Controls.Add(Me.txtAccCounty)
        Me.pnlAccountDetails.Controls.Add(Me.txtAccPostCode)
        Me.pnlAccountDetails.Controls.Add(Me.txtAccCountry)
        Me.pnlAccountDetails.Controls.Add(Me.btnSameAsMainAddress)
        Me.pnlAccountDetails.Controls.Add(Me.lblAccountsEmail)
        Me.pnlAccountDetails.Controls.Add(Me.txtAccountsEmail)
        Me.pnlAccountDetails.Controls.Add(Me.lblVATNo)
        Me.pnlAccountDetails.Controls.Add(Me.txtVatNo)
        Me.pnlAccountDetails.Controls.Add(Me.lblRegNo)
        Me.pnlAccountDetails.Controls.Add(Me.txtRegNo)
        Me.pnlAccountDetails.Controls.Add(Me.lblBacsAccNo)
        Me.pnlAccountDetails.Controls.Add(Me.txtBankAccNo)
        Me.pnlAccountDetails.Controls.Add(Me.lblSortCode)
        Me.pnlAccountDetails.Controls.Add(Me.txtSortCode)
        Me.pnlAccountDetails.Controls.Add(Me.lblCreditLimit)
        Me.pnlAccountDetails.Controls.Add(Me.txtCreditLimit)
        Me.pnlAccountDetails.Controls.Add(Me.lblCreditTerms)
        Me.pnlAccountDetails.Controls.Add(Me.cboCreditTerms)
        Me.pnlAccountDetails.Controls.Add(Me.lblMinCharge)
        Me.pnlAccountDetails.Controls.Add(Me.txtMinCharge)
        Me.pnlAccountDetails.Controls.Add(Me.btnSetDefaultCharge)
        Me.pnlAccountDetails.Controls.Add(Me.lblCredit)
        Me.pnlAccountDetails.Controls.Add(Me.txtCredit)
        Me.pnlAccountDetails.Controls.Add(Me.picSage)
        Me.pnlAccountDetails.Controls.Add(Me.lblBalUpdated)
        Me.pnlAccountDetails.Controls.Add(Me.txtBalUpdated)
        Me.pnlAccountDetails.Controls.Add(Me.lblLastOrder)
        Me.pnlAccountDetails.Controls.Add(Me.txtLastOrder)
        Me.pnlAccountDetails.Controls.Add(Me.ckbStop)
        Me.pnlAccountDetails.Location = New System.Drawing.Point(5, 38)
        Me.pnlAccountDetails.Name = "pnlAccountDetails"
        Me.pnlAccountDetails.Size = New System.Drawing.Size(487, 525)
        Me.pnlAccountDetails.TabIndex = 2
        '
        'lblAccountsAddress
        '
        Me.lblAccountsAddress.Location = New System.Drawing.Point(3, 6)
        Me.lblAccountsAddress.Name = "lblAccountsAddress"
        Me.lblAccountsAddress.Text = "Accounts address"
        Me.lblAccountsAddress.AutoSize = True
        Me.lblAccountsAddress.TabIndex = 0
        '
        'txtAccAdd1
        '
        Me.txtAccAdd1.Location = New System.Drawing.Point(110, 3)
        Me.txtAccAdd1.Name = "txtAccAdd1"
        Me.txtAccAdd1.Size = New System.Drawing.Size(250, 20)
        Me.txtAccAdd1.TabIndex = 1
        '
        'txtAccAdd2
        '
        Me.txtAccAdd2.Location = New System.Drawing.Point(110, 27)
        Me.txtAccAdd2.Name = "txtAccAdd2"
        Me.txtAccAdd2.Size = New System.Drawing.Size(250, 20)
        Me.txtAccAdd2.TabIndex = 2
        '
        'txtAccAdd3
        '
        Me.txtAccAdd3.Location = New System.Drawing.Point(110, 51)
        Me.txtAccAdd3.Name = "txtAccAdd3"
        Me.txtAccAdd3.Size = New System.Drawing.Size(250, 20)
        Me.txtAccAdd3.TabIndex = 3
        '
        'txtAccTown
        '
        Me.txtAccTown.Location = New System.Drawing.Point(110, 75)
        Me.txtAccTown.Name = "txtAccTown"
        Me.txtAccTown.Size = New System.Drawing.Size(250, 20)
        Me.txtAccTown.TabIndex = 4
        '
        'txtAccCounty
        '
        Me.txtAccCounty.Location = New System.Drawing.Point(110, 99)
        Me.txtAccCounty.Name = "txtAccCounty"
        Me.txtAccCounty.Size = New System.Drawing.Size(250, 20)
        Me.txtAccCounty.TabIndex = 5
        '
        'txtAccPostCode
        '
        Me.txtAccPostCode.Location = New System.Drawing.Point(110, 123)
        Me.txtAccPostCode.Name = "txtAccPostCode"
        Me.txtAccPostCode.Size = New System.Drawing.Size(250, 20)
        Me.txtAccPostCode.TabIndex = 6
        '
        'txtAccCountry
        '
        Me.txtAccCountry.Location = New System.Drawing.Point(110, 147)
        Me.txtAccCountry.Name = "txtAccCountry"
        Me.txtAccCountry.Size = New System.Drawing.Size(250, 20)
        Me.txtAccCountry.TabIndex = 7
        '
        'btnSameAsMainAddress
        '
        Me.btnSameAsMainAddress.Location = New System.Drawing.Point(365, 2)
        Me.btnSameAsMainAddress.Name = "btnSameAsMainAddress"
        Me.btnSameAsMainAddress.Size = New System.Drawing.Size(110, 25)
        Me.btnSameAsMainAddress.Text = "Same as main"
        Me.btnSameAsMainAddress.UseVisualStyleBackColor = True
        Me.btnSameAsMainAddress.TabIndex = 8
        '
        'lblAccountsEmail
        '
        Me.lblAccountsEmail.Location = New System.Drawing.Point(3, 174)
        Me.lblAccountsEmail.Name = "lblAccountsEmail"
        Me.lblAccountsEmail.Text = "Accounts e-mail"
        Me.lblAccountsEmail.AutoSize = True
        Me.lblAccountsEmail.TabIndex = 9
        '
        'txtAccountsEmail
        '
        Me.txtAccountsEmail.Location = New System.Drawing.Point(110, 171)
        Me.txtAccountsEmail.Name = "txtAccountsEmail"
        Me.txtAccountsEmail.Size = New System.Drawing.Size(250, 20)
        Me.txtAccountsEmail.TabIndex = 10
        '
        'lblVATNo
        '
        Me.lblVATNo.Location = New System.Drawing.Point(3, 198)
        Me.lblVATNo.Name = "lblVATNo"
        Me.lblVATNo.Text = "VAT No"
        Me.lblVATNo.AutoSize = True
        Me.lblVATNo.TabIndex = 11
        '
        'txtVatNo
        '
        Me.txtVatNo.Location = New System.Drawing.Point(110, 195)
        Me.txtVatNo.Name = "txtVatNo"
        Me.txtVatNo.Size = New System.Drawing.Size(250, 20)
        Me.txtVatNo.TabIndex = 12
        '
        'lblRegNo
        '
        Me.lblRegNo.Location = New System.Drawing.Point(3, 222)
        Me.lblRegNo.Name = "lblRegNo"
        Me.lblRegNo.Text = "Reg. No"
        Me.lblRegNo.AutoSize = True
        Me.lblRegNo.TabIndex = 13
        '
        'txtRegNo
        '
        Me.txtRegNo.Location = New System.Drawing.Point(110, 219)
        Me.txtRegNo.Name = "txtRegNo"
        Me.txtRegNo.Size = New System.Drawing.Size(250, 20)
        Me.txtRegNo.TabIndex = 14
        '
        'lblBacsAccNo
        '
        Me.lblBacsAccNo.Location = New System.Drawing.Point(3, 246)
        Me.lblBacsAccNo.Name = "lblBacsAccNo"
        Me.lblBacsAccNo.Text = "Bank account No"
        Me.lblBacsAccNo.AutoSize = True
        Me.lblBacsAccNo.TabIndex = 15
        '
        'txtBankAccNo
        '
        Me.txtBankAccNo.Location = New System.Drawing.Point(110, 243)
        Me.txtBankAccNo.Name = "txtBankAccNo"
        Me.txtBankAccNo.Size = New System.Drawing.Size(250, 20)
        Me.txtBankAccNo.TabIndex = 16
        '
        'lblSortCode
        '
        Me.lblSortCode.Location = New System.Drawing.Point(3, 270)
        Me.lblSortCode.Name = "lblSortCode"
        Me.lblSortCode.Text = "Sort code"
        Me.lblSortCode.AutoSize = True
        Me.lblSortCode.TabIndex = 17
        '
        'txtSortCode
        '
        Me.txtSortCode.Location = New System.Drawing.Point(110, 267)
        Me.txtSortCode.Name = "txtSortCode"
        Me.txtSortCode.Size = New System.Drawing.Size(250, 20)
        Me.txtSortCode.TabIndex = 18
        '
        'lblCreditLimit
        '
        Me.lblCreditLimit.Location = New System.Drawing.Point(3, 294)
        Me.lblCreditLimit.Name = "lblCreditLimit"
        Me.lblCreditLimit.Text = "Credit limit"
        Me.lblCreditLimit.AutoSize = True
        Me.lblCreditLimit.TabIndex = 19
        '
        'txtCreditLimit
        '
        Me.txtCreditLimit.Location = New System.Drawing.Point(110, 291)
        Me.txtCreditLimit.Name = "txtCreditLimit"
        Me.txtCreditLimit.Size = New System.Drawing.Size(250, 20)
        Me.txtCreditLimit.TabIndex = 20
        '
        'lblCreditTerms
        '
        Me.lblCreditTerms.Location = New System.Drawing.Point(3, 318)
        Me.lblCreditTerms.Name = "lblCreditTerms"
        Me.lblCreditTerms.Text = "Credit terms"
        Me.lblCreditTerms.AutoSize = True
        Me.lblCreditTerms.TabIndex = 21
        '
        'cboCreditTerms
        '
        Me.cboCreditTerms.Location = New System.Drawing.Point(110, 315)
        Me.cboCreditTerms.Name = "cboCreditTerms"
        Me.cboCreditTerms.Size = New System.Drawing.Size(250, 21)
        Me.cboCreditTerms.FormattingEnabled = True
        Me.cboCreditTerms.TabIndex = 22
        '
        'lblMinCharge
        '
        Me.lblMinCharge.Location = New System.Drawing.Point(3, 342)
        Me.lblMinCharge.Name = "lblMinCharge"
        Me.lblMinCharge.Text = "Minimum charge"
        Me.lblMinCharge.AutoSize = True
        Me.lblMinCharge.TabIndex = 23
        '
        'txtMinCharge
        '
        Me.txtMinCharge.Location = New System.Drawing.Point(110, 339)
        Me.txtMinCharge.Name = "txtMinCharge"
        Me.txtMinCharge.Size = New System.Drawing.Size(250, 20)
        Me.txtMinCharge.TabIndex = 24
        '
        'btnSetDefaultCharge
        '
        Me.btnSetDefaultCharge.Location = New System.Drawing.Point(365, 337)
        Me.btnSetDefaultCharge.Name = "btnSetDefaultCharge"
        Me.btnSetDefaultCharge.Size = New System.Drawing.Size(80, 25)
        Me.btnSetDefaultCharge.Text = "Default"
        Me.btnSetDefaultCharge.UseVisualStyleBackColor = True
        Me.btnSetDefaultCharge.TabIndex = 25
        '
        'lblCredit
        '
        Me.lblCredit.Location = New System.Drawing.Point(3, 366)
        Me.lblCredit.Name = "lblCredit"
        Me.lblCredit.Text = "Balance"
        Me.lblCredit.AutoSize = True
        Me.lblCredit.TabIndex = 26
        '
        'txtCredit
        '
        Me.txtCredit.Location = New System.Drawing.Point(110, 363)
        Me.txtCredit.Name = "txtCredit"
        Me.txtCredit.Size = New System.Drawing.Size(250, 20)
        Me.txtCredit.TabIndex = 27
        '
        'picSage
        '
        Me.picSage.Location = New System.Drawing.Point(365, 361)
        Me.picSage.Name = "picSage"
        Me.picSage.Size = New System.Drawing.Size(24, 24)
        Me.picSage.Image = CType(resources.GetObject("picSage.Image"), System.Drawing.Image)
        Me.picSage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picSage.TabStop = False
        Me.picSage.TabIndex = 28
        '
        'lblBalUpdated
        '
        Me.lblBalUpdated.Location = New System.Drawing.Point(3, 390)
        Me.lblBalUpdated.Name = "lblBalUpdated"
        Me.lblBalUpdated.Text = "Balance updated"
        Me.lblBalUpdated.AutoSize = True
        Me.lblBalUpdated.TabIndex = 29
        '
        'txtBalUpdated
        '
        Me.txtBalUpdated.Location = New System.Drawing.Point(110, 387)
        Me.txtBalUpdated.Name = "txtBalUpdated"
        Me.txtBalUpdated.Size = New System.Drawing.Size(250, 20)
        Me.txtBalUpdated.TabIndex = 30
        '
        'lblLastOrder
        '
        Me.lblLastOrder.Location = New System.Drawing.Point(3, 414)
        Me.lblLastOrder.Name = "lblLastOrder"
        Me.lblLastOrder.Text = "Last order"
        Me.lblLastOrder.AutoSize = True
        Me.lblLastOrder.TabIndex = 31
        '
        'txtLastOrder
        '
        Me.txtLastOrder.Location = New System.Drawing.Point(110, 411)
        Me.txtLastOrder.Name = "txtLastOrder"
        Me.txtLastOrder.Size = New System.Drawing.Size(250, 20)
        Me.txtLastOrder.ReadOnly = True
        Me.txtLastOrder.TabIndex = 32
        '
        'ckbStop
        '
        Me.ckbStop.Location = New System.Drawing.Point(110, 437)
        Me.ckbStop.Name = "ckbStop"
        Me.ckbStop.Text = "Account on stop"
        Me.ckbStop.AutoSize = True
        Me.ckbStop.UseVisualStyleBackColor = True
        Me.ckbStop.TabIndex = 33
        '
        'dgvAddress
        '
        Me.dgvAddress.Location = New System.Drawing.Point(5, 5)
        Me.dgvAddress.Name = "dgvAddress"
        Me.dgvAddress.Size = New System.Drawing.Size(485, 200)
        Me.dgvAddress.AllowUserToAddRows = False
        Me.dgvAddress.AllowUserToDeleteRows = False
        Me.dgvAddress.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvAddress.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvAddress.ReadOnly = True
        Me.dgvAddress.TabIndex = 0
        '
        'lblAlAddressType
        '
        Me.lblAlAddressType.Location = New System.Drawing.Point(5, 215)
        Me.lblAlAddressType.Name = "lblAlAddressType"
        Me.lblAlAddressType.Text = "Address type"
        Me.lblAlAddressType.AutoSize = True
        Me.lblAlAddressType.TabIndex = 1
        '
        'txtAddressType
        '
        Me.txtAddressType.Location = New System.Drawing.Point(110, 212)
        Me.txtAddressType.Name = "txtAddressType"
        Me.txtAddressType.Size = New System.Drawing.Size(250, 20)
        Me.txtAddressType.TabIndex = 2
        '
        'lblAlAddressName
        '
        Me.lblAlAddressName.Location = New System.Drawing.Point(5, 239)
        Me.lblAlAddressName.Name = "lblAlAddressName"
        Me.lblAlAddressName.Text = "Address name"
        Me.lblAlAddressName.AutoSize = True
        Me.lblAlAddressName.TabIndex = 3
        '
        'txtAddressName
        '
        Me.txtAddressName.Location = New System.Drawing.Point(110, 236)
        Me.txtAddressName.Name = "txtAddressName"
        Me.txtAddressName.Size = New System.Drawing.Size(250, 20)
        Me.txtAddressName.TabIndex = 4
        '
        'lblAlCompany
        '
        Me.lblAlCompany.Location = New System.Drawing.Point(5, 263)
        Me.lblAlCompany.Name = "lblAlCompany"
        Me.lblAlCompany.Text = "Company"
        Me.lblAlCompany.AutoSize = True
        Me.lblAlCompany.TabIndex = 5
        '
        'txtAlCompany
        '
        Me.txtAlCompany.Location = New System.Drawing.Point(110, 260)
        Me.txtAlCompany.Name = "txtAlCompany"
        Me.txtAlCompany.Size = New System.Drawing.Size(250, 20)
        Me.txtAlCompany.TabIndex = 6
        '
        'lblAlAddress
        '
        Me.lblAlAddress.Location = New System.Drawing.Point(5, 287)
        Me.lblAlAddress.Name = "lblAlAddress"
        Me.lblAlAddress.Text = "Address"
        Me.lblAlAddress.AutoSize = True
        Me.lblAlAddress.TabIndex = 7
        '
        'txtAlAdd1
        '
        Me.txtAlAdd1.Location = New System.Drawing.Point(110, 284)
        Me.txtAlAdd1.Name = "txtAlAdd1"
        Me.txtAlAdd1.Size = New System.Drawing.Size(250, 20)
        Me.txtAlAdd1.TabIndex = 8
        '
        'txtAlAdd2
        '
        Me.txtAlAdd2.Location = New System.Drawing.Point(110, 308)
        Me.txtAlAdd2.Name = "txtAlAdd2"
        Me.txtAlAdd2.Size = New System.Drawing.Size(250, 20)
        Me.txtAlAdd2.TabIndex = 9
        '
        'txtAlAdd3
        '
        Me.txtAlAdd3.Location = New System.Drawing.Point(110, 332)
        Me.txtAlAdd3.Name = "txtAlAdd3"
        Me.txtAlAdd3.Size = New System.Drawing.Size(250, 20)
        Me.txtAlAdd3.TabIndex = 10
        '
        'lblAlTown
        '
        Me.lblAlTown.Location = New System.Drawing.Point(5, 359)
        Me.lblAlTown.Name = "lblAlTown"
        Me.lblAlTown.Text = "Town"
        Me.lblAlTown.AutoSize = True
        Me.lblAlTown.TabIndex = 11
        '
        'txtAlTown
        '
        Me.txtAlTown.Location = New System.Drawing.Point(110, 356)
        Me.txtAlTown.Name = "txtAlTown"
        Me.txtAlTown.Size = New System.Drawing.Size(250, 20)
        Me.txtAlTown.TabIndex = 12
        '
        'lblAlCounty
        '
        Me.lblAlCounty.Location = New System.Drawing.Point(5, 383)
        Me.lblAlCounty.Name = "lblAlCounty"
        Me.lblAlCounty.Text = "County"
        Me.lblAlCounty.AutoSize = True
        Me.lblAlCounty.TabIndex = 13
        '
        'txtAlCounty
        '
        Me.txtAlCounty.Location = New System.Drawing.Point(110, 380)
        Me.txtAlCounty.Name = "txtAlCounty"
        Me.txtAlCounty.Size = New System.Drawing.Size(250, 20)
        Me.txtAlCounty.TabIndex = 14
        '
        'lblAlPostCode
        '
        Me.lblAlPostCode.Location = New System.Drawing.Point(5, 407)
        Me.lblAlPostCode.Name = "lblAlPostCode"
        Me.lblAlPostCode.Text = "Post code"
        Me.lblAlPostCode.AutoSize = True
        Me.lblAlPostCode.TabIndex = 15
        '
        'txtAlPostCode
        '
        Me.txtAlPostCode.Location = New System.Drawing.Point(110, 404)
        Me.txtAlPostCode.Name = "txtAlPostCode"
        Me.txtAlPostCode.Size = New System.Drawing.Size(250, 20)
        Me.txtAlPostCode.TabIndex = 16
        '
        'lblAlCountry
        '
        Me.lblAlCountry.Location = New System.Drawing.Point(5, 431)
        Me.lblAlCountry.Name = "lblAlCountry"
        Me.lblAlCountry.Text = "Country"
        Me.lblAlCountry.AutoSize = True
        Me.lblAlCountry.TabIndex = 17
        '
        'txtAlCountry
        '
        Me.txtAlCountry.Location = New System.Drawing.Point(110, 428)
        Me.txtAlCountry.Name = "txtAlCountry"
        Me.txtAlCountry.Size = New System.Drawing.Size(250, 20)
        Me.txtAlCountry.TabIndex = 18
        '
        'lblAddressNotes
        '
        Me.lblAddressNotes.Location = New System.Drawing.Point(5, 455)
        Me.lblAddressNotes.Name = "lblAddressNotes"
        Me.lblAddressNotes.Text = "Notes"
        Me.lblAddressNotes.AutoSize = True
        Me.lblAddressNotes.TabIndex = 19
        '
        'txtAddressNotes
        '
        Me.txtAddressNotes.Location = New System.Drawing.Point(110, 452)
        Me.txtAddressNotes.Name = "txtAddressNotes"
        Me.txtAddressNotes.Size = New System.Drawing.Size(250, 60)
        Me.txtAddressNotes.Multiline = True
        Me.txtAddressNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtAddressNotes.TabIndex = 20
        '
        'btnAddEditAddress
        '
        Me.btnAddEditAddress.Location = New System.Drawing.Point(380, 212)
        Me.btnAddEditAddress.Name = "btnAddEditAddress"
        Me.btnAddEditAddress.Size = New System.Drawing.Size(100, 25)
        Me.btnAddEditAddress.Text = "Add"
        Me.btnAddEditAddress.UseVisualStyleBackColor = True
        Me.btnAddEditAddress.TabIndex = 21
        '
        'btnAddressReset
        '
        Me.btnAddressReset.Location = New System.Drawing.Point(380, 242)
        Me.btnAddressReset.Name = "btnAddressReset"
        Me.btnAddressReset.Size = New System.Drawing.Size(100, 25)
        Me.btnAddressReset.Text = "Reset"
        Me.btnAddressReset.UseVisualStyleBackColor = True
        Me.btnAddressReset.TabIndex = 22
        '
        'btnDeleteAddress
        '
        Me.btnDeleteAddress.Location = New System.Drawing.Point(380, 272)
        Me.btnDeleteAddress.Name = "btnDeleteAddress"
        Me.btnDeleteAddress.Size = New System.Drawing.Size(100, 25)
        Me.btnDeleteAddress.Text = "Delete"
        Me.btnDeleteAddress.UseVisualStyleBackColor = True
        Me.btnDeleteAddress.TabIndex = 23
        '
        'dgvContacts
        '
        Me.dgvContacts.Location = New System.Drawing.Point(5, 5)
        Me.dgvContacts.Name = "dgvContacts"
        Me.dgvContacts.Size = New System.Drawing.Size(485, 200)
        Me.dgvContacts.AllowUserToAddRows = False
        Me.dgvContacts.AllowUserToDeleteRows = False
        Me.dgvContacts.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvContacts.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvContacts.ReadOnly = True
        Me.dgvContacts.TabIndex = 0
        '
        'lblContactName
        '
        Me.lblContactName.Location = New System.Drawing.Point(5, 215)
        Me.lblContactName.Name = "lblContactName"
        Me.lblContactName.Text = "Name"
        Me.lblContactName.AutoSize = True
        Me.lblContactName.TabIndex = 1
        '
        'txtFullName
        '
        Me.txtFullName.Location = New System.Drawing.Point(110, 212)
        Me.txtFullName.Name = "txtFullName"
        Me.txtFullName.Size = New System.Drawing.Size(250, 20)
        Me.txtFullName.TabIndex = 2
        '
        'lblContactType
        '
        Me.lblContactType.Location = New System.Drawing.Point(5, 239)
        Me.lblContactType.Name = "lblContactType"
        Me.lblContactType.Text = "Contact type"
        Me.lblContactType.AutoSize = True
        Me.lblContactType.TabIndex = 3
        '
        'txtContactType
        '
        Me.txtContactType.Location = New System.Drawing.Point(110, 236)
        Me.txtContactType.Name = "txtContactType"
        Me.txtContactType.Size = New System.Drawing.Size(250, 20)
        Me.txtContactType.TabIndex = 4
        '
        'lblTelephone
        '
        Me.lblTelephone.Location = New System.Drawing.Point(5, 263)
        Me.lblTelephone.Name = "lblTelephone"
        Me.lblTelephone.Text = "Telephone"
        Me.lblTelephone.AutoSize = True
        Me.lblTelephone.TabIndex = 5
        '
        'txtTelephone
        '
        Me.txtTelephone.Location = New System.Drawing.Point(110, 260)
        Me.txtTelephone.Name = "txtTelephone"
        Me.txtTelephone.Size = New System.Drawing.Size(250, 20)
        Me.txtTelephone.TabIndex = 6
        '
        'lblMobile
        '
        Me.lblMobile.Location = New System.Drawing.Point(5, 287)
        Me.lblMobile.Name = "lblMobile"
        Me.lblMobile.Text = "Mobile"
        Me.lblMobile.AutoSize = True
        Me.lblMobile.TabIndex = 7
        '
        'txtMobile
        '
        Me.txtMobile.Location = New System.Drawing.Point(110, 284)
        Me.txtMobile.Name = "txtMobile"
        Me.txtMobile.Size = New System.Drawing.Size(250, 20)
        Me.txtMobile.TabIndex = 8
        '
        'lblContactEmail
        '
        Me.lblContactEmail.Location = New System.Drawing.Point(5, 311)
        Me.lblContactEmail.Name = "lblContactEmail"
        Me.lblContactEmail.Text = "E-mail"
        Me.lblContactEmail.AutoSize = True
        Me.lblContactEmail.TabIndex = 9
        '
        'txtContactEmail
        '
        Me.txtContactEmail.Location = New System.Drawing.Point(110, 308)
        Me.txtContactEmail.Name = "txtContactEmail"
        Me.txtContactEmail.Size = New System.Drawing.Size(250, 20)
        Me.txtContactEmail.TabIndex = 10
        '
        'lblContactWebsite
        '
        Me.lblContactWebsite.Location = New System.Drawing.Point(5, 335)
        Me.lblContactWebsite.Name = "lblContactWebsite"
        Me.lblContactWebsite.Text = "Website"
        Me.lblContactWebsite.AutoSize = True
        Me.lblContactWebsite.TabIndex = 11
        '
        'txtContactWebsite
        '
        Me.txtContactWebsite.Location = New System.Drawing.Point(110, 332)
        Me.txtContactWebsite.Name = "txtContactWebsite"
        Me.txtContactWebsite.Size = New System.Drawing.Size(250, 20)
        Me.txtContactWebsite.TabIndex = 12
        '
        'lblContactNotes
        '
        Me.lblContactNotes.Location = New System.Drawing.Point(5, 359)
        Me.lblContactNotes.Name = "lblContactNotes"
        Me.lblContactNotes.Text = "Notes"
        Me.lblContactNotes.AutoSize = True
        Me.lblContactNotes.TabIndex = 13
        '
        'txtContactNotes
        '
        Me.txtContactNotes.Location = New System.Drawing.Point(110, 356)
        Me.txtContactNotes.Name = "txtContactNotes"
        Me.txtContactNotes.Size = New System.Drawing.Size(250, 60)
        Me.txtContactNotes.Multiline = True
        Me.txtContactNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtContactNotes.TabIndex = 14
        '
        'lblEmailContactfor
        '
        Me.lblEmailContactfor.Location = New System.Drawing.Point(5, 422)
        Me.lblEmailContactfor.Name = "lblEmailContactfor"
        Me.lblEmailContactfor.Text = "E-mail this contact with:"
        Me.lblEmailContactfor.AutoSize = True
        Me.lblEmailContactfor.TabIndex = 15
        '
        'chkQuotation
        '
        Me.chkQuotation.Location = New System.Drawing.Point(5, 442)
        Me.chkQuotation.Name = "chkQuotation"
        Me.chkQuotation.Text = "Quotations"
        Me.chkQuotation.AutoSize = True
        Me.chkQuotation.UseVisualStyleBackColor = True
        Me.chkQuotation.TabIndex = 16
        '
        'chkOrder
        '
        Me.chkOrder.Location = New System.Drawing.Point(100, 442)
        Me.chkOrder.Name = "chkOrder"
        Me.chkOrder.Text = "Orders"
        Me.chkOrder.AutoSize = True
        Me.chkOrder.UseVisualStyleBackColor = True
        Me.chkOrder.TabIndex = 17
        '
        'chkCertificate
        '
        Me.chkCertificate.Location = New System.Drawing.Point(195, 442)
        Me.chkCertificate.Name = "chkCertificate"
        Me.chkCertificate.Text = "Certificates"
        Me.chkCertificate.AutoSize = True
        Me.chkCertificate.UseVisualStyleBackColor = True
        Me.chkCertificate.TabIndex = 18
        '
        'chkDispatch
        '
        Me.chkDispatch.Location = New System.Drawing.Point(290, 442)
        Me.chkDispatch.Name = "chkDispatch"
        Me.chkDispatch.Text = "Delivery notes"
        Me.chkDispatch.AutoSize = True
        Me.chkDispatch.UseVisualStyleBackColor = True
        Me.chkDispatch.TabIndex = 19
        '
        'chkInvoice
        '
        Me.chkInvoice.Location = New System.Drawing.Point(385, 442)
        Me.chkInvoice.Name = "chkInvoice"
        Me.chkInvoice.Text = "Invoices"
        Me.chkInvoice.AutoSize = True
        Me.chkInvoice.UseVisualStyleBackColor = True
        Me.chkInvoice.TabIndex = 20
        '
        'btnAddUpdateContact
        '
        Me.btnAddUpdateContact.Location = New System.Drawing.Point(380, 212)
        Me.btnAddUpdateContact.Name = "btnAddUpdateContact"
        Me.btnAddUpdateContact.Size = New System.Drawing.Size(100, 25)
        Me.btnAddUpdateContact.Text = "Add"
        Me.btnAddUpdateContact.UseVisualStyleBackColor = True
        Me.btnAddUpdateContact.TabIndex = 21
        '
        'btnResetContacts
        '
        Me.btnResetContacts.Location = New System.Drawing.Point(380, 242)
        Me.btnResetContacts.Name = "btnResetContacts"
        Me.btnResetContacts.Size = New System.Drawing.Size(100, 25)
        Me.btnResetContacts.Text = "Reset"
        Me.btnResetContacts.UseVisualStyleBackColor = True
        Me.btnResetContacts.TabIndex = 22
        '
        'btnDeleteContact
        '
        Me.btnDeleteContact.Location = New System.Drawing.Point(380, 272)
        Me.btnDeleteContact.Name = "btnDeleteContact"
        Me.btnDeleteContact.Size = New System.Drawing.Size(100, 25)
        Me.btnDeleteContact.Text = "Delete"
        Me.btnDeleteContact.UseVisualStyleBackColor = True
        Me.btnDeleteContact.TabIndex = 23
        '
        'chkAccClosed
        '
        Me.chkAccClosed.Location = New System.Drawing.Point(6, 6)
        Me.chkAccClosed.Name = "chkAccClosed"
        Me.chkAccClosed.Text = "Show closed accounts"
        Me.chkAccClosed.AutoSize = True
        Me.chkAccClosed.UseVisualStyleBackColor = True
        Me.chkAccClosed.TabIndex = 0
        '
        'dgvCompany
        '
        Me.dgvCompany.Location = New System.Drawing.Point(6, 30)
        Me.dgvCompany.Name = "dgvCompany"
        Me.dgvCompany.Size = New System.Drawing.Size(1240, 570)
        Me.dgvCompany.AllowUserToAddRows = False
        Me.dgvCompany.AllowUserToDeleteRows = False
        Me.dgvCompany.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvCompany.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvCompany.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvCompany.ReadOnly = True
        Me.dgvCompany.TabIndex = 1
        '
        'lblSageDB
        '
        Me.lblSageDB.Location = New System.Drawing.Point(6, 6)
        Me.lblSageDB.Name = "lblSageDB"
        Me.lblSageDB.Text = "Sage customers not in Valdavia: the ticked ones are added"
        Me.lblSageDB.AutoSize = True
        Me.lblSageDB.TabIndex = 0
        '
        'dgvCTA
        '
        Me.dgvCTA.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colCB, Me.colAccRef, Me.colName, Me.colAdd1, Me.colAdd2, Me.colAdd3, Me.colAdd4, Me.colAdd5, Me.colTel, Me.colFax, Me.colEmail, Me.colWeb, Me.colBal, Me.colCreditLimit})
        Me.dgvCTA.Location = New System.Drawing.Point(6, 26)
        Me.dgvCTA.Name = "dgvCTA"
        Me.dgvCTA.Size = New System.Drawing.Size(1240, 330)
        Me.dgvCTA.AllowUserToAddRows = False
        Me.dgvCTA.AllowUserToDeleteRows = False
        Me.dgvCTA.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvCTA.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvCTA.TabIndex = 1
        '
        'btnAddSageCustomers
        '
        Me.btnAddSageCustomers.Location = New System.Drawing.Point(6, 362)
        Me.btnAddSageCustomers.Name = "btnAddSageCustomers"
        Me.btnAddSageCustomers.Size = New System.Drawing.Size(160, 25)
        Me.btnAddSageCustomers.Text = "Add Sage customers"
        Me.btnAddSageCustomers.UseVisualStyleBackColor = True
        Me.btnAddSageCustomers.TabIndex = 2
        '
        'pbrSage
        '
        Me.pbrSage.Location = New System.Drawing.Point(172, 364)
        Me.pbrSage.Name = "pbrSage"
        Me.pbrSage.Size = New System.Drawing.Size(400, 20)
        Me.pbrSage.TabIndex = 3
        '
        'dgvSage
        '
        Me.dgvSage.Location = New System.Drawing.Point(6, 392)
        Me.dgvSage.Name = "dgvSage"
        Me.dgvSage.Size = New System.Drawing.Size(615, 205)
        Me.dgvSage.AllowUserToAddRows = False
        Me.dgvSage.AllowUserToDeleteRows = False
        Me.dgvSage.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvSage.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvSage.ReadOnly = True
        Me.dgvSage.TabIndex = 4
        '
        'dgvDPXCustomers
        '
        Me.dgvDPXCustomers.Location = New System.Drawing.Point(630, 392)
        Me.dgvDPXCustomers.Name = "dgvDPXCustomers"
        Me.dgvDPXCustomers.Size = New System.Drawing.Size(616, 205)
        Me.dgvDPXCustomers.AllowUserToAddRows = False
        Me.dgvDPXCustomers.AllowUserToDeleteRows = False
        Me.dgvDPXCustomers.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDPXCustomers.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvDPXCustomers.ReadOnly = True
        Me.dgvDPXCustomers.TabIndex = 5
        '
        'colCB
        '
        Me.colCB.HeaderText = "Add"
        Me.colCB.Name = "colCB"
        Me.colCB.Width = 40
        '
        'colAccRef
        '
        Me.colAccRef.HeaderText = "Account"
        Me.colAccRef.Name = "colAccRef"
        '
        'colName
        '
        Me.colName.HeaderText = "Name"
        Me.colName.Name = "colName"
        '
        'colAdd1
        '
        Me.colAdd1.HeaderText = "Address 1"
        Me.colAdd1.Name = "colAdd1"
        '
        'colAdd2
        '
        Me.colAdd2.HeaderText = "Address 2"
        Me.colAdd2.Name = "colAdd2"
        '
        'colAdd3
        '
        Me.colAdd3.HeaderText = "Address 3"
        Me.colAdd3.Name = "colAdd3"
        '
        'colAdd4
        '
        Me.colAdd4.HeaderText = "Address 4"
        Me.colAdd4.Name = "colAdd4"
        '
        'colAdd5
        '
        Me.colAdd5.HeaderText = "Address 5"
        Me.colAdd5.Name = "colAdd5"
        '
        'colTel
        '
        Me.colTel.HeaderText = "Telephone"
        Me.colTel.Name = "colTel"
        '
        'colFax
        '
        Me.colFax.HeaderText = "Fax"
        Me.colFax.Name = "colFax"
        '
        'colEmail
        '
        Me.colEmail.HeaderText = "E-mail"
        Me.colEmail.Name = "colEmail"
        '
        'colWeb
        '
        Me.colWeb.HeaderText = "Website"
        Me.colWeb.Name = "colWeb"
        '
        'colBal
        '
        Me.colBal.HeaderText = "Balance"
        Me.colBal.Name = "colBal"
        '
        'colCreditLimit
        '
        Me.colCreditLimit.HeaderText = "Credit Limit"
        Me.colCreditLimit.Name = "colCreditLimit"
        '
        'tmrSaved
        '
        Me.tmrSaved.Interval = 1500
        '
        'tmrSage
        '
        Me.tmrSage.Interval = 500
        '
        'tmrHighLight
        '
        Me.tmrHighLight.Interval = 100
        '
        'tmrAttachPDFtoEmail
        '
        Me.tmrAttachPDFtoEmail.Interval = 1000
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
        'frmCompany
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1270, 690)
        Me.Controls.Add(Me.pnlSaved)
        Me.Controls.Add(Me.tabCompany)
        Me.Controls.Add(Me.btnAddUpdate)
        Me.Controls.Add(Me.btnReset)
        Me.Controls.Add(Me.btnCloseAccount)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.chkDuplicate)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.chkPrintPreview)
        Me.Controls.Add(Me.btnEmailPDF)
        Me.Controls.Add(Me.btnCSV)
        Me.Controls.Add(Me.btnReport)
        Me.Controls.Add(Me.btnAttachments)
        Me.Controls.Add(Me.btnAICompany)
        Me.Controls.Add(Me.btnTest)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.lblDelete)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmCompany"
        Me.Text = "Add / Edit Customers"
        Me.pnlSaved.ResumeLayout(False)
        Me.pnlSaved.PerformLayout()
        Me.tabCompany.ResumeLayout(False)
        Me.tbpAddEdit.ResumeLayout(False)
        Me.tbpAddEdit.PerformLayout()
        Me.tabList.ResumeLayout(False)
        Me.tabList.PerformLayout()
        Me.tabSageTransfer.ResumeLayout(False)
        Me.tabSageTransfer.PerformLayout()
        Me.pnlSearch.ResumeLayout(False)
        Me.tabCoyDetails.ResumeLayout(False)
        Me.tabAccountDetails.ResumeLayout(False)
        Me.tabAccountDetails.PerformLayout()
        Me.tabAddresses.ResumeLayout(False)
        Me.tabAddresses.PerformLayout()
        Me.tabContacts.ResumeLayout(False)
        Me.tabContacts.PerformLayout()
        Me.pnlAccountsPassword.ResumeLayout(False)
        Me.pnlAccountsPassword.PerformLayout()
        Me.pnlAccountDetails.ResumeLayout(False)
        Me.pnlAccountDetails.PerformLayout()
        CType(Me.picLock, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvAddress, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvContacts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvCompany, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvCTA, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvSage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvDPXCustomers, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents tabCompany As Windows.Forms.TabControl
    Friend WithEvents tbpAddEdit As Windows.Forms.TabPage
    Friend WithEvents tabList As Windows.Forms.TabPage
    Friend WithEvents txtAddL1 As Windows.Forms.TextBox
    Friend WithEvents txtAccNo As Windows.Forms.TextBox
    Friend WithEvents txtCompanyName As Windows.Forms.TextBox
    Friend WithEvents txtFax As Windows.Forms.TextBox
    Friend WithEvents txtPhone2 As Windows.Forms.TextBox
    Friend WithEvents txtPhone1 As Windows.Forms.TextBox
    Friend WithEvents txtCountry As Windows.Forms.TextBox
    Friend WithEvents txtPostCode As Windows.Forms.TextBox
    Friend WithEvents txtCounty As Windows.Forms.TextBox
    Friend WithEvents txtTown As Windows.Forms.TextBox
    Friend WithEvents txtAddL3 As Windows.Forms.TextBox
    Friend WithEvents txtAddL2 As Windows.Forms.TextBox
    Friend WithEvents ckbCOC As Windows.Forms.CheckBox
    Friend WithEvents dgvCompany As Windows.Forms.DataGridView
    Friend WithEvents txtCoyID As Windows.Forms.TextBox
    Friend WithEvents btnAddUpdate As Windows.Forms.Button
    Friend WithEvents lblAccNo As Windows.Forms.Label
    Friend WithEvents lblCustomer As Windows.Forms.Label
    Friend WithEvents lblCountry As Windows.Forms.Label
    Friend WithEvents lblPostCode As Windows.Forms.Label
    Friend WithEvents lblCounty As Windows.Forms.Label
    Friend WithEvents lblTown As Windows.Forms.Label
    Friend WithEvents lblAddress As Windows.Forms.Label
    Friend WithEvents txtWebsite As Windows.Forms.TextBox
    Friend WithEvents txtEmail As Windows.Forms.TextBox
    Friend WithEvents btnReset As Windows.Forms.Button
    Friend WithEvents txtRecID As Windows.Forms.TextBox
    Friend WithEvents lblPhone1 As Windows.Forms.Label
    Friend WithEvents txtContact As Windows.Forms.TextBox
    Friend WithEvents lblContact As Windows.Forms.Label
    Friend WithEvents lblWebsite As Windows.Forms.Label
    Friend WithEvents lblEmail As Windows.Forms.Label
    Friend WithEvents lblFax As Windows.Forms.Label
    Friend WithEvents lblPhone2 As Windows.Forms.Label
    Friend WithEvents tabCoyDetails As Windows.Forms.TabControl
    Friend WithEvents tabAccountDetails As Windows.Forms.TabPage
    Friend WithEvents lblLastOrder As Windows.Forms.Label
    Friend WithEvents txtLastOrder As Windows.Forms.TextBox
    Friend WithEvents ckbStop As Windows.Forms.CheckBox
    Friend WithEvents txtVatNo As Windows.Forms.TextBox
    Friend WithEvents lblVATNo As Windows.Forms.Label
    Friend WithEvents txtSortCode As Windows.Forms.TextBox
    Friend WithEvents txtBankAccNo As Windows.Forms.TextBox
    Friend WithEvents lblSortCode As Windows.Forms.Label
    Friend WithEvents lblBacsAccNo As Windows.Forms.Label
    Friend WithEvents lblMinCharge As Windows.Forms.Label
    Friend WithEvents lblCreditLimit As Windows.Forms.Label
    Friend WithEvents txtMinCharge As Windows.Forms.TextBox
    Friend WithEvents txtCreditLimit As Windows.Forms.TextBox
    Friend WithEvents btnSameAsMainAddress As Windows.Forms.Button
    Friend WithEvents txtAccCountry As Windows.Forms.TextBox
    Friend WithEvents txtAccPostCode As Windows.Forms.TextBox
    Friend WithEvents txtAccCounty As Windows.Forms.TextBox
    Friend WithEvents txtAccTown As Windows.Forms.TextBox
    Friend WithEvents txtAccAdd3 As Windows.Forms.TextBox
    Friend WithEvents txtAccAdd2 As Windows.Forms.TextBox
    Friend WithEvents txtAccAdd1 As Windows.Forms.TextBox
    Friend WithEvents tabAddresses As Windows.Forms.TabPage
    Friend WithEvents lblNextApprovalDate As Windows.Forms.Label
    Friend WithEvents txtNextApprovalDate As Windows.Forms.TextBox
    Friend WithEvents lblApprovedDate As Windows.Forms.Label
    Friend WithEvents txtApprovedDate As Windows.Forms.TextBox
    Friend WithEvents lblApprovedBy As System.Windows.Forms.Label
End Class
