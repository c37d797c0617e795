' Fills the dispatch form from a chosen subcontractor, lists that subcontractor's batches, and
' searches past deliveries by number. Picking a row in dgvCustomers copies its cells into the
' address boxes and DefaultAddress and stores its ID in CoyRecID. It then calls GetSCBatches,
' which uses that ID to load batches with DISPATCH_ID 0 into dgvBatches. GetSCDispatchBatches
' instead loads the batches tied to DispatchRecID and flags them in the first grid column.
' SearchRecord binds matching deliveries to dgvDispatched and turns the batch buttons off until a
' subcontractor is picked again. Each query builds the shared SQL string and opens its own OleDb
' connection from ValdaviaDBCS.
Imports System.Data.OleDb
Imports System.Net.Mail
Imports ADODB


Partial Public Class frmDispatch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies the current dgvCustomers row into the form, then reloads the batch grid for that
    ''' company. The order matters: CoyRecID must be set before GetSCBatches, because the batch
    ''' query filters on it.
    ''' </summary>
    Private Sub SubContractorSelected()
        If dgvCustomers.Rows.Count = 0 Then
            Exit Sub
        End If

        ' A row whose ID cell is DBNull leaves every field and CoyRecID unchanged.
        If dgvCustomers.CurrentRow.Cells(0).Value Is DBNull.Value Then
            Exit Sub
        End If

        CoyRecID = dgvCustomers.CurrentRow.Cells(0).Value

        ' Appending "" turns DBNull cells into empty strings, so a missing address line shows as
        ' blank. Cell 2 fills both the company and customer boxes.
        txtCompany.Text = dgvCustomers.CurrentRow.Cells(2).Value & ""
        txtCustomer.Text = dgvCustomers.CurrentRow.Cells(2).Value & ""
        txtAddLine1.Text = dgvCustomers.CurrentRow.Cells(4).Value & ""
        txtAddLine2.Text = dgvCustomers.CurrentRow.Cells(5).Value & ""
        txtAddLine3.Text = dgvCustomers.CurrentRow.Cells(6).Value & ""
        txtTown.Text = dgvCustomers.CurrentRow.Cells(7).Value & ""
        txtCounty.Text = dgvCustomers.CurrentRow.Cells(8).Value & ""
        txtPostCode.Text = dgvCustomers.CurrentRow.Cells(9).Value & ""
        txtCountry.Text = dgvCustomers.CurrentRow.Cells(10).Value & ""

        ' DefaultAddress is filled from index 1 to 8, mirroring cells 2 and 4 to 10; index 0 is
        ' not written here.
        DefaultAddress(1) = dgvCustomers.CurrentRow.Cells(2).Value & ""
        DefaultAddress(2) = dgvCustomers.CurrentRow.Cells(4).Value & ""
        DefaultAddress(3) = dgvCustomers.CurrentRow.Cells(5).Value & ""
        DefaultAddress(4) = dgvCustomers.CurrentRow.Cells(6).Value & ""
        DefaultAddress(5) = dgvCustomers.CurrentRow.Cells(7).Value & ""
        DefaultAddress(6) = dgvCustomers.CurrentRow.Cells(8).Value & ""
        DefaultAddress(7) = dgvCustomers.CurrentRow.Cells(9).Value & ""
        DefaultAddress(8) = dgvCustomers.CurrentRow.Cells(10).Value & ""
        txtCustomerNotes.Text = dgvCustomers.CurrentRow.Cells(11).Value & ""
        CoySettingString = dgvCustomers.CurrentRow.Cells(12).Value & ""
        txtEmail.Text = dgvCustomers.CurrentRow.Cells(13).Value & ""
        txtStrapline.Text = dgvCustomers.CurrentRow.Cells(14).Value & ""
        txtAccNo.Text = dgvCustomers.CurrentRow.Cells(3).Value & ""

        ' Resets DispatchAddID to 0 whenever a new company is picked.
        DispatchAddID = 0

        GetSCBatches()
        btnAddAllBatches.Enabled = True
        btnAddUpdateDispatch.Enabled = True
        ' The strapline box and its checkbox are shown and ticked only when the company row
        ' carries a strapline; otherwise both are hidden and unticked.
        If txtStrapline.Text = "" Then
            txtStrapline.Visible = False
            chkStrapline.Visible = False
            chkStrapline.Checked = False
        Else
            txtStrapline.Visible = True
            chkStrapline.Visible = True
            chkStrapline.Checked = True
        End If
    End Sub
    ''' <summary>
    ''' Lists batches for the company in CoyRecID. Only batches with a quantity above 0, JOB_BATCH
    ''' above 1, DISPATCH_ID 0 and a SALES order are included, sorted by job ID.
    ''' </summary>
    Private Sub GetSCBatches()
        Dim DA As New OleDbDataAdapter, DT As New DataTable
        dgvBatches.Rows.Clear()

        ' The IIF column gives the certificate state. A job with COFC above 0 and CERT_ID 7 shows
        ' "00007". COFC above 0 with CERT_ID 0 shows "NO", and COFC of 0 or less shows "NA".
        SQL = "SELECT B.REC_ID, B.BATCH_NO, B.BATCH_DATE, B.BATCH_QTY, J.UNITS, " &
            " P.PART_NO, P.PART_NAME, J.MJC, O.ORDER_NO, O.ORDER_DATE, J.BATCH_NO, " &
            " F.FINISH, F.FINISH_DESC, " &
            " S.SPECIFICATION, B.PACKED, B.BATCH_TEXT1, B.BATCH_TEXT2, B.DISPATCH_ID, " &
            " J.TEXT_LINE1, J.TEXT_LINE2, J.TEXT_LINE3, J.TEXT_LINE4, J.TEXT_LINE5, J.TEXT_LINE6, " &
            " IIF(J.COFC>0,IIF(B.CERT_ID>0,FORMAT(B.CERT_ID,'00000'),'NO'),'NA')," &
            " format(B.EXP_DATE,'" & SDF & "') " &
            " FROM SPECIFICATIONS S, PARTS P, JOBS J, BATCH B, FINISH F, ORDERS O " &
            " WHERE B.JOB_ID=J.REC_ID AND J.PART_ID=P.REC_ID AND J.FINISH_ID=F.REC_ID " &
            " AND J.SPECIFICATION_ID=S.REC_ID  " &
            " AND B.BATCH_QTY>0 AND B.JOB_BATCH>1 AND B.DISPATCH_ID=0 AND B.SC_ID=" & CoyRecID & " AND J.ORDER_ID=O.REC_ID AND O.ORDER_TYPE='SALES' "

        SQL = SQL & " ORDER BY J.ID"

        Dim DBC As New OleDbConnection

        DBC.ConnectionString = ValdaviaDBCS

        DBC.Open()
        Try
        ' The Finally block closes and disposes the connection even if the fill throws, but the
        ' exception still reaches the caller.
        DA = New OleDbDataAdapter(SQL, DBC)
        DA.Fill(DT)
        For iRow = 0 To DT.Rows.Count - 1
            ' Grid column 0 gets the literal "0", and query column n lands in grid column n+1.
            ' That offset is why the REC_ID hidden below is grid column 1.
            dgvBatches.Rows.Add("0", DT.Rows(iRow).Item(0), DT.Rows(iRow).Item(1),
            DT.Rows(iRow).Item(2), DT.Rows(iRow).Item(3), DT.Rows(iRow).Item(4),
            DT.Rows(iRow).Item(5), DT.Rows(iRow).Item(6), DT.Rows(iRow).Item(7),
            DT.Rows(iRow).Item(8), DT.Rows(iRow).Item(9), DT.Rows(iRow).Item(10),
            DT.Rows(iRow).Item(11), DT.Rows(iRow).Item(12), DT.Rows(iRow).Item(13),
            DT.Rows(iRow).Item(14), DT.Rows(iRow).Item(15), DT.Rows(iRow).Item(16),
            DT.Rows(iRow).Item(17), DT.Rows(iRow).Item(18),
            DT.Rows(iRow).Item(19), DT.Rows(iRow).Item(20),
            DT.Rows(iRow).Item(21), DT.Rows(iRow).Item(22),
            DT.Rows(iRow).Item(23), DT.Rows(iRow).Item(24), DT.Rows(iRow).Item(25))
        Next iRow
        Finally
        DBC.Close()

        DBC.Dispose()
        End Try

        dgvBatches.Columns(1).Visible = False 'REC_ID
        dgvBatches.Columns(2).Width = 90 'BATCH NO
        dgvBatches.Columns(3).Width = 80 'BATCH DATE
        dgvBatches.Columns(4).Width = 50 'QTY
        dgvBatches.Columns(5).Width = 80 'UNITS
        dgvBatches.Columns(6).Width = 100 'PART
        dgvBatches.Columns(8).Width = 60 'ORDER NO 
        dgvBatches.Columns(9).Width = 70 ' ORDER DATE
        dgvBatches.Columns(10).Width = 80 ' JOB BATCH NO

        ' Grid column 8 receives J.MJC from the query and is shown only when MJCMode is 1.
        If MJCMode = 1 Then
            dgvBatches.Columns(8).Visible = True
        Else
            dgvBatches.Columns(8).Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Loads the batches whose DISPATCH_ID equals DispatchRecID, with the same columns and filters
    ''' as GetSCBatches except for the company and JOB_BATCH conditions.
    ''' </summary>
    Private Sub GetSCDispatchBatches()
        Dim DA As New OleDbDataAdapter, DT As New DataTable
        dgvBatches.Rows.Clear()

        SQL = "SELECT B.REC_ID, B.BATCH_NO, B.BATCH_DATE, B.BATCH_QTY, J.UNITS, " &
        " P.PART_NO, P.PART_NAME, J.MJC, O.ORDER_NO, O.ORDER_DATE, J.BATCH_NO, " &
        " F.FINISH, F.FINISH_DESC, " &
        " S.SPECIFICATION, B.PACKED, B.BATCH_TEXT1, B.BATCH_TEXT2, B.DISPATCH_ID, " &
        " J.TEXT_LINE1, J.TEXT_LINE2, J.TEXT_LINE3, J.TEXT_LINE4, J.TEXT_LINE5, J.TEXT_LINE6, " &
        " IIF(J.COFC>0,IIF(B.CERT_ID>0,FORMAT(B.CERT_ID,'00000'),'NO'),'NA')," &
        " format(B.EXP_DATE,'" & SDF & "') " &
        " FROM SPECIFICATIONS S, PARTS P, JOBS J, BATCH B, FINISH F, ORDERS O " &
        " WHERE B.JOB_ID=J.REC_ID AND J.PART_ID=P.REC_ID AND J.FINISH_ID=F.REC_ID " &
        " AND J.SPECIFICATION_ID=S.REC_ID  " &
        " AND B.BATCH_QTY>0 AND B.DISPATCH_ID=" & DispatchRecID & "  AND J.ORDER_ID=O.REC_ID AND O.ORDER_TYPE='SALES' "

        Dim DBC As New OleDbConnection

        DBC.ConnectionString = ValdaviaDBCS

        DBC.Open()
        DA = New OleDbDataAdapter(SQL, DBC)
        DA.Fill(DT)
        For iRow = 0 To DT.Rows.Count - 1
            ' Query column 17 is DISPATCH_ID. A row whose value is "0" gets "0" in the first grid
            ' column; any other value gets "1". Because the query already filters on
            ' DispatchRecID, rows get "1" whenever DispatchRecID is nonzero.
            If DT.Rows(iRow).Item(17) = "0" Then
                dgvBatches.Rows.Add("0", DT.Rows(iRow).Item(0), DT.Rows(iRow).Item(1),
                            DT.Rows(iRow).Item(2), DT.Rows(iRow).Item(3), DT.Rows(iRow).Item(4),
                            DT.Rows(iRow).Item(5), DT.Rows(iRow).Item(6), DT.Rows(iRow).Item(7),
                            DT.Rows(iRow).Item(8), DT.Rows(iRow).Item(9), DT.Rows(iRow).Item(10),
                            DT.Rows(iRow).Item(11), DT.Rows(iRow).Item(12), DT.Rows(iRow).Item(13),
                            DT.Rows(iRow).Item(14), DT.Rows(iRow).Item(15), DT.Rows(iRow).Item(16),
                            DT.Rows(iRow).Item(17), DT.Rows(iRow).Item(18),
                            DT.Rows(iRow).Item(19), DT.Rows(iRow).Item(20),
                            DT.Rows(iRow).Item(21), DT.Rows(iRow).Item(22),
                            DT.Rows(iRow).Item(23), DT.Rows(iRow).Item(24), DT.Rows(iRow).Item(25))
            Else
                dgvBatches.Rows.Add("1", DT.Rows(iRow).Item(0), DT.Rows(iRow).Item(1),
                            DT.Rows(iRow).Item(2), DT.Rows(iRow).Item(3), DT.Rows(iRow).Item(4),
                            DT.Rows(iRow).Item(5), DT.Rows(iRow).Item(6), DT.Rows(iRow).Item(7),
                            DT.Rows(iRow).Item(8), DT.Rows(iRow).Item(9), DT.Rows(iRow).Item(10),
                            DT.Rows(iRow).Item(11), DT.Rows(iRow).Item(12), DT.Rows(iRow).Item(13),
                            DT.Rows(iRow).Item(14), DT.Rows(iRow).Item(15), DT.Rows(iRow).Item(16),
                            DT.Rows(iRow).Item(17), DT.Rows(iRow).Item(18),
                            DT.Rows(iRow).Item(19), DT.Rows(iRow).Item(20),
                            DT.Rows(iRow).Item(21), DT.Rows(iRow).Item(22),
                            DT.Rows(iRow).Item(23), DT.Rows(iRow).Item(24), DT.Rows(iRow).Item(25))
            End If
        Next iRow
        DBC.Close()

        DBC.Dispose()

        dgvBatches.Columns(1).Visible = False 'REC_ID
        dgvBatches.Columns(2).Width = 90 'BATCH NO
        dgvBatches.Columns(3).Width = 80 'BATCH DATE
        dgvBatches.Columns(4).Width = 40 'QTY
        dgvBatches.Columns(5).Width = 80 'UNITS
        dgvBatches.Columns(6).Width = 100 'PART
        dgvBatches.Columns(8).Width = 60 'ORDER NO 
        dgvBatches.Columns(9).Width = 70 ' ORDER DATE
        dgvBatches.Columns(10).Width = 80 ' JOB BATCH NO

        If MJCMode = 1 Then
            dgvBatches.Columns(8).Visible = True
        Else
            dgvBatches.Columns(8).Visible = False
        End If

        ' Runs after the grid is fully filled, so it counts the "0"/"1" flags that were just
        ' written.
        GetSelectedCount()

    End Sub
    ''' <summary>
    ''' Binds deliveries whose zero-padded number contains the search text. The UNION joins customer
    ''' deliveries by COY_ID to C.REC_ID and supplier deliveries by SC_ID to C.ID.
    ''' </summary>
    Private Sub SearchRecord()
        ' FORMAT pads DEL_NO to five digits, so 42 becomes "00042". A search for "04" finds it at
        ' position 3, and INSTR's nonzero result counts as true.
        SQL = "SELECT D.REC_ID, FORMAT(D.DEL_NO,'00000') AS 'DEL NO', D.DEL_REF AS 'DEL REF', D.DEL_DATE, C.COMPANY_NAME, " &
            " D.METHOD, D.NOTES, D.ADDRESS_ID, D.DITS, IIF(D.PRINTED=0,'NO','YES') AS 'PRINTED', SC_ID " &
            " FROM DISPATCHED D, COMPANIES C " &
            " WHERE D.COY_ID=C.REC_ID AND C.COMPANY_TYPE='CUSTOMER' " &
            " AND INSTR(FORMAT(D.DEL_NO,'00000'),?)"

        SQL = SQL & " UNION SELECT D.REC_ID, FORMAT(D.DEL_NO,'00000') AS 'DEL NO', D.DEL_REF AS 'DEL REF', D.DEL_DATE, C.COMPANY_NAME, " &
            " D.METHOD, D.NOTES, D.ADDRESS_ID, D.DITS, IIF(D.PRINTED=0,'NO','YES') AS 'PRINTED', SC_ID " &
            " FROM DISPATCHED D, COMPANIES C " &
            " WHERE D.SC_ID=C.ID AND C.COMPANY_TYPE='SUPPLIER' " &
            " AND INSTR(FORMAT(D.DEL_NO,'00000'),?) ORDER BY D.REC_ID DESC "


        Dim DA As New OleDbDataAdapter, DT As New DataTable
        Dim DBC As New OleDbConnection

        DBC.ConnectionString = ValdaviaDBCS

        DBC.Open()
        Try
        DA = New OleDbDataAdapter(SQL, DBC)
        ' OleDb parameters are positional, so the two "?" markers take these values in order. Both
        ' get the same search text so each half of the UNION filters alike.
        DA.SelectCommand.Parameters.AddWithValue("@Search1", txtSearch.Text)
        DA.SelectCommand.Parameters.AddWithValue("@Search2", txtSearch.Text)
        DA.Fill(DT)
        ' The table is bound directly, so the grid columns match the query columns with no offset.
        dgvDispatched.DataSource = DT
        Finally
        DBC.Close()

        DBC.Dispose()
        End Try

        dgvDispatched.Columns(0).Visible = False ' REC_ID
        dgvDispatched.Columns(1).Width = 60 ' DEL NO
        dgvDispatched.Columns(2).Width = 100 ' DEL REF
        If DelRef = True Then
            dgvDispatched.Columns(2).Visible = True ' DEL REF
        Else
            dgvDispatched.Columns(2).Visible = False ' DEL REF
        End If
        dgvDispatched.Columns(3).Width = 75 ' DEL DATE
        dgvDispatched.Columns(4).Width = 200 ' DEL COMPANY
        dgvDispatched.Columns(5).Width = 175 ' METHOD
        dgvDispatched.Columns(6).Width = 275 ' NOTES
        dgvDispatched.Columns(7).Visible = False ' ADDRESS ID
        dgvDispatched.Columns(8).Visible = False ' DITS
        dgvDispatched.Columns(9).Width = 60 ' PRINTED
        dgvDispatched.Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        ' Searching disables both batch buttons; SubContractorSelected turns them back on once a
        ' subcontractor row is picked.
        btnAddAllBatches.Enabled = False
        btnAddUpdateDispatch.Enabled = False
        ' Column 10 is SC_ID, kept in the table but hidden.
        dgvDispatched.Columns(10).Visible = False

        GetDispatchMethods()
        txtDC.Text = DocumentChar
    End Sub
    Private Sub txtSearch_TextChanged(sender As Object, e As EventArgs) Handles txtSearch.TextChanged
    End Sub
    Private Sub txtSearch_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtSearch.KeyPress
        ' Enter runs the search. Its character is replaced with Chr(0) so the text box does not
        ' receive it. Chr(0) counts as a control character, so the filter below lets it through.
        If e.KeyChar = Chr(13) Then
            e.KeyChar = Chr(0)
            SearchRecord()
        End If

        ' Only digits and control keys such as Backspace reach the box. Typing "a" is discarded,
        ' while "7" is kept.
        If Char.IsNumber(e.KeyChar) = False And Char.IsControl(e.KeyChar) = False Then
            e.Handled = True
        End If
    End Sub
    Private Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click
        SearchRecord()
    End Sub
    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        ' Clearing the search box first means the refreshed list is not left beside a stale search
        ' term.
        txtSearch.Text = ""
        RefreshDispatched()
    End Sub
    Private Sub btnAttachments_Click(sender As Object, e As EventArgs) Handles btnAttachments.Click
        ' AttCode must be set before the dialog opens. The form is closed and then shown modally,
        ' and the attachment list is reloaded after the dialog returns.
        AttCode = "DELIVERY"
        frmAttachments.Close()
        frmAttachments.ShowDialog()
        GetRecordAttachments()
    End Sub

    Private Sub dgvBatches_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvBatches.CellContentClick

    End Sub

    Private Sub tabDeliver_Click(sender As Object, e As EventArgs) Handles tabDeliver.Click

    End Sub
End Class
