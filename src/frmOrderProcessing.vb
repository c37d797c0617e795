' Declares the per-instance state of a Windows Forms form: three controls exposed with WithEvents
' and a long list of class-level fields that every method of this partial class shares. The
' designer attribute marks the class as designer-generated. Each field declared with Dim at class
' level is private to the form and starts at its type's default: 0 for numbers, False for
' Booleans, Nothing for strings, arrays and objects. These values live as long as one form
' instance, so each new instance starts again from those defaults.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmOrderProcessing
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend WithEvents lets any code in the same assembly reach the control, and lets methods of
    ''' this class handle its events with Handles clauses. Assigning a new control to the field
    ''' moves those handlers to the new instance.
    ''' </summary>
    Friend WithEvents lblCR As System.Windows.Forms.Label
    ''' <summary>
    ''' A ToolTip shows its text on the controls it is given, so this one field can serve the whole
    ''' form.
    ''' </summary>
    Friend WithEvents ttpToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents btnAIFinish As System.Windows.Forms.Button

    ''' <summary>
    ''' Dim at class level gives private access, so these fields are reached only from inside this
    ''' class. Any method can change them, so a value written by one handler is what the next
    ''' handler reads.
    ''' </summary>
    Dim BatchRecID As Long
    Dim SQL As String
    Dim JobID As Long
    Dim JobRecID As Long
    ''' <summary>
    ''' This field is Single while most other RecID fields here are Long or Integer, so it goes
    ''' through a conversion wherever they are mixed.
    ''' </summary>
    Dim LastOrThisJobRecID As Single
    Dim GetMJCMode As String
    Dim MJCRecID As Long
    Dim OrderID As Long
    Dim OrderRecID As Long
    Dim PartRecID As Long
    Dim FinishRecID As Integer
    Dim SpecRecID As Integer
    Dim DeptRecID As Integer
    Dim CoyRecID As Long
    Dim LastPartJobMJCInfoRecID As Long
    Dim GetCustomerOn As Boolean
    Dim GetPartOn As Boolean
    Dim GetFinishOn As Boolean
    Dim GetSpecOn As Boolean
    Dim SelectFromList As String
    ''' <summary>
    ''' Single keeps about seven significant digits. A value such as 123456.78 is stored as
    ''' 123456.78125 and shows as 123456.8 when printed to seven digits.
    ''' </summary>
    Dim JobValue As Single
    Dim OrderValue As Single
    Dim PartDimensions As String
    Dim TreatmentProcessRecID As Integer
    Dim TreatmentProcessType As String
    Dim LastPartJobIDForTreatment As Long
    Dim DocumentID As Long
    ''' <summary>
    ''' Short holds only -32768 to 32767, so assigning a value outside that range raises an
    ''' OverflowException.
    ''' </summary>
    Dim CallOff As Short
    Dim MJCOrderCoyRecID As Integer
    Dim MJCOrderRecID As Long
    Dim ByCustomerRecID As Integer
    Dim DocumentToOpen As String
    Dim CustomerContactRecID As Integer
    Dim JobTrackRecID As Long
    Dim CustomerEmail As String
    Dim MinOrder As Short
    Dim TextItem As String
    Dim DocumentType As String
    ''' <summary>
    ''' Address lines 1 to 7 of the customer.
    ''' </summary>
    Dim CustomerAddress(7) As String
    Dim PageOrientation As String
    Dim Pages As Short
    Dim Page As Short
    Dim Printed As Boolean
    Dim PrinterTray As String
    Dim RecordMax As Short
    Dim BatchType As Short
    Dim CoySettingsString As String
    Dim OtherRef As String
    Dim GetCustomerCofCStatus As Short
    Dim OriginalPartPrice As Single
    Dim OriginalPricePer As Single
    Dim LastPricePer As Single
    Dim LastJobPartPrice As Single
    Dim LastCharge As Integer
    Dim DeptCode As String
    Dim DeptDesc As String
    ''' <summary>
    ''' Point is a structure, so this field starts at (0, 0) rather than Nothing. Assigning it
    ''' copies the X and Y values.
    ''' </summary>
    Dim PanelLocation As Point
    Dim CursorLocation As Point
    Dim CreditTerms As String 'this stores the terms for credit checks across modules
    Dim JobInvoiceID As Single
    Dim EditMode As Boolean
    Dim EditDate As Boolean
    Dim DeleteJob As Boolean
    Dim JobBatchCount As Short
    Dim Barcode As String
    Dim UniPartCoyID As Short
    Dim CustomerOnStop As Boolean
    Dim ProPos As Single
    Dim FinishFreeForm As String
    Dim SpecFreeForm As String
    Dim ListStart As Short
    Dim ListFinish As Short
    Dim FrozenProcess As Boolean
    ''' <summary>
    ''' Nothing until assigned or ReDim'd, so reading an element first throws
    ''' a NullReferenceException.
    ''' </summary>
    Dim Freeforms() As String 'array for special info
    Dim ITAR As String
    Dim ProcessesEdited As Boolean
    Dim TryBookedOut As Boolean
    Dim FAI As Integer
    Dim ReprintJobcard As Boolean
    Dim ProcFFRecID As Integer
    Dim ProcOpLines As Integer
    Dim FreeFormDGV As String
    Dim locJIP As Long
    Dim PriceBookID As Long
    Dim Q2O As Long
    Dim InitialRefresh As Boolean
    Dim JCI As Long
    Dim JCIText As String
    Dim PrintJC2 As Boolean
    Dim JobOrderValue As Single
    Dim JobProfileID As Long
    Dim JobsOnOrderCount As Short
    Dim OriginalBatchQty As Single
    Dim OriginalOrderQty As Single
    Dim OriginalProcessedQty As Single
    Dim OriginalMinOrder As Short
    Dim PartSettings As String
    Dim PartID As Long
    Dim BatchInvQty As Single
    Dim OriginalOrdernumber As String
    Dim SubConOpVal As Integer
    Dim JobSubCon As Integer
    Dim SubConID As Integer
    Dim SCBID As Integer
    Dim JobSC As Integer
    Dim PJIss As String
    Dim PPIss As String
    Dim MemoId As Integer
    Dim PostIt As Integer
    Dim OverRide As Boolean
    Dim OROL As Integer
    Dim ORPG As Integer
    Dim OverPage As Boolean
    Dim TCase As String
    ''' <summary>
    ''' PaperSource is a class, so this stays Nothing until a value is assigned, and reading its
    ''' members before then throws a NullReferenceException.
    ''' </summary>
    Dim PrintTray As System.Drawing.Printing.PaperSource
    Dim NadComFormat As Boolean
    Dim ReviewStr As String
    Dim ReviewBy As String
    ''' <summary>
    ''' A Date field starts at DateTime.MinValue rather than Nothing, so an unset review date cannot
    ''' be told apart from that minimum value.
    ''' </summary>
    Dim ReviewDate As Date
    Dim ReviewRep As Short
    Dim PDFEmail As Short
    Dim SelectedRecords As Short
    Dim EmailBody As String
    Dim ConSettingString As String
    Dim JobCon As Short
    Dim PartCon As Short
    Dim ConstraintText As String
    Dim PIP As Single
    Dim JIP As Single
    Dim DPIP As Single
    Dim DJIP As Single
    Dim CapStop As Boolean
    Dim AttJobDoc As Boolean
    Dim AltPartPhotoPath As String
    Dim JIPRow As Short
    Dim prg As Integer
    ''' <summary>
    ''' Declared As Object, so member calls on it are late-bound and are only checked at run time.
    ''' </summary>
    Dim JIPProfileCols As Object
    Dim PartReviewDays As Integer
    Dim DaysSinceLastProcessed As Integer
    Dim DaysSinceLastPriceChange As Long
    Dim AccCriteria As String
    ''' <summary>
    ''' These Single fields all start at 0 and keep that value until code assigns them.
    ''' </summary>
    Dim VSA As Single
    Dim ISA As Single
    Dim MSA As Single
    Dim TSA As Single
    Dim SAlm As Single
    Dim FAlm As Single
    Dim MAlm As Single
    Dim SAdm As Single
    Dim FAdm As Single
    Dim MAdm As Single
    Dim SCm As Single
    Dim FCm As Single
    Dim MCm As Single
    Dim JCm As Single
    Dim JAlm As Single
    Dim JAdm As Single
    Dim DAlm As Single
    Dim DAdm As Single
    Dim RAlm As Single
    Dim RAdm As Single
    Dim TAlm As Single
    Dim TAdm As Single
    Dim WAlm As Single
    Dim WAdm As Single
    Dim Cost As Single
    Dim SubCost As Single
    Dim CostNote As String
    Dim SubNote As String
    Dim SuretoContinue As Boolean
    Dim PremiumPercent As Single
    Dim SpecAttID As Single
End Class
