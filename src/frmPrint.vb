<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPrint
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents chkAllCustomers As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Dim at class level is Private, so these fields are private to the form like TextItem. They
    ''' keep their values between button clicks and timer ticks.
    ''' </summary>
    Private TextItem As String
    ''' <summary>
    ''' Rows(...) takes an Integer index, so a Long row number is narrowed when used. A value above
    ''' 2147483647 throws instead of indexing.
    ''' </summary>
    Dim Row As Long
    Dim FreeFormDGV As String
    Dim ProcFFRecID As Integer
    Dim ProcOpLines As Integer 'Counter to add start Finish For Freeform Texts
    Dim PageOrientation As String
    ''' <summary>
    ''' Int16 holds at most 32767. VB checks integer overflow by default, so adding 1 to Pages at
    ''' 32767 throws an OverflowException rather than wrapping.
    ''' </summary>
    Dim Pages As Int16 'Total number of pages to print
    ''' <summary>
    ''' Page has the same Int16 limit as Pages.
    ''' </summary>
    Dim Page As Int16
    ''' <summary>
    ''' Booleans start False, numbers start 0 and Strings start Nothing until assigned. In VB,
    ''' Nothing compares equal to "" with the = operator.
    ''' </summary>
    Dim Printed As Boolean
    Dim PrinterTray As String
    ''' <summary>
    ''' RecordMax is also Int16, so 32767 is its largest value and anything above it overflows.
    ''' </summary>
    Dim RecordMax As Int16
    Dim DocumentType As String

    ''' <summary>
    ''' ListStart and ListFinish are Int16 with a top value of 32767. DataGridView row counts and
    ''' indexes are Integer, so a grid with more rows than that overflows when a row index is stored
    ''' here.
    ''' </summary>
    Dim ListStart As Int16 'Start of the listing (jobs or certificates or delivery notes)
    Dim ListFinish As Int16 'Finish of the listing (jobs or certificates or delivery notes)
    ''' <summary>
    ''' These flags keep their last value until something assigns them again, so a later run sees
    ''' the previous run's settings unless they are reset.
    ''' </summary>
    Dim Jobcards As Boolean
    Dim Certificates As Boolean
    Dim DeliveryNotes As Boolean
    Dim Invoices As Boolean
    Dim SelectedRecords As Integer
    Dim FrozenProcess As Boolean
    Dim PrintJC2 As Boolean
    Dim InvoiceType As String
    Dim DelNoJBID As Long
    Dim DeliveryNote As String
    Dim RePrintNo As Integer
    Dim EmailINVNo As String
    Dim CustomerEmail As String
    ''' <summary>
    ''' PDFEmail is Int16, so its largest value is 32767.
    ''' </summary>
    Dim PDFEmail As Int16
    ''' <summary>
    ''' InvoiceRow is a Long that must be narrowed to Integer before it can index a grid row.
    ''' </summary>
    Dim InvoiceRow As Long
    Dim InvoiceCount As Long
    Dim EmailInvoices As Boolean
    Dim DoingSomething As Boolean
    Dim PriceAlign As String
End Class
