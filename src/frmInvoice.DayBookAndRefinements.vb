' Handles the day-book pricing queue and extra invoice-building steps on the invoice form. Tick
' boxes in column 1 of dgvUnpricedJobs drive TickCount, which keeps SelQty, RecQty and the action
' buttons in step. The submit and send-back handlers then walk every row, pass each ticked row's
' column 0 id to SubmitToDB with a flag, and refresh the day book. btnAddMore_Click picks one of
' four job or batch queries, loads the results into dgvInvoiceItems in grid column order and
' recalculates totals. Other helpers total a sales order's job prices and write the sum back, mark
' pending invoice emails as sent, and find the attachment record for the current invoice or credit
' note.
Imports System.Windows.Forms.DataGridView
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports Newtonsoft.Json

Partial Public Class frmInvoice
    Inherits System.Windows.Forms.Form

    Private Sub btnSubmitToInvoice_Click(sender As Object, e As EventArgs) Handles btnSubmitToInvoice.Click
        Dim i As Integer
        Dim ReqID As Long
        Dim DBFlag As Short

        ' SelQty and RecQty in the prompt are the counts last set by TickCount, so they match the
        ' ticks only if TickCount ran after the last change.
        If MsgBox("You are about to submit " & SelQty & " jobs ready for invoicing." & vbCrLf & "Are you sure you want to do this?", vbQuestion + vbYesNo, SelQty & " out of " & RecQty & " records selected") = vbNo Then Exit Sub
        btnSubmitToInvoice.Enabled = False


        ' The check applies only when Login is set. Then a "0" as the 19th character of LoginAuth
        ' stops the handler before any row is written.
        If Login And Mid$(LoginAuth, 19, 1) = "0" Then
            MsgBox("You do not have permission to change prices!" & vbCrLf & "Contact your system administrator.", vbCritical, "Access Denied")
            Exit Sub
        End If

        For i = 0 To dgvUnpricedJobs.Rows.Count - 1
            Dim sCurr As String
            ' Every row's column 13 is rewritten as a number with the "£" and thousands commas
            ' removed, ticked or not. "£12.50" becomes 12.5, and text Val cannot read becomes 0.
            sCurr = CStr(dgvUnpricedJobs.Rows(i).Cells(13).Value)
            sCurr = Replace(sCurr, "£", "")
            sCurr = Replace(sCurr, ",", "")
            dgvUnpricedJobs.Rows(i).Cells(13).Value = Val(sCurr)

            ' Only ticked rows are sent. DBFlag 0 here, against 1 in btnSendBack_Click, is the
            ' only difference between the two SubmitToDB calls.
            If Val(dgvUnpricedJobs.Rows(i).Cells(1).Value) <> 0 Then 'save value
                ReqID = CLng(Val(dgvUnpricedJobs.Rows(i).Cells(0).Value))
                DBFlag = 0
                SubmitToDB(ReqID, DBFlag)
            End If
        Next
        btnSubmitToInvoice.BackColor = Color.Transparent
        btnPricesReviewed.BackColor = Color.Transparent
        btnSavePrices.BackColor = Color.Transparent
        btnSendToDB.BackColor = Color.Transparent
        btnSendBack.BackColor = Color.Transparent
        btnDB1.BackColor = Color.Transparent
        btnDB2.BackColor = Color.Transparent
        ' The day book is reloaded after all rows are sent, so the grid then shows the queue as
        ' the database now holds it.
        RefreshDayBook2()
        ResetInvoice()
    End Sub

    ''' <summary>
    ''' Sets or clears column 1 on every row, then recounts so the label and buttons match the new
    ''' ticks.
    ''' </summary>
    Private Sub chkSelectEvery_CheckedChanged(sender As Object, e As EventArgs) Handles chkSelectEvery.CheckedChanged
        Dim i As Integer
        For i = 0 To dgvUnpricedJobs.Rows.Count - 1
            If chkSelectEvery.Checked = True Then
                dgvUnpricedJobs.Rows(i).Cells(1).Value = 1
            Else
                dgvUnpricedJobs.Rows(i).Cells(1).Value = 0
            End If
        Next
        TickCount()
    End Sub

    ''' <summary>
    ''' Mirrors btnSubmitToInvoice_Click but passes DBFlag 1 to SubmitToDB. Afterwards it re-enables
    ''' itself and highlights btnDB1 in gold.
    ''' </summary>
    Private Sub btnSendBack_Click(sender As Object, e As EventArgs) Handles btnSendBack.Click
        Dim i As Integer
        Dim ReqID As Long
        Dim DBFlag As Short

        If MsgBox("You are about to send " & SelQty & " jobs back to the review queue" & vbCrLf & "Are you sure you want to do this?", vbQuestion + vbYesNo, SelQty & " out of " & RecQty & " records selected") = vbNo Then Exit Sub
        btnSendBack.Enabled = False
        btnSubmitToInvoice.Enabled = False
        btnSendBack.Enabled = False

        If Login And Mid$(LoginAuth, 19, 1) = "0" Then
            MsgBox("You do not have permission to change prices!" & vbCrLf & "Contact your system administrator.", vbCritical, "Access Denied")
            Exit Sub
        End If

        ' The price in column 13 is cleaned in the same way as in btnSubmitToInvoice_Click.
        ' "£1,250.00" becomes 1250 before any ticked row is sent.
        For i = 0 To dgvUnpricedJobs.Rows.Count - 1
            Dim sCurr As String
            sCurr = CStr(dgvUnpricedJobs.Rows(i).Cells(13).Value)
            sCurr = Replace(sCurr, "£", "")
            sCurr = Replace(sCurr, ",", "")
            dgvUnpricedJobs.Rows(i).Cells(13).Value = Val(sCurr)

            If Val(dgvUnpricedJobs.Rows(i).Cells(1).Value) <> 0 Then 'save value
                ReqID = CLng(Val(dgvUnpricedJobs.Rows(i).Cells(0).Value))
                DBFlag = 1
                SubmitToDB(ReqID, DBFlag)
            End If
        Next

        RefreshDayBook2()
        btnSendBack.Enabled = True
        btnSubmitToInvoice.BackColor = Color.Transparent
        btnPricesReviewed.BackColor = Color.Transparent
        btnSavePrices.BackColor = Color.Transparent
        btnSendToDB.BackColor = Color.Transparent
        btnSendBack.BackColor = Color.Transparent
        btnDB1.BackColor = Color.Gold
        btnDB2.BackColor = Color.Transparent
    End Sub

    ''' <summary>
    ''' Recounts the ticked rows and sets which actions are allowed. With no ticks all three buttons
    ''' are disabled. With ticks, DBookView picks the set: 1 allows only btnSendToDB, 2 enables
    ''' btnSendBack and leaves btnSubmitToInvoice as it was, 3 allows only btnSubmitToInvoice, and 0
    ''' disables all three. Any other DBookView leaves the buttons as they were.
    ''' </summary>
    Private Sub TickCount()
        Dim i As Integer
        SelQty = 0
        RecQty = dgvUnpricedJobs.RowCount
        Ticked = False

        For i = 0 To dgvUnpricedJobs.Rows.Count - 1

            ' A row counts as ticked when column 1 is not 0. After chkSelectEvery every row holds
            ' 1 or 0, so SelQty then equals RecQty or 0.
            If dgvUnpricedJobs.Rows(i).Cells(1).Value <> 0 Then
                Ticked = True
                SelQty += 1
            End If
        Next

        If Ticked = False Then
            btnSendBack.Enabled = False
            btnSubmitToInvoice.Enabled = False
            btnSendToDB.Enabled = False
        Else
            If DBookView = 1 Then
                btnSendBack.Enabled = False
                btnSubmitToInvoice.Enabled = False
                btnSendToDB.Enabled = True
            End If

            If DBookView = 2 Then
                btnSendBack.Enabled = True
                btnSendToDB.Enabled = False
            End If

            If DBookView = 3 Then
                btnSendBack.Enabled = False
                btnSubmitToInvoice.Enabled = True
                btnSendToDB.Enabled = False
            End If

            If DBookView = 0 Then
                btnSendBack.Enabled = False
                btnSubmitToInvoice.Enabled = False
                btnSendToDB.Enabled = False
            End If

        End If

        ' Example: 3 ticked rows in a 10-row grid give "3 out of 10 records selected", the same
        ' text used as the confirm-box titles.
        lblSelQty.Text = SelQty & " out of " & RecQty & " records selected"

    End Sub

    Private Sub tmrDayBook_Tick(sender As Object, e As EventArgs) Handles tmrDayBook.Tick
    End Sub

    Private Sub dgvUnpricedJobs_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvUnpricedJobs.CellClick
    End Sub

    Private Sub dgvUnpricedJobs_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles dgvUnpricedJobs.CurrentCellDirtyStateChanged, dgvUnpricedJobs.CellContentClick
        ' First commits the edit on the current cell if IsCurrentCellDirty is true.
        If dgvUnpricedJobs.IsCurrentCellDirty Then dgvUnpricedJobs.CommitEdit(DataGridViewDataErrorContexts.Commit)
        ' Mono raises no dirty state for a check-box click and commits it only when the edit ends.
        If TypeOf dgvUnpricedJobs.CurrentCell Is DataGridViewCheckBoxCell Then dgvUnpricedJobs.EndEdit()
        ' Runs after the commit so the count sees the box's new value and not the value it had
        ' before the click.
        TickCount()
    End Sub

    ''' <summary>
    ''' Sums the value of every non-FOC job on the sales order PriceChangedJobOrderID and then
    ''' writes that sum to the order through UpdatePriceChangeOrder. The total is reset to 0 first,
    ''' so repeated calls never add to an earlier sum.
    ''' </summary>
    Private Sub CalculatePriceChangeOrderValue()
        Dim i As Integer
        JobPriceChangeOrderValue = 0
        Dim sQuery As String = "SELECT J.PRICE, J.PRICE_PER, J.ORDER_QTY, J.MIN_CHARGE, J.FOC, O.ORDER_VALUE " &
            "FROM JOBS J, ORDERS O  WHERE J.ORDER_ID=O.REC_ID AND O.ORDER_TYPE='SALES' AND J.FOC=0 AND O.REC_ID=" & PriceChangedJobOrderID
        Dim dbConn As OleDbConnection = New OleDbConnection
        Dim dt As New DataTable

        dbConn.ConnectionString = ValdaviaDBCS
        ' The connection is opened before the Try, and the Finally block closes and disposes it
        ' even if the fill or the update throws.
        dbConn.Open()
        Try

        Dim SQLA As New OleDbDataAdapter(sQuery, dbConn)
        SQLA.Fill(dt)

        If dt.Rows.Count > 0 Then
            Dim ppr As Single = 1
            Dim qty As Single = 0
            Dim price As Single = 0
            For i = 0 To dt.Rows.Count - 1
                price = dt.Rows(i)(0)
                ppr = dt.Rows(i)(1)
                qty = dt.Rows(i)(2)
                Dim mnc As Integer = dt.Rows(i)(3)
                If CInt(dt.Rows(i)(4)) > 0 Then price = 0 'ignore FOC jobs
                ' MIN_CHARGE 1 adds the flat price once. Otherwise the price is per PRICE_PER
                ' units: price 2.50, quantity 40 and PRICE_PER 10 add 2.50 × 40 / 10 = 10.00.
                If mnc = 1 Then
                    JobPriceChangeOrderValue += price
                Else
                    JobPriceChangeOrderValue += price * (qty / ppr)
                End If

            Next
        End If
        'UPDATE ORDERS WITH SUMMED VALUE
        UpdatePriceChangeOrder()
        Finally
        dbConn.Close()
        dbConn.Dispose()
        End Try
    End Sub

    Private Sub UpdatePriceChangeOrder()
        ' An order id of 0 means no order is chosen, so nothing is written.
        If PriceChangedJobOrderID = 0 Then Exit Sub
        Dim sQuery As String
        ' InvariantCulture keeps a point as the decimal separator whatever the machine's locale,
        ' so 12.5 goes into the SQL as "12.5" and not "12,5".
        sQuery = "UPDATE ORDERS SET ORDER_VALUE= " & JobPriceChangeOrderValue.ToString(Globalization.CultureInfo.InvariantCulture) & "  WHERE ORDER_TYPE='SALES'" & " AND REC_ID=" & PriceChangedJobOrderID
        Dim dbConn As OleDbConnection = New OleDbConnection
        Dim SQLAUP As OleDbDataAdapter
        Dim dt As New DataTable

        dbConn.ConnectionString = ValdaviaDBCS
        SQLAUP = New OleDbDataAdapter(sQuery, dbConn)
        ' The UPDATE statement runs through the adapter's Fill. The adapter opens and closes the
        ' connection itself, so no explicit Open is needed.
        SQLAUP.Fill(dt)
        SQLAUP.Update(dt)

        dbConn.Close()
        dbConn.Dispose()

    End Sub

    Private Sub chkInvoiceByOrderNo_CheckedChanged(sender As Object, e As EventArgs) Handles chkInvoiceByOrderNo.CheckedChanged

    End Sub

    Private Sub dgvUnpricedJobs_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvUnpricedJobs.CellContentClick

    End Sub


    ''' <summary>
    ''' Sets every invoice that has EMAIL=1 to EMAIL=2 in one statement, not just the invoice on
    ''' screen. ToEmail in the prompt is the count last set by CheckToEmail.
    ''' </summary>
    Private Sub btnAsEmailed_Click(sender As Object, e As EventArgs) Handles btnAsEmailed.Click
        If MsgBox("Are you sure you want to set all " & ToEmail & " invoices as emailed?" & vbCrLf &
                  "You will not be able to undo this change.", vbQuestion + vbYesNo,
                  "Set as Emailed") = vbNo Then Exit Sub
        Dim sQuery As String
        sQuery = "UPDATE INVOICES SET EMAIL=2 " &
                " WHERE EMAIL=1"
        Dim dbConn As OleDbConnection = New OleDbConnection
        Dim SQLAUP As OleDbDataAdapter
        Dim dt As New DataTable

        dbConn.ConnectionString = ValdaviaDBCS

        SQLAUP = New OleDbDataAdapter(sQuery, dbConn)
        SQLAUP.Fill(dt)
        SQLAUP.Update(dt)

        dbConn.Close()
        dbConn.Dispose()
        RefreshInvoices()
    End Sub

    ''' <summary>
    ''' Counts invoices waiting with EMAIL=1 into ToEmail and enables btnAsEmailed only when at
    ''' least one exists.
    ''' </summary>
    Private Sub CheckToEmail()
        ToEmail = 0
        Dim sQuery As String = ""

        sQuery = "SELECT ID FROM  INVOICES WHERE EMAIL=1"

        Dim dbConn As OleDbConnection = New OleDbConnection
        Dim SQLAUP As OleDbDataAdapter
        Dim dt As New DataTable

        dbConn.ConnectionString = ValdaviaDBCS
        SQLAUP = New OleDbDataAdapter(sQuery, dbConn)
        SQLAUP.Fill(dt)

        If dt.Rows.Count > 0 Then
            ToEmail = CShort(dt.Rows.Count)
            btnAsEmailed.Enabled = True
        Else
            ToEmail = 0
            btnAsEmailed.Enabled = False
        End If
        dbConn.Close()
        dbConn.Dispose()
    End Sub

#Region "SUB-EXTENTIONS AND REFINEMENTS"

    Private Sub btnAddMore_Click(sender As Object, e As EventArgs) Handles btnAddMore.Click
        'Add more chargeable jobs to this invoice
        Dim RoundedQty As Single = 0
        Dim i As Integer
        Dim sQuery As String = ""
        txtMinOrderValue.Text = "0.00"
        Dim criteria As String = ""

        ' A typed order number adds a positional "?" placeholder, which is filled by the single
        ' parameter added before the fill.
        If cboOrderNo.Text <> "" Then
            criteria = " AND O.ORDER_NO=? "
        Else
            criteria = ""
        End If

        ' The row kind, JOB or BATCH. The form-level InvoiceType, read by GetAttRecId and
        ' btnAttachments_Click, is left unchanged here.
        Dim ItemType As String = ""
        If chkIncludeBatches.Checked = False Then
            ItemType = "JOB"
            ' Proforma rows are jobs not yet complete and take their full ORDER_QTY. They need
            ' BATCH_INV_QTY=0, and the DayBook filter is not applied to them.
            If chkProformaInvoice.Checked = True Then
                sQuery = "SELECT J.REC_ID, J.JOB_NO, FORMAT(J.MJC,'00000'), O.ORDER_NO, P.PART_NO, P.PART_NAME, J.BATCH_NO, J.ORDER_QTY, " &
                         " J.UNITS, FORMAT(J.PRICE,'0.00##'), J.PRICE_PER, J.MIN_CHARGE, F.FINISH, F.FINISH_DESC, S.SPECIFICATION, ' ', D.DEPT, J.REC_ID, J.BATCH_INV_QTY, O.ORDER_VALUE, O.REC_ID, J.FOC, J.ID, J.PART_ISS, " &
                 " J.TEXT_LINE1, J.TEXT_LINE2, J.TEXT_LINE3, J.TEXT_LINE4, J.TEXT_LINE5, J.TEXT_LINE6, D.NOTES, J.PRIORITY_TEXT " &
                 " FROM JOBS J, FINISH F, SPECIFICATIONS S, PARTS P, ORDERS O, DEPARTMENTS D " &
                 " WHERE J.PART_ID=P.REC_ID AND J.ORDER_ID=O.REC_ID AND O.ORDER_TYPE='SALES' AND J.DEPT_ID=D.REC_ID " &
                 " AND J.FINISH_ID=F.REC_ID AND J.SPECIFICATION_ID=S.REC_ID AND J.INVOICE_ID=0 " &
                 " AND J.FOC<>1 AND J.BATCH_INV_QTY=0 AND (J.FOC=2 OR J.PRICE>0) AND  " &
                  " J.DATE_COMPLETE IS NULL AND J.MIN_CHARGE<>2 AND J.COY_ID=" & CoyRecID & criteria &
                  " ORDER BY J.REC_ID"
            Else
                ' Invoice rows are completed jobs and take only the part not yet batch-invoiced
                ' (PROCESSED_QTY minus BATCH_INV_QTY), so a job with 100 processed and 40
                ' batch-invoiced adds 60.
                sQuery = "SELECT J.REC_ID, J.JOB_NO, FORMAT(J.MJC,'00000'), O.ORDER_NO, P.PART_NO, P.PART_NAME, J.BATCH_NO, J.PROCESSED_QTY-J.BATCH_INV_QTY, " &
                     " J.UNITS, FORMAT(J.PRICE,'0.00##'), J.PRICE_PER, J.MIN_CHARGE, F.FINISH, F.FINISH_DESC, S.SPECIFICATION, '', D.DEPT, J.REC_ID, J.BATCH_INV_QTY, O.ORDER_VALUE, O.REC_ID, J.FOC, J.ID, J.PART_ISS, " &
                     " J.TEXT_LINE1, J.TEXT_LINE2, J.TEXT_LINE3, J.TEXT_LINE4, J.TEXT_LINE5, J.TEXT_LINE6, D.NOTES, J.PRIORITY_TEXT " &
                     " FROM JOBS J, FINISH F, SPECIFICATIONS S, PARTS P, ORDERS O, DEPARTMENTS D " &
                     " WHERE J.PART_ID=P.REC_ID AND J.ORDER_ID=O.REC_ID AND O.ORDER_TYPE='SALES' AND J.DEPT_ID=D.REC_ID " &
                     " AND J.FINISH_ID=F.REC_ID AND J.SPECIFICATION_ID=S.REC_ID AND J.INVOICE_ID=0 " &
                     " AND J.FOC<>1 AND J.PROCESSED_QTY-J.BATCH_INV_QTY>0 AND (J.FOC=2 OR J.PRICE>0) AND " &
                     " J.DATE_COMPLETE IS NOT NULL AND J.MIN_CHARGE<>2 AND J.COY_ID=" & CoyRecID & criteria & " "
                ' In day-book mode only jobs with DBS=0 are listed.
                If DayBook = True Then
                    sQuery += " AND J.DBS=0 "
                End If
                sQuery += " ORDER BY J.REC_ID"

            End If
        Else 'if BATCH BILLING
            ItemType = "BATCH"

            ' Batch billing lists one row per uninvoiced BATCH record of a job with MIN_CHARGE=0.
            ' Column 0 is then the batch REC_ID, and column 15 is the dispatch id padded to five
            ' digits.
            sQuery = "SELECT B.REC_ID, B.BATCH_NO, FORMAT(J.MJC,'00000'), O.ORDER_NO, P.PART_NO, P.PART_NAME, J.BATCH_NO, B.BATCH_QTY, " &
                     " J.UNITS,  FORMAT(J.PRICE,'0.00##'), J.PRICE_PER, J.MIN_CHARGE, F.FINISH, F.FINISH_DESC, S.SPECIFICATION, FORMAT(B.DISPATCH_ID,'00000'), D.DEPT, B.JOB_ID, B.INVOICE_ID, O.ORDER_VALUE, O.REC_ID, J.FOC, J.ID, J.PART_ISS,  " &
                     " J.TEXT_LINE1, J.TEXT_LINE2, J.TEXT_LINE3, J.TEXT_LINE4, J.TEXT_LINE5, J.TEXT_LINE6, D.NOTES, J.PRIORITY_TEXT " &
                     " FROM JOBS J, FINISH F, SPECIFICATIONS S, PARTS P, ORDERS O, BATCH B, DEPARTMENTS D " &
                     " WHERE J.PART_ID=P.REC_ID AND J.ORDER_ID=O.REC_ID AND O.ORDER_TYPE='SALES' AND J.DEPT_ID=D.REC_ID " &
                     " AND J.FINISH_ID=F.REC_ID AND J.SPECIFICATION_ID=S.REC_ID AND J.PROCESSED_QTY>(J.BATCH_INV_QTY+J.JOB_INV_QTY) " &
                     " AND B.INVOICE_ID=0 AND B.JOB_BATCH=0 AND J.FOC<>1 AND J.MIN_CHARGE=0 AND (J.FOC=2 OR J.PRICE>0) AND B.JOB_ID=J.REC_ID " &
                     " AND J.DATE_COMPLETE IS NULL AND J.COY_ID=" & CoyRecID & criteria & "  "
            If DayBook = True Then
                sQuery += " AND J.DBS=0 "
            End If
            sQuery += " ORDER BY J.REC_ID"
        End If

        ' This replaces whatever query the branches above built, so the proforma, batch and
        ' DayBook choices do not apply to minimum-order charges. criteria still puts the ORDER_NO
        ' placeholder first, so the single parameter added below stays in place.
        If chkMinimumOrderInvoice.Checked = True Then
            criteria += " AND J.MIN_CHARGE=2 AND O.MIN_ORDER=1 "
            sQuery = "SELECT J.REC_ID, J.JOB_NO, FORMAT(J.MJC,'00000'), O.ORDER_NO, P.PART_NO, P.PART_NAME, J.BATCH_NO, J.PROCESSED_QTY-J.BATCH_INV_QTY, " &
                     " J.UNITS, FORMAT(J.PRICE,'0.00##'), J.PRICE_PER, J.MIN_CHARGE, F.FINISH, F.FINISH_DESC, S.SPECIFICATION, '', D.DEPT, J.REC_ID, J.BATCH_INV_QTY, O.ORDER_VALUE, O.REC_ID, J.FOC, J.ID, J.PART_ISS, " &
                     " J.TEXT_LINE1, J.TEXT_LINE2, J.TEXT_LINE3, J.TEXT_LINE4, J.TEXT_LINE5, J.TEXT_LINE6, D.NOTES, J.PRIORITY_TEXT " &
                     " FROM JOBS J, FINISH F, SPECIFICATIONS S, PARTS P, ORDERS O, DEPARTMENTS D " &
                     " WHERE J.PART_ID=P.REC_ID AND J.ORDER_ID=O.REC_ID AND O.ORDER_TYPE='SALES' AND J.DEPT_ID=D.REC_ID " &
                     " AND J.FINISH_ID=F.REC_ID AND J.SPECIFICATION_ID=S.REC_ID AND J.INVOICE_ID=0 " &
                     " AND J.FOC<1 AND J.PROCESSED_QTY-J.BATCH_INV_QTY>0 AND  " &
                     "  J.COY_ID=" & CoyRecID & criteria & " ORDER BY J.REC_ID"
        End If

        Dim dbConn As OleDbConnection = New OleDbConnection
        Dim dt As New DataTable

        dbConn.ConnectionString = ValdaviaDBCS


        Dim SQLA As New OleDbDataAdapter(sQuery, dbConn)
        ' OLE DB binds "?" placeholders by position, not by name. The parameter is added under the
        ' same condition that put the "?" into criteria, so the two always match.
        If cboOrderNo.Text <> "" Then SQLA.SelectCommand.Parameters.AddWithValue("@ORDER_NO", cboOrderNo.Text)
        SQLA.Fill(dt)


        For i = 0 To dt.Rows.Count - 1
            ' ForMinOrder is 1 on every row only when minimum-order invoicing is ticked, and 0
            ' otherwise.
            Dim ForMinOrder As Short = 0
            Dim MinChargeStatus As Short = 0
            ' MinChargeStatus copies MIN_CHARGE for 0, 1 and 2. Any other value is shown as 0.
            If dt.Rows(i)(11) = 1 Then MinChargeStatus = 1
            If dt.Rows(i)(11) = 2 Then MinChargeStatus = 2
            If dt.Rows(i)(11) = 0 Then MinChargeStatus = 0
            If chkMinimumOrderInvoice.Checked = True Then
                ForMinOrder = 1
                ' Each row overwrites the text box, so after the loop it shows the ORDER_VALUE of
                ' the last row read.
                txtMinOrderValue.Text = Format$(dt.Rows(i)(19), "0.00")
            End If
            ' Rounds the quantity half up to two decimals: 12.345 becomes 1234.5, then Int(1235.0)
            ' = 1235, then 12.35.
            RoundedQty = CSng(Val(dt.Rows(i)(7)))
            RoundedQty *= 100
            RoundedQty = Int(RoundedQty + 0.5)
            RoundedQty *= 0.01
            ' Arguments must follow the grid's column order. Column 9 gets the rounded quantity,
            ' 13 the MinChargeStatus code, 17 a "0.00" placeholder, 20 the price again and 21 the raw
            ' quantity. Source column 21 (FOC) and 22 (ID) go before 20 (order REC_ID), so the
            ' grid order differs from the query order from there on.
            dgvInvoiceItems.Rows.Add(ForMinOrder, dt.Rows(i)(0), ItemType, dt.Rows(i)(1), dt.Rows(i)(2), dt.Rows(i)(3), dt.Rows(i)(4), dt.Rows(i)(5), dt.Rows(i)(6), RoundedQty, dt.Rows(i)(8), dt.Rows(i)(9), dt.Rows(i)(10), CType(MinChargeStatus, CheckState), dt.Rows(i)(12), dt.Rows(i)(13), dt.Rows(i)(14), "0.00", dt.Rows(i)(15), dt.Rows(i)(16), dt.Rows(i)(9), dt.Rows(i)(7), dt.Rows(i)(17), dt.Rows(i)(18), dt.Rows(i)(19), dt.Rows(i)(21), dt.Rows(i)(22), dt.Rows(i)(20), dt.Rows(i)(23), dt.Rows(i)(24), dt.Rows(i)(25), dt.Rows(i)(26), dt.Rows(i)(27), dt.Rows(i)(28), dt.Rows(i)(29), dt.Rows(i)(30), dt.Rows(i)(31))

            ' Each row overwrites OrderRecID, so it ends with the last row's order REC_ID. With no
            ' rows it keeps its earlier value.
            OrderRecID = dt.Rows(i)(20)

        Next

        ' Hides the JOB/BATCH item-type column and, below, grid columns 19 to 21.
        dgvInvoiceItems.Columns(2).Visible = False
        dgvInvoiceItems.Columns(3).Width = 100 'JOB No
        dgvInvoiceItems.Columns(4).Width = 50 'MJC
        dgvInvoiceItems.Columns(5).Width = 70 'ORDER NO
        dgvInvoiceItems.Columns(6).Width = 85 'PART NO
        dgvInvoiceItems.Columns(7).Width = 100 'PART TITLE
        dgvInvoiceItems.Columns(8).Width = 60 'BATCH NO
        dgvInvoiceItems.Columns(9).Width = 50 'QTY INVOICED
        dgvInvoiceItems.Columns(10).Width = 50 'UNITS
        dgvInvoiceItems.Columns(11).Width = 55 'UNIT PRICE
        dgvInvoiceItems.Columns(12).Width = 35 'PRICE PER
        dgvInvoiceItems.Columns(13).Width = 35 'PRICE PER
        dgvInvoiceItems.Columns(14).Width = 80 'FINISH
        dgvInvoiceItems.Columns(15).Width = 80 'SPECIFICATION
        dgvInvoiceItems.Columns(16).Width = 60 'DISPATCH NO
        dgvInvoiceItems.Columns(17).Width = 75 'SPECIFICATION
        dgvInvoiceItems.Columns(19).Visible = False
        dgvInvoiceItems.Columns(20).Visible = False
        dgvInvoiceItems.Columns(21).Visible = False

        ' Minimum-order invoicing hides the two check columns and shows the order's minimum value
        ' box. Normal invoicing does the reverse.
        If chkMinimumOrderInvoice.Checked = True Then
            dgvInvoiceItems.Columns(13).Visible = False 'MinChargeStatus
            dgvInvoiceItems.Columns(0).Visible = False 'FOR MIN ORDER
            txtMinOrderValue.Visible = True
            lblMinOrderValue.Visible = True
        Else
            dgvInvoiceItems.Columns(13).Visible = True 'MinChargeStatus
            dgvInvoiceItems.Columns(0).Visible = True 'FOR MIN ORDER
            txtMinOrderValue.Visible = False
            lblMinOrderValue.Visible = False
        End If
        If chkMinimumOrderInvoice.Checked = True Then
        End If
        ' The MJC column is shown only when MJCMode is 1.
        If MJCMode = 1 Then
            dgvInvoiceItems.Columns(4).Visible = True
        Else
            dgvInvoiceItems.Columns(4).Visible = False
        End If
        dbConn.Close()
        dbConn.Dispose()

        ' Totals are recalculated only after all rows are in the grid.
        CalculateValues()

        If dgvInvoiceItems.Rows.Count > 0 Then
            btnSaveInvoice.Enabled = True
            btnAddAllItems.Enabled = True
            btnAllItems.Enabled = True
            btnPrintInvoice.Enabled = False
            btnSaveInvoice.Enabled = True
        Else
            btnSaveInvoice.Enabled = False
            btnAddAllItems.Enabled = False
            btnAllItems.Enabled = False
            btnPrintInvoice.Enabled = False
            btnSaveInvoice.Enabled = False
            btnEmailPDF.Enabled = False
        End If

        PopulateDelivery()
        ' btnAddMore and btnInvoicedOnly toggle each other, so only one of the two views can be
        ' requested at a time.
        btnAddMore.Enabled = False
        btnInvoicedOnly.Enabled = True
    End Sub

    ''' <summary>
    ''' Returns to the already-invoiced items and re-arms btnAddMore.
    ''' </summary>
    Private Sub btnInvoicedOnly_Click(sender As Object, e As EventArgs) Handles btnInvoicedOnly.Click
        btnInvoicedOnly.Enabled = False
        btnAddMore.Enabled = True
        GetInvoicedItems()
    End Sub

    Private Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click
        SearchRecord()
    End Sub

    Private Sub txtSearch_TextChanged(sender As Object, e As EventArgs) Handles txtSearch.TextChanged

    End Sub

    Private Sub txtSearch_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtSearch.KeyPress
        ' Enter is swapped for a null character and starts the search. A null counts as a control
        ' character, so it is not blocked below.
        If e.KeyChar = ControlChars.Cr Then
            e.KeyChar = ControlChars.NullChar
            SearchRecord()
        End If
        ' Only digits and control keys such as Backspace reach the box, and every other typed key
        ' is dropped.
        If Not Char.IsNumber(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) Then e.Handled = True
    End Sub

    Private Sub lblSearchRecord_Click(sender As Object, e As EventArgs) Handles lblSearchRecord.Click

    End Sub

    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        txtSearch.Text = ""
        RefreshInvoices()
    End Sub

    Private Sub btnConvertToInvoice_Click(sender As Object, e As EventArgs) Handles btnConvertToInvoice.Click

        If MsgBox("Are you sure you want  to convert this proforma to an invoice?", vbQuestion + vbYesNo, "Convert to Invoice") = vbNo Then Exit Sub

        UpdateInvoiceType()

    End Sub

    Private Sub btnAttachments_Click(sender As Object, e As EventArgs) Handles btnAttachments.Click
        'attachCode
        AttCode = "INVOICE"
        If InvoiceType = "CREDIT NOTE" Then AttCode = "CREDIT"
        frmAttachments.Close()
        frmAttachments.ShowDialog()
        ' Runs after the modal dialog closes, so the button state reflects any attachment changes
        ' made in it.
        GetRecordAttachments()
    End Sub

    Private Sub GetRecordAttachments()
        ' Reset before the lookup, so a missing record leaves 0 and the button disabled.
        AttRecId = 0
        GetAttRecId()
        If AttRecId > 0 Then
            btnAttachments.Enabled = True
        Else
            btnAttachments.Enabled = False
        End If
        GetRecIDAttached()
    End Sub

    ''' <summary>
    ''' Finds the ID of the invoice whose REC_ID is InvoiceRecId. It looks among credit notes when
    ''' InvoiceType is "CREDIT NOTE" and among all other invoice types otherwise.
    ''' </summary>
    Private Sub GetAttRecId()

        Dim dbConn As OleDbConnection = New OleDbConnection
        Dim dt As New DataTable
        dbConn.ConnectionString = ValdaviaDBCS
        Dim Query As String = "SELECT ID FROM INVOICES WHERE INV_TYPE<>'CREDIT NOTE' AND REC_ID=" & InvoiceRecId
        If InvoiceType = "CREDIT NOTE" Then
            Query = "SELECT ID FROM INVOICES WHERE INV_TYPE='CREDIT NOTE' AND REC_ID=" & InvoiceRecId
        End If
        Try
            Dim SQLAdapter As New OleDbDataAdapter(Query, dbConn)
            SQLAdapter.Fill(dt)
            SQLAdapter.Update(dt)
            ' With no matching row this line throws, and the empty Catch leaves AttRecId at the
            ' value it had before.
            AttRecId = dt.Rows(0)(0)

            dbConn.Close()
            dbConn.Dispose()
        Catch ex As Exception

        End Try
    End Sub

#End Region


End Class
