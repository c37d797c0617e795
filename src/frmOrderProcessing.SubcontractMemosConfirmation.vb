' Handles the sub-contractor, memo, printer-tray and order-confirmation parts of the order
' processing form. Sub-contractor batches for the current job are loaded into a grid, coloured by
' expected and return dates on a timer tick, and copied into edit controls when a row is clicked.
' A single job memo is read, inserted, updated or deleted, with MemoId deciding between insert and
' update. Order confirmations are printed to a PDF file, and then a timer builds an Outlook email
' with that file attached. Shared form fields such as JobRecID, SQL, SCBID, MemoId and PDFEmail
' carry state between these steps.
Imports System.Data.OleDb
Imports System.IO
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices.Marshal
Imports System.Drawing.Printing
Imports System.Net.Mail
Imports ADODB
Imports System.Data.Common
Imports System.Runtime.InteropServices
Imports System.Threading
Imports System.Media
Imports Newtonsoft.Json
Imports System.Net.Http

Partial Public Class frmOrderProcessing
    Inherits System.Windows.Forms.Form

#Region "Variable Defintion"
#End Region

#Region "Controls"
#End Region

#Region "Sub Contractor"
    Private Sub GetSCBatches()

        ClearSC()

        ' Every grid column index below and in FillSC and HighlightSubconBatches follows this SELECT order (0 ID to
        ' 15 SC_ID), so adding or reordering fields shifts them all. JOB_BATCH>1 keeps only
        ' sub-contractor rows, so TYPE always reads 'SUB CON' here.
        SQL = "SELECT ID, BATCH_NO as 'BATCH', BATCH_DATE AS 'DATE', BATCH_QTY as 'QTY', " _
            & " PACKED AS 'COMPANY', BATCH_TEXT1 as 'PROCESS', BATCH_TEXT2, USERNAME, " _
            & " CERT_ID, INVOICE_ID, DISPATCH_ID, IIF(JOB_BATCH=0,'BOOKED OUT',IIF(JOB_BATCH=1,'JOB BATCH','SUB CON')) as 'TYPE', " _
            & " IIF(JOB_BATCH=1,'N/A',IIF (DISPATCH_ID=0,'NO','YES')) as 'DELIVERY?', " _
            & " EXP_DATE, RTN_DATE, SC_ID " _
            & " FROM BATCH WHERE JOB_BATCH>1 AND JOB_ID=" & JobRecID

        ' Each query in this file opens its own OleDb connection from ValdaviaDBCS and closes it
        ' once the adapter has filled the table.
        Dim CN As OleDbConnection = New OleDbConnection
        Dim DA As New OleDbDataAdapter
        Dim DT As New DataTable
        CN.ConnectionString = ValdaviaDBCS
        CN.Open()

        DA = New OleDbDataAdapter(SQL, CN)
        DA.Fill(DT)

        dgvSubCon.DataSource = DT

        ' The columns left visible are DATE, QTY, COMPANY, PROCESS and EXP_DATE (2, 3, 4, 5 and
        ' 13); the rest are kept only so FillSC and the highlighter can read them.
        dgvSubCon.Columns(0).Visible = False
        dgvSubCon.Columns(1).Visible = False
        dgvSubCon.Columns(7).Visible = False
        dgvSubCon.Columns(8).Visible = False
        dgvSubCon.Columns(9).Visible = False
        dgvSubCon.Columns(10).Visible = False


        dgvSubCon.Columns(1).Width = 90
        dgvSubCon.Columns(2).Width = 80
        dgvSubCon.Columns(4).Width = 120
        dgvSubCon.Columns(5).Width = 120
        dgvSubCon.Columns(11).Visible = False
        dgvSubCon.Columns(6).Visible = False
        dgvSubCon.Columns(3).Width = 50

        dgvSubCon.Columns(11).Width = 80
        dgvSubCon.Columns(13).Width = 80
        dgvSubCon.Columns(14).Width = 80
        dgvSubCon.Columns(14).Visible = False
        dgvSubCon.Columns(12).Visible = False
        dgvSubCon.Columns(15).Visible = False
        CN.Close()
        CN.Dispose()
        ' Row colouring runs on the one-shot timer tick rather than here; the tick disables the
        ' timer, so HighlightSubconBatches runs once per load.
        tmrSC.Enabled = True
    End Sub

    ''' <summary>
    ''' Colours each row: LightGreen when RTN_DATE (cell 14) converts to a date, and otherwise Pink
    ''' if EXP_DATE (cell 13) is past or yellow if it is still to come.
    ''' </summary>
    Private Sub HighlightSubconBatches()

        ' Declared outside the loop, so if a row's cell 13 fails to convert, ExpDate keeps the
        ' previous row's value, or the Date default on the first row.
        Dim ExpDate As Date

        For I = 0 To dgvSubCon.Rows.Count - 1


            Try
                ExpDate = dgvSubCon.Rows(I).Cells(13).Value

                ' CDate throws on a null RTN_DATE, which sends the row to the Catch; for example,
                ' EXP_DATE yesterday with no return date gives Pink.
                If Not IsDate(CDate(dgvSubCon.Rows(I).Cells(14).Value)) Then


                    If ExpDate < Now Then
                        dgvSubCon.Rows(I).DefaultCellStyle.BackColor = Color.Pink
                    Else
                        dgvSubCon.Rows(I).DefaultCellStyle.BackColor = Color.LightYellow
                    End If
                Else
                    dgvSubCon.Rows(I).DefaultCellStyle.BackColor = Color.LightGreen
                End If

            Catch ex As Exception
                ' The Catch branch uses Yellow, not LightYellow, for rows that are still due.
                If ExpDate < Now Then
                    dgvSubCon.Rows(I).DefaultCellStyle.BackColor = Color.Pink
                Else
                    dgvSubCon.Rows(I).DefaultCellStyle.BackColor = Color.Yellow
                End If
            End Try

        Next

    End Sub

    Private Sub dgvSubCon_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvSubCon.CellClick
        FillSC()
    End Sub
    ''' <summary>
    ''' The delete button is only enabled while the grid has rows, since btnDeleteSC_Click reads
    ''' CurrentRow.
    ''' </summary>
    Private Sub dgvSubCon_Click(sender As Object, e As EventArgs) Handles dgvSubCon.Click
        If dgvSubCon.Rows.Count > 0 Then
            btnDeleteSC.Enabled = True
        Else
            btnDeleteSC.Enabled = False
        End If

    End Sub
    ''' <summary>
    ''' Copies the clicked row into the edit controls and sets SCBID and SubConID from cells 0 and
    ''' 15, following the SELECT order in GetSCBatches.
    ''' </summary>
    Private Sub FillSC()
        ' Reset first, so an empty grid leaves SCBID at 0 rather than the last selected batch.
        SCBID = 0

        If dgvSubCon.Rows.Count = 0 Then Exit Sub

        SCBID = dgvSubCon.CurrentRow.Cells(0).Value

        dtpSent.Value = dgvSubCon.CurrentRow.Cells(2).Value
        txtSCQty.Text = dgvSubCon.CurrentRow.Cells(3).Value
        Me.cboSubCon.Text = dgvSubCon.CurrentRow.Cells(4).Value + ""
        Me.txtSCText1.Text = dgvSubCon.CurrentRow.Cells(5).Value + ""
        Me.txtSCText2.Text = dgvSubCon.CurrentRow.Cells(6).Value + ""
        Me.dtpExpDate.Value = dgvSubCon.CurrentRow.Cells(13).Value
        ' Assigning a null RTN_DATE to the date picker throws, so the return checkbox ends up
        ' showing whether the batch has a return date.
        Try
            dtpReturn.Value = dgvSubCon.CurrentRow.Cells(14).Value
            chkSCRtn.Checked = True
        Catch ex As Exception
            chkSCRtn.Checked = False
        End Try

        SubConID = dgvSubCon.CurrentRow.Cells(15).Value
    End Sub
    ''' <summary>
    ''' DeleteSC is called with SCBID set to the current row's ID; an empty grid instead disables
    ''' the button and calls nothing.
    ''' </summary>
    Private Sub btnDeleteSC_Click(sender As Object, e As EventArgs) Handles btnDeleteSC.Click
        SCBID = 0

        If dgvSubCon.Rows.Count = 0 Then
            btnDeleteSC.Enabled = False
            Exit Sub
        End If


        SCBID = dgvSubCon.CurrentRow.Cells(0).Value
        DeleteSC()

    End Sub
    Private Sub btnClearSC_Click(sender As Object, e As EventArgs) Handles btnClearSC.Click
        ClearSC()
    End Sub
    ''' <summary>
    ''' The tick turns the timer off before colouring, so each enable from GetSCBatches gives one
    ''' pass.
    ''' </summary>
    Private Sub tmrSC_Tick(sender As Object, e As EventArgs) Handles tmrSC.Tick
        tmrSC.Enabled = False
        HighlightSubconBatches()
    End Sub
#End Region

#Region "Job Picture Handling"
    Private Sub chkJIPPic_Click(sender As Object, e As EventArgs) Handles chkJIPPic.Click

        picPartPic.Visible = False
        JIPPic = chkJIPPic.Checked

    End Sub

#End Region

#Region "Memo Handling"
    Private Sub lblMemoX_Click(sender As Object, e As EventArgs) Handles lblMemoX.Click
        pnlMemo.Visible = False

    End Sub
    ''' <summary>
    ''' The memo panel only opens once a job record is loaded (JobRecID &gt; 0).
    ''' </summary>
    Private Sub lblM_Click(sender As Object, e As EventArgs) Handles lblM.Click

        If JobRecID > 0 Then
            pnlMemo.Visible = True
        Else
            pnlMemo.Visible = False
        End If

    End Sub
    ''' <summary>
    ''' The DELETE statement runs as the adapter's select command during Fill, and then the memo
    ''' label and MemoId go back to the no-memo state.
    ''' </summary>
    Private Sub DeleteMemo()
        SQL = "DELETE FROM MEMOS WHERE ID=" & MemoId
        Dim CN As OleDbConnection = New OleDbConnection
        Dim DA As New OleDbDataAdapter
        Dim DT As New DataTable
        CN.ConnectionString = ValdaviaDBCS
        CN.Open()

        DA = New OleDbDataAdapter(SQL, CN)
        DA.Fill(DT)
        DA.Update(DT)

        CN.Close()
        CN.Dispose()

        lblM.BackColor = Color.White
        lblM.ForeColor = Color.Gray
        MemoId = 0
        pnlMemo.Visible = False
        lblMemo.Text = "Memo"

    End Sub
    ''' <summary>
    ''' An empty memo deletes any stored memo and sets PostIt to 0; otherwise PostIt is 1, and
    ''' MemoId 0 inserts a new row while a non-zero MemoId updates that row.
    ''' </summary>
    Private Sub SaveMemo()

        If txtMemo.Text = "" Then
            PostIt = 0
            If MemoId > 0 Then
                DeleteMemo()
            End If

            pnlMemo.Visible = False
            Exit Sub
        End If
        PostIt = 1
        If MemoId = 0 Then
            SQL = "INSERT INTO MEMOS(MEMO_DATE, MEMO_SUBJECT, MEMO_BY, NOTES, MEMO_TYPE, JOB_ID, COY_ID, PART_ID, FINISH_ID ) "
            ' The current time goes in as an Access # date literal in month/day/year order, so the
            ' day and month are not swapped.
            SQL &= "VALUES(FORMAT(#" & Format(Now(), "MM\/dd\/yyyy HH:mm:ss") & "#,'MM/dd/YYYY HH:mm:ss'), ?, ?, ?, 'JOB', " & JobRecID & ", " & CoyRecID & ", "
            SQL &= "" & PartRecID & ", " & FinishRecID & ")"
        Else
            SQL = "UPDATE MEMOS SET MEMO_BY=?, NOTES=?, COY_ID=" & CoyRecID & ", PART_ID=" & PartRecID _
                & ", FINISH_ID=" & FinishRecID & " WHERE ID=" & MemoId
        End If
        Dim CN As OleDbConnection = New OleDbConnection
        Dim DA As New OleDbDataAdapter
        Dim DT As New DataTable
        CN.ConnectionString = ValdaviaDBCS
        CN.Open()

        DA = New OleDbDataAdapter(SQL, CN)
        ' OleDb binds ? placeholders by position, so parameters must be added in SQL order: INSERT
        ' takes subject, by, notes, while UPDATE has only by and notes, which is why the subject
        ' is added only for inserts.
        If MemoId = 0 Then
            DA.SelectCommand.Parameters.AddWithValue("@MEMO_SUBJECT", txtJobNo.Text)
        End If
        DA.SelectCommand.Parameters.AddWithValue("@MEMO_BY", txtUserName.Text)
        DA.SelectCommand.Parameters.AddWithValue("@NOTES", txtMemo.Text)
        DA.Fill(DT)
        DA.Update(DT)
        CN.Close()
        CN.Dispose()

        ' Yellow on red marks that the job now has a memo, the same look GetMemo uses.
        lblM.BackColor = Color.Yellow
        lblM.ForeColor = Color.Red

    End Sub
    ''' <summary>
    ''' Only the first memo row for the job is used, and its ID becomes MemoId so a later SaveMemo
    ''' updates it instead of inserting another.
    ''' </summary>
    Private Sub GetMemo()

        SQL = "SELECT ID, MEMO_SUBJECT, MEMO_BY, MEMO_DATE, NOTES FROM MEMOS WHERE MEMO_TYPE='JOB' AND JOB_ID=" & JobRecID


        Dim CN As OleDbConnection = New OleDbConnection
        Dim DA As New OleDbDataAdapter
        Dim DT As New DataTable
        CN.ConnectionString = ValdaviaDBCS
        CN.Open()

        DA = New OleDbDataAdapter(SQL, CN)
        DA.Fill(DT)

        If DT.Rows.Count > 0 Then

            MemoId = DT.Rows(0)(0)
            ' Builds a heading such as "On <MEMO_DATE> <MEMO_BY> wrote " from columns 3 and 2.
            lblMemo.Text = "On " & DT.Rows(0)(3) + "" & " " & DT.Rows(0)(2) + "" & " wrote "
            txtMemo.Text = DT.Rows(0)(4) + ""
            lblM.BackColor = Color.Yellow
            lblM.ForeColor = Color.Red
        Else
            MemoId = 0
            lblMemo.Text = "Memo"
            txtMemo.Text = ""
            pnlMemo.Visible = False
            lblM.BackColor = Color.White
            lblM.ForeColor = Color.Gray

        End If

        CN.Close()
        CN.Dispose()


    End Sub

    Private Sub cboUrgency_TextChanged(sender As Object, e As EventArgs) Handles cboUrgency.TextChanged
        ' While EditDate is True the required date is left as it is and urgency changes do not
        ' recalculate it.
        If EditDate = False Then
            CalculateDateReq()
        Else
            Exit Sub
        End If

    End Sub
#End Region

#Region "Printer Stuff"

    ''' <summary>
    ''' Fills the tray list with the paper sources of the printer chosen in pdgPrint and records it
    ''' as CurrentPrinter; any exception is ignored, leaving the list empty or partly filled.
    ''' </summary>
    Private Sub GetPaperSources()

        Try

            cboPaperSource.Items.Clear() ' remove all items added before
            cboPaperSource.Text = ""
            Dim myDoc As PrintDocument = New PrintDocument()

            Dim sourceName As String = ""

            myDoc.PrinterSettings.PrinterName = pdgPrint.PrinterSettings.PrinterName
            CurrentPrinter = pdgPrint.PrinterSettings.PrinterName

            For y As Integer = 0 To myDoc.PrinterSettings.PaperSources.Count - 1
                sourceName = myDoc.PrinterSettings.PaperSources(y).SourceName

                cboPaperSource.Items.Add(sourceName)


            Next
        Catch ex As Exception

        End Try


    End Sub
#End Region

    ''' <summary>
    ''' Typed apostrophes become backticks; an apostrophe inside text concatenated into the SQL in
    ''' this form would end a quoted literal.
    ''' </summary>
    Private Sub frmOrderProcessing_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        If e.KeyChar = Chr(39) Then
            e.KeyChar = "`"
        End If
    End Sub
    Private Sub dgvAttachedDocuments_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvAttachedDocuments.CellContentClick
        DocumentSelected()

    End Sub
    Private Sub dgvAttachedDocuments_Click(sender As Object, e As EventArgs) Handles dgvAttachedDocuments.Click
        DocumentSelected()

    End Sub
    Private Sub btnContractReview_Click(sender As Object, e As EventArgs) Handles btnContractReview.Click

        ' PartID 0 means no part is loaded, so the contract review dialog is not opened.
        ContractReviewID = PartID
        If ContractReviewID = 0 Then
            Exit Sub
        End If


        frmContractReview.ShowDialog()


    End Sub

#Region "Order Confirmation"

    ''' <summary>
    ''' Prints the confirmation through the PDF printer to a file on the server share, then starts
    ''' tmrAttachPDFtoEmail so MakePDFEmail attaches that file.
    ''' </summary>
    Private Sub OrdConfPDF()

        ' A visible database status item marks training mode, where no PDF or email is produced.
        If mdiValdavia.tsmDBStatus.Visible = True Then
            MsgBox("Not available in training mode", MsgBoxStyle.Information, "Training Database")
            Exit Sub
        End If


        PDFEmail = 1

        ' Characters not allowed in Windows file names become '-', so order "PO/12:A" gives
        ' OrderConfirmationPO-12-A.pdf; MakePDFEmail repeats the same replacements, and both must
        ' match for the attachment path to find the file.
        Dim pdffn As String = txtOrderNo.Text
        pdffn = Replace(pdffn, "/", "-")
        pdffn = Replace(pdffn, "\", "-")
        pdffn = Replace(pdffn, ">", "-")
        pdffn = Replace(pdffn, "<", "-")
        pdffn = Replace(pdffn, ":", "-")
        pdffn = Replace(pdffn, "|", "-")
        pdffn = Replace(pdffn, "?", "-")
        pdffn = Replace(pdffn, "*", "-")


        GetOrdConfPrinterSettings()


        ' The loop runs once; ListStart, ListFinish and Page set up the paging state before
        ' PrintConf handles the page events.
        For Loop1 = 1 To 1
            ListStart = 1
            Page = 1
            ListFinish = RecordMax


            Try
                Dim printDoc As New PrintDocument
                If UCase(PageOrientation) = "LANDSCAPE" Then
                    printDoc.DefaultPageSettings.Landscape = True
                Else
                    printDoc.DefaultPageSettings.Landscape = False
                End If
                AddHandler printDoc.PrintPage, AddressOf PrintConf
                If Not PrinterTray = "" Then
                    ' A new PrinterSettings describes the default printer, so the tray is matched
                    ' by name among that printer's sources.
                    Dim traySettings = New PrinterSettings()
                    For Each traySource As PaperSource In traySettings.PaperSources
                        If traySource.SourceName = PrinterTray Then
                            printDoc.DefaultPageSettings.PaperSource = traySource
                        End If
                    Next
                End If
                ' The printer name is saved so it can be put back after printing to the PDF
                ' printer with PrintToFile.
                CurrentPrinter = printDoc.PrinterSettings.PrinterName
                printDoc.PrinterSettings.PrinterName = PDFPrinterName
                printDoc.PrinterSettings.PrintToFile = True
                ' Backslashes are swapped for the platform directory separator in the output path.
                printDoc.PrinterSettings.PrintFileName = Replace(ServerPath & "Shared\ObmeRen\Output\" & "OrderConfirmation" & pdffn & ".pdf", "\", IO.Path.DirectorySeparatorChar)
                printDoc.PrintController = New MonoPrintController
                printDoc.Print()
                printDoc.PrinterSettings.PrinterName = CurrentPrinter

                printDoc.PrinterSettings.PrintToFile = False
            Catch ex As Exception
                MsgBox("Cannot find shared folder at " & ServerPath & ". Unable to create pdf file. " _
                       & "You will need to locate the correct network drive in ObmeRen Server settings",
                       MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, ServerPath)
                Exit Sub
            End Try
            Page = 1


        Next

        tmrAttachPDFtoEmail.Enabled = True

    End Sub

    ''' <summary>
    ''' Late-bound Outlook automation: CreateItem(0) makes a mail item, which is shown for the user
    ''' to send rather than sent. Any error is swallowed, leaving PDFEmail at 1.
    ''' </summary>
    Private Sub MakePDFEmail()
        Try


            Dim pdffn As String = txtOrderNo.Text
            pdffn = Replace(pdffn, "/", "-")
            pdffn = Replace(pdffn, "\", "-")
            pdffn = Replace(pdffn, ">", "-")
            pdffn = Replace(pdffn, "<", "-")
            pdffn = Replace(pdffn, ":", "-")
            pdffn = Replace(pdffn, "|", "-")
            pdffn = Replace(pdffn, "?", "-")
            pdffn = Replace(pdffn, "*", "-")

            Dim olApp = CreateObject("Outlook.Application")
            Dim olMail = olApp.CreateItem(0)
            Dim olNamespace = olApp.GetNamespace("MAPI")
            olMail.To = CustomerEmail
            olMail.Subject = "Order Confirmation : " & txtOrderNo.Text & " from " & ThisCompany(0)
            olMail.Body = EmailBody
            olMail.Attachments.Add(ServerPath & "Shared\ObmeRen\Output\" & "OrderConfirmation" & pdffn & ".pdf")
            olMail.Display()
            olApp = Nothing
            olMail = Nothing
            PDFEmail = 0
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The timer disables itself first, so one OrdConfPDF call builds one email.
    ''' </summary>
    Private Sub tmrAttachPDFtoEmail_Tick(sender As Object, e As EventArgs) Handles tmrAttachPDFtoEmail.Tick
        tmrAttachPDFtoEmail.Enabled = False
        MakePDFEmail()
    End Sub
    ''' <summary>
    ''' The comma joins act as inner joins, so jobs whose finish, specification, part or order row
    ''' is missing are left out; only SALES orders match.
    ''' </summary>
    Private Sub GetOrderJobs()

        SQL = "SELECT J.JOB_NO, P.PART_NO, P.PART_NAME, J.BATCH_NO, J.SERIAL_NO, J.RELEASE_NO, J.PART_ISS, P.ISS, " _
            & "TEXT_LINE1, TEXT_LINE2, TEXT_LINE3, TEXT_LINE4, TEXT_LINE5, TEXT_LINE6, J.ORDER_QTY, J.COFC, J.UNITS, F.FINISH, " _
            & "F.FINISH_DESC, S.SPECIFICATION, J.DATE_REQ, J.PRICE, J.PRICE_PER, J.MIN_CHARGE, J.FOC, J.PRIORITY_TEXT, O.ORDER_VALUE " _
            & " FROM JOBS J, PARTS P, SPECIFICATIONS S, ORDERS O, FINISH F WHERE  J.FINISH_ID=F.REC_ID " _
            & "And J.SPECIFICATION_ID=S.REC_ID And J.ORDER_ID=O.REC_ID  And J.PART_ID=P.REC_ID And O.ORDER_TYPE='SALES' " _
            & "AND O.REC_ID=" & OrderRecID

        Dim CN As OleDbConnection = New OleDbConnection
        Dim DA As New OleDbDataAdapter
        Dim DT As New DataTable
        CN.ConnectionString = ValdaviaDBCS
        CN.Open()

        DA = New OleDbDataAdapter(SQL, CN)
        DA.Fill(DT)

        dgvConfOrd.DataSource = DT


        CN.Close()
        CN.Dispose()

        ' tmrWaitOnOrdJobs is started only after the grid has been bound to the job rows.
        tmrWaitOnOrdJobs.Enabled = True

    End Sub

#End Region

End Class
