<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class mdiValdavia
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(mdiValdavia))
        Me.MenuStrip = New System.Windows.Forms.MenuStrip()
        Me.FileMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.LogOutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEmailInv = New System.Windows.Forms.ToolStripMenuItem()
        Me.StartQuickBookToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmCustomer = New System.Windows.Forms.ToolStripMenuItem()
        Me.SuppliersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.PartsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.FinishesSpecificationsProcessesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DepartmentsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.JobTurnaroundUrgencyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuAttached = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmSystemAdmin = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPrinterSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.BackgroundToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReportsMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmAllReports = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tcbReports = New System.Windows.Forms.ToolStripComboBox()
        Me.tsmOnlineReports = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmNCRAIReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmTurnover = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmWFC = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmDatabase = New System.Windows.Forms.ToolStripMenuItem()
        Me.BackUpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmTrainingDB = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmPrintDocuments = New System.Windows.Forms.ToolStripMenuItem()
        Me.tscPrintDocuments = New System.Windows.Forms.ToolStripComboBox()
        Me.tsmWebApps = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmSE = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmPE = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmPerform = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmArchive = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmNotes = New System.Windows.Forms.ToolStripMenuItem()
        Me.SearchToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContactsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.JobTrackingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WhatsNewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmChatGPT = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmRustDesk = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmSupport = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmUpdateCheck = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsm64bit = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmDBStatus = New System.Windows.Forms.ToolStripTextBox()
        Me.tsmTrialVersion = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmLocal = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmArchiveData = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnlModules = New System.Windows.Forms.Panel()
        Me.picSample = New System.Windows.Forms.PictureBox()
        Me.btnSQL = New System.Windows.Forms.Button()
        Me.btnTracking = New System.Windows.Forms.Button()
        Me.btnMachine = New System.Windows.Forms.Button()
        Me.btnInvoice = New System.Windows.Forms.Button()
        Me.btnPurchase = New System.Windows.Forms.Button()
        Me.btnStock = New System.Windows.Forms.Button()
        Me.btnChemical = New System.Windows.Forms.Button()
        Me.btnQuality = New System.Windows.Forms.Button()
        Me.btnDispatch = New System.Windows.Forms.Button()
        Me.btnOrders = New System.Windows.Forms.Button()
        Me.btnQuotation = New System.Windows.Forms.Button()
        Me.stsValdavia = New System.Windows.Forms.StatusStrip()
        Me.tssBuild = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tssPrinter = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tmrReport = New System.Windows.Forms.Timer(Me.components)
        Me.sfdFiles = New System.Windows.Forms.SaveFileDialog()
        Me.tmrUpdateCheck = New System.Windows.Forms.Timer(Me.components)
        Me.tmrChildUpdate = New System.Windows.Forms.Timer(Me.components)
        Me.tmrConnection = New System.Windows.Forms.Timer(Me.components)
        Me.tmrDeleteDataFile = New System.Windows.Forms.Timer(Me.components)
        Me.tmrDeleteCSV = New System.Windows.Forms.Timer(Me.components)
        Me.MenuStrip.SuspendLayout()
        Me.pnlModules.SuspendLayout()
        CType(Me.picSample, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.stsValdavia.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip
        '
        Me.MenuStrip.BackColor = System.Drawing.SystemColors.ControlLight
        Me.MenuStrip.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileMenu, Me.EditMenu, Me.mnuSettings, Me.ReportsMenu, Me.tsmDatabase, Me.SearchToolStripMenuItem, Me.HelpMenu, Me.tsmDBStatus, Me.tsmTrialVersion, Me.tsmLocal, Me.tsmArchiveData})
        Me.MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Padding = New System.Windows.Forms.Padding(3, 1, 0, 1)
        Me.MenuStrip.Size = New System.Drawing.Size(1421, 24)
        Me.MenuStrip.TabIndex = 5
        Me.MenuStrip.Text = "MenuStrip"
        '
        'FileMenu
        '
        Me.FileMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator4, Me.LogOutToolStripMenuItem, Me.ToolStripSeparator5, Me.tsmPrint, Me.mnuEmailInv, Me.StartQuickBookToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.FileMenu.ImageTransparentColor = System.Drawing.SystemColors.ActiveBorder
        Me.FileMenu.Name = "FileMenu"
        Me.FileMenu.Size = New System.Drawing.Size(37, 22)
        Me.FileMenu.Text = "&File"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(156, 6)
        '
        'LogOutToolStripMenuItem
        '
        Me.LogOutToolStripMenuItem.Image = CType(resources.GetObject("LogOutToolStripMenuItem.Image"), System.Drawing.Image)
        Me.LogOutToolStripMenuItem.Name = "LogOutToolStripMenuItem"
        Me.LogOutToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.LogOutToolStripMenuItem.Text = "Log Out"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(156, 6)
        '
        'tsmPrint
        '
        Me.tsmPrint.Image = CType(resources.GetObject("tsmPrint.Image"), System.Drawing.Image)
        Me.tsmPrint.Name = "tsmPrint"
        Me.tsmPrint.Size = New System.Drawing.Size(159, 22)
        Me.tsmPrint.Text = "Print"
        '
        'mnuEmailInv
        '
        Me.mnuEmailInv.Image = CType(resources.GetObject("mnuEmailInv.Image"), System.Drawing.Image)
        Me.mnuEmailInv.Name = "mnuEmailInv"
        Me.mnuEmailInv.Size = New System.Drawing.Size(159, 22)
        Me.mnuEmailInv.Text = "Email Invoices"
        '
        'StartQuickBookToolStripMenuItem
        '
        Me.StartQuickBookToolStripMenuItem.Enabled = False
        Me.StartQuickBookToolStripMenuItem.Image = CType(resources.GetObject("StartQuickBookToolStripMenuItem.Image"), System.Drawing.Image)
        Me.StartQuickBookToolStripMenuItem.Name = "StartQuickBookToolStripMenuItem"
        Me.StartQuickBookToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.StartQuickBookToolStripMenuItem.Text = "Start QuickBook"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Image = CType(resources.GetObject("ExitToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.ExitToolStripMenuItem.Text = "E&xit"
        '
        'EditMenu
        '
        Me.EditMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmCustomer, Me.SuppliersToolStripMenuItem, Me.ToolStripSeparator7, Me.PartsToolStripMenuItem, Me.ToolStripSeparator6, Me.FinishesSpecificationsProcessesToolStripMenuItem, Me.DepartmentsToolStripMenuItem, Me.JobTurnaroundUrgencyToolStripMenuItem, Me.ToolStripMenuItem1, Me.mnuAttached})
        Me.EditMenu.Name = "EditMenu"
        Me.EditMenu.Size = New System.Drawing.Size(39, 22)
        Me.EditMenu.Text = "&Edit"
        '
        'tsmCustomer
        '
        Me.tsmCustomer.Image = CType(resources.GetObject("tsmCustomer.Image"), System.Drawing.Image)
        Me.tsmCustomer.Name = "tsmCustomer"
        Me.tsmCustomer.Size = New System.Drawing.Size(262, 22)
        Me.tsmCustomer.Text = "Customers"
        '
        'SuppliersToolStripMenuItem
        '
        Me.SuppliersToolStripMenuItem.Image = CType(resources.GetObject("SuppliersToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SuppliersToolStripMenuItem.Name = "SuppliersToolStripMenuItem"
        Me.SuppliersToolStripMenuItem.Size = New System.Drawing.Size(262, 22)
        Me.SuppliersToolStripMenuItem.Text = "Suppliers"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(259, 6)
        '
        'PartsToolStripMenuItem
        '
        Me.PartsToolStripMenuItem.Image = CType(resources.GetObject("PartsToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PartsToolStripMenuItem.Name = "PartsToolStripMenuItem"
        Me.PartsToolStripMenuItem.Size = New System.Drawing.Size(262, 22)
        Me.PartsToolStripMenuItem.Text = "Parts"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(259, 6)
        '
        'FinishesSpecificationsProcessesToolStripMenuItem
        '
        Me.FinishesSpecificationsProcessesToolStripMenuItem.Image = CType(resources.GetObject("FinishesSpecificationsProcessesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.FinishesSpecificationsProcessesToolStripMenuItem.Name = "FinishesSpecificationsProcessesToolStripMenuItem"
        Me.FinishesSpecificationsProcessesToolStripMenuItem.Size = New System.Drawing.Size(262, 22)
        Me.FinishesSpecificationsProcessesToolStripMenuItem.Text = "Finishes, Specifications && Processes"
        '
        'DepartmentsToolStripMenuItem
        '
        Me.DepartmentsToolStripMenuItem.Image = CType(resources.GetObject("DepartmentsToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DepartmentsToolStripMenuItem.Name = "DepartmentsToolStripMenuItem"
        Me.DepartmentsToolStripMenuItem.Size = New System.Drawing.Size(262, 22)
        Me.DepartmentsToolStripMenuItem.Text = "Process Lines / Departments"
        '
        'JobTurnaroundUrgencyToolStripMenuItem
        '
        Me.JobTurnaroundUrgencyToolStripMenuItem.Image = CType(resources.GetObject("JobTurnaroundUrgencyToolStripMenuItem.Image"), System.Drawing.Image)
        Me.JobTurnaroundUrgencyToolStripMenuItem.Name = "JobTurnaroundUrgencyToolStripMenuItem"
        Me.JobTurnaroundUrgencyToolStripMenuItem.Size = New System.Drawing.Size(262, 22)
        Me.JobTurnaroundUrgencyToolStripMenuItem.Text = "Job Turnaround / Urgency"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(259, 6)
        '
        'mnuAttached
        '
        Me.mnuAttached.Image = CType(resources.GetObject("mnuAttached.Image"), System.Drawing.Image)
        Me.mnuAttached.Name = "mnuAttached"
        Me.mnuAttached.Size = New System.Drawing.Size(262, 22)
        Me.mnuAttached.Text = "Attached Documents"
        '
        'mnuSettings
        '
        Me.mnuSettings.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmSystemAdmin, Me.mnuPrinterSettings, Me.BackgroundToolStripMenuItem})
        Me.mnuSettings.Name = "mnuSettings"
        Me.mnuSettings.Size = New System.Drawing.Size(61, 22)
        Me.mnuSettings.Text = "&Settings"
        '
        'tsmSystemAdmin
        '
        Me.tsmSystemAdmin.Image = CType(resources.GetObject("tsmSystemAdmin.Image"), System.Drawing.Image)
        Me.tsmSystemAdmin.Name = "tsmSystemAdmin"
        Me.tsmSystemAdmin.Size = New System.Drawing.Size(195, 22)
        Me.tsmSystemAdmin.Text = "System Administration"
        '
        'mnuPrinterSettings
        '
        Me.mnuPrinterSettings.Image = CType(resources.GetObject("mnuPrinterSettings.Image"), System.Drawing.Image)
        Me.mnuPrinterSettings.Name = "mnuPrinterSettings"
        Me.mnuPrinterSettings.Size = New System.Drawing.Size(195, 22)
        Me.mnuPrinterSettings.Text = "Output Printer Settings"
        '
        'BackgroundToolStripMenuItem
        '
        Me.BackgroundToolStripMenuItem.Image = CType(resources.GetObject("BackgroundToolStripMenuItem.Image"), System.Drawing.Image)
        Me.BackgroundToolStripMenuItem.Name = "BackgroundToolStripMenuItem"
        Me.BackgroundToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.BackgroundToolStripMenuItem.Text = "Background"
        '
        'ReportsMenu
        '
        Me.ReportsMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmAllReports, Me.ToolStripSeparator1, Me.tcbReports, Me.tsmOnlineReports, Me.tsmNCRAIReport, Me.tsmTurnover, Me.ToolStripSeparator3, Me.tsmWFC})
        Me.ReportsMenu.Name = "ReportsMenu"
        Me.ReportsMenu.Size = New System.Drawing.Size(59, 22)
        Me.ReportsMenu.Text = "&Reports"
        '
        'tsmAllReports
        '
        Me.tsmAllReports.Image = CType(resources.GetObject("tsmAllReports.Image"), System.Drawing.Image)
        Me.tsmAllReports.Name = "tsmAllReports"
        Me.tsmAllReports.Size = New System.Drawing.Size(250, 22)
        Me.tsmAllReports.Text = "Business Objects Report Manager"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(247, 6)
        '
        'tcbReports
        '
        Me.tcbReports.Name = "tcbReports"
        Me.tcbReports.Size = New System.Drawing.Size(170, 23)
        Me.tcbReports.Text = "Select"
        '
        'tsmOnlineReports
        '
        Me.tsmOnlineReports.Image = CType(resources.GetObject("tsmOnlineReports.Image"), System.Drawing.Image)
        Me.tsmOnlineReports.Name = "tsmOnlineReports"
        Me.tsmOnlineReports.Size = New System.Drawing.Size(250, 22)
        Me.tsmOnlineReports.Text = "Valdavia Report Library"
        '
        'tsmNCRAIReport
        '
        Me.tsmNCRAIReport.Image = CType(resources.GetObject("tsmNCRAIReport.Image"), System.Drawing.Image)
        Me.tsmNCRAIReport.Name = "tsmNCRAIReport"
        Me.tsmNCRAIReport.Size = New System.Drawing.Size(250, 22)
        Me.tsmNCRAIReport.Text = "NCR AI Analysis Report"
        '
        'tsmTurnover
        '
        Me.tsmTurnover.Image = CType(resources.GetObject("tsmTurnover.Image"), System.Drawing.Image)
        Me.tsmTurnover.Name = "tsmTurnover"
        Me.tsmTurnover.Size = New System.Drawing.Size(250, 22)
        Me.tsmTurnover.Text = "Quick Sales Analysis"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(247, 6)
        '
        'tsmWFC
        '
        Me.tsmWFC.Image = CType(resources.GetObject("tsmWFC.Image"), System.Drawing.Image)
        Me.tsmWFC.Name = "tsmWFC"
        Me.tsmWFC.Size = New System.Drawing.Size(250, 22)
        Me.tsmWFC.Text = "Work Flow Capacities"
        '
        'tsmDatabase
        '
        Me.tsmDatabase.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BackUpToolStripMenuItem, Me.ToolStripSeparator2, Me.tsmTrainingDB, Me.tsmPrintDocuments, Me.tsmWebApps, Me.tsmSE, Me.tsmPE, Me.tsmPerform, Me.tsmArchive, Me.tsmNotes})
        Me.tsmDatabase.Name = "tsmDatabase"
        Me.tsmDatabase.Size = New System.Drawing.Size(47, 22)
        Me.tsmDatabase.Text = "&Tools"
        '
        'BackUpToolStripMenuItem
        '
        Me.BackUpToolStripMenuItem.Image = CType(resources.GetObject("BackUpToolStripMenuItem.Image"), System.Drawing.Image)
        Me.BackUpToolStripMenuItem.Name = "BackUpToolStripMenuItem"
        Me.BackUpToolStripMenuItem.Size = New System.Drawing.Size(207, 22)
        Me.BackUpToolStripMenuItem.Text = "Back Up Database"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(204, 6)
        '
        'tsmTrainingDB
        '
        Me.tsmTrainingDB.CheckOnClick = True
        Me.tsmTrainingDB.Image = CType(resources.GetObject("tsmTrainingDB.Image"), System.Drawing.Image)
        Me.tsmTrainingDB.Name = "tsmTrainingDB"
        Me.tsmTrainingDB.Size = New System.Drawing.Size(207, 22)
        Me.tsmTrainingDB.Text = "Training Database"
        '
        'tsmPrintDocuments
        '
        Me.tsmPrintDocuments.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tscPrintDocuments})
        Me.tsmPrintDocuments.Image = CType(resources.GetObject("tsmPrintDocuments.Image"), System.Drawing.Image)
        Me.tsmPrintDocuments.Name = "tsmPrintDocuments"
        Me.tsmPrintDocuments.Size = New System.Drawing.Size(207, 22)
        Me.tsmPrintDocuments.Text = "Print Documents"
        '
        'tscPrintDocuments
        '
        Me.tscPrintDocuments.Name = "tscPrintDocuments"
        Me.tscPrintDocuments.Size = New System.Drawing.Size(121, 23)
        Me.tscPrintDocuments.Text = "Select"
        '
        'tsmWebApps
        '
        Me.tsmWebApps.Image = CType(resources.GetObject("tsmWebApps.Image"), System.Drawing.Image)
        Me.tsmWebApps.Name = "tsmWebApps"
        Me.tsmWebApps.Size = New System.Drawing.Size(207, 22)
        Me.tsmWebApps.Text = "Valdavia Web Apps"
        '
        'tsmSE
        '
        Me.tsmSE.Image = CType(resources.GetObject("tsmSE.Image"), System.Drawing.Image)
        Me.tsmSE.Name = "tsmSE"
        Me.tsmSE.Size = New System.Drawing.Size(207, 22)
        Me.tsmSE.Text = "Surface Engine"
        '
        'tsmPE
        '
        Me.tsmPE.Image = CType(resources.GetObject("tsmPE.Image"), System.Drawing.Image)
        Me.tsmPE.Name = "tsmPE"
        Me.tsmPE.Size = New System.Drawing.Size(207, 22)
        Me.tsmPE.Text = "Process Engine"
        '
        'tsmPerform
        '
        Me.tsmPerform.Image = CType(resources.GetObject("tsmPerform.Image"), System.Drawing.Image)
        Me.tsmPerform.Name = "tsmPerform"
        Me.tsmPerform.Size = New System.Drawing.Size(207, 22)
        Me.tsmPerform.Text = "System Performance Test"
        '
        'tsmArchive
        '
        Me.tsmArchive.CheckOnClick = True
        Me.tsmArchive.Image = CType(resources.GetObject("tsmArchive.Image"), System.Drawing.Image)
        Me.tsmArchive.Name = "tsmArchive"
        Me.tsmArchive.Size = New System.Drawing.Size(207, 22)
        Me.tsmArchive.Text = "Open Archive Data"
        '
        'tsmNotes
        '
        Me.tsmNotes.Image = My.Resources.Resources.notes1
        Me.tsmNotes.Name = "tsmNotes"
        Me.tsmNotes.Size = New System.Drawing.Size(207, 22)
        Me.tsmNotes.Text = "Notes"
        '
        'SearchToolStripMenuItem
        '
        Me.SearchToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ContactsToolStripMenuItem, Me.JobTrackingToolStripMenuItem})
        Me.SearchToolStripMenuItem.Name = "SearchToolStripMenuItem"
        Me.SearchToolStripMenuItem.Size = New System.Drawing.Size(54, 22)
        Me.SearchToolStripMenuItem.Text = "Sear&ch"
        '
        'ContactsToolStripMenuItem
        '
        Me.ContactsToolStripMenuItem.Image = CType(resources.GetObject("ContactsToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ContactsToolStripMenuItem.Name = "ContactsToolStripMenuItem"
        Me.ContactsToolStripMenuItem.Size = New System.Drawing.Size(140, 22)
        Me.ContactsToolStripMenuItem.Text = "Contacts"
        '
        'JobTrackingToolStripMenuItem
        '
        Me.JobTrackingToolStripMenuItem.Image = CType(resources.GetObject("JobTrackingToolStripMenuItem.Image"), System.Drawing.Image)
        Me.JobTrackingToolStripMenuItem.Name = "JobTrackingToolStripMenuItem"
        Me.JobTrackingToolStripMenuItem.Size = New System.Drawing.Size(140, 22)
        Me.JobTrackingToolStripMenuItem.Text = "Job Tracking"
        '
        'HelpMenu
        '
        Me.HelpMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutToolStripMenuItem, Me.WhatsNewToolStripMenuItem, Me.tsmChatGPT, Me.ToolStripSeparator8, Me.tsmRustDesk, Me.tsmSupport, Me.tsmUpdateCheck, Me.tsm64bit})
        Me.HelpMenu.Name = "HelpMenu"
        Me.HelpMenu.Size = New System.Drawing.Size(44, 22)
        Me.HelpMenu.Text = "&Help"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Image = CType(resources.GetObject("AboutToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(218, 22)
        Me.AboutToolStripMenuItem.Text = "&About Valdavia"
        '
        'WhatsNewToolStripMenuItem
        '
        Me.WhatsNewToolStripMenuItem.Image = CType(resources.GetObject("WhatsNewToolStripMenuItem.Image"), System.Drawing.Image)
        Me.WhatsNewToolStripMenuItem.Name = "WhatsNewToolStripMenuItem"
        Me.WhatsNewToolStripMenuItem.Size = New System.Drawing.Size(218, 22)
        Me.WhatsNewToolStripMenuItem.Text = "What's New?"
        '
        'tsmChatGPT
        '
        Me.tsmChatGPT.Image = CType(resources.GetObject("tsmChatGPT.Image"), System.Drawing.Image)
        Me.tsmChatGPT.Name = "tsmChatGPT"
        Me.tsmChatGPT.Size = New System.Drawing.Size(218, 22)
        Me.tsmChatGPT.Text = "Ask ChatGPT / Valdavia AI"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(215, 6)
        '
        'tsmRustDesk
        '
        Me.tsmRustDesk.Image = CType(resources.GetObject("tsmRustDesk.Image"), System.Drawing.Image)
        Me.tsmRustDesk.Name = "tsmRustDesk"
        Me.tsmRustDesk.Size = New System.Drawing.Size(218, 22)
        Me.tsmRustDesk.Text = "RustDesk Remote Support"
        '
        'tsmSupport
        '
        Me.tsmSupport.Image = CType(resources.GetObject("tsmSupport.Image"), System.Drawing.Image)
        Me.tsmSupport.Name = "tsmSupport"
        Me.tsmSupport.Size = New System.Drawing.Size(218, 22)
        Me.tsmSupport.Text = "Online Support"
        '
        'tsmUpdateCheck
        '
        Me.tsmUpdateCheck.Image = CType(resources.GetObject("tsmUpdateCheck.Image"), System.Drawing.Image)
        Me.tsmUpdateCheck.Name = "tsmUpdateCheck"
        Me.tsmUpdateCheck.Size = New System.Drawing.Size(218, 22)
        Me.tsmUpdateCheck.Text = "Update Valdavia"
        '
        'tsm64bit
        '
        Me.tsm64bit.Image = CType(resources.GetObject("tsm64bit.Image"), System.Drawing.Image)
        Me.tsm64bit.Name = "tsm64bit"
        Me.tsm64bit.Size = New System.Drawing.Size(218, 22)
        Me.tsm64bit.Text = "Valdavia 64-bit"
        '
        'tsmDBStatus
        '
        Me.tsmDBStatus.BackColor = System.Drawing.Color.Salmon
        Me.tsmDBStatus.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tsmDBStatus.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsmDBStatus.ForeColor = System.Drawing.Color.White
        Me.tsmDBStatus.Name = "tsmDBStatus"
        Me.tsmDBStatus.Size = New System.Drawing.Size(100, 22)
        Me.tsmDBStatus.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.tsmDBStatus.Visible = False
        '
        'tsmTrialVersion
        '
        Me.tsmTrialVersion.BackColor = System.Drawing.Color.Gold
        Me.tsmTrialVersion.Name = "tsmTrialVersion"
        Me.tsmTrialVersion.Size = New System.Drawing.Size(82, 22)
        Me.tsmTrialVersion.Text = "Trial Version"
        Me.tsmTrialVersion.Visible = False
        '
        'tsmLocal
        '
        Me.tsmLocal.BackColor = System.Drawing.Color.Orange
        Me.tsmLocal.Name = "tsmLocal"
        Me.tsmLocal.Size = New System.Drawing.Size(56, 22)
        Me.tsmLocal.Text = "LOCAL"
        Me.tsmLocal.Visible = False
        '
        'tsmArchiveData
        '
        Me.tsmArchiveData.BackColor = System.Drawing.Color.LightSkyBlue
        Me.tsmArchiveData.Name = "tsmArchiveData"
        Me.tsmArchiveData.Size = New System.Drawing.Size(99, 22)
        Me.tsmArchiveData.Text = "ARCHIVE DATA"
        Me.tsmArchiveData.Visible = False
        '
        'pnlModules
        '
        Me.pnlModules.BackColor = System.Drawing.Color.LightSteelBlue
        Me.pnlModules.Controls.Add(Me.picSample)
        Me.pnlModules.Controls.Add(Me.btnSQL)
        Me.pnlModules.Controls.Add(Me.btnTracking)
        Me.pnlModules.Controls.Add(Me.btnMachine)
        Me.pnlModules.Controls.Add(Me.btnInvoice)
        Me.pnlModules.Controls.Add(Me.btnPurchase)
        Me.pnlModules.Controls.Add(Me.btnStock)
        Me.pnlModules.Controls.Add(Me.btnChemical)
        Me.pnlModules.Controls.Add(Me.btnQuality)
        Me.pnlModules.Controls.Add(Me.btnDispatch)
        Me.pnlModules.Controls.Add(Me.btnOrders)
        Me.pnlModules.Controls.Add(Me.btnQuotation)
        Me.pnlModules.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlModules.Location = New System.Drawing.Point(0, 24)
        Me.pnlModules.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.pnlModules.Name = "pnlModules"
        Me.pnlModules.Size = New System.Drawing.Size(68, 821)
        Me.pnlModules.TabIndex = 9
        '
        'picSample
        '
        Me.picSample.Image = CType(resources.GetObject("picSample.Image"), System.Drawing.Image)
        Me.picSample.Location = New System.Drawing.Point(11, 760)
        Me.picSample.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.picSample.Name = "picSample"
        Me.picSample.Size = New System.Drawing.Size(34, 10)
        Me.picSample.TabIndex = 12
        Me.picSample.TabStop = False
        Me.picSample.Visible = False
        '
        'btnSQL
        '
        Me.btnSQL.Location = New System.Drawing.Point(6, 670)
        Me.btnSQL.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnSQL.Name = "btnSQL"
        Me.btnSQL.Size = New System.Drawing.Size(54, 35)
        Me.btnSQL.TabIndex = 10
        Me.btnSQL.Text = "SQL"
        Me.btnSQL.UseVisualStyleBackColor = True
        Me.btnSQL.Visible = False
        '
        'btnTracking
        '
        Me.btnTracking.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnTracking.FlatAppearance.BorderSize = 0
        Me.btnTracking.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTracking.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTracking.ForeColor = System.Drawing.Color.Black
        Me.btnTracking.Image = CType(resources.GetObject("btnTracking.Image"), System.Drawing.Image)
        Me.btnTracking.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnTracking.Location = New System.Drawing.Point(6, 125)
        Me.btnTracking.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnTracking.Name = "btnTracking"
        Me.btnTracking.Size = New System.Drawing.Size(62, 52)
        Me.btnTracking.TabIndex = 9
        Me.btnTracking.Text = "Tracking"
        Me.btnTracking.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnTracking.UseVisualStyleBackColor = True
        '
        'btnMachine
        '
        Me.btnMachine.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnMachine.FlatAppearance.BorderSize = 0
        Me.btnMachine.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMachine.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMachine.ForeColor = System.Drawing.Color.Black
        Me.btnMachine.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnMachine.Location = New System.Drawing.Point(6, 185)
        Me.btnMachine.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnMachine.Name = "btnMachine"
        Me.btnMachine.Size = New System.Drawing.Size(62, 52)
        Me.btnMachine.TabIndex = 8
        Me.btnMachine.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnMachine.UseVisualStyleBackColor = True
        '
        'btnInvoice
        '
        Me.btnInvoice.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnInvoice.FlatAppearance.BorderSize = 0
        Me.btnInvoice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnInvoice.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnInvoice.ForeColor = System.Drawing.Color.Black
        Me.btnInvoice.Image = CType(resources.GetObject("btnInvoice.Image"), System.Drawing.Image)
        Me.btnInvoice.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnInvoice.Location = New System.Drawing.Point(6, 535)
        Me.btnInvoice.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnInvoice.Name = "btnInvoice"
        Me.btnInvoice.Size = New System.Drawing.Size(62, 52)
        Me.btnInvoice.TabIndex = 7
        Me.btnInvoice.Text = "Invoice"
        Me.btnInvoice.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnInvoice.UseVisualStyleBackColor = True
        '
        'btnPurchase
        '
        Me.btnPurchase.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnPurchase.FlatAppearance.BorderSize = 0
        Me.btnPurchase.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPurchase.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPurchase.ForeColor = System.Drawing.Color.Black
        Me.btnPurchase.Image = CType(resources.GetObject("btnPurchase.Image"), System.Drawing.Image)
        Me.btnPurchase.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnPurchase.Location = New System.Drawing.Point(6, 475)
        Me.btnPurchase.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnPurchase.Name = "btnPurchase"
        Me.btnPurchase.Size = New System.Drawing.Size(62, 52)
        Me.btnPurchase.TabIndex = 6
        Me.btnPurchase.Text = "Purchase"
        Me.btnPurchase.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnPurchase.UseVisualStyleBackColor = True
        '
        'btnStock
        '
        Me.btnStock.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnStock.FlatAppearance.BorderSize = 0
        Me.btnStock.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnStock.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStock.ForeColor = System.Drawing.Color.Black
        Me.btnStock.Image = CType(resources.GetObject("btnStock.Image"), System.Drawing.Image)
        Me.btnStock.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnStock.Location = New System.Drawing.Point(6, 415)
        Me.btnStock.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnStock.Name = "btnStock"
        Me.btnStock.Size = New System.Drawing.Size(62, 52)
        Me.btnStock.TabIndex = 5
        Me.btnStock.Text = "Products"
        Me.btnStock.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnStock.UseVisualStyleBackColor = True
        '
        'btnChemical
        '
        Me.btnChemical.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnChemical.FlatAppearance.BorderSize = 0
        Me.btnChemical.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnChemical.Font = New System.Drawing.Font("Arial", 7.875!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnChemical.ForeColor = System.Drawing.Color.Black
        Me.btnChemical.Image = CType(resources.GetObject("btnChemical.Image"), System.Drawing.Image)
        Me.btnChemical.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnChemical.Location = New System.Drawing.Point(6, 360)
        Me.btnChemical.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnChemical.Name = "btnChemical"
        Me.btnChemical.Size = New System.Drawing.Size(62, 52)
        Me.btnChemical.TabIndex = 4
        Me.btnChemical.Text = "Chemical"
        Me.btnChemical.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnChemical.UseVisualStyleBackColor = True
        '
        'btnQuality
        '
        Me.btnQuality.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnQuality.FlatAppearance.BorderSize = 0
        Me.btnQuality.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnQuality.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnQuality.ForeColor = System.Drawing.Color.Black
        Me.btnQuality.Image = CType(resources.GetObject("btnQuality.Image"), System.Drawing.Image)
        Me.btnQuality.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnQuality.Location = New System.Drawing.Point(6, 301)
        Me.btnQuality.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnQuality.Name = "btnQuality"
        Me.btnQuality.Size = New System.Drawing.Size(62, 52)
        Me.btnQuality.TabIndex = 3
        Me.btnQuality.Text = "Quality"
        Me.btnQuality.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnQuality.UseVisualStyleBackColor = True
        '
        'btnDispatch
        '
        Me.btnDispatch.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnDispatch.FlatAppearance.BorderSize = 0
        Me.btnDispatch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDispatch.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDispatch.ForeColor = System.Drawing.Color.Black
        Me.btnDispatch.Image = CType(resources.GetObject("btnDispatch.Image"), System.Drawing.Image)
        Me.btnDispatch.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnDispatch.Location = New System.Drawing.Point(6, 245)
        Me.btnDispatch.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnDispatch.Name = "btnDispatch"
        Me.btnDispatch.Size = New System.Drawing.Size(62, 52)
        Me.btnDispatch.TabIndex = 2
        Me.btnDispatch.Text = "Dispatch"
        Me.btnDispatch.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnDispatch.UseVisualStyleBackColor = True
        '
        'btnOrders
        '
        Me.btnOrders.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnOrders.FlatAppearance.BorderSize = 0
        Me.btnOrders.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOrders.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOrders.ForeColor = System.Drawing.Color.Black
        Me.btnOrders.Image = CType(resources.GetObject("btnOrders.Image"), System.Drawing.Image)
        Me.btnOrders.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnOrders.Location = New System.Drawing.Point(6, 60)
        Me.btnOrders.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnOrders.Name = "btnOrders"
        Me.btnOrders.Size = New System.Drawing.Size(62, 52)
        Me.btnOrders.TabIndex = 1
        Me.btnOrders.Text = "Orders"
        Me.btnOrders.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnOrders.UseVisualStyleBackColor = True
        '
        'btnQuotation
        '
        Me.btnQuotation.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnQuotation.FlatAppearance.BorderSize = 0
        Me.btnQuotation.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnQuotation.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnQuotation.ForeColor = System.Drawing.Color.Black
        Me.btnQuotation.Image = CType(resources.GetObject("btnQuotation.Image"), System.Drawing.Image)
        Me.btnQuotation.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnQuotation.Location = New System.Drawing.Point(6, 3)
        Me.btnQuotation.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnQuotation.Name = "btnQuotation"
        Me.btnQuotation.Size = New System.Drawing.Size(62, 51)
        Me.btnQuotation.TabIndex = 0
        Me.btnQuotation.Text = "Quotation"
        Me.btnQuotation.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnQuotation.UseVisualStyleBackColor = True
        '
        'stsValdavia
        '
        Me.stsValdavia.BackColor = System.Drawing.SystemColors.ControlLight
        Me.stsValdavia.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.stsValdavia.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tssBuild, Me.tssPrinter})
        Me.stsValdavia.Location = New System.Drawing.Point(68, 823)
        Me.stsValdavia.Name = "stsValdavia"
        Me.stsValdavia.Padding = New System.Windows.Forms.Padding(2, 0, 14, 0)
        Me.stsValdavia.Size = New System.Drawing.Size(1353, 22)
        Me.stsValdavia.TabIndex = 11
        Me.stsValdavia.Text = "StatusStrip1"
        '
        'tssBuild
        '
        Me.tssBuild.BackColor = System.Drawing.Color.Transparent
        Me.tssBuild.Name = "tssBuild"
        Me.tssBuild.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tssBuild.Size = New System.Drawing.Size(100, 17)
        Me.tssBuild.Text = "Build Information"
        '
        'tssPrinter
        '
        Me.tssPrinter.BackColor = System.Drawing.Color.Transparent
        Me.tssPrinter.Name = "tssPrinter"
        Me.tssPrinter.Size = New System.Drawing.Size(108, 17)
        Me.tssPrinter.Text = "Printer information"
        '
        'tmrReport
        '
        Me.tmrReport.Interval = 1000
        '
        'sfdFiles
        '
        Me.sfdFiles.OverwritePrompt = False
        '
        'tmrUpdateCheck
        '
        Me.tmrUpdateCheck.Interval = 500
        '
        'tmrChildUpdate
        '
        Me.tmrChildUpdate.Interval = 900
        '
        'tmrConnection
        '
        Me.tmrConnection.Interval = 200
        '
        'tmrDeleteDataFile
        '
        Me.tmrDeleteDataFile.Interval = 4000
        '
        'tmrDeleteCSV
        '
        Me.tmrDeleteCSV.Interval = 10000
        '
        'mdiValdavia
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(1421, 845)
        Me.Controls.Add(Me.stsValdavia)
        Me.Controls.Add(Me.pnlModules)
        Me.Controls.Add(Me.MenuStrip)
        Me.DoubleBuffered = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MenuStrip
        Me.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Name = "mdiValdavia"
        Me.Opacity = 0R
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Valdavia"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.pnlModules.ResumeLayout(False)
        CType(Me.picSample, System.ComponentModel.ISupportInitialize).EndInit()
        Me.stsValdavia.ResumeLayout(False)
        Me.stsValdavia.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
