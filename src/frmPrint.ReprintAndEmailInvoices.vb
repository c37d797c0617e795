' Drives the print form's manual jobs: printing the selected document types, resetting the printed
' flag on documents chosen by number, and e-mailing pending invoices as PDF files. A refresh timer
' reloads the pending lists through RefreshToPrint unless the shared DoingSomething flag is set,
' and the print and e-mail paths set that flag while they work. E-mailing is a timer chain that
' handles one invoice per pass: tmrStartEmail runs SendInvoicesByEmail, each tmrEmail tick loads
' one invoice and calls SendEmails to print it to a PDF file, tmrSendEmail then runs MakePDFEmail
' to send it, and MakePDFEmail re-arms tmrEmail for the next row. Form-level fields such as
' EmailINVNo, CustomerEmail, InvoiceRow, DelNoJBID and DeliveryNote carry values between these
' steps, so each must be set before the step that reads it.
Imports System.Data.OleDb
Imports System.IO
Imports System.IO.File
Imports System.Drawing.Printing
Imports Microsoft.VisualBasic.FileIO.FileSystem

Partial Public Class frmPrint
    Inherits System.Windows.Forms.Form

#Region "Variables"

#End Region 'Variables

#Region "Controls"

#End Region 'Controls

#Region "Buttons"

    ''' <summary>
    ''' Sets DoingSomething and stops the refresh timer so the grids being printed are not reloaded
    ''' mid-job, then runs the ticked print routines in a fixed order: jobcards, certificates,
    ''' delivery notes, invoices. E-mailing only arms tmrStartEmail, so it begins on a later tick
    ''' after this handler has returned.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click

        DoingSomething = True
        tmrRefresh.Enabled = False
        btnPrint.Enabled = False

        If chkPrintJobcards.Checked Then
            PrintJobcards()
        End If

        If chkPrintCertificates.Checked Then
            PrintCertificates()
        End If

        If chkPrintDeliveryNotes.Checked Then
            PrintDeliveryNotes()
        End If

        If chkPrintInvoices.Checked Then
            PrintInvoices()
        End If

        If chkEmailInvoices.Checked Then
            lblEmailing.Text = "Preparing invoices to email. DO NOT CLOSE!"
            ' tmrStartEmail disables itself on its first tick, so this starts the e-mail chain
            ' exactly once.
            tmrStartEmail.Enabled = True
        End If

        ' Refreshing starts again now, or once the invoices are e-mailed (tmrEmail_Tick).
        DoingSomething = chkEmailInvoices.Checked
        ' The timer comes back on at once, but while DoingSomething is still True each tick's
        ' RefreshToPrint does nothing.
        tmrRefresh.Enabled = True

    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click

        Me.Close()
        Me.Dispose()

    End Sub

#End Region 'Buttons


#Region "To Print CheckBoxes"

    ''' <summary>
    ''' Clears btnPrint and then sets it again if any of the five boxes is ticked, which makes the
    ''' button enabled exactly when at least one box is ticked. chkEmailInvoices reuses this
    ''' handler.
    ''' </summary>
    Private Sub chkPrintJobcards_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPrintJobcards.CheckedChanged

        btnPrint.Enabled = False

        If chkPrintJobcards.Checked Then

            btnPrint.Enabled = True

        End If

        If chkPrintCertificates.Checked Then

            btnPrint.Enabled = True

        End If

        If chkPrintDeliveryNotes.Checked Then

            btnPrint.Enabled = True

        End If

        If chkPrintInvoices.Checked Then

            btnPrint.Enabled = True

        End If

        If chkEmailInvoices.Checked Then

            btnPrint.Enabled = True

        End If

    End Sub

    ''' <summary>
    ''' Same any-box-ticked test as chkPrintJobcards_CheckedChanged, so unticking this box leaves
    ''' the button enabled while another box is still ticked.
    ''' </summary>
    Private Sub chkPrintCertificates_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPrintCertificates.CheckedChanged

        btnPrint.Enabled = False

        If chkPrintJobcards.Checked Then

            btnPrint.Enabled = True

        End If

        If chkPrintCertificates.Checked Then

            btnPrint.Enabled = True

        End If

        If chkPrintDeliveryNotes.Checked Then

            btnPrint.Enabled = True

        End If

        If chkPrintInvoices.Checked Then

            btnPrint.Enabled = True

        End If


        If chkEmailInvoices.Checked Then

            btnPrint.Enabled = True

        End If



    End Sub

    ''' <summary>
    ''' Same any-box-ticked test across all five checkboxes.
    ''' </summary>
    Private Sub chkPrintDeliveryNotes_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPrintDeliveryNotes.CheckedChanged

        btnPrint.Enabled = False

        If chkPrintJobcards.Checked Then

            btnPrint.Enabled = True

        End If

        If chkPrintCertificates.Checked Then

            btnPrint.Enabled = True

        End If

        If chkPrintDeliveryNotes.Checked Then

            btnPrint.Enabled = True

        End If

        If chkPrintInvoices.Checked Then

            btnPrint.Enabled = True

        End If

        If chkEmailInvoices.Checked Then

            btnPrint.Enabled = True

        End If

    End Sub

    ''' <summary>
    ''' Same any-box-ticked test across all five checkboxes.
    ''' </summary>
    Private Sub chkPrintInvoices_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPrintInvoices.CheckedChanged

        btnPrint.Enabled = False

        If chkPrintJobcards.Checked Then

            btnPrint.Enabled = True

        End If

        If chkPrintCertificates.Checked Then

            btnPrint.Enabled = True

        End If

        If chkPrintDeliveryNotes.Checked Then

            btnPrint.Enabled = True

        End If

        If chkPrintInvoices.Checked Then

            btnPrint.Enabled = True

        End If


        If chkEmailInvoices.Checked Then

            btnPrint.Enabled = True

        End If

    End Sub

    ''' <summary>
    ''' Reuses the jobcards handler so the e-mail box counts in the same enable test.
    ''' </summary>
    Private Sub chkEmailInvoices_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEmailInvoices.CheckedChanged

        chkPrintJobcards_CheckedChanged(sender, e)

    End Sub

    ''' <summary>
    ''' Reloads the invoice list every time this box changes.
    ''' </summary>
    Private Sub chkAllCustomers_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAllCustomers.CheckedChanged

        GetInvoices()

    End Sub

#End Region 'To Print CheckBoxes

#Region "Refresh"

    ''' <summary>
    ''' Reloads all five pending lists, including the e-mail list that GetEmailInvoices fills. All
    ''' of it is skipped while DoingSomething is True, so dgvEmails keeps its rows while
    ''' tmrEmail_Tick is indexing into them.
    ''' </summary>
    Private Sub RefreshToPrint()

        'Monitor for Jobs to Print

        If Not DoingSomething Then

            GetJobs()

            GetCertificates()

            GetDeliveryNotes()

            GetInvoices()

            GetEmailInvoices()

        End If

    End Sub

    Private Sub tmrRefresh_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrRefresh.Tick

        RefreshToPrint()

    End Sub

#End Region 'Refresh

#Region "Check Delivery Notes"

    ''' <summary>
    ''' For each invoice item row, puts the job ID from column 1 into DelNoJBID, calls
    ''' GetDeliveryNos, and copies the resulting DeliveryNote into column 18. The two shared fields
    ''' must be written and read in that order for every row.
    ''' </summary>
    Private Sub PopulateDelivery()

        For i = 0 To dgvInvoiceItems.RowCount - 1

            DelNoJBID = dgvInvoiceItems.Rows(i).Cells(1).Value

            GetDeliveryNos()

            dgvInvoiceItems.Rows(i).Cells(18).Value = DeliveryNote

        Next

    End Sub

    ''' <summary>
    ''' DelRef picks the source of the text. When it is True, DEL_REF is read from DISPATCHED joined
    ''' to BATCH. Otherwise the batch's own DISPATCH_ID is padded to five digits, so 42 becomes
    ''' 00042. Batches with DISPATCH_ID 0 are never counted.
    ''' </summary>
    Private Sub GetDeliveryNos()

        Dim SQLSTRING As String = ""

        If DelRef Then

            SQLSTRING = "SELECT D.DEL_REF FROM DISPATCHED D, BATCH B WHERE B.DISPATCH_ID=D.REC_ID AND B.DISPATCH_ID>0 AND B.JOB_ID=" & DelNoJBID

        Else

            SQLSTRING = "SELECT FORMAT(B.DISPATCH_ID,'00000') FROM BATCH B WHERE B.DISPATCH_ID>0 AND B.JOB_ID=" & DelNoJBID

        End If

        ' Cleared first so a job with no dispatched batches gives an empty string rather than the
        ' previous row's value.
        DeliveryNote = ""

        Dim GetDeliveryNoCon As New OleDbConnection
        Dim GetDeliveryNoDA As New OleDbDataAdapter
        Dim GetDeliveryNoDT As New DataTable

        GetDeliveryNoCon.ConnectionString = ValdaviaDBCS

        GetDeliveryNoDA = New OleDbDataAdapter(SQLSTRING, GetDeliveryNoCon)

        ' Fill opens and closes the connection itself, so the explicit Close that follows only
        ' releases it.
        GetDeliveryNoDA.Fill(GetDeliveryNoDT)

        If GetDeliveryNoDT.Rows.Count > 0 Then

            For i = 0 To GetDeliveryNoDT.Rows.Count - 1

                DeliveryNote = DeliveryNote & GetDeliveryNoDT.Rows(i).Item(0)

                ' The separator goes after every value except the last, so two rows 00012 and
                ' 00015 give "00012, 00015".
                If Not i = GetDeliveryNoDT.Rows.Count - 1 Then
                    DeliveryNote = DeliveryNote & ", "
                End If


            Next

        End If

        GetDeliveryNoCon.Close()
        GetDeliveryNoCon.Dispose()

    End Sub

#End Region 'Check Delivery Notes

#Region "Re-Print"

    ''' <summary>
    ''' Checks that there is text and a document type, asks for confirmation, then walks txtReprint
    ''' character by character. Each single number or range found is passed through RePrintNo to the
    ''' matching RePrint routine, which sets that document's PRINTED flag.
    ''' </summary>
    Private Sub btnRePrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRePrint.Click

        btnRePrint.Enabled = False

        If txtReprint.Text = "" Then
            MsgBox("Nothing to re-print!", vbExclamation, "Re-Print")
            Exit Sub
        End If

        If radCerts.Checked = False And radDel.Checked = False And radInv.Checked = False Then

            MsgBox("Select type of document to re-print!", vbExclamation, "Re-Print")
            Exit Sub

        End If

        Dim Descript As String = ""
        Dim Descript2 As String = ""

        If radCerts.Checked Then Descript = " certificates"
        If radDel.Checked Then Descript = " delivery notes"
        If radInv.Checked Then Descript = " invoices"

        ' When radPrinted is ticked, the documents are marked as printed (1). Otherwise they are
        ' reset to 0 so they can be printed again.
        If radPrinted.Checked = False Then Descript2 = " to be printed" Else Descript2 = " as printed"

        If MsgBox("Are you sure you want to set " & Strings.Replace(txtReprint.Text, " ", "") & Descript & Descript2, vbQuestion + vbYesNo, "Printing " & Descript) = vbNo Then
            btnRePrint.Enabled = True
            Exit Sub
        End If

        Dim WorkList As String
        Dim ValueString As String
        Dim ValueString2 As String
        Dim MultiValue As Boolean

        ' The trailing "|" lets the last number be flushed by the same delimiter branch as a
        ' comma, and spaces are removed first. For example, "5, 8-10" becomes "5,8-10|".
        WorkList = txtReprint.Text & "|"

        WorkList = Strings.Replace(WorkList, " ", "")

        ValueString = ""
        ValueString2 = ""
        MultiValue = False

        ' Trace for "5,8-10|": '5' builds ValueString "5", and ',' updates document 5. '8' builds
        ' ValueString "8", '-' sets MultiValue, and "10" goes into ValueString2. '|' then updates
        ' 8, 9 and 10 and exits.
        For i = 1 To Len(WorkList)

            ' A comma or the end marker flushes whatever single number or range is pending.
            If Mid(WorkList, i, 1) = "," Or Mid(WorkList, i, 1) = "|" Then

                If Not MultiValue Then

                    RePrintNo = Val(ValueString)


                    If radInv.Checked Then RePrintInvoice()
                    If radDel.Checked Then RePrintDeliveryNote()
                    If radCerts.Checked Then RePrintCertificate()

                    ValueString = ""

                Else

                    pbrRePrint.Minimum = Val(ValueString)
                    ' The larger bound is used as Maximum so Minimum never exceeds it. For a
                    ' reversed range such as "10-8", the step-1 loop below runs zero times and
                    ' nothing is updated.
                    pbrRePrint.Maximum = Math.Max(Val(ValueString), Val(ValueString2))
                    pbrRePrint.Value = Val(ValueString)

                    ' Both bounds are included, so 8-10 updates three documents.
                    For t = Val(ValueString) To Val(ValueString2)

                        RePrintNo = t

                        If radInv.Checked Then RePrintInvoice()
                        If radDel.Checked Then RePrintDeliveryNote()
                        If radCerts.Checked Then RePrintCertificate()


                        pbrRePrint.Value = t

                        ' DoEvents lets the progress bar repaint during a long range.
                        System.Windows.Forms.Application.DoEvents()

                    Next

                    ValueString = ""
                    ValueString2 = ""
                    MultiValue = False

                End If

            End If

            ' After a dash, the digits that follow build the end of the range instead of the
            ' start.
            If Mid(WorkList, i, 1) = "-" Then
                MultiValue = True
            End If

            ' At the end marker the input and parser are cleared, the form collapses to the 350
            ' width that btnRPrint toggles, and the progress bar is reset. The lists are then
            ' refreshed so documents reset to 0 reappear.
            If Mid(WorkList, i, 1) = "|" Then
                txtReprint.Text = ""

                ValueString = ""
                ValueString2 = ""
                MultiValue = False

                Me.Width = 350
                pbrRePrint.Minimum = 1
                pbrRePrint.Maximum = 100
                pbrRePrint.Value = 1

                RefreshToPrint()
                Exit Sub

            End If

            ' Only characters other than separators are appended. The KeyPress filter means these
            ' are digits when the text was typed.
            If Mid(WorkList, i, 1) <> "," And Mid(WorkList, i, 1) <> "-" And Mid(WorkList, i, 1) <> " " Then

                If MultiValue Then
                    ValueString2 = ValueString2 & Mid(WorkList, i, 1)
                Else
                    ValueString = ValueString & Mid(WorkList, i, 1)
                End If

            End If

        Next

    End Sub

    ''' <summary>
    ''' Executes an UPDATE through the adapter's Fill, which runs the command text and returns no
    ''' rows into the table. Credit notes that share the number are left unchanged.
    ''' </summary>
    Private Sub RePrintInvoice()

        Dim PrintedStatus As Integer = 0

        If radPrinted.Checked = True Then
            PrintedStatus = 1
        End If

        Dim SQLSTRING As String = "UPDATE INVOICES SET PRINTED=" & PrintedStatus & " WHERE INV_TYPE<>'CREDIT NOTE' AND INV_NO=" & RePrintNo
        Dim RePrintInvoiceCon As New OleDbConnection
        Dim RePrintInvoiceDA As New OleDbDataAdapter
        Dim RePrintInvoiceDT As New DataTable

        RePrintInvoiceCon.ConnectionString = ValdaviaDBCS

        RePrintInvoiceDA = New OleDbDataAdapter(SQLSTRING, RePrintInvoiceCon)

        RePrintInvoiceDA.Fill(RePrintInvoiceDT)

        RePrintInvoiceDA.Update(RePrintInvoiceDT)

        RePrintInvoiceCon.Close()
        RePrintInvoiceCon.Dispose()

    End Sub

    ''' <summary>
    ''' Same update pattern, applied to DISPATCHED rows whose DEL_NO matches RePrintNo.
    ''' </summary>
    Private Sub RePrintDeliveryNote()

        Dim PrintedStatus As Integer = 0

        If radPrinted.Checked = True Then
            PrintedStatus = 1
        End If

        Dim SQLSTRING As String = "UPDATE DISPATCHED SET PRINTED=" & PrintedStatus & " WHERE DEL_NO=" & RePrintNo
        Dim RePrintDeliveryNoteCon As New OleDbConnection
        Dim RePrintDeliveryNoteDA As New OleDbDataAdapter
        Dim RePrintDeliveryNoteDT As New DataTable

        RePrintDeliveryNoteCon.ConnectionString = ValdaviaDBCS

        RePrintDeliveryNoteDA = New OleDbDataAdapter(SQLSTRING, RePrintDeliveryNoteCon)

        RePrintDeliveryNoteDA.Fill(RePrintDeliveryNoteDT)

        RePrintDeliveryNoteDA.Update(RePrintDeliveryNoteDT)

        RePrintDeliveryNoteCon.Close()
        RePrintDeliveryNoteCon.Dispose()

    End Sub

    ''' <summary>
    ''' Same update pattern, applied to CERTIFICATES rows whose CERT_ID matches RePrintNo.
    ''' </summary>
    Private Sub RePrintCertificate()

        Dim PrintedStatus As Integer = 0

        If radPrinted.Checked = True Then
            PrintedStatus = 1
        End If

        Dim SQLSTRING As String = "UPDATE CERTIFICATES SET PRINTED=" & PrintedStatus & " WHERE CERT_ID=" & RePrintNo
        Dim RePrintCertificateCon As New OleDbConnection
        Dim RePrintCertificateDA As New OleDbDataAdapter
        Dim RePrintCertificateDT As New DataTable

        RePrintCertificateCon.ConnectionString = ValdaviaDBCS

        RePrintCertificateDA = New OleDbDataAdapter(SQLSTRING, RePrintCertificateCon)

        RePrintCertificateDA.Fill(RePrintCertificateDT)

        RePrintCertificateDA.Update(RePrintCertificateDT)

        RePrintCertificateCon.Close()
        RePrintCertificateCon.Dispose()

    End Sub

    ''' <summary>
    ''' Switches between a 350 and a 690 form width. Any width other than 350 snaps back to 350.
    ''' </summary>
    Private Sub btnRPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRPrint.Click


        If Me.Width = 350 Then
            Me.Width = 690
        Else
            Me.Width = 350
        End If

    End Sub

    Private Sub txtReprint_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtReprint.KeyPress

        ' InStr returns 0 for a character not in the list, so only digits, comma, dash, space and
        ' backspace get through.
        If InStr("0123456789,- ", e.KeyChar) = 0 And Not e.KeyChar = vbBack Then
            e.KeyChar = ""
        End If

    End Sub

    Private Sub txtReprint_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtReprint.TextChanged

        RePrintEnable()

    End Sub

    ''' <summary>
    ''' The re-print button is enabled only when a document type is chosen and the text box is not
    ''' empty.
    ''' </summary>
    Private Sub RePrintEnable()

        If radCerts.Checked = True Or radDel.Checked = True Or radInv.Checked = True Then

            If txtReprint.Text <> "" Then
                btnRePrint.Enabled = True
            Else
                btnRePrint.Enabled = False
            End If

        Else

            btnRePrint.Enabled = False

        End If

    End Sub

    Private Sub radCerts_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radCerts.CheckedChanged
        RePrintEnable()
    End Sub

    Private Sub radDel_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radDel.CheckedChanged
        RePrintEnable()
    End Sub

    Private Sub radInv_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radInv.CheckedChanged
        RePrintEnable()
    End Sub

#End Region 'Re-Print

#Region "Email Invoices"

    ''' <summary>
    ''' Overwrites the settings file at PDFPrinterINIFile; False means the file is not appended to.
    ''' With PDFEmail set to 1 it names the output as "Invoice &lt;EmailINVNo&gt;.pdf" under
    ''' LocalPath's Output folder, and otherwise it writes only the section header. SendEmails calls
    ''' it before each print and MakePDFEmail after each send.
    ''' </summary>
    Private Sub WritePDFini()

        Dim sw As New StreamWriter(PDFPrinterINIFile, False)

        If PDFEmail = 1 Then

            sw.WriteLine("[Parameters]")
            sw.WriteLine("Install=1")
            sw.WriteLine("Quiet=0")
            sw.WriteLine("Use GPL Ghostcript=1")
            sw.WriteLine("Document Name=ObmeRen Output")
            ' This path must match the PrintFileName in SendEmails and the attachment in
            ' MakePDFEmail. Changing one means changing all three.
            sw.WriteLine("User File=" & LocalPath & "Output\" & "Invoice " & EmailINVNo & ".pdf")
            sw.WriteLine("Initial Dir=" & LocalPath & "Output\")
            sw.WriteLine("Launch=0")
            sw.WriteLine("Size=a4       8.3   11.7")
            sw.WriteLine("Autolaunch=0")
            sw.WriteLine("Email=0")
            sw.WriteLine("Output File=" & LocalPath & "Output\" & "Invoice " & EmailINVNo & ".pdf")
        Else

            sw.WriteLine("[Parameters]")

        End If

        sw.Close()
        sw.Dispose()


    End Sub

    ''' <summary>
    ''' Sends the current invoice's PDF to CustomerEmail through an Outlook application object
    ''' created with CreateObject. Any exception is caught and ignored, and tmrEmail is re-armed in
    ''' every case, so the chain moves on to the next row whether or not this send worked.
    ''' </summary>
    Private Sub MakePDFEmail()

        Try

            Dim Outlook As Object = CreateObject("Outlook.Application")

            ' Item type 0 in CreateItem is a mail item.
            Dim mail As Object = Outlook.CreateItem(0)
            Dim [NameSpace] As Object = Outlook.GetNamespace("MAPI")

            mail.To = CustomerEmail

            ' The subject and body both use EmailINVNo, which is already padded to five digits by
            ' the INVOICE column.
            mail.Subject = "Invoice : " & EmailINVNo & " from " & ThisCompany(0)
            mail.Body = "Please find attached invoice " & EmailINVNo & " in pdf format."

            mail.Attachments.Add(LocalPath & "Output\" & "Invoice " & EmailINVNo & ".pdf")
            mail.Send()

            Outlook = Nothing
            mail = Nothing

            WritePDFini()

        Catch ex As Exception

        End Try

        tmrEmail.Enabled = True

    End Sub
    ''' <summary>
    ''' Prints the current invoice to a PDF file through PrintStuff, then arms tmrSendEmail so the
    ''' e-mail is sent on a later tick. TestStart and TestFinish are both 1, so the loop makes a
    ''' single pass.
    ''' </summary>
    Private Sub SendEmails()

        PDFEmail = 1
        WritePDFini()

        GetPrinterSettings()

        Dim TestStart As Integer
        Dim TestFinish As Integer

        TestStart = 1
        TestFinish = 1

        For ii = TestStart To TestFinish

            ListStart = 1
            ListFinish = RecordMax
            Dim pdInvoice As New PrintDocument()

            If UCase(PageOrientation) = "LANDSCAPE" Then
                pdInvoice.DefaultPageSettings.Landscape = True
            Else
                pdInvoice.DefaultPageSettings.Landscape = False
            End If
            AddHandler pdInvoice.PrintPage, AddressOf PrintStuff


            'trayAddress

            If PrinterTray <> "" Then

                Dim TraySettings As New PrinterSettings()

                Dim trayAddress As PaperSource
                ' Every tray is checked, and the last one whose name equals PrinterTray is kept.
                ' With no match, the default paper source stays.
                For Each trayAddress In TraySettings.PaperSources 'find the tray address for the tray assigned
                    If trayAddress.SourceName = PrinterTray Then
                        pdInvoice.DefaultPageSettings.PaperSource = trayAddress
                    End If
                Next trayAddress

            End If

            ' The previous printer name is saved here and put back after Print.
            CurrentPrinter = pdInvoice.PrinterSettings.PrinterName
            pdInvoice.PrinterSettings.PrinterName = "PDF995"
            ' The PDF goes to the file WritePDFini names and MakePDFEmail attaches.
            pdInvoice.PrinterSettings.PrintFileName = Strings.Replace(LocalPath & "Output\" & "Invoice " & EmailINVNo & ".pdf", "\", IO.Path.DirectorySeparatorChar)
            pdInvoice.PrinterSettings.PrintToFile = True
            pdInvoice.PrintController = New MonoPrintController
            pdInvoice.Print()
            pdInvoice.PrinterSettings.PrinterName = CurrentPrinter

            Page = 1
        Next

        tmrSendEmail.Enabled = True

    End Sub

    ''' <summary>
    ''' Sets up the e-mail run. Only EmailInvoices is left True, InvoiceRow starts at 0, the
    ''' progress bar is sized to the dgvEmails row count, and tmrEmail is armed for the first
    ''' invoice.
    ''' </summary>
    Private Sub SendInvoicesByEmail()

        PDFEmail = 1
        DocumentType = OutPutFile(8)

        GetPrinterSettings()


        ListFinish = RecordMax
        Jobcards = False
        Certificates = False
        DeliveryNotes = False
        Invoices = False
        EmailInvoices = True


        InvoiceCount = dgvEmails.Rows.Count
        InvoiceRow = 0
        pbrEmail.Maximum = InvoiceCount
        pbrEmail.Minimum = 0
        pbrEmail.Value = 0

        pbrEmail.Visible = True

        tmrEmail.Enabled = True

    End Sub
    ''' <summary>
    ''' Lists the invoices waiting to be e-mailed. These are invoices whose PRINTED value is 10,
    ''' excluding misc invoices and credit notes, for customers whose settings string has '1' as its
    ''' third character and whose accounts e-mail is longer than 3 characters. The checkbox text,
    ''' enabled state and tick follow the row count.
    ''' </summary>
    Private Sub GetEmailInvoices()

        Dim SQLSTRING As String = ""

        ' The SELECT's column order fixes the indexes that tmrEmail_Tick reads: 1 is INVOICE and
        ' 47 is ACCOUNTS_EMAIL. Adding or moving a column before them shifts both.
        SQLSTRING = "SELECT I.REC_ID, FORMAT(I.INV_NO,'00000') AS 'INVOICE', I.INV_DATE, C.COMPANY_NAME, I.ADD_VALUE, " & _
   " I.ADD_TEXT, I.GOODS_VALUE, I.PER_DESC, I.PER_VALUE, I.DISSUR, I.DISSUR_VALUE, " & _
   " FORMAT(I.INV_VALUE,'0.00') AS 'VALUE', FORMAT(I.INV_VAT,'0.00') AS 'VAT'," & _
   " FORMAT(I.INV_TOTAL,'0.00') AS 'TOTAL', I.CSV_TRANS, I.INVOICE_TEXT, I.CURR, I.CONV, " & _
   " I.CREDIT, I.TAX_CODE, I.DEPT_CODE, I.TRANS_TYPE, I.NOM_REF, I.PAYMENT_DUE," & _
   " I.NOTES, C.ACC_REF, I.INV_TYPE, I.DITS, IIF(I.PRINTED=0,'NO','YES') AS 'PRINTED', " & _
   " C.ACC_ADD1, C.ACC_ADD2, C.ACC_ADD3, C.ACC_TOWN, C.ACC_COUNTY, C.ACC_CODE, C.ACC_COUNTRY, " & _
   " C.CREDIT_TERMS, C.ON_STOP, C.SETTINGS_STRING, C.MAIN_ADD1, C.MAIN_ADD2, C.MAIN_ADD3," & _
   " C.MAIN_TOWN, C.MAIN_COUNTY, C.MAIN_CODE, C.MAIN_COUNTRY, " & _
   " C.MAIN_EMAIL, C.ACCOUNTS_EMAIL " & _
   " FROM INVOICES I, COMPANIES C WHERE C.COMPANY_TYPE='CUSTOMER' AND I.COY_ID=C.REC_ID "

        SQLSTRING = SQLSTRING & " AND I.INV_TYPE<>'MISC INVOICE' AND I.INV_TYPE<>'CREDIT NOTE'"
        SQLSTRING = SQLSTRING & " AND I.PRINTED=10 AND MID(C.SETTINGS_STRING,3,1)='1' "
        SQLSTRING = SQLSTRING & " AND LEN(C.ACCOUNTS_EMAIL)>3 "
        SQLSTRING = SQLSTRING & " ORDER BY  I.REC_ID "


        Dim GetEmailCon As New OleDbConnection
        Dim GetEmailDA As New OleDbDataAdapter
        Dim GetEmailDT As New DataTable
        GetEmailCon.ConnectionString = ValdaviaDBCS

        GetEmailDA = New OleDbDataAdapter(SQLSTRING, GetEmailCon)
        GetEmailDA.Fill(GetEmailDT)
        dgvEmails.DataSource = GetEmailDT

        GetEmailCon.Close()
        GetEmailCon.Dispose()

        If dgvEmails.Rows.Count > 0 Then
            chkEmailInvoices.Text = "Email " & dgvEmails.Rows.Count & " invoices"
            chkEmailInvoices.Enabled = True
        Else
            chkEmailInvoices.Text = "No invoices to email"
            chkEmailInvoices.Enabled = False
            ' The box is unticked when nothing is waiting, so the print button's enable test no
            ' longer counts it.
            chkEmailInvoices.Checked = False
        End If

        ' Hidden on every reload. SendInvoicesByEmail shows it again when a run starts.
        pbrEmail.Visible = False

    End Sub

    ''' <summary>
    ''' Disabled first so the e-mail run is set up only once per Print click.
    ''' </summary>
    Private Sub tmrStartEmail_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrStartEmail.Tick

        tmrStartEmail.Enabled = False
        SendInvoicesByEmail()

    End Sub

    Private Sub tmrEmail_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrEmail.Tick

        ' One invoice a tick; MakePDFEmail turns the timer back on once its e-mail is sent.
        tmrEmail.Enabled = False

        ' InvoiceRow runs from 0 to InvoiceCount-1, one row per pass of the timer chain.
        If InvoiceRow < InvoiceCount Then

            Row = InvoiceRow
            EmailINVNo = dgvEmails.Rows(Row).Cells(1).Value
            ' Appending "" turns a null e-mail cell into an empty string.
            CustomerEmail = dgvEmails.Rows(Row).Cells(47).Value & ""

            GetEmailItems()
            If dgvEmailItems.Rows.Count > 0 Then
                ' Rounds up to whole pages. With RecordMax 10, 25 items give Int(3.499) = 3 and 20
                ' items give Int(2.999) = 2.
                Pages = Int((dgvEmailItems.Rows.Count / RecordMax) + 0.999)
            Else
                Pages = 1
            End If
            Page = 1

            ' The row counter is advanced before SendEmails, so the progress bar counts invoices
            ' started.
            InvoiceRow = InvoiceRow + 1
            pbrEmail.Value = InvoiceRow

            SendEmails()

        Else

            ' After the last row, InvoicesEmailed runs and the list is reloaded. Clearing
            ' DoingSomething lets the refresh timer's reloads work again.
            InvoicesEmailed()
            GetEmailInvoices()
            lblEmailing.Text = ""
            DoingSomething = False

        End If

    End Sub

    ''' <summary>
    ''' Disables itself so each print leads to exactly one send, which runs on a tick after
    ''' SendEmails has returned.
    ''' </summary>
    Private Sub tmrSendEmail_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrSendEmail.Tick

        tmrSendEmail.Enabled = False
        MakePDFEmail()

    End Sub

#End Region 'Email Invoices

End Class 'frmPrint
