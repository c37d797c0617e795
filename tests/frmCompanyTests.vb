Imports System.Drawing.Printing

''' <summary>Customers and suppliers (frmCompany).</summary>
Public Class frmCompanyTests

    ''' <summary>A database with two customers (the second on stop) and a supplier, and the window
    ''' shown for the type.</summary>
    Private Function NewCompany(Optional ByVal Type As String = "CUSTOMER") As frmCompany
        ' The supplier shares REC_ID 1 with the first customer; each list shows only one company
        ' type, as the listing tests assert.
        NewDatabase()
        Query("INSERT INTO COMPANIES (REC_ID, COMPANY_NAME, COMPANY_TYPE, ACC_REF, MAIN_TOWN, CREDIT_LIMIT, MIN_ORDER_CHARGE, APPROVED, NADCAP, CERT_REQ, ON_STOP) VALUES (1, 'Acme Plating Ltd', 'CUSTOMER', 'ACME01', 'Sheffield', 1000, 25, 1, 0, 0, 0), (2, 'Brass Works', 'CUSTOMER', 'BRAS01', 'Leeds', 0, 0, 0, 0, 0, 1), (1, 'Zinc Supplies', 'SUPPLIER', 'ZINC01', 'York', 0, 0, 0, 0, 0, 0)")
        ' Globals the window reads at load are reset on every call because earlier tests leave
        ' them changed; Login is False here, while the rights tests set it True to apply
        ' LoginAuth.
        CoyType = Type : AddCompanyTo = "" : DlbClkCustomer = 0 : Login = False : SageDSN = "" : SageDSNInstalled = False
        Dim f As New frmCompany
        f.Show()
        Pump()
        Return f
    End Function

    ''' <summary>The program's default instance of a form (My.Forms), as the code under test uses it.</summary>
    Private Function DefaultForm(ByVal Name As String) As Object
        ' My.Forms is a non-public static property of the project's My.MyProject type; reading a
        ' form property from it returns that form's default instance, creating it on first use.
        Dim Forms As Object = GetType(frmLogin).Assembly.GetType("ObmeRen.My.MyProject").GetProperty("Forms", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing)
        Return Forms.GetType().GetProperty(Name).GetValue(Forms)
    End Function

    ''' <summary>Raises a control's event the way Windows Forms does, through its On... method.</summary>
    Private Sub Raise(ByVal c As Control, ByVal onEvent As String, Optional ByVal e As EventArgs = Nothing)
        ' The On... method is found by name alone, which works for methods with one overload; e
        ' defaults to EventArgs.Empty.
        c.GetType().GetMethod(onEvent, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {If(e, EventArgs.Empty)})
    End Sub

    ''' <summary>Clicks a row of a grid.</summary>
    Private Sub ClickRow(ByVal g As DataGridView, ByVal row As Integer)
        ' The first visible column is used because column 0 is hidden, and a hidden cell can not
        ' be made current.
        g.CurrentCell = g.Rows(row).Cells(g.Columns.Cast(Of DataGridViewColumn).First(Function(c) c.Visible).Index)
        ' The list is driven through its Click event, so OnClick is raised rather than
        ' OnCellClick.
        Raise(g, "OnClick")
    End Sub

    ''' <summary>Picks the company of the list by its name.</summary>
    Private Sub Pick(ByVal f As frmCompany, ByVal Name As String)
        ' The list lives on tab 1; the pump lets it load before rows are searched, and tab 0 then
        ' shows the picked company's details.
        f.tabCompany.SelectedIndex = 1
        Pump(100)
        ' Names are matched in cell 1; First throws if the company is not listed, so a missing
        ' company fails the test here.
        ClickRow(f.dgvCompany, f.dgvCompany.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells(1).Value = Name).Index)
        f.tabCompany.SelectedIndex = 0
    End Sub

    <Fact>
    Public Sub CompaniesOfTheTypeAreListedSearchedAndShown()
        Dim f = NewCompany()
        f.tabCompany.SelectedIndex = 1
        Pump()
        Assert.Equal({"Acme Plating Ltd", "Brass Works"}, f.dgvCompany.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(1).Value)).ToArray())
        Assert.False(f.dgvCompany.Columns(0).Visible)
        ' The approved first customer is PaleGreen and the on-stop second customer Red.
        Assert.Equal({"PaleGreen", "Red"}, f.dgvCompany.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.DefaultCellStyle.BackColor.Name).ToArray())
        f.tabCompany.SelectedIndex = 0
        Raise(f.txtSearch, "OnGotFocus")
        f.txtSearch.Text = "ac"
        Assert.True(f.pnlSearch.Visible)
        f.lstCoy.SelectedIndex = 0
        Raise(f.lstCoy, "OnClick")
        ' Picking from the search list loads the company, with money shown to two decimals.
        Assert.Equal("Acme Plating Ltd|ACME01|Sheffield|1000.00|25.00", String.Join("|", f.txtCompanyName.Text, f.txtAccNo.Text, f.txtTown.Text, f.txtCreditLimit.Text, f.txtMinCharge.Text))
        Assert.True(f.chkApproved.Checked)
        ' The button reads Update once an existing company is loaded, and the search box is back
        ' to its prompt text.
        Assert.Equal("Update", f.btnAddUpdate.Text)
        Assert.Equal("Search", f.txtSearch.Text)
        f.btnExit.PerformClick()
        Assert.True(f.IsDisposed)
    End Sub

    <Fact>
    Public Sub WithoutTheStopRightTheStopIsLockedAndTheRestLoads()
        NewDatabase()
        Query("INSERT INTO COMPANIES (REC_ID, COMPANY_NAME, COMPANY_TYPE, ACC_REF) VALUES (1, 'Acme Plating Ltd', 'CUSTOMER', 'ACME01')")
        Query("UPDATE SETTINGS SET ACCOUNTS_PASSWORD='Secret'")
        CoyType = "CUSTOMER" : AddCompanyTo = "" : DlbClkCustomer = 0 : SageDSN = ""
        ' Each character of LoginAuth stands for one right; only the tenth is '0', and the assert
        ' below shows the stop box needs it.
        Login = True : LoginAuth = New String("1"c, 9) & "0" & New String("1"c, 20)
        Dim f As New frmCompany
        f.Show()
        ' Login is cleared once the window has loaded so later tests are not held to this rights
        ' string.
        Login = False
        Assert.False(f.ckbStop.Enabled)
        Assert.Equal(1, f.dgvCompany.Rows.Count)
        ' The accounts password unlocks the account details.
        Assert.False(f.pnlAccountDetails.Enabled)
        ' The stored password is "Secret" and the typed one is in lower case, so the match ignores
        ' case; the panel unlocks as the text changes.
        f.txtAccountsPassword.Text = "secret"
        Assert.True(f.pnlAccountDetails.Enabled)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub SuppliersHaveTheirOwnListAndNoAddresses()
        Dim f = NewCompany("SUPPLIER")
        Assert.Equal("Add / Edit Suppliers", f.Text)
        Assert.Equal({"Zinc Supplies"}, f.dgvCompany.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(1).Value)).ToArray())
        Assert.False(f.tabCoyDetails.TabPages.Contains(f.tabAddresses))
        f.Dispose()
        ' Opened from a purchase order the list is locked and there are no contacts.
        AddCompanyTo = "PURCHASE"
        f = New frmCompany
        f.Show()
        Assert.False(f.dgvCompany.Enabled Or f.txtSearch.Enabled)
        Assert.Equal({"Account Details"}, f.tabCoyDetails.TabPages.Cast(Of TabPage).Select(Function(t) t.Text).ToArray())
        f.Dispose()
        AddCompanyTo = ""
    End Sub

    <Fact>
    Public Sub ACustomerIsAddedThenEdited()
        Dim f = NewCompany()
        f.txtCompanyName.Text = "Chrome Co"
        f.txtAccNo.Text = "CHRO01"
        f.txtTown.Text = "Hull"
        f.chkEmailInvoices.Checked = True
        f.txtCreditLimit.Text = "500"
        f.btnAddUpdate.PerformClick()
        Dim r = Query("SELECT REC_ID, COMPANY_TYPE, MAIN_TOWN, CREDIT_LIMIT, SETTINGS_STRING FROM COMPANIES WHERE ACC_REF='CHRO01'").Rows(0)
        ' The new customer takes REC_ID 3 and credit limit 500; the email-invoices tick is the
        ' third character of the settings string, with the rest '0'.
        Assert.Equal("3|CUSTOMER|Hull|500|0010000000000000000", String.Join("|", r.ItemArray))
        Assert.True(f.pnlSaved.Visible)
        ' The saved panel stays until the timer ticks, which also clears the form for the next
        ' entry.
        WaitForTick(f.tmrSaved)
        Assert.False(f.pnlSaved.Visible)
        Assert.Equal("", f.txtCompanyName.Text)

        Pick(f, "Chrome Co")
        f.txtTown.Text = "Goole"
        ' With the company picked, the save updates its row; the count of one shows no copy was
        ' added.
        f.btnAddUpdate.PerformClick()
        Assert.Equal("Goole", Query("SELECT MAIN_TOWN FROM COMPANIES WHERE ACC_REF='CHRO01'").Rows(0)(0))
        Assert.Equal(1, Query("SELECT * FROM COMPANIES WHERE ACC_REF='CHRO01'").Rows.Count)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub ANewCustomerNeedsANameAndAccountAndNoTwin()
        Dim f = NewCompany()
        f.txtCompanyName.Text = "Nameless"
        Answer()
        f.btnAddUpdate.PerformClick()
        ' The lower-case account matches ACME01, so the duplicate check ignores case and refuses.
        f.txtAccNo.Text = "acme01"
        f.btnAddUpdate.PerformClick()
        f.chkDuplicate.Checked = True
        f.btnAddUpdate.PerformClick()
        Pump()
        Assert.Equal({"You need to enter at least a company name and an account number", "This company already exists with the same name or account number.", "This will save a duplicate company with the same name or account number. "}, Messages.ToArray())
        ' SQLite LIKE ignores ASCII case, so the original and the lower-case copy saved with the
        ' duplicate tick are both counted.
        Assert.Equal(2, Query("SELECT * FROM COMPANIES WHERE ACC_REF LIKE 'ACME01'").Rows.Count)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub ACustomerAddedForAQuotationIsHandedBack()
        ' The quotation form is taken as its default instance because that is the instance the
        ' company window writes the new customer into.
        Dim quotation As frmQuotation = DefaultForm("frmQuotation")
        Dim f = NewCompany()
        ' Set after the window loads, so the load itself runs as a plain customer window.
        AddCompanyTo = "QUOTATION" : NewCoy = False
        f.txtCompanyName.Text = "Chrome Co"
        f.txtAccNo.Text = "CHRO01"
        f.btnAddUpdate.PerformClick()
        Assert.Equal("Chrome Co", quotation.txtCustomer.Text)
        Assert.True(NewCoy)
        ' PassedCoyRecID carries the new REC_ID 3; the window clears AddCompanyTo and closes
        ' itself.
        Assert.Equal(3, PassedCoyRecID)
        Assert.Equal("", AddCompanyTo)
        Assert.True(f.IsDisposed)
        quotation.Dispose()
    End Sub

    <Fact>
    Public Sub AnAccountIsClosedAndReopened()
        Dim f = NewCompany()
        Pick(f, "Acme Plating Ltd")
        Answer(DialogResult.Yes, DialogResult.OK)
        f.btnCloseAccount.PerformClick()
        ' The close is written by the save: the type becomes the closed-customer type and the
        ' account drops out of the open list.
        f.btnAddUpdate.PerformClick()
        Assert.Equal("CUSTOMER ACCOUNT CLOSED", Query("SELECT COMPANY_TYPE FROM COMPANIES WHERE ACC_REF='ACME01'").Rows(0)(0))
        Assert.Equal(1, f.dgvCompany.Rows.Count)
        ' With the closed-accounts tick the list shows closed accounts, and a picked one offers to
        ' reopen.
        f.chkAccClosed.Checked = True
        Pick(f, "Acme Plating Ltd")
        Assert.Equal("Open account", f.btnCloseAccount.Text)
        ' A new customer of the same name is sent to the closed account.
        f.chkAccClosed.Checked = False
        f.btnReset.PerformClick()
        ' The name check ignores case, so this upper-case name finds the closed account and the
        ' save is refused.
        f.txtCompanyName.Text = "ACME PLATING LTD"
        f.txtAccNo.Text = "ACME02"
        Answer()
        f.btnAddUpdate.PerformClick()
        Pump()
        Assert.Equal("This company already exists but has a closed account. Please reactivate account and use existing company. ", Messages.Single())
        f.chkAccClosed.Checked = True
        Pick(f, "Acme Plating Ltd")
        Answer(DialogResult.Yes, DialogResult.OK)
        f.btnCloseAccount.PerformClick()
        ' Reopening and saving restores the plain customer type.
        f.btnAddUpdate.PerformClick()
        Assert.Equal("CUSTOMER", Query("SELECT COMPANY_TYPE FROM COMPANIES WHERE ACC_REF='ACME01'").Rows(0)(0))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub OnlyACompanyWithNoOtherRecordsIsDeleted()
        Dim f = NewCompany()
        ' A part pointing at company 2 is enough to stop that company being deleted.
        Query("INSERT INTO PARTS (REC_ID, COY_ID, PART_NO) VALUES (1, 2, 'BRK-1')")
        Pick(f, "Brass Works")
        Assert.False(f.btnDelete.Enabled)
        Assert.Equal("Brass Works has other records and can not be deleted", f.lblDelete.Text)
        Pick(f, "Acme Plating Ltd")
        Assert.True(f.btnDelete.Enabled)
        Answer(DialogResult.Yes, DialogResult.OK)
        f.btnDelete.PerformClick()
        Pump()
        Assert.Equal("Acme Plating Ltd has been deleted from the database", Messages.Last())
        ' Only the first customer is gone; the supplier remains.
        Assert.Equal({"Brass Works", "Zinc Supplies"}, Query("SELECT COMPANY_NAME FROM COMPANIES ORDER BY COMPANY_NAME").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))).ToArray())
        f.Dispose()
    End Sub

    <Fact>
    Public Sub DeliveryAddressesAreAddedEditedAndDeleted()
        Dim f = NewCompany()
        Pick(f, "Acme Plating Ltd")
        f.tabCoyDetails.SelectedTab = f.tabAddresses
        Answer()
        f.btnAddEditAddress.PerformClick()
        Pump()
        Assert.Equal("At least an address name is required", Messages.Single())
        f.txtAddressName.Text = "Goods in"
        f.txtAlAdd1.Text = "Unit 4"
        f.txtAlTown.Text = "Rotherham"
        f.btnAddEditAddress.PerformClick()
        ' The address is stored against the picked company's ID 1, and the form is cleared after
        ' the save.
        Assert.Equal("1|Goods in|Rotherham", String.Join("|", Query("SELECT COY_ID, ADDRESS_NAME, TOWN FROM ADDRESSES").Rows(0).ItemArray))
        Assert.Equal("", f.txtAddressName.Text)
        ClickRow(f.dgvAddress, 0)
        Assert.Equal("Unit 4", f.txtAlAdd1.Text)
        ' Clicking a saved address loads it and switches the button to Update, so the next save
        ' changes that row.
        Assert.Equal("Update", f.btnAddEditAddress.Text)
        f.txtAlTown.Text = "Barnsley"
        f.btnAddEditAddress.PerformClick()
        Assert.Equal("Barnsley", Query("SELECT TOWN FROM ADDRESSES").Rows(0)(0))
        ClickRow(f.dgvAddress, 0)
        Answer(DialogResult.Yes)
        f.btnDeleteAddress.PerformClick()
        Assert.Empty(Query("SELECT * FROM ADDRESSES").Rows)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub ContactsAreKeptAndAMailedOneNeedsAGoodAddress()
        Dim f = NewCompany()
        Pick(f, "Acme Plating Ltd")
        f.tabCoyDetails.SelectedTab = f.tabContacts
        f.txtFullName.Text = "Jane Smith"
        f.txtContactEmail.Text = "jane at acme"
        f.chkInvoice.Checked = True
        Answer()
        f.btnAddUpdateContact.PerformClick()
        Pump()
        Assert.Equal("You need a valid email address to set this contact to recieve emails.", Messages.Single())
        ' The refused contact is not stored.
        Assert.Empty(Query("SELECT * FROM CONTACTS").Rows)
        f.txtContactEmail.Text = "jane@acme.example"
        f.btnAddUpdateContact.PerformClick()
        ' The contact keeps the company's ID and type; only the invoice tick is set.
        Assert.Equal("Jane Smith|1|CUSTOMER|1|0", String.Join("|", Query("SELECT FULL_NAME, COY_ID, COY_TYPE, INVOICE, QUOTE FROM CONTACTS").Rows(0).ItemArray))
        ClickRow(f.dgvContacts, 0)
        Assert.Equal("jane@acme.example", f.txtContactEmail.Text)
        Assert.True(f.chkInvoice.Checked)
        f.txtTelephone.Text = "0114 222222"
        f.btnAddUpdateContact.PerformClick()
        Assert.Equal("0114 222222", Query("SELECT TELEPHONE FROM CONTACTS").Rows(0)(0))
        ClickRow(f.dgvContacts, 0)
        Answer(DialogResult.Yes)
        f.btnDeleteContact.PerformClick()
        Assert.Empty(Query("SELECT * FROM CONTACTS").Rows)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub SageCustomersAreImportedAndTheBalanceRead()
        ' NewDatabase returns its folder, and the ledger database file is created beside it.
        Dim dir As String = NewDatabase()
        Dim sage As String = dir & "/sage.db"
        Using cn As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & sage)
            cn.Open()
            Using cmd = cn.CreateCommand()
                ' ADDRESS_3 holds the town, as the imported MAIN_TOWN and ACC_TOWN show.
                cmd.CommandText = "CREATE TABLE SALES_LEDGER (ACCOUNT_REF VARCHAR(8), NAME VARCHAR(60), ADDRESS_1 VARCHAR(60), ADDRESS_2 VARCHAR(60), ADDRESS_3 VARCHAR(60), ADDRESS_4 VARCHAR(60), ADDRESS_5 VARCHAR(60), TELEPHONE VARCHAR(30), FAX VARCHAR(30), E_MAIL VARCHAR(255), WEB_ADDRESS VARCHAR(255), BALANCE DOUBLE, CREDIT_LIMIT DOUBLE);" &
                    "INSERT INTO SALES_LEDGER VALUES ('ACME01', 'Acme Plating Ltd', '', '', '', '', '', '', '', '', '', 250, 1000), ('NEW01', 'New Anodisers', '2 Mill Lane', 'Ecclesfield', 'Sheffield', 'S Yorks', 'S35 9XX', '0114 3', '', 'a@new.example', '', 120.5, 500), ('NEW02', 'Not Wanted Ltd', '', '', '', '', '', '', '', '', '', 0, 0)"
                cmd.ExecuteNonQuery()
            End Using
        End Using
        ' ACME01 already exists, so only the other two ledger accounts are offered.
        Query("INSERT INTO COMPANIES (REC_ID, COMPANY_NAME, COMPANY_TYPE, ACC_REF, CREDIT_LIMIT, MIN_ORDER_CHARGE, APPROVED, NADCAP, CERT_REQ, ON_STOP) VALUES (1, 'Acme Plating Ltd', 'CUSTOMER', 'ACME01', 0, 0, 0, 0, 0, 0)")
        CoyType = "CUSTOMER" : AddCompanyTo = "" : DlbClkCustomer = 0 : Login = False
        ' SageDSNInstalled lets the window open the connection string; both are cleared at the end
        ' of the test.
        SageDSN = "Driver=SQLite3;Database=" & sage : SageDSNInstalled = True
        Dim f As New frmCompany
        f.Show()
        Pump()
        f.tabCompany.SelectedTab = f.tabSageTransfer
        Assert.Equal({"NEW01", "NEW02"}, f.dgvCTA.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(1).Value)).ToArray())
        ' Every new account starts ticked; the second is unticked.
        Assert.Equal(2, f.dgvCTA.Rows.Cast(Of DataGridViewRow).Count(Function(r) r.Cells(0).FormattedValue = True))
        ' Unticking NEW02 leaves it out of the import.
        f.dgvCTA.Rows(1).Cells(0).Value = False
        Assert.Equal({"Balance", "Credit Limit"}, {f.dgvCTA.Columns(12).HeaderText, f.dgvCTA.Columns(13).HeaderText})
        f.btnAddSageCustomers.PerformClick()
        Dim added = Query("SELECT REC_ID, COMPANY_NAME, MAIN_TOWN, ACC_TOWN, CREDIT_LIMIT, BALANCE FROM COMPANIES WHERE ACC_REF='NEW01'").Rows(0)
        ' REC_ID 2 follows the existing customer; the town fills both town fields, and credit
        ' limit and balance are copied.
        Assert.Equal("2|New Anodisers|Sheffield|Sheffield|500|120.5", String.Join("|", added.ItemArray))
        Assert.Empty(Query("SELECT * FROM COMPANIES WHERE ACC_REF='NEW02'").Rows)
        ' Imported accounts leave the grid; the unticked one stays.
        Assert.Equal({"NEW02"}, f.dgvCTA.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(1).Value)).ToArray())
        Pick(f, "Acme Plating Ltd")
        ' Picking a company with a ledger account starts a timer whose tick reads its balance, 250
        ' shown as 250.00.
        WaitForTick(f.tmrSage)
        Assert.Equal("250.00", f.txtCredit.Text)
        f.Dispose()
        SageDSN = "" : SageDSNInstalled = False
    End Sub

    <Fact>
    Public Sub ASageCustomerWithoutAnAddressIsImported()
        Dim dir As String = NewDatabase()
        Dim sage As String = dir & "/sage.db"
        Using cn As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & sage)
            cn.Open()
            Using cmd = cn.CreateCommand()
                cmd.CommandText = "CREATE TABLE SALES_LEDGER (ACCOUNT_REF VARCHAR(8), NAME VARCHAR(60), ADDRESS_1 VARCHAR(60), ADDRESS_2 VARCHAR(60), ADDRESS_3 VARCHAR(60), ADDRESS_4 VARCHAR(60), ADDRESS_5 VARCHAR(60), TELEPHONE VARCHAR(30), FAX VARCHAR(30), E_MAIL VARCHAR(255), WEB_ADDRESS VARCHAR(255), BALANCE DOUBLE, CREDIT_LIMIT DOUBLE);" &
                    "INSERT INTO SALES_LEDGER (ACCOUNT_REF, NAME, BALANCE, CREDIT_LIMIT) VALUES ('NEW01', 'New Anodisers', 0, 500)"
                cmd.ExecuteNonQuery()
            End Using
        End Using
        CoyType = "CUSTOMER" : AddCompanyTo = "" : DlbClkCustomer = 0 : Login = False
        SageDSN = "Driver=SQLite3;Database=" & sage : SageDSNInstalled = True
        Dim f As New frmCompany
        f.Show()
        Pump()
        f.tabCompany.SelectedTab = f.tabSageTransfer
        ' The ledger account's address fields are empty (null): it comes in with a blank address.
        Answer()
        f.btnAddSageCustomers.PerformClick()
        Assert.Empty(Messages)
        Dim c = Query("SELECT COMPANY_NAME, MAIN_ADD1, ACC_TOWN FROM COMPANIES WHERE ACC_REF='NEW01'").Rows.Cast(Of DataRow).Single()
        Assert.Equal(New Object() {"New Anodisers", "", ""}, c.ItemArray)
        f.Dispose()
        SageDSN = "" : SageDSNInstalled = False
    End Sub

    <Fact>
    Public Sub TheAnalysisReportIsSetForTheCompany()
        Dim f = NewCompany()
        ' Report stays disabled with no report file, and the state is set at load, so a new window
        ' is opened after the file is written.
        Assert.False(f.btnReport.Enabled)
        f.Dispose()
        Directory.CreateDirectory(LocalPath & "Reports")
        File.WriteAllText(LocalPath & "Reports/CUSTOMER ANALYSIS.rep", "")
        f = New frmCompany
        f.Show()
        Assert.True(f.btnReport.Enabled)
        Pick(f, "Brass Works")
        Try
            f.btnReport.PerformClick()
        Catch ex As ComponentModel.Win32Exception
            ' There is no report program here to open the report with.
        End Try
        ' The click stores the picked company's ID, 2 for the second customer, in SETTINGS before
        ' opening the report.
        Assert.Equal(2, CInt(Query("SELECT COYREPID FROM SETTINGS").Rows(0)(0)))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub TheCompanySheetIsPrintedOrPreviewedOnePageAtATime()
        Dim dir As String = NewDatabase()
        Directory.CreateDirectory(dir & "/Output")
        ' The sheet layout is copied from the test binaries' Output folder into the new folder,
        ' and Printer.inf there names the printer for CompanyDetail.
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Output", "CompanyDetail.dXof"), dir & "/Output/CompanyDetail.dXof")
        File.WriteAllText(dir & "/Output/Printer.inf", "CompanyDetail=Valdavia" & vbLf & "END" & vbLf)
        DPXOutputPath = dir & "/Output/" : CurrentPrinter = ""
        Query("INSERT INTO COMPANIES (REC_ID, COMPANY_NAME, COMPANY_TYPE, ACC_REF, CREDIT_LIMIT, MIN_ORDER_CHARGE, APPROVED, NADCAP, CERT_REQ, ON_STOP) VALUES (1, 'Acme Plating Ltd', 'CUSTOMER', 'ACME01', 0, 0, 0, 0, 0, 0)")
        CoyType = "CUSTOMER" : AddCompanyTo = "" : DlbClkCustomer = 0 : Login = False : SageDSN = ""
        Dim f As New frmCompany
        f.Show()
        Assert.True(f.btnPrint.Enabled)
        Pick(f, "Acme Plating Ltd")
        Answer()
        f.btnPrint.PerformClick()
        ' Printed without preview, the printer comes from Printer.inf and no message is raised.
        Assert.Equal("Valdavia", CurrentPrinter)
        Assert.Empty(Messages)

        f.chkPrintPreview.Checked = True
        ' Previewing twice checks that a second run of the same document still renders one page
        ' instead of continuing from the first.
        For i As Integer = 1 To 2
            ' Each preview blocks until closed; the timer closes it from the dialog's message
            ' loop.
            Dim t As New Timer With {.Interval = 300}
            AddHandler t.Tick, Sub()
                                   If f.ppdPrintPreview.Visible Then t.Stop() : f.ppdPrintPreview.Close()
                               End Sub
            t.Start()
            f.btnPrint.PerformClick()
            Dim preview As New PreviewPrintController
            f.ppdPrintPreview.Document.PrintController = preview
            f.ppdPrintPreview.Document.Print()
            Assert.Single(preview.GetPreviewPageInfo())
        Next
        f.Dispose()
    End Sub

    <Fact>
    Public Sub TheCompaniesAreExportedToCSV()
        Dim f = NewCompany()
        Dim csv As String = LocalPath & "customers.csv"
        ' The save dialog blocks PerformClick; the timer finds it by its type name, puts the file
        ' path into the combo holding the .csv name, and clicks Save.
        Dim saver As New Timer With {.Interval = 200}
        AddHandler saver.Tick, Sub()
                                   For Each d As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       If d.Visible AndAlso d.GetType().Name = "DialogForm" Then
                                           saver.Stop()
                                           d.Controls.OfType(Of ComboBox).First(Function(c) c.Text.EndsWith(".csv")).Text = csv
                                           d.Controls.OfType(Of Button).First(Function(b) b.Text = "Save").PerformClick()
                                       End If
                                   Next
                               End Sub
        saver.Start()
        Answer(DialogResult.No)
        f.btnCSV.PerformClick()
        Pump()
        Assert.StartsWith("CSV File created with 2 Customer records", Messages.Single())
        Dim lines = File.ReadAllLines(csv)
        ' A header plus the two customers; the supplier is not exported.
        Assert.Equal(3, lines.Length)
        Assert.StartsWith("Company,Acc No,Terms,Stop,", lines(0))
        ' The second customer has empty terms and Stop 1 from ON_STOP.
        Assert.StartsWith("Brass Works,BRAS01,,1,", lines(2))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub NotesOnSeveralLinesStayInTheirCompanysCSVRecord()
        Dim f = NewCompany()
        Query("UPDATE COMPANIES SET NOTES=? WHERE ACC_REF='ACME01'", "Call first" & vbCrLf & "Gate 2")
        Dim csv As String = LocalPath & "customers.csv"
        Dim saver As New Timer With {.Interval = 200}
        AddHandler saver.Tick, Sub()
                                   For Each d As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       If d.Visible AndAlso d.GetType().Name = "DialogForm" Then
                                           saver.Stop()
                                           d.Controls.OfType(Of ComboBox).First(Function(c) c.Text.EndsWith(".csv")).Text = csv
                                           d.Controls.OfType(Of Button).First(Function(b) b.Text = "Save").PerformClick()
                                       End If
                                   Next
                               End Sub
        saver.Start()
        Answer(DialogResult.No)
        f.btnCSV.PerformClick()
        Pump()
        Dim lines = File.ReadAllLines(csv)
        Assert.Equal(3, lines.Length)
        ' The line break in the notes becomes a space, so the record stays on one line and the
        ' next company starts on the line after.
        Assert.EndsWith(",Call first Gate 2", lines(1))
        Assert.StartsWith("Brass Works,BRAS01,", lines(2))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub AttachmentsAreCountedForTheCompany()
        Dim f = NewCompany()
        Assert.False(f.btnAttachments.Enabled)
        Pick(f, "Brass Works")
        ' The document is linked by ATTCODE and REC_ID, here the picked customer 2.
        Query("INSERT INTO REFERENCE_TABLE (REF_TYPE, REF_FILE, ATTCODE, REC_ID) VALUES ('DOCUMENT', 'terms.pdf', 'CUSTOMER', 2)")
        Dim shown As String = ""
        ' The callback reads the label, then closes the attachments window so PerformClick
        ' returns.
        WhenShown(Of frmAttachments)(Sub(a)
                                         shown = a.lblRecord.Text
                                         a.Close()
                                     End Sub)
        f.btnAttachments.PerformClick()
        Assert.Equal("Documents attached to CUSTOMER 2", shown)
        ' After the attachments window closes, the button shows the document count.
        Assert.Equal("Attachments (1)", f.btnAttachments.Text)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub TheAILookupAsksAboutTheCompanyOnScreen()
        ' The AI lookup reads from the default company window, so the test drives that instance.
        Dim f As frmCompany = DefaultForm("frmCompany")
        NewDatabase()
        Query("INSERT INTO COMPANIES (REC_ID, COMPANY_NAME, COMPANY_TYPE, ACC_REF, CREDIT_LIMIT, MIN_ORDER_CHARGE, APPROVED, NADCAP, CERT_REQ, ON_STOP) VALUES (1, 'Acme Plating Ltd', 'CUSTOMER', 'ACME01', 0, 0, 0, 0, 0, 0)")
        CoyType = "CUSTOMER" : AddCompanyTo = "" : DlbClkCustomer = 0 : Login = False : SageDSN = ""
        f.Show()
        Pick(f, "Acme Plating Ltd")
        f.btnAICompany.PerformClick()
        Assert.Equal("Company", AIQueryType)
        Dim lookup As frmAIQuery = DefaultForm("frmAIQuery")
        ' The lookup opens as an MDI child of the main window's default instance.
        Assert.Same(DefaultForm("mdiValdavia"), lookup.MdiParent)
        lookup.Close()
        ' The window opens on the program's main window; here its question is put on its own.
        lookup = New frmAIQuery
        lookup.Show()
        Assert.Contains("""Acme Plating Ltd""", lookup.txtQuestion.Text)
        lookup.Close()
        ' Without the right nothing is asked.
        Login = True : LoginAuth = New String("1"c, 14) & "0"
        Answer()
        f.btnAICompany.PerformClick()
        Pump()
        Assert.StartsWith("You do Not have permission to run AI reports!", Messages.Single())
        Login = False
        f.Close()
    End Sub

    <Fact>
    Public Sub TheApprovalCalendarFillsTheDateAndCloses()
        Dim f = NewCompany()
        ' Focusing a date box shows the calendar for it.
        Raise(f.txtApprovedDate, "OnGotFocus")
        Assert.True(f.calApproval.Visible)
        f.calApproval.SetDate(#3/4/2026#)
        Raise(f.calApproval, "OnDateSelected", New DateRangeEventArgs(#3/4/2026#, #3/4/2026#))
        Assert.Equal(#3/4/2026#, CDate(f.txtApprovedDate.Text))
        Assert.False(f.calApproval.Visible)
        Raise(f.txtNextApprovalDate, "OnGotFocus")
        ' The close label hides both the calendar and itself.
        Raise(f.lblCloseCal, "OnClick")
        Assert.False(f.calApproval.Visible Or f.lblCloseCal.Visible)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub AnApprovalDateTypedOnADayFirstMachineIsStoredAsThatDay()
        Dim Culture = Threading.Thread.CurrentThread.CurrentCulture
        ' Under a day-first culture the typed text is read day first, so the stored value must
        ' have day 5 and month 3, not the two swapped.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-GB")
        Try
            Dim f = NewCompany()
            Pick(f, "Acme Plating Ltd")
            f.txtApprovedDate.Text = "05/03/2026"
            f.btnAddUpdate.PerformClick()
            Assert.Equal(#3/5/2026#, CDate(Query("SELECT APPROVED_DATE FROM COMPANIES WHERE ACC_REF='ACME01'").Rows(0)(0)))
            f.Dispose()
        Finally
            ' The culture is restored so later tests run under the previous one.
            Threading.Thread.CurrentThread.CurrentCulture = Culture
        End Try
    End Sub

    <Fact>
    Public Sub AClickOnARowHeaderOfTheListShowsThatCompany()
        Dim f = NewCompany()
        f.tabCompany.SelectedIndex = 1
        Pump()
        ' Clicking a row header loads that company and returns to the details tab 0.
        ClickRowHeader(f.dgvCompany, 1)
        Assert.Equal("Brass Works|BRAS01|0", String.Join("|", f.txtCompanyName.Text, f.txtAccNo.Text, f.tabCompany.SelectedIndex))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub TheCompanySheetIsMailedAsAPdf()
        Dim dir As String = NewDatabase()
        Directory.CreateDirectory(dir & "/Output")
        ' The shared output folder under ServerPath is created for the mailed PDF; CanPDFAttach 1
        ' shows the email button.
        Directory.CreateDirectory(dir & "/Shared/ObmeRen/Output")
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Output", "CompanyDetail.dXof"), dir & "/Output/CompanyDetail.dXof")
        DPXOutputPath = dir & "/Output/" : ServerPath = dir & "/" : CanPDFAttach = 1
        ' A unique address lets the polling find this run's message among other mail files.
        Dim Address As String = Guid.NewGuid().ToString("N") & "@acme.example"
        Query("INSERT INTO COMPANIES (REC_ID, COMPANY_NAME, COMPANY_TYPE, ACC_REF, MAIN_EMAIL, CREDIT_LIMIT, MIN_ORDER_CHARGE, APPROVED, NADCAP, CERT_REQ, ON_STOP) VALUES (1, 'Acme Plating Ltd', 'CUSTOMER', 'ACME01', ?, 0, 0, 0, 0, 0, 0)", Address)
        CoyType = "CUSTOMER" : AddCompanyTo = "" : DlbClkCustomer = 0 : Login = False : SageDSN = ""
        Dim f As New frmCompany
        f.Show()
        Pick(f, "Acme Plating Ltd")
        Assert.True(f.btnEmailPDF.Visible And f.btnEmailPDF.Enabled)
        ' Sent after the watcher's tick, which then answers the "Mail sent" box.
        WhenShown(Of frmEmail)(Sub(w) w.BeginInvoke(Sub() w.btnSend.PerformClick()))
        Answer()
        f.btnEmailPDF.PerformClick()
        Dim MailDir As String = If(Environment.GetEnvironmentVariable("VALDAVIA_MAIL_DIR"), "/tmp/valdavia-mail")
        Dim Mail As String = Nothing
        ' Polls up to 100 times with 100 ms pumps, about ten seconds, for the message carrying
        ' this address.
        For i As Integer = 1 To 100
            Pump(100)
            Mail = Directory.GetFiles(MailDir, "*.eml").Select(AddressOf File.ReadAllText).FirstOrDefault(Function(t) t.Contains(Address))
            If Mail IsNot Nothing Then Exit For
        Next
        Assert.Contains("Subject: Company Details : Acme Plating Ltd", Mail)
        Assert.Contains("filename=CompanyDetail1.pdf", Mail)
        Assert.Contains("Mail sent to " & Address, Messages)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub ResetEmptiesTheContactForANewOne()
        Dim f = NewCompany()
        Query("INSERT INTO CONTACTS (FULL_NAME, EMAIL, COY_ID, COY_TYPE, INVOICE) VALUES ('Jane Smith', 'jane@acme.example', 1, 'CUSTOMER', 1)")
        Pick(f, "Acme Plating Ltd")
        f.tabCoyDetails.SelectedTab = f.tabContacts
        ClickRow(f.dgvContacts, 0)
        ' Reset clears the contact fields and the loaded contact, so the next save adds a new one.
        f.btnResetContacts.PerformClick()
        Assert.Equal("||False|Add", f.txtFullName.Text & "|" & f.txtContactEmail.Text & "|" & f.chkInvoice.Checked & "|" & f.btnAddUpdateContact.Text)
        f.txtFullName.Text = "John Brown"
        f.btnAddUpdateContact.PerformClick()
        ' Ordered by ID, the first contact is kept and the new one follows it.
        Assert.Equal({"Jane Smith", "John Brown"}, Query("SELECT FULL_NAME FROM CONTACTS ORDER BY ID").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))).ToArray())
        f.Dispose()
    End Sub

    <Fact>
    Public Sub TheListIsColouredByExpiryOnAMonthFirstMachine()
        Dim Culture = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")
        Try
            NewDatabase()
            ' Reapproval dates are stored as year-first text, one 20 days ahead and one 400 days
            ' ahead.
            Query("INSERT INTO COMPANIES (REC_ID, COMPANY_NAME, COMPANY_TYPE, ACC_REF, APPROVED, ON_STOP, REAPPROVE_DATE) VALUES (1, 'Due Soon', 'CUSTOMER', 'DUE01', 0, 0, ?), (2, 'Far Off', 'CUSTOMER', 'FAR01', 0, 0, ?)",
                  Format(Today.AddDays(20), "yyyy-MM-dd 00:00:00"), Format(Today.AddDays(400), "yyyy-MM-dd 00:00:00"))
            CoyType = "CUSTOMER" : AddCompanyTo = "" : DlbClkCustomer = 0 : Login = False : SageDSN = ""
            Dim f As New frmCompany
            f.Show()
            Pump()
            ' The near date colours LightYellow and the far one Green, showing the stored dates
            ' are read right under a month-first culture.
            Assert.Equal({"LightYellow", "Green"}, f.dgvCompany.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.DefaultCellStyle.BackColor.Name).ToArray())
            f.Dispose()
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = Culture
        End Try
    End Sub
End Class
