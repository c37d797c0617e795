' Supports the order-processing form when a job is opened for editing and when its sales order is
' created or kept up to date in an OLE DB database. EditJobsMode puts the form into edit mode,
' reloads the job's related grids and applies customer settings, while GetRiskValue,
' DoPartSettings and CustomerNotes read single-character flags out of settings strings by
' position. A new order row gets the next REC_ID after the largest existing sales one, and
' GetOrderID then looks up the ID of that row. CalculateOrderValue totals the order's jobs and
' either rewrites the order or marks it deleted when no jobs remain. Each database method opens
' its own connection and shares state with the rest of the form through form-level fields such as
' SQL, OrderRecID, CoyRecID and MJCRecID.
Imports System.Data
Imports System.Data.OleDb
Imports System.Windows.Forms


Partial Public Class frmOrderProcessing
    Inherits System.Windows.Forms.Form

    Private Sub GetRiskValue()
        ' Only the 23rd character of ReviewStr is read. Val turns a non-digit or a missing
        ' character into 0, which shows "Not evaluated". A digit of 8 or 9 matches no case and
        ' leaves the label text and colour as they were.
        Select Case Val(Mid(ReviewStr, 23, 1))
            Case 0
                lblRiskValue.Text = "0 - Not evaluated"
                lblRiskValue.ForeColor = Color.Black
            Case 1
                lblRiskValue.Text = "1 - None / minimal risk"
                lblRiskValue.ForeColor = Color.DarkGreen
            Case 2
                lblRiskValue.Text = "2 - Low risk"
                lblRiskValue.ForeColor = Color.Green
            Case 3
                lblRiskValue.Text = "3 - Low to medium risk"
                lblRiskValue.ForeColor = Color.LightGreen
            Case 4
                lblRiskValue.Text = "4 - Medium risk"
                lblRiskValue.ForeColor = Color.Yellow
            Case 5
                lblRiskValue.Text = "5 - Medium to high risk"
                lblRiskValue.ForeColor = Color.Orange
            Case 6
                lblRiskValue.Text = "6 - High risk"
                lblRiskValue.ForeColor = Color.Red
            Case 7
                lblRiskValue.Text = "7 - Excessive risk"
                lblRiskValue.ForeColor = Color.DarkRed
        End Select

        lblCR.Enabled = True

            ' Character 51 of ReviewStr is the completion flag. Only "1" gives the green label and
            ' the complete tooltip; any other value, including a string too short to reach it,
            ' gives the red one.
            If (Mid(ReviewStr, 51, 1) = "1") Then
                lblCR.ForeColor = Color.DarkGreen
                ttpToolTip.SetToolTip(lblCR, "Contract Review Complete")
            Else
                lblCR.ForeColor = Color.DarkRed
                ttpToolTip.SetToolTip(lblCR, "Contract Review not complete")
            End If

    End Sub

    ''' <summary>
    ''' Builds one message from the part's flags and the attached-documents grid and shows it only
    ''' if something was added. It also sets the certificate and RoHS boxes from PartSettings
    ''' characters 3 and 4.
    ''' </summary>
    Private Sub DoPartSettings()
        Dim startupText As String = ""

        If AttachedDocsPrompt And dgvAttachedDocuments.RowCount > 0 Then
            startupText &= "This part has attached documents." & vbNewLine
        End If
        ' Character 2 adds the part process notes even when the notes box is empty. In that case
        ' only the two-character line break is added, which stays under the length test below.
        If Mid(PartSettings, 2, 1) = "1" Then
            startupText &= txtPartProcessNotes.Text & vbNewLine
        End If
        ' The certificate box is ticked whenever character 3 is "1", but the reminder line is
        ' added only if the box was not already ticked.
        If Mid(PartSettings, 3, 1) = "1" Then
            If chkCertificate.Checked = False Then
                startupText &= "This part always requires a certificate of conformity." & vbNewLine
            End If
            chkCertificate.Checked = True
        End If
        ' A "1" in character 4 ticks RoHS and locks it so the user can't clear it. Any other value
        ' just unlocks the box and leaves its tick as it was.
        If Mid(PartSettings, 4, 1) = "1" Then
            chkRoHS.Checked = True
            chkRoHS.Enabled = False
        Else
            chkRoHS.Enabled = True
        End If

        ' A lone empty notes line is two characters, so it never raises the box; every other line
        ' added above is well over five.
        If Len(startupText) > 5 Then
            MsgBox(startupText, MsgBoxStyle.Information, "Part Information")
        End If

    End Sub


    Private Sub btnRefreshJobsInProcess_Click(sender As Object, e As EventArgs) Handles btnRefreshJobsInProcess.Click
        ' The job-number search and the on-stop tick are cleared before the refresh runs.
        txtSearchJobNo.Text = ""
        chkOnStop.Checked = False
        RefreshJobsInProcess()
    End Sub

    Private Sub JobSelected()
        btnEditJob.Enabled = True
        btnSendToBookOut.Enabled = True
    End Sub




    Private Sub dgvJobsInProcess_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvJobsInProcess.CellContentClick
    End Sub

    ''' <summary>
    ''' The notes panel needs non-empty notes plus either ShowCustomerNotes equal to 1 or a "1" in
    ''' character 2 of CoySettingsString. Character 11 then sets chkAD both ways, so any earlier
    ''' tick is overwritten each time this runs.
    ''' </summary>
    Private Sub CustomerNotes()
        If txtCustomerNotes.Text <> "" And (ShowCustomerNotes = 1 Or Mid(CoySettingsString, 2, 1) = "1") Then
            pnlCustomerNotes.Visible = True
        Else
            pnlCustomerNotes.Visible = False
        End If

        'customer follows valdavia settings
        If Mid(CoySettingsString, 11, 1) = "1" Then
            chkAD.Checked = True
        Else
            chkAD.Checked = False
        End If
    End Sub

    Private Sub btnEditJob_Click(sender As Object, e As EventArgs) Handles btnEditJob.Click
        If dgvJobsInProcess.Rows.Count = 0 Then
            Exit Sub
        Else
            ' Permission is checked only when Login is True. In that case a "0" in character 12 of
            ' LoginAuth blocks editing before any form state changes.
            If (Login = True And Mid(LoginAuth, 12, 1) = "0") Then
                MsgBox("You do not have permission to edit jobs!" & vbNewLine & "Contact your system administrator.", MsgBoxStyle.Critical, "Access Denied")
                Exit Sub
            End If

            EditJobsMode()
        End If
    End Sub

    ''' <summary>
    ''' Loads the selected job with FillJob, then resets the form for editing. The print and book-in
    ''' buttons are re-enabled, the book-in button becomes "Update", and the job's treatments,
    ''' pages, attached documents, batches and customer notes are reloaded.
    ''' </summary>
    Private Sub EditJobsMode()
        'Set to edit mode - tabs etc are re-enabled
        EditMode = True
        EditDate = True
        pnlBookOut.Visible = False
        tabBookInOut.SelectTab(0)
        FillJob()

            ProcessesEdited = False
            pnlBookOut.Visible = False
            btnEditJob.Enabled = True
            Printed = False
            btnPrintJobSheet.Enabled = True
            btnPrintMJC.Enabled = True
            btnJobBatch.Enabled = True
            GetCustomerCofCStatus = 1
        ' A frozen process disables the whole process-details tab and shows the frozen label
        ' instead.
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
            ' MJCMode 1 swaps the job-sheet print button for the multi-job-card one.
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
            ' Reformats the price to at least two and at most four decimals. For example, 2.5
            ' becomes 2.50 and 1.23456 becomes 1.2346; text that Val can't read becomes 0.00.
            txtPrice.Text = Format(Val(txtPrice.Text), "0.00##")
            If MJCMode = 1 And MJCRecID > 0 Then
                GetMJCJobs()
            End If
            EnableBookIn()
            ' The treatments grid is cleared first so rows from a previously opened job are not
            ' left behind.
            dgvTreatments.Rows.Clear()
            GetJobTreatments()
            GetPages()
            GetAttachedDocuments()
            GetBatches()
            'Fill Order Confirm Tab
            If OrderConfirmation = 1 Then btnOrderConfirmation.Enabled = True
            CustomerNotes()

            txtBatchText1.Text = ""
            txtBatchText2.Text = ""
            cboPacked.Text = ""
            txtPartQNotes.Text = ""
            lblAlert.Visible = False
            ' NCRs are fetched only for a part with PartID above 0, and subcontract batches only
            ' when UseSubConOps is set.
            If PartID > 0 Then GetNCRs()
            If UseSubConOps Then GetSCBatches()
            btnOpenJob.Enabled = True
    End Sub
    ''' <summary>
    ''' Adds up the job values on this sales order. Column 0 is J.PRICE, so jobPrice holds the
    ''' unit price here, not the order total. A free-of-charge job adds nothing, a minimum-charge
    ''' job adds its price once, and any other job adds price × (qty / price-per). For example, 2.50
    ''' per 100 with a quantity of 400 adds 10.00.
    ''' </summary>
    Private Sub CalculateOrderValue()
        ' JobOrderValue is reset so the sum covers only this order's current jobs.
        JobOrderValue = 0
        SQL = "SELECT J.PRICE, J.PRICE_PER, J.ORDER_QTY, J.MIN_CHARGE, J.FOC, O.ORDER_VALUE FROM JOBS J, ORDERS O " & _
              " WHERE J.ORDER_ID=O.REC_ID" & _
              " AND O.ORDER_TYPE='SALES' AND O.REC_ID=" & OrderRecID
        Dim Conn As New OleDb.OleDbConnection
        Dim ADpt As New OleDbDataAdapter
        Dim dTable As New DataTable

        Dim PricePer As Single = 1, Qty As Single = 0
        Dim MinCharge As Integer, FOC As Integer, jobPrice As Single

        Conn.ConnectionString = ValdaviaDBCS
        Conn.Open()

        ADpt = New OleDbDataAdapter(SQL, Conn)
        ADpt.Fill(dTable)

        If dTable.Rows.Count > 0 Then
            For i As Integer = 0 To dTable.Rows.Count - 1
                jobPrice = dTable.Rows(i).Item(0)
                PricePer = dTable.Rows(i).Item(1)
                Qty = dTable.Rows(i).Item(2)
                MinCharge = dTable.Rows(i).Item(3)
                FOC = dTable.Rows(i).Item(4)
                ' A free-of-charge job keeps its row but contributes 0 under either branch below.
                If FOC > 0 Then
                    jobPrice = 0
                End If
                ' Minimum-charge example: a 25.00 job adds 25.00 whether the quantity is 10 or
                ' 1000.
                If MinCharge = 1 Then
                    JobOrderValue += jobPrice
                Else
                    JobOrderValue += jobPrice * (Qty / PricePer)
                End If
            Next
            ' With the minimum-order box clear, the computed total is shown. When it is ticked,
            ' the value already in txtOrderValue replaces the computed one, and UpdateOrder writes
            ' that figure to the order.
            If chkMinOrderCharge.Checked = False Then
                txtOrderValue.Text = Format(JobOrderValue, "0.00")
            Else
                JobOrderValue = Val(txtOrderValue.Text)
            End If
            UpdateOrder()
        Else
            'No Jobs on Order so remove order and change order type
            DeleteOrder()
        End If
        Conn.Close()
        Conn.Dispose()
    End Sub

    ''' <summary>
    ''' The row is not removed. Its type changes from SALES to DELETEDJOBS, so the ORDERS queries in
    ''' this file, which all filter on ORDER_TYPE='SALES', no longer find it.
    ''' </summary>
    Private Sub DeleteOrder()
        ' ORDER CONFIRMATION
        SQL = "UPDATE ORDERS SET ORDER_TYPE='DELETEDJOBS' WHERE ORDER_TYPE='SALES' AND REC_ID=" & OrderRecID
        Dim Conn As New OleDb.OleDbConnection
        Dim ADpt As New OleDbDataAdapter
        Dim dTable As New DataTable

        Conn.ConnectionString = ValdaviaDBCS

        ' Fill is what executes the UPDATE. The adapter opens and closes the connection itself
        ' because it is never opened here.
        ADpt = New OleDbDataAdapter(SQL, Conn)
        ADpt.Fill(dTable)
        ADpt.Update(dTable)
        Conn.Close()
        Conn.Dispose()
    End Sub

    ''' <summary>
    ''' Fills the substrate list with each distinct non-empty substrate from PARTS in upper case, so
    ''' values that differ only by case appear once. GetPretreat and GetJigging below work the same
    ''' way without the case folding, so case variants there each appear.
    ''' </summary>
    Private Sub GetSubstrate()
        cboSubstrate.Items.Clear()
        SQL = "SELECT DISTINCT(UCASE(SUBSTRATE)) FROM PARTS WHERE LEN(SUBSTRATE)>0"
        Dim Conn As New OleDb.OleDbConnection
        Dim ADpt As New OleDbDataAdapter
        Dim dTable As New DataTable

        Conn.ConnectionString = ValdaviaDBCS

        ADpt = New OleDbDataAdapter(SQL, Conn)
        ADpt.Fill(dTable)

        If dTable.Rows.Count > 0 Then
            For i As Integer = 0 To dTable.Rows.Count - 1
                cboSubstrate.Items.Add(dTable.Rows(i).Item(0) + "")
            Next
        End If
        Conn.Close()
        Conn.Dispose()
    End Sub

    Private Sub GetPretreat()
        cboPretreat.Items.Clear()
        SQL = "SELECT DISTINCT(PRETREAT) FROM PARTS WHERE LEN(PRETREAT)>0"

        Dim Conn As New OleDb.OleDbConnection
        Dim ADpt As New OleDbDataAdapter
        Dim dTable As New DataTable

        Conn.ConnectionString = ValdaviaDBCS

        ADpt = New OleDbDataAdapter(SQL, Conn)
        ADpt.Fill(dTable)

        If dTable.Rows.Count > 0 Then
            For i As Integer = 0 To dTable.Rows.Count - 1
                cboPretreat.Items.Add(dTable.Rows(i).Item(0) + "")
            Next
        End If

        Conn.Close()
        Conn.Dispose()
    End Sub

    Private Sub GetJigging()
        cboJigging.Items.Clear()
        SQL = "SELECT DISTINCT(JIGGING) FROM PARTS WHERE LEN(JIGGING)>0"

        Dim Conn As New OleDb.OleDbConnection
        Dim ADpt As New OleDbDataAdapter
        Dim dTable As New DataTable

        Conn.ConnectionString = ValdaviaDBCS

        ADpt = New OleDbDataAdapter(SQL, Conn)
        ADpt.Fill(dTable)

        If dTable.Rows.Count > 0 Then
            For i As Integer = 0 To dTable.Rows.Count - 1
                cboJigging.Items.Add(dTable.Rows(i).Item(0) + "")
            Next
        End If

        Conn.Close()
        Conn.Dispose()
    End Sub

    Private Sub GetJobNo()
        Dim JobNoConn As New OleDb.OleDbConnection
        Dim JobNoAdpt As New OleDbDataAdapter
        Dim JobNoTbl As New DataTable
        JobNoConn.ConnectionString = ValdaviaDBCS
        Dim monthLetter = ""
        Dim JobNo As Integer = 0
        Dim CurrentNum As Integer = 0

        ' The month number plus 64 gives its letter: 1 becomes A, 3 becomes C and 12 becomes L.
        monthLetter = Chr(Val(Format(Now, "MM")) + 64)

        SQL = "SELECT JOB_LET, JOB_NO FROM SETTINGS WHERE ID=1"
        JobNoConn.Open()
        JobNoAdpt = New OleDbDataAdapter(SQL, JobNoConn)
        JobNoAdpt.Fill(JobNoTbl)
        ' SETTINGS must have a row with ID 1; an empty result makes Rows(0) throw.
        Dim JobLet As String = JobNoTbl.Rows(0).Item(0) + ""
        JobNo = JobNoTbl.Rows(0).Item(1)
        ' A stored letter other than this month's restarts the counter at 1; otherwise it
        ' continues from JOB_NO. For example, a stored C with 41, read in March, gives C, the
        ' two-digit year, then 0042.
        If JobLet <> monthLetter Then
            CurrentNum = 1
        End If
        If CurrentNum = 0 Then
            CurrentNum = JobNo + 1
        End If

        txtJobNo.Text = monthLetter & Format(Now, "yy") & Format(CurrentNum, "0000")

        JobNoConn.Close()
        JobNoConn.Dispose()

    End Sub

    'Handles selecting the desired job for an action
    Private Sub dgvJobsInProcess_Click(sender As Object, e As EventArgs) Handles dgvJobsInProcess.Click
        JobSelected()
    End Sub

    ''' <summary>
    ''' Warns when the same customer used this order number on a SALES order dated within the past
    ''' month. It lists up to five matching jobs, newest job ID first, and records the user's answer
    ''' in SuretoContinue.
    ''' </summary>
    Private Sub CheckOrderNumber()
        Dim JobCount As Int16 = 0, AlertStr As String = ""
        ' Check order number isn't duplicated in last month
        SQL = "SELECT J.JOB_NO, " & _
  " J.ORDER_QTY, " & _
  " P.PART_NO, " & _
  " P.PART_NAME, " & _
  " F.FINISH, " & _
  " O.ORDER_DATE, J.ID " & _
" FROM " & _
  " JOBS J, " & _
  " PARTS P, " & _
  " FINISH F, " & _
  " ORDERS O " & _
" WHERE " & _
  " O.ORDER_TYPE='SALES' " & _
  " AND O.ORDER_NO=? " & _
  " AND O.COY_ID=" & CoyRecID & _
                " AND J.ORDER_ID=O.REC_ID " & _
  " AND J.PART_ID=P.REC_ID " & _
  " AND J.FINISH_ID=F.REC_ID " & _
  " AND O.ORDER_DATE >=#" & Format(Now.Date.AddMonths(-1), "MM\/dd\/yyyy HH:mm:ss") & "# ORDER BY J.ID DESC "
        Dim Conn As New OleDb.OleDbConnection
        Dim ADpt As New OleDbDataAdapter
        Dim dTable As New DataTable

        Conn.ConnectionString = ValdaviaDBCS
        ADpt = New OleDbDataAdapter(SQL, Conn)
        ' The single ? is bound to the order number; the company ID and the cut-off date are
        ' written into the text directly.
        ADpt.SelectCommand.Parameters.AddWithValue("?", txtOrderNo.Text)
        ADpt.Fill(dTable)
        ' With no matching rows nothing is shown, and SuretoContinue keeps whatever value it had
        ' before.
        If dTable.Rows.Count > 0 Then
            JobCount = dTable.Rows.Count
            AlertStr = JobCount & "  job(s) were booked in on order number " & txtOrderNo.Text & " for " & txtCustomer.Text & " in the last month. Most recent: - " & vbCrLf & vbCrLf
            ' The count in the message is the full number of matches; only the listing is capped
            ' at five.
            If JobCount > 5 Then JobCount = 5
            For i As Integer = 0 To JobCount - 1
                AlertStr &= dTable.Rows(i).Item(0) & " | " & dTable.Rows(i).Item(1) & " | " & dTable.Rows(i).Item(2) & " " & dTable.Rows(i).Item(3) & " | " & dTable.Rows(i).Item(4) & " | " & dTable.Rows(i).Item(5) & vbCrLf
            Next
            AlertStr += vbCrLf & "This might be a duplication. Are you sure you want to continue to book in this order?"
        End If
        If Len(AlertStr) > 2 Then

            If MsgBox(AlertStr, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Duplication?") = MsgBoxResult.Yes Then
                SuretoContinue = True
            Else
                SuretoContinue = False
            End If
        End If
        Conn.Close()
        Conn.Dispose()
    End Sub


    'ORDER CONFIRMATION
    'This creates a new order in the ORDERS table if required 
    Private Sub CreateOrder()
        ' txtOrderDate takes the same timestamp that is written to ORDER_DATE, and CreateMJC
        ' parses it for the job card date.
        Dim OrderDate As Date = Date.Now
        txtOrderDate.Text = OrderDate
        ' With the minimum-order box ticked, the job price becomes the order value and fills
        ' txtOrderValue only if that box still reads 0. Otherwise the order starts at 0.
        If chkMinOrderCharge.Checked = True Then
            MinOrder = 1
            OrderValue = Val(txtPrice.Text)
            If Val(txtOrderValue.Text) = 0 Then
                txtOrderValue.Text = Format(OrderValue, "0.00")
            End If
        Else
            MinOrder = 0
            OrderValue = 0
        End If
        'Get the max recid from Orders then insert a new rec
        SQL = "SELECT MAX(REC_ID) FROM ORDERS WHERE ORDER_TYPE='SALES'"
        Dim Conn As New OleDb.OleDbConnection
        Dim ADpt As New OleDbDataAdapter
        Dim dTable As New DataTable
        Conn.ConnectionString = ValdaviaDBCS

        ADpt = New OleDbDataAdapter(SQL, Conn)
        ADpt.Fill(dTable)
        ' MAX over no sales orders returns one row holding DBNull, so the first order gets REC_ID
        ' 1. Otherwise the new REC_ID is the largest plus one, so 57 gives 58.
        If dTable.Rows(0).Item(0) Is DBNull.Value Then
            OrderRecID = 1
        ElseIf dTable.Rows.Count > 0 Then
            OrderRecID = dTable.Rows(0).Item(0) + 1
        Else
            OrderRecID = 1
        End If
        'Insert a record in the ORDERS table 
        SQL = "INSERT INTO ORDERS(ORDER_NO, ORDER_DATE, ORDER_TYPE, COY_ID, REC_ID, ORDER_VALUE, ORDER_METHOD, MIN_ORDER, DATE_REQ) "
        SQL += ("VALUES(?,FORMAT(#" & Format(OrderDate, "MM\/dd\/yyyy HH:mm:ss") & "#,'MM/dd/YYYY HH:mm:ss'),'SALES', " & CoyRecID & ", " & OrderRecID & ", " & OrderValue & ", ?, " & MinOrder & ", FORMAT(#" & Format(dtpOR.Value, "MM\/dd\/yyyy HH:mm:ss") & "#,'MM/dd/YYYY HH:mm:ss')) ")
        ADpt = New OleDbDataAdapter(SQL, Conn)
        ' OLE DB binds each ? by position. The first is ORDER_NO from txtOrderNo and the second is
        ' ORDER_METHOD from txtOrderRef, so these adds must stay in this order.
        ADpt.SelectCommand.Parameters.AddWithValue("?", txtOrderNo.Text)
        ADpt.SelectCommand.Parameters.AddWithValue("?", txtOrderRef.Text)
        ADpt.Fill(dTable)
        ADpt.Update(dTable)
        Conn.Close()
        Conn.Dispose()
        UpdateLastOrdered()
        ' GetOrderID finds the new row through the OrderRecID set above, so it has to run after
        ' the insert.
        GetOrderID()
    End Sub

    Private Sub GetOrderID()
        'Get the ID number of MAX(REC_ID) - the just inserted new record
        Dim SQL As String = "SELECT ID FROM ORDERS WHERE ORDER_TYPE='SALES' AND REC_ID=" & OrderRecID
        Dim Conn As New OleDb.OleDbConnection
        Dim ADpt As New OleDbDataAdapter
        Dim dTable As New DataTable
        Conn.ConnectionString = ValdaviaDBCS

        ADpt = New OleDbDataAdapter(SQL, Conn)
        ADpt.Fill(dTable)
        ' Adding 0 turns the field into a number for OrderID. The row must exist, or Rows(0)
        ' throws.
        OrderID = dTable.Rows(0).Item(0) + 0
        Conn.Close()
        Conn.Dispose()
    End Sub

    ''' <summary>
    ''' Creates a multi-job-card record numbered one past the largest MJC; for example, 41 gives 42,
    ''' shown as 00042.
    ''' </summary>
    Private Sub CreateMJC()
        ' A typed "oC" becomes a degree sign in both text boxes before saving; UpdateMJC does the
        ' same.
        txtMJC1.Text = Replace(txtMJC1.Text, "oC", "°C")
        txtMJC2.Text = Replace(txtMJC2.Text, "oC", "°C")
        SQL = "Select MAX(MJC) FROM MULTI_JOBCARD"
        Dim Conn As New OleDb.OleDbConnection
        Dim ADpt As New OleDbDataAdapter
        Dim dTable As New DataTable
        Conn.ConnectionString = ValdaviaDBCS

        ADpt = New OleDbDataAdapter(SQL, Conn)
        ADpt.Fill(dTable)
        If dTable.Rows(0).Item(0) Is DBNull.Value Then
            MJCRecID = 1
        ElseIf dTable.Rows.Count > 0 Then
            MJCRecID = dTable.Rows(0).Item(0) + 1
        Else
            MJCRecID = 1
        End If
        txtMJCNo.Text = Format(MJCRecID, "00000")
        SQL = "INSERT INTO MULTI_JOBCARD(MJC_DATE, COY_ID, USERNAME, MJC_TEXT, NOTES, MJC) "
        ' The card date comes from txtOrderDate, so that box must hold a date CDate can parse,
        ' such as the one CreateOrder writes.
        SQL += "VALUES(#" & Format(CDate(txtOrderDate.Text), "MM\/dd\/yyyy HH:mm:ss") & "#," & CoyRecID & ", ?, ?, ?, " & MJCRecID & ")"
        ADpt = New OleDbDataAdapter(SQL, Conn)
        ' Parameters follow the order of the ? marks: username first, then MJC_TEXT from txtMJC1,
        ' then NOTES from txtMJC2.
        ADpt.SelectCommand.Parameters.AddWithValue("?", User & "")
        ADpt.SelectCommand.Parameters.AddWithValue("?", txtMJC1.Text)
        ADpt.SelectCommand.Parameters.AddWithValue("?", txtMJC2.Text)
        ADpt.Fill(dTable)
        ADpt.Update(dTable)
        Conn.Close()
        Conn.Dispose()
    End Sub
    Private Sub UpdateMJC()
        ' Only an existing card (MJCRecID not 0) is updated. Its text and notes are rewritten,
        ' while its date and company are kept.
        If MJCRecID <> 0 Then
            txtMJC1.Text = Replace(txtMJC1.Text, "oC", "°C")
            txtMJC2.Text = Replace(txtMJC2.Text, "oC", "°C")
            SQL = "UPDATE MULTI_JOBCARD SET MJC_TEXT= ?, NOTES= ? " & _
                " WHERE MJC=" & MJCRecID
            Dim Conn As New OleDb.OleDbConnection
            Dim ADpt As New OleDbDataAdapter
            Dim dTable As New DataTable
            Conn.ConnectionString = ValdaviaDBCS

            ADpt = New OleDbDataAdapter(SQL, Conn)
            ADpt.SelectCommand.Parameters.AddWithValue("?", txtMJC1.Text)
            ADpt.SelectCommand.Parameters.AddWithValue("?", txtMJC2.Text)
            ADpt.Fill(dTable)
            ADpt.Update(dTable)
            Conn.Close()
            Conn.Dispose()
        End If
    End Sub

    Private Sub UpdateLastProcessed()
        ' Skipped when no part is loaded. Otherwise both the text box and the part's
        ' LAST_PROCESSED take the current time.
        If PartRecID <> 0 Then
            txtLastProcessed.Text = Now
            SQL = "UPDATE PARTS SET LAST_PROCESSED= FORMAT(#" & Format(Now, "MM\/dd\/yyyy HH:mm:ss") & "#,'MM/dd/yyyy HH:mm:ss') " & _
                    " WHERE REC_ID=" & PartRecID
            Dim Conn As New OleDb.OleDbConnection
            Dim ADpt As New OleDbDataAdapter
            Dim dTable As New DataTable
            Conn.ConnectionString = ValdaviaDBCS

            ADpt = New OleDbDataAdapter(SQL, Conn)
            ADpt.Fill(dTable)
            ADpt.Update(dTable)
            Conn.Close()
            Conn.Dispose()
        End If
    End Sub

    Private Sub UpdateLastOrdered()
        ' Stamps the current time as the customer's LAST_ORDER. The COMPANY_TYPE test limits the
        ' update to customer rows.
        If CoyRecID <> 0 Then
            SQL = "UPDATE COMPANIES SET LAST_ORDER= FORMAT(#" & Format(Now, "MM\/dd\/yyyy HH:mm:ss") & "#,'MM/dd/yyyy HH:mm:ss') " & _
                    " WHERE COMPANY_TYPE='CUSTOMER' AND REC_ID=" & CoyRecID
            Dim Conn As New OleDb.OleDbConnection
            Dim ADpt As New OleDbDataAdapter
            Dim dTable As New DataTable
            Conn.ConnectionString = ValdaviaDBCS

            ADpt = New OleDbDataAdapter(SQL, Conn)
            ADpt.Fill(dTable)
            ADpt.Update(dTable)
            Conn.Close()
            Conn.Dispose()
        End If
    End Sub

    Private Sub UpdateOrder()
        If OrderRecID <> 0 Then
            ' A blank order-number box keeps the previous OriginalOrdernumber, so clearing the box
            ' never blanks ORDER_NO in the database.
            If txtOrderNo.Text <> "" Then OriginalOrdernumber = txtOrderNo.Text
            ' Rewrites the order number, value, minimum-order flag, method and required date (from
            ' dtpOR). JobOrderValue is written as it stands, for example the total that
            ' CalculateOrderValue has just left in it.
            SQL = "UPDATE ORDERS SET ORDER_NO= ?, ORDER_VALUE= " & JobOrderValue & _
                    ", MIN_ORDER=" & MinOrder & ", ORDER_METHOD=?, DATE_REQ = FORMAT(#" & Format(dtpOR.Value, "MM\/dd\/yyyy HH:mm:ss") & "#,'MM/dd/YYYY HH:mm:ss') " & _
                    " WHERE ORDER_TYPE='SALES' AND REC_ID=" & OrderRecID
            Dim Conn As New OleDb.OleDbConnection
            Dim ADpt As New OleDbDataAdapter
            Dim dTable As New DataTable
            Conn.ConnectionString = ValdaviaDBCS

            ADpt = New OleDbDataAdapter(SQL, Conn)
            ADpt.SelectCommand.Parameters.AddWithValue("?", OriginalOrdernumber & "")
            ADpt.SelectCommand.Parameters.AddWithValue("?", txtOrderRef.Text)
            ADpt.Fill(dTable)
            ADpt.Update(dTable)
            Conn.Close()
            Conn.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Works like UpdateOrder but leaves ORDER_NO and DATE_REQ untouched. The only ? is
    ''' ORDER_METHOD, taken from txtOrderRef.
    ''' </summary>
    Private Sub UpdateOrderValue()
        If OrderRecID <> 0 Then
            SQL = "UPDATE ORDERS SET  ORDER_VALUE= " & JobOrderValue & _
                    ", MIN_ORDER=" & MinOrder & ", ORDER_METHOD=? " & _
                    " WHERE ORDER_TYPE='SALES' AND REC_ID=" & OrderRecID
            Dim Conn As New OleDb.OleDbConnection
            Dim ADpt As New OleDbDataAdapter
            Dim dTable As New DataTable
            Conn.ConnectionString = ValdaviaDBCS

            ADpt = New OleDbDataAdapter(SQL, Conn)
            ADpt.SelectCommand.Parameters.AddWithValue("?", txtOrderRef.Text)
            ADpt.Fill(dTable)
            ADpt.Update(dTable)
            Conn.Close()
            Conn.Dispose()
        End If
    End Sub


    Private Sub GetCurrentMJC()

    End Sub


End Class
