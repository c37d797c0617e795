' Drives a multiple-job book-out screen on the order processing form, along with several
' job-editing, document and charge-option handlers. Picking a customer resolves its company record
' id. That id feeds a query of open multi-jobcards or sales orders, chosen by radMJC, and
' selecting one of those fills a grid with its incomplete jobs. Booking out walks the ticked grid
' rows, creates a BATCH record per job, stamps each job complete and then reloads all three lists.
' The steps share form-level state (SQL, MJCOrderCoyRecID, MJCOrderRecID and fixed grid column
' positions), so a customer must be chosen before orders, and an order before its job list.
Imports System.Data.SqlClient
Imports System.Data
Imports System.Data.OleDb
Imports System.Math
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports System.IO

Partial Public Class frmOrderProcessing
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The customer name is bound as a parameter rather than concatenated. If no customer row
    ''' matches, the id falls back to 0 and the order list is still queried with COY_ID=0.
    ''' </summary>
    Private Sub lstMJCOrder_Click(sender As Object, e As EventArgs) Handles lstMJCOrder.Click
        txtMJCOrderCustomer.Text = lstMJCOrder.Text
        SQL = "SELECT REC_ID FROM COMPANIES WHERE COMPANY_TYPE='CUSTOMER' AND COMPANY_NAME=?"
        Dim cn As New OleDbConnection
        Dim da As New OleDbDataAdapter
        Dim ds As New DataTable
        cn.ConnectionString = ValdaviaDBCS
        da = New OleDbDataAdapter(SQL, cn)
        da.SelectCommand.Parameters.AddWithValue("@COMPANY_NAME", txtMJCOrderCustomer.Text)
        da.Fill(ds)
        If ds.Rows.Count > 0 Then
            ' When several customers share the name, only the first returned row's id is used.
            MJCOrderCoyRecID = ds.Rows(0).Item(0)
        Else
            MJCOrderCoyRecID = 0
        End If
        cn.Close()
        cn.Dispose()
        pnlMJCOrder.Visible = False
        GetMJCOrdersInProcess()
    End Sub
    ''' <summary>
    ''' Column 0 of the result is the key (an MJC number or an order REC_ID) that MJCOrderSelected
    ''' reads into MJCOrderRecID, so it must stay first. An order is listed while at least one of
    ''' this customer's jobs on it has no completion date.
    ''' </summary>
    Private Sub GetMJCOrdersInProcess()
        If radMJC.Checked = True Then
            ' M.MJC is selected twice: once as the hidden key in column 0 and once as a visible
            ' column.
            SQL = "SELECT DISTINCT(M.MJC), M.MJC, M.MJC_DATE FROM " _
            & " MULTI_JOBCARD M, JOBS J WHERE J.MJC=M.MJC AND J.COY_ID=" & MJCOrderCoyRecID _
            & " AND J.DATE_COMPLETE IS NULL"
        Else
            SQL = "SELECT DISTINCT(O.REC_ID), O.ORDER_NO, O.ORDER_DATE FROM " _
            & " ORDERS O, JOBS J WHERE J.ORDER_ID=O.REC_ID AND J.COY_ID=" & MJCOrderCoyRecID _
            & " AND O.ORDER_TYPE='SALES' " _
            & " AND J.DATE_COMPLETE IS NULL"
        End If
        Dim cn As New OleDbConnection
        Dim da As New OleDbDataAdapter
        Dim ds As New DataTable
        cn.ConnectionString = ValdaviaDBCS
        da = New OleDbDataAdapter(SQL, cn)
        da.Fill(ds)
        dgvMJCOrder.DataSource = ds
        cn.Close()
        cn.Dispose()
        dgvMJCOrder.Columns(0).Visible = False
    End Sub
    ''' <summary>
    ''' This runs both when the radio button is checked and when it is unchecked. The empty-customer
    ''' guard means switching modes before picking a customer runs no query.
    ''' </summary>
    Private Sub radMJC_CheckedChanged(sender As Object, e As EventArgs) Handles radMJC.CheckedChanged
        If Not txtMJCOrderCustomer.Text = "" Then
            GetMJCOrdersInProcess()
        End If
    End Sub
    ''' <summary>
    ''' The grid is filled row by row rather than bound, so blank entry cells can sit between query
    ''' fields. The order filter applies only while chkAllJobs is unticked, and the customer filter
    ''' only when a name is present and resolved to a positive id. For example, with chkAllJobs
    ''' ticked and no customer, every incomplete job of the chosen kind is listed.
    ''' </summary>
    Private Sub GetMJCOrderJobList()
        dgvMJCOrderJobs.Rows.Clear()
        Dim CoyData As String = " AND J.COY_ID=" & MJCOrderCoyRecID
        Dim OrderData As String = " AND O.REC_ID=" & MJCOrderRecID
        If radMJC.Checked = True Then
            ' In MJC mode, MJCOrderRecID holds an MJC number, so the filter targets M.MJC instead
            ' of O.REC_ID.
            OrderData = " AND M.MJC=" & MJCOrderRecID
            SQL = "SELECT J.REC_ID, J.JOB_NO, O.ORDER_NO, P.PART_NO & ' ' & P.PART_NAME," _
            & " J.ORDER_QTY, J.PROCESSED_QTY, F.FINISH & ' ' & F.FINISH_DESC, " _
            & "J.COFC, J.COY_ID, J.BATCH_INV_QTY, J.PART_ID " _
            & " FROM PARTS P, MULTI_JOBCARD M, ORDERS O, JOBS J, FINISH F " _
            & " WHERE  J.DATE_COMPLETE IS NULL AND P.REC_ID=J.PART_ID  AND J.FINISH_ID=F.REC_ID AND O.REC_ID=J.ORDER_ID AND M.MJC=J.MJC "
        Else
            SQL = "SELECT  J.REC_ID, J.JOB_NO, O.ORDER_NO, " _
            & " P.PART_NO & ' ' & P.PART_NAME, J.ORDER_QTY, J.PROCESSED_QTY, F.FINISH & ' ' & F.FINISH_DESC, " _
            & "J.COFC, J.COY_ID, J.BATCH_INV_QTY, J.PART_ID " _
            & " FROM PARTS P, ORDERS O, JOBS J, FINISH F " _
            & " WHERE J.DATE_COMPLETE IS NULL AND P.REC_ID=J.PART_ID  AND O.ORDER_TYPE='SALES' " _
            & " AND J.FINISH_ID=F.REC_ID AND O.REC_ID=J.ORDER_ID "
        End If
        If chkAllJobs.Checked = False Then
            SQL = SQL & OrderData
        End If
        If Not txtMJCOrderCustomer.Text = "" And MJCOrderCoyRecID > 0 Then
            SQL = SQL & CoyData
        End If
        SQL = SQL & " ORDER BY J.REC_ID "
        Dim cn As New OleDbConnection
        Dim da As New OleDbDataAdapter
        Dim ds As New DataTable
        cn.ConnectionString = ValdaviaDBCS
        da = New OleDbDataAdapter(SQL, cn)
        da.Fill(ds)
        For lp = 0 To ds.Rows.Count - 1 Step 1
            ' Every job is added already ticked (cell 1), with the finish in cell 7 (FINISH). Cells 8
            ' to 10 are left blank. Cells 11 to 14 carry COFC, COY_ID, BATCH_INV_QTY and PART_ID,
            ' which the book-out reads back by position.
            dgvMJCOrderJobs.Rows.Add(ds.Rows(lp).Item(0), True, ds.Rows(lp).Item(1), ds.Rows(lp).Item(2), ds.Rows(lp).Item(3), ds.Rows(lp).Item(4), ds.Rows(lp).Item(5), ds.Rows(lp).Item(6), "", "", "", ds.Rows(lp).Item(7), ds.Rows(lp).Item(8), ds.Rows(lp).Item(9), ds.Rows(lp).Item(10))
        Next
        cn.Close()
        cn.Dispose()
        ' Column 0 holds the job REC_ID that the book-out uses as its key in both the INSERT and
        ' the UPDATE, so it is hidden rather than removed.
        dgvMJCOrderJobs.Columns(0).Visible = False
        dgvMJCOrderJobs.Columns(1).Width = 20
        dgvMJCOrderJobs.Columns(2).Width = 60
        dgvMJCOrderJobs.Columns(3).Width = 60
        dgvMJCOrderJobs.Columns(4).Width = 250
        dgvMJCOrderJobs.Columns(5).Width = 50
        dgvMJCOrderJobs.Columns(6).Width = 50
        dgvMJCOrderJobs.Columns(7).Width = 250
    End Sub
    ''' <summary>
    ''' Exits on an empty grid or a null key cell. Three grid events call this, so a single click
    ''' can reload the job list more than once.
    ''' </summary>
    Private Sub MJCOrderSelected()
        If dgvMJCOrder.Rows.Count = 0 Then Exit Sub
        If dgvMJCOrder.CurrentRow.Cells(0).Value Is DBNull.Value = True Then Exit Sub
        MJCOrderRecID = dgvMJCOrder.CurrentRow.Cells(0).Value
        GetMJCOrderJobList()
    End Sub
    Private Sub dgvMJCOrder_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvMJCOrder.CellContentClick
        MJCOrderSelected()
    End Sub
    Private Sub dgvMJCOrder_Click(sender As Object, e As EventArgs) Handles dgvMJCOrder.Click
        MJCOrderSelected()
    End Sub
    ''' <summary>
    ''' Only rows ticked in cell 1 whose order quantity (cell 5) exceeds the processed quantity
    ''' (cell 6) are booked out. Each such row gets its own connection, a batch for the outstanding
    ''' quantity and a completed job record. For example, order 100 with 40 processed gives a batch
    ''' of 60, and the job's processed quantity becomes 100. Rows with nothing outstanding are left
    ''' open.
    ''' </summary>
    Private Sub btnBookOutCheckedJobs_Click(sender As Object, e As EventArgs) Handles btnBookOutCheckedJobs.Click
        Dim DBS As Integer = 0
        If DayBook = True Then DBS = 1
        If MsgBox("Are you sure you want to book these jobs out as complete? You wont be able to undo this if you go ahead with multiple job booking out.", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Multiple Job Book Out") = MsgBoxResult.No Then Exit Sub
        Dim BatchNumber As Long = 0
        Dim BatchNo As String = ""
        Dim ProcessedQty As Single = 0
        Dim BatchQty As Single = 0
        For lp = 0 To dgvMJCOrderJobs.Rows.Count - 1 Step 1
            ' An unticked check cell holds False, which compares equal to 0, so only ticked rows
            ' pass.
            If dgvMJCOrderJobs.Rows(lp).Cells(1).Value <> 0 And (Val(dgvMJCOrderJobs.Rows(lp).Cells(5).Value) > Val(dgvMJCOrderJobs.Rows(lp).Cells(6).Value)) Then
                SQL = "SELECT MAX(REC_ID) FROM BATCH"
                Dim cn As New OleDbConnection
                Dim da As New OleDbDataAdapter
                Dim ds As New DataTable
                cn.ConnectionString = ValdaviaDBCS
                cn.Open()
                da = New OleDbDataAdapter(SQL, cn)
                da.Fill(ds)
                ' MAX gives one null row while BATCH is empty; numbering then starts at 1.
                If ds.Rows.Count > 0 AndAlso Not IsDBNull(ds.Rows(0).Item(0)) Then
                    ' The new batch number is one more than the highest existing REC_ID, and it
                    ' becomes both the batch REC_ID and the numeric suffix of BATCH_NO.
                    BatchNumber = ds.Rows(0).Item(0) + 1
                Else
                    BatchNumber = 1
                End If
                BatchQty = Val(dgvMJCOrderJobs.Rows(lp).Cells(5).Value) - Val(dgvMJCOrderJobs.Rows(lp).Cells(6).Value)
                If BatchQty < 0 Then
                    BatchQty = 0
                End If
                ProcessedQty = Val(dgvMJCOrderJobs.Rows(lp).Cells(6).Value) + BatchQty
                ' For example, job number J123 with batch number 45 gives "J123-00045".
                BatchNo = dgvMJCOrderJobs.Rows(lp).Cells(2).Value & "-" & Format(BatchNumber, "00000")
                ' The two ? markers are bound by position, not by the names passed to
                ' AddWithValue, so the BATCH_NO value must be added before the USERNAME value.
                ' REMAINING_QTY and CALL_OFF are written as 0. COY_ID comes from cell 12 and COC
                ' from cell 11.
                SQL = "INSERT INTO BATCH (BATCH_NO, BATCH_DATE, BATCH_QTY, REMAINING_QTY, PACKED, " _
                    & " BATCH_TEXT1, BATCH_TEXT2, USERNAME, JOB_ID, CALL_OFF, REC_ID, COY_ID, COC) VALUES(" _
                    & "?, #" & Format(Now, "MM\/dd\/yyyy HH:mm:ss") & "#," & BatchQty & ", 0, ' ',' ', ' ', " _
                    & "?," & dgvMJCOrderJobs.Rows(lp).Cells(0).Value & ",0 ," _
                    & BatchNumber & "," & dgvMJCOrderJobs.Rows(lp).Cells(12).Value & "," & dgvMJCOrderJobs.Rows(lp).Cells(11).Value & ")"
                da = New OleDbDataAdapter(SQL, cn)
                da.SelectCommand.Parameters.AddWithValue("@BATCH_NO", BatchNo)
                da.SelectCommand.Parameters.AddWithValue("@USERNAME", User)
                ' Fill runs the INSERT through the adapter's select command. Update then has no
                ' changed rows to send.
                da.Fill(ds)
                da.Update(ds)
                ' PartRecID is set from cell 14 immediately before UpdateLastProcessed is called
                ' for this row.
                PartRecID = Val(dgvMJCOrderJobs.Rows(lp).Cells(14).Value)
                UpdateLastProcessed()
                ' DBS is reset from DayBook on every row. Without this reset, a 0 forced by an
                ' earlier row's batch-invoice quantity would carry over to later rows.
                If DayBook = True Then DBS = 1
                If dgvMJCOrderJobs.Rows(lp).Cells(13).Value > 0 Then
                    DBS = 0
                End If
                ' PRG=100 and the full processed quantity are written together with the completion
                ' timestamp, in the same #MM/dd/yyyy HH:mm:ss# literal form used for the batch
                ' date.
                SQL = "UPDATE JOBS SET PRG=100, PROCESSED_QTY=" & ProcessedQty & ", DBS=" & DBS & ", DATE_COMPLETE=#" & Format(Now, "MM\/dd\/yyyy HH:mm:ss") & "# WHERE REC_ID=" & dgvMJCOrderJobs.Rows(lp).Cells(0).Value
                da = New OleDbDataAdapter(SQL, cn)
                da.Fill(ds)
                da.Update(ds)
                cn.Close()
                cn.Dispose()
            End If
        Next
        ' All three lists are reloaded so the completed jobs drop out of the order list, the
        ' jobs-in-process list and this job grid.
        GetMJCOrdersInProcess()
        RefreshJobsInProcess()
        GetMJCOrderJobList()
    End Sub
    Private Sub dgvMJCOrder_SelectionChanged(sender As Object, e As EventArgs) Handles dgvMJCOrder.SelectionChanged
        MJCOrderSelected()
    End Sub

    ''' <summary>
    ''' Switches the form into edit mode for the currently loaded job. When logins are enabled and
    ''' character 12 of LoginAuth is "0", access is refused before any state changes. A frozen
    ''' process locks the process-details tab, and MJCMode picks which print button is shown. The
    ''' treatment, page, document and batch lists are then reloaded.
    ''' </summary>
    Private Sub btnEditJobTracked_Click(sender As Object, e As EventArgs)
        If dgvJobsInProcess.Rows.Count = 0 Then Exit Sub
        If Login = True And Mid(LoginAuth, 12, 1) = "0" Then
            MsgBox("You do not have permission to edit jobs!" & vbNewLine & "Contact your system administrator.", MsgBoxStyle.Critical, "Access Denied")
            Exit Sub
        End If
        EditMode = True
        EditDate = True
        pnlBookOut.Visible = False
        tabBookInOut.SelectTab(0)
        ProcessesEdited = False
        pnlBookOut.Visible = False

        btnEditJob.Enabled = True
        Printed = False
        btnPrintJobSheet.Enabled = True
        btnPrintMJC.Enabled = True
        btnJobBatch.Enabled = True
        GetCustomerCofCStatus = 1

        If FrozenProcess = True Then
            tabProcessDetails.Enabled = False
            lblFrozenProcess.Visible = True
        Else
            tabProcessDetails.Enabled = True
            lblFrozenProcess.Visible = False
        End If

        txtSearchJobNo.Text = ""
        btnNextJob.Enabled = True
        btnPrintBatchCard.Visible = False
        If MJCMode = 1 Then
            btnPrintJobSheet.Visible = False
            btnPrintMJC.Visible = True
        Else
            btnPrintJobSheet.Visible = True
            btnPrintMJC.Visible = False
        End If
        tabQtys.SelectTab(0)
        btnBookIn.Enabled = True
        btnBookIn.Text = "Update"
        ' Reformats the price to at least two decimals: "12.5" becomes "12.50" and "12.3456" stays
        ' as it is.
        txtPrice.Text = Format(Val(txtPrice.Text), "0.00##")


        ' Multi-jobcard jobs are loaded only in MJC mode and only when a positive MJCRecID is
        ' known.
        If MJCMode = 1 And MJCRecID > 0 Then
            GetMJCJobs()
        End If

        EnableBookIn()
        dgvTreatments.Rows.Clear()
        GetJobTreatments()
        GetPages()
        GetAttachedDocuments()
        GetBatches()
        If UseSubConOps = True Then
            GetSCBatches()
        End If
        If OrderConfirmation = 1 Then btnOrderConfirmation.Enabled = True
        CustomerNotes()

        txtBatchText1.Text = ""
        txtBatchText2.Text = ""
        cboPacked.Text = ""

    End Sub
    ''' <summary>
    ''' Clears DATE_COMPLETE for JobID so the job counts as in process again. The button is disabled
    ''' afterwards and the in-process list is refreshed.
    ''' </summary>
    Private Sub btnOpenJob_Click(sender As Object, e As EventArgs) Handles btnOpenJob.Click
        txtDateComplete.Text = ""
        SQL = "UPDATE JOBS SET DATE_COMPLETE=NULL WHERE ID=" & JobID
        Dim cn As New OleDbConnection
        Dim da As New OleDbDataAdapter
        Dim ds As New DataTable
        cn.ConnectionString = ValdaviaDBCS
        cn.Open()
        da = New OleDbDataAdapter(SQL, cn)
        da.Fill(ds)
        da.Update(ds)
        cn.Close()
        cn.Dispose()
        btnOpenJob.Enabled = False
        RefreshJobsInProcess()
    End Sub
    Private Sub btnOpenDocument_Click(sender As Object, e As EventArgs) Handles btnOpenDocument.Click
        ' The path is plain concatenation, so any separators must already be in ServerPath and
        ' txtDocumentPath. DocumentToOpen is also the path that the print button uses.
        DocumentToOpen = ServerPath & txtDocumentPath.Text & txtDocument.Text
        Try
            Process.Start(DocumentToOpen)
        Catch ex As Exception
            MsgBox("Can't find this document " & DocumentToOpen & vbCrLf & " Make sure it exists at the location shown.", MsgBoxStyle.Exclamation, "Attached Document")
        End Try
    End Sub
    ''' <summary>
    ''' Prints whatever path DocumentToOpen last held. Background:=False makes PrintOut finish
    ''' before the application quits. Any failure shows the same not-found message.
    ''' </summary>
    Private Sub btnPrintDocument_Click(sender As Object, e As EventArgs) Handles btnPrintDocument.Click

        Try
            Dim MSWORD As Object
            MSWORD = CreateObject("Word.Application")
            MSWORD.Documents.Open(DocumentToOpen)
            MSWORD.PrintOut(Background:=False)
            MSWORD.application.quit()
            MSWORD = Nothing
        Catch
            MsgBox("Can't find this document " & DocumentToOpen & vbCrLf & " Make sure it exists at the location shown.", MsgBoxStyle.Exclamation, "Attached Document")
        End Try

    End Sub
    ''' <summary>
    ''' Asks for confirmation when an attached document exists while Book In is still enabled, and
    ''' when a card has not been printed and print notification is on. Declining either prompt
    ''' leaves the job as it is.
    ''' </summary>
    Private Sub btnReset_Click(sender As Object, e As EventArgs) Handles btnReset.Click
        If AttJobDoc = True And btnBookIn.Enabled = True Then
            If MsgBox("You have not saved this job!" & Chr(13) & "Are you sure you want to continue? You will lose this information if you continue.", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Save Job") = MsgBoxResult.No Then Exit Sub
        End If
        If Printed = False And PrintNotification = 1 And btnBookIn.Enabled = False Then
            If MsgBox("You have not printed this job card!" & Chr(13) & "Are you sure you want to continue?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Print") = MsgBoxResult.No Then Exit Sub
        End If
        ResetBookIn()
    End Sub
    ''' <summary>
    ''' Uses the confirmation template in DPXOutputPath when it exists; otherwise it downloads the
    ''' template there first. In every case the confirmation button is disabled afterwards,
    ''' including when the download fails.
    ''' </summary>
    Private Sub ConfirmOrder()
        GetEmailContacts()
        If File.Exists(DPXOutputPath & "OrderConfirmation.dXof") Then
            GetOrderJobs()
        Else
            Dim remoteUri As String = "https://downloads.example/files/output/OrderConfirmation.dXof"
            Dim fileName As String = System.IO.Path.Combine(DPXOutputPath, "OrderConfirmation.dXof")

            Try
                Using myWebClient As New System.Net.WebClient()
                    myWebClient.DownloadFile(remoteUri, fileName)
                End Using
                GetOrderJobs()
            Catch ex As Exception
                MsgBox("Unable to create email order confirmation", MsgBoxStyle.Critical, "Order Confirmation")
            End Try

        End If
        btnOrderConfirmation.Enabled = False
    End Sub
    Private Sub btnOrderConfirmation_Click(sender As Object, e As EventArgs) Handles btnOrderConfirmation.Click
        ConfirmOrder()
    End Sub
    ''' <summary>
    ''' Ticking the minimum order charge unticks and locks the minimum job charge, FOC, invoice-FOC
    ''' and call-off options, and sets the price to the minimum charge. Unticking re-enables the
    ''' main options and restores the original part price, but leaves them unticked. Invoice-FOC
    ''' becomes available again only through the FOC handler.
    ''' </summary>
    Private Sub chkMinOrderCharge_CheckedChanged(sender As Object, e As EventArgs) Handles chkMinOrderCharge.CheckedChanged
        If chkMinOrderCharge.Checked = True Then
            chkMinJobCharge.Checked = False
            chkMinJobCharge.Enabled = False
            chkFOC.Enabled = False
            chkFOC.Checked = False
            chkInvoiceFOC.Enabled = False
            chkInvoiceFOC.Checked = False
            chkCallOff.Checked = False
            chkCallOff.Enabled = False
            txtPrice.Text = txtMinCharge.Text
            MinOrder = 1
            txtOrderValue.Enabled = True
        Else
            txtOrderValue.Enabled = False
            chkMinJobCharge.Enabled = True
            chkFOC.Enabled = True
            chkCallOff.Enabled = True
            MinOrder = 0
            txtPrice.Text = Format(OriginalPartPrice, "0.00##")
        End If
    End Sub
    ''' <summary>
    ''' Writes MIN_CHARGE (2 when ticked, otherwise 0) and the chosen units to every job on the
    ''' order identified by OrderRecID, and keeps MinOrder in step.
    ''' </summary>
    Private Sub UpdateMinOrderStatus()
        Dim MinChargeStatus As Short = 0
        If chkMinOrderCharge.Checked = True Then
            MinChargeStatus = 2
            MinOrder = 1
        Else
            MinOrder = 0
        End If
        SQL = "UPDATE JOBS SET MIN_CHARGE=" & MinChargeStatus _
        & ", UNITS=? WHERE ORDER_ID=" & OrderRecID
        Dim cn As New OleDbConnection
        Dim da As New OleDbDataAdapter
        Dim ds As New DataTable
        cn.ConnectionString = ValdaviaDBCS
        cn.Open()
        da = New OleDbDataAdapter(SQL, cn)
        da.SelectCommand.Parameters.AddWithValue("@UNITS", cboUnits.Text)
        da.Fill(ds)
        da.Update(ds)
        cn.Close()
        cn.Dispose()
    End Sub
    ''' <summary>
    ''' Invoice-FOC is available only while FOC is ticked. Its default follows FOCAlwaysOnInvoice,
    ''' and the job value is then recalculated.
    ''' </summary>
    Private Sub chkFOC_CheckedChanged(sender As Object, e As EventArgs) Handles chkFOC.CheckedChanged
        If chkFOC.Checked = True Then
            chkInvoiceFOC.Enabled = True
            If FOCAlwaysOnInvoice = 1 Then
                chkInvoiceFOC.Checked = True
            Else
                chkInvoiceFOC.Checked = False
            End If
            lblFOC.Visible = True
        Else
            chkInvoiceFOC.Checked = False
            chkInvoiceFOC.Enabled = False
            lblFOC.Visible = False
        End If
        CalculateJobValue()
    End Sub
    Private Sub chkMinJobCharge_CheckedChanged(sender As Object, e As EventArgs) Handles chkMinJobCharge.CheckedChanged
        CalculateJobValue()
    End Sub

    ''' <summary>
    ''' The timer disables itself first so the setup runs only once. DoEvents lets pending window
    ''' messages, such as painting, be handled before printer settings and formats load.
    ''' </summary>
    Private Sub tmrLoaded_Tick(sender As Object, e As EventArgs) Handles tmrLoaded.Tick
        tmrLoaded.Enabled = False
        Application.DoEvents()
        GetPrinterSettings()
        GetFormats()
        cboProfile.Text = "Default"
        txtGetJob.Focus()
    End Sub

End Class
