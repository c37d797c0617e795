Option Explicit On
Imports System.Data.OleDb
Imports System.IO.Compression
Imports Microsoft.Win32

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmParts
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods attach with a Handles clause; assigning another control to one of
    ''' these fields unhooks the old control's handlers and hooks the new one.
    ''' </summary>
    Friend WithEvents tabParts As System.Windows.Forms.TabControl
    Friend WithEvents tabAddEditPart As System.Windows.Forms.TabPage
    Friend WithEvents tabPartsList As System.Windows.Forms.TabPage
    Friend WithEvents txtPartName As System.Windows.Forms.TextBox
    Friend WithEvents txtPartNo As System.Windows.Forms.TextBox
    Friend WithEvents txtPartRef As System.Windows.Forms.TextBox
    Friend WithEvents dgvParts As System.Windows.Forms.DataGridView
    Friend WithEvents lblPartName As System.Windows.Forms.Label
    Friend WithEvents lblPartNo As System.Windows.Forms.Label
    Friend WithEvents lblPartRef As System.Windows.Forms.Label
    Friend WithEvents txtCustomer As System.Windows.Forms.TextBox
    Friend WithEvents lblProcessing As System.Windows.Forms.Label
    Friend WithEvents lblCustomer As System.Windows.Forms.Label
    Friend WithEvents lblPricePer As System.Windows.Forms.Label
    Friend WithEvents txtPricePer As System.Windows.Forms.TextBox
    Friend WithEvents lblPrice As System.Windows.Forms.Label
    Friend WithEvents txtPrice As System.Windows.Forms.TextBox
    Friend WithEvents lblNotes As System.Windows.Forms.Label
    Friend WithEvents lblLastProcessed As System.Windows.Forms.Label
    Friend WithEvents txtLastProcessed As System.Windows.Forms.TextBox
    Friend WithEvents cboUnits As System.Windows.Forms.ComboBox
    Friend WithEvents lblUnits As System.Windows.Forms.Label
    Friend WithEvents pnlRecList As System.Windows.Forms.Panel
    Friend WithEvents lstRecList As System.Windows.Forms.ListBox
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread, so its handler may hide pnlRecList
    ''' without Invoke; it keeps firing until it is stopped or disabled.
    ''' </summary>
    Friend WithEvents tmrPnlRecListInvisible As System.Windows.Forms.Timer
    Friend WithEvents filPartPhoto As System.Windows.Forms.OpenFileDialog
    Friend WithEvents picPartPhoto As System.Windows.Forms.PictureBox
    Friend WithEvents btnOpenPhoto As System.Windows.Forms.Button
    Friend WithEvents txtPhotoFile As System.Windows.Forms.TextBox
    Friend WithEvents btnAddUpdatePart As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents chkSearchMode As System.Windows.Forms.CheckBox
    Friend WithEvents btnClearPhoto As System.Windows.Forms.Button
    Friend WithEvents chkAutoPartRef As System.Windows.Forms.CheckBox
    Friend WithEvents chkUniversalPart As System.Windows.Forms.CheckBox
    Friend WithEvents dgvJobHistory As System.Windows.Forms.DataGridView
    Friend WithEvents txtTotalProcessed As System.Windows.Forms.TextBox
    Friend WithEvents txtFirstProcessed As System.Windows.Forms.TextBox
    Friend WithEvents lblJobs As System.Windows.Forms.Label
    Friend WithEvents txtJobs As System.Windows.Forms.TextBox
    Friend WithEvents lblTotalProcessed As System.Windows.Forms.Label
    Friend WithEvents lblFirstProcessed As System.Windows.Forms.Label
    Friend WithEvents tabPart As System.Windows.Forms.TabControl
    Friend WithEvents tabPartDetail As System.Windows.Forms.TabPage
    Friend WithEvents tabPartNotes As System.Windows.Forms.TabPage
    Friend WithEvents chkShowAll As System.Windows.Forms.CheckBox
    Friend WithEvents picBlankPhoto As System.Windows.Forms.PictureBox
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents btnRefreshList As System.Windows.Forms.Button
    Friend WithEvents lblRecordCount As System.Windows.Forms.Label
    Friend WithEvents lblTotalOrdered As Label
    Friend WithEvents txtTotalOrdered As TextBox
    Friend WithEvents chkShowUniversalParts As CheckBox
    Friend WithEvents chkChangeCustomer As CheckBox
    Friend WithEvents tabJobProfile As System.Windows.Forms.TabPage
    Friend WithEvents dgvTreatments As System.Windows.Forms.DataGridView
    Friend WithEvents lblPartSpecific As System.Windows.Forms.Label
    Friend WithEvents lblProcessSpecific As System.Windows.Forms.Label
    Friend WithEvents txtText6 As System.Windows.Forms.TextBox
    Friend WithEvents txtText5 As System.Windows.Forms.TextBox
    Friend WithEvents txtText4 As System.Windows.Forms.TextBox
    Friend WithEvents txtText3 As System.Windows.Forms.TextBox
    Friend WithEvents txtText2 As System.Windows.Forms.TextBox
    Friend WithEvents txtText1 As System.Windows.Forms.TextBox
    Friend WithEvents txtReleaseNo As System.Windows.Forms.TextBox
    Friend WithEvents txtSerialNo As System.Windows.Forms.TextBox
    Friend WithEvents lblDept As System.Windows.Forms.Label
    Friend WithEvents lblSpecification As System.Windows.Forms.Label
    Friend WithEvents lblMainFinish As System.Windows.Forms.Label
    Friend WithEvents cboDept As System.Windows.Forms.ComboBox
    Friend WithEvents txtSpecification As System.Windows.Forms.TextBox
    Friend WithEvents txtFinish As System.Windows.Forms.TextBox
    Friend WithEvents txtPos As System.Windows.Forms.TextBox
    Friend WithEvents cboTreatmentProcess As System.Windows.Forms.ComboBox
    Friend WithEvents btnAddUpdateTreatment As System.Windows.Forms.Button
    Friend WithEvents btnRefreshTreatmentProcess As System.Windows.Forms.Button
    Friend WithEvents pnlRecList2 As System.Windows.Forms.Panel
    Friend WithEvents lstRecList2 As System.Windows.Forms.ListBox
    Friend WithEvents btnUpdate As System.Windows.Forms.Button
    Friend WithEvents lblProcessOps As System.Windows.Forms.Label
    Friend WithEvents btnResetJobProfile As System.Windows.Forms.Button
    Friend WithEvents lblPart As System.Windows.Forms.Label
    Friend WithEvents btnJobProfile As Button
    Friend WithEvents btnEditPart As Button
    Friend WithEvents txtNotes As TextBox
    Friend WithEvents txtProcessNotes As TextBox
    Friend WithEvents lblProfileToAdd As Label
    Friend WithEvents btnDelete As Button
    Friend WithEvents picPartPic As PictureBox
    Friend WithEvents dgvPartPhotos As DataGridView
    Friend WithEvents chkPhotoList As CheckBox
    Friend WithEvents lblLastPriced As Label
    Friend WithEvents chkShowInternalNotes As CheckBox
    Friend WithEvents chkReviewPrice As CheckBox
    Friend WithEvents chkApprovalsReq As CheckBox
    Friend WithEvents chkSpecReq As CheckBox
    Friend WithEvents chkTestReq As CheckBox
    Friend WithEvents chkPartDrg As CheckBox
    Friend WithEvents chkHT As CheckBox
    Friend WithEvents chkSubCon As CheckBox
    Friend WithEvents txtFreeForm As TextBox
    Friend WithEvents chkSCCD As CheckBox
    Friend WithEvents chkTestCanDo As CheckBox
    Friend WithEvents chkMaskCD As CheckBox
    Friend WithEvents chkMask As CheckBox
    Friend WithEvents chkCR As CheckBox
    Friend WithEvents chkITAR As CheckBox
    Friend WithEvents lblContractReviewNotes As Label
    Friend WithEvents cboPretreat As ComboBox
    ''' <summary>
    ''' A column's Index is its place in the Columns collection and does not change when the user
    ''' drags columns; only DisplayIndex does.
    ''' </summary>
    Friend WithEvents chkInclude As DataGridViewCheckBoxColumn
    Friend WithEvents colPos As DataGridViewTextBoxColumn
    Friend WithEvents colProcessName As DataGridViewTextBoxColumn
    Friend WithEvents colProcessNotes As DataGridViewTextBoxColumn
    Friend WithEvents colNotes As DataGridViewTextBoxColumn
    Friend WithEvents colProcessType As DataGridViewTextBoxColumn
    Friend WithEvents colRec1ID As DataGridViewTextBoxColumn
    Friend WithEvents colRec2 As DataGridViewTextBoxColumn
    Friend WithEvents colLinkType As DataGridViewTextBoxColumn
    Friend WithEvents colRecID As DataGridViewTextBoxColumn
    Friend WithEvents colFreeform As DataGridViewTextBoxColumn

    ''' <summary>
    ''' Both flags start False, so nothing is retrieved automatically until one is set.
    ''' </summary>
    Private GetCustomerOn As Boolean            ' Flag to show that the customer is to be automatically retrieved from the last record
    Private GetPartsOn As Boolean               ' Flag to show that the part is to be automatically retrieved from the last record
    ''' <summary>
    ''' As a String field this starts as Nothing, not "". The = operator treats Nothing and "" as
    ''' equal, but calling a member such as Length on it throws until a value is assigned.
    ''' </summary>
    Private RecordListSearch As String          'Set to the text searching for record list expected to be empty on entry
    ''' <summary>
    ''' Being a field, it keeps its text between calls, so every statement must be assigned in full
    ''' before it is run; appending to it would carry the previous command along.
    ''' </summary>
    Private SQL As String                       ' String variable to hold SQL commands to be executed

    Private CustomerRecID As Long               ' Variable used to hold the customer's record ID for setting part properties
    ''' <summary>
    ''' Starts at 0, which is the value it holds before any part is loaded.
    ''' </summary>
    Private PartRecID As Long                   ' Variable used to hold part's record ID for setting other part properties (and determining if part record exists)
    Private PartID As Long                      ' Variable used to set unique identifier for the part as linked to various jobs, profiles, etc.
    Private PartDimensions As String            ' Variable to create the orintation of the part size dimensions if FYI dimensions are shown in notes
    Private PartExists As Boolean               ' True if part record is present in PART record.
    ''' <summary>
    ''' Starts at 0, the normal part state, for each new form instance.
    ''' </summary>
    Private UniPartToCPart As Short             ' Nil if normal part.  If universal part = 1 if part moved to customer specific, else 2 if part removed to universal.
    Private SelectFromList As String            'Set to the full name of the part when it is found in the list

    Private FinishRecID As Long                 'Variable used to hold the finish ID to be linked to the part
    Private SpecRecID As Long                   'Variable used to hold the specification ID to be linked to the part
    ''' <summary>
    ''' A Single holds whole numbers and halves exactly, so positions such as 2 or 2.5 compare
    ''' reliably. A fraction such as 0.1 does not, and 1.1 stored here is not equal to the Double
    ''' 1.1.
    ''' </summary>
    Private ProPos As Single                    'Variable used to hold the Process Position in the Process edit section of Job Profiles

    Private JobProfileID As Long                'The profile id if the current profile being worked with
    ''' <summary>
    ''' Starts False, so the pipeline processes are used until this is set.
    ''' </summary>
    Private FrozenProcess As Boolean            '[Not ticked, so process = process note] If ticked, processes in the job stages pipeline will be ignored in favour of freeform

    Private DeptRecID As Long                   'Variable to hold the Department ID determinded as the treatments are processed
    ''' <summary>
    ''' Both flags start False and keep their value for the life of the form, so each must be
    ''' cleared once its import or unsaved add has finished, or later actions will take the same
    ''' path.
    ''' </summary>
    Private GetProfile As Boolean               'Used by the process to let the code know that the profile is being imported into the part
    Private AddPartProfile As Boolean           'Used by the process to let the code know that the part is being added and not yet saved

    ''' <summary>
    ''' A Double, as Val gives the price it is compared with at save time.
    ''' </summary>
    Private OriginalPrice As Double             'This stores the original price for the part ie the record retrieved from the part database for checking for changes at save time
    ''' <summary>
    ''' Declare inside a class is implicitly Shared, so this can be called without a form instance.
    ''' Auto lets the runtime pick the Unicode or ANSI entry point and marshal both strings to
    ''' match, so callers pass ordinary .NET strings. The attribute string follows the ODBC form of
    ''' keyword=value pairs, each ended by a null character, with one more null at the very end.
    ''' </summary>
    Public Declare Auto Function SQLConfigDataSource Lib "ODBCCP32.DLL" (ByVal hwndParent As Integer, ByVal fRequest As Integer, ByVal lpszDriver As String, ByVal lpszAttributes As String) As Integer 'Used to create the universal part in MS Access in the Blank_Database sub
    Private PartSettings As String

    ''' <summary>
    ''' Starts at 0 for each new form and keeps the last clone's ID until it is reassigned.
    ''' </summary>
    Private CloneID As Long                     ' this stores any new part spawned from the part clone routine
    Private CRStr As String                     ' A string that holds the [dtpContractReview] datetimepicker information.
End Class
