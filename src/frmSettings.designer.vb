Partial Class frmSettings
    Inherits System.Windows.Forms.Form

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
