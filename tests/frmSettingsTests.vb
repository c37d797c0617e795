''' <summary>The system administration window's jobs (frmSettings).</summary>
Public Class frmSettingsTests

    ''' <summary>The window on a new database, opened as the Settings menu opens it.</summary>
    Private Function OpenSettings(Optional ByVal seed As String = "") As frmSettings
        Dim dir As String = NewDatabase()
        DPX_Provider = "Provider=Microsoft.ACE.OLEDB.12.0"
        DPX_SecurityInfo = "Persist Security Info=False"
        LocalInf = "Local.inf"
        LocalSettingsString = "" : LocalOptions = "N" : SecurityKey = ""
        ServerPath = dir & "/" : PicturePath = "" : CSVPath = "" : SageDSN = ""
        User = "ANNE" : WorkStation = "WS1"
        If seed <> "" Then Query(seed)
        Dim f As New frmSettings
        f.Show()
        Pump()
        Return f
    End Function

    ''' <summary>
    ''' DataGridView has no public way to raise a click, so the protected OnClick is called through
    ''' reflection. Setting CurrentCell first matters because the form's click handler reads the
    ''' selection from it, not from the mouse.
    ''' </summary>
    Private Sub ClickCell(ByVal grid As DataGridView, ByVal row As Integer, ByVal col As Integer)
        grid.CurrentCell = grid.Rows(row).Cells(col)
        grid.GetType().GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(grid, {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Returns the first column of the first row. It throws on an empty result rather than
    ''' returning Nothing, so a missing row fails the test at this call.
    ''' </summary>
    Private Function Value(ByVal sql As String) As Object
        Return Query(sql).Rows(0)(0)
    End Function

    ''' <summary>
    ''' Walks the control tree depth first, listing each parent before its children. It finds
    ''' buttons and combo boxes inside common dialogs, which have no named fields to reach them by.
    ''' </summary>
    Private Function AllControls(ByVal c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(AllControls(x)))
    End Function

    <Fact>
    Public Sub OpensWithTheSettingsRowAndTheMachinePanelOnlyForItsKey()
        ' The seed runs before the form is built, so its load shows these values. OpenSettings
        ' leaves SecurityKey empty, and under that key the machine panel is expected to stay
        ' hidden while all four tabs remain.
        Dim f = OpenSettings("UPDATE SETTINGS SET THIS_COMPANY='ACME PLATING', EMAIL_PW='416263' WHERE ID=1")
        Assert.Equal("ACME PLATING", f.txtCompanyName.Text)
        Assert.Equal("GBP £", f.cboCurrency.Text)
        Assert.Equal("Abc", f.txtSMTPPassword.Text)
        Assert.Equal(4, f.tabSettings.TabPages.Count)
        Assert.False(f.pnlMachine.Visible)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub CompanyDetailsAndInvoiceSettingsAreSaved()
        Dim f = OpenSettings()
        f.tabSettings.SelectedTab = f.tabAccountSettings
        f.txtCompanyName.Text = "ACME PLATING"
        f.txtPostCode.Text = "AB1 2CD"
        f.txtVatRate.Text = "17.5"
        ' Leading zeros are typed here but 42 is expected back, so the invoice number is stored as
        ' a number and not as the typed text.
        f.txtNextInvoiceNo.Text = "00042"
        Answer()
        f.btnSaveInvoiceSettings.PerformClick()
        ' Joining the row's items with "|" checks all four columns in one assertion, in the order
        ' the SELECT names them.
        Assert.Equal("ACME PLATING|AB1 2CD|17.5|42", String.Join("|", Query("SELECT THIS_COMPANY, POST_CODE, VAT, NEXT_INV_NO FROM SETTINGS WHERE ID=1").Rows(0).ItemArray))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub ReferenceCodesAreAddedUpdatedAndDeleted()
        Dim f = OpenSettings()
        f.tabSettings.SelectedTab = f.tabAccountSettings
        f.radTaxCodes.PerformClick()
        ' A click on the list while it is empty picks nothing.
        f.dgvRef.GetType().GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.dgvRef, {EventArgs.Empty})
        ' With nothing selected the button stays in add mode, so the next click inserts a row.
        Assert.Equal("Add", f.btnAddUpdateRef.Text)
        f.txtRef.Text = "T1"
        f.txtRefVal.Text = "20"
        f.btnAddUpdateRef.PerformClick()
        Assert.Equal("T1|20", String.Join("|", Query("SELECT REF_NAME, REF_VALUE FROM REFERENCE_TABLE WHERE REF_TYPE='TAX CODE'").Rows(0).ItemArray))
        ' Selecting the row switches the button to update mode, so the next click changes
        ' REF_VALUE for T1 instead of adding a second T1.
        ClickCell(f.dgvRef, 0, 1)
        f.txtRefVal.Text = "0"
        f.btnAddUpdateRef.PerformClick()
        Assert.Equal(0.0, CDbl(Value("SELECT REF_VALUE FROM REFERENCE_TABLE WHERE REF_NAME='T1'")))
        ClickCell(f.dgvRef, 0, 1)
        ' Answers the delete confirmation with Yes; without a queued answer the confirmation would
        ' have nothing to reply to it.
        Answer(DialogResult.Yes)
        f.btnDeleteRef.PerformClick()
        Assert.Equal(0, Query("SELECT * FROM REFERENCE_TABLE WHERE REF_TYPE='TAX CODE'").Rows.Count)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub PaymentTermsAreSetForAllCustomersOnly()
        ' Both companies start with 30. After the change the expected "60|30" shows that only the
        ' CUSTOMER row took the new terms. ORDER BY REC_ID fixes the join order.
        Dim f = OpenSettings("INSERT INTO COMPANIES (REC_ID, COMPANY_NAME, COMPANY_TYPE, CREDIT_TERMS) VALUES (1, 'A', 'CUSTOMER', 30), (2, 'B', 'SUPPLIER', 30)")
        f.tabSettings.SelectedTab = f.tabAccountSettings
        f.txtPaymentDue.Text = "60"
        Answer(DialogResult.Yes)
        f.btnApplyAll.PerformClick()
        Assert.Equal("60|30", String.Join("|", Query("SELECT CREDIT_TERMS FROM COMPANIES ORDER BY REC_ID").Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString())))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub WorkstationSettingsAreWrittenOnTheFirstSaveAsTheStartReadsThem()
        Dim f = OpenSettings()
        ' The connection string's "Data Source=" prefix is stripped to get the bare file path used
        ' in the assertions below.
        Dim db As String = Replace(DPX_DataSource, "Data Source=", "")
        ' The Access 2007 choice is what puts the ACE provider string on the provider line of the
        ' file.
        f.radAccess2007.PerformClick()
        f.txtCSVFile.Text = "C:\Accounts\trans.csv"
        f.btnSaveLocal.PerformClick()
        ' The file is checked by line position: index 2 holds the provider, 3 the data source and
        ' 6 the invoice CSV path. Moving a line breaks any reader that expects these positions.
        Dim lines() As String = File.ReadAllLines(LocalPath & LocalInf)
        Assert.Equal("Provider=Microsoft.ACE.OLEDB.12.0", lines(2))
        Assert.Equal("Data Source=" & db, lines(3))
        Assert.Equal("Invoice CSV=C:\Accounts\trans.csv", lines(6))
        ' Saving the workstation file must leave the live data source as it was.
        Assert.Equal("Data Source=" & db, DPX_DataSource)

        ' A file that cannot be written is reported.
        LocalInf = "Unwritable.inf"
        ' A folder with the file's name makes writing the file fail. The save is then expected to
        ' raise exactly one message. LocalInf is restored so later saves in other tests write the
        ' normal file.
        Directory.CreateDirectory(LocalPath & LocalInf)
        Answer()
        f.btnSaveLocal.PerformClick()
        Assert.Single(Messages)
        LocalInf = "Local.inf"
        f.Dispose()
    End Sub

    <Fact>
    Public Sub ChoosingTheDatabaseFileTestsThatItCanBeUpdated()
        Dim f = OpenSettings()
        Dim db As String = Replace(DPX_DataSource, "Data Source=", "")
        f.txtDataSource.Text = ""
        ' The open-file dialog is modal, so PerformClick does not return until it closes. A
        ' Windows Forms timer ticks on the message loop the dialog keeps running. The handler
        ' finds the dialog, types the path into its editable file-name box and clicks Open.
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each d As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If d.Visible AndAlso d.GetType().Name.Contains("DialogForm") Then
                                       ' The timer is stopped before acting, so a later tick
                                       ' cannot click into a second dialog.
                                       t.Stop()
                                       AllControls(d).OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = db
                                       ' "&" is removed because button captions carry it as the
                                       ' access-key marker.
                                       AllControls(d).OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = "Open").PerformClick()
                                   End If
                               Next
                           End Sub
        t.Start()
        Answer()
        f.btnDatabase.PerformClick()
        Assert.Equal(db, f.txtDataSource.Text)
        ' The success message must be the only one raised, and the NOTES stamp below shows the
        ' chosen database was opened and written to.
        Assert.Equal({"Connection to Database successful!"}, Messages.ToArray())
        Assert.StartsWith("Last accessed settings:", CStr(Value("SELECT NOTES FROM SETTINGS WHERE ID=1")))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub SystemOptionsAreSavedAsTheNetworkSetOrInTheWorkstationFile()
        Dim f = OpenSettings()
        Assert.True(f.radNetworkOptions.Checked)
        f.chkUseMultipleJobCards.Checked = True
        Answer()
        f.btnSaveOptions.PerformClick()
        ' With multiple job cards checked, the network settings string is expected to start "100".
        Assert.StartsWith("100", CStr(Value("SELECT SETTINGS_STRING FROM SETTINGS WHERE ID=1")))
        ' Switching to workstation options reloads the boxes from LocalOptions, which OpenSettings
        ' set to "N", so the job-card box clears.
        f.radLocalOptions.PerformClick()
        Assert.False(f.chkUseMultipleJobCards.Checked)
        f.chkFreeText.Checked = True
        f.btnSaveOptions.PerformClick()
        ' The local save must not touch the network string. Its flags go to the workstation file
        ' instead, on the "Local Options=" line.
        Assert.StartsWith("100", CStr(Value("SELECT SETTINGS_STRING FROM SETTINGS WHERE ID=1")))
        Assert.Contains(File.ReadAllLines(LocalPath & LocalInf), Function(l) l.StartsWith("Local Options=L010"))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub UsersAreAddedWithTheirPermissionsThenSelectedAndDeleted()
        Dim f = OpenSettings()
        f.tabSettings.SelectedTab = f.tabUsers
        f.txtUsername.Text = "BOB"
        f.txtPassword.Text = "pw"
        f.cboUserType.SelectedItem = "ADMINISTRATOR"
        f.chkPEAdmin.Checked = False
        Answer()
        f.btnAddEditUser.PerformClick()
        ' substr keeps the comparison to the first 27 characters, so the permission string may be
        ' longer. A new user is expected to show NEVER LOGGED IN until a first login.
        Assert.Equal("ADMINISTRATOR|NEVER LOGGED IN|" & New String("1"c, 25) & "01", String.Join("|", Query("SELECT USER_TYPE, LOGIN, substr(PERMISSIONS, 1, 27) FROM USERS WHERE USERNAME='BOB'").Rows(0).ItemArray))
        ' Selecting the row loads the stored user back into the fields. The password shows as
        ' typed, and the check boxes are set again from the stored permission string.
        ClickCell(f.dgvUsers, 0, 1)
        Assert.Equal("pw", f.txtPassword.Text)
        Assert.True(f.chkDelJobs.Checked)
        Assert.False(f.chkPEAdmin.Checked)
        Answer(DialogResult.Yes)
        f.btnDeleteUserSel.PerformClick()
        ' The new database is expected to hold no other users, so deleting this one empties the
        ' table.
        Assert.Equal(0, Query("SELECT * FROM USERS").Rows.Count)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub WorkstationsNotSeenForSixMonthsAreArchived()
        ' One stamp is from 2020 and one from now, written in the dd/MM/yyyy HH:mm:ss form the
        ' notes use. Only the first is old enough to archive.
        Dim f = OpenSettings("INSERT INTO REFERENCE_TABLE (REF_TYPE, REF_NAME, NOTES) VALUES ('WORKSTATION', 'OLDPC', 'Last run 01/01/2020 09:00:00'), ('WORKSTATION', 'NEWPC', 'Last run " & Format(Now, "dd/MM/yyyy HH:mm:ss") & "')")
        f.tabSettings.SelectedTab = f.tabUsers
        Assert.Equal(2, f.dgvWorkStations.Rows.Count)
        Answer()
        f.btnArchiveWorkstations.PerformClick()
        Assert.Equal("NEWPC", f.dgvWorkStations.Rows(0).Cells(1).Value)
        Assert.Equal(1, f.dgvWorkStations.Rows.Count)
        Assert.Equal("OLD WORKSTATION", Value("SELECT REF_TYPE FROM REFERENCE_TABLE WHERE REF_NAME='OLDPC'"))
        f.chkArchivedWorkstations.Checked = True
        Assert.Equal(2, f.dgvWorkStations.Rows.Count)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub EmailSettingsAreCheckedThenSavedWithThePasswordInHex()
        Dim f = OpenSettings()
        f.tabSettings.SelectedTab = f.tabAccountSettings
        f.txtDefaultEmail.Text = "office@acme.example"
        f.txtSMTP.Text = "localhost"
        Answer()
        f.btnSaveEmailSettings.PerformClick()
        ' The first save is expected to stop at the server check with this single message. The
        ' second, with a numeric address and a port, is stored.
        Assert.Equal({"No valid email server." & vbCrLf}, Messages.ToArray())
        f.txtSMTP.Text = "127.0.0.1"
        f.txtSMTPPort.Text = "2525"
        f.txtSMTPPassword.Text = "Abc"
        f.chkUseSMTPEmail.Checked = True
        f.btnSaveEmailSettings.PerformClick()
        ' The password is stored in the same form that test 1 seeds into EMAIL_PW. With the SMTP
        ' box checked, EMAIL_SETTINGS is expected to be "1000".
        Assert.Equal("127.0.0.1|2525|416263|1000", String.Join("|", Query("SELECT EMAIL_SERVER, EMAIL_PORT, EMAIL_PW, EMAIL_SETTINGS FROM SETTINGS WHERE ID=1").Rows(0).ItemArray))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub SaveAllConnectsToTheTypedDatabaseAndKeepsTheProviderKey()
        Dim f = OpenSettings()
        f.txtCompanyName.Text = "ACME PLATING"
        f.radAccess2000.PerformClick()
        ' No answers the closing "exit System Administration?" question, so the window stays open
        ' until Dispose.
        Answer(DialogResult.No)
        f.btnSaveAll.PerformClick()
        Assert.Equal("All settings saved. Do you want to exit System Administration?", Messages.Last())
        Assert.StartsWith("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=", ValdaviaDBCS)
        Assert.Equal("ACME PLATING", Value("SELECT THIS_COMPANY FROM SETTINGS WHERE ID=1"))
        Assert.StartsWith("Last accessed settings:", CStr(Value("SELECT NOTES FROM SETTINGS WHERE ID=1")))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub TheSqlConsoleShowsATableAndSavesAnEditedCell()
        Dim f = OpenSettings("INSERT INTO USERS (USERNAME, LOG_IN) VALUES ('BOB', '2025-01-02 09:30:00')")
        f.tabSettings.SelectedTab = f.tabSQL
        f.cboTable.SelectedItem = "USERS"
        ' The column is found by name because the grid's column order follows the table.
        Dim col As Integer = f.dgvSQL.Columns("USERNAME").Index
        f.dgvSQL.CurrentCell = f.dgvSQL.Rows(0).Cells(col)
        Answer()
        ' The grid needs focus for BeginEdit to open an editor, and EditingControl exists only
        ' while editing. EndEdit commits the value, which the form writes back to the table. An
        ' empty Messages shows that no error was reported.
        f.dgvSQL.Focus()
        Assert.True(f.dgvSQL.BeginEdit(True))
        f.dgvSQL.EditingControl.Text = "ROBERT"
        f.dgvSQL.EndEdit()
        Assert.Empty(Messages)
        Assert.Equal("ROBERT", Value("SELECT USERNAME FROM USERS"))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub PermissionCheckReportsWriteAccessToTheProgramFolder()
        Dim f = OpenSettings()
        Answer()
        f.btnCheckPermissions.PerformClick()
        ' The message must name LocalPath exactly, so it has to be the folder actually tested.
        Assert.Equal({"Check indicates that there is write access to " & LocalPath & " and the test completed successfully."}, Messages.ToArray())
        f.Dispose()
    End Sub

    <Fact>
    Public Sub TheSageConnectionIsTestedThroughItsDsn()
        Dim f = OpenSettings()
        f.tabSettings.SelectedTab = f.tabAccountSettings
        f.pnlSage.Visible = True   ' as GetSageDSNs shows it where the start has registered the DSN in Mono's registry
        ' The first DSN is expected to connect and the second to fail. Messages keeps them in call
        ' order.
        f.cboSageDSN.Text = "SageLine50"
        Answer()
        f.btnTestSage.PerformClick()
        f.cboSageDSN.Text = "NoSuchDSN"
        f.btnTestSage.PerformClick()
        Assert.Equal({"Connection OK!", "Unable to connect to Sage database"}, Messages.ToArray())
        f.Dispose()
    End Sub

    <Fact>
    Public Sub MaintenanceCopiesTheDatabaseForTrainingAndForALocalCopy()
        Dim f = OpenSettings()
        Dim master As String = Path.Combine(LocalPath, "Server") & "/"
        Directory.CreateDirectory(master)
        File.Copy(LocalPath & "ObmeRen.accdb", master & "ObmeRen.accdb")
        ValdaviaDBCS = Replace(ValdaviaDBCS, LocalPath & "ObmeRen.accdb", master & "ObmeRen.accdb")
        File.WriteAllText(LocalPath & "ObmeRen.accdb", "old copy")
        DatabasePath = master
        f.btnResetTrainingDatabase.PerformClick()
        Assert.True(File.Exists(Path.Combine(LocalPath, "Training", "dpx_trng.accdb")))
        ' After a reset the button stays disabled, so it cannot run again while the window is
        ' open.
        Assert.False(f.btnResetTrainingDatabase.Enabled)
        Answer(DialogResult.Yes)
        f.btnMakeLocalDB.PerformClick()
        Assert.Equal(New FileInfo(master & "ObmeRen.accdb").Length, New FileInfo(LocalPath & "ObmeRen.accdb").Length)
        Assert.Equal("ObmeRen database has been copied locally.", Messages.Last())
        f.Dispose()
    End Sub

    <Fact>
    Public Sub TheUserAndWorkstationGridsKeepTheirFormattingOnTheirHiddenTab()
        ' The seed holds two statements separated by ";".
        Dim f = OpenSettings("INSERT INTO USERS (USERNAME) VALUES ('BOB'); INSERT INTO REFERENCE_TABLE (REF_TYPE, REF_NAME) VALUES ('WORKSTATION', 'PC1')")
        f.tabSettings.SelectedTab = f.tabUsers
        ' The tab is shown and pumped before the grids are checked, so their column settings must
        ' survive a tab that was hidden while the data loaded.
        Pump()
        Assert.False(f.dgvUsers.Columns("PERMISSIONS").Visible)
        Assert.Equal("User Name", f.dgvUsers.Columns("USERNAME").HeaderText)
        Assert.False(f.dgvWorkStations.Columns(0).Visible)
        Assert.Equal(150, f.dgvWorkStations.Columns(1).Width)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub ATestEmailIsSentThroughTheTypedServer()
        Dim f = OpenSettings()
        ' A fresh GUID in the recipient address lets MailTo pick this test's message out of any
        ' other .eml files.
        Dim stamp As String = Guid.NewGuid().ToString("N")
        f.tabSettings.SelectedTab = f.tabAccountSettings
        f.txtDefaultEmail.Text = "office@acme.example"
        f.txtSMTP.Text = "127.0.0.1"
        f.txtSMTPPort.Text = "2525"
        f.txtTestEmail.Text = stamp & "@acme.example"
        Answer()
        f.btnTestEmail.PerformClick()
        Assert.Equal({"Mail Sent OK"}, Messages.ToArray())
        Assert.Contains("Test Email", MailTo(stamp))
        f.Dispose()
    End Sub

    Private Function MailTo(ByVal Text As String) As String
        ' Polls the mail folder up to 50 times at 100 ms, about five seconds. It returns "" if no
        ' message contains the text, so the Contains check then fails.
        Dim MailDir As String = If(Environment.GetEnvironmentVariable("VALDAVIA_MAIL_DIR"), "/tmp/valdavia-mail")
        For i As Integer = 1 To 50
            For Each eml As String In Directory.GetFiles(MailDir, "*.eml")
                If File.ReadAllText(eml).Contains(Text) Then Return File.ReadAllText(eml)
            Next
            Threading.Thread.Sleep(100)
        Next
        Return ""
    End Function

    <Fact>
    Public Sub BackUpNowCopiesTheDatabaseUnderTodaysName()
        Dim f = OpenSettings()
        ' BeginInvoke posts the click to run after the backup dialog has finished showing, instead
        ' of during its show handling.
        WhenShown(Of frmBackUp)(Sub(d) d.BeginInvoke(Sub() d.btnBackUp.PerformClick()))
        Answer()
        f.btnBackUpNow.PerformClick()
        ' The backup file is named dpx_ plus today's date in yyMMdd form.
        Assert.True(File.Exists(BackUpPath & "dpx_" & Format(Now, "yyMMdd") & ".accdb"))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub ArchiveCopiesTheChosenDatabaseAndCompactReplacesIt()
        Dim f = OpenSettings()
        ' The save dialog is answered by pressing its Save button. The two Yes answers cover the
        ' confirmations the archive raises.
        WhenShown("DialogForm", Sub(d) d.BeginInvoke(Sub() AllControls(d).OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = "Save").PerformClick()))
        Answer(DialogResult.Yes, DialogResult.Yes)
        f.btnArchiveDB.PerformClick()
        Assert.Equal(New FileInfo(DatabasePath & "ObmeRen.accdb").Length, New FileInfo(DatabasePath & "dpx_archive.accdb").Length)
        Assert.Equal("ObmeRen archive database has been created.", Messages.Last())
        Answer(DialogResult.Yes)
        f.btnCompact.PerformClick()
        Assert.StartsWith("Database compacting completed successfully", Messages.Last())
        ' Compacting must remove its temp file, and the SETTINGS row must still be there
        ' afterwards.
        Assert.False(File.Exists(DatabasePath & "ObmeRen_temp.accdb"))
        Assert.Equal(1, Query("SELECT ID FROM SETTINGS WHERE ID=1").Rows.Count)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub SendDataFileZipsTheDatabaseThenReportsTheUnreachableMaker()
        Dim f = OpenSettings()
        ' The Shared folder must exist for the zip to be written. The upload is then expected to
        ' fail and re-enable the button.
        Directory.CreateDirectory(ServerPath & "Shared")
        Answer(DialogResult.Yes)
        f.btnZipData.PerformClick()
        Assert.True(File.Exists(Path.Combine(ServerPath, "Shared", "dp_data.zip")))
        Assert.Equal("Data file failed to upload. Check internet access.", Messages.Last())
        Assert.True(f.btnZipData.Enabled)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub PurgeStockZeroesEveryProductAndUnlockNotesClearsTheLock()
        Dim f = OpenSettings("INSERT INTO SUPPLIED_PRODUCTS (QTY_IN_STOCK) VALUES (5), (7); UPDATE SETTINGS SET NOTELOCK='ANNE' WHERE ID=1")
        Answer(DialogResult.Yes)
        f.btnPurgeStock.PerformClick()
        Assert.Equal(0, CInt(Value("SELECT SUM(QTY_IN_STOCK) FROM SUPPLIED_PRODUCTS")))
        Assert.Equal("All product stock levels set to zero.", Messages.Last())
        f.btnUnlockNotes.PerformClick()
        ' Unlocking sets NOTELOCK to an empty string, not NULL, since the check compares it with
        ' "".
        Assert.Equal("", Value("SELECT NOTELOCK FROM SETTINGS WHERE ID=1"))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub ProcessEnginePurgeArchivesThenDeletesClosedOperations()
        ' The job's part 3 and finish 4 are expected to be copied into the link row's zero REC3_ID
        ' and REC4_ID by the purge.
        Dim f = OpenSettings("INSERT INTO JOBS (REC_ID, PART_ID, FINISH_ID) VALUES (9, 3, 4)")
        Query("INSERT INTO LINK_TABLE (LINK_TYPE, REC1_ID, REC3_ID, REC4_ID) VALUES ('JOB', 9, 0, 0)")
        ' Without the process-engine file the group is expected to be disabled. The form is then
        ' rebuilt after the file exists, so its load sees it.
        Assert.False(f.grpProcessEngine.Enabled)
        f.Dispose()
        ' Opening a SQLite connection creates the file if it is missing, which is what makes the
        ' process-engine database exist here.
        Using cn As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & DatabasePath & "proeng.accdb")
            cn.Open()
            Using cmd = cn.CreateCommand()
                ' One closed and one open operation are seeded.
                cmd.CommandText = "CREATE TABLE PROCESSING (ID INTEGER PRIMARY KEY, CLOSED INTEGER, BON DATETIME); INSERT INTO PROCESSING (CLOSED) VALUES (1), (0)"
                cmd.ExecuteNonQuery()
                Directory.CreateDirectory(ServerPath & "Shared")
                f = New frmSettings
                f.Show()
                Pump()
                f.radAllClosed.Checked = True
                Answer(DialogResult.Yes)
                f.btnPEPurge.PerformClick()
                ' The closed rows are archived into exactly one pe_*.zip before they are deleted.
                Assert.Single(Directory.GetFiles(Path.Combine(ServerPath, "Shared"), "pe_*.zip"))
                Assert.Equal("3|4", String.Join("|", Query("SELECT REC3_ID, REC4_ID FROM LINK_TABLE").Rows(0).ItemArray))
                cmd.CommandText = "SELECT COUNT(*) FROM PROCESSING WHERE CLOSED=0"
                ' The open row survives and the total is 1, so only the closed operation was
                ' removed.
                Assert.Equal(1L, cmd.ExecuteScalar())
                cmd.CommandText = "SELECT COUNT(*) FROM PROCESSING"
                Assert.Equal(1L, cmd.ExecuteScalar())
            End Using
        End Using
        f.Dispose()
    End Sub

    <Fact>
    Public Sub NetworkInstallCopiesTheProgramToTheShareAndTheShortcutPointsThere()
        Dim f = OpenSettings()
        ' ServerPath is redirected after the form loads; the install reads it when clicked. The
        ' placeholder file contents let the copies be compared exactly.
        ServerPath = Path.Combine(LocalPath, "Server") & "/"
        File.WriteAllText(LocalPath & "ObmeRen.exe", "program")
        File.WriteAllText(LocalPath & LocalInf, "info")
        Answer(DialogResult.Yes)
        f.btnNetworkInstall.PerformClick()
        Dim share As String = Path.Combine(ServerPath, "Shared", "ObmeRen")
        Assert.Equal("program", File.ReadAllText(Path.Combine(share, "ObmeRen.exe")))
        Assert.Equal("info", File.ReadAllText(Path.Combine(share, "Local.inf")))
        Assert.True(File.Exists(Path.Combine(share, "ObmeRen.accdb")))
        ' "Is" is capitalised because the assertion must match the message text exactly.
        Assert.StartsWith("This configuration Is being copied", Messages.Last())
        ' With the box empty, the shortcut window is expected to be filled from the network
        ' install path. That path mixes "/" and "\" because ServerPath ends in "/".
        f.txtShortcut.Text = ""
        f.btnShortcut.PerformClick()
        Pump()
        Dim s = Application.OpenForms.OfType(Of frmShortcut).Single()
        Assert.Equal("Valdavia", s.txtName.Text)
        Assert.Equal(ServerPath & "Shared\ObmeRen\ObmeRen.exe", s.txtTarget.Text)
        s.Close()
        f.Dispose()
    End Sub

    <Fact>
    Public Sub NetworkInstallAnsweredNoWritesNothingToTheShare()
        Dim f = OpenSettings()
        ServerPath = Path.Combine(LocalPath, "Server") & "/"
        File.WriteAllText(LocalPath & "ObmeRen.exe", "program")
        Answer(DialogResult.No)
        f.btnNetworkInstall.PerformClick()
        Dim share As String = Path.Combine(ServerPath, "Shared", "ObmeRen")
        Assert.False(File.Exists(Path.Combine(share, "Install.inf")))
        Assert.False(File.Exists(Path.Combine(share, "ObmeRen.exe")))
        ' Answering No leaves only the confirmation question in Messages, and nothing is written
        ' to the share.
        Assert.Equal({"Are you sure you want to copy this computers ObmeRen installed files to the network shared folder?"}, Messages.ToArray())
        f.Dispose()
    End Sub

    <Fact>
    Public Sub UploadCheckShowsTodayOnceTried()
        Dim f = OpenSettings()
        f.btnUploadCheck.PerformClick()
        ' The last-upload box shows today's date in the LDF format, and the button disables after
        ' one try.
        Assert.Equal(Format(Now.Date, LDF), f.txtLastUpload.Text)
        Assert.False(f.btnUploadCheck.Enabled)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub AnEmptyLastUploadShowsNAAndKeepsEveryTab()
        ' A NULL LAST_UPLOAD must show "NA" without removing or disposing any tab.
        Dim f = OpenSettings("UPDATE SETTINGS SET LAST_UPLOAD=NULL WHERE ID=1")
        Assert.Equal(4, f.tabSettings.TabPages.Count)
        Assert.False(f.tabUsers.IsDisposed Or f.tabAccountSettings.IsDisposed Or f.tabSQL.IsDisposed)
        Assert.Equal("NA", f.txtLastUpload.Text)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub TheStartsWorkstationStampIsArchivedByItsAgeOnAMonthFirstMachine()
        ' The culture and the four format globals are saved here and restored in Finally, so later
        ' tests see the values they had before.
        Dim culture = Threading.Thread.CurrentThread.CurrentCulture, formats = {LDF, FDTF, DTF, SDF}
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")
        ' The start writes this workstation's stamp under en-US, so the date in it is month first.
        Dim m As mdiValdavia = StartProgram()
        Try
            Dim f As New frmSettings
            f.Show()
            f.tabSettings.SelectedTab = f.tabUsers
            Answer()
            f.btnArchiveWorkstations.PerformClick()
            ' A fresh stamp must stay WORKSTATION after archiving.
            Assert.Equal("WORKSTATION", Value("SELECT REF_TYPE FROM REFERENCE_TABLE WHERE REF_TYPE LIKE '%WORKSTATION'"))
            ' The ? placeholders are bound in order. Replacing "/year " with "/year-1 " moves the
            ' stamp back one year, so the next archive must read the month-first date and treat it
            ' as old.
            Query("UPDATE REFERENCE_TABLE SET NOTES=REPLACE(NOTES, ?, ?)", "/" & Year(Now) & " ", "/" & (Year(Now) - 1) & " ")
            f.btnArchiveWorkstations.PerformClick()
            Assert.Equal("OLD WORKSTATION", Value("SELECT REF_TYPE FROM REFERENCE_TABLE WHERE REF_TYPE LIKE '%WORKSTATION'"))
            f.Dispose()
        Finally
            Quit(m)
            Threading.Thread.CurrentThread.CurrentCulture = culture
            LDF = formats(0) : FDTF = formats(1) : DTF = formats(2) : SDF = formats(3)
        End Try
    End Sub

    <Fact>
    Public Sub TheSqlConsoleRunsAChangeOnlyWhenTheUserAgrees()
        Dim f = OpenSettings("INSERT INTO USERS (USERNAME) VALUES ('BOB')")
        f.tabSettings.SelectedTab = f.tabSQL
        f.txtSQL.Text = "DELETE FROM USERS WHERE USERNAME='BOB'"
        Answer(DialogResult.No)
        ' No must leave the row in place; Yes then runs the same statement.
        f.btnSQL.PerformClick()
        Assert.Equal(1, Query("SELECT * FROM USERS WHERE USERNAME='BOB'").Rows.Count)
        Answer(DialogResult.Yes)
        f.btnSQL.PerformClick()
        Assert.Equal(0, Query("SELECT * FROM USERS WHERE USERNAME='BOB'").Rows.Count)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub TheSqlConsoleKeepsTheTimeOfAnEditedDateTimeCell()
        Dim culture = Threading.Thread.CurrentThread.CurrentCulture
        ' The typed value puts the month first, and its 14 cannot be a month, so it only parses
        ' under month-first rules.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")
        Try
            Dim f = OpenSettings("INSERT INTO USERS (USERNAME, LOG_IN) VALUES ('BOB', '2025-01-02 09:30:00')")
            f.tabSettings.SelectedTab = f.tabSQL
            f.cboTable.SelectedItem = "USERS"
            f.dgvSQL.CurrentCell = f.dgvSQL.Rows(0).Cells("LOG_IN")
            Answer()
            f.dgvSQL.Focus()
            Assert.True(f.dgvSQL.BeginEdit(True))
            f.dgvSQL.EditingControl.Text = "12/14/2026 09:15:30"
            f.dgvSQL.EndEdit()
            ' The time must survive the edit, not just the date.
            Assert.Equal(#12/14/2026 9:15:30 AM#, CDate(Value("SELECT LOG_IN FROM USERS")))
            f.Dispose()
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
    End Sub

    <Fact>
    Public Sub TheSignatureAndStampPicturesAreLoadedAsMonosDialogGivesThem()
        Dim f = OpenSettings()
        ' ServerPath is given a trailing "\" instead of "/".
        ServerPath = ServerPath.TrimEnd("/"c) & "\" ' as the start has it
        Answer()
        Dim output As String = Path.Combine(LocalPath, "Shared", "ObmeRen", "Output")
        Directory.CreateDirectory(output)
        For Each name As String In {"sign.png", "stamp.png"}
            ' The 20 by 10 bitmaps make width 20 the proof that each picture box loaded the file
            ' picked.
            Using b As New Bitmap(20, 10)
                b.Save(Path.Combine(output, name), Imaging.ImageFormat.Png)
            End Using
        Next
        f.tabSettings.SelectedTab = f.tabUsers
        ' The user picks the file in Mono's open-file dialog, which gives it with "/" folders.
        Dim Choose = Sub(name As String) ChooseInDialog(f.filAttachedDocuments, name)
        ' Mono's dialog names a file picked in the "\" folder it opens on after that folder...
        Choose(ServerPath & "Shared\ObmeRen\Output/sign.png")
        f.btnSign.PerformClick()
        ' ...and one reached through the folders with "/" only.
        Choose(output & "/stamp.png")
        f.btnStamp.PerformClick()
        Assert.Equal({20, 20}, {f.picSign.Image.Width, f.picStamp.Image.Width})
        ' Whichever separator the dialog returned, the text boxes are expected to keep only "\"
        ' plus the file name.
        Assert.Equal({"\sign.png", "\stamp.png"}, {f.txtSign.Text, f.txtStamp.Text})
        ' Saved with the user, both show again when the user is selected once more.
        f.txtUsername.Text = "ANNE"
        ' Saving under this name and selecting the row again must reload both pictures from the
        ' stored names.
        f.btnAddEditUser.PerformClick()
        ClickCell(f.dgvUsers, 0, 1)
        Assert.Equal("ANNE", f.txtUsername.Text)
        Assert.Equal({20, 20}, {f.picSign.Image.Width, f.picStamp.Image.Width})
        f.Dispose()
    End Sub
End Class
