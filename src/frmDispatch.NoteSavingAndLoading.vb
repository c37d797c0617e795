' Saves and reloads delivery notes on the dispatch form, where a note is a DISPATCHED header row
' that BATCH rows point to through DISPATCH_ID. A save starts in the button handler and goes to
' AddUpdateDispatch, which calls CreateNewDispatchRecord when DispatchRecID is 0, updates the
' header, then stamps or clears DISPATCH_ID on each listed batch. The multi-note path instead
' creates one header per ticked customer and assigns that customer's undispatched batches to it.
' Loading goes through DispatchSelected, which fills the form from a chosen header and its
' company. The fields DispatchRecID, CoyRecID, DispatchAddID and SCDN carry the current note
' between these steps, and ResetDispatch zeroes them so the next save starts a new record.
Imports ADODB
Imports System.Data
Imports System.Data.OleDb
Imports System.IO
Imports System.IO.Compression

Partial Public Class frmDispatch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared query text; every method here assigns it before use, so its value never carries over
    ''' between methods.
    ''' </summary>
    Dim SQL As String
    ''' <summary>
    ''' Company id of the current note; 0 means no customer is chosen, and saving refuses to proceed
    ''' in that case.
    ''' </summary>
    Dim CoyRecID As Integer
    ''' <summary>
    ''' Only slots 1 to 8 are used: company name, three address lines, town, county, code and
    ''' country, filled by DispatchSelected.
    ''' </summary>
    Dim DefaultAddress(8) As String
    ''' <summary>
    ''' 0 means the note uses the company's main address; any other value makes DispatchSelected
    ''' load a separate delivery address.
    ''' </summary>
    Dim DispatchAddID As Integer
    ''' <summary>
    ''' 0 means no header row exists yet for the form's contents, so the next save creates one;
    ''' otherwise saves update this row.
    ''' </summary>
    Dim DispatchRecID As Long
    ''' <summary>
    ''' Set equal to DispatchRecID when a header is created, so note numbers follow record ids.
    ''' </summary>
    Dim DispatchNo As Long
    ''' <summary>
    ''' Cleared on every save, load and reset; Next and Reset warn while it is False.
    ''' </summary>
    Dim Printed As Boolean
    Dim CoySettingString As String
    ''' <summary>
    ''' Holds the delivery date text as ResetDispatch left it, so a save can tell whether the user
    ''' edited the date.
    ''' </summary>
    Dim OriginalDate As String
    ''' <summary>
    ''' Subcontract marker read from column 10 of the dispatched grid; above 0, the loaded note is
    ''' saved with its company in SC_ID.
    ''' </summary>
    Dim SCDN As Integer

    Friend WithEvents tabDispatch As TabControl
    Friend WithEvents tabDeliver As TabPage
    Friend WithEvents dgvBatches As DataGridView
    Friend WithEvents dgvCustomers As DataGridView
    Friend WithEvents tabAddress As TabPage
    Friend WithEvents txtCountry As TextBox
    Friend WithEvents txtPostCode As TextBox
    Friend WithEvents txtCounty As TextBox
    Friend WithEvents txtTown As TextBox
    Friend WithEvents txtAddLine3 As TextBox
    Friend WithEvents txtAddLine2 As TextBox
    Friend WithEvents txtAddLine1 As TextBox
    Friend WithEvents txtCompany As TextBox
    Friend WithEvents dgvAddresses As DataGridView
    Friend WithEvents btnAddAllBatches As Button
    Friend WithEvents dgvDispatched As DataGridView
    Friend WithEvents txtCustomer As TextBox
    Friend WithEvents txtDeliveryDate As TextBox
    Friend WithEvents txtDeliveryNo As TextBox
    Friend WithEvents cboMethod As ComboBox
    Friend WithEvents btnAddUpdateDispatch As Button
    Friend WithEvents btnPrint As Button
    Friend WithEvents txtNotes As TextBox
    Friend WithEvents btnNext As Button
    Friend WithEvents chkIncludeAllBatches As CheckBox
    Friend WithEvents txtAccNo As TextBox
    Friend WithEvents lblSelectedRecords As Label
    Friend WithEvents pnlCustomerNotes As Panel
    Friend WithEvents txtCustomerNotes As TextBox
    Friend WithEvents txtDC As TextBox
    Friend WithEvents btnEmailPDF As Button

    Private Sub CreateNewDispatchRecord()
        'Creates a new record in the dispatch file and updates record id into textboxes
        Dim cn As New OleDbConnection
        Dim da As New OleDbDataAdapter
        Dim dt As New DataTable

        ' An unchanged box is replaced with the current time, so the stored date is when the note
        ' was saved rather than when the form was reset.
        If OriginalDate = txtDeliveryDate.Text Then
            'User has not set delivery date so make it today
            txtDeliveryDate.Text = Now
        End If

        ' Implicit conversion from text under the current culture; text that is not a date throws
        ' here before any database work.
        Dim DeliveryDate As Date = txtDeliveryDate.Text

        cn.ConnectionString = ValdaviaDBCS
        cn.Open()

        ' The new id is one above the highest existing REC_ID: a maximum of 41 gives 42.
        SQL = "SELECT MAX(REC_ID) FROM DISPATCHED"
        da = New OleDbDataAdapter(SQL, cn)
        da.Fill(dt)
        ' On an empty table MAX still returns one row holding null, which this branch turns into
        ' id 1.
        If dt.Rows(0)(0) Is DBNull.Value Then
            'No records
            DispatchRecID = 1
        Else
            If dt.Rows.Count > 0 Then
                DispatchRecID = dt.Rows(0)(0) + 1
            Else
                DispatchRecID = 1
            End If
        End If

        DispatchNo = DispatchRecID

        ' Record 42 shows as 00042.
        txtDeliveryNo.Text = Format(DispatchNo, "00000")

        ' Subcontract notes put the company id in SC_ID, customer notes in COY_ID; the rest of the
        ' row is the same.
        If chkSubCon.Checked = True Then
            SQL = "INSERT INTO DISPATCHED(REC_ID, DEL_DATE, DEL_NO, SC_ID, METHOD, ADDRESS_ID, DITS, NOTES, DEL_REF) " &
            "VALUES(" & DispatchRecID & ", ?, " & DispatchNo & ", " & CoyRecID & ", ?, " & DispatchAddID & ", ?, ?, ?)"
        Else
            SQL = "INSERT INTO DISPATCHED(REC_ID, DEL_DATE, DEL_NO, COY_ID, METHOD, ADDRESS_ID, DITS, NOTES, DEL_REF) " &
            "VALUES(" & DispatchRecID & ", ?, " & DispatchNo & ", " & CoyRecID & ", ?, " & DispatchAddID & ", ?, ?, ?)"
        End If
        ' The INSERT is run by the adapter's Fill. OleDb binds ? markers by position, so the
        ' parameters must be added in SQL order: date, method, DITS, notes, reference.
        da = New OleDbDataAdapter(SQL, cn)
        da.SelectCommand.Parameters.Add("@DEL_DATE", OleDbType.Date).Value = DeliveryDate
        da.SelectCommand.Parameters.AddWithValue("@METHOD", cboMethod.Text)
        da.SelectCommand.Parameters.AddWithValue("@DITS", txtDC.Text)
        da.SelectCommand.Parameters.AddWithValue("@NOTES", txtNotes.Text)
        da.SelectCommand.Parameters.AddWithValue("@DEL_REF", txtDelRef.Text)
        da.Fill(dt)
        da.Update(dt)

        cn.Close()
        cn.Dispose()

        ' Reads the new row's ID so the attachments button matches the record just created.
        GetRecordAttachments()


    End Sub
    ''' <summary>
    ''' Zeroes AttRecId before the lookup, enables the button only for a positive id, then refreshes
    ''' the count shown on it.
    ''' </summary>
    Private Sub GetRecordAttachments()
        AttRecId = 0
        GetAttRecId()
        If AttRecId > 0 Then
            btnAttachments.Enabled = True
        Else
            btnAttachments.Enabled = False
        End If
        GetRecIDAttached()
    End Sub
    Private Sub GetAttRecId()
        'Get attachment REC_ID from dispatch table 
        Dim cn As New OleDbConnection
        Dim da As New OleDbDataAdapter
        Dim dt As New DataTable

        cn.ConnectionString = ValdaviaDBCS
        SQL = "SELECT ID FROM DISPATCHED WHERE REC_ID=" & DispatchRecID
        da = New OleDbDataAdapter(SQL, cn)
        da.Fill(dt)
        da.Update(dt)
        ' Takes the first row of the result, so a DISPATCHED row with this REC_ID must already
        ' exist.
        AttRecId = dt.Rows(0)(0) + 0
        cn.Close()
        cn.Dispose()

    End Sub
    Private Sub GetRecIDAttached()
        'Gets quantity attached to current REC_ID
        Dim cn As New OleDbConnection
        Dim da As New OleDbDataAdapter
        Dim dt As New DataTable
        Dim AttCount As Int16

        cn.ConnectionString = ValdaviaDBCS

        ' Counts attachments filed under DELIVERY for this header; a count of 3 shows as
        ' "Attachments (3)".
        SQL = "SELECT COUNT(ID) FROM REFERENCE_TABLE WHERE ATTCODE='DELIVERY' AND REC_ID=" & AttRecId
        da = New OleDbDataAdapter(SQL, cn)
        da.Fill(dt)
        da.Update(dt)
        AttCount = dt.Rows(0)(0) + 0

        btnAttachments.Text = "Attachments (" & AttCount & ")"

        cn.Close()
        cn.Dispose()
    End Sub
    Private Sub AddUpdateDispatch()
        Dim SC_ID As Integer = 0
        ' A ticked subcontract box or a loaded subcontract note stores the company in SC_ID;
        ' otherwise SC_ID is written as 0.
        If chkSubCon.Checked = True Or SCDN > 0 Then
            SC_ID = CoyRecID
        End If
        ' Parsed before the checks below, so an invalid date throws even when no customer is
        ' chosen.
        Dim DeliveryDate As Date = txtDeliveryDate.Text
        Dim BatchSelected As Int16 = 0
        'Check for customer selected
        If CoyRecID = 0 Then
            MsgBox("No customer selected!", vbExclamation, "Customer")
            Exit Sub
        End If
        If dgvBatches.Rows.Count = 0 Then
            MsgBox("No batches selected!", vbExclamation, "Batches")
            Exit Sub
        End If

        'Check at least one batch is selected
        For I = 0 To dgvBatches.Rows.Count - 1
            ' Column 0 holds the tick and column 1 the batch REC_ID; only a value of 1 counts as
            ' selected.
            If dgvBatches.Rows(I).Cells(0).Value = 1 Then
                BatchSelected = BatchSelected + 1
            End If
        Next
        If BatchSelected = 0 Then
            MsgBox("No batches selected!", vbExclamation, "Batches")
            Exit Sub
        End If
        ' The header must exist before the UPDATE and the batch loop use DispatchRecID.
        If DispatchRecID = 0 Then
            'Record does not exist so create record to link to batches
            CreateNewDispatchRecord()
        End If

        Dim cn As New OleDbConnection
        Dim da As New OleDbDataAdapter
        Dim dt As New DataTable

        cn.ConnectionString = ValdaviaDBCS
        cn.Open()

        ' The date goes in as a #-delimited literal formatted month first with the invariant
        ' culture, so the database reads it the same whatever the PC's regional settings.
        SQL = "UPDATE DISPATCHED SET METHOD=?," &
        " ADDRESS_ID=" & DispatchAddID & "," &
        " NOTES=?, " &
        " DEL_DATE=#" & DeliveryDate.ToString("MM/dd/yyyy HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "#, " & 'Time of delivery
        " SC_ID=" & SC_ID & ", " &
        " DEL_REF=? " &
        " WHERE REC_ID=" & DispatchRecID

        da = New OleDbDataAdapter(SQL, cn)
        ' Three ? markers, bound in the order they appear: method, notes, delivery reference.
        da.SelectCommand.Parameters.AddWithValue("@METHOD", cboMethod.Text)
        da.SelectCommand.Parameters.AddWithValue("@NOTES", txtNotes.Text)
        da.SelectCommand.Parameters.AddWithValue("@DEL_REF", txtDelRef.Text)
        da.Fill(dt)
        da.Update(dt)

        'Update Dispatch_id to batch if NOT subCon batches if SubCon then check SC_ID on newly saved DispatchRecID
        For I = 0 To dgvBatches.Rows.Count - 1
            If dgvBatches.Rows(I).Cells(0).Value = 1 Then
                SQL = "UPDATE BATCH SET DISPATCH_ID=" & DispatchRecID & " WHERE REC_ID=" & dgvBatches.Rows(I).Cells(1).Value
                da = New OleDbDataAdapter(SQL, cn)
                da.Fill(dt)
                da.Update(dt)

            Else
                SQL = "UPDATE BATCH SET DISPATCH_ID=0 WHERE REC_ID=" & dgvBatches.Rows(I).Cells(1).Value
                da = New OleDbDataAdapter(SQL, cn)
                da.Fill(dt)
                da.Update(dt)
            End If
        Next

        cn.Close()
        cn.Dispose()

        ' After a save, Save is disabled and the customer and batch grids are locked until Next,
        ' Reset or loading another note.
        btnAddUpdateDispatch.Enabled = False
        btnNext.Enabled = True
        btnPrint.Enabled = True

        dgvCustomers.Enabled = False
        dgvBatches.Enabled = False

        RefreshDispatched()

        ' The note's content may have changed, so it counts as unprinted again.
        Printed = False
        If CanPDFAttach = 1 Then btnEmailPDF.Enabled = True

    End Sub
    Private Sub btnAddUpdateDispatch_Click(sender As Object, e As EventArgs) Handles btnAddUpdateDispatch.Click
        ' Cleans the text on the deliver tab before any value is validated or saved.
        ReplaceIllegalChar(tabDeliver)

        'Check delivery reference has been added
        If DelRef = True And txtDelRef.Text = "" Then
            MsgBox("Please enter a delivery reference or number manually", vbExclamation, "Delivery Reference")
            txtDelRef.Focus()
            Exit Sub
        End If

        ' The multi-note path bypasses AddUpdateDispatch, so the batch-selection checks there do
        ' not apply to it.
        If chkMultiDeliveryNotes.Checked = True Then
            MDCustomers()
            Exit Sub
        Else
            'Add or update dispatch information
            AddUpdateDispatch()
        End If

    End Sub
    Private Sub MDCustomers()
        'Splits customer quantities into batches to deliver separate notes
        For I = 0 To dgvCustomers.Rows.Count - 1
            ' Cleared for each row, so every note made here uses the company's main address.
            CoyRecID = 0
            DispatchAddID = 0
            ' A tick clicked under Mono leaves True, so the cell is read as a Boolean.
            If CBool(dgvCustomers.Rows(I).Cells(1).Value) Then

                CoyRecID = dgvCustomers.Rows(I).Cells(0).Value
                ' CreateNewDispatchRecord sets the date box to now on the first pass only; later
                ' passes find it changed, so every note in the run gets the same date.
                CreateNewDispatchRecord()
                MDUpdateBatches()

            End If
        Next
        ' Clears the form afterwards because the notes were created without one being loaded.
        ResetDispatch()
        RefreshDispatched()
    End Sub
    ''' <summary>
    ''' Only this customer's batches with a positive quantity, no job flag and no existing note are
    ''' claimed, so batches already on a note are never moved; if none match, the header is left
    ''' with no batches.
    ''' </summary>
    Private Sub MDUpdateBatches()
        'Update batch file with dispatch id for selected customer, only for records with quantity, not a job and not previousy dispatched
        SQL = " UPDATE BATCH " &
         "SET DISPATCH_ID=" & DispatchRecID &
         " WHERE  " &
         "  BATCH_QTY>0 " &
         " AND JOB_BATCH=0 " &
         " AND DISPATCH_ID=0 " &
         " AND COY_ID=" & CoyRecID & ""

        Dim cnB As New OleDbConnection
        Dim daB As New OleDbDataAdapter
        Dim dtB As New DataTable

        cnB.ConnectionString = ValdaviaDBCS
        cnB.Open()
        daB = New OleDbDataAdapter(SQL, cnB)
        daB.Fill(dtB)
        daB.Update(dtB)

        cnB.Close()
        cnB.Dispose()
    End Sub
    Private Sub btnNext_Click(sender As Object, e As EventArgs) Handles btnNext.Click

        'Check if print notification is enabled and whether the delivery note has been printed 
        If Printed = False And PrintNotification = 1 And btnAddUpdateDispatch.Enabled = False And txtCustomer.Text <> "" Then
            If MsgBox("You have not printed this delivery note!" & vbCr &
                      "Are you sure you want to continue?", vbQuestion + vbYesNo, "Print") = vbNo Then
                Exit Sub
            End If
        End If

        ResetDispatch()

    End Sub
    ''' <summary>
    ''' Returns the form to the state for a new note; zeroing DispatchRecID is what makes the next
    ''' save insert rather than update.
    ''' </summary>
    Private Sub ResetDispatch()
        btnEmailPDF.Enabled = False
        txtAccType.Text = ""
        lblOnHold.Visible = False
        dgvCustomers.Enabled = True
        dgvBatches.Enabled = True
        btnPrint.Enabled = False
        txtNotes.Text = ""
        DispatchAddID = 0
        DispatchRecID = 0
        dgvCustomers.DataSource = Nothing
        GetCustomers()
        RefreshDispatched()
        GetDispatchNo()
        cboMethod.Text = ""
        GetDispatchMethods()
        btnNext.Enabled = False
        txtDeliveryDate.Text = ""
        dgvBatches.Rows.Clear()
        txtCustomer.Text = ""
        btnAddUpdateDispatch.Text = "Save"
        dgvAddresses.DataSource = Nothing
        chkIncludeAllBatches.Checked = False
        chkIncludeAllBatches.Visible = False
        ClearTextBox(tabAddress)
        btnAddAllBatches.Enabled = False
        lblSelectedRecords.Text = "0 selected - 1 page"
        pnlCustomerNotes.Visible = False
        Printed = False
        txtEmail.Text = ""
        chkMultiDeliveryNotes.Checked = False
        txtDelRef.Text = ""
        cboFAO.Items.Clear()
        cboFAO.Text = ""
        ' The date is filled with now and then captured in OriginalDate, which
        ' CreateNewDispatchRecord compares against.
        txtDeliveryDate.Text = Now
        OriginalDate = txtDeliveryDate.Text
        txtStrapline.Text = ""
        txtStrapline.Visible = False
        chkStrapline.Visible = False
        chkStrapline.Checked = False
        ' The subcontract box is shown only when subcontract operations are in use, and unlocked
        ' because DispatchSelected disables it.
        chkSubCon.Visible = UseSubConOps
        SCDN = 0
        chkSubCon.Enabled = True
        AttRecId = 0
        AttCode = ""
        btnAttachments.Text = "Attachments (0)"
        btnAttachments.Enabled = False

        txtSendEmail.Visible = False
        txtSendEmail.Text = ""
    End Sub
    ''' <summary>
    ''' Looks up the email of the contact whose full name matches the FAO choice for the current
    ''' company; txtEmail is replaced only when a non-blank address is found.
    ''' </summary>
    Private Sub GetContactDetails()
        'Get email address for FAO customer email
        If cboFAO.Text = "" Then Exit Sub
        Dim cn As New OleDbConnection
        Dim da As New OleDbDataAdapter
        Dim dt As New DataTable

        SQL = "SELECT EMAIL FROM CONTACTS " &
              " WHERE COY_ID=" & CoyRecID &
              "  AND FULL_NAME=?"
        cn.ConnectionString = ValdaviaDBCS

        da = New OleDbDataAdapter(SQL, cn)
        da.SelectCommand.Parameters.AddWithValue("@FULL_NAME", cboFAO.Text)
        da.Fill(dt)

        If dt.Rows.Count > 0 Then
            If dt.Rows(0)(0) + "" <> "" Then
                txtEmail.Text = dt.Rows(0)(0) + ""
            End If
        End If


        cn.Close()
        cn.Dispose()
    End Sub
    ''' <summary>
    ''' Does nothing when PDF attachment is off; otherwise lists the company's contact names in
    ''' alphabetical order, then gathers the dispatch emails.
    ''' </summary>
    Private Sub GetCustomerContacts()
        'Gets FAO contacts to populate cboFAO
        If CanPDFAttach = 0 Then Exit Sub
        cboFAO.Items.Clear()
        cboFAO.Text = ""
        SQL = "SELECT FULL_NAME FROM CONTACTS " &
             " WHERE COY_ID=" & CoyRecID &
             "  ORDER BY FULL_NAME"

        Dim cn As New OleDbConnection
        Dim da As New OleDbDataAdapter
        Dim dt As New DataTable
        cn.ConnectionString = ValdaviaDBCS

        da = New OleDbDataAdapter(SQL, cn)
        da.Fill(dt)

        For I = 0 To dt.Rows.Count - 1
            cboFAO.Items.Add(dt.Rows(I)(0) + "")
        Next

        cn.Close()
        cn.Dispose()

        GetEmailContacts()

    End Sub
    ''' <summary>
    ''' Joins the emails of the customer's contacts flagged for dispatch, each followed by "; "; the
    ''' box is shown only when at least one is found.
    ''' </summary>
    Private Sub GetEmailContacts()
        txtSendEmail.Text = ""
        SQL = "SELECT EMAIL FROM CONTACTS " &
        " WHERE COY_TYPE='CUSTOMER'" &
        " AND COY_ID=" & CoyRecID &
        "  AND DISPATCH=1 "

        Dim cn As New OleDbConnection
        Dim da As New OleDbDataAdapter
        Dim dt As New DataTable
        cn.ConnectionString = ValdaviaDBCS

        da = New OleDbDataAdapter(SQL, cn)
        da.Fill(dt)

        For I = 0 To dt.Rows.Count - 1
            txtSendEmail.Text = txtSendEmail.Text & dt.Rows(I)(0) & "; "
        Next

        cn.Close()
        cn.Dispose()

        If txtSendEmail.Text = "" Then
            txtSendEmail.Visible = False
        Else
            txtSendEmail.Visible = True
        End If
    End Sub

    Private Sub btnReset_Click(sender As Object, e As EventArgs) Handles btnReset.Click

        'Check if print notification is enabled and whether the delivery note has been printed 
        If Printed = False And PrintNotification = 1 And btnAddUpdateDispatch.Enabled = False And txtCustomer.Text <> "" Then
            If MsgBox("You have not printed this delivery note!" & vbCr &
                      "Are you sure you want to continue?", vbQuestion + vbYesNo, "Print") = vbNo Then
                Exit Sub
            End If
        End If

        ResetDispatch()

    End Sub
    ''' <summary>
    ''' Loads the dispatched grid's current row into the form for editing or reprinting; column 0
    ''' holds REC_ID.
    ''' </summary>
    Private Sub DispatchSelected()
        If dgvDispatched.Rows.Count = 0 Then
            Exit Sub
        End If

        If dgvDispatched.CurrentRow.Cells(0).Value Is DBNull.Value Then Exit Sub
        DispatchRecID = dgvDispatched.CurrentRow.Cells(0).Value
        dgvCustomers.DataSource = Nothing
        dgvBatches.Rows.Clear()

        SCDN = dgvDispatched.CurrentRow.Cells(10).Value


        'Sub Contract check
        chkSubCon.Enabled = False
        ' Subcontract notes join COMPANIES on D.SC_ID = C.ID as a supplier, customer notes on
        ' D.COY_ID = C.REC_ID as a customer. Both select the same 24 columns in the same order, so
        ' the positional reads below fit either case, and column 7 yields the company id for
        ' either.
        If dgvDispatched.CurrentRow.Cells(10).Value > 0 Then
            SQL = "SELECT D.REC_ID, D.DEL_NO, D.DEL_DATE, C.COMPANY_NAME, " &
                " D.METHOD, D.NOTES, D.ADDRESS_ID, D.SC_ID, " &
                " C.MAIN_ADD1, C.MAIN_ADD2, C.MAIN_ADD3, C.MAIN_TOWN, " &
                " C.MAIN_COUNTY, C.MAIN_CODE, C.MAIN_COUNTRY, C.ACC_REF, C.SETTINGS_STRING, C.NOTES, D.DITS, C.MAIN_EMAIL, D.DEL_REF, C.STRAPLINE, C.ACC_TYPE, D.ID " &
                " FROM DISPATCHED D, COMPANIES C " &
                " WHERE D.SC_ID=C.ID AND C.COMPANY_TYPE='SUPPLIER' " &
                " AND D.REC_ID=" & DispatchRecID
        Else
            SQL = "SELECT D.REC_ID, D.DEL_NO, D.DEL_DATE, C.COMPANY_NAME, " &
                " D.METHOD, D.NOTES, D.ADDRESS_ID, D.COY_ID, " &
                " C.MAIN_ADD1, C.MAIN_ADD2, C.MAIN_ADD3, C.MAIN_TOWN, " &
                " C.MAIN_COUNTY, C.MAIN_CODE, C.MAIN_COUNTRY, C.ACC_REF, C.SETTINGS_STRING, C.NOTES, D.DITS, C.MAIN_EMAIL, D.DEL_REF, C.STRAPLINE, C.ACC_TYPE, D.ID " &
                " FROM DISPATCHED D, COMPANIES C " &
                " WHERE D.COY_ID=C.REC_ID AND C.COMPANY_TYPE='CUSTOMER' " &
                " AND D.REC_ID=" & DispatchRecID



        End If

        Dim cn As New OleDbConnection
        Dim da As New OleDbDataAdapter
        Dim dt As New DataTable
        cn.ConnectionString = ValdaviaDBCS
        cn.Open()
        da = New OleDbDataAdapter(SQL, cn)
        da.Fill(dt)

        cn.Close()
        cn.Dispose()

        ' Fields are read by position from the first row, so the column order of both SELECTs must
        ' stay in step with these indices.
        txtDeliveryNo.Text = Format(dt.Rows(0)(1), "00000")
        ' Stored as text here; the next save parses it back into a Date.
        txtDeliveryDate.Text = dt.Rows(0)(2)
        txtCustomer.Text = dt.Rows(0)(3) + ""
        cboMethod.Text = dt.Rows(0)(4) + ""
        txtNotes.Text = dt.Rows(0)(5) + ""
        DispatchAddID = dt.Rows(0)(6)
        CoyRecID = dt.Rows(0)(7)
        DefaultAddress(1) = dt.Rows(0)(3) + ""
        DefaultAddress(2) = dt.Rows(0)(8) + ""
        DefaultAddress(3) = dt.Rows(0)(9) + ""
        DefaultAddress(4) = dt.Rows(0)(10) + ""
        DefaultAddress(5) = dt.Rows(0)(11) + ""
        DefaultAddress(6) = dt.Rows(0)(12) + ""
        DefaultAddress(7) = dt.Rows(0)(13) + ""
        DefaultAddress(8) = dt.Rows(0)(14) + ""
        txtAccNo.Text = dt.Rows(0)(15) + ""
        CoySettingString = dt.Rows(0)(16) + ""
        txtCustomerNotes.Text = dt.Rows(0)(17) + ""
        txtDC.Text = dt.Rows(0)(18) + ""
        txtEmail.Text = dt.Rows(0)(19) + ""
        txtDelRef.Text = dt.Rows(0)(20) + ""
        txtStrapline.Text = dt.Rows(0)(21) + ""
        txtAccType.Text = dt.Rows(0)(22) + ""
        ' The header's ID, which links it to its attachments.
        AttRecId = dt.Rows(0)(23) + 0

        ' An address id of 0 means the delivery goes to the company's main address from the joined
        ' columns.
        If DispatchAddID = 0 Then
            txtCompany.Text = DefaultAddress(1)
            txtAddLine1.Text = DefaultAddress(2)
            txtAddLine2.Text = DefaultAddress(3)
            txtAddLine3.Text = DefaultAddress(4)
            txtTown.Text = DefaultAddress(5)
            txtCounty.Text = DefaultAddress(6)
            txtPostCode.Text = DefaultAddress(7)
            txtCountry.Text = DefaultAddress(8)

        Else
            GetDispatchAddress()

        End If

        ' Subcontract notes take their batches from a different source, so they can be delivered
        ' or redelivered.
        If SCDN > 0 Then
            'Get subcontract batches to deliver or re-deliver
            GetSCDispatchBatches()
        Else

            GetDispatchBatches()

        End If

        ' DispatchRecID is now nonzero, so the next save updates this header instead of creating
        ' one.
        btnAddUpdateDispatch.Text = "Update"
        btnAddUpdateDispatch.Enabled = True
        btnPrint.Enabled = True
        chkIncludeAllBatches.Visible = True
        tabDispatch.SelectTab(0)
        Printed = False
        ' Customer notes apply only to non-subcontract notes; loading FAO contacts further
        ' requires SCDN to be 0.
        If chkSubCon.Checked = False Then
            CustomerNotes()
            If SCDN = 0 Then GetCustomerContacts()
        End If
        ' The strapline is shown and ticked only when the company has one.
        If txtStrapline.Text = "" Then
            txtStrapline.Visible = False
            chkStrapline.Visible = False
            chkStrapline.Checked = False
        Else
            txtStrapline.Visible = True
            chkStrapline.Visible = True
            chkStrapline.Checked = True
        End If

        ' The count is refreshed only for a positive ID; otherwise the button's text is left as it
        ' was.
        If AttRecId > 0 Then
            btnAttachments.Enabled = True
            GetRecIDAttached()
        Else
            btnAttachments.Enabled = False
        End If

    End Sub
End Class
