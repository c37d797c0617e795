' Fills the chemical form's grids and combo boxes from the database and looks up record IDs for
' the names chosen in those combos. Every routine opens its own OleDb connection from the shared
' connection string, fills a DataTable and disposes the connection. The Load handler fixes the
' order: reference lists and grids first, then the next analysis number, analyst and printer
' settings. The ID lookups reset a shared field to 0 and set it only when a row matches. Grid
' columns are set by position, so each select list's column order and the index-based settings
' that follow must be changed together.
Partial Public Class frmChemical
    Inherits System.Windows.Forms.Form


#Region " Shared Routines "

    Private Sub RefreshLinkedProducts()
        ' Index 0 always becomes "[NONE]", so supplied products start at index 1, and
        ' LinkedProductID drops back to 0 until a product is picked again.
        cboProducts.Items.Clear()
        LinkedProductID = 0
        Dim Scmd As String = "SELECT DISTINCT(PRODUCT_NAME) FROM SUPPLIED_PRODUCTS ORDER BY PRODUCT_NAME"
        Dim DBC As New OleDb.OleDbConnection, DBA As New OleDb.OleDbDataAdapter, DTT As New DataTable

        DBC.ConnectionString = modValdavia.ValdaviaDBCS
        DBA = New OleDb.OleDbDataAdapter(Scmd, DBC)
        ' Fill opens and closes a closed connection itself, which is why this routine never calls
        ' Open.
        DBA.Fill(DTT)
        cboProducts.Items.Add("[NONE]")
        For I As Integer = 0 To DTT.Rows.Count - 1
            cboProducts.Items.Add((DTT.Rows(I).Item(0) + ""))
        Next

        DBC.Close()
        DBC.Dispose()

    End Sub

    Private Sub frmChemical_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Places the form at the top-left corner of its display area.
        Me.Top = 0
        Me.Left = 0

        ' RefreshSolutions leaves btnDeleteSolution and pnlProcessChemistry disabled until a
        ' solution row is picked.
        Call RefreshProducts()
        Call RefreshSolutions()
        Call GetChemicals()
        Call GetChemicalUnits()
        Call GetTankTypes()
        Call GetDepartments()
        Call GetProcesses()
        Call RefreshTanks()
        Call RefreshAnalysis()

        ' GetAnalysisNo runs after RefreshAnalysis, so the number shown is one past the highest
        ' already stored.
        txtAnalysisDate.Text = Now
        Call GetAnalysisNo()

        ' With no user and no login, the Windows account name is offered and can be edited;
        ' otherwise the current user is shown and locked.
        If User = "" And Login = False Then
            txtAnalyst.Enabled = True
            txtAnalyst.Text = Environment.UserName.ToString
        Else
            txtAnalyst.Text = User
            txtAnalyst.Enabled = False
        End If

        DocumentType = OutPutFile(10)

        GetPrinterSettings()
        Call RefreshLinkedProducts()
    End Sub
    Private Sub GetProcessRecID()

        ' Reset first so that a process name with no match leaves 0 rather than the previous
        ' lookup's ID.
        TnPrRecID = 0
        Dim SCmd As String = ""
        SCmd = "SELECT REC_ID FROM PROCESSES WHERE PROCESS_NAME=?"
        Dim dbc As New OleDb.OleDbConnection, dba As New OleDb.OleDbDataAdapter, dtt As New DataTable
        dbc.ConnectionString = ValdaviaDBCS
        dbc.Open()
        dba = New OleDb.OleDbDataAdapter(SCmd, dbc)
        ' OleDb parameters are positional, so the "?" name only marks the single placeholder.
        dba.SelectCommand.Parameters.AddWithValue("?", cboProcess.Text)
        dba.Fill(dtt)
        dbc.Close()
        dbc.Dispose()
        If dtt.Rows.Count > 0 Then
            ' If several processes share the name, the first returned row wins.
            TnPrRecID = dtt.Rows(0).Item(0)
        End If

    End Sub
    Private Sub GetAnalysisNo()

        Dim SCmd As String = ""
        SCmd = "SELECT MAX(ANALYSIS_NO) FROM CHEMICAL_ANALYSIS"
        Dim dbc As New OleDb.OleDbConnection, dba As New OleDb.OleDbDataAdapter, dtt As New DataTable
        dbc.ConnectionString = ValdaviaDBCS
        dba = New OleDb.OleDbDataAdapter(SCmd, dbc)
        dba.Fill(dtt)

        ' MAX over an empty table gives one row holding DBNull, which starts numbering at 1.
        If dtt.Rows(0).Item(0) Is DBNull.Value Then
            AnalysisNo = 1
        Else
            If dtt.Rows.Count > 0 Then
                AnalysisNo = dtt.Rows(0).Item(0) + 1
            Else
                AnalysisNo = 1
            End If
        End If

        ' Pads to five digits, e.g. a stored maximum of 41 becomes 42 and shows as "00042";
        ' numbers above 99999 show every digit.
        txtAnalysisNo.Text = Format(AnalysisNo, "00000")

    End Sub
    Private Sub GetDeptRecID()
        TnDpRecID = 0
        Dim SCmd As String = ""
        ' Matches the same "DEPT NOTES" string that GetDepartments puts into cboDept, so the combo
        ' text must equal that joined value exactly.
        SCmd = "SELECT REC_ID FROM DEPARTMENTS WHERE DEPT & ' ' & NOTES=?"
        Dim dbc As New OleDb.OleDbConnection, dba As New OleDb.OleDbDataAdapter, dtt As New DataTable
        dbc.ConnectionString = ValdaviaDBCS
        dbc.Open()
        dba = New OleDb.OleDbDataAdapter(SCmd, dbc)
        dba.SelectCommand.Parameters.AddWithValue("?", cboDept.Text)
        dba.Fill(dtt)
        dbc.Close()
        dbc.Dispose()
        If dtt.Rows.Count > 0 Then
            TnDpRecID = dtt.Rows(0).Item(0)
        End If
    End Sub
    Private Sub GetSolutionRecID()
        ' Reset first so that an unmatched solution name leaves 0.
        TnSoRecID = 0
        Dim SCmd As String = ""
        SCmd = "SELECT REC_ID FROM PROCESS_SOLUTIONS WHERE SOLUTION=?"
        Dim dbc As New OleDb.OleDbConnection, dba As New OleDb.OleDbDataAdapter, dtt As New DataTable
        dbc.ConnectionString = ValdaviaDBCS
        dbc.Open()
        dba = New OleDb.OleDbDataAdapter(SCmd, dbc)
        dba.SelectCommand.Parameters.AddWithValue("?", cboSolution.Text)
        dba.Fill(dtt)
        dbc.Close()
        dbc.Dispose()
        If dtt.Rows.Count > 0 Then
            TnSoRecID = dtt.Rows(0).Item(0)
        End If
    End Sub

    Private Sub GetDepartments()

        Dim SCmd As String = ""
        ' DISTINCT covers the whole row, so a department listed with two different notes appears
        ' twice in cboDept.
        SCmd = "SELECT DISTINCT(DEPT), NOTES FROM DEPARTMENTS WHERE LEN(DEPT)>0 ORDER BY DEPT"
        cboDept.Items.Clear()
        Dim dbc As New OleDb.OleDbConnection, dba As New OleDb.OleDbDataAdapter, dtt As New DataTable
        dbc.ConnectionString = ValdaviaDBCS
        dbc.Open()
        dba = New OleDb.OleDbDataAdapter(SCmd, dbc)
        dba.Fill(dtt)
        dbc.Close()
        dbc.Dispose()
        If dtt.Rows.Count > 0 Then
            For X As Integer = 0 To dtt.Rows.Count - 1
                ' Joins department and notes with one space, the format GetDeptRecID and
                ' RefreshTanks' DEPT column also build.
                cboDept.Items.Add(dtt.Rows(X).Item(0) + " " + dtt.Rows(X).Item(1) + "")
            Next
        End If

    End Sub
    Private Sub CalculateVolume()

        Dim w As Single = 0.0
        Dim h As Single = 0.0
        Dim l As Single = 0.0
        Dim vol As Single = 0.0

        ' Val reads only leading digits, so blank or non-numeric input counts as 0 and gives a
        ' volume of 0.
        l = Val(txtLength.Text) * 0.1
        w = Val(txtWidth.Text) * 0.1
        h = Val(txtHeight.Text) * 0.1
        ' Each dimension is scaled by a tenth and the product by a thousandth, e.g. 1000, 500 and
        ' 400 give 100 × 50 × 40 = 200000, then 200.
        vol = l * w * h
        vol = vol * 0.001
        txtVolume.Text = vol

    End Sub
    Private Sub GetTankTypes()

        Dim SCmd As String = ""
        SCmd = "SELECT DISTINCT(TANK_TYPE) FROM PROCESS_TANKS WHERE LEN(TANK_TYPE)>0 ORDER BY TANK_TYPE"
        cboTankType.Items.Clear()
        Dim dbc As New OleDb.OleDbConnection, dba As New OleDb.OleDbDataAdapter, dtt As New DataTable
        dbc.ConnectionString = ValdaviaDBCS
        dbc.Open()
        dba = New OleDb.OleDbDataAdapter(SCmd, dbc)
        dba.Fill(dtt)
        dbc.Close()
        dbc.Dispose()
        If dtt.Rows.Count > 0 Then
            For X As Integer = 0 To dtt.Rows.Count - 1
                cboTankType.Items.Add(dtt.Rows(X).Item(0) + "")
            Next
        End If

    End Sub
    Private Sub RefreshTanks()

        Dim SCmd As String = ""
        ' The WHERE clause acts as an inner join, so a tank is listed only if its process,
        ' department and solution rows all exist.
        SCmd = "SELECT T.REC_ID, T.TANK_NAME, S.SOLUTION, P.PROCESS_NAME, D.DEPT & ' ' & D.NOTES AS 'DEPT', " _
             & "T.TANK_TYPE, T.VOLUME, T.LENGTH, T.WIDTH,  T.HEIGHT, T.NOTES " _
             & "FROM PROCESS_TANKS T, PROCESSES P, DEPARTMENTS D, PROCESS_SOLUTIONS S WHERE " _
             & " P.REC_ID=T.PROCESS_ID AND D.REC_ID=T.DEPT_ID AND S.REC_ID=T.SOLUTION_ID  " _
             & " ORDER BY T.TANK_NAME"

        Dim dbc As New OleDb.OleDbConnection, dba As New OleDb.OleDbDataAdapter, dtt As New DataTable
        dbc.ConnectionString = ValdaviaDBCS
        dbc.Open()
        dba = New OleDb.OleDbDataAdapter(SCmd, dbc)
        dba.Fill(dtt)
        dgvTanks.DataSource = dtt
        dbc.Close()
        dbc.Dispose()
        ' Hides REC_ID; column 1 is TANK_NAME.
        dgvTanks.Columns(0).Visible = False
        dgvTanks.Columns(1).Width = 250

        cboTank.Items.Clear()
        If dtt.Rows.Count > 0 Then
            For X As Integer = 0 To dtt.Rows.Count - 1
                ' cboTank gets the tank names in the same order as the grid.
                cboTank.Items.Add(dtt.Rows(X).Item(1) + "")
            Next
        End If

    End Sub

    Private Sub RefreshAnalysis()

        Dim SCmd As String = ""
        SCmd = "SELECT A.ID, FORMAT(A.ANALYSIS_NO,'00000') AS 'ANO', A.ANALYSIS_DATE, T.TANK_NAME, S.SOLUTION, R.REF_NAME, A.CHEMICAL, " _
             & " A.OMN,A.IMN, A.IMX, A.OMX, A.RESULT, A.RESULT_UNIT AS 'UOM', A.ADD_VAL AS 'ADD', A.ADD_UNIT, " _
             & "A.PRODUCT, A.ADD_TOTAL, A.TOTAL_UNIT AS ' UOM ', " _
             & " A.ANALYST, A.NOTES FROM CHEMICAL_ANALYSIS A, PROCESS_TANKS T, PROCESS_SOLUTIONS S, " _
             & " REFERENCE_TABLE R WHERE R.REF_TYPE='CHEMICAL' AND A.TANK_ID=T.REC_ID AND A.CHEMICAL_ID=R.REC_ID AND " _
             & " S.REC_ID=T.SOLUTION_ID ORDER BY A.ANALYSIS_NO DESC"

        ' This select list is the one loaded into the grid, and every index-based column setting
        ' below relies on its order.
        SCmd = "SELECT A.ID, FORMAT(A.ANALYSIS_NO,'00000') AS 'ANO', A.ANALYSIS_DATE, T.TANK_NAME, S.SOLUTION, A.PRODUCT, A.CHEMICAL, " _
                     & " A.OMN,A.IMN, A.IMX, A.OMX, A.RESULT, A.RESULT_UNIT AS 'UOM', A.ADD_VAL AS 'ADD', A.ADD_UNIT, " _
                     & "A.PRODUCT, A.ADD_TOTAL, A.TOTAL_UNIT AS ' UOM ', " _
                     & " A.ANALYST, A.NOTES FROM CHEMICAL_ANALYSIS A, PROCESS_TANKS T, PROCESS_SOLUTIONS S  " _
                     & " WHERE A.TANK_ID=T.REC_ID AND   S.REC_ID=T.SOLUTION_ID ORDER BY A.ANALYSIS_NO DESC"


        Dim dbc As New OleDb.OleDbConnection, dba As New OleDb.OleDbDataAdapter, dtt As New DataTable
        dbc.ConnectionString = ValdaviaDBCS
        dbc.Open()
        dba = New OleDb.OleDbDataAdapter(SCmd, dbc)
        dba.Fill(dtt)
        dgvAnalysisHistory.DataSource = dtt
        dbc.Close()
        dbc.Dispose()
        ' By position: ID, the first PRODUCT, the four OMN/IMN/IMX/OMX limits, ADD_UNIT, ADD_TOTAL
        ' and the spaced ' UOM ' column are hidden; the rest are sized.
        dgvAnalysisHistory.Columns(0).Visible = False
        dgvAnalysisHistory.Columns(1).Width = 55
        dgvAnalysisHistory.Columns(2).Width = 100
        dgvAnalysisHistory.Columns(3).Width = 100
        dgvAnalysisHistory.Columns(4).Width = 100
        dgvAnalysisHistory.Columns(5).Visible = False
        dgvAnalysisHistory.Columns(6).Width = 200
        dgvAnalysisHistory.Columns(7).Visible = False
        dgvAnalysisHistory.Columns(8).Visible = False
        dgvAnalysisHistory.Columns(9).Visible = False
        dgvAnalysisHistory.Columns(10).Visible = False
        dgvAnalysisHistory.Columns(11).Width = 50
        dgvAnalysisHistory.Columns(12).Width = 50
        dgvAnalysisHistory.Columns(13).Width = 50
        dgvAnalysisHistory.Columns(14).Visible = False
        ' Index 15 is the second PRODUCT in the select list, the one left visible.
        dgvAnalysisHistory.Columns(15).Width = 50
        dgvAnalysisHistory.Columns(16).Visible = False
        dgvAnalysisHistory.Columns(17).Visible = False
        dgvAnalysisHistory.Columns(18).Width = 100
        dgvAnalysisHistory.Columns(19).Width = 150

    End Sub
    Private Sub RefreshSolutions()

        Dim SCmd As String = ""
        SCmd = "SELECT ID, SOLUTION, MIN_TEMP, MAX_TEMP, MIN_PH, MAX_PH, NOTES FROM PROCESS_SOLUTIONS  " _
             & " ORDER BY SOLUTION"
        If SCmd = "" Then Exit Sub

        Dim dbc As New OleDb.OleDbConnection, dba As New OleDb.OleDbDataAdapter, dtt As New DataTable
        dbc.ConnectionString = ValdaviaDBCS
        dbc.Open()
        dba = New OleDb.OleDbDataAdapter(SCmd, dbc)
        dba.Fill(dtt)
        dgvSolution.DataSource = dtt
        dbc.Close()
        dbc.Dispose()
        ' Only SOLUTION is shown; the temperature, pH and notes columns stay in the table for
        ' SolutionSelected to read by index.
        dgvSolution.Columns(0).Visible = False
        dgvSolution.Columns(1).Width = 250
        dgvSolution.Columns(2).Visible = False
        dgvSolution.Columns(3).Visible = False
        dgvSolution.Columns(4).Visible = False
        dgvSolution.Columns(5).Visible = False
        dgvSolution.Columns(6).Visible = False

        cboSolution.Items.Clear()
        If dtt.Rows.Count > 0 Then
            For X As Integer = 0 To dtt.Rows.Count - 1
                cboSolution.Items.Add(dtt.Rows(X).Item(1) + "")
            Next
        End If
        ' Disabled here so that nothing acts on a solution until SolutionSelected picks a row and
        ' enables them again.
        btnDeleteSolution.Enabled = False
        pnlProcessChemistry.Enabled = False

    End Sub
    Private Sub GetChemicals()

        cboChemical.Items.Clear()
        Dim SCmd As String = ""
        ' Uses the same REF_TYPE filter as RefreshProducts, so cboChemical lists the same names as
        ' dgvProducts.
        SCmd = "SELECT REF_NAME FROM REFERENCE_TABLE WHERE " _
             & " (REF_TYPE='PRODUCT' OR REF_TYPE='CHEMICAL') ORDER BY REF_NAME"
        If SCmd = "" Then Exit Sub
        Dim dbc As New OleDb.OleDbConnection, dba As New OleDb.OleDbDataAdapter, dtt As New DataTable
        dbc.ConnectionString = ValdaviaDBCS
        dbc.Open()
        dba = New OleDb.OleDbDataAdapter(SCmd, dbc)
        dba.Fill(dtt)
        If dtt.Rows.Count > 0 Then
            For X As Integer = 0 To dtt.Rows.Count - 1
                cboChemical.Items.Add(dtt.Rows(X).Item(0) + "")
            Next
        End If
        dbc.Close()
        dbc.Dispose()

    End Sub
    Private Sub GetProcesses()


        cboProcess.Items.Clear()
        Dim SCmd As String = ""
        ' Empty process names are skipped and duplicates are collapsed.
        SCmd = "SELECT DISTINCT(PROCESS_NAME) FROM PROCESSES WHERE " _
             & " LEN(PROCESS_NAME)>0 ORDER BY PROCESS_NAME"
        If SCmd = "" Then Exit Sub
        Dim dbc As New OleDb.OleDbConnection, dba As New OleDb.OleDbDataAdapter, dtt As New DataTable
        dbc.ConnectionString = ValdaviaDBCS
        dbc.Open()
        dba = New OleDb.OleDbDataAdapter(SCmd, dbc)
        dba.Fill(dtt)
        If dtt.Rows.Count > 0 Then
            For X As Integer = 0 To dtt.Rows.Count - 1
                cboProcess.Items.Add(dtt.Rows(X).Item(0) + "")
            Next
        End If
        dbc.Close()
        dbc.Dispose()

    End Sub
    Private Sub RefreshProducts()

        Dim SCmd As String = ""
        ' The aliases set the grid headers; ID and PART_ID are loaded but hidden below.
        SCmd = "SELECT ID, REF_NAME AS 'CHEMICAL',NOTES, PART_ID, REF_TEXT AS 'EC List', REF_FILE as 'CAS no' FROM REFERENCE_TABLE WHERE " _
             & " (REF_TYPE='PRODUCT' OR REF_TYPE='CHEMICAL')  ORDER BY REF_NAME"
        If SCmd = "" Then Exit Sub
        Dim dbc As New OleDb.OleDbConnection, dba As New OleDb.OleDbDataAdapter, dtt As New DataTable
        dbc.ConnectionString = ValdaviaDBCS
        dbc.Open()
        dba = New OleDb.OleDbDataAdapter(SCmd, dbc)
        dba.Fill(dtt)
        dgvProducts.DataSource = dtt
        dbc.Close()
        dbc.Dispose()
        ' Column 0 is the ID, hidden but still available to dgvProducts_CellClick.
        dgvProducts.Columns(0).Visible = False
        dgvProducts.Columns(1).Width = 350
        dgvProducts.Columns(2).Width = 450
        dgvProducts.Columns(3).Visible = False
        dgvProducts.Columns(4).Width = 100
        dgvProducts.Columns(5).Width = 100

    End Sub

    Private Sub dgvProducts_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvProducts.CellClick
        ' Clicks on an empty grid, or on a row without an ID, do nothing.
        If dgvProducts.Rows.Count = 0 Then Exit Sub
        If dgvProducts.CurrentRow.Cells(0).Value Is DBNull.Value Then Exit Sub
        Call ProductSelected()
    End Sub

    Private Sub SolutionSelected()

        ' Cells are read by the positions set by RefreshSolutions' select list, with column 0 the
        ' ID stored in SRecID.
        SRecID = dgvSolution.CurrentRow.Cells(0).Value
        txtSolutionName.Text = dgvSolution.CurrentRow.Cells(1).Value + ""
        ' Convert.ToString turns a DBNull limit into an empty string instead of failing.
        txtMinTemp.Text = Convert.ToString(dgvSolution.CurrentRow.Cells(2).Value)
        txtMaxTemp.Text = Convert.ToString(dgvSolution.CurrentRow.Cells(3).Value)
        txtMinpH.Text = Convert.ToString(dgvSolution.CurrentRow.Cells(4).Value)
        txtMaxpH.Text = Convert.ToString(dgvSolution.CurrentRow.Cells(5).Value)
        txtSolutionNotes.Text = dgvSolution.CurrentRow.Cells(6).Value + ""
        ' Loads the chemistry of the selected solution before the panel is enabled.
        Call RefreshSolutionChemistry()
        btnDeleteSolution.Enabled = True
        pnlProcessChemistry.Enabled = True

    End Sub

#End Region


End Class
