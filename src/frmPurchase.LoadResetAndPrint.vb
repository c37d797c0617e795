Imports System.Drawing.Printing

Partial Public Class frmPurchase
    Inherits System.Windows.Forms.Form

    Friend WithEvents dgvItemLines As System.Windows.Forms.DataGridView
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents txtOrderValue As System.Windows.Forms.TextBox
    Friend WithEvents txtUsername As System.Windows.Forms.TextBox
    Friend WithEvents txtNotes As System.Windows.Forms.TextBox
    Friend WithEvents txtOrderRef As System.Windows.Forms.TextBox
    Friend WithEvents ppdPrintPreview As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents chkPrintPreview As System.Windows.Forms.CheckBox
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents pdgPrint As System.Windows.Forms.PrintDialog
    Friend WithEvents btnEmailPDF As System.Windows.Forms.Button
    Friend WithEvents dtpDateReq As DateTimePicker
    Friend WithEvents btnAttachments As System.Windows.Forms.Button
    Friend WithEvents tabAccountDetails As TabPage
    Friend WithEvents dtpRec As DateTimePicker

    ' ========================================================
    '       FORM ESTIMATING ROUTINES
    ' ========================================================
    Private Sub txtQty_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtQty.TextChanged
        ' Any change to quantity, price or price-per recalculates the item value.
        CalculateValueOfItem()
    End Sub

    Private Sub txtPrice_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrice.TextChanged
        CalculateValueOfItem()
    End Sub

    Private Sub txtPricePer_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPricePer.TextChanged
        CalculateValueOfItem()
    End Sub

    ' ========================================================
    '       FORM LOAD
    ' ========================================================
    Private Sub frmPurchase_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Setting the type also sets DocumentType, the template GetPrinterSettings reads.
        cboOrderType.Items.Add("PURCHASE")
        cboOrderType.Items.Add("REQUISITION")
        cboOrderType.Text = "PURCHASE"
        GetVATRate()
        CheckZeroPer()
        GetPrinterSettings()
        ResetPurchase()
    End Sub

    ' ========================================================
    '       FORM RESET
    ' ========================================================
    Private Sub ResetPurchase()
        txtSupplier.Text = ""             'Search text selector for customer
        ClearItemLine()
        ClearTextBox(tabAccountDetails)
        ClearTextBox(Nothing)
        ClearTextBox(Nothing)

        CoyRecID = 0											'Unique record id of this companies/customers record
        OrderRecID = 0
        txtSupplierNotes.Text = ""
        txtOrderRef.Text = ""		'Order no for the internal folder to store related docs in
        txtOrderValue.Text = "0.00"
        txtUsername.Text = User
        ' When no application user is set, the Windows logon name fills the field instead.
        If txtUsername.Text = "" Then
            txtUsername.Text = Environment.UserName.ToString						'Only ever put the windows user name here as no app user
        End If
        txtNotes.Text = ""					'Free format notes for the order held on the order record

        dgvItemLines.DataSource = Nothing				'Item lines grid clears

        RefreshOrders()

        GetNextOrderNo()

        txtSupplier.Enabled = True
        GetOrderMethods()
        ' A reset leaves a new, unsaved order, so Save is on and Delete is off.
        btnSave.Enabled = True
        btnDelete.Enabled = False
        dtpDateReq.Value = Now()
        txtStrapline.Text = ""
        txtStrapline.Visible = False
        chkStrapline.Visible = False
        chkStrapline.Checked = False
        ' Clearing the on-stop flag lets printing run again for the next order.
        OnStop = 0
        lblOnStop.Visible = False
        ' With no record to attach to, the attachment id and code are cleared, the count shows
        ' zero and the button stays disabled.
        AttRecId = 0
        AttCode = ""
        btnAttachments.Text = "Attachments (0)"
        btnAttachments.Enabled = False
        btnEmailPDF.Enabled = False
        chkSearchOrdHist.Checked = False
        dtpRec.Visible = False

    End Sub
    Private Sub btnResetPurchase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetPurchase.Click
        ResetPurchase()
    End Sub

    ' ========================================================
    '       Get the printer for the doc type
    ' ========================================================
    Dim OrderRecID As Long
    Dim PageOrientation As String
    Dim PrinterTray As String
    Dim RecordMax As Short = 12 ' lines per page unless the template has a RECO line
    Dim Pages As Short
    Dim Page As Short = 1 ' the page PrintStuff draws next, from 1
    Dim DocumentType As String
    Dim ListStart As Short
    Dim ListFinish As Short

    Private Sub GetDocPrinter()
        Try
            Dim sr As New System.IO.StreamReader(LocalPath & "Output\Printer.inf")
            Dim s As String = ""
            Dim LeftStr As String = ""
            Dim RightStr As String = ""
            Dim EqPos As Short = 0
            ' Reading stops after a line reading END in any case, or at end of file. The END line
            ' itself is still parsed, but it has no "=" so it never matches.
            Do While UCase(s) <> "END"
                s = sr.ReadLine
                If s Is Nothing Then Exit Do
                EqPos = InStr(s, "=")
                LeftStr = "" : RightStr = ""
                If EqPos > 0 Then
                    LeftStr = Mid(s, 1, EqPos - 1)
                    ' Only the first 100 characters after the "=" are kept as the printer name.
                    RightStr = Mid(s, EqPos + 1, 100)
                End If
                ' A key matches when it plus ".DXOF" equals DocumentType, ignoring case. Later
                ' matching lines overwrite earlier ones, so the last match wins. With no match,
                ' CurrentPrinter keeps whatever value it already had.
                If UCase(DocumentType) = UCase(LeftStr) & ".DXOF" Then
                    CurrentPrinter = RightStr
                End If
            Loop
            sr.Close()
            sr.Dispose()
        Catch ex As Exception
            ' Any read failure, such as a missing Printer.inf, falls back to asking the user. The
            ' dialog's printer name is taken even when the dialog is cancelled.
            pdgPrint.ShowDialog()
            CurrentPrinter = pdgPrint.PrinterSettings.PrinterName
        End Try
    End Sub

    ' ========================================================
    '       Select a printer if one has not bee set
    '       use Printer.inf and the doc type
    '       to get a printer if one is set
    ' ========================================================
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ' Accounts on stop are refused before any printer lookup or dialog is shown.
        If OnStop = 1 Then
            MsgBox("You cannot proceed while this account is on stop.", MsgBoxStyle.Critical, "On Stop")
            Exit Sub
        End If
        If Not chkPrintPreview.Checked Then
            GetDocPrinter()
        End If
        'Otherwise it will be selected using ppdPrintPreview.Dialog
        GetPrinterSettings()
        Dim DlgUsed As Boolean = False
        ' These two names are markers in the settings rather than real printers. Cancelling the
        ' dialog abandons the whole print.
        If CurrentPrinter = "<Printer Dialog>" Or CurrentPrinter = "<Select>" Then
            If pdgPrint.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then Exit Sub
            DlgUsed = True
            CurrentPrinter = pdgPrint.PrinterSettings.PrinterName
        End If

        If dgvItemLines.Rows.Count > 0 Then
            ' This rounds the page count up. For example, 25 rows with RecordMax 10 gives
            ' Int(3.499) = 3, and 20 rows gives Int(2.999) = 2.
            Pages = Int(dgvItemLines.Rows.Count / RecordMax + 0.999)	'Initialize page counter
        Else
            Pages = 1
        End If


        ' ListStart and ListFinish mark the first page's item range, 1 to RecordMax.
        For PageNo As Integer = 1 To 1
            ListStart = 1												 'Page print list start marker 
            ListFinish = RecordMax										 'Page print last item marker
            Try

                Dim docToPrint As New PrintDocument
                ' Only when the dialog was shown does the document take the user's chosen printer
                ' and its properties.
                If DlgUsed Then
                    docToPrint.PrinterSettings = pdgPrint.PrinterSettings 'Use the user select printer and properties (we are in a loop, so can't reselect)
                End If

                If UCase(PageOrientation) = "LANDSCAPE" Then
                    docToPrint.DefaultPageSettings.Landscape = True
                Else
                    docToPrint.DefaultPageSettings.Landscape = False
                End If

                AddHandler docToPrint.PrintPage, AddressOf Me.PrintStuff

                If chkPrintPreview.Checked Then							'Show Print Preview
                    'PRESS PRINT HOT KEY (CTRL P) TO PRINT
                    'PRESS LINUX PENGUIS (TOP LEFT) TO BLOW UP PAGE
                    'PRESS PLUS (+) TO ZOOM UP ANOTHER PAGE
                    'PRESS MINUS (-) TO ZOOM OUT ONE PAGE
                    'PRINT THE PREVIEW USING PRINTER ICON IN PRINT PREVIEW TOOLBAR
                    'TO CLOSE PREVIEW, PRESS THE CROSS ON TOP RIGHT OF PREVIEW TOOLBAR, OR ALT/F4.
                    'WHEN NOT EXCEPTING ANY MORE KEYS, A VERY HANDY HELP BOX APPEARS BOTTOM RIGHT

                    If Not btnSave.Enabled Then
                        ' With Save disabled, the preview runs modally on this document.
                        ppdPrintPreview.Document = docToPrint			'Show the print preview, we cant' go back
                        ppdPrintPreview.ShowDialog()
                    Else
                        ' With Save enabled, the preview opens as a non-modal MDI child. It uses
                        ' its own document, so orientation must be set on that form's copy as
                        ' well.
                        PrintPreviewDocument = New PrintDocument
                        AddHandler PrintPreviewDocument.PrintPage, AddressOf Me.PrintStuff	'We must be able to go back to main mdi screens by pressing an icon
                        My.Forms.frmPrintPreview.MdiParent = My.Forms.mdiValdavia

                        If UCase(PageOrientation) = "LANDSCAPE" Then
                            My.Forms.frmPrintPreview.docToPrint.DefaultPageSettings.Landscape = True
                        Else
                            My.Forms.frmPrintPreview.docToPrint.DefaultPageSettings.Landscape = False
                        End If

                        My.Forms.frmPrintPreview.Show()

                    End If
                Else
                    'SAVING A DUPLEX TRANSACTION TYPE TO PRINT:
                    'This croaks with restricted paper sources for an overridden doc.duplex setting (print tab of properties) i.e. 'Only print one sided'
                    'The setting is ignored. It's where SELECT A SOURCE = FEED FROM BIN? or whatever. So no paper source provided
                    'The trick here is to get the line and the PrinterSettings.CapionPaperSource(PrinterSettings.PaperSources.Count)code to kick off
                    'in doing this code appropirately within a 'IF' condition. Althernatives did not work
                    ' '9-12-08' Now solved. incoming argument 'tray' used, else ignored and defaults used

                    If PrinterTray <> "" Then
                        ' Tray names are looked up in a new PrinterSettings, which lists the
                        ' target printer's sources. The match is on the exact SourceName. If no
                        ' name matches, the page keeps its default source.
                        Dim ps As PrinterSettings = New PrinterSettings
                        If CurrentPrinter <> "" And CurrentPrinter <> "<Default>" Then
                            ps.PrinterName = CurrentPrinter
                        End If
                        For Each paperSrc As PaperSource In ps.PaperSources
                            If paperSrc.SourceName = PrinterTray Then
                                docToPrint.DefaultPageSettings.PaperSource = paperSrc
                            End If
                        Next
                    End If

                    ' An empty value or "<Default>" resolves to the printer the new document
                    ' already targets. That name is then stored back into CurrentPrinter.
                    If CurrentPrinter = "" Or CurrentPrinter = "<Default>" Then
                        CurrentPrinter = docToPrint.PrinterSettings.PrinterName
                    End If
                    docToPrint.PrinterSettings.PrinterName = CurrentPrinter					'Printing fix
                    docToPrint.PrintController = New MonoPrintController
                    docToPrint.Print()

                    'QUESTION: IF YOU ONLY EVER HAVE CHECKED, WHY EVER CODE THE UNTICK CONDITION?
                    'Answer: Yes, we could not be bothered, we don't plan to give options to the user all the time. So it should be a COMPANY
                    'decision to either go native or with a customer X prefered output device. 

                    'SAVING A DUPLEX MACHINE TO PRINT:
                    'You never get duplexing by default BUT if 'TRAY' (above) is set properly, then you have SELECTED A SOURCE properly, so download
                    'It is because you have set a PAPER SOURCE. AN option is always chosen. Paper tray one is always chosen by default, so a checkbox
                    'for the user is not required or needed.

                    'REMEMBER:
                    'NEVER TRUST COMMUNICATION TO PRODUCE SOFTWARE, THE PTR/USER CAN NOT 'SEE INTO THE MIND'.

                End If

            Catch ex As Exception
                MessageBox.Show(ex.ToString, "There is a problem printing")
            End Try

        Next

        ' Page and the dialog flag are reset so the next print starts fresh.
        Page = 1
        DlgUsed = False

    End Sub



End Class
