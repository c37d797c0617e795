' Builds a purchase order's printed and emailed output and looks up the supplier details that feed
' it. GetText maps one template token to a value from the form or from ThisCompany and leaves it
' in TextItem. GetPrinterSettings reads tray, orientation and a line limit from the template file
' that cboOrderType_TextChanged selects through DocumentType. btnEmailPDF_Click sets the tray and
' orientation, prints the first page to PDFPrinterName as a file, then starts a one-shot timer
' whose interval GetPDFTime loads, and on its tick MakePDFEmail opens frmEmail with that file.
' Choosing a supplier contact in cboFAO reloads phone, mobile and email, which GetText can then
' print.
Option Explicit On
Imports System.Data
Imports System.Data.OleDb
Imports System.IO

Partial Public Class frmPurchase
    Inherits System.Windows.Forms.Form

    '----------------------------------------------------
    Private Sub GetText(ByVal SentText As String) 'decides what is being printed.
        '----------------------------------------------------
        SentText = Replace(SentText, "TEXT", "")
        ' After TEXT is removed, WRAP and every dot are removed and the rest trimmed, so "
        ' TEXTWRAP.DATE " becomes " WRAP.DATE ", then " .DATE ", then " DATE ", and finally
        ' "DATE".
        SentText = Replace(SentText, "WRAP", "")
        SentText = Replace(SentText, ".", "")
        SentText = Trim(SentText)
        ' Cleared first, so a token that matches no case below resolves to an empty string.
        TextItem = ""

        Select Case SentText
            Case "FAO"
                TextItem = cboFAO.Text
            Case "DATE"
                ' Keeps the first ten characters of the order date, which for a dd/MM/yyyy value
                ' is the date without any time that follows.
                TextItem = Mid(txtOrderDate.Text, 1, 10)
            Case "DATETIME"
                TextItem = txtOrderDate.Text
            Case "DOCUMENTNO"
                TextItem = txtOrderNo.Text
            Case "ORDERMETHOD"
                TextItem = cboOrderMethod.Text
            Case "NOTES"
                TextItem = txtNotes.Text
            Case "MYCOMPANYNAME"
                TextItem = ThisCompany(0)
            Case "COMPANYNAME"
                TextItem = txtSupplier.Text
            Case "ACCNO"
                TextItem = txtAccNo.Text
            Case "BUYER"
                TextItem = txtUsername.Text
            Case "USERNAME"
                TextItem = txtUsername.Text
            Case "ORDERREF"
                TextItem = txtOrderRef.Text
            Case "SUBTOTAL"
                TextItem = txtOrderValue.Text
            Case "VATRATE"
                TextItem = txtVatRate.Text
            Case "VAT"
                TextItem = txtVAT.Text
            Case "TOTAL"
                TextItem = txtTotal.Text
            Case "CREDITTERMS"
                TextItem = txtCreditTerms.Text
            Case "TEL"
                TextItem = txtPhone.Text
            ' All three tokens read txtFax, which GetContactDetails fills from the contact's
            ' MOBILE column.
            Case "FAX", "MOBILE", "MOB"
                TextItem = txtFax.Text
            Case "EMAIL"
                TextItem = txtEmail.Text
            Case "MYTEL"
                TextItem = ThisCompany(8)
            Case "MYTEL2"
                TextItem = ThisCompany(9)
            Case "MYFAX"
                TextItem = ThisCompany(10)
            Case "MYEMAIL"
                TextItem = ThisCompany(11)
            Case "MYWEBSITE"
                TextItem = ThisCompany(12)
            Case "MYVATNO"
                TextItem = ThisCompany(14)
            Case "MYREGNO"
                TextItem = ThisCompany(15)
            Case "MYBACSACCNO"
                TextItem = ThisCompany(16)
            Case "MYSORTCODE"
                TextItem = ThisCompany(17)
            Case "DATEREQ"
                ' The required date uses a fixed day/month/year pattern, not the text of a form
                ' field.
                TextItem = Format(dtpDateReq.Value, "dd/MM/yyyy")
            Case "PAGE"
                ' Page and Pages are form-level counters, and btnEmailPDF_Click sets Page back to
                ' 1 after each run.
                TextItem = Page
            Case "PAGES"
                TextItem = Pages
            Case "CFOOTNOTE", "STRAPLINE"
                ' When the strapline box is unchecked, both tokens print nothing.
                If chkStrapline.Checked = True Then
                    TextItem = txtStrapline.Text
                Else
                    TextItem = ""
                End If
            Case "PAGEOFPAGES"
                ' With Page 2 and Pages 3 this gives "Page 2 of 3".
                TextItem = "Page " & Page & " of " & Pages
        End Select

    End Sub
    '----------------------------------------------------
    Private Sub GetPrinterSettings()
        '----------------------------------------------------
        ''''''''''''''Loops through the DPX file for this order, checking for different
        ''''''''''''''printers - causes tray change on laser printer
        Dim SR As StreamReader
        Dim Start As Object
        Dim Buffer As String = ""
        Dim PDoc As New Printing.PrintDocument
        ' The template file named by DocumentType is read line by line, and each directive found
        ' overwrites the shared settings.
        SR = New StreamReader(DPXOutputPath & DocumentType)
        ' Only the tray is reset, so PageOrientation and RecordMax keep their earlier values when
        ' the file does not set them.
        PrinterTray = ""
        ' Reading stops at a line that is exactly "ENDF" in any case, or at end of file.
        Do While UCase(Buffer) <> "ENDF"
            Buffer = SR.ReadLine
            If Buffer Is Nothing Then Exit Do
            ' For a line such as "PRINT TRAY {Tray 2}", Start is the position of "{", the next 50
            ' characters are taken and "}" is removed, giving "Tray 2". Without a "{", InStr
            ' returns 0 and Mid takes the first 50 characters of the line.
            If Mid(UCase(Buffer), 1, 4) = "PRIN" Then
                If InStr(UCase(Buffer), "TRAY") <> 0 Then
                    Start = InStr(Buffer, "{")
                    Buffer = Mid(Buffer, Start + 1, 50)
                    Buffer = Replace(Buffer, "}", "")
                    PrinterTray = Buffer
                End If
                ' Buffer has already been cut down to the tray text when TRAY matched, so on that
                ' line the orientation words are looked for only in the tray text.
                If InStr(UCase(Buffer), "LANDSCAPE") <> 0 Then
                    PageOrientation = "Landscape"
                End If
                If InStr(UCase(Buffer), "PORTRAIT") <> 0 Then
                    PageOrientation = "Portrait"
                End If
            End If
            ' For "RECORDS(25)" the text after "(" loses its ")" and Val gives 25, the per-page
            ' line limit that btnEmailPDF_Click uses as ListFinish.
            If Mid(UCase(Buffer), 1, 4) = "RECO" Then
                Start = InStr(Buffer, "(")
                Buffer = Mid(Buffer, Start + 1, 20)
                Buffer = Replace(Buffer, ")", "")
                RecordMax = Val(Buffer)
            End If
        Loop
        ' A new PrintDocument starts on the system default printer, so a blank or "<Default>"
        ' choice becomes that printer's real name.
        If CurrentPrinter = "" Or CurrentPrinter = "<Default>" Then
            CurrentPrinter = PDoc.PrinterSettings.PrinterName
        End If
        PDoc.PrinterSettings.PrinterName = CurrentPrinter
        ' The status bar shows, for example, "Max. 25 lines per (Portrait) page on printer: -
        ' name", with " - " and the tray name added when a tray was found.
        mdiValdavia.tssPrinter.Text = "Max. " & RecordMax & " lines per (" & PageOrientation & ") page on printer: - " & PDoc.PrinterSettings.PrinterName
        CurrentPrinter = PDoc.PrinterSettings.PrinterName
        If PrinterTray <> "" Then
            mdiValdavia.tssPrinter.Text = mdiValdavia.tssPrinter.Text & " - " & PrinterTray
        End If
        SR.Close()
        SR.Dispose()
    End Sub
    '----------------------------------------A-------------------
    Private Sub btnDuplicateOrder_Click(sender As Object, e As EventArgs) Handles btnDuplicateOrder.Click


    End Sub
    '----------------------------------------
    Private Sub chkPrintPreview_CheckedChanged(sender As Object, e As EventArgs) Handles chkPrintPreview.CheckedChanged
        '----------------------------------------
        If chkPrintPreview.Checked Then
            ' Turning preview off disables Print only while Save is enabled; otherwise Print keeps
            ' its current state.
            btnPrint.Enabled = True
        Else
            If btnSave.Enabled = True Then
                btnPrint.Enabled = False
            End If
        End If
    End Sub
    '----------------------------------------
    Private Sub radBoth_Click(sender As Object, e As EventArgs) Handles radBoth.Click
        '----------------------------------------
        RefreshOrders()
    End Sub
    '----------------------------------------
    Private Sub radRequisitions_Click(sender As Object, e As EventArgs) Handles radRequisitions.Click
        '----------------------------------------
        RefreshOrders()
    End Sub
    '----------------------------------------
    Private Sub radPurchase_Click(sender As Object, e As EventArgs) Handles radPurchase.Click
        '----------------------------------------
        RefreshOrders()
    End Sub
    '----------------------------------------
    Private Sub cboOrderMethod_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboOrderMethod.SelectedIndexChanged
        '----------------------------------------

    End Sub
    '----------------------------------------
    Private Sub cboOrderType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboOrderType.SelectedIndexChanged
        '----------------------------------------

    End Sub
    '----------------------------------------
    Private Sub cboOrderType_TextChanged(sender As Object, e As EventArgs) Handles cboOrderType.TextChanged, cboOrderType.SelectedIndexChanged
        '----------------------------------------
        ' Also run on SelectedIndexChanged: Mono raises no TextChanged when a DropDownList's item changes.
        If cboOrderType.Text = "PURCHASE" Then
            ' "PURCHASE" selects template 7. Any other text, including an empty one, is treated as
            ' a requisition and selects template 12.
            lblType.Text = "P"
            DocumentType = OutPutFile(7)
        Else
            lblType.Text = "R"
            DocumentType = OutPutFile(12)
        End If
        ' The button is disabled unless PDF attaching is allowed and the order is a purchase. In
        ' that case it is left as it was, not enabled here.
        If CanPDFAttach = 1 And cboOrderType.Text = "PURCHASE" Then
        Else
            btnEmailPDF.Enabled = False
        End If
    End Sub
    '----------------------------------------
    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        '----------------------------------------
        If MsgBox("Are you sure you want to cancel this requisition / purchase order?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Cancel Order") = MsgBoxResult.Yes Then
            ' The order is cancelled only after a Yes answer; No leaves it unchanged.
            CancelOrder()
        End If
    End Sub
    '----------------------------------------
    Private Sub MakePDFEmail() 'Make an email with the pdf attached
        '----------------------------------------
        EmailAttFile = ServerPath & "Shared\ObmeRen\Output\PurchaseOrder" & txtOrderNo.Text & ".pdf"
        EmailToAddress = txtEmail.Text
        EmailType = "Purchase"
        EmailSub = "Purchase Order : " & txtOrderNo.Text & " from " & ThisCompany(0)
        EmailMsg = EmailBody
        frmEmail.ShowDialog()
    End Sub
    '----------------------------------------
    Private Sub WritePDFini()
        '----------------------------------------

    End Sub
    '----------------------------------------
    Private Sub tmrAttachPDFtoEmail_Tick(sender As Object, e As EventArgs) Handles tmrAttachPDFtoEmail.Tick
        '----------------------------------------
        'Show the email
        tmrAttachPDFtoEmail.Enabled = False ' causes a single event to be raised
        ' The timer is turned off before anything else, so each click on btnEmailPDF opens the
        ' email only once. Its delay gives the PDF printer time to finish writing the file before
        ' it is attached.
        MakePDFEmail()
        ' Because the dialog is modal, the progress panel stays visible until the email form
        ' closes.
        pnlAttachPDF.Visible = False
    End Sub
    '----------------------------------------
    Private Sub GetPDFTime()
        Dim EmailTimeDT As DataTable
        Dim EmailTimeAdp As OleDbDataAdapter
        Dim EmailTimeSQL As String

        '----------------------------------------
        EmailTimeSQL = "SELECT PDF_TIME " & " FROM SETTINGS" & " WHERE ID=1"
        Dim EmailTimeCon As New OleDbConnection
        EmailTimeAdp = New OleDbDataAdapter
        EmailTimeDT = New DataTable
        EmailTimeCon.ConnectionString = ValdaviaDBCS
        EmailTimeAdp = New OleDbDataAdapter(EmailTimeSQL, EmailTimeCon)
        EmailTimeAdp.Fill(EmailTimeDT)
        Try
            ' When there is no row, reading Rows(0) throws and the interval falls back to 3500 ms.
            ' A Val result of 0 also lands there, because a Windows Forms timer rejects intervals
            ' below 1.
            tmrAttachPDFtoEmail.Interval = Val(EmailTimeDT.Rows(0)("PDF_TIME"))
        Catch ex As Exception
            tmrAttachPDFtoEmail.Interval = 3500
        End Try
        EmailTimeCon.Close()
        EmailTimeCon.Dispose()
    End Sub
    Private Sub btnEmailPDF_Click(sender As Object, e As EventArgs) Handles btnEmailPDF.Click

        Dim CurrentPageNo As Integer
        Dim PDoc As Printing.PrintDocument
        Dim NewPrinterSettings As Printing.PrinterSettings
        ' An account on stop aborts the run and resets the form before any PDF is made.
        If OnStop = 1 Then
            MsgBox("You cannot proceed while this account is on stop.", MsgBoxStyle.Critical, "On Stop")
            ResetPurchase()
            Exit Sub
        End If
        ' Training mode is recognised from the database status label on the main window being
        ' visible.
        If mdiValdavia.tsmDBStatus.Visible = True Then
            MsgBox("Not available in training mode", vbInformation, "Training Database")
            Exit Sub
        End If
        GetPDFTime() 'sets the max time for the PDF creation, so it can be emailed
        PDFEmail = 1
        WritePDFini()
        pnlAttachPDF.Visible = True
        Call GetPrinterSettings()
        For CurrentPageNo = 1 To 1
            ListStart = 1
            ListFinish = RecordMax
            Try
                PDoc = New Printing.PrintDocument
                If UCase(PageOrientation) = "LANDSCAPE" Then
                    PDoc.DefaultPageSettings.Landscape = True
                Else
                    PDoc.DefaultPageSettings.Landscape = False
                End If
                AddHandler PDoc.PrintPage, AddressOf PrintStuff


                ' The tray is matched by exact SourceName among the paper sources of a fresh
                ' PrinterSettings, which describes the default printer, and this happens before
                ' the printer is switched to PDFPrinterName. If no name matches, the paper source
                ' is left as it was.
                If PrinterTray <> "" Then
                    NewPrinterSettings = New Printing.PrinterSettings
                    For Each NewTray As Printing.PaperSource In NewPrinterSettings.PaperSources
                        If NewTray.SourceName = PrinterTray Then
                            PDoc.DefaultPageSettings.PaperSource = NewTray
                        End If
                    Next
                End If
                ' The printer name in effect is saved here and restored after Print, which is
                ' skipped when Print throws.
                CurrentPrinter = PDoc.PrinterSettings.PrinterName
                PDoc.PrinterSettings.PrinterName = PDFPrinterName
                ' This path must match EmailAttFile in MakePDFEmail, because that file is what
                ' gets attached. Mono's printing writes the file under the name as given, so the
                ' folder separators are made the system's own.
                PDoc.PrinterSettings.PrintFileName = Replace(ServerPath & "Shared\ObmeRen\Output\PurchaseOrder" & txtOrderNo.Text & ".pdf", "\", IO.Path.DirectorySeparatorChar)
                PDoc.PrinterSettings.PrintToFile = True
                PDoc.PrintController = New MonoPrintController
                PDoc.Print()
                PDoc.PrinterSettings.PrinterName = CurrentPrinter
            Catch ex As Exception
                MessageBox.Show(ex.ToString, "There is a problem attaching PDF to email")
            End Try
            ' Page is reset whether or not printing succeeded.
            Page = 1
        Next

        ' The timer starts even after a printing error, so the email form still opens after the
        ' interval.
        tmrAttachPDFtoEmail.Enabled = True
    End Sub
    '----------------------------------------
    Private Sub chkShowAll_CheckedChanged(sender As Object, e As EventArgs) Handles chkShowAll.CheckedChanged
        '----------------------------------------
        If chkShowAll.Checked Then
            dtpPurchaseDate.Visible = False
            lblPurchaseOrdersSince.Visible = False
        Else
            dtpPurchaseDate.Visible = True
            lblPurchaseOrdersSince.Visible = True
        End If
        Call RefreshOrders()
    End Sub
    '----------------------------------------
    Private Sub GetSuppliedProduct()
        '----------------------------------------
        StockName = "" 'description eg. GLAD CH 120
        ' All three are cleared first, so a missing row, which throws on Rows(0) and is caught
        ' below, leaves them empty.
        StockCode = "" 'code eg. GLAD CH 120
        StockPAX = ""

        'get the stock code and stock description from the supplier's product list
        Try

            ' Looks up the supplier's product row whose REC_ID is StockItemID. Column 0 is the
            ' code, 1 the name and 2 the PACKAGED value.
            Dim SupplierStockDetails As String = "SELECT PRODUCT_CODE, PRODUCT_NAME, PACKAGED FROM SUPPLIED_PRODUCTS WHERE REC_ID=" & StockItemID
            Dim SupplierStockCon As New OleDbConnection
            Dim SupplierStockAdp As New OleDbDataAdapter
            Dim SupplierStockDT As New DataTable
            SupplierStockCon.ConnectionString = ValdaviaDBCS
            SupplierStockAdp = New OleDbDataAdapter(SupplierStockDetails, SupplierStockCon)
            SupplierStockAdp.Fill(SupplierStockDT)
            StockName = SupplierStockDT.Rows(0)(1) + ""
            StockCode = SupplierStockDT.Rows(0)(0) + ""
            StockPAX = SupplierStockDT.Rows(0)(2) + ""

            SupplierStockCon.Close()
            SupplierStockCon.Dispose()

            Exit Sub
        Catch ex As Exception

        End Try
    End Sub
    '----------------------------------------
    Private Sub GetContactDetails()
        '----------------------------------------
        txtPhone.Text = ""
        ' The boxes are cleared first, so a name with no matching contact leaves them empty.
        txtFax.Text = ""
        txtEmail.Text = ""

        ' The contact name is bound to the positional "?" placeholder, because OleDb matches
        ' parameters by order, not by name. The supplier id comes from CoyRecID.
        Dim SupplierTelDetails As String = "SELECT TELEPHONE, MOBILE, EMAIL FROM CONTACTS " _
                                        & " WHERE COY_ID=" & CoyRecID _
                                        & "  AND FULL_NAME=? AND COY_TYPE='SUPPLIER'"
        Dim SupplierTelCon As New OleDbConnection
        Dim SupplierTelAdp As New OleDbDataAdapter
        Dim SupplierTelDT As New DataTable
        SupplierTelCon.ConnectionString = ValdaviaDBCS
        SupplierTelAdp = New OleDbDataAdapter(SupplierTelDetails, SupplierTelCon)
        SupplierTelAdp.SelectCommand.Parameters.AddWithValue("@FULL_NAME", cboFAO.Text)
        SupplierTelAdp.Fill(SupplierTelDT)
        ' Only the first matching row is used when several supplier contacts share a name. Empty
        ' phone or email values leave their boxes blank.
        If SupplierTelDT.Rows.Count > 0 Then
            If SupplierTelDT.Rows(0)(0) + "" <> "" Then
                txtPhone.Text = SupplierTelDT.Rows(0)(0) + ""
            End If
            If SupplierTelDT.Rows(0)(1) + "" <> "" Then
                txtFax.Text += " / " & SupplierTelDT.Rows(0)(1) + ""
            End If
            If SupplierTelDT.Rows(0)(2) + "" <> "" Then
                txtEmail.Text = SupplierTelDT.Rows(0)(2) + ""
            End If
        End If
        SupplierTelCon.Close()
        SupplierTelCon.Dispose()

    End Sub
    '----------------------------------------
    Private Sub GetSupplierContacts()
        '----------------------------------------
        Dim I As Integer
        cboFAO.Items.Clear()
        ' Clearing the text raises cboFAO's TextChanged when it was not already empty, and that
        ' reruns GetContactDetails and blanks the contact boxes.
        cboFAO.Text = ""
        Dim SupplierContactsDetails As String = "SELECT FULL_NAME FROM CONTACTS " _
                                                & " WHERE COY_TYPE='SUPPLIER' AND COY_ID=" & CoyRecID _
                                                & "  ORDER BY FULL_NAME"
        Dim SupplierContactsCon As New OleDbConnection
        Dim SupplierContactsAdp As New OleDbDataAdapter
        Dim SupplierContactsDT As New DataTable
        SupplierContactsCon.ConnectionString = ValdaviaDBCS
        SupplierContactsAdp = New OleDbDataAdapter(SupplierContactsDetails, SupplierContactsCon)
        SupplierContactsAdp.Fill(SupplierContactsDT)
        ' Names are added in the alphabetical order the query returns.
        For I = 0 To SupplierContactsDT.Rows.Count - 1
            cboFAO.Items.Add(SupplierContactsDT.Rows(I)(0) + "")
        Next I
        SupplierContactsCon.Close()
        SupplierContactsCon.Dispose()
    End Sub

    '----------------------------------------
    Private Sub cboFAO_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboFAO.SelectedIndexChanged
        '----------------------------------------

    End Sub
    '----------------------------------------
    Private Sub cboFAO_TextChanged(sender As Object, e As EventArgs) Handles cboFAO.TextChanged
        '----------------------------------------
        GetContactDetails()
    End Sub
    Private Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click
        SearchRecord()
    End Sub

    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        ' The search box is cleared before the order list is reloaded.
        txtSearch.Text = ""
        RefreshOrders()
    End Sub
    Private Sub txtSearch_TextChanged(sender As Object, e As EventArgs) Handles txtSearch.TextChanged


    End Sub
    Private Sub txtSearch_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtSearch.KeyPress


        If e.KeyChar = ChrW(Keys.Enter) Then
            ' Enter runs the search. KeyChar is replaced by a null character, which counts as a
            ' control character, so the check below lets it through without inserting a line
            ' break.
            e.KeyChar = vbNullChar

            SearchRecord()
        End If
        ' Only digits and control keys such as Backspace reach the box, so a search can be typed
        ' only as a number.
        If Not Char.IsNumber(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If

    End Sub
    '-----------------------------
    Private Sub btnAttachments_Click(sender As Object, e As EventArgs) Handles btnAttachments.Click
        '-----------------------------
        AttCode = "PO"
        ' Closing the default instance first means ShowDialog opens a freshly created form that
        ' reads the current AttCode.
        frmAttachments.Close()
        frmAttachments.ShowDialog()
        ' After the dialog closes, the button state is refreshed to match the attachments now
        ' held.
        GetRecordAttachments()
    End Sub
    '-----------------------------
    Private Sub GetRecordAttachments()
        '-----------------------------
        AttRecId = 0
        GetAttRecId()
        If AttRecId > 0 Then
            btnAttachments.Enabled = True
        Else
            btnAttachments.Enabled = False
        End If
        GetRecIDAttached()
    End Sub
    '-----------------------------
    Private Sub GetAttRecId()
        '-----------------------------
        Dim AttSQL As String
        Dim AttCon As New OleDbConnection
        Dim AttAdp As New OleDbDataAdapter
        Dim AttDT As New DataTable
        AttCon.ConnectionString = ValdaviaDBCS
        ' Only purchase orders are looked up, so a requisition finds no row and keeps AttRecId 0.
        AttSQL = "SELECT ID FROM ORDERS" _
            & " WHERE ORDER_TYPE='PURCHASE'" _
            & " AND REC_ID=" & OrderRecID
        AttAdp = New OleDbDataAdapter(AttSQL, AttCon)
        AttAdp.Fill(AttDT)
        AttAdp.Update(AttDT)
        ' Adding 0 turns the ID field into a number before it is stored in AttRecId.
        If AttDT.Rows.Count > 0 Then AttRecId = AttDT.Rows(0)(0) + 0
        AttCon.Close()
        AttCon.Dispose()
    End Sub


End Class 'form
