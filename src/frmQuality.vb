' Declares part of a Windows Forms form: grid columns for order, batch, finish, certificate,
' delivery and customer data, an email text box and an analysis button, plus private form-level
' state. That state covers the selected company and certificate, report selection, printing and
' paging, document and NCR identifiers, and email text. The fields hold values between event
' handlers and carry no logic of their own.
Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Net.Http
Imports ADODB
Imports AxWMPLib
Imports Microsoft.VisualBasic.ApplicationServices
Imports Newtonsoft.Json
Imports Shell32
Imports WMPLib

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmQuality
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets event handlers attach to these columns and controls through Handles clauses.
    ''' </summary>
    Friend WithEvents colMJC As DataGridViewTextBoxColumn
    Friend WithEvents colOrderNo As DataGridViewTextBoxColumn
    Friend WithEvents colPartBatchNo As DataGridViewTextBoxColumn
    Friend WithEvents colSerial As DataGridViewTextBoxColumn
    Friend WithEvents colRelease As DataGridViewTextBoxColumn
    Friend WithEvents colFinish As DataGridViewTextBoxColumn
    Friend WithEvents colFinishDesc As DataGridViewTextBoxColumn
    Friend WithEvents colSpecification As DataGridViewTextBoxColumn
    Friend WithEvents colBatchText1 As DataGridViewTextBoxColumn
    Friend WithEvents colBatchText2 As DataGridViewTextBoxColumn
    Friend WithEvents colText1 As DataGridViewTextBoxColumn
    Friend WithEvents colText2 As DataGridViewTextBoxColumn
    Friend WithEvents colText3 As DataGridViewTextBoxColumn
    Friend WithEvents colText4 As DataGridViewTextBoxColumn
    Friend WithEvents colText5 As DataGridViewTextBoxColumn
    Friend WithEvents colText6 As DataGridViewTextBoxColumn
    Friend WithEvents colCOFCID As DataGridViewTextBoxColumn
    Friend WithEvents colDelID As DataGridViewTextBoxColumn
    Friend WithEvents colIss As DataGridViewTextBoxColumn
    Friend WithEvents colDelivery As DataGridViewTextBoxColumn
    Friend WithEvents colDelayed As DataGridViewTextBoxColumn
    Friend WithEvents txtSendEmail As TextBox
    Friend WithEvents colCID As DataGridViewTextBoxColumn
    ''' <summary>
    ''' The only check box column, so its cells hold a tick state rather than text like the other
    ''' columns.
    ''' </summary>
    Friend WithEvents colTICK As DataGridViewCheckBoxColumn
    Friend WithEvents colCust As DataGridViewTextBoxColumn
    Friend WithEvents colOnStop As DataGridViewTextBoxColumn
    Friend WithEvents btnAIAnalysis As Button

    Private CoyRecID As Integer
    Private CertRecID As Long
    Private CertificateSince As Date
    ''' <summary>
    ''' VB array declarations give the upper bound, so this holds eight strings, indices 0 through
    ''' 7.
    ''' </summary>
    Private CustomerAddress(7) As String
    Private TextItem As String
    Private PageOrientation As String
    Private DocumentType As String
    Private PrinterTray As String
    ''' <summary>
    ''' Short limits these record, page and list counters to 32767; a larger count would overflow.
    ''' </summary>
    Private RecordMax As Short
    Private Pages As Short
    ''' <summary>
    ''' Page starts at 1 rather than the default 0, so the first page is numbered one before any
    ''' paging code runs.
    ''' </summary>
    Private Page As Short = 1
    Private SelectedRecords As Short
    Private ListStart As Short
    Private ListFinish As Short
    Private Printed As Boolean
    Private ReportCoyID As Integer
    Private SelectFromList As String
    Private ReportPartRecID As Integer
    Private ReportJobRecID As Integer
    Private ReportIDNo As Integer
    Private RecList As Boolean
    Private CoySettingString As String
    Private ToEdit As Short
    Private PDFEmail As Short
    Private NCRJRID As Single
    Private DocumentID As Long
    Private NCRJID As Single
    Private NCRCoyID As Single
    Private NCRPartID As Single
    Private FindWhat As String
    Private NCRID As Long
    Private DocumentToOpen As String
    Private SelectedCoyID As Long
    Private OriginalDate As String
    Private EmailBody As String
    Private CustomerOnStop As Boolean
End Class
