' Handles the chemical products, process solutions, solution chemistry and tanks parts of the
' form, moving values between grids, input controls and an OLE DB database. Selection routines
' copy the current grid row into the controls and store its key in form-level fields such as
' PRecID, SRecID, PCID and TnRecID. Save handlers then use those fields to choose between an
' INSERT and an UPDATE, a zero key meaning a new record. Add routines take the next REC_ID as the
' table's maximum plus one. Every method opens its own short-lived connection from ValdaviaDBCS;
' text goes in as positional ? parameters while keys and numbers are joined into the SQL.
Imports System.Data.OleDb

Partial Public Class frmChemical
    Inherits Form

    ''' <summary>
    ''' Copies the current tank grid row into the tank controls by column position: 0 key, 1 name, 2
    ''' solution, 3 process, 4 department, 5 type, 6 to 9 volume, length, width and height, 10
    ''' notes. The grid's column order must match these indexes. Appending "" to a text cell turns a
    ''' database null into empty text.
    ''' </summary>
    Private Sub TankSelected()
        TnRecID = dgvTanks.CurrentRow.Cells(0).Value
        txtTankName.Text = dgvTanks.CurrentRow.Cells(1).Value + ""
        cboSolution.Text = dgvTanks.CurrentRow.Cells(2).Value + ""
        cboProcess.Text = dgvTanks.CurrentRow.Cells(3).Value + ""
        cboDept.Text = dgvTanks.CurrentRow.Cells(4).Value + ""
        cboTankType.Text = dgvTanks.CurrentRow.Cells(5).Value + ""
        txtVolume.Text = dgvTanks.CurrentRow.Cells(6).Value
        txtLength.Text = dgvTanks.CurrentRow.Cells(7).Value
        txtWidth.Text = dgvTanks.CurrentRow.Cells(8).Value
        txtHeight.Text = dgvTanks.CurrentRow.Cells(9).Value
        txtTankNotes.Text = dgvTanks.CurrentRow.Cells(10).Value + ""

    End Sub
    ''' <summary>
    ''' Puts the tank editor back to the new-record state. TnRecID becomes 0, and the size fields
    ''' get "0" rather than empty text so that Val reads them as 0.
    ''' </summary>
    Private Sub ResetTanks()
        TnRecID = 0
        txtTankName.Text = ""
        cboSolution.Text = ""
        cboProcess.Text = ""
        cboDept.Text = ""
        cboTankType.Text = ""
        txtVolume.Text = "0"
        txtLength.Text = "0"
        txtWidth.Text = "0"
        txtHeight.Text = "0"
        txtTankNotes.Text = ""

    End Sub
    ''' <summary>
    ''' Rebinds the chemistry grid to the rows of PROCESS_CHEMISTRY for solution SRecID, joined to
    ''' REFERENCE_TABLE for the chemical name. Then it clears the chemistry editor. With SRecID at 0
    ''' the filter is SOLUTION_ID=0.
    ''' </summary>
    Private Sub RefreshSolutionChemistry()
        Dim SQL As String = ""
        SQL = "SELECT C.ID, R.REF_NAME AS 'SOLUTION CHEMISTRY', C.OUTER_MIN AS 'OMN', C.SHOP_MIN AS 'IMN',  " &
            "C.SHOP_MAX AS 'IMX', C.OUTER_MAX AS 'OMX', C.UNITS AS 'UNIT', C.NOTES FROM  PROCESS_CHEMISTRY C, " &
            "REFERENCE_TABLE R WHERE  R.REF_TYPE='CHEMICAL' AND C.PRODUCT_ID=R.ID AND  C.SOLUTION_ID=" & SRecID &
            " ORDER BY R.REF_NAME "
        Dim prCn As New OleDb.OleDbConnection
        Dim prDa As New OleDb.OleDbDataAdapter
        Dim prDs As New DataTable
        prCn.ConnectionString = ValdaviaDBCS
        prCn.Open()
        prDa = New OleDb.OleDbDataAdapter(SQL, prCn)
        prDa.Fill(prDs)
        dgvSolutionChemistry.DataSource = prDs
        prCn.Close()
        prCn.Dispose()
        ' Column styling must follow the DataSource assignment, because the columns are generated
        ' when the table is bound. Indexes follow the SELECT list: 0 ID and 7 NOTES hidden, 2 to 5
        ' the outer and shop minimum and maximum, 6 units.
        dgvSolutionChemistry.Columns(0).Visible = False
        dgvSolutionChemistry.Columns(1).Width = 250
        dgvSolutionChemistry.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgvSolutionChemistry.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgvSolutionChemistry.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgvSolutionChemistry.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgvSolutionChemistry.Columns(2).Width = 50
        dgvSolutionChemistry.Columns(3).Width = 50
        dgvSolutionChemistry.Columns(4).Width = 50
        dgvSolutionChemistry.Columns(5).Width = 50
        dgvSolutionChemistry.Columns(6).Width = 75
        dgvSolutionChemistry.Columns(7).Visible = False

        ' Emptying the editor here keeps values from an earlier chemistry row out of the next save
        ' for a different solution.
        cboRangeUnits.Text = ""
        txtMnIR.Text = "0"
        txtMnOR.Text = "0"
        txtMxIR.Text = "0"
        txtMxOR.Text = "0"
        txtProcessChemistryNotes.Text = ""
        cboChemical.Text = ""

    End Sub

    ''' <summary>
    ''' Loads the selected product row: cell 0 key, 1 name, 2 notes, 3 linked supplied-product ID, 4
    ''' the EC list text (stored in REF_TEXT), 5 the CAS text (stored in REF_FILE). Enabling delete
    ''' here pairs with ResetProducts disabling it, so the delete button is only available after a
    ''' product has been selected.
    ''' </summary>
    Private Sub ProductSelected()
        PRecID = dgvProducts.CurrentRow.Cells(0).Value
        txtProductName.Text = dgvProducts.CurrentRow.Cells(1).Value + ""
        txtProductNotes.Text = dgvProducts.CurrentRow.Cells(2).Value + ""
        LinkedProductID = dgvProducts.CurrentRow.Cells(3).Value
        btnDeleteProduct.Enabled = True
        txtECList.Text = dgvProducts.CurrentRow.Cells(4).Value + ""
        txtCAS.Text = dgvProducts.CurrentRow.Cells(5).Value + ""
        ' Runs last because it reads the LinkedProductID that was just set.
        GetLinkedProductName()
    End Sub

    ''' <summary>
    ''' Inserts a new CHEMICAL row into REFERENCE_TABLE and leaves its new REC_ID in PRecID. The
    ''' linked product ID comes from LinkedProductID, so GetLinkedProductID must run first.
    ''' </summary>
    Private Sub AddProduct()
        Dim SQL As String = "SELECT MAX(REC_ID) FROM REFERENCE_TABLE WHERE REF_TYPE='CHEMICAL'"
        Dim prCn As New OleDb.OleDbConnection
        Dim prDa As New OleDb.OleDbDataAdapter
        Dim prDs As New DataTable
        prCn.ConnectionString = ValdaviaDBCS
        prDa = New OleDb.OleDbDataAdapter(SQL, prCn)
        prDa.Fill(prDs)
        ' MAX over no matching rows returns one null row, so the first chemical gets 1; otherwise
        ' the maximum plus one is used, e.g. a maximum of 41 gives 42.
        If prDs.Rows(0)(0) Is DBNull.Value Then
            PRecID = 1
        ElseIf prDs.Rows.Count > 0 Then
            PRecID = prDs.Rows(0)(0) + 1
        Else
            PRecID = 1
        End If

        SQL = "INSERT INTO REFERENCE_TABLE(REC_ID, REF_NAME, NOTES, REF_TYPE, PART_ID, REF_TEXT, REF_FILE) " &
        "VALUES(" & PRecID & ", ?, ?, " &
        "'CHEMICAL', " & LinkedProductID & ", ?, ?)"

        ' OLE DB binds ? placeholders by position and ignores the names, so the four AddWithValue
        ' calls must stay in the same order as the ? marks: name, notes, EC list, CAS. Fill is the
        ' call that runs the INSERT; the adapter opens and closes the connection itself.
        prDa = New OleDb.OleDbDataAdapter(SQL, prCn)
        prDa.SelectCommand.Parameters.AddWithValue("@REF_NAME", txtProductName.Text)
        prDa.SelectCommand.Parameters.AddWithValue("@NOTES", txtProductNotes.Text)
        prDa.SelectCommand.Parameters.AddWithValue("@REF_TEXT", txtECList.Text)
        prDa.SelectCommand.Parameters.AddWithValue("@REF_FILE", txtCAS.Text)
        prDa.Fill(prDs)
        prDa.Update(prDs)
        prCn.Close()
        prCn.Dispose()

    End Sub

    ''' <summary>
    ''' Shows the name of the supplied product whose ID is LinkedProductID in cboProducts, or
    ''' "[NONE]" when no row has that ID, for example when the ID is 0.
    ''' </summary>
    Private Sub GetLinkedProductName()
        Dim SQL As String = ""
        SQL = "SELECT PRODUCT_NAME FROM SUPPLIED_PRODUCTS WHERE ID=" & LinkedProductID
        Dim prCn As New OleDb.OleDbConnection
        Dim prDa As New OleDb.OleDbDataAdapter
        Dim prDs As New DataTable
        prCn.ConnectionString = ValdaviaDBCS
        prCn.Open()
        prDa = New OleDb.OleDbDataAdapter(SQL, prCn)
        prDa.Fill(prDs)
        If prDs.Rows.Count > 0 Then
            cboProducts.Text = prDs.Rows(0)(0) + ""
        Else
            cboProducts.Text = "[NONE]"
        End If

        prCn.Close()
        prCn.Dispose()

    End Sub
    ''' <summary>
    ''' Reverse of GetLinkedProductName: looks up the supplied product whose name exactly matches
    ''' the cboProducts text and stores its ID in LinkedProductID. When several rows match, the
    ''' first one is used. When none match, including the "[NONE]" placeholder unless a product has
    ''' that name, the ID becomes 0.
    ''' </summary>
    Private Sub GetLinkedProductID()
        Dim SQL As String = ""
        SQL = "SELECT ID, REC_ID FROM SUPPLIED_PRODUCTS WHERE PRODUCT_NAME=?"
        Dim prCn As New OleDb.OleDbConnection
        Dim prDa As New OleDb.OleDbDataAdapter
        Dim prDs As New DataTable
        prCn.ConnectionString = ValdaviaDBCS
        prCn.Open()
        prDa = New OleDb.OleDbDataAdapter(SQL, prCn)
        prDa.SelectCommand.Parameters.AddWithValue("@PRODUCT_NAME", cboProducts.Text)
        prDa.Fill(prDs)
        If prDs.Rows.Count > 0 Then
            LinkedProductID = prDs.Rows(0)(0)
        Else
            LinkedProductID = 0
        End If

        prCn.Close()
        prCn.Dispose()

    End Sub
    ''' <summary>
    ''' Rewrites the chemical whose ID equals PRecID. The four ? values are bound by position in the
    ''' order listed below, while the linked product and the key are joined into the SQL text.
    ''' </summary>
    Private Sub UpdateProducts()
        Dim SQL As String

        Dim prCn As New OleDb.OleDbConnection
        Dim prDa As New OleDb.OleDbDataAdapter
        Dim prDs As New DataTable
        prCn.ConnectionString = ValdaviaDBCS
        SQL = "UPDATE REFERENCE_TABLE SET REF_NAME=?, NOTES=?, " & _
            " REF_TEXT=?, " & _
            " REF_FILE=?, " & _
            " PART_ID=" & LinkedProductID & " WHERE REF_TYPE='CHEMICAL' AND ID=" & PRecID
        prDa = New OleDb.OleDbDataAdapter(SQL, prCn)
        prDa.SelectCommand.Parameters.AddWithValue("@REF_NAME", txtProductName.Text)
        prDa.SelectCommand.Parameters.AddWithValue("@NOTES", txtProductNotes.Text)
        prDa.SelectCommand.Parameters.AddWithValue("@REF_TEXT", txtECList.Text)
        prDa.SelectCommand.Parameters.AddWithValue("@REF_FILE", txtCAS.Text)
        prDa.Fill(prDs)
        prDa.Update(prDs)
        prCn.Close()
        prCn.Dispose()

    End Sub

    ''' <summary>
    ''' Clears the product editor and sets PRecID to 0, so the next save inserts, before the two
    ''' lists are reloaded.
    ''' </summary>
    Private Sub ResetProducts()
        txtProductName.Text = ""
        txtProductNotes.Text = ""
        txtCAS.Text = ""
        txtECList.Text = ""
        PRecID = 0
        btnDeleteProduct.Enabled = False
        RefreshLinkedProducts()
        RefreshProducts()
    End Sub


    ''' <summary>
    ''' Saving needs a product name. The linked product ID is resolved from the combo box before
    ''' either branch, because both write LinkedProductID. A zero PRecID means no product is
    ''' selected, so a new row is inserted.
    ''' </summary>
    Private Sub btnSaveProduct_Click(sender As Object, e As EventArgs) Handles btnSaveProduct.Click
        If txtProductName.Text = "" Then
            MsgBox("You must have a name for this chemica!", MsgBoxStyle.Exclamation, "Chemical")
            txtProductName.Focus()
            Exit Sub
        End If

        GetLinkedProductID()
        If PRecID = 0 Then
            AddProduct()
        Else
            UpdateProducts()
        End If

        ResetProducts()
        GetChemicals()

    End Sub

    Private Sub btnResetProducts_Click(sender As Object, e As EventArgs) Handles btnResetProducts.Click
        ResetProducts()
    End Sub

    Private Sub btnDeleteProduct_Click(sender As Object, e As EventArgs) Handles btnDeleteProduct.Click
        ' Answering No leaves everything unchanged. Yes deletes the CHEMICAL row whose ID equals
        ' PRecID, the key of the product selected in ProductSelected.
        If MsgBox("Are you sure you want to delete the product named " & txtProductName.Text & "?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Delete Product?") = MsgBoxResult.No Then Exit Sub
        Dim SQL As String = ""
        Dim prCn As New OleDb.OleDbConnection
        Dim prDa As New OleDb.OleDbDataAdapter
        Dim prDs As New DataTable
        prCn.ConnectionString = ValdaviaDBCS

        SQL = "DELETE FROM REFERENCE_TABLE WHERE REF_TYPE='CHEMICAL' AND ID=" & PRecID

        prDa = New OleDb.OleDbDataAdapter(SQL, prCn)
        prDa.Fill(prDs)
        prDa.Update(prDs)
        prCn.Close()
        prCn.Dispose()
        ResetProducts()
        btnDeleteProduct.Enabled = False
    End Sub

    Private Sub btnExitProducts_Click(sender As Object, e As EventArgs) Handles btnExitProducts.Click
        ' The form is closed first and then disposed, so it cannot be shown again after this.
        Me.Close()
        Me.Dispose()

    End Sub

    Private Sub dgvSolution_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvSolution.CellClick
        ' Guards against an empty grid and against a row whose key cell is null, such as the blank
        ' new row, before SolutionSelected reads it.
        If dgvSolution.Rows.Count = 0 Then Exit Sub
        If dgvSolution.CurrentRow.Cells(0).Value Is DBNull.Value Then Exit Sub
        SolutionSelected()
    End Sub

    Private Sub btnResetSolutions_Click(sender As Object, e As EventArgs) Handles btnResetSolutions.Click
        ' Zeroing every key returns the solutions tab to the new-record state: the next save
        ' inserts. RefreshSolutionChemistry then runs with SRecID at 0.
        ClearTextBox(tabProcessSolutions)
        dgvSolutionChemistry.DataSource = Nothing
        CRecID = 0
        SRecID = 0
        txtSolutionName.Text = ""
        txtMinpH.Text = ""
        txtMaxpH.Text = ""
        txtMinTemp.Text = ""
        txtMaxTemp.Text = ""
        txtSolutionNotes.Text = ""
        PRecID = 0
        PCID = 0
        RefreshSolutions()
        RefreshSolutionChemistry()
    End Sub

    ''' <summary>
    ''' Inserts a PROCESS_SOLUTIONS row, using the maximum REC_ID plus one as the new key and
    ''' leaving it in SRecID. Val reads the leading number of a text, so "7.5 pH" gives 7.5 and
    ''' empty text gives 0. Invariant formatting writes the number with a dot as the decimal mark,
    ''' whatever the machine's regional settings.
    ''' </summary>
    Private Sub AddSolution()
        Dim SQL As String = "SELECT MAX(REC_ID) FROM PROCESS_SOLUTIONS"
        Dim prCn As New OleDb.OleDbConnection
        Dim prDa As New OleDb.OleDbDataAdapter
        Dim prDs As New DataTable
        prCn.ConnectionString = ValdaviaDBCS
        prDa = New OleDb.OleDbDataAdapter(SQL, prCn)
        prDa.Fill(prDs)
        If prDs.Rows(0)(0) Is DBNull.Value Then
            SRecID = 1
        ElseIf prDs.Rows.Count > 0 Then
            SRecID = prDs.Rows(0)(0) + 1
        Else
            SRecID = 1
        End If

        SQL = "INSERT INTO PROCESS_SOLUTIONS(REC_ID, SOLUTION, MIN_TEMP, MAX_TEMP, MIN_PH, MAX_PH, NOTES) " &
        "VALUES(" & SRecID & ", ?, " & Val(txtMinTemp.Text).ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
        Val(txtMaxTemp.Text).ToString(Globalization.CultureInfo.InvariantCulture) & ", " & Val(txtMinpH.Text).ToString(Globalization.CultureInfo.InvariantCulture) & ", " & Val(txtMaxpH.Text).ToString(Globalization.CultureInfo.InvariantCulture) & ", ?)"

        ' The two ? values are bound by position: solution name first, then notes.
        prDa = New OleDb.OleDbDataAdapter(SQL, prCn)
        prDa.SelectCommand.Parameters.AddWithValue("@SOLUTION", txtSolutionName.Text)
        prDa.SelectCommand.Parameters.AddWithValue("@NOTES", txtSolutionNotes.Text)
        prDa.Fill(prDs)
        prDa.Update(prDs)
        prCn.Close()
        prCn.Dispose()

    End Sub
    ''' <summary>
    ''' Rewrites the solution whose ID equals SRecID. The temperature and pH limits go into the SQL
    ''' as invariant-formatted numbers, and the name and notes go in as positional parameters.
    ''' </summary>
    Private Sub UpdateSolution()
        Dim SQL As String

        Dim prCn As New OleDb.OleDbConnection
        Dim prDa As New OleDb.OleDbDataAdapter
        Dim prDs As New DataTable
        prCn.ConnectionString = ValdaviaDBCS
        SQL = "UPDATE PROCESS_SOLUTIONS SET SOLUTION=?, MIN_TEMP=" & Val(txtMinTemp.Text).ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
            "MAX_TEMP=" & Val(txtMaxTemp.Text).ToString(Globalization.CultureInfo.InvariantCulture) & ",MIN_PH=" & Val(txtMinpH.Text).ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
            "MAX_PH=" & Val(txtMaxpH.Text).ToString(Globalization.CultureInfo.InvariantCulture) & ",  NOTES=? WHERE ID=" & SRecID
        prDa = New OleDb.OleDbDataAdapter(SQL, prCn)
        prDa.SelectCommand.Parameters.AddWithValue("@SOLUTION", txtSolutionName.Text)
        prDa.SelectCommand.Parameters.AddWithValue("@NOTES", txtSolutionNotes.Text)
        prDa.Fill(prDs)
        prDa.Update(prDs)
        prCn.Close()
        prCn.Dispose()

    End Sub

    Private Sub btnSaveSolution_Click(sender As Object, e As EventArgs) Handles btnSaveSolution.Click
        ' An empty name ends the save without a message.
        If txtSolutionName.Text = "" Then Exit Sub
        ReplaceIllegalChar(pnlSolution)

        If SRecID = 0 Then
            ' All selection keys are zeroed before the insert. AddSolution then sets SRecID to the
            ' new REC_ID, which is zeroed again so that the next save adds rather than overwrites.
            CRecID = 0
            SRecID = 0

            PRecID = 0
            PCID = 0
            AddSolution()
            SRecID = 0

            dgvSolutionChemistry.DataSource = Nothing
            txtSolutionName.Text = ""
            txtMinpH.Text = ""
            txtMaxpH.Text = ""
            txtMinTemp.Text = ""
            txtMaxTemp.Text = ""
            txtSolutionNotes.Text = ""
            RefreshSolutions()
            MsgBox("New Process Solution created. You will need to select the solution to add chemistry on the right.", MsgBoxStyle.Information, "Solution Created")
            Exit Sub
        End If

        ' A nonzero SRecID means an existing solution is selected, so it is updated in place and
        ' the chemistry panel is enabled for it.
        UpdateSolution()
        RefreshSolutions()
        pnlProcessChemistry.Enabled = True

    End Sub

    Private Sub dgvSolutionChemistry_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvSolutionChemistry.CellClick
        ' Same guards as the solution grid: no rows, or a null key in the clicked row, and the
        ' click is ignored.
        If dgvSolutionChemistry.Rows.Count = 0 Then Exit Sub
        If dgvSolutionChemistry.CurrentRow.Cells(0).Value Is DBNull.Value Then Exit Sub
        SolutionChemistrySelected()
    End Sub

    ''' <summary>
    ''' Both CRecID and PCID take the row's ID; UpdateProcessChemistry targets the row through PCID.
    ''' The cells map as follows: 2 outer minimum, 3 shop minimum, 4 shop maximum, 5 outer maximum.
    ''' Convert.ToString turns a null cell into empty text.
    ''' </summary>
    Private Sub SolutionChemistrySelected()
        CRecID = dgvSolutionChemistry.CurrentRow.Cells(0).Value
        PCID = CRecID

        cboChemical.Text = dgvSolutionChemistry.CurrentRow.Cells(1).Value + ""
        txtMnOR.Text = Convert.ToString(dgvSolutionChemistry.CurrentRow.Cells(2).Value)
        txtMnIR.Text = Convert.ToString(dgvSolutionChemistry.CurrentRow.Cells(3).Value)
        txtMxIR.Text = Convert.ToString(dgvSolutionChemistry.CurrentRow.Cells(4).Value)
        txtMxOR.Text = Convert.ToString(dgvSolutionChemistry.CurrentRow.Cells(5).Value)

        cboRangeUnits.Text = dgvSolutionChemistry.CurrentRow.Cells(6).Value + ""

        txtProcessChemistryNotes.Text = dgvSolutionChemistry.CurrentRow.Cells(7).Value + ""

    End Sub

    ''' <summary>
    ''' Resolves the chemical typed or chosen in cboChemical to a REFERENCE_TABLE ID of type PRODUCT
    ''' or CHEMICAL. Both sides are upper-cased, so "sulfuric acid" matches "SULFURIC ACID". When
    ''' several rows match, the first one returned is used.
    ''' </summary>
    Private Sub GetChemicalID()
        Dim SQL As String

        Dim prCn As New OleDb.OleDbConnection
        Dim prDa As New OleDb.OleDbDataAdapter
        Dim prDs As New DataTable
        prCn.ConnectionString = ValdaviaDBCS

        SQL = "SELECT ID FROM REFERENCE_TABLE WHERE (REF_TYPE='PRODUCT' OR REF_TYPE='CHEMICAL') AND " & _
         " UCASE(REF_NAME)=?"

        prDa = New OleDb.OleDbDataAdapter(SQL, prCn)
        prDa.SelectCommand.Parameters.AddWithValue("@REF_NAME", UCase(cboChemical.Text))
        prDa.Fill(prDs)
        If prDs.Rows.Count > 0 Then
            CID = prDs.Rows(0)(0)
        Else
            ' When nothing matches, CID is set to 0 so that nothing is saved with another chemical's ID.
            CID = 0
            MsgBox("Can not find this product in the database. Please select from selection or add in Chemicals tab then select from list")
        End If

        prCn.Close()
        prCn.Dispose()

    End Sub
    ''' <summary>
    ''' Adds a chemistry line that links solution SRecID to chemical CID, so SRecID must hold a
    ''' selected solution and GetChemicalID must have set CID. No ID column is supplied, so the new
    ''' row's ID is left to the table. The limit values follow the column order outer min, shop min,
    ''' shop max, outer max; units and notes are then bound by position.
    ''' </summary>
    Private Sub AddProcessChemistry()
        Dim SQL As String

        Dim prCn As New OleDb.OleDbConnection
        Dim prDa As New OleDb.OleDbDataAdapter
        Dim prDs As New DataTable
        prCn.ConnectionString = ValdaviaDBCS

        SQL = "INSERT INTO PROCESS_CHEMISTRY(SOLUTION_ID, PRODUCT_ID, OUTER_MIN, SHOP_MIN, " &
            " SHOP_MAX, OUTER_MAX, UNITS, NOTES) VALUES(" & SRecID & ", " & CID & ", " & Val(txtMnOR.Text).ToString(Globalization.CultureInfo.InvariantCulture) & ", " & Val(txtMnIR.Text).ToString(Globalization.CultureInfo.InvariantCulture) & "," &
            " " & Val(txtMxIR.Text).ToString(Globalization.CultureInfo.InvariantCulture) & ", " & Val(txtMxOR.Text).ToString(Globalization.CultureInfo.InvariantCulture) & ",?, ?)"
        prDa = New OleDb.OleDbDataAdapter(SQL, prCn)
        prDa.SelectCommand.Parameters.AddWithValue("@UNITS", cboRangeUnits.Text)
        prDa.SelectCommand.Parameters.AddWithValue("@NOTES", txtProcessChemistryNotes.Text)
        prDa.Fill(prDs)
        prDa.Update(prDs)
        prCn.Close()
        prCn.Dispose()

    End Sub

    ''' <summary>
    ''' Rewrites the chemistry row whose ID equals PCID, which SolutionChemistrySelected sets, with
    ''' the chemical CID and the four limits. Units and notes fill the two ? marks in that order.
    ''' </summary>
    Private Sub UpdateProcessChemistry()
        Dim SQL As String

        Dim prCn As New OleDb.OleDbConnection
        Dim prDa As New OleDb.OleDbDataAdapter
        Dim prDs As New DataTable
        prCn.ConnectionString = ValdaviaDBCS

        SQL = "UPDATE PROCESS_CHEMISTRY SET PRODUCT_ID=" & CID & ", OUTER_MIN = " & Val(txtMnOR.Text).ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
            "SHOP_MIN=" & Val(txtMnIR.Text).ToString(Globalization.CultureInfo.InvariantCulture) & ", SHOP_MAX=" & Val(txtMxIR.Text).ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
            "OUTER_MAX=" & Val(txtMxOR.Text).ToString(Globalization.CultureInfo.InvariantCulture) & ", UNITS=?, " &
            "NOTES=? WHERE ID=" & PCID

        prDa = New OleDb.OleDbDataAdapter(SQL, prCn)
        prDa.SelectCommand.Parameters.AddWithValue("@UNITS", cboRangeUnits.Text)
        prDa.SelectCommand.Parameters.AddWithValue("@NOTES", txtProcessChemistryNotes.Text)
        prDa.Fill(prDs)
        prDa.Update(prDs)
        prCn.Close()
        prCn.Dispose()

    End Sub

    ''' <summary>
    ''' Inserts a tank with REC_ID one more than the current maximum, or 1 when the table is empty.
    ''' The department, process and solution keys come from TnDpRecID, TnPrRecID and TnSoRecID, so
    ''' those must be set before the call. The sizes go through Val, so "120 L" is stored as 120.
    ''' </summary>
    Private Sub AddTank()
        Dim SQL As String = "SELECT MAX(REC_ID) FROM PROCESS_TANKS"
        Dim prCn As New OleDb.OleDbConnection
        Dim prDa As New OleDb.OleDbDataAdapter
        Dim prDs As New DataTable
        prCn.ConnectionString = ValdaviaDBCS
        prDa = New OleDb.OleDbDataAdapter(SQL, prCn)
        prDa.Fill(prDs)
        If prDs.Rows(0)(0) Is DBNull.Value Then
            TnRecID = 1
        ElseIf prDs.Rows.Count > 0 Then
            TnRecID = prDs.Rows(0)(0) + 1
        Else
            TnRecID = 1
        End If

        SQL = "INSERT INTO PROCESS_TANKS(REC_ID, TANK_NAME, DEPT_ID, PROCESS_ID, SOLUTION_ID, VOLUME, " &
            " LENGTH, WIDTH, HEIGHT, TANK_TYPE, NOTES) " & _
            "VALUES(" & TnRecID & ", ?, " & TnDpRecID & ", " & TnPrRecID & ", " & TnSoRecID & ", " &
            Val(txtVolume.Text) & ", " & Val(txtLength.Text) & ", " & Val(txtWidth.Text) & ", " & Val(txtHeight.Text) & ", " &
            "?, ?)"

        ' Parameter order must match the ? order in the SQL: tank name, then tank type, then
        ' notes.
        prDa = New OleDb.OleDbDataAdapter(SQL, prCn)
        prDa.SelectCommand.Parameters.AddWithValue("@TANK_NAME", txtTankName.Text)
        prDa.SelectCommand.Parameters.AddWithValue("@TANK_TYPE", cboTankType.Text)
        prDa.SelectCommand.Parameters.AddWithValue("@NOTES", txtTankNotes.Text)
        prDa.Fill(prDs)
        prDa.Update(prDs)
        prCn.Close()
        prCn.Dispose()

    End Sub
    ''' <summary>
    ''' Rewrites the tank whose REC_ID equals TnRecID with the current keys and sizes. The name,
    ''' type and notes are bound by position in that order.
    ''' </summary>
    Private Sub UpdateTank()
        Dim SQL As String

        Dim prCn As New OleDb.OleDbConnection
        Dim prDa As New OleDb.OleDbDataAdapter
        Dim prDs As New DataTable
        prCn.ConnectionString = ValdaviaDBCS
        SQL = "UPDATE PROCESS_TANKS SET TANK_NAME=?, DEPT_ID=" & TnDpRecID & ", " & _
            "PROCESS_ID=" & TnPrRecID & ",SOLUTION_ID=" & TnSoRecID & ", " & _
            "VOLUME=" & Val(txtVolume.Text) & ", LENGTH=" & Val(txtLength.Text) & ", " & _
            "WIDTH=" & Val(txtWidth.Text) & ", HEIGHT=" & Val(txtHeight.Text) & ", " & _
            "TANK_TYPE=?, NOTES=? WHERE REC_ID=" & TnRecID
        prDa = New OleDb.OleDbDataAdapter(SQL, prCn)
        prDa.SelectCommand.Parameters.AddWithValue("@TANK_NAME", txtTankName.Text)
        prDa.SelectCommand.Parameters.AddWithValue("@TANK_TYPE", cboTankType.Text)
        prDa.SelectCommand.Parameters.AddWithValue("@NOTES", txtTankNotes.Text)
        prDa.Fill(prDs)
        prDa.Update(prDs)
        prCn.Close()
        prCn.Dispose()

    End Sub

    ''' <summary>
    ''' Rebuilds the units dropdown from the distinct non-empty UNITS values already used in
    ''' PROCESS_CHEMISTRY. Clearing the list first keeps repeated calls from adding duplicate
    ''' entries. The LEN condition excludes empty strings, and null units are excluded as well
    ''' because the comparison is not true for them.
    ''' </summary>
    Private Sub GetChemicalUnits()
        cboRangeUnits.Items.Clear()
        Dim SQL As String

        Dim prCn As New OleDb.OleDbConnection
        Dim prDa As New OleDb.OleDbDataAdapter
        Dim prDs As New DataTable
        prCn.ConnectionString = ValdaviaDBCS

        SQL = "SELECT DISTINCT(UNITS) FROM PROCESS_CHEMISTRY WHERE LEN(UNITS)>=1"
        prDa = New OleDb.OleDbDataAdapter(SQL, prCn)
        prDa.Fill(prDs)

        If prDs.Rows.Count > 0 Then
            For i = 0 To prDs.Rows.Count - 1
                cboRangeUnits.Items.Add(prDs.Rows(i)(0) + "")
            Next
        End If

        prCn.Close()
        prCn.Dispose()

    End Sub
End Class
