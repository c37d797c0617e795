' Lookup and display routines for the order-processing form. Each routine opens its own OleDb
' connection with ValdaviaDBCS, fills a DataTable through an adapter, and copies the rows into
' form fields, captions or lists, then closes the connection. Every routine overwrites the shared
' SQL string, so it holds only the most recent query. The type-ahead searches for customers,
' parts, finishes and specifications all share the single lstRecList inside pnlRecList. The
' specification lookup reads FinishRecID and FinishFreeForm, so the finish must be resolved first,
' and CalculateJobValue uses PremiumPercent, which GetPremiumPercent sets.
Imports System.Data.OleDb
Partial Public Class frmOrderProcessing
    Inherits System.Windows.Forms.Form

#Region "Routines"

    ''' <summary>
    ''' Resolves the typed specification to its record, matching case-insensitively by lowering both
    ''' sides, and only among specifications of the current finish (FinishRecID is concatenated into
    ''' the SQL). When nothing matches, the ID fields are reset to 0 and the text fields to empty,
    ''' so later code sees no specification.
    ''' </summary>
    Private Sub GetSpecRecID()
        'GET SPEC RECORD ID
        SQL = "SELECT REC_ID, FREEFORM, NOTES, ID FROM SPECIFICATIONS WHERE " _
              & " LCASE(SPECIFICATION)=? AND FINISH_ID=" & FinishRecID

        Dim cnSpec As New OleDbConnection
        Dim daSpec As New OleDbDataAdapter
        Dim dsSpec As New DataTable

        cnSpec.ConnectionString = ValdaviaDBCS
        daSpec = New OleDbDataAdapter(SQL, cnSpec)
        ' OleDb parameters are positional: the "?" name is ignored and each value fills the next
        ' placeholder in the order it was added.
        daSpec.SelectCommand.Parameters.AddWithValue("?", LCase(txtSpecification.Text))
        daSpec.Fill(dsSpec)
        If dsSpec.Rows.Count > 0 Then
            SpecRecID = dsSpec.Rows(0).Item(0)
            ' Appending "" gives a String, so a null FREEFORM or NOTES column comes back as empty
            ' text.
            SpecFreeForm = dsSpec.Rows(0).Item(1) + ""
            txtSpecNotes.Text = dsSpec.Rows(0).Item(2) + ""
            ' The ID column, not REC_ID, is the key that GetSpecAtts uses to count attachments.
            SpecAttID = dsSpec.Rows(0).Item(3)
        Else
            SpecRecID = 0
            SpecFreeForm = ""
            txtSpecNotes.Text = ""
            SpecAttID = 0
        End If

        If dsSpec.Rows.Count > 0 Then
            SpecRecID = dsSpec.Rows(0).Item(0)
        Else
            SpecRecID = 0
        End If

        cnSpec.Close()
        cnSpec.Dispose()
        ' The finish free-form text goes on the first line and the specification text on the
        ' second, so with both empty the box holds just a line break.
        txtNadcapFreeForm.Text = FinishFreeForm & vbCrLf & SpecFreeForm

        ' This must run after SpecAttID is set above, because the attachment count is keyed on it.
        GetSpecAtts()
    End Sub

    ''' <summary>
    ''' Counts the REFERENCE_TABLE rows tagged SPECIFICATION for SpecAttID and shows the count in
    ''' the caption.
    ''' </summary>
    Private Sub GetSpecAtts()
        Dim cnT As New OleDbConnection
        Dim daT As New OleDbDataAdapter
        Dim dsT As New DataTable

        cnT.ConnectionString = ValdaviaDBCS
        SQL = "SELECT COUNT(ID) FROM REFERENCE_TABLE " _
            & "WHERE ATTCODE='SPECIFICATION' AND REC_ID=" & SpecAttID
        daT = New OleDbDataAdapter(SQL, cnT)
        daT.Fill(dsT)
        daT.Update(dsT)
        ' COUNT always returns exactly one row, so Rows(0) exists even when there are no
        ' attachments; the + 0 makes the value numeric.
        Dim attachmentCount As Short = dsT.Rows(0)(0) + 0

        ' For example, with 3 attachments the caption reads "Specification (3)" in blue and
        ' underlined, like a link. With 0 it reverts to plain black, and only the underline bit is
        ' masked off, so other font styles are kept.
        If attachmentCount > 0 Then
            lblSpecification.Text = "Specification (" & attachmentCount & ")"
            lblSpecification.ForeColor = Color.Blue
            lblSpecification.Font = New Font(lblSpecification.Font, FontStyle.Underline)
        Else
            lblSpecification.Text = "Specification"
            lblSpecification.ForeColor = Color.Black
            lblSpecification.Font = New Font(lblSpecification.Font, lblSpecification.Font.Style And Not FontStyle.Underline)
        End If
        cnT.Close()
        cnT.Dispose()
    End Sub

    ''' <summary>
    ''' Same pattern as GetSpecAtts, but keyed on DlbClkCustomer with ATTCODE 'CUSTOMER'.
    ''' </summary>
    Private Sub GetCustAtts()
        Dim cnT As New OleDbConnection
        Dim daT As New OleDbDataAdapter
        Dim dsT As New DataTable

        cnT.ConnectionString = ValdaviaDBCS
        SQL = "SELECT COUNT(ID) FROM REFERENCE_TABLE " _
            & "WHERE ATTCODE='CUSTOMER' AND REC_ID=" & DlbClkCustomer
        daT = New OleDbDataAdapter(SQL, cnT)
        daT.Fill(dsT)
        daT.Update(dsT)
        Dim attachmentCount As Short = dsT.Rows(0)(0) + 0

        If attachmentCount > 0 Then
            lblCustomer.Text = "Customer (" & attachmentCount & ")"
            lblCustomer.ForeColor = Color.Blue
            lblCustomer.Font = New Font(lblCustomer.Font, FontStyle.Underline)
        Else
            lblCustomer.Text = "Customer"
            lblCustomer.ForeColor = Color.Black
            lblCustomer.Font = New Font(lblCustomer.Font, lblCustomer.Font.Style And Not FontStyle.Underline)
        End If
        cnT.Close()
        cnT.Dispose()
    End Sub

    ''' <summary>
    ''' Same pattern, keyed on OrderID with ATTCODE 'ORDER'.
    ''' </summary>
    Private Sub GetOrdAtts()
        Dim cnT As New OleDbConnection
        Dim daT As New OleDbDataAdapter
        Dim dsT As New DataTable

        cnT.ConnectionString = ValdaviaDBCS
        SQL = "SELECT COUNT(ID) FROM REFERENCE_TABLE " _
            & "WHERE ATTCODE='ORDER' AND REC_ID=" & OrderID
        daT = New OleDbDataAdapter(SQL, cnT)
        daT.Fill(dsT)
        daT.Update(dsT)
        Dim attachmentCount As Short = dsT.Rows(0)(0) + 0

        If attachmentCount > 0 Then
            lblOrderNo.Text = "Order (" & attachmentCount & ")"
            lblOrderNo.ForeColor = Color.Blue
            lblOrderNo.Font = New Font(lblOrderNo.Font, FontStyle.Underline)
        Else
            lblOrderNo.Text = "Order"
            lblOrderNo.ForeColor = Color.Black
            lblOrderNo.Font = New Font(lblOrderNo.Font, lblOrderNo.Font.Style And Not FontStyle.Underline)
        End If
        cnT.Close()
        cnT.Dispose()
    End Sub

    ''' <summary>
    ''' Unlike the other attachment counts, the part count filters on the PART_ID column rather than
    ''' REC_ID.
    ''' </summary>
    Private Sub GetPartAtts()
        Dim cnT As New OleDbConnection
        Dim daT As New OleDbDataAdapter
        Dim dsT As New DataTable

        cnT.ConnectionString = ValdaviaDBCS
        SQL = "SELECT COUNT(ID) FROM REFERENCE_TABLE " _
            & "WHERE ATTCODE='PART' AND PART_ID=" & PartRecID
        daT = New OleDbDataAdapter(SQL, cnT)
        daT.Fill(dsT)
        daT.Update(dsT)
        Dim attachmentCount As Short = dsT.Rows(0)(0) + 0

        If attachmentCount > 0 Then
            lblPart.Text = "Part (" & attachmentCount & ")"
            lblPart.ForeColor = Color.Blue
            lblPart.Font = New Font(lblPart.Font, FontStyle.Underline)
        Else
            lblPart.Text = "Part"
            lblPart.ForeColor = Color.Black
            lblPart.Font = New Font(lblPart.Font, lblPart.Font.Style And Not FontStyle.Underline)
        End If
        cnT.Close()
        cnT.Dispose()
    End Sub

    ''' <summary>
    ''' Exact, case-insensitive match on the department name in the combo box. The DEPT column goes
    ''' to DeptCode and NOTES to DeptDesc; with no match, the ID is 0 and both strings are empty.
    ''' </summary>
    Private Sub GetDeptRecID()
        'GET DEPT RECORD ID
        SQL = "SELECT REC_ID, DEPT, NOTES FROM DEPARTMENTS WHERE " & _
              " LCASE(DEPT)=?"

        Dim cnDP As New OleDbConnection
        Dim daDP As New OleDbDataAdapter
        Dim dsDP As New DataTable

        cnDP.ConnectionString = ValdaviaDBCS
        daDP = New OleDbDataAdapter(SQL, cnDP)
        daDP.SelectCommand.Parameters.AddWithValue("?", LCase(cboDept.Text))
        daDP.Fill(dsDP)
        If dsDP.Rows.Count > 0 Then
            DeptRecID = dsDP.Rows(0).Item(0)
            DeptCode = dsDP.Rows(0).Item(1) + ""
            DeptDesc = dsDP.Rows(0).Item(2) + ""
        Else
            DeptRecID = 0
            DeptCode = ""
            DeptDesc = ""
        End If
        cnDP.Close()
        cnDP.Dispose()
    End Sub

    ''' <summary>
    ''' Fills the drop-down list with customer names for the typed text; empty text just hides the
    ''' list.
    ''' </summary>
    Private Sub GetCustomers()
        lstRecList.Items.Clear()
        If txtCustomer.Text = "" Then
            pnlRecList.Visible = False
            Exit Sub
        End If

        If chkAnyPartOfName.Checked = True Then
            ' In Access SQL, a nonzero INSTR position counts as true, so any name containing the
            ' typed text matches.
            SQL = "SELECT DISTINCT(COMPANY_NAME) FROM COMPANIES " _
                & "WHERE COMPANY_TYPE='CUSTOMER' AND INSTR(COMPANY_NAME," _
                & "?) " _
                & "ORDER BY COMPANY_NAME"
        Else
            ' Prefix mode compares only as many leading characters as were typed; for example,
            ' typing "ACM" (3 characters) compares LEFT(UCASE(COMPANY_NAME),3) with the typed
            ' text.
            SQL = "SELECT DISTINCT(COMPANY_NAME) FROM COMPANIES " _
                   & "WHERE COMPANY_TYPE='CUSTOMER' AND LEFT(UCASE(" _
                   & "COMPANY_NAME)," & Len(txtCustomer.Text) _
                   & ")=? ORDER BY COMPANY_NAME"
        End If
        ' "*" replaces either query with the full customer list, which has no placeholder; that is
        ' why the parameter below is added only for other text.
        If txtCustomer.Text = "*" Then
            SQL = "SELECT DISTINCT(COMPANY_NAME) FROM COMPANIES " _
                       & "WHERE COMPANY_TYPE='CUSTOMER' " _
                       & "ORDER BY COMPANY_NAME"
        End If


        Dim cnCus As New OleDbConnection
        Dim daCus As New OleDbDataAdapter
        Dim dsCus As New DataTable

        cnCus.ConnectionString = ValdaviaDBCS
        daCus = New OleDbDataAdapter(SQL, cnCus)
        If txtCustomer.Text <> "*" Then
            daCus.SelectCommand.Parameters.AddWithValue("?", txtCustomer.Text)
        End If
        daCus.Fill(dsCus)
        If dsCus.Rows.Count > 0 Then
            pnlRecList.Visible = True
        Else
            pnlRecList.Visible = False
        End If
        ' Rows are allowed 20 pixels each, so 4 matches give a height of 80, and 10 or more are
        ' capped at 200. No matches gives height 0 and a hidden panel.
        If dsCus.Rows.Count < 10 Then
            pnlRecList.Height = dsCus.Rows.Count * 20
        Else
            pnlRecList.Height = 200
        End If

        For I As Integer = 0 To dsCus.Rows.Count - 1
            lstRecList.Items.Add(dsCus.Rows(I).Item(0) + "")
        Next
        cnCus.Close()
        cnCus.Dispose()
    End Sub

    ''' <summary>
    ''' Lists parts for the current company (CoyRecID) whose number, name or reference contains the
    ''' typed text. The list shows part number and name.
    ''' </summary>
    Private Sub GetParts()
        lstRecList.Items.Clear()
        If txtPart.Text = "" Then
            pnlRecList.Visible = False
            Exit Sub
        End If

        Dim SortField As String
        ' SortByPartNo = 1 sorts by PART_NO; any other value sorts by PART_NAME.
        If SortByPartNo = 1 Then
            SortField = " PART_NO "
        Else
            SortField = " PART_NAME "
        End If

        If chkUniversalParts.Checked = True Then
            ' Parts whose SETTINGS has '1' in its fifth character are excluded. The universal
            ' option also includes parts with COY_ID=0 alongside the company's own.
            SQL = "SELECT PART_REF, PART_NO, PART_NAME FROM PARTS WHERE " _
                  & " MID(SETTINGS,5,1)<>'1' AND " _
                  & " (COY_ID=0 OR COY_ID=" & CoyRecID & ") AND (INSTR(PART_NO,?) OR " _
                  & "  INSTR(PART_NAME,?) OR  " _
                  & " INSTR(PART_REF,?)) " _
                  & "ORDER BY " & SortField
            If txtPart.Text = "*" Then
                SQL = "SELECT PART_REF, PART_NO, PART_NAME FROM PARTS WHERE " _
                      & "MID(SETTINGS,5,1)<>'1' AND " _
                      & "(COY_ID=0 OR COY_ID=" & CoyRecID & ") " _
                      & "ORDER BY " & SortField
            End If
        Else
            SQL = "SELECT PART_REF, PART_NO, PART_NAME FROM PARTS WHERE " _
                  & " MID(SETTINGS,5,1)<>'1' AND " _
                  & " COY_ID=" & CoyRecID & " AND (INSTR(PART_NO,?) OR " _
                  & "  INSTR(PART_NAME,?) OR  " _
                  & " INSTR(PART_REF,?)) " _
                  & "ORDER BY " & SortField
            If txtPart.Text = "*" Then
                SQL = "SELECT PART_REF, PART_NO, PART_NAME FROM PARTS WHERE " _
                      & "MID(SETTINGS,5,1)<>'1' AND " _
                      & "COY_ID=" & CoyRecID & " " _
                      & "ORDER BY " & SortField
            End If
        End If


        Dim cnPart As New OleDbConnection
        Dim daPart As New OleDbDataAdapter
        Dim dsPart As New DataTable

        cnPart.ConnectionString = ValdaviaDBCS
        daPart = New OleDbDataAdapter(SQL, cnPart)
        ' Three placeholders (number, name, reference) each need the same text bound, in that
        ' order; the "*" queries have none.
        If txtPart.Text <> "*" Then
            daPart.SelectCommand.Parameters.AddWithValue("?", txtPart.Text)
            daPart.SelectCommand.Parameters.AddWithValue("?", txtPart.Text)
            daPart.SelectCommand.Parameters.AddWithValue("?", txtPart.Text)
        End If
        daPart.Fill(dsPart)
        If dsPart.Rows.Count > 0 Then
            pnlRecList.Visible = True
        Else
            pnlRecList.Visible = False
        End If
        If dsPart.Rows.Count < 10 Then
            pnlRecList.Height = dsPart.Rows.Count * 20
        Else
            pnlRecList.Height = 200
        End If

        For I As Integer = 0 To dsPart.Rows.Count - 1
            lstRecList.Items.Add(dsPart.Rows(I).Item(1) + " " + dsPart.Rows(I).Item(2))
        Next
        cnPart.Close()
        cnPart.Dispose()
    End Sub

    ''' <summary>
    ''' Loads every distinct non-empty POC value from all parts into the combo box, with no filter
    ''' by company or part.
    ''' </summary>
    Private Sub GetPOC()
        cboPOC.Items.Clear()
        SQL = "SELECT DISTINCT(POC) FROM PARTS " _
        & "WHERE LEN(POC)>0"
        Dim cnPOC As New OleDbConnection
        Dim daPOC As New OleDbDataAdapter
        Dim dsPOC As New DataTable

        cnPOC.ConnectionString = ValdaviaDBCS
        daPOC = New OleDbDataAdapter(SQL, cnPOC)
        daPOC.Fill(dsPOC)
        If dsPOC.Rows.Count > 0 Then
            For I As Integer = 0 To dsPOC.Rows.Count - 1
                cboPOC.Items.Add(dsPOC.Rows(I).Item(0) + "")
            Next
        End If
        cnPOC.Close()
        cnPOC.Dispose()
    End Sub

    ''' <summary>
    ''' Searches master finishes only (MASTER_ID=0) by code or description, showing "FINISH
    ''' FINISH_DESC" in the list.
    ''' </summary>
    Private Sub GetFinish()
        lstRecList.Items.Clear()
        If txtFinish.Text = "" Then
            pnlRecList.Visible = False
        Else
            SQL = "SELECT FINISH & ' ' & FINISH_DESC FROM FINISH " _
                 & " WHERE MASTER_ID=0 AND (INSTR(FINISH,?) OR  " _
                 & " INSTR(FINISH_DESC,?)) ORDER BY FINISH "

            Dim cnF As New OleDbConnection
            Dim daF As New OleDbDataAdapter
            Dim dsF As New DataTable

            cnF.ConnectionString = ValdaviaDBCS
            daF = New OleDbDataAdapter(SQL, cnF)
            daF.SelectCommand.Parameters.AddWithValue("?", txtFinish.Text)
            daF.SelectCommand.Parameters.AddWithValue("?", txtFinish.Text)
            daF.Fill(dsF)
            If dsF.Rows.Count > 0 Then
                pnlRecList.Visible = True
            Else
                pnlRecList.Visible = False
            End If

            If dsF.Rows.Count < 10 Then
                pnlRecList.Height = dsF.Rows.Count * 20
            Else
                pnlRecList.Height = 200
            End If

            For I As Integer = 0 To dsF.Rows.Count - 1
                lstRecList.Items.Add(dsF.Rows(I).Item(0) + "")
            Next
            cnF.Close()
            cnF.Dispose()
        End If
        ' The free-form texts are cleared on every call, even when the search text is empty, so
        ' editing the finish discards the combined free-form text until a specification is
        ' resolved again.
        FinishFreeForm = ""
        SpecFreeForm = ""
        txtNadcapFreeForm.Text = ""
    End Sub

    ''' <summary>
    ''' Substring search on specification names, restricted to the current finish via FinishRecID.
    ''' </summary>
    Private Sub GetSpecifications()
        lstRecList.Items.Clear()
        If txtSpecification.Text = "" Then
            pnlRecList.Visible = False
            Exit Sub
        End If

        SQL = "SELECT SPECIFICATION FROM SPECIFICATIONS " _
             & " WHERE INSTR(SPECIFICATION,?) AND FINISH_ID=" & FinishRecID & " ORDER BY SPECIFICATION "

        Dim cnS As New OleDbConnection
        Dim daS As New OleDbDataAdapter
        Dim dsS As New DataTable

        cnS.ConnectionString = ValdaviaDBCS
        daS = New OleDbDataAdapter(SQL, cnS)
        daS.SelectCommand.Parameters.AddWithValue("?", txtSpecification.Text)
        daS.Fill(dsS)
        If dsS.Rows.Count > 0 Then
            pnlRecList.Visible = True
        Else
            pnlRecList.Visible = False
        End If

        If dsS.Rows.Count < 10 Then
            pnlRecList.Height = dsS.Rows.Count * 20
        Else
            pnlRecList.Height = 200
        End If

        For I As Integer = 0 To dsS.Rows.Count - 1
            lstRecList.Items.Add(dsS.Rows(I).Item(0) + "")
        Next
        cnS.Close()
        cnS.Dispose()

    End Sub

    ''' <summary>
    ''' REC_ID&gt;0 leaves out department record 0. When exactly one department exists, it is also
    ''' preselected as the combo text.
    ''' </summary>
    Private Sub GetDepts()
        cboDept.Items.Clear()
        SQL = "SELECT DISTINCT(DEPT) FROM DEPARTMENTS " _
        & "WHERE LEN(DEPT)>0 AND REC_ID>0"
        Dim cnK As New OleDbConnection
        Dim daK As New OleDbDataAdapter
        Dim dsK As New DataTable

        cnK.ConnectionString = ValdaviaDBCS
        daK = New OleDbDataAdapter(SQL, cnK)
        daK.Fill(dsK)
        If dsK.Rows.Count > 0 Then
            If dsK.Rows.Count = 1 Then
                cboDept.Text = dsK.Rows(0).Item(0) + ""
            End If
            For I As Integer = 0 To dsK.Rows.Count - 1
                cboDept.Items.Add(dsK.Rows(I).Item(0) + "")
            Next
        End If
        cnK.Close()
        cnK.Dispose()
    End Sub

    ''' <summary>
    ''' Loads the jobs linked to MJCRecID into the grid. The comma joins are inner joins, so a job
    ''' appears only if its sales order, part, finish, department and specification rows all exist.
    ''' </summary>
    Private Sub GetMJCJobs()
        SQL = "SELECT J.ID, J.JOB_NO, O.ORDER_NO, P.PART_REF, " _
              & " P.PART_NO, P.PART_NAME, J.ORDER_QTY, " _
              & " J.TEXT_QTY, J.PROCESSED_QTY, J.UNITS, " _
              & "J.PRICE, J.PRICE_PER, F.FINISH & ' ' & F.FINISH_DESC AS 'FINISH', " _
              & " S.SPECIFICATION, D.DEPT, J.BATCH_NO, " _
              & "J.SERIAL_NO, J.RELEASE_NO, J.TEXT_LINE1, " _
              & "J.TEXT_LINE2, J.TEXT_LINE3, J.TEXT_LINE4, " _
              & "J.TEXT_LINE5, J.TEXT_LINE6, J.DATE_REQ, " _
              & "J.DATE_SCHEDULED, J.PRIORITY_TEXT, J.DATE_COMPLETE, " _
              & " J.DELAYED,  P.SUBSTRATE,  J.FOC " _
              & " FROM  JOBS J, ORDERS O, FINISH F, PARTS P, SPECIFICATIONS S, DEPARTMENTS D " _
              & " WHERE  " _
              & " J.ORDER_ID=O.REC_ID AND O.ORDER_TYPE='SALES' " _
              & " AND J.PART_ID=P.REC_ID AND J.FINISH_ID=F.REC_ID" _
              & " AND J.DEPT_ID=D.REC_ID AND J.SPECIFICATION_ID=S.REC_ID " _
              & " AND J.MJC=" & MJCRecID

        Dim CNMJCJOB As New OleDbConnection
        Dim DAMJCJOB As New OleDbDataAdapter
        Dim DSMJCJOB As New DataTable

        CNMJCJOB.ConnectionString = ValdaviaDBCS
        CNMJCJOB.Open()
        DAMJCJOB = New OleDbDataAdapter(SQL, CNMJCJOB)
        DAMJCJOB.Fill(DSMJCJOB)
        dgvMJCJobs.DataSource = DSMJCJOB
        CNMJCJOB.Close() : CNMJCJOB.Dispose()

        ' Column indexes follow the SELECT order. Index 0 is J.ID, kept but hidden; index 5 is
        ' PART_NAME, the widest; indexes 22 onward (TEXT_LINE5 and later) keep the grid's default
        ' width.
        dgvMJCJobs.Columns.Item(0).Visible = False
        dgvMJCJobs.Columns.Item(1).Width = 60
        dgvMJCJobs.Columns.Item(2).Width = 60
        dgvMJCJobs.Columns.Item(3).Width = 100
        dgvMJCJobs.Columns.Item(4).Width = 100
        dgvMJCJobs.Columns.Item(5).Width = 200
        dgvMJCJobs.Columns.Item(6).Width = 60
        dgvMJCJobs.Columns.Item(7).Width = 60
        dgvMJCJobs.Columns.Item(8).Width = 60
        dgvMJCJobs.Columns.Item(9).Width = 60
        dgvMJCJobs.Columns.Item(10).Width = 60
        dgvMJCJobs.Columns.Item(11).Width = 60
        dgvMJCJobs.Columns.Item(12).Width = 60
        dgvMJCJobs.Columns.Item(13).Width = 60
        dgvMJCJobs.Columns.Item(14).Width = 60
        dgvMJCJobs.Columns.Item(15).Width = 60
        dgvMJCJobs.Columns.Item(16).Width = 60
        dgvMJCJobs.Columns.Item(17).Width = 60
        dgvMJCJobs.Columns.Item(18).Width = 60
        dgvMJCJobs.Columns.Item(19).Width = 60
        dgvMJCJobs.Columns.Item(20).Width = 60
        dgvMJCJobs.Columns.Item(21).Width = 60

    End Sub

    ''' <summary>
    ''' Fills the delay-reason combo with the distinct non-empty DELAYED values already used on
    ''' jobs, skipping any that begin with "DELETED".
    ''' </summary>
    Private Sub GetDelayed()
        SQL = "SELECT DISTINCT(DELAYED) FROM JOBS WHERE " _
        & " LEFT(DELAYED,7)<>'DELETED' AND LEN(DELAYED)>0"
        cboDelayed.Items.Clear()

        Dim cnD As New OleDbConnection
        Dim daD As New OleDbDataAdapter
        Dim dsD As New DataTable

        cnD.ConnectionString = ValdaviaDBCS
        daD = New OleDbDataAdapter(SQL, cnD)
        daD.Fill(dsD)
        If dsD.Rows.Count > 0 Then

            For I As Integer = 0 To dsD.Rows.Count - 1
                cboDelayed.Items.Add(dsD.Rows(I).Item(0) + "")
            Next
        End If
        cnD.Close()
        cnD.Dispose()
    End Sub

    ''' <summary>
    ''' Reads the premium percentage (VAL3) for the TURNAROUND entry named by the selected urgency;
    ''' when none matches, it is 0.
    ''' </summary>
    Private Sub GetPremiumPercent()
        SQL = "SELECT VAL3 FROM REFERENCE_TABLE WHERE " _
              & " REF_TYPE='TURNAROUND' AND REF_NAME=?"

        Dim cnU As New OleDbConnection
        Dim daU As New OleDbDataAdapter
        Dim dsS As New DataTable

        cnU.ConnectionString = ValdaviaDBCS
        daU = New OleDbDataAdapter(SQL, cnU)
        daU.SelectCommand.Parameters.AddWithValue("?", cboUrgency.Text)
        daU.Fill(dsS)
        If dsS.Rows.Count > 0 Then
            PremiumPercent = dsS.Rows(0).Item(0)
        Else
            PremiumPercent = 0
        End If
        cnU.Close()
        cnU.Dispose()
    End Sub

    ''' <summary>
    ''' Computes the job value as price × quantity / price-per; for example, price 12.50, quantity
    ''' 40 and price-per 10 give 12.5 × 4 = 50.00. Processed value is the same formula with the
    ''' processed quantity.
    ''' </summary>
    Private Sub CalculateJobValue()
        Dim JobProcVal As Single = 0
        JobValue = 0

        ' Val returns 0 for non-numeric text and yields a Double, so a price-per of 0 produces
        ' infinity or NaN rather than an exception.
        JobValue = Val(txtPrice.Text) * (Val(txtOrderQty.Text) / Val(txtPricePer.Text))
        JobProcVal = Val(txtPrice.Text) * (Val(txtProcessedQty.Text) / Val(txtPricePer.Text))

        'CALCULATE CHANGES FOR PRINTING ON INVOICE
        Dim AOGPrice As Single = 0
        ' The premium is per unit and shown separately; it is not added to JobValue. For example,
        ' price 20 at 25% gives 20 × 0.01 × 25 = 5.00.
        If PremiumPercent > 0 And Val(txtPrice.Text) > 0 Then
            AOGPrice = Val(txtPrice.Text) * 0.01 * PremiumPercent
            ' "0.00##" shows two to four decimals: 5 becomes "5.00" and 1.2345 stays "1.2345".
            txtAOGPrice.Text = Format(AOGPrice, "0.00##")
            txtAOGPrice.Visible = True
            lblPremium.Visible = True
            lblPercent.Visible = True
        Else
            txtAOGPrice.Visible = False
            lblPremium.Visible = False
            lblPercent.Visible = False
            txtAOGPrice.Text = "0.00"
        End If

        'TEST FOR FOC/MJC/MOQ
        If chkMinJobCharge.Checked = True Then
            ' A minimum job charge bills the unit price once, whatever the quantity. FOC and
            ' minimum order charge are tested afterwards, so either of them overrides this to
            ' zero.
            JobValue = Val(txtPrice.Text)
            JobProcVal = 0
        End If

        If chkFOC.Checked = True Then
            JobValue = 0
            JobProcVal = 0
        End If

        If chkMinOrderCharge.Checked = True Then
            JobValue = 0
            JobProcVal = 0
        End If

        txtProcessedVal.Text = Format(JobProcVal, "0.00##")
        txtJobValue.Text = Format(JobValue, "0.00##")

    End Sub

#End Region
End Class
