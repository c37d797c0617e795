' Windows Forms form class whose controls (a delete button, grid text and combo-box columns,
' labels, text boxes) are event-bound fields, alongside private Integer and Long IDs, Boolean
' flags and strings with fixed starting values.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmChemical
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declared WithEvents so any method with a Handles clause on these fields receives their
    ''' events; assigning another control to a field moves that wiring to it.
    ''' </summary>
    Friend WithEvents btnDeleteSolution As Button
    Friend WithEvents colANid As DataGridViewTextBoxColumn
    Friend WithEvents colID As DataGridViewTextBoxColumn
    Friend WithEvents colChemical As DataGridViewTextBoxColumn
    Friend WithEvents colOmn As DataGridViewTextBoxColumn
    Friend WithEvents colIMN As DataGridViewTextBoxColumn
    Friend WithEvents colImx As DataGridViewTextBoxColumn
    Friend WithEvents colOmx As DataGridViewTextBoxColumn
    Friend WithEvents colResult As DataGridViewTextBoxColumn
    Friend WithEvents colUnit As DataGridViewTextBoxColumn
    ''' <summary>
    ''' The only combo-box column declared here; every other column is a text-box column.
    ''' </summary>
    Friend WithEvents colAddition As DataGridViewComboBoxColumn
    Friend WithEvents colAddVal As DataGridViewTextBoxColumn
    Friend WithEvents colAddUnit As DataGridViewTextBoxColumn
    Friend WithEvents colTotal As DataGridViewTextBoxColumn
    Friend WithEvents colTotalUnit As DataGridViewTextBoxColumn
    Friend WithEvents colNotes As DataGridViewTextBoxColumn
    Friend WithEvents lblSelectfromlist As Label
    Friend WithEvents lblECList As Label
    Friend WithEvents txtECList As TextBox
    Friend WithEvents lblCAS As Label
    Friend WithEvents txtCAS As TextBox
    Friend WithEvents lblUKReach As Label
    Friend WithEvents lblReach As Label

    ''' <summary>
    ''' All of these IDs start at 0, so reading one before it is assigned yields 0.
    ''' </summary>
    Private PRecID As Integer = 0
    Private SRecID As Integer = 0
    Private CRecID As Integer = 0
    Private CID As Integer = 0
    Private PCID As Integer = 0

    Private CalVol As Boolean = False
    Private TnRecID As Integer = 0
    Private TnPrRecID As Integer = 0
    Private TnSoRecID As Integer = 0
    Private TnDpRecID As Integer = 0

    Private TankAnRecID As Integer = 0
    Private SolAnRecID As Integer = 0

    Private AnalysisNo As Long = 0
    Private ANNo As Long = 0
    Private EditAnalysis As Boolean = False

    Private TextItem As String = ""


    Private DocumentType As String = ""
    ''' <summary>
    ''' The only string field here with a non-empty default.
    ''' </summary>
    Private PageOrientation As String = "Portrait"
    Private PrinterTray As String = ""

    ''' <summary>
    ''' Declared Short, so it cannot hold values above 32767.
    ''' </summary>
    Private RecordMax As Short = 12


    Private LinkedProductID As Integer = 0

    Private SolID As Long = 0

    ''' <summary>
    ''' Field initializers run before this body, so every default above is already set when
    ''' InitializeComponent runs.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
