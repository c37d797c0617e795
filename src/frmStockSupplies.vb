' Declares the controls of a Windows Forms window, together with a set of grid columns and the
' private fields that hold the form's working state. The controls are labels, text boxes, buttons,
' two DataGridViews, a tab control with two pages, panels, a timer, a date picker and a print
' preview dialog. Every control is declared Friend WithEvents, so handlers elsewhere in the
' partial class can attach to them with Handles clauses. The state fields keep their type defaults
' until other code assigns them.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStockSupplies
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' With WithEvents, assigning a new control to one of these fields moves its Handles-bound
    ''' handlers from the old instance to the new one. Friend lets any code in the same assembly
    ''' reach the control directly.
    ''' </summary>
    Friend WithEvents lblProductNotes As System.Windows.Forms.Label
    Friend WithEvents lblSearchChemical As System.Windows.Forms.Label
    Friend WithEvents txtID As System.Windows.Forms.TextBox
    Friend WithEvents btnAddtoProduct As System.Windows.Forms.Button
    Friend WithEvents btmRemove As System.Windows.Forms.Button
    Friend WithEvents txtLink As System.Windows.Forms.TextBox
    Friend WithEvents btnChemical As System.Windows.Forms.Button
    Friend WithEvents txtLinkNotes As System.Windows.Forms.TextBox
    Friend WithEvents lblReachNote As System.Windows.Forms.Label
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents btnAttachments As System.Windows.Forms.Button
    Friend WithEvents dgvChemical As System.Windows.Forms.DataGridView
    Friend WithEvents panReach As System.Windows.Forms.Panel
    Friend WithEvents lblReach As System.Windows.Forms.Label
    Friend WithEvents lblUKReach As System.Windows.Forms.Label
    Friend WithEvents dgvReach As System.Windows.Forms.DataGridView
    Friend WithEvents tabReach As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblReachRecord As System.Windows.Forms.Label
    Friend WithEvents txtRPID As System.Windows.Forms.TextBox
    ''' <summary>
    ''' This is a Windows Forms Timer, so its Tick events run on the UI thread and can read or
    ''' change the other controls here without marshalling.
    ''' </summary>
    Friend WithEvents tmrRPID As System.Windows.Forms.Timer
    Friend WithEvents lblOpenProduct As System.Windows.Forms.Label
    Friend WithEvents lblLastPriced As System.Windows.Forms.Label
    Friend WithEvents txtLastPrice As System.Windows.Forms.TextBox
    Friend WithEvents lblPreviousPrice As System.Windows.Forms.Label
    Friend WithEvents dtpLastPriced As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblTotalPrice As System.Windows.Forms.Label
    Friend WithEvents txtTotalPrice As System.Windows.Forms.TextBox
    Friend WithEvents txtOriginalPrice As System.Windows.Forms.TextBox
    ''' <summary>
    ''' This is the only check-box column; every other column declared below is a text-box column.
    ''' </summary>
    Friend WithEvents colTick As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents colID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colON As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSupplier As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colIL As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colQty As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colUnitQty As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colAdd As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colNotes As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colStocked As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colBatchNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCert As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colGRN As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colExDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colUseBy As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colOIR As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colOSL As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDel As System.Windows.Forms.DataGridViewTextBoxColumn

    ''' <summary>
    ''' Fields declared with Dim at class level are Private to the form and start at their type
    ''' defaults: False for Boolean, 0 for numeric types and Nothing for String.
    ''' </summary>
    Dim GetPurchase As Boolean
    Dim ProductRecID As Int64
    ''' <summary>
    ''' Single keeps about seven significant digits, so the quantity and price fields of this type
    ''' round larger values; for example, 1234567.89 is stored as 1234567.875.
    ''' </summary>
    Dim ItemQty As Single
    ''' <summary>
    ''' ExDate, UbDate and BatchNo are Strings, not Date values, so they start as Nothing rather
    ''' than an empty string.
    ''' </summary>
    Dim ExDate As String
    Dim UbDate As String
    Dim BatchNo As String
    Dim QtyInStock As Single
    Dim OrderItemID As Int64
    Dim StockedID As Int64
    Dim ProductTransID As Int64
    Dim StockValue As Single
    Dim ProductPrice As Single
    Dim ProductPricePer As Single
    Dim ProductQtyUnit As Single
    ''' <summary>
    ''' Short fields such as this one accept only -32768 to 32767.
    ''' </summary>
    Dim AmendStock As Short
    Dim DeptRecID As Integer
    Dim PBatchRecID As Int64
    Dim LastOrderStocked As Short
    Dim BatchID As Int64
    Dim BatchQtyInStock As Single
    Dim RemoveQty As Single
    Dim SelectFrom As String
    Dim GetSupplier As Boolean
    Dim GetProduct As Boolean
    Dim InventryCode As Int64
    Dim AEProductRecID As Int64
    Dim SuppRecID As Integer
    Dim QtyInOutHasFocus As Boolean
    ''' <summary>
    ''' Unlike the Int64 ID fields, this one is a Single, so whole numbers above 16,777,216 are not
    ''' all exact; for example, 16,777,217 is stored as 16,777,216.
    ''' </summary>
    Dim ChemicalRefID As Single
    Dim ProductExists As Boolean
    Dim EditProduct As Boolean
    Dim ShowWaste As Boolean
    Dim DocumentID As Integer
    Dim DocumentToOpen As String
    Dim Barcode As String
    Dim OpenShelfLife As Short
    Dim CertNo As String
    Dim GRN As String
    Dim FindChemical As Boolean
    Dim DelNo As String

End Class
