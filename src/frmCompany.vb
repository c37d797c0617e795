' Declares the controls, private working state and one native import for a Windows Forms
' company-record form. The controls cover text fields, check boxes, combo boxes, grids, tab pages,
' panels, timers, and print and save dialogs. Each control is a Friend WithEvents field, so any
' Sub in the class can attach to its events with a Handles clause. The private fields keep page
' counters, list bounds, record IDs, SQL text and flags alive between event handler calls.
' SQLConfigDataSource gives the class a direct call into the Windows ODBC setup library.
Imports System.Data.SqlClient
Imports AxWMPLib

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmCompany
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are WithEvents, assigning a new control instance to one moves every
    ''' Handles-bound handler onto the new instance. A control created without going through its
    ''' field receives none of those handlers.
    ''' </summary>
    Friend WithEvents txtApprovedBy As TextBox
    Friend WithEvents chkApproved As CheckBox
    Friend WithEvents lblApprovalNotes As Label
    Friend WithEvents txtApprovalNotes As TextBox
    ''' <summary>
    ''' Controls on a TabPage are shown only while that page is selected in its parent TabControl,
    ''' though they stay reachable through these fields while hidden.
    ''' </summary>
    Friend WithEvents tabContacts As TabPage
    Friend WithEvents lblNotes As Label
    Friend WithEvents txtNotes As TextBox
    Friend WithEvents lblCreditTerms As Label
    Friend WithEvents txtRegNo As TextBox
    Friend WithEvents lblRegNo As Label
    Friend WithEvents cboCreditTerms As ComboBox
    ''' <summary>
    ''' Cells of a DataGridView are read through its Rows and Columns collections. A row index of -1
    ''' in a cell event means the header row, so handlers indexing Rows with it would throw.
    ''' </summary>
    Friend WithEvents dgvAddress As DataGridView
    Friend WithEvents txtSearch As TextBox
    Friend WithEvents txtCoyType As TextBox
    Friend WithEvents btnCloseAccount As Button
    Friend WithEvents pnlSearch As Panel
    Friend WithEvents lstCoy As ListBox
    Friend WithEvents lblAlCountry As Label
    Friend WithEvents lblAlPostCode As Label
    Friend WithEvents lblAlCounty As Label
    Friend WithEvents lblAlTown As Label
    Friend WithEvents lblAlAddress As Label
    Friend WithEvents txtAlCountry As TextBox
    Friend WithEvents txtAlPostCode As TextBox
    Friend WithEvents txtAlCounty As TextBox
    Friend WithEvents txtAlTown As TextBox
    Friend WithEvents txtAlAdd3 As TextBox
    Friend WithEvents txtAlAdd2 As TextBox
    Friend WithEvents txtAlAdd1 As TextBox
    Friend WithEvents txtAlCompany As TextBox
    Friend WithEvents txtAddressType As TextBox
    Friend WithEvents txtAddressName As TextBox
    Friend WithEvents lblAlCompany As Label
    Friend WithEvents lblAlAddressName As Label
    Friend WithEvents lblAlAddressType As Label
    Friend WithEvents btnDeleteAddress As Button
    Friend WithEvents btnAddressReset As Button
    Friend WithEvents btnAddEditAddress As Button
    Friend WithEvents txtAddressNotes As TextBox
    Friend WithEvents lblAddressNotes As Label
    Friend WithEvents txtTelephone As TextBox
    Friend WithEvents txtContactType As TextBox
    Friend WithEvents txtFullName As TextBox
    ''' <summary>
    ''' Like dgvAddress, this grid reports its clicks and selection changes through events that any
    ''' Handles clause on this field can receive.
    ''' </summary>
    Friend WithEvents dgvContacts As DataGridView
    Friend WithEvents lblContactWebsite As Label
    Friend WithEvents lblContactEmail As Label
    Friend WithEvents lblMobile As Label
    Friend WithEvents lblTelephone As Label
    Friend WithEvents lblContactType As Label
    Friend WithEvents lblContactName As Label
    Friend WithEvents txtContactNotes As TextBox
    Friend WithEvents txtContactWebsite As TextBox
    Friend WithEvents txtContactEmail As TextBox
    Friend WithEvents txtMobile As TextBox
    Friend WithEvents lblContactNotes As Label
    Friend WithEvents btnDeleteContact As Button
    Friend WithEvents btnResetContacts As Button
    Friend WithEvents btnAddUpdateContact As Button
    ''' <summary>
    ''' A MonthCalendar exposes SelectionStart and SelectionRange. Its DateSelected event fires when
    ''' the user picks a date, not when code sets the selection.
    ''' </summary>
    Friend WithEvents calApproval As MonthCalendar
    Friend WithEvents btnExit As Button
    Friend WithEvents chkOtherRef As CheckBox
    Friend WithEvents lblOtherRef As Label
    Friend WithEvents txtOtherRef As TextBox
    Friend WithEvents chkDisplayNotes As CheckBox
    Friend WithEvents btnDelete As Button
    Friend WithEvents lblDelete As Label
    Friend WithEvents txtAccountsEmail As TextBox
    Friend WithEvents lblAccountsEmail As Label
    Friend WithEvents lblCredit As Label
    Friend WithEvents txtCredit As TextBox
    Friend WithEvents lblAccountsPassword As Label
    Friend WithEvents txtAccountsPassword As TextBox
    Friend WithEvents picLock As PictureBox
    Friend WithEvents lblAccountsAddress As Label
    Friend WithEvents pnlAccountsPassword As Panel
    Friend WithEvents pnlAccountDetails As Panel
    Friend WithEvents chkDuplicate As System.Windows.Forms.CheckBox
    Friend WithEvents pnlSaved As System.Windows.Forms.Panel
    Friend WithEvents lblRecordSave As System.Windows.Forms.Label
    ''' <summary>
    ''' Windows Forms timers raise Tick on the UI thread, so their handlers can touch controls
    ''' without Invoke. They fire only while Enabled is True and the message loop is running.
    ''' </summary>
    Friend WithEvents tmrSaved As System.Windows.Forms.Timer
    Friend WithEvents tmrSage As System.Windows.Forms.Timer
    Friend WithEvents tabSageTransfer As System.Windows.Forms.TabPage
    Friend WithEvents dgvSage As System.Windows.Forms.DataGridView
    Friend WithEvents dgvDPXCustomers As System.Windows.Forms.DataGridView
    Friend WithEvents picSage As System.Windows.Forms.PictureBox
    Friend WithEvents lblBalUpdated As System.Windows.Forms.Label
    Friend WithEvents txtBalUpdated As System.Windows.Forms.TextBox
    Friend WithEvents dgvCTA As System.Windows.Forms.DataGridView
    Friend WithEvents btnAddSageCustomers As System.Windows.Forms.Button
    Friend WithEvents lblSageDB As System.Windows.Forms.Label
    ''' <summary>
    ''' A check box column's edited value is committed to the cell only when the cell leaves edit
    ''' mode or CommitEdit is called. Reading Value straight after a click can therefore return the
    ''' previous state.
    ''' </summary>
    Friend WithEvents colCB As System.Windows.Forms.DataGridViewCheckBoxColumn
    ''' <summary>
    ''' These columns are held as fields so code can reach a column object, its Index or its Name
    ''' without looking it up by string.
    ''' </summary>
    Friend WithEvents colAccRef As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colAdd1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colAdd2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colAdd3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colAdd4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colAdd5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colTel As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colFax As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colEmail As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colWeb As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCreditLimit As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colBal As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Setting Value outside the Minimum to Maximum range throws ArgumentOutOfRangeException, so
    ''' Maximum must be set before the loop that advances the bar.
    ''' </summary>
    Friend WithEvents pbrSage As System.Windows.Forms.ProgressBar
    Friend WithEvents btnSetDefaultCharge As System.Windows.Forms.Button
    Friend WithEvents chkNadcap As System.Windows.Forms.CheckBox
    Friend WithEvents btnReport As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents chkPrintPreview As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' A PrintPreviewDialog renders whatever PrintDocument is assigned to its Document property.
    ''' The PrintDialog likewise edits that document's PrinterSettings.
    ''' </summary>
    Friend WithEvents ppdPrintPreview As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents pdgPrint As System.Windows.Forms.PrintDialog
    ''' <summary>
    ''' ShowDialog returns DialogResult.OK only when the user confirms a path, which is then
    ''' available in FileName.
    ''' </summary>
    Friend WithEvents sfdCSV As System.Windows.Forms.SaveFileDialog
    Friend WithEvents btnCSV As System.Windows.Forms.Button
    Friend WithEvents btnEmailPDF As System.Windows.Forms.Button
    Friend WithEvents tmrAttachPDFtoEmail As System.Windows.Forms.Timer
    ''' <summary>
    ''' Label1 keeps its default designer name.
    ''' </summary>
    Friend WithEvents txtStrapLine As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents chkEmailInvoices As CheckBox
    Friend WithEvents chkConsentLetter As CheckBox
    Friend WithEvents chkConsentPhone As CheckBox
    Friend WithEvents chkConsentEmail As CheckBox
    Friend WithEvents lblGDPR As Label
    Friend WithEvents cboCategory As ComboBox
    Friend WithEvents cboRisk As ComboBox
    Friend WithEvents lblCategory As Label
    Friend WithEvents lblRisk As Label
    Friend WithEvents lblScope As Label
    Friend WithEvents cboScope As ComboBox
    Friend WithEvents lblAccType As Label
    Friend WithEvents cboAccType As ComboBox
    Friend WithEvents chkNoDelivery As CheckBox
    Friend WithEvents chkIntrastat As CheckBox
    Friend WithEvents chkIPR As CheckBox
    Friend WithEvents lblCriteria As Label
    Friend WithEvents cboCriteria As ComboBox
    Friend WithEvents chkEmailBookedOut As CheckBox
    Friend WithEvents btnAttachments As Button
    Friend WithEvents lblCloseCal As Label
    Friend WithEvents btnTest As Button
    Friend WithEvents tmrHighLight As Timer
    Friend WithEvents chkAccClosed As CheckBox
    Friend WithEvents chkCertificate As CheckBox
    Friend WithEvents chkDispatch As CheckBox
    Friend WithEvents chkOrder As CheckBox
    Friend WithEvents chkQuotation As CheckBox
    Friend WithEvents chkInvoice As CheckBox
    Friend WithEvents lblEmailContactfor As Label
    Friend WithEvents chkAD As CheckBox
    Friend WithEvents btnAICompany As Button

    ' >> Variables
    Private Pages As Short = 1
    ''' <summary>
    ''' Page and Pages both start at 1. As Short they hold at most 32767, and Visual Basic's default
    ''' overflow checking throws OverflowException rather than wrapping past that.
    ''' </summary>
    Private Page As Short = 1
    Private TextItem As String
    Private PageOrientation As String
    ''' <summary>
    ''' DocumentType is preset at construction, so it holds this value before any method runs.
    ''' </summary>
    Private DocumentType As String = "CompanyDetail.dXof"
    Private PrinterTray As String
    ''' <summary>
    ''' ListStart, ListFinish and RecordMax are Short and start at 0. Arithmetic that pushes them
    ''' past 32767 raises OverflowException.
    ''' </summary>
    Private ListStart As Short
    Private ListFinish As Short
    Private RecordMax As Short
    ''' <summary>
    ''' These Integer IDs start at 0 until code assigns them. A value read before assignment is
    ''' therefore 0, not Nothing.
    ''' </summary>
    Private CoyID As Integer
    Private CoyRecID As Integer
    Private AddID As Integer
    Private ConID As Integer
    Private WhatTextDate As Short
    ''' <summary>
    ''' These strings start as Nothing, not an empty string, so string methods called on them before
    ''' assignment throw NullReferenceException.
    ''' </summary>
    Private CoySettingString As String
    Private SQL As String
    ''' <summary>
    ''' CoyExists and ClosedCoy start as False. CoyNadcap and PDFEmail start at 0.
    ''' </summary>
    Private CoyExists As Boolean
    Private CoyNadcap As Integer
    Private PDFEmail As Short
    Private ClosedCoy As Boolean

    ''' <summary>
    ''' A Declare inside a class is implicitly Shared, so this Public function can be called as
    ''' frmCompany.SQLConfigDataSource without a form instance. Auto marshals the strings as Unicode
    ''' on NT-based Windows and binds to the W entry point. In ODBC, a zero hwndParent suppresses
    ''' the setup dialog. lpszAttributes is a list of key=value pairs separated by null characters
    ''' and ended by a double null. A return of zero means the request failed.
    ''' </summary>
    Public Declare Auto Function SQLConfigDataSource Lib "ODBCCP32.DLL" (ByVal hwndParent As Integer, ByVal fRequest As Integer, ByVal lpszDriver As String, ByVal lpszAttributes As String) As Integer
End Class
