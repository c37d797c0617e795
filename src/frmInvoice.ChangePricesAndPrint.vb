' Runs bulk percentage price changes on parts, lists and reverts those changes, and prints
' invoices from template files. A price change is confirmed, turned into the shared multiplier pv
' and rounding places Rn, and stamped once with PriceChangeDateStamp. It is then handed to one or
' more change routines, which poll CancelPriceChange between steps. The combo of revertible
' batches is rebuilt from the distinct PRICE_CHANGED values. Choosing a batch lists its parts, and
' reverting copies OLD_PRICE back for that stamp. Printing picks a template into DocumentType,
' reads the printer, tray, orientation and lines-per-page settings, then prints each copy through
' PrintStuff and flags the invoice as printed.
Option Explicit On
Imports System.IO
Imports System.Data.OleDb
Imports System.Drawing.Printing
Partial Public Class frmInvoice
    Inherits System.Windows.Forms.Form

#Region "Revert prices"

#End Region

#Region "Change Prices"

    ''' <summary>
    ''' Fills the revert combo with one entry per distinct PRICE_CHANGED value that can still be
    ''' undone: the price must differ from a positive OLD_PRICE, and the LEN check drops blank or
    ''' very short stamps. GetRevertList and btnRevertPrices_Click later match parts on exactly this
    ''' value.
    ''' </summary>
    Private Sub GetPriceRevert()
        Dim strSQL As String
        Dim cn As OleDbConnection
        Dim dap As OleDbDataAdapter
        Dim dst As DataTable
        Dim Count As Integer

        strSQL = ""
        cboRevertPrices.Items.Clear()
        strSQL = "SELECT DISTINCT(PRICE_CHANGED) FROM PARTS WHERE PRICE<>OLD_PRICE AND OLD_PRICE>0 AND LEN(PRICE_CHANGED)>4"
        cn = New OleDbConnection
        dap = New OleDbDataAdapter
        dst = New DataTable
        cn.ConnectionString = ValdaviaDBCS
        dap = New OleDbDataAdapter(strSQL, cn)
        Call dap.Fill(dst)
        For Count = 0 To dst.Rows.Count - 1
            cboRevertPrices.Items.Add(dst.Rows(Count)(0) + "")
        Next
        cn.Close()
        cn.Dispose()
    End Sub
    Private Sub btnChangePrices_Click(sender As Object, e As EventArgs) Handles btnChangePrices.Click
        Dim strMessage As String


        ' The permission check applies only when Login is True; then the 19th character of
        ' LoginAuth being "0" refuses the change.
        If Login = True And Mid$(LoginAuth, 19, 1) = "0" Then
            Call MsgBox("You do not have permission to change prices!" & vbCrLf & "Contact your system administrator.", MsgBoxStyle.Critical, "Access Denied")
            Exit Sub
        Else
            ' Val gives 0 for blank or non-numeric text, so "", "abc", "0" and negative values are
            ' all rejected here.
            If Val(txtPercentChange.Text) <= 0 Then
                Call MsgBox("You need to enter a valid percent value to change prices.", MsgBoxStyle.Exclamation, "Percent Value")
                txtPercentChange.Focus()
                Exit Sub
            End If
            ' When the last-part-price setting is on, the change is refused outright rather than
            ' just warned about.
            If UseLastPartPrice = 1 Then
                Call MsgBox("New prices won't take affect when booking in while 'Use last part price first’ is selected in settings.", MsgBoxStyle.Exclamation, "Last Job Prices")
                Exit Sub
            Else
                lblUseLastPrice.Visible = False
            End If

            If radDecreasePrices.Checked Then
                strMessage = "You are about to decrease prices by " & txtPercentChange.Text & " % "
            Else
                strMessage = "You are about to increase prices by " & txtPercentChange.Text & " % "
            End If
            ' Rn is the number of decimal places for rounding: 2, 3 or 4. If none of the three
            ' rounding buttons is checked, Rn keeps whatever value it last had.
            If radRound1.Checked Then
                strMessage = strMessage & "rounding to the nearest penney (£0.01). "
                Rn = 2
            End If
            If radRound10.Checked Then
                strMessage = strMessage & "rounding to the nearest 10th of a penney (£0.001). "
                Rn = 3
            End If
            If radRound100.Checked Then
                strMessage = strMessage & "rounding to the nearest 100th of a penney (£0.0001). "
                Rn = 4
            End If
            If Val(txtDayAgo.Text) > 0 Then
                strMessage = strMessage & "Excluding parts with a price change in the last " & txtDayAgo.Text & " days."
            End If

            If MsgBox(strMessage + "Are you sure you want to continue?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Change Prices") = MsgBoxResult.No Then Exit Sub
            ' Worked example: 12.5 entered gives pv = 1.125 for an increase and 0.875 for a
            ' decrease.
            If radIncreasePrices.Checked Then
                pv = 1 + Val(txtPercentChange.Text) * 0.01
            Else
                pv = 1 - Val(txtPercentChange.Text) * 0.01
            End If
            PartsPriced = 0
            CancelPriceChange = False
            btnCancelPriceChange.Enabled = True
            btnCancelPriceChange.Text = "Cancel"
            ' The stamp is taken once, before any part changes, so the whole run shares one value
            ' and can later be listed and reverted as a single batch.
            PriceChangeDateStamp = Now
            PartDS = PriceChangeDateStamp
            btnChangePrices.Enabled = False
            ' The bar's range matches ChangeCustFinPrices, which sets Value from 1 up to the
            ' customer row count.
            pbrPriceChange.Maximum = dgvCustomer.Rows.Count
            pbrPriceChange.Minimum = 0
            pbrPriceChange.Value = 0

            ' Universal parts are handled independently of the other options. The customer/finish
            ' routines run only when "all parts" is unchecked: ChangeCustFinPrices if "all
            ' customer parts" is also unchecked, ChangePartSelectedCustomer if it is checked. So
            ' both "all parts" and universal ticked runs two routines.
            If chkAllParts.Checked = True Then Call ChangePricesAllParts()
            If chkUniParts.Checked = True Then Call ChangeAllUniParts()
            If chkAllParts.Checked = False And chkAllCParts.Checked = False Then Call ChangeCustFinPrices()
            If chkAllParts.Checked = False And chkAllCParts.Checked = True Then Call ChangePartSelectedCustomer()
            ' Rebuilt afterwards so the batch just stamped appears in the revert combo.
            Call GetPriceRevert()
            btnCancelPriceChange.Enabled = False
            btnChangePrices.Text = "Change prices"
            ' Setting "0.00" fires TextChanged, and ChangePriceLabel then disables the button
            ' again until a valid percent is typed or a grid cell is clicked.
            txtPercentChange.Text = "0.00"
            Call GetChangedParts()
        End If
    End Sub
    ''' <summary>
    ''' Walks every customer row against every finish row and calls GetPartsToChangePrices for each
    ''' pair that passes both filters. In include mode a row counts when its column 1 value is
    ''' non-zero; in exclude mode it counts when that value is zero. Example: three customers with
    ''' one ticked, two finishes with one ticked, both in include mode, gives exactly one call.
    ''' </summary>
    Private Sub ChangeCustFinPrices()
        Dim Count As Integer
        Dim finCount As Integer
        Dim CustomerID As Long
        Dim FinishID As Long

        For Count = 0 To dgvCustomer.Rows.Count - 1
            pbrPriceChange.Value = Count + 1
            ' DoEvents lets the Cancel button's click run during the loop, which is the only way
            ' CancelPriceChange can become True here.
            Application.DoEvents()
            If (radIncludeCustomers.Checked = True And dgvCustomer.Rows(Count).Cells(1).Value <> 0) Or (radExcludeCustomers.Checked = True And dgvCustomer.Rows(Count).Cells(1).Value = 0) Then
                For finCount = 0 To dgvFinish.Rows.Count - 1
                    Application.DoEvents()
                    If (radIncludeFinishes.Checked = True And dgvFinish.Rows(finCount).Cells(1).Value <> 0) Or (radExcludeFinishes.Checked = True And dgvFinish.Rows(finCount).Cells(1).Value = 0) Then
                        CustomerID = dgvCustomer.Rows(Count).Cells(0).Value
                        FinishID = dgvFinish.Rows(finCount).Cells(0).Value
                        ' Cancellation is checked only between customer/finish pairs, so pairs
                        ' already processed keep their new prices. The revert list is refreshed so
                        ' that partial batch can still be undone.
                        If CancelPriceChange = True Then
                            btnCancelPriceChange.Text = "Cancelled!"
                            cboRevertPrices.Text = ""
                            Call GetPriceRevert()
                            btnChangePrices.Enabled = True
                            Exit Sub
                        End If
                        Call GetPartsToChangePrices(CustomerID, FinishID)

                    End If
                Next
            End If

        Next

    End Sub


    ''' <summary>
    ''' An empty selection disables revert; otherwise the matching parts are listed straight away.
    ''' </summary>
    Private Sub cboRevertPrices_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboRevertPrices.SelectedValueChanged
        If cboRevertPrices.Text = "" Then
            btnRevertPrices.Enabled = False
        Else
            btnRevertPrices.Enabled = True
            Call GetRevertList()
        End If
    End Sub

    ''' <summary>
    ''' Lists every part stamped with the chosen batch. Customer-owned parts are joined to COMPANIES
    ''' of type CUSTOMER, and universal parts (COY_ID=0) are added by UNION with a fixed label. The
    ''' combo text is converted to Date, then written as an Access #MM/dd/yyyy HH:mm:ss# literal.
    ''' The escaped slashes keep "/" whatever the machine's date separator, and matching is to the
    ''' second.
    ''' </summary>
    Private Sub GetRevertList()
        Dim strSQL As String
        Dim cn As OleDbConnection
        Dim dap As OleDbDataAdapter
        Dim dst As DataTable
        Dim Revert As Date


        strSQL = ""
        Revert = cboRevertPrices.Text
        strSQL = "SELECT P.ID, P.PART_NO AS 'Part No', P.PART_NAME AS 'Name', FORMAT(P.PRICE,'0.00##') AS 'Price', P.LAST_PROCESSED AS 'Last Processed', P.PRICE_CHANGED AS 'Last Price Change', FORMAT(P.OLD_PRICE,'0.00##') AS 'Old Price', C.COMPANY_NAME as 'Customer' FROM PARTS P, COMPANIES C WHERE C.COMPANY_TYPE='CUSTOMER' AND P.COY_ID=C.REC_ID AND P.PRICE>0   AND PRICE_CHANGED=#" & Format(Revert, "MM\/dd\/yyyy HH:mm:ss") & "# "
        strSQL = strSQL & " UNION SELECT P.ID, P.PART_NO AS 'Part No', P.PART_NAME AS 'Name', FORMAT(P.PRICE,'0.00##') AS 'Price', P.LAST_PROCESSED AS 'Last Processed', P.PRICE_CHANGED AS 'Last Price Change', FORMAT(P.OLD_PRICE,'0.00##') AS 'Old Price', 'N/A - Universal part' as 'Customer' FROM PARTS P WHERE  P.COY_ID=0 AND P.PRICE>0   AND PRICE_CHANGED=#" & Format(Revert, "MM\/dd\/yyyy HH:mm:ss") & "# "
        dst = New DataTable
        dst.Rows.Clear()
        cn = New OleDbConnection
        dap = New OleDbDataAdapter
        cn.ConnectionString = ValdaviaDBCS
        dap = New OleDbDataAdapter(strSQL, cn)
        Call dap.Fill(dst)
        dgvParts.Visible = True
        btnClearList.Visible = True
        dgvParts.DataSource = dst
        ' Column indexes follow the SELECT order: 0 is the hidden ID, 7 is the customer name,
        ' which fills the remaining width.
        dgvParts.Columns(0).Visible = False
        dgvParts.Columns(1).Width = 100
        dgvParts.Columns(2).Width = 120
        dgvParts.Columns(3).Width = 60
        dgvParts.Columns(4).Width = 100
        dgvParts.Columns(5).Width = 100
        dgvParts.Columns(6).Width = 60
        dgvParts.Columns(7).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        dgvParts.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgvParts.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgvParts.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgvParts.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Call MsgBox(dgvParts.Rows.Count & " parts in list", MsgBoxStyle.Information, "Parts changed")
        cn.Close()
        cn.Dispose()
    End Sub
    Private Sub RevertPartPrice(RePartRecID As Long, RePrice As Single)


    End Sub

    ''' <summary>
    ''' Answering No clears the part selections and the batch choice and hides the list. Answering
    ''' Yes runs a single UPDATE that restores OLD_PRICE and nulls PRICE_CHANGED for the chosen
    ''' stamp, which also removes that stamp from the combo on the next GetPriceRevert.
    ''' </summary>
    Private Sub btnRevertPrices_Click(sender As Object, e As EventArgs) Handles btnRevertPrices.Click
        Dim strSQL As String
        Dim cn As OleDbConnection
        Dim dap As OleDbDataAdapter
        Dim dst As DataTable

        If MsgBox("You are about to revert the prices for all parts in the list. Are you sure you want To Continue?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Revert Prices") = MsgBoxResult.No Then
            chkAllParts.Checked = False
            chkUniParts.Checked = False
            dgvParts.Visible = False
            cboRevertPrices.Text = ""
            btnRevertPrices.Enabled = False
            Exit Sub
        End If

        strSQL = ""
        ' The combo text is converted to Date here; text that is not a date raises an error at
        ' this line.
        PriceChangeDateStamp = cboRevertPrices.Text
        PartDS = PriceChangeDateStamp
        strSQL = "UPDATE PARTS Set PRICE=OLD_PRICE, PRICE_CHANGED = null WHERE PRICE_CHANGED=#" & Format(PriceChangeDateStamp, "MM\/dd\/yyyy HH:mm:ss") & "# "
        CancelPriceChange = False
        btnCancelPriceChange.Enabled = True
        btnCancelPriceChange.Text = "Cancel"
        btnRevertPrices.Enabled = False
        cn = New OleDbConnection
        dap = New OleDbDataAdapter
        dst = New DataTable
        cn.ConnectionString = ValdaviaDBCS
        dap = New OleDbDataAdapter(strSQL, cn)
        ' The UPDATE text is executed by Fill as the adapter's select command; the following
        ' Update finds no changed rows in the empty table.
        Call dap.Fill(dst)
        Call dap.Update(dst)
        cn.Close()
        cn.Dispose()
        cboRevertPrices.Text = ""
        Call GetPriceRevert()
        btnCancelPriceChange.Enabled = False
        Call MsgBox("Part prices reverted sucessfully.", MsgBoxStyle.Information, "Prices Reverted")
        Call ClearList()

    End Sub


    ''' <summary>
    ''' Only raises the flag and shows "Cancelling!"; the running loop notices it at its next check
    ''' and stops.
    ''' </summary>
    Private Sub btnCancelPriceChange_Click(sender As Object, e As EventArgs) Handles btnCancelPriceChange.Click
        CancelPriceChange = True
        btnCancelPriceChange.Enabled = False
        btnCancelPriceChange.Text = "Cancelling!"
    End Sub
    ''' <summary>
    ''' Builds the button caption from the same options as the confirmation message in
    ''' btnChangePrices_Click. A percent of zero or less resets the caption and disables the button.
    ''' It is called here from the percent box and the two direction buttons.
    ''' </summary>
    Private Sub ChangePriceLabel()
        Dim strMessage As String

        If Val(txtPercentChange.Text) <= 0 Then
            btnChangePrices.Text = "Change prices"
            btnChangePrices.Enabled = False
            Exit Sub
        End If

        If radDecreasePrices.Checked Then
            strMessage = "Click here to decrease prices by " & txtPercentChange.Text & " % "
        Else
            strMessage = "Click here to increase prices by " & txtPercentChange.Text & " % "
        End If
        If radRound1.Checked Then strMessage = strMessage & "rounding to the nearest penney (£0.01). "
        If radRound10.Checked Then strMessage = strMessage & "rounding to the nearest 10th of a penney (£0.001). "
        If radRound100.Checked Then strMessage = strMessage & "rounding to the nearest 100th of a penney (£0.0001). "

        If Val(txtDayAgo.Text) > 0 Then
            strMessage = strMessage & "Excluding parts with a price change in the last " & txtDayAgo.Text & " days."
        End If

        btnChangePrices.Text = strMessage
        btnChangePrices.Enabled = True

    End Sub
    Private Sub txtPercentChange_TextChanged(sender As Object, e As EventArgs) Handles txtPercentChange.TextChanged
        Call ChangePriceLabel()
    End Sub

    Private Sub radDecreasePrices_Click(sender As Object, e As EventArgs) Handles radDecreasePrices.Click
        Call ChangePriceLabel()
    End Sub
    Private Sub radIncreasePrices_Click(sender As Object, e As EventArgs) Handles radIncreasePrices.Click
        Call ChangePriceLabel()
    End Sub

    ''' <summary>
    ''' Clicking either grid enables the button without checking the percent; btnChangePrices_Click
    ''' validates it again.
    ''' </summary>
    Private Sub dgvCustomer_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvCustomer.CellClick
        btnChangePrices.Enabled = True
    End Sub
    Private Sub dgvFinish_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvFinish.CellClick
        btnChangePrices.Enabled = True
    End Sub

#End Region
    ''' <summary>
    ''' Reads Printer.inf lines of the form process=printer, stopping at a line "END" or the end of
    ''' the file. When DocumentType equals the process name plus ".DXOF", ignoring case, that
    ''' printer becomes CurrentPrinter. Example: "Invoice=Laser 1" with DocumentType "Invoice.dXof"
    ''' gives "Laser 1". A later matching line overrides an earlier one. If reading fails, the print
    ''' dialog is shown and its printer name is used.
    ''' </summary>
    Private Sub GetDocPrinter()
        Try
            Dim fileReader As System.IO.StreamReader
            Dim strS As String = ""
            Dim strProcess As String = ""
            Dim strPrinter As String = ""
            Dim intPW As Short = 0
            fileReader = New System.IO.StreamReader(LocalPath & "Output\Printer.inf")
            While (UCase(strS) <> "END") AndAlso Not fileReader.EndOfStream
                strS = fileReader.ReadLine()
                intPW = InStr(strS, "=")
                strProcess = ""
                strPrinter = ""
                If intPW > 0 Then
                    strProcess = Mid(strS, 1, intPW - 1)
                    ' At most 100 characters after the first "=" are taken as the printer name.
                    strPrinter = Mid(strS, intPW + 1, 100)
                End If
                If UCase(DocumentType) = UCase(strProcess) & ".DXOF" Then
                    CurrentPrinter = strPrinter
                End If
            End While
            fileReader.Close()
            fileReader.Dispose()
        Catch ex As Exception
            'Select the Printer
            Call pdgPrint.ShowDialog()
            CurrentPrinter = pdgPrint.PrinterSettings.PrinterName()
        End Try

    End Sub
    ''' <summary>
    ''' The proforma template is used only when its file exists; otherwise the invoice or credit
    ''' note template is chosen.
    ''' </summary>
    Private Sub btnPrintInvoice_Click(sender As Object, e As EventArgs) Handles btnPrintInvoice.Click
        Dim UseDialogSettings As Boolean
        If chkProformaInvoice.Checked And My.Computer.FileSystem.FileExists(DPXOutputPath & OutPutFile(14)) Then
            DocumentType = OutPutFile(14)

        Else
            If chkCreditNote.Checked = False Then
                DocumentType = OutPutFile(8)
            Else
                DocumentType = OutPutFile(9)

            End If

        End If

        ' DocumentType has already been set above, so this reset of OutPutFile(8) only affects
        ' later uses of that entry.
        If My.Computer.FileSystem.FileExists(DPXOutputPath & OutPutFile(8)) = False Then
            OutPutFile(8) = "Invoice.dXof"
            cboOutput.Text = "Invoice"
        End If


        ' In preview mode the Printer.inf lookup is skipped and CurrentPrinter keeps its previous
        ' value.
        If chkPrintPreview.Checked = False Then Call GetDocPrinter()
        ' Must run before the copy loop because it sets PrinterTray, PageOrientation and
        ' RecordMax, which are used below.
        Call GetPrinterSettings()
        UseDialogSettings = False
        ' These two names ask for the dialog; cancelling it abandons printing, and the dialog's
        ' settings are then applied to each copy's document.
        If CurrentPrinter = "<Printer Dialog>" Or CurrentPrinter = "<Select>" Then
            If pdgPrint.ShowDialog() = DialogResult.Cancel Then Exit Sub
            UseDialogSettings = True
            CurrentPrinter = pdgPrint.PrinterSettings.PrinterName()
        End If
        Dim Copies As Short
        Copies = 1
        ' Two copies only when actually printing: with both boxes ticked and preview off, Copies
        ' becomes 2.
        If chkPrint2Copies.Checked = True And chkPrintPreview.Checked = False Then Copies = Copies + 1
        For CopyNo As Integer = 1 To Copies
            ' Each copy restarts at page 1 and the first record, with RecordMax lines per page taken
            ' from the template.
            Page = 1
            ListStart = 1
            ListFinish = RecordMax
            Try
                Dim pdoc As System.Drawing.Printing.PrintDocument = New System.Drawing.Printing.PrintDocument
                If UseDialogSettings = True Then pdoc.PrinterSettings = pdgPrint.PrinterSettings
                If UCase(PageOrientation) = "LANDSCAPE" Then
                    pdoc.DefaultPageSettings.Landscape = True
                Else
                    pdoc.DefaultPageSettings.Landscape = False
                End If
                ' PrintStuff draws each page using the Page, ListStart and ListFinish state set
                ' above.
                AddHandler pdoc.PrintPage, AddressOf PrintStuff
                If chkPrintPreview.Checked = True Then
                    ' With Save disabled the modal preview dialog shows pdoc; otherwise a separate
                    ' MDI preview form is opened with its own orientation set.
                    If btnSaveInvoice.Enabled = False Then
                        ppdPrintPreview.Document = pdoc
                        Call ppdPrintPreview.ShowDialog()
                    Else
                        PrintPreviewDocument = New PrintDocument
                        AddHandler PrintPreviewDocument.PrintPage, AddressOf PrintStuff
                        frmPrintPreview.MdiParent = mdiValdavia
                        If UCase(PageOrientation) = "LANDSCAPE" Then
                            frmPrintPreview.docToPrint.DefaultPageSettings.Landscape = True
                        Else
                            frmPrintPreview.docToPrint.DefaultPageSettings.Landscape = False
                        End If
                        frmPrintPreview.Show()
                    End If
                Else
                    ' The tray is matched by exact SourceName on the target printer; with no match
                    ' the default paper source stays in place.
                    If PrinterTray <> "" Then
                        Dim Source As PaperSource
                        Dim TraySettings As PrinterSettings
                        TraySettings = New PrinterSettings
                        If CurrentPrinter <> "" And CurrentPrinter <> "<Default>" Then TraySettings.PrinterName = CurrentPrinter
                        For Each Source In TraySettings.PaperSources
                            If Source.SourceName = PrinterTray Then
                                pdoc.DefaultPageSettings.PaperSource = Source
                            End If
                        Next
                    End If
                    ' A blank or "<Default>" printer resolves to the default printer reported by
                    ' the new document.
                    If CurrentPrinter = "" Or CurrentPrinter = "<Default>" Then CurrentPrinter = pdoc.PrinterSettings.PrinterName()
                    pdoc.PrinterSettings.PrinterName = CurrentPrinter
                    pdoc.PrintController = New MonoPrintController
                    pdoc.Print()
                    ' Printed and the database flag are set after each successful copy, so two
                    ' copies run InvoicePrinted twice. A print error skips them, is shown, and the
                    ' loop moves on to the next copy.
                    Printed = True
                    Call InvoicePrinted()
                End If
            Catch ex As Exception
                MessageBox.Show(ex.ToString, "There is a problem printing")
            End Try
            Page = 1
        Next
        UseDialogSettings = False
    End Sub


    ''' <summary>
    ''' Sets PRINTED=1 for the current InvoiceRecId, using the same Fill-executes-the-statement
    ''' approach as the revert.
    ''' </summary>
    Private Sub InvoicePrinted()
        Dim strSQL As String
        Dim cn As OleDbConnection
        Dim dap As OleDbDataAdapter
        Dim dst As DataTable

        strSQL = "UPDATE INVOICES SET PRINTED=1 WHERE REC_ID=" & InvoiceRecId
        cn = New OleDbConnection
        dap = New OleDbDataAdapter
        dst = New DataTable
        cn.ConnectionString = ValdaviaDBCS
        dap = New OleDbDataAdapter(strSQL, cn)
        Call dap.Fill(dst)
        Call dap.Update(dst)
        cn.Close()
        cn.Dispose()
    End Sub
    ''' <summary>
    ''' Sets EMAIL=2 for the current InvoiceRecId in the same way.
    ''' </summary>
    Private Sub MarkEmailed()
        Dim strSQL As String
        Dim cn As OleDbConnection
        Dim dap As OleDbDataAdapter
        Dim dst As DataTable

        strSQL = "UPDATE INVOICES SET EMAIL=2 WHERE REC_ID=" & InvoiceRecId
        cn = New OleDbConnection
        dap = New OleDbDataAdapter
        dst = New DataTable
        cn.ConnectionString = ValdaviaDBCS
        dap = New OleDbDataAdapter(strSQL, cn)
        Call dap.Fill(dst)
        Call dap.Update(dst)
        cn.Close()
        cn.Dispose()
    End Sub


    ''' <summary>
    ''' Reads the template until a line "ENDF". Lines starting PRIN give the tray, for example
    ''' "PRINT TRAY {Tray 2}" gives "Tray 2", and the orientation. Lines starting RECO give
    ''' RecordMax from the number in parentheses, for example "RECORDS(12)" gives 12. PrinterTray is
    ''' cleared on every call, while orientation and RecordMax keep earlier values if the template
    ''' lacks those lines.
    ''' </summary>
    Private Sub GetPrinterSettings()
        Try
            Dim iPW As Integer
            Dim strS As String = ""
            Dim pd As New System.Drawing.Printing.PrintDocument
            Dim fileReader As System.IO.StreamReader
            fileReader = New System.IO.StreamReader(DPXOutputPath & DocumentType)
            PrinterTray = ""
            While (UCase(strS) <> "ENDF") AndAlso Not fileReader.EndOfStream
                strS = fileReader.ReadLine()
                If Mid(UCase(strS), 1, 4) = "PRIN" Then
                    If InStr(UCase(strS), "TRAY") Then
                        iPW = InStr(strS, "{")
                        strS = Mid(strS, iPW + 1, 50)
                        strS = Replace(strS, "}", "")
                        PrinterTray = strS
                    End If
                    ' After a tray was found, strS now holds only the tray text, so these checks
                    ' test that text rather than the whole line. If both words appear, Portrait
                    ' wins because it is tested last.
                    If InStr(UCase(strS), "LANDSCAPE") Then PageOrientation = "Landscape"
                    If InStr(UCase(strS), "PORTRAIT") Then
                        PageOrientation = "Portrait"
                    End If
                End If
                If Mid(UCase(strS), 1, 4) = "RECO" Then
                    iPW = InStr(strS, "(")
                    strS = Mid(strS, iPW + 1, 20)
                    strS = Replace(strS, ")", "")
                    RecordMax = Val(strS)
                End If
            End While
            ' The status bar text reflects the printer that will be used, with the tray appended
            ' when one was found.
            If CurrentPrinter = "" Or CurrentPrinter = "<Default>" Then CurrentPrinter = pd.PrinterSettings.PrinterName()
            mdiValdavia.tssPrinter.Text = "Max. " & RecordMax & " lines per (" & PageOrientation & ") page on printer: - " & CurrentPrinter
            If PrinterTray <> "" Then mdiValdavia.tssPrinter.Text = mdiValdavia.tssPrinter.Text & " - " & PrinterTray
            fileReader.Close()
            fileReader.Dispose()
        Catch ex As Exception
            ' Any failure, such as a missing template, lands here. In credit-note mode the form is
            ' switched back to a normal invoice and DocumentType to the invoice template, and a
            ' new invoice number is fetched only outside edit mode. Otherwise the error is ignored
            ' and the earlier settings stay.
            If chkCreditNote.Checked = True Then
                Call MsgBox("You do not have the required Credit Note Template file (CreditNote.dXof) installed", MsgBoxStyle.Exclamation, "Credit Note")
                chkCreditNote.Checked = False
                chkCreditInvoice.Visible = False
                chkIncludeBatches.Enabled = True
                chkMiscellaneousInvoice.Enabled = True
                chkMinimumOrderInvoice.Enabled = True
                chkInvoiceByOrderNo.Enabled = True
                chkProformaInvoice.Enabled = True
                pnlMiscCredit.Visible = False
                dgvInvoiceItems.Enabled = True
                cboTransactionCode.Enabled = True
                cboTransactionCode.Text = DefaultTrans
                DocumentType = OutPutFile(8)
                If EditMode = False Then
                    Call GetNextInvoiceNo()
                    Call InvoiceOutputType()
                End If
            End If
        End Try
    End Sub


End Class
