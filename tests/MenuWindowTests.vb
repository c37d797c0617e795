''' <summary>
''' The windows opened from the menus: job tracking, sales, performance, contacts, reports,
''' work-flow, printer settings, duplicates and the AI query.
''' </summary>
Public Class MenuWindowTests

    ''' <summary>The program's default instance of a form (My.Forms), as the code under test uses it.</summary>
    Private Function DefaultForm(ByVal Name As String) As Object
        ' The program's My.MyProject type and its Forms property are not public, so reflection
        ' reaches them. This returns the default instance that the code under test also gets
        ' through My.Forms, so text set on it here is what that code reads.
        Dim Forms As Object = GetType(frmLogin).Assembly.GetType("ObmeRen.My.MyProject").GetProperty("Forms", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing)
        Return Forms.GetType().GetProperty(Name).GetValue(Forms)
    End Function

    ''' <summary>A customer, a supplier, a sales order with a part and two departments.</summary>
    Private Sub AddOrder()
        ' Every later insert relies on these record numbers: order 1 and part 1 belong to customer
        ' 1 (ACME LTD), and department 1 is PLATING while department 2 is ANODISING.
        Query("INSERT INTO COMPANIES (REC_ID, COMPANY_NAME, COMPANY_TYPE) VALUES (1, 'ACME LTD', 'CUSTOMER'), (2, 'ZINC SUPPLIES', 'SUPPLIER')")
        Query("INSERT INTO ORDERS (REC_ID, ORDER_NO, ORDER_TYPE, COY_ID, ORDER_DATE) VALUES (1, 'PO-77', 'SALES', 1, '2026-12-01 00:00:00')")
        Query("INSERT INTO PARTS (REC_ID, COY_ID, PART_NO, PART_NAME) VALUES (1, 1, 'BRK-1', 'BRACKET')")
        Query("INSERT INTO DEPARTMENTS (REC_ID, DEPT) VALUES (1, 'PLATING'), (2, 'ANODISING')")
    End Sub

    ''' <summary>
    ''' Complete is DBNull.Value for a job still open, or a date string for a finished one. Each job
    ''' hangs on order 1, company 1 and part 1 from AddOrder, so AddOrder must run first.
    ''' </summary>
    Private Sub AddJob(ByVal JobNo As String, ByVal Dept As Integer, ByVal Qty As Integer, ByVal Complete As Object)
        Query("INSERT INTO JOBS (JOB_NO, ORDER_ID, COY_ID, PART_ID, DEPT_ID, ORDER_QTY, PROCESSED_QTY, DELAYED, DATE_COMPLETE) VALUES (?, 1, 1, 1, ?, ?, 0, 'IN PROCESS', ?)",
              JobNo, Dept, Qty, Complete)
    End Sub

    <Fact>
    Public Sub JobTrackingFindsTheJobAndWhereItIs()
        NewDatabase()
        AddOrder()
        AddJob("J100", 2, 10, DBNull.Value)
        AddJob("J101", 1, 5, "2026-12-10 00:00:00")
        Dim f As New frmJobTracking
        f.Show()
        ' The lower-case "brk" is expected to find part BRK-1, so the search must ignore case and
        ' match on the part number.
        f.txtSearch.Text = "brk"
        f.chkOpenOnly.Checked = False
        f.btnSearch.PerformClick()
        ' With "open only" cleared, both jobs count, including the finished J101.
        Assert.Equal("Jobs: 2", f.lblCount.Text)
        ' J101 has a DATE_COMPLETE and drops out here, which leaves J100. J100 is in department 2,
        ' so its Dept column must read ANODISING.
        f.chkOpenOnly.Checked = True
        f.btnSearch.PerformClick()
        Dim dt As DataTable = f.dgvJobs.DataSource
        Assert.Equal(1, dt.Rows.Count)
        Assert.Equal({"J100", "ACME LTD", "PO-77", "ANODISING"}, {dt.Rows(0)("Job"), dt.Rows(0)("Customer"), dt.Rows(0)("PO"), dt.Rows(0)("Dept")})
        f.Close()
    End Sub

    <Fact>
    Public Sub SalesSumsTheInvoicesOfThePeriodWithoutCreditNotes()
        NewDatabase()
        AddOrder()
        ' Of these four rows, only invoices 1 (100) and 2 (50.5) fall in the period and are of
        ' type INVOICE. Row 3 is a credit note, and row 4 is dated after the period and belongs to
        ' the supplier.
        Query("INSERT INTO INVOICES (INV_NO, INV_TYPE, COY_ID, INV_DATE, INV_VALUE) VALUES " &
              "(1, 'INVOICE', 1, '2026-01-05 00:00:00', 100), (2, 'INVOICE', 1, '2026-02-28 15:30:00', 50.5), " &
              "(3, 'CREDIT NOTE', 1, '2026-02-10 00:00:00', 30), (4, 'INVOICE', 2, '2026-03-01 00:00:00', 999)")
        Dim f As New frmSales
        f.Show()
        f.dtpFrom.Value = New Date(2026, 1, 1)
        ' Invoice 2 is dated 15:30 on this To day, yet it is expected in the total. The To date
        ' must therefore take in the whole of its last day.
        f.dtpTo.Value = New Date(2026, 2, 28)
        f.btnRefresh.PerformClick()
        ' 100 + 50.5 gives 150.50 from 2 invoices, shown with two decimals.
        Assert.Equal("Total: 150.50  (2 invoices)", f.lblTotal.Text)
        Dim Customers As DataView = f.dgvCustomers.DataSource
        Assert.Equal(1, Customers.Count)
        ' Both counted invoices are for company 1, so there is a single customer row holding their
        ' sum.
        Assert.Equal(150.5, CDbl(Customers(0)("Value")))
        Dim Months As DataView = f.dgvPeriods.DataSource
        ' The months come out as year-month keys, one per month that has invoices: January and
        ' February.
        Assert.Equal({"2026-01", "2026-02"}, Months.Cast(Of DataRowView).Select(Function(r) r("Month").ToString()).ToArray())
        f.Close()
    End Sub

    <Fact>
    Public Sub PerformanceKeepsTheResultAsTheWorkstationsRefValue()
        NewDatabase()
        ' Only the row named after this machine is the current workstation. The second row checks
        ' that the result is stored against no other workstation.
        Query("INSERT INTO REFERENCE_TABLE (REF_TYPE, REF_NAME, REF_VALUE) VALUES ('WORKSTATION', ?, 0), ('WORKSTATION', 'OTHER-PC', 0)", Environment.MachineName)
        Dim f As New frmPerformance
        f.Show()
        f.btnRun.PerformClick()
        ' After the run, this machine's REF_VALUE must be above zero, while OTHER-PC must still be
        ' 0.
        Assert.True(CDbl(Query("SELECT REF_VALUE FROM REFERENCE_TABLE WHERE REF_NAME=?", Environment.MachineName).Rows(0)(0)) > 0)
        Assert.Equal(0.0, CDbl(Query("SELECT REF_VALUE FROM REFERENCE_TABLE WHERE REF_NAME='OTHER-PC'").Rows(0)(0)))
        Assert.Contains("Result kept", f.txtResult.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub ContactsAreFoundByTextAndAccount()
        NewDatabase()
        AddOrder()
        Query("INSERT INTO CONTACTS (FULL_NAME, EMAIL, COY_ID, COY_TYPE) VALUES ('Jo Smith', 'jo@acme.example', 1, 'CUSTOMER'), " &
              "('Sam Smith', 'sam@zinc.example', 2, 'SUPPLIER'), ('Al Jones', 'al@acme.example', 1, 'CUSTOMER')")
        Dim f As New frmContacts
        f.Show()
        ' When the window opens, all three contacts are listed before any search.
        Assert.Equal("Contacts: 3", f.lblCount.Text)
        ' "smith" matches two contacts. The SUPPLIER account filter then leaves only Sam Smith of
        ' ZINC SUPPLIES.
        f.txtSearch.Text = "smith"
        f.cboCoyType.Text = "SUPPLIER"
        f.btnSearch.PerformClick()
        Dim dt As DataTable = f.dgvContacts.DataSource
        Assert.Equal(1, dt.Rows.Count)
        Assert.Equal({"ZINC SUPPLIES", "Sam Smith"}, {dt.Rows(0)("Company"), dt.Rows(0)("Contact")})
        f.Close()
    End Sub

    <Fact>
    Public Sub ReportsAreCopiedToTheServerAndDeleted()
        Dim dir As String = NewDatabase()
        ' The server folder is pointed at the test folder, so the copy lands under
        ' Shared\ObmeRen\Reports inside it.
        ServerPath = dir & "/"
        Directory.CreateDirectory(LocalPath & "Reports\")
        File.WriteAllText(LocalPath & "Reports\Sales by Month.rep", "report")
        Dim f As New frmReports
        f.Show()
        ' The list shows the report's name without its .rep extension.
        Assert.Equal({"Sales by Month"}, f.lstLocal.Items.Cast(Of String).ToArray())
        f.lstLocal.SelectedIndex = 0
        f.btnCopyToServer.PerformClick()
        Assert.True(File.Exists(ServerPath & "Shared\ObmeRen\Reports\Sales by Month.rep"))
        Assert.Equal(1, f.lstServer.Items.Count)
        f.lstLocal.SelectedIndex = 0
        ' Yes answers the box that confirms the delete. Without it the box would be answered OK.
        Answer(DialogResult.Yes)
        f.btnDelete.PerformClick()
        Assert.False(File.Exists(LocalPath & "Reports\Sales by Month.rep"))
        Assert.Equal(0, f.lstLocal.Items.Count)
        f.Close()
    End Sub

    <Fact>
    Public Sub WorkFlowCountsTheOpenJobsByDepartment()
        NewDatabase()
        AddOrder()
        ' J1 and J2 are open in PLATING and together hold 15 parts. J3 is finished, so ANODISING
        ' gets no row.
        AddJob("J1", 1, 10, DBNull.Value)
        AddJob("J2", 1, 5, DBNull.Value)
        AddJob("J3", 2, 7, "2026-12-10 00:00:00")
        ' This capacity band runs from 0 to 5. The 2 open jobs lie inside it, and the label is
        ' expected to name it as LOW.
        Query("INSERT INTO REFERENCE_TABLE (REF_TYPE, REF_TEXT, VAL1, VAL2) VALUES ('TOTAL JOB CAPACITY', 'LOW', 0, 5)")
        Dim f As New frmWorkFlow
        f.Show()
        Dim dt As DataTable = f.dgvDepts.DataSource
        Assert.Equal(1, dt.Rows.Count)
        Assert.Equal({"PLATING", "2", "15"}, {dt.Rows(0)("Dept").ToString(), dt.Rows(0)("Jobs").ToString(), dt.Rows(0)("Parts").ToString()})
        Assert.Equal("Total jobs in process: 2 - LOW", f.lblJobs.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub PrinterSettingsAreSavedToPrinterInfUpToEnd()
        NewDatabase()
        Directory.CreateDirectory(LocalPath & "Output\")
        ' The JobSheet line comes after END, yet a JobSheet row is still expected in the grid. In
        ' the saved file, JobSheet=<Default> must be written before END, and nothing is expected
        ' after END.
        File.WriteAllLines(LocalPath & "Output\Printer.inf", {"; output printers", "Quotation=PDF", "END", "JobSheet=Valdavia"})
        ' The grid is expected to list a JobSheet row for this output file entry.
        OutPutFile(2) = "JobSheet.dXof"
        Dim f As New frmPrinterSettings
        f.Show()
        Dim Rows = f.dgvPrinters.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).ToList()
        Assert.Equal("PDF", Rows.First(Function(r) r.Cells(0).Value = "Quotation").Cells(1).Value)
        Rows.First(Function(r) r.Cells(0).Value = "JobSheet").Cells(1).Value = "<Default>"
        ' Any box raised by the save is answered OK.
        Answer()
        f.btnSave.PerformClick()
        Assert.Equal({"; output printers", "Quotation=PDF", "JobSheet=<Default>", "END"}, File.ReadAllLines(LocalPath & "Output\Printer.inf"))
        f.Close()
    End Sub

    <Fact>
    Public Sub DuplicatesAreMergedIntoTheChosenRow()
        NewDatabase()
        ' Only REC_ID 5 is shared, so the two ZINC rows are the duplicates and NICKEL is not.
        Query("INSERT INTO FINISH (REC_ID, FINISH) VALUES (5, 'ZINC'), (5, 'ZINC PLATE'), (6, 'NICKEL')")
        Dim f As New frmDuplicates
        f.Show()
        Assert.Equal(2, f.dgvDuplicates.Rows.Count)
        ' The second duplicate row, ZINC PLATE, is chosen as the row to keep.
        f.dgvDuplicates.CurrentCell = f.dgvDuplicates.Rows(1).Cells(2)
        Answer(DialogResult.Yes)
        f.btnMerge.PerformClick()
        ' After the merge, the row that was not chosen reads [NONE], ZINC PLATE stays, and the
        ' grid has no duplicates left.
        Assert.Equal({"[NONE]", "ZINC PLATE", "NICKEL"}, Query("SELECT FINISH FROM FINISH ORDER BY ID").Rows.Cast(Of DataRow)().Select(Function(r) r(0).ToString()).ToArray())
        Assert.Equal(0, f.dgvDuplicates.Rows.Count)
        f.Close()
    End Sub

    <Fact>
    Public Sub AIQueryAsksTheServiceAboutTheFinishOnScreen()
        NewDatabase()
        AIQueryType = "Finish"
        ' With AIQueryType set to Finish, the question is built from the finish on the
        ' order-processing window's default instance.
        CType(DefaultForm("frmOrderProcessing"), frmOrderProcessing).txtFinish.Text = "ZINC NICKEL"
        CType(DefaultForm("frmOrderProcessing"), frmOrderProcessing).txtSpecification.Text = ""
        AIAPIKey = "test-key"
        Dim f As New frmAIQuery
        f.Show()
        f.btnAsk.PerformClick()
        Assert.StartsWith("You asked about: ZINC NICKEL", f.txtAnswer.Text)

        ' No key, or no service: nothing is asked, or the error is shown.
        AIAPIKey = ""
        ' With an empty key, nothing is asked and a box explains why. Answer() clears Messages, so
        ' the box's text is Messages(0).
        Answer()
        f.btnAsk.PerformClick()
        Assert.StartsWith("There is no AI API key", Messages(0))
        AIAPIKey = "test-key"
        ' Nothing listens on port 1 of the local host, so the request fails and the error text is
        ' expected in the answer box.
        f.AIServiceURL = "http://127.0.0.1:1/v1/chat/completions"
        f.btnAsk.PerformClick()
        Assert.StartsWith("The AI service did not answer", f.txtAnswer.Text)
        f.Close()
    End Sub
End Class
