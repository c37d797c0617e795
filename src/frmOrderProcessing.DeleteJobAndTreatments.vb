' Runs the order-processing form's handlers for leaving or resetting an order, adding finishes and
' specifications, deleting a job, and keeping a grid of treatment processes in step with
' LINK_TABLE rows. Form-level state such as JobRecID, FinishRecID, DeleteJob and the SQL string is
' shared between the handlers and helpers. Deleting a job needs a set order: btnDeleteJob_Click
' sets DeleteJob True, then CheckJobDeleteable and CheckProformaJob may clear it before anything
' is changed. Each database step opens its own OleDb connection and runs one statement through a
' data adapter, with ? parameters bound in the order they appear in the SQL text.
Imports System.Data.OleDb
Partial Public Class frmOrderProcessing
    Inherits System.Windows.Forms.Form

    Private Sub btnNewOrder_Click(sender As Object, e As EventArgs) Handles btnNewOrder.Click
        ' The same two prompts guard the new order, close and exit handlers. An enabled Book In
        ' button with AttJobDoc set counts as unsaved. A disabled Book In button with Printed
        ' False and PrintNotification 1 counts as unprinted. Answering No to either prompt cancels
        ' the action.
        If AttJobDoc = True And btnBookIn.Enabled = True Then
            If MsgBox("You have not saved this job!" & vbCr & "Are you sure you want to continue? You will lose this information if you continue.", vbYesNo + vbQuestion, "Save Job") = vbNo Then Return
        End If
        If Printed = False And PrintNotification = 1 And btnBookIn.Enabled = False Then
            If MsgBox("You have not printed this job card!" & vbCr & "Are you sure you want to continue?", vbYesNo + vbQuestion, "Print") = vbNo Then Return
        End If

        ' Email confirmation is offered only when OrderConfirmation is 1 and the button is
        ' enabled. Answering No here still goes on to NewOrder.
        If OrderConfirmation = 1 And btnOrderConfirmation.Enabled = True Then
            If MsgBox("Do you want to confirm this order by email?", vbYesNo + vbQuestion, "Order Confirmation") = vbYes Then ConfirmOrder()
        End If

        NewOrder()
    End Sub
    Private Sub btnCloseMJC_Click(sender As Object, e As EventArgs) Handles btnCloseMJC.Click
        If AttJobDoc = True And btnBookIn.Enabled = True Then
            If MsgBox("You have not saved this job!" & vbCr & "Are you sure you want to continue? You will lose this information if you continue.", vbYesNo + vbQuestion, "Save Job") = vbNo Then Return
        End If
        If Printed = False And PrintNotification = 1 And btnBookIn.Enabled = False Then
            If MsgBox("You have not printed this job card!" & vbCr & "Are you sure you want to continue?", vbYesNo + vbQuestion, "Print") = vbNo Then Return
        End If
        ' Unlike exit, closing only disables this button and resets MJCRecID to 0; the form stays
        ' open.
        btnCloseMJC.Enabled = False
        MJCRecID = 0
    End Sub

    Private Sub txtSpecification_GotFocus(sender As Object, e As EventArgs) Handles txtSpecification.GotFocus
        ' While GetSpecOn is set, each keystroke calls GetSpecifications. The suggestion panel is
        ' placed directly under the text box with the same width and left edge.
        GetSpecOn = True
        pnlRecList.Width = txtSpecification.Width
        pnlRecList.Top = txtSpecification.Top + txtSpecification.Height
        pnlRecList.Left = txtSpecification.Left
    End Sub
    Private Sub txtSpecification_LostFocus(sender As Object, e As EventArgs) Handles txtSpecification.LostFocus
        ' Clearing the flag stops later text changes from querying specifications. The panel is
        ' hidden through the timer, not directly here. An empty specification is shown with a
        ' light yellow background.
        GetSpecOn = False
        tmrPnlRecListInvisible.Enabled = True
        SelectFromList = "SPECIFICATION"
        If Len(txtSpecification.Text) < 1 Then
            txtSpecification.BackColor = Color.LightYellow
        Else
            txtSpecification.BackColor = Color.White
        End If
    End Sub
    Private Sub txtSpecification_TextChanged(sender As Object, e As EventArgs) Handles txtSpecification.TextChanged
        If GetSpecOn = True Then GetSpecifications()
    End Sub

    Private Sub cboUrgency_Click(sender As Object, e As EventArgs) Handles cboUrgency.Click
        ' Click clears EditDate before any selection change, and each new urgency value
        ' recalculates the job value.
        EditDate = False
    End Sub
    Private Sub cboUrgency_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboUrgency.SelectedValueChanged
        CalculateJobValue()
    End Sub

    Private Sub btnAddSpecification_Click(sender As Object, e As EventArgs) Handles btnAddSpecification.Click
        ' FinishRecID is looked up only when it is still 0. If the lookup also gives 0, the finish
        ' text did not match and the dialog is not opened.
        If FinishRecID = 0 Then GetFinishRecID()
        If FinishRecID = 0 Then
            MsgBox("Can not recognise finish. Please add finish or select from existing finishes.", vbExclamation, "Finish Specification")
            Return
        End If
        ' When Login is on, LoginAuth holds one permission character per position, read 1-based
        ' with Mid. Here character 14 being "0" denies adding specifications. Other handlers use
        ' 13 for finishes and 27 for deleting jobs. With Login off, no check is made.
        If Login = True Then
            If Mid(LoginAuth, 14, 1) = "0" Then
                MsgBox("You do not have permission to add specifications!" & vbCrLf & "Contact your system administrator.", vbCritical, "Access Denied")
                Return
            End If
        End If
        ' The shared frmFinSpecPro dialog is driven by these fields. AddSpecTo set to "ORDERS"
        ' with AddFinishTo empty asks it for a specification under FinishRecIDForSpec.
        AddSpecTo = "ORDERS"
        AddFinishTo = ""
        FinishRecIDForSpec = FinishRecID
        frmFinSpecPro.ShowDialog()

    End Sub
    Private Sub btnAddFinish_Click(sender As Object, e As EventArgs) Handles btnAddFinish.Click
        If Login = True Then
            If Mid(LoginAuth, 13, 1) = "0" Then
                MsgBox("You do not have permission to add finishes!" & vbCrLf & "Contact your system administrator.", vbCritical, "Access Denied")
                Return
            End If
        End If
        ' Adding a finish first clears the current finish and specification, so the dialog starts
        ' with no finish selected and AddFinishTo set.
        FinishRecID = 0
        txtFinish.Text = ""
        txtSpecification.Text = ""
        FinishRecIDForSpec = 0
        AddFinishTo = "ORDERS"
        AddSpecTo = ""
        frmFinSpecPro.ShowDialog()

    End Sub
    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click
        If AttJobDoc = True And btnBookIn.Enabled = True Then
            If MsgBox("You have not saved this job!" & vbCr & "Are you sure you want to continue? You will lose this information if you continue.", vbYesNo + vbQuestion, "Save Job") = vbNo Then Return
        End If
        If Printed = False And PrintNotification = 1 And btnBookIn.Enabled = False Then
            If MsgBox("You have not printed this job card!" & vbCr & "Are you sure you want to continue?", vbYesNo + vbQuestion, "Print") = vbNo Then Return
        End If
        Close()
        Dispose()
    End Sub

#Region " Departments  "
    Private Sub btnAddDept_Click(sender As Object, e As EventArgs) Handles btnAddDept.Click
        ' GetDeptFor is "JOB" only while the modal dialog is open and is cleared once ShowDialog
        ' returns.
        GetDeptFor = "JOB"
        frmDepartments.ShowDialog()
        GetDeptFor = ""

    End Sub
#End Region

#Region " Delete Job "
    ''' <summary>
    ''' Can only clear DeleteJob; the caller must set it True first. With JobRecID 0 it returns at
    ''' once and leaves DeleteJob unchanged. Any BATCH row blocks deletion, and the rows are listed
    ''' as "date | number | QTY: n | ", one per line. An exception during the query also blocks
    ''' deletion.
    ''' </summary>
    Private Sub CheckJobDeleteable()
        Dim Batches As String = ""
        If JobRecID = 0 Then
            Return
        Else
            Try
                SQL = "SELECT BATCH_DATE, BATCH_NO, BATCH_QTY FROM BATCH WHERE JOB_ID=" & JobRecID   '    BATCH    TABLE
                Dim BatchConnection As New OleDbConnection
                Dim BatchAdapter As New OleDbDataAdapter
                Dim BatchTable As New DataTable
                BatchConnection.ConnectionString = ValdaviaDBCS
                BatchAdapter = New OleDbDataAdapter(SQL, BatchConnection)
                BatchAdapter.Fill(BatchTable)
                If BatchTable.Rows.Count > 0 Then
                    DeleteJob = False
                    For i As Integer = 0 To BatchTable.Rows.Count - 1
                        Batches = Batches & BatchTable.Rows(i).Item(0) & " | " & BatchTable.Rows(i).Item(1) & " | QTY: " & BatchTable.Rows(i).Item(2) & " | " & vbCrLf
                    Next
                    MsgBox("You can not delete this job it has the following batches attached: -" & vbCrLf & Batches, vbCritical, "Delete Job")
                End If
                BatchConnection.Close()
                BatchConnection.Dispose()
            Catch ex As Exception
                DeleteJob = False
                MsgBox("You can not delete this job", vbInformation, "Delete")
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Blocks deletion when the job's INVOICE_ID joins to an INVOICES row. The invoice number is
    ''' zero-padded to five digits, so 42 shows as "00042", and only the first row is reported.
    ''' There is no Try here, so a query failure reaches btnDeleteJob_Click.
    ''' </summary>
    Private Sub CheckProformaJob()
        SQL = "SELECT FORMAT(I.INV_NO,'00000'), I.INV_DATE FROM JOBS J, INVOICES I WHERE J.INVOICE_ID=I.REC_ID AND J.REC_ID=" & JobRecID  '  INVOICES TABLE
        Dim InvConnection As New OleDbConnection
        Dim InvAdapter As New OleDbDataAdapter
        Dim InvTable As New DataTable
        InvConnection.ConnectionString = ValdaviaDBCS
        InvAdapter = New OleDbDataAdapter(SQL, InvConnection)
        InvAdapter.Fill(InvTable)
        If InvTable.Rows.Count > 0 Then
            DeleteJob = False
            Dim SInv As String = "Invoice No: " & InvTable.Rows(0).Item(0) + " dated: " & InvTable.Rows(0).Item(1) + ""
            MsgBox("You can not delete this job it has been invoiced as a proforma on: - " & vbCrLf & SInv, vbCritical, "Delete Job")
        End If
        InvConnection.Close()
        InvConnection.Dispose()


    End Sub
    Private Sub btnDeleteJob_Click(sender As Object, e As EventArgs) Handles btnDeleteJob.Click
        If Login = True Then
            If Mid(LoginAuth, 27, 1) = "0" Then
                MsgBox("You do not have permission to delete jobs!" & vbCrLf & "Contact your system administrator.", vbCritical, "Access Denied")
                Return
            End If
        End If
        ' The order matters: DeleteJob is reset to True, the batch check runs, and the invoice
        ' check runs only if deletion is still allowed. The user is asked to confirm only after
        ' both checks pass.
        DeleteJob = True
        CheckJobDeleteable()

        If DeleteJob = True Then CheckProformaJob()
        If DeleteJob = True Then
            If MsgBox("Are you sure you want to delete this job?", vbYesNo + vbQuestion, "Delete Job") = vbNo Then
                Return
            Else
                ' Link rows for the job's treatments are removed before the job row is changed.
                DeleteTreatments()
                ' The DELAYED text records "DELETED", the time as dd/MM/yyyy HH:mm:ss, the form
                ' user, and the Windows user and machine in brackets.
                Dim Delayed As String = "DELETED " & Format(Now, "dd/MM/yyyy HH:mm:ss") & " " & txtUserName.Text & " [" & Environment.UserName.ToString & " - " & Environment.MachineName.ToString & "] "
                ' The job row is kept but detached: ORDER_ID becomes 0, DEL_FROM_ORD keeps the old
                ' order id, and FOC is set to 99. The two ? marks take DELAYED and then USERNAME,
                ' matching the parameter order below. The row is selected by JobID.
                SQL = "UPDATE JOBS SET ORDER_ID=0, DEL_FROM_ORD=" & OrderRecID & ", DELAYED=?"  '        JOBS TABLE
                ' The escaped slashes in the format give literal slashes whatever the culture, so
                ' the #...# literal is always month/day/year.
                SQL = SQL & ", DATE_SCHEDULED=#" & Format(Now, "MM\/dd\/yyyy HH:mm:ss") & "#, FOC=99, USERNAME=? WHERE ID=" & JobID
                Dim JobConnection As New OleDbConnection
                Dim JobAdapter As New OleDbDataAdapter
                Dim JobTable As New DataTable
                JobConnection.ConnectionString = ValdaviaDBCS
                JobConnection.Open()
                JobAdapter = New OleDbDataAdapter(SQL, JobConnection)
                JobAdapter.SelectCommand.Parameters.AddWithValue("@DELAYED", Delayed)
                JobAdapter.SelectCommand.Parameters.AddWithValue("@USERNAME", txtUserName.Text)
                ' Fill is what runs the UPDATE statement here, because the adapter's select
                ' command holds it.
                JobAdapter.Fill(JobTable)
                JobAdapter.Update(JobTable)
                JobConnection.Close()
                JobConnection.Dispose()

                ' ClearTextBox empties every box on the tab, so the user name is saved and put
                ' back.
                Dim UserName As String = txtUserName.Text
                ClearTextBox(tabBookIn)
                txtUserName.Text = UserName

                ' Order totals, the in-process list and the book-in controls are refreshed.
                ' Polling is updated only when PollDatabase is 1.
                Call CalculateOrderValue()
                Call RefreshJobsInProcess()
                Call ResetBookIn()
                If PollDatabase = 1 Then UpdatePolling()
            End If
        End If
    End Sub
#End Region

#Region " Treatments/Processes  "


    Private Sub btnAddTreatmentProcess_Click(sender As Object, e As EventArgs) Handles btnAddTreatmentProcess.Click
        ' Setting GetNewTreatmentProcess to 1 before opening the shared frmFinSpecPro dialog
        ' selects its new-process mode.
        GetNewTreatmentProcess = 1
        frmFinSpecPro.ShowDialog()

    End Sub

    ''' <summary>
    ''' The combo text is matched against "name (type)" built inside the query, so text like "X (Y)"
    ''' must match both fields. With no match, no row is added, but pages, highlighting and
    ''' subcontract handling still run.
    ''' </summary>
    Private Sub GetTreatment()
        SQL = "SELECT P.PROCESS_NAME, P.PROCESS_NOTES, P.NOTES, P.PROCESS_TYPE, P.REC_ID, P.FREEFORM, P.SUBCON, P.SC_ID "    '   PROCESSES    TABLE
        SQL = SQL & "FROM PROCESSES P WHERE P.PROCESS_NAME & ' (' & P.PROCESS_TYPE & ')'=?"
        Dim ProcessesConnection As New OleDbConnection
        Dim ProcessesAdapter As New OleDbDataAdapter
        Dim ProcessesTable As New DataTable
        ProcessesConnection.ConnectionString = ValdaviaDBCS
        ProcessesConnection.Open()
        ProcessesAdapter = New OleDbDataAdapter(SQL, ProcessesConnection)
        ProcessesAdapter.SelectCommand.Parameters.AddWithValue("@PROCESS", cboTreatmentProcess.Text)
        ProcessesAdapter.Fill(ProcessesTable)
        If ProcessesTable.Rows.Count > 0 Then
            ' Grid columns: 0 checked, 1 position, 2 name, 3 process notes, 4 notes, 5 type, 6
            ' "0", 7 process REC_ID, 8 type, 9 link id "0", then FREEFORM, SUBCON and SC_ID. The
            ' zeros in 6 and 9 make UpdateTreatments treat the row as new.
            dgvTreatments.Rows.Add(True, txtPos.Text, ProcessesTable.Rows(0).Item(0), ProcessesTable.Rows(0).Item(1), ProcessesTable.Rows(0).Item(2), ProcessesTable.Rows(0).Item(3), "0", ProcessesTable.Rows(0).Item(4), ProcessesTable.Rows(0).Item(3), "0", ProcessesTable.Rows(0).Item(5), ProcessesTable.Rows(0).Item(6), ProcessesTable.Rows(0).Item(7))
        End If
        ProcessesConnection.Close()
        ProcessesConnection.Dispose()
        Call GetPages()
        If HighLightProcessList Then HighlightProcesses()
        If UseSubConOps Then SubConOps()

    End Sub

    Private Sub btnAddUpdateTreatment_Click(sender As Object, e As EventArgs) Handles btnAddUpdateTreatment.Click
        ' A blank or zero position becomes 100. ProPos, the step, is taken from the first position
        ' used. Starting at 100 gives positions 100, 200, 300; starting at 010 gives ProPos 10,
        ' and the next is "020".
        If Val(txtPos.Text) = 0 Then txtPos.Text = "100"
        If ProPos = 0 Then ProPos = Val(txtPos.Text)
        GetTreatment()
        cboTreatmentProcess.Text = ""
        txtPos.Text = Format(Val(txtPos.Text) + ProPos, "000")
        ' Marks the grid as changed so the treatments can be saved.
        ProcessesEdited = True
    End Sub


    Private Sub AddTreatments()
        ' Inserts one link row for each checked grid row with link id 0. LINK_TYPE comes from
        ' column 5. The three ? marks take position, type and process id in that order.
        For i As Integer = 0 To dgvTreatments.Rows.Count - 1
            If dgvTreatments.Rows(i).Cells(0).Value <> 0 And dgvTreatments.Rows(i).Cells(9).Value = 0 Then
                SQL = "INSERT INTO LINK_TABLE (POS, LINK_TYPE, REC1_ID, REC2_ID) VALUES(?, ?, " & JobRecID & ", ?)"        '    LINK_TABLE    TABLE

                Dim LTConnection As New OleDbConnection
                Dim LTAdapter As New OleDbDataAdapter
                Dim LTTable As New DataTable
                LTConnection.ConnectionString = ValdaviaDBCS
                LTConnection.Open()
                LTAdapter = New OleDbDataAdapter(SQL, LTConnection)
                LTAdapter.SelectCommand.Parameters.AddWithValue("@POS", dgvTreatments.Rows(i).Cells(1).Value)
                LTAdapter.SelectCommand.Parameters.AddWithValue("@LINK_TYPE", dgvTreatments.Rows(i).Cells(5).Value & "")
                LTAdapter.SelectCommand.Parameters.AddWithValue("@REC2_ID", dgvTreatments.Rows(i).Cells(7).Value)
                LTAdapter.Fill(LTTable)
                LTAdapter.Update(LTTable)
                LTConnection.Close()
                LTConnection.Dispose()
            End If
        Next
    End Sub
    ''' <summary>
    ''' Deletes the stored link (column 9 above 0) for each row whose column 8 is "JOB", checked or
    ''' not. Other rows are skipped by the empty SQL check.
    ''' </summary>
    Private Sub DeleteTreatments()
        If dgvTreatments.Rows.Count > 0 Then
            For i As Integer = 0 To dgvTreatments.Rows.Count - 1
                SQL = ""
                If dgvTreatments.Rows(i).Cells(9).Value > 0 And dgvTreatments.Rows(i).Cells(8).Value = "JOB" Then
                    SQL = "DELETE FROM LINK_TABLE WHERE ID=?"                                                                         '    LINK_TABLE    TABLE
                End If
                Dim LTConnection As New OleDbConnection
                Dim LTAdapter As New OleDbDataAdapter
                Dim LTTable As New DataTable
                If SQL = "" Then Continue For
                LTConnection.ConnectionString = ValdaviaDBCS
                LTConnection.Open()
                LTAdapter = New OleDbDataAdapter(SQL, LTConnection)
                LTAdapter.SelectCommand.Parameters.AddWithValue("@ID", dgvTreatments.Rows(i).Cells(9).Value)
                LTAdapter.Fill(LTTable)
                LTAdapter.Update(LTTable)
                LTConnection.Close()
                LTConnection.Dispose()
            Next
        End If
    End Sub
    ''' <summary>
    ''' Each row matches at most one case. A checked row with no link id and column 6 at 0 is
    ''' inserted. An unchecked row with a link id and "JOB" in column 8 is deleted. A checked row
    ''' with column 6 above 0 and "JOB" is updated. An unchecked row without a link id is left
    ''' alone.
    ''' </summary>
    Private Sub UpdateTreatments()
        If dgvTreatments.Rows.Count > 0 Then
            For i As Integer = 0 To dgvTreatments.Rows.Count - 1
                SQL = ""
                ' Values go into the list in the same order as the ? marks, because OleDb binds
                ' parameters by position, not by name.
                Dim SQLParams As New List(Of Object)
                If dgvTreatments.Rows(i).Cells(0).Value <> 0 And dgvTreatments.Rows(i).Cells(9).Value = 0 And dgvTreatments.Rows(i).Cells(6).Value = 0 Then
                    ' Parameters are position, process id and notes; REC1_ID, REC3_ID and REC4_ID
                    ' are written into the text from JobRecID, PartRecID and FinishRecID.
                    SQL = "INSERT INTO LINK_TABLE (POS, LINK_TYPE, REC1_ID, REC2_ID, NOTES, REC3_ID, REC4_ID) VALUES(?, 'JOB'" & ", " & JobRecID & ", ?, ?, " & PartRecID & ", " & FinishRecID & ")"        '    LINK_TABLE    TABLE
                    SQLParams = New List(Of Object) From {dgvTreatments.Rows(i).Cells(1).Value, dgvTreatments.Rows(i).Cells(7).Value, dgvTreatments.Rows(i).Cells(3).Value & ""}
                End If
                If dgvTreatments.Rows(i).Cells(0).Value = 0 And dgvTreatments.Rows(i).Cells(9).Value > 0 And dgvTreatments.Rows(i).Cells(8).Value = "JOB" Then
                    SQL = "DELETE FROM LINK_TABLE WHERE LINK_TYPE='JOB' AND ID=?"                                                                         '    LINK_TABLE    TABLE
                    SQLParams = New List(Of Object) From {dgvTreatments.Rows(i).Cells(9).Value}
                End If
                If dgvTreatments.Rows(i).Cells(0).Value <> 0 And dgvTreatments.Rows(i).Cells(6).Value > 0 And dgvTreatments.Rows(i).Cells(8).Value = "JOB" Then
                    ' Parameter order: position (1), REC1_ID from column 6, process id (7), notes
                    ' (3), and the link id (9) for the WHERE.
                    SQL = "UPDATE LINK_TABLE SET POS=?," & "LINK_TYPE='JOB'," & "REC1_ID=?, " & "REC2_ID=?, " & "REC3_ID=" & PartRecID & ", " & "REC4_ID=" & FinishRecID & ", " & "NOTES=?" & " WHERE ID=?"                                                                         '    LINK_TABLE    TABLE
                    SQLParams = New List(Of Object) From {dgvTreatments.Rows(i).Cells(1).Value, dgvTreatments.Rows(i).Cells(6).Value, dgvTreatments.Rows(i).Cells(7).Value, dgvTreatments.Rows(i).Cells(3).Value & "", dgvTreatments.Rows(i).Cells(9).Value}
                End If
                If SQL <> "" Then
                    Using LTConnection As New OleDbConnection
                    Dim LTAdapter As New OleDbDataAdapter
                    Dim LTTable As New DataTable
                    LTConnection.ConnectionString = ValdaviaDBCS
                    LTConnection.Open()
                    LTAdapter = New OleDbDataAdapter(SQL, LTConnection)
                    For Each SQLParam As Object In SQLParams
                        LTAdapter.SelectCommand.Parameters.AddWithValue("?", SQLParam)
                    Next
                    LTAdapter.Fill(LTTable)
                    LTAdapter.Update(LTTable)
                    LTConnection.Close()
                    LTConnection.Dispose()
                    End Using
                End If
            Next
        End If
    End Sub
#End Region

#Region "  Attached Documents  "
    Private Sub btnCancelDocument_Click(sender As Object, e As EventArgs) Handles btnCancelDocument.Click
        ' Cancelling only hides the panel; nothing entered in it is cleared.
        pnlAttachedDocuments.Visible = False
    End Sub
    Private Sub GetDocumentTypes()    '    GET DOCUMENT TYPES FROM REFERENCE_TABLE
        ' Each distinct DOCUMENT type is appended to the combo. Items already in the list are
        ' kept.
        SQL = "SELECT DISTINCT(DOC_TYPE) FROM REFERENCE_TABLE WHERE REF_TYPE='DOCUMENT'"
        Dim DocTypeConnection As New OleDb.OleDbConnection
        Dim DocTypeAdapter As New OleDb.OleDbDataAdapter
        Dim DocTypeTable As New DataTable
        DocTypeConnection.ConnectionString = ValdaviaDBCS
        DocTypeConnection.Open()
        DocTypeAdapter = New OleDb.OleDbDataAdapter(SQL, DocTypeConnection)
        DocTypeAdapter.Fill(DocTypeTable)
        For i As Integer = 0 To DocTypeTable.Rows.Count - 1
            cboDocumentType.Items.Add(DocTypeTable.Rows(i).Item(0) + "")
        Next
        DocTypeConnection.Close()
        DocTypeConnection.Dispose()
    End Sub

#End Region

End Class
