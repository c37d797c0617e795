' Declares the controls of a Windows Forms form and the state its methods share. Each control is a
' WithEvents field, so a method can take that control's events with a Handles clause. The controls
' include tab pages, data grids, text and combo boxes, option check boxes, radio buttons, progress
' bars, timers and a print preview dialog. Below them, class-level Dim fields hold private values
' for each form instance: record IDs, rates, flags, strings and print counters. These keep their
' values between event handlers for as long as the form lives. Being Partial, the class merges at
' compile time with any other Partial declaration of frmInvoice into one type.
Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports ADODB
Imports System.Math
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Net.Http
Imports System.Net.Http.Headers
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmInvoice
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' If a WithEvents field is given a new control, Handles-bound methods are unhooked from the
    ''' old instance and hooked to the new one. Setting the field to Nothing unhooks them without
    ''' attaching anything.
    ''' </summary>
    Friend WithEvents tabInvoicing As System.Windows.Forms.TabControl
    Friend WithEvents tabInvoice As System.Windows.Forms.TabPage
    Friend WithEvents tabInvoiceList As System.Windows.Forms.TabPage
    Friend WithEvents dgvInvoices As System.Windows.Forms.DataGridView
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread, so its handler can touch these controls
    ''' directly without Invoke. It raises nothing until Enabled is True or Start is called, and a
    ''' long handler delays the next tick instead of overlapping it.
    ''' </summary>
    Friend WithEvents tmrPnlRecListInvisible As System.Windows.Forms.Timer
    Friend WithEvents lblInvoiceSinceDate As System.Windows.Forms.Label
    Friend WithEvents dtpInvoiceSinceDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents tabInvoices As System.Windows.Forms.TabControl
    Friend WithEvents tabAddUpdateInvoice As System.Windows.Forms.TabPage
    Friend WithEvents pnlRecList As System.Windows.Forms.Panel
    Friend WithEvents lstRecList As System.Windows.Forms.ListBox
    Friend WithEvents lblInvoiceNotes As System.Windows.Forms.Label
    Friend WithEvents lblInvoiceText As System.Windows.Forms.Label
    Friend WithEvents txtInvoiceType As System.Windows.Forms.TextBox
    Friend WithEvents txtInvoiceItems As System.Windows.Forms.TextBox
    Friend WithEvents txtCustomerAccNo As System.Windows.Forms.TextBox
    Friend WithEvents txtCustomer As System.Windows.Forms.TextBox
    Friend WithEvents txtInvoiceNotes As System.Windows.Forms.TextBox
    Friend WithEvents txtInvoiceText As System.Windows.Forms.TextBox
    Friend WithEvents txtInvoiceNo As System.Windows.Forms.TextBox
    Friend WithEvents dtpInvoiceDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkPrint2Copies As System.Windows.Forms.CheckBox
    Friend WithEvents chkKeepDate As System.Windows.Forms.CheckBox
    Friend WithEvents cboOrderNo As System.Windows.Forms.ComboBox
    Friend WithEvents pnlCodes As System.Windows.Forms.Panel
    Friend WithEvents lblNominalCode As System.Windows.Forms.Label
    Friend WithEvents lblTransactionCode As System.Windows.Forms.Label
    Friend WithEvents cboNominalCode As System.Windows.Forms.ComboBox
    Friend WithEvents lblDeptCode As System.Windows.Forms.Label
    Friend WithEvents cboTransactionCode As System.Windows.Forms.ComboBox
    Friend WithEvents lblTaxCode As System.Windows.Forms.Label
    Friend WithEvents cboDeptCode As System.Windows.Forms.ComboBox
    Friend WithEvents cboTaxCode As System.Windows.Forms.ComboBox
    Friend WithEvents tabCustomerDetails As System.Windows.Forms.TabControl
    Friend WithEvents tabCustomerAccAddress As System.Windows.Forms.TabPage
    Friend WithEvents txtAccCountry As System.Windows.Forms.TextBox
    Friend WithEvents txtAccCode As System.Windows.Forms.TextBox
    Friend WithEvents txtAccCounty As System.Windows.Forms.TextBox
    Friend WithEvents txtAccTown As System.Windows.Forms.TextBox
    Friend WithEvents txtAccAdd3 As System.Windows.Forms.TextBox
    Friend WithEvents txtAccAdd2 As System.Windows.Forms.TextBox
    Friend WithEvents txtAccAdd1 As System.Windows.Forms.TextBox
    Friend WithEvents pnlInvoiceOutput As System.Windows.Forms.Panel
    ''' <summary>
    ''' Unlike radio buttons, check boxes never clear one another, so any number of these options
    ''' can be ticked at once.
    ''' </summary>
    Friend WithEvents chkCreditNote As System.Windows.Forms.CheckBox
    Friend WithEvents chkProformaInvoice As System.Windows.Forms.CheckBox
    Friend WithEvents chkMiscellaneousInvoice As System.Windows.Forms.CheckBox
    Friend WithEvents chkInvoiceByOrderNo As System.Windows.Forms.CheckBox
    Friend WithEvents chkMinimumOrderInvoice As System.Windows.Forms.CheckBox
    Friend WithEvents chkIncludeBatches As System.Windows.Forms.CheckBox
    Friend WithEvents pnlValues As System.Windows.Forms.Panel
    Friend WithEvents lblVatRate As System.Windows.Forms.Label
    Friend WithEvents txtVATRate As System.Windows.Forms.TextBox
    Friend WithEvents lblCurrency As System.Windows.Forms.Label
    Friend WithEvents txtCurrencyConvertionValue As System.Windows.Forms.TextBox
    Friend WithEvents chkSelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents lblImportant As System.Windows.Forms.Label
    Friend WithEvents btnDeleteCSVFile As System.Windows.Forms.Button
    ''' <summary>
    ''' A DataGridView writes a cell edit to its row or data source only when the cell leaves edit
    ''' mode or EndEdit is called. Values read straight after typing can therefore still hold the
    ''' earlier content.
    ''' </summary>
    Friend WithEvents dgvUnpricedJobs As System.Windows.Forms.DataGridView
    Friend WithEvents chkCompleteJobs As System.Windows.Forms.CheckBox
    Friend WithEvents btnSavePrices As System.Windows.Forms.Button
    Friend WithEvents dgvCustomer As System.Windows.Forms.DataGridView
    Friend WithEvents dgvFinish As System.Windows.Forms.DataGridView
    Friend WithEvents pnlCustomer As System.Windows.Forms.Panel
    Friend WithEvents pnlFinishes As System.Windows.Forms.Panel
    Friend WithEvents chkSelectAllFinishes As System.Windows.Forms.CheckBox
    Friend WithEvents radExcludeFinishes As System.Windows.Forms.RadioButton
    Friend WithEvents radIncludeFinishes As System.Windows.Forms.RadioButton
    Friend WithEvents chkSelectAllCustomers As System.Windows.Forms.CheckBox
    Friend WithEvents radExcludeCustomers As System.Windows.Forms.RadioButton
    Friend WithEvents radIncludeCustomers As System.Windows.Forms.RadioButton
    Friend WithEvents pnlPricing As System.Windows.Forms.Panel
    Friend WithEvents lblPercentSign As System.Windows.Forms.Label
    Friend WithEvents txtPercentChange As System.Windows.Forms.TextBox
    Friend WithEvents btnChangePrices As System.Windows.Forms.Button
    Friend WithEvents radDecreasePrices As System.Windows.Forms.RadioButton
    Friend WithEvents radIncreasePrices As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' A ProgressBar throws ArgumentOutOfRangeException if Value is set outside Minimum to Maximum.
    ''' Any count that drives it must be clamped to that range or the range widened first.
    ''' </summary>
    Friend WithEvents pbrPriceChange As System.Windows.Forms.ProgressBar
    Friend WithEvents btnRevertPrices As System.Windows.Forms.Button
    Friend WithEvents cboRevertPrices As System.Windows.Forms.ComboBox
    Friend WithEvents btnCancelPriceChange As System.Windows.Forms.Button
    Friend WithEvents lblRevertPrices As System.Windows.Forms.Label
    Friend WithEvents pbrCSVTransfer As System.Windows.Forms.ProgressBar
    Friend WithEvents chkPrintPreview As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' The preview dialog draws its pages by raising the assigned PrintDocument's PrintPage event,
    ''' the same event used for real printing. Page and counter state changed there is therefore
    ''' changed by previewing as well.
    ''' </summary>
    Friend WithEvents ppdPrintPreview As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents lblSelectedRecords As System.Windows.Forms.Label
    ''' <summary>
    ''' DateTimePicker.Value carries a time of day as well as the date. Comparing a whole-day range
    ''' against stored dates needs Value.Date, otherwise records later on the end day may fall
    ''' outside.
    ''' </summary>
    Friend WithEvents dtpFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents dgvAnalysisCustomer As System.Windows.Forms.DataGridView
    Friend WithEvents btnAnalyse As System.Windows.Forms.Button
    Friend WithEvents dtpTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtTotalInvoicedSales As System.Windows.Forms.TextBox
    Friend WithEvents lblTotalInvoicedSales As System.Windows.Forms.Label
    Friend WithEvents pnlAnalysisProgess As System.Windows.Forms.Panel
    Friend WithEvents pbrAnalysis As System.Windows.Forms.ProgressBar
    Friend WithEvents lblAnalysisProgess As System.Windows.Forms.Label
    Friend WithEvents lblPaymentBy As System.Windows.Forms.Label
    Friend WithEvents lblAccountTerms As System.Windows.Forms.Label
    Friend WithEvents dtpInvoicePaymentBy As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtCreditTerms As System.Windows.Forms.TextBox
    Friend WithEvents pnlCustomerNotes As System.Windows.Forms.Panel
    Friend WithEvents lblMove As System.Windows.Forms.Label
    Friend WithEvents lblCustomerNotesLabel As System.Windows.Forms.Label
    Friend WithEvents lblClose As System.Windows.Forms.Label
    Friend WithEvents txtCustomerNotes As System.Windows.Forms.TextBox
    Friend WithEvents tmrPanelMove As System.Windows.Forms.Timer
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnEmailPDF As System.Windows.Forms.Button
    Friend WithEvents tmrAttachPDFtoEmail As System.Windows.Forms.Timer
    Friend WithEvents lblRedoCSV As Label
    ''' <summary>
    ''' Radio buttons with the same parent container uncheck each other automatically, so at most
    ''' one button in such a group is checked at a time.
    ''' </summary>
    Friend WithEvents radRound1 As RadioButton
    Friend WithEvents radRound100 As RadioButton
    Friend WithEvents radRound10 As RadioButton
    Friend WithEvents panRound As Panel
    Friend WithEvents lblDaysAgo As Label
    Friend WithEvents lblDays As Label
    Friend WithEvents txtDayAgo As TextBox
    Friend WithEvents btnClearList As Button
    Friend WithEvents lblInstruction As Label
    Friend WithEvents chkAllCParts As CheckBox
    Friend WithEvents chkUniParts As CheckBox
    Friend WithEvents lblOrders As Label

    'Global Variables
    Dim GetCustomerOn As Boolean
    Dim CoyRecID As Long
    ''' <summary>
    ''' Date is a value type, so an unassigned Date field holds DateTime.MinValue rather than
    ''' Nothing. A test for "not yet set" must compare against that value.
    ''' </summary>
    Dim InvoiceSinceDate As Date
    Dim VatRate As Single
    Dim EditItems As Boolean
    Dim EditValues As Boolean
    Dim InvoiceRecId As Long
    Dim InvoiceNo As Long
    Dim InvoiceType As String
    Dim DisSur As Short
    Dim JRecID As Long
    Dim IRow As Short
    Dim DefaultTrans As String
    ''' <summary>
    ''' Holds the six values (indices 0 to 5) of the invoice being credited.
    ''' </summary>
    Dim CreditInvoiceValues(5) As String
    Dim EditMode As Boolean
    Dim JobBatchInvQtyAddSub As Short
    Dim OrderRecID As Long
    Dim JobsOnOrder As Integer
    Dim PriceChangeDateStamp As Date
    Dim CancelPriceChange As Boolean
    Dim PartsPriced As Long
    Dim TextItem As String
    Dim PageOrientation As String
    Dim DocumentType As String
    Dim PrinterTray As String
    ''' <summary>
    ''' In VB.NET one As clause covers every name in the list, so all four are Short, ranging from
    ''' -32768 to 32767. With default overflow checking, a result outside that range throws
    ''' OverflowException instead of wrapping.
    ''' </summary>
    Dim RecordMax, Pages, Page, SelectedRecords As Short
    Dim ListStart, ListFinish As Short
    Dim Printed As Boolean
    Dim AnCoyId As Long
    Dim GotValue As Single
    Dim DateRange As String
    Dim CoySettingString As String 'Had to add these here otherwise they disappear when counting
    ''' <summary>
    ''' Two declarations share this line, each with its own As clause, so InvItemType is a String
    ''' and InItemRecID a 64-bit Long.
    ''' </summary>
    Dim InvItemType As String, InItemRecID As Long
    Dim ItemOnInvoice As Short 'These are for add all items to show next
    Dim DispatchRecID As Long 'Copy
    Dim InBatchItemRecID As Long
    Dim JobRecID As Long
    Dim PDFEmail As Short
    Dim MIVatRate As Single
    Dim MIInvoiceRecID As Long
    Dim MICoyRecID As Int32
    Dim MIInvoiceNo As Long
    Dim MINetVal As Single
    Dim MIVat As Single
    Dim MITotal As Single
    Dim MIJobID As Long
    Dim MIJobQty As Single
    Dim InOrdRID As Single
    Dim JobOrderValue As Single
    Dim DelNoJBID As Long
    Dim DeliveryNotes As String
    Dim Ticked As Boolean
    Dim DBookView As Integer
    Dim SelQty As Integer
    Dim RecQty As Integer
    Dim JobPriceChangeOrderValue As Single
    Dim PriceChangedJobOrderID As Long
    Dim EmailInv As Integer
    Dim EmailBody As String
    Dim ToEmail As Short
    Dim CSVRedo As Boolean
    Dim Rn As Short
    Dim pv As Single
    ''' <summary>
    ''' Like the other Date fields, this starts at DateTime.MinValue and keeps its last assigned
    ''' value between handler calls until it is set again.
    ''' </summary>
    Dim PartDS As Date
End Class
