Imports System.Drawing.Printing

''' <summary>The Chemical window's jobs: chemicals, solutions, ranges, tanks and analysis (frmChemical).</summary>
Public Class frmChemicalTests

    ''' <summary>
    ''' A new database with a department, a process, the chemicals Boric Acid (ID 1) and Nickel
    ''' Sulphate (ID 2), the solution Watts Nickel with both their ranges, and its 1500 L tank T1;
    ''' the shipped additions sheet and its printer line; then the Chemical window shown.
    ''' </summary>
    Private Function NewChemical() As frmChemical
        ' Builds the fixture in key order: the tank refers to department 1, process 1 and solution
        ' 1, and the two chemistry rows tie solution 1 to products 1 and 2. Later tests address
        ' everything by these fixed IDs.
        NewDatabase()
        Query("INSERT INTO DEPARTMENTS (REC_ID, DEPT, NOTES) VALUES (1, 'PLATING', 'SHOP A')")
        Query("INSERT INTO PROCESSES (REC_ID, PROCESS_NAME) VALUES (1, 'NICKEL PLATE')")
        Query("INSERT INTO REFERENCE_TABLE (REC_ID, REF_TYPE, REF_NAME) VALUES (1, 'CHEMICAL', 'Boric Acid'), (2, 'CHEMICAL', 'Nickel Sulphate')")
        Query("INSERT INTO PROCESS_SOLUTIONS (REC_ID, SOLUTION) VALUES (1, 'Watts Nickel')")
        ' Each range is outer minimum, shop minimum, shop maximum, outer maximum. The addition
        ' test relies on Nickel Sulphate's shop band of 250 to 300 and Boric Acid's of 35 to 45.
        Query("INSERT INTO PROCESS_CHEMISTRY (SOLUTION_ID, PRODUCT_ID, OUTER_MIN, SHOP_MIN, SHOP_MAX, OUTER_MAX, UNITS) VALUES (1, 1, 30, 35, 45, 50, 'g/L'), (1, 2, 200, 250, 300, 350, 'g/L')")
        Query("INSERT INTO PROCESS_TANKS (REC_ID, TANK_NAME, DEPT_ID, PROCESS_ID, SOLUTION_ID, VOLUME) VALUES (1, 'T1', 1, 1, 1, 1500)")
        ' The sheet layout is read from the Output folder beside the test binaries, while
        ' Printer.inf is written under LocalPath. Slot 10 of OutPutFile names the sheet the
        ' additions print uses.
        DPXOutputPath = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Output") & "/"
        OutPutFile(10) = "Additions.dXof"
        Directory.CreateDirectory(LocalPath & "Output")
        ' Printer.inf pairs the Additions sheet with a printer name and ends with END; the print
        ' test expects CurrentPrinter to be set from this line.
        File.WriteAllText(LocalPath & "Output\Printer.inf", "Additions=Valdavia" & vbCrLf & "END" & vbCrLf)
        ' CurrentPrinter is emptied so that a later non-empty value can only come from the print
        ' code.
        User = "ANNE" : Login = True : CurrentPrinter = ""
        Dim f As New frmChemical
        f.Show()
        Pump()
        Return f
    End Function

    ''' <summary>Raises a protected On... event method of a control, as the user's action does.</summary>
    Private Sub Raise(ByVal c As Object, ByVal method As String, ByVal e As EventArgs)
        ' The method is looked up by the exact runtime type of e, so the args must match the On...
        ' method's parameter type. Otherwise GetMethod returns Nothing and the Invoke fails with a
        ' NullReferenceException.
        c.GetType().GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, {e.GetType()}, Nothing).Invoke(c, {e})
    End Sub

    ''' <summary>Clicks row n of a grid, as the user does.</summary>
    Private Sub ClickRow(ByVal g As DataGridView, ByVal n As Integer)
        ' The current cell is moved first so the grid's current row is the clicked one when the
        ' click handler runs; column 1 is used for every grid.
        g.CurrentCell = g.Rows(n).Cells(1)
        Raise(g, "OnCellClick", New DataGridViewCellEventArgs(1, n))
    End Sub

    ''' <summary>Picks tank T1 (again) on the analysis tab and enters these results, row by row (rows are by name).</summary>
    Private Sub Analyse(ByVal f As frmChemical, ByVal ParamArray results() As Double)
        f.tabChemical.SelectedTab = f.tabChemicalAnalysis
        f.tabSolutionAnalysis.SelectedIndex = 0
        ' Setting SelectedIndex to the value it already has raises no change event, so on a repeat
        ' call the event is raised by hand. Either branch reloads the tank's volume, solution and
        ' chemicals.
        If f.cboTank.SelectedIndex = 0 Then Raise(f.cboTank, "OnSelectedValueChanged", EventArgs.Empty) Else f.cboTank.SelectedIndex = 0
        For i As Integer = 0 To results.Length - 1
            ' Column 7 holds the result. Rows follow chemical name, so results(0) goes to Boric
            ' Acid and results(1) to Nickel Sulphate; rows without a value keep what the load put
            ' there.
            f.dgvChemicalsToAnalyse.Rows(i).Cells(7).Value = results(i)
        Next
    End Sub

    Private Function Analyses() As DataTable
        ' Ordering by number then chemical name keeps row positions stable, so asserts can index
        ' Boric Acid before Nickel Sulphate within each analysis.
        Return Query("SELECT ANALYSIS_NO, CHEMICAL_ID, CHEMICAL, OMN, IMN, RESULT, ADD_VAL, ADD_TOTAL, TOTAL_UNIT FROM CHEMICAL_ANALYSIS ORDER BY ANALYSIS_NO, CHEMICAL")
    End Function

    <Fact>
    Public Sub ChemicalsAreAddedChangedAndDeleted()
        Dim f = NewChemical()
        ' The supplied product is stored first; its row takes ID 1, which the later PART_ID assert
        ' expects once it is picked.
        Query("INSERT INTO SUPPLIED_PRODUCTS (PRODUCT_NAME) VALUES ('NICKEL CHLORIDE 25KG')")
        f.txtProductName.Text = "Nickel Chloride"
        f.txtCAS.Text = "7718-54-9"
        f.txtECList.Text = "231-743-0"
        f.btnSaveProduct.PerformClick()
        ' The new chemical takes ID 3 after the two fixture chemicals. CAS lands in REF_FILE, the
        ' EC number in REF_TEXT, and PART_ID is 0 while no supplied product is chosen.
        Dim row = Query("SELECT REC_ID, REF_FILE, REF_TEXT, PART_ID FROM REFERENCE_TABLE WHERE REF_TYPE='CHEMICAL' AND REF_NAME='Nickel Chloride'").Rows(0)
        Assert.Equal({3L, "7718-54-9", "231-743-0", 0L}, row.ItemArray)
        Assert.Contains("Nickel Chloride", f.cboChemical.Items.Cast(Of String))

        ' Row 1 holds Nickel Chloride; clicking it loads the record so the next save updates ID 3
        ' instead of adding another.
        ClickRow(f.dgvProducts, 1)
        Assert.Equal("Nickel Chloride", f.txtProductName.Text)
        f.txtProductNotes.Text = "topping up only"
        f.cboProducts.Text = "NICKEL CHLORIDE 25KG"
        f.btnSaveProduct.PerformClick()
        ' Picking the supplied product by its text links PART_ID to that product's ID 1.
        Assert.Equal({"topping up only", 1L}, Query("SELECT NOTES, PART_ID FROM REFERENCE_TABLE WHERE REF_NAME='Nickel Chloride'").Rows(0).ItemArray)

        ClickRow(f.dgvProducts, 1)
        Answer(DialogResult.Yes)
        f.btnDeleteProduct.PerformClick()
        Assert.Equal(0L, Query("SELECT COUNT(*) FROM REFERENCE_TABLE WHERE REF_NAME='Nickel Chloride'").Rows(0)(0))
        Assert.Equal(2, f.dgvProducts.Rows.Count)
    End Sub

    <Fact>
    Public Sub SolutionsAreAddedChangedAndDeletedWithTheirChemistry()
        Dim f = NewChemical()
        f.tabChemical.SelectedTab = f.tabProcessSolutions
        ' Answer is called before the saves because creating a solution shows a message box,
        ' checked at the assert below.
        Answer()
        f.txtSolutionName.Text = "Bright Nickel"
        f.txtMinpH.Text = "3.8"
        f.txtMaxpH.Text = "4.5"
        ' The pH limits come back as single-precision values, hence 3.8F and 4.5F in the assert.
        f.btnSaveSolution.PerformClick()
        ' A second new solution after the first is a new row, not the first one overwritten.
        f.txtSolutionName.Text = "Acid Copper"
        f.btnSaveSolution.PerformClick()
        Assert.Contains(Messages, Function(m) m.StartsWith("New Process Solution created"))
        Dim rows = Query("SELECT REC_ID, SOLUTION, MIN_PH, MAX_PH FROM PROCESS_SOLUTIONS ORDER BY REC_ID")
        Assert.Equal({"Watts Nickel", "Bright Nickel", "Acid Copper"}, rows.Rows.Cast(Of DataRow).Select(Function(r) CStr(r(1))))
        Assert.Equal({2L, "Bright Nickel", 3.8F, 4.5F}, rows.Rows(1).ItemArray)

        ' The solution list puts Watts Nickel third here; clicking it also loads its two ranges
        ' into the chemistry grid.
        ClickRow(f.dgvSolution, 2)
        Assert.Equal("Watts Nickel", f.txtSolutionName.Text)
        Assert.Equal(2, f.dgvSolutionChemistry.Rows.Count)
        f.txtSolutionNotes.Text = "Air agitated"
        f.btnSaveSolution.PerformClick()
        Assert.Equal("Air agitated", Query("SELECT NOTES FROM PROCESS_SOLUTIONS WHERE ID=1").Rows(0)(0))

        ClickRow(f.dgvSolution, 2)
        Answer(DialogResult.Yes)
        f.btnDeleteSolution.PerformClick()
        Assert.Equal(0L, Query("SELECT COUNT(*) FROM PROCESS_SOLUTIONS WHERE ID=1").Rows(0)(0))
        ' Deleting the solution removes both of its ranges as well, leaving the chemistry table
        ' empty.
        Assert.Equal(0L, Query("SELECT COUNT(*) FROM PROCESS_CHEMISTRY").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub ARangeIsAddedAndChangedForTheChosenChemical()
        Dim f = NewChemical()
        f.txtProductName.Text = "Saccharin"
        f.btnSaveProduct.PerformClick()
        f.tabChemical.SelectedTab = f.tabProcessSolutions
        ClickRow(f.dgvSolution, 0)
        f.cboChemical.Text = "Saccharin"
        ' The four boxes are outer min, shop min, shop max and outer max, in the column order of
        ' the assert below.
        f.txtMnOR.Text = "1" : f.txtMnIR.Text = "2" : f.txtMxIR.Text = "4" : f.txtMxOR.Text = "5"
        f.cboRangeUnits.Text = "g/L"
        f.btnSaveProcessChemistry.PerformClick()
        Assert.Equal({1L, 3L, 1.0F, 2.0F, 4.0F, 5.0F, "g/L"}, Query("SELECT SOLUTION_ID, PRODUCT_ID, OUTER_MIN, SHOP_MIN, SHOP_MAX, OUTER_MAX, UNITS FROM PROCESS_CHEMISTRY WHERE PRODUCT_ID=3").Rows(0).ItemArray)
        Assert.Equal(3, f.dgvSolutionChemistry.Rows.Count)

        ' Clicking a range loads its chemical into the combo, so the following save changes that
        ' row's SHOP_MAX and adds none.
        ClickRow(f.dgvSolutionChemistry, 0)
        Assert.Equal("Boric Acid", f.cboChemical.Text)
        f.txtMxIR.Text = "40"
        f.btnSaveProcessChemistry.PerformClick()
        Assert.Equal(40.0F, Query("SELECT SHOP_MAX FROM PROCESS_CHEMISTRY WHERE PRODUCT_ID=1").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub ARangeForADeletedChemicalIsNotSaved()
        Dim f = NewChemical()
        f.txtProductName.Text = "Saccharin"
        f.btnSaveProduct.PerformClick()
        f.tabChemical.SelectedTab = f.tabProcessSolutions
        ClickRow(f.dgvSolution, 0)
        f.cboChemical.Text = "Boric Acid"
        ' Saving Boric Acid again for this solution adds a second (1,1) range row, which the final
        ' assert counts.
        f.btnSaveProcessChemistry.PerformClick()
        f.tabChemical.SelectedTab = f.tabChemicalProducts
        ' Row 2 of the product list is Saccharin here; deleting it leaves its name in the range
        ' combo on the other tab.
        ClickRow(f.dgvProducts, 2)
        Answer(DialogResult.Yes)
        f.btnDeleteProduct.PerformClick()
        ' Saccharin is still in the list: saving it adds no row with the Boric Acid ID saved
        ' before, nor changes the picked Nickel Sulphate row.
        f.tabChemical.SelectedTab = f.tabProcessSolutions
        f.cboChemical.Text = "Saccharin"
        Answer()
        f.btnSaveProcessChemistry.PerformClick()
        Assert.Contains(Messages, Function(m) m.StartsWith("Can not find this product"))
        ClickRow(f.dgvSolutionChemistry, 2)
        f.cboChemical.Text = "Saccharin"
        Answer()
        f.btnSaveProcessChemistry.PerformClick()
        Assert.Single(Messages)
        ' Two Boric Acid rows (the fixture's and the earlier save's) and Nickel Sulphate still on
        ' product 2 show that neither refused save wrote anything.
        Assert.Equal({"1,1", "1,1", "1,2"}, Query("SELECT SOLUTION_ID || ',' || PRODUCT_ID FROM PROCESS_CHEMISTRY ORDER BY PRODUCT_ID").Rows.Cast(Of DataRow).Select(Function(x) CStr(x(0))))
    End Sub

    <Fact>
    Public Sub ATankIsSavedWithItsVolumeFromItsDimensions()
        Dim f = NewChemical()
        f.tabChemical.SelectedTab = f.tabProcessTanks
        f.txtTankName.Text = "T2"
        f.cboSolution.Text = "Watts Nickel"
        f.cboProcess.Text = "NICKEL PLATE"
        ' The department is matched by its name and notes joined with a space.
        f.cboDept.Text = "PLATING SHOP A"
        f.cboTankType.Text = "Rectangular"
        For Each d In {f.txtLength, f.txtWidth, f.txtHeight}
            ' Focus is raised on each dimension box before its text changes, as when a user tabs
            ' into it.
            Raise(d, "OnGotFocus", EventArgs.Empty)
            d.Text = If(d Is f.txtWidth, "500", "1000")
        Next
        ' 1000 × 500 × 1000 is 500,000,000; divided by 1,000,000 it gives 500, the dimensions read
        ' as millimetres and the volume as litres.
        Assert.Equal("500", f.txtVolume.Text)
        f.btnSaveTank.PerformClick()
        ' T2 takes REC_ID 2, each combo's text resolves to ID 1 of its table, and the tank type is
        ' stored as typed.
        Assert.Equal({2L, 1L, 1L, 1L, 500.0F, "Rectangular"}, Query("SELECT REC_ID, DEPT_ID, PROCESS_ID, SOLUTION_ID, VOLUME, TANK_TYPE FROM PROCESS_TANKS WHERE TANK_NAME='T2'").Rows(0).ItemArray)
        Assert.Contains("T2", f.cboTank.Items.Cast(Of String))

        ' An unknown solution is refused.
        f.txtTankName.Text = "T3"
        f.cboSolution.Text = "Chrome"
        f.cboProcess.Text = "NICKEL PLATE"
        f.cboDept.Text = "PLATING SHOP A"
        Answer()
        f.btnSaveTank.PerformClick()
        Assert.Contains(Messages, Function(m) m.StartsWith("Don't recognise the solution"))
        Assert.Equal(0L, Query("SELECT COUNT(*) FROM PROCESS_TANKS WHERE TANK_NAME='T3'").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub AnAnalysisIsLoggedWithItsAdditions()
        Dim f = NewChemical()
        Analyse(f, 40, 220)
        ' Picking the tank copies its volume and solution name from the fixture.
        Assert.Equal("1500", f.txtTankVolume.Text)
        Assert.Equal("Watts Nickel", f.txtTankSolution.Text)
        Answer()
        f.btnCalculateAdditions.PerformClick()
        ' Nickel Sulphate is below 250: up to the middle of 250-300 is 55 g/L, 82.5 Kg for 1500 L.
        Dim r = f.dgvChemicalsToAnalyse.Rows(1)
        Assert.Equal({55.0, 82.5}, {CDbl(r.Cells(10).Value), CDbl(r.Cells(12).Value)})
        ' Column 9 names the product the addition is made with; its stored row carries the
        ' calculated 55 g/L and 82.5 in Kg.
        r.Cells(9).Value = "Nickel Sulphate"
        f.btnSaveChemicalAnaysis.PerformClick()
        Dim rows = Analyses()
        ' Boric Acid at 40 is inside its 35 to 45 band, so it stores zero additions and an empty
        ' unit; OMN and IMN keep the outer and shop minimums 30 and 35.
        Assert.Equal({1L, 1L, "Boric Acid", 30.0F, 35.0F, 40.0F, 0.0F, 0.0F, ""}, rows.Rows(0).ItemArray)
        Assert.Equal({1L, 2L, "Nickel Sulphate", 200.0F, 250.0F, 220.0F, 55.0F, 82.5F, "Kg"}, rows.Rows(1).ItemArray)
        Assert.Equal("ANNE", Query("SELECT DISTINCT ANALYST FROM CHEMICAL_ANALYSIS").Rows(0)(0))
        Assert.Equal(2, f.dgvAnalysisHistory.Rows.Count)

        ' Without zero values, only the results given are stored, under the next number.
        f.chkRecordZeroValues.Checked = False
        Analyse(f, 0, 260)
        f.btnSaveChemicalAnaysis.PerformClick()
        Assert.Equal({"Nickel Sulphate"}, Query("SELECT CHEMICAL FROM CHEMICAL_ANALYSIS WHERE ANALYSIS_NO=2").Rows.Cast(Of DataRow).Select(Function(x) x(0)))
    End Sub

    <Fact>
    Public Sub AnEditedAnalysisKeepsEachResultOnItsChemical()
        Dim f = NewChemical()
        ' With zero results not recorded, analysis 1 is stored with only its Nickel Sulphate row,
        ' so the edit must match results to chemicals by name, not by row.
        f.chkRecordZeroValues.Checked = False
        Analyse(f, 0, 220)
        f.btnSaveChemicalAnaysis.PerformClick()
        f.tabSolutionAnalysis.SelectedTab = f.tabAnalysisHistory
        ClickRow(f.dgvAnalysisHistory, 0)
        f.btnEditAnalysis.PerformClick()
        ' Pumping gives the reload time to fill the grid before it is read.
        Pump(500)
        ' The stored Nickel Sulphate result is put back on its own row, not on Boric Acid's.
        Assert.Equal({0.0, 220.0}, f.dgvChemicalsToAnalyse.Rows.Cast(Of DataGridViewRow).Select(Function(x) CDbl(x.Cells(7).Value)))
        f.dgvChemicalsToAnalyse.Rows(0).Cells(7).Value = 41
        f.btnSaveChemicalAnaysis.PerformClick()
        Dim rows = Analyses()
        ' Boric Acid now has a row under analysis 1 with 41 while Nickel Sulphate keeps 220, so
        ' the edit saved under the same number.
        Assert.Equal({1L, 1L, "Boric Acid", 30.0F, 35.0F, 41.0F}, rows.Rows(0).ItemArray.Take(6))
        Assert.Equal({1L, 2L, "Nickel Sulphate", 200.0F, 250.0F, 220.0F}, rows.Rows(1).ItemArray.Take(6))

        ' A new analysis after the edit is added beside it, not in its place.
        Analyse(f, 38)
        f.btnSaveChemicalAnaysis.PerformClick()
        Assert.Equal({1L, 1L, 2L}, Analyses().Rows.Cast(Of DataRow).Select(Function(x) CLng(x(0))))

        f.tabSolutionAnalysis.SelectedTab = f.tabAnalysisHistory
        ' Row 2 of the history here belongs to analysis 1: deleting through it removes both of
        ' that analysis's rows and leaves only number 2.
        ClickRow(f.dgvAnalysisHistory, 2)
        f.btnEditAnalysis.PerformClick()
        Pump(500)
        Answer(DialogResult.Yes)
        f.btnDeleteAnalysisRecord.PerformClick()
        Assert.Equal({2L}, Analyses().Rows.Cast(Of DataRow).Select(Function(x) CLng(x(0))))
        ' The next number shown is 3, one past the highest stored, padded to five digits.
        Assert.Equal("00003", f.txtAnalysisNo.Text)
    End Sub

    <Fact>
    Public Sub TheAdditionsSheetIsPrintedOrPreviewed()
        Dim f = NewChemical()
        Analyse(f, 40, 220)
        f.btnSaveChemicalAnaysis.PerformClick()
        f.chkPrintPreview.Checked = False
        Answer()
        ' Without preview the sheet goes straight to the printer named in Printer.inf, and no
        ' message box is raised.
        f.btnPrint.PerformClick()
        Assert.Equal("Valdavia", CurrentPrinter)
        Assert.Empty(Messages)

        f.chkPrintPreview.Checked = True
        ' The preview dialog blocks PerformClick until it closes; the timer ticks on its message
        ' loop and closes it once visible.
        Dim t As New Timer With {.Interval = 300}
        AddHandler t.Tick, Sub()
                               If f.ppdPrintPreview.Visible Then t.Stop() : f.ppdPrintPreview.Close()
                           End Sub
        t.Start()
        f.btnPrint.PerformClick()
        ' The previewed document draws the one-page sheet.
        Dim doc As PrintDocument = f.ppdPrintPreview.Document
        Dim preview As New PreviewPrintController
        ' Printing the same document into a PreviewPrintController renders its pages without a
        ' printer so they can be counted.
        doc.PrintController = preview
        doc.Print()
        Assert.Single(preview.GetPreviewPageInfo())
    End Sub

    <Fact>
    Public Sub ExitClosesTheWindow()
        Dim f = NewChemical()
        f.btnExitProducts.PerformClick()
        Assert.True(f.IsDisposed)
    End Sub

    <Fact>
    Public Sub AfterResetTheSameTankShowsItsFiguresAgain()
        Dim f = NewChemical()
        Analyse(f)
        f.btnResetChemicalAnalysis.PerformClick()
        Assert.Equal("", f.txtTankVolume.Text)
        ' Picking the same tank again changes no index, which Analyse covers by raising the event,
        ' so the figures come back.
        Analyse(f)
        Assert.Equal("T1|1500|Watts Nickel", String.Join("|", f.cboTank.Text, f.txtTankVolume.Text, f.txtTankSolution.Text))
    End Sub
End Class
