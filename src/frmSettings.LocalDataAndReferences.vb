' Settings form logic that tests and stores the database connection, loads a user's permission
' flags into check boxes, saves company details and local settings, and maintains REFERENCE_TABLE
' entries by type. Every database step runs its SQL through an OleDbDataAdapter with positional
' "?" parameters, so parameters must be added in placeholder order. The routines share
' module-level state: ValdaviaDBCS is the connection string most of them open, RefType chooses
' which reference rows are shown and written, and RefID or UserID tells the add/update buttons
' whether they are editing a row. RefSelected must set RefID before an update or delete, and a
' radio button must set RefType before RefreshRef runs.
Imports System.CodeDom
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.IO
Partial Public Class frmSettings
    Inherits Form

    ''' <summary>
    ''' Tests the path and provider typed in the boxes by writing a timestamped note into SETTINGS
    ''' row 1. It builds its own connection string and leaves ValdaviaDBCS untouched, so a failed
    ''' test does not change the connection the other routines use.
    ''' </summary>
    Private Sub TryDatabaseUpdate()

        'Try to update the SETTINGS table to confirm access to database via network location.
        DataSource = txtDataSource.Text
        ' DataSource and DataProvider are copied into the shared values before the string is
        ' built, so they hold the tested path even when the test fails.
        DataProvider = txtProvider.Text

        Dim ConnectionString As String
        ' Resulting form, using the defaults below: "Provider=Microsoft.ACE.OLEDB.12.0;Data
        ' Source=C:\Program Files\ObmeRen\ObmeRen.accdb;Persist Security Info=False;".
        ConnectionString = DataProvider & ";Data Source=" & DataSource & ";" & DPX_SecurityInfo & ";"

        Dim SQL As String
        SQL = "UPDATE SETTINGS SET NOTES=? WHERE ID=1"

        '----------------------------------------------------------------------------------------------------------
        '                                     OPEN CONNECTION TO ACCESS
        '----------------------------------------------------------------------------------------------------------

        Dim MyConnection As New OleDbConnection
        Dim MyDataSet As New DataTable

        MyConnection.ConnectionString = ConnectionString

        ' The connection is never opened here; Fill opens a closed connection itself and closes it
        ' again afterwards.
        Try

            'Create a Data Adpater using the SQL and the OLE DB Connection
            Dim MyReader As New OleDbDataAdapter(SQL, MyConnection)
            ' The single "?" placeholder is filled by position. The note records the time, the
            ' user and the workstation, so each successful test leaves a visible trace in row 1.
            MyReader.SelectCommand.Parameters.AddWithValue("?", "Last accessed settings: " & Now() & " by " & User & " on " & WorkStation)

            'Fill the in memory Dataset set with the record from the database
            MyReader.Fill(MyDataSet)

            'Update the dataset
            MyReader.Update(MyDataSet)

            ' Reached only if both Fill and Update ran without throwing, so the message confirms
            ' that writing works, not just that the file exists.
            MsgBox("Connection to Database successful!", MsgBoxStyle.Information, "Database Connection")

        Catch ex As Exception
            MyConnection.Close()
            MyConnection.Dispose()
            MsgBox("The program cannot update the " & DPX_DataSource & vbCrLf & "Make sure the program or user has permission to access this network location.", MsgBoxStyle.Critical, "Network Access Denied")
        End Try
        MyConnection.Close()
        MyConnection.Dispose()

    End Sub

    ''' <summary>
    ''' Copies the grid's current row into the edit controls and switches the panel to update mode.
    ''' Cells are read by index: 0 holds the ID, 3 the permission string and 5 to 8 the type,
    ''' signature, stamp and email, while cell 4 is not read.
    ''' </summary>
    Private Sub UserSelected()

        'COMMENTS
        'Details of selected user from Grid are saved to the text boxes for editing.

        If dgvUsers.RowCount = 0 Then Exit Sub

        ' Clearing the tab first stops values from a previously selected user from remaining in
        ' boxes this routine does not fill.
        Call ClearTextBox(tabUsers)

        ' A non-zero UserID is what marks the panel as editing an existing user rather than adding
        ' one.
        UserID = dgvUsers.CurrentRow.Cells(0).Value

        ' Appending an empty string turns a null cell into empty text.
        txtUsername.Text = dgvUsers.CurrentRow.Cells(1).Value & ""
        txtPassword.Text = dgvUsers.CurrentRow.Cells(2).Value & ""
        UserPermissionString = dgvUsers.CurrentRow.Cells(3).Value & ""
        cboUserType.Text = dgvUsers.CurrentRow.Cells(5).Value & ""
        txtSign.Text = dgvUsers.CurrentRow.Cells(6).Value & ""
        txtStamp.Text = dgvUsers.CurrentRow.Cells(7).Value & ""
        txtUserEmail.Text = dgvUsers.CurrentRow.Cells(8).Value & ""

        picStamp.Image = Nothing
        picSign.Image = Nothing
        btnAddEditUser.Text = "Update"
        btnDeleteUserSel.Enabled = True

        ' Each character of the permission string drives one check box, in a fixed order from
        ' position 1 to 27. Mid returns an empty string past the end, so a short string leaves the
        ' remaining boxes unchecked; for example "101" checks only Quotation and Dispatch.
        If Mid(UserPermissionString, 1, 1) = "1" Then chkUserQuotation.Checked = True Else chkUserQuotation.Checked = False
        If Mid(UserPermissionString, 2, 1) = "1" Then chkUserOrders.Checked = True Else chkUserOrders.Checked = False
        If Mid(UserPermissionString, 3, 1) = "1" Then chkUserDispatch.Checked = True Else chkUserDispatch.Checked = False
        If Mid(UserPermissionString, 4, 1) = "1" Then chkUserQuality.Checked = True Else chkUserQuality.Checked = False
        If Mid(UserPermissionString, 5, 1) = "1" Then chkUserChemical.Checked = True Else chkUserChemical.Checked = False
        If Mid(UserPermissionString, 6, 1) = "1" Then chkUserProducts.Checked = True Else chkUserProducts.Checked = False
        If Mid(UserPermissionString, 7, 1) = "1" Then chkUserPurchase.Checked = True Else chkUserPurchase.Checked = False
        If Mid(UserPermissionString, 8, 1) = "1" Then chkUserInvoice.Checked = True Else chkUserInvoice.Checked = False
        If Mid(UserPermissionString, 9, 1) = "1" Then chkAddEditCustomers.Checked = True Else chkAddEditCustomers.Checked = False
        If Mid(UserPermissionString, 10, 1) = "1" Then chkChangeCustomerStatus.Checked = True Else chkChangeCustomerStatus.Checked = False
        If Mid(UserPermissionString, 11, 1) = "1" Then chkParts.Checked = True Else chkParts.Checked = False
        If Mid(UserPermissionString, 12, 1) = "1" Then chkEditJobs.Checked = True Else chkEditJobs.Checked = False
        If Mid(UserPermissionString, 13, 1) = "1" Then chkFinishes.Checked = True Else chkFinishes.Checked = False
        If Mid(UserPermissionString, 14, 1) = "1" Then chkSpecs.Checked = True Else chkSpecs.Checked = False
        If Mid(UserPermissionString, 15, 1) = "1" Then chkReports.Checked = True Else chkReports.Checked = False
        If Mid(UserPermissionString, 16, 1) = "1" Then chkCOFC.Checked = True Else chkCOFC.Checked = False
        If Mid(UserPermissionString, 17, 1) = "1" Then chkSuppliers.Checked = True Else chkSuppliers.Checked = False
        If Mid(UserPermissionString, 18, 1) = "1" Then chkPricing.Checked = True Else chkPricing.Checked = False
        If Mid(UserPermissionString, 19, 1) = "1" Then chkSalesAnalysis.Checked = True Else chkSalesAnalysis.Checked = False
        If Mid(UserPermissionString, 20, 1) = "1" Then chkMultiRecordSearch.Checked = True Else chkMultiRecordSearch.Checked = False
        If Mid(UserPermissionString, 21, 1) = "1" Then chkOnlineUpdate.Checked = True Else chkOnlineUpdate.Checked = False
        If Mid(UserPermissionString, 22, 1) = "1" Then chkHidePartNotes.Checked = True Else chkHidePartNotes.Checked = False
        If Mid(UserPermissionString, 23, 1) = "1" Then chkViewCustomers.Checked = True Else chkViewCustomers.Checked = False
        If Mid(UserPermissionString, 24, 1) = "1" Then chkViewParts.Checked = True Else chkViewParts.Checked = False
        If Mid(UserPermissionString, 25, 1) = "1" Then chkProcessEngine.Checked = True Else chkProcessEngine.Checked = False
        If Mid(UserPermissionString, 26, 1) = "1" Then chkPEAdmin.Checked = True Else chkPEAdmin.Checked = False
        If Mid(UserPermissionString, 27, 1) = "1" Then chkDelJobs.Checked = True Else chkDelJobs.Checked = False

        Try
            ' The stored file name is appended directly after the fixed Output folder text, and
            ' backslashes are swapped for the platform separator. Any load failure, such as a
            ' blank name or missing file, is ignored, leaving the picture cleared above.
            picSign.Image = System.Drawing.Bitmap.FromFile(Replace(ServerPath & "Shared\ObmeRen\Output" & txtSign.Text, "\", IO.Path.DirectorySeparatorChar))
        Catch ex As Exception

        End Try

        Try
            picStamp.Image = System.Drawing.Bitmap.FromFile(Replace(ServerPath & "Shared\ObmeRen\Output" & txtStamp.Text, "\", IO.Path.DirectorySeparatorChar))
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Returns the user panel to add mode. UserID 0 is the marker that the add/update button treats
    ''' as a new user, and "STANDARD" is the default type offered.
    ''' </summary>
    Private Sub UserChanged()

        'If the user combo box is reset then, this resets the input text box & button status and clears the grid view selected row index.

        Call ClearTextBox(grbUsers)
        btnAddEditUser.Text = "Add"
        btnDeleteUserSel.Enabled = False
        UserID = 0
        cboUserType.Text = "STANDARD"
        RefreshUsers()
        RefreshWorkStations()

    End Sub

    Private Sub btnResetUser_Click(sender As Object, e As EventArgs) Handles btnResetUser.Click
        Call UserChanged()
    End Sub

    Private Sub btnDeleteUser_Click(sender As Object, e As EventArgs) Handles btnDeleteUser.Click

    End Sub

    ''' <summary>
    ''' Fills in provider and data source from the boxes, or from fixed defaults when a box is
    ''' empty. Defaults are written back into the boxes so the user can see what was used.
    ''' </summary>
    Private Sub LastResortConnection()

        'COMMENTS
        'This sub is incase the settings table connection fails, but the text boxes on the "LOCAL" form has been successfully loaded with a different db path source.

        If txtProvider.Text <> "" Then
            DPX_Provider = txtProvider.Text
        Else
            DPX_Provider = "Provider=Microsoft.ACE.OLEDB.12.0"
            txtProvider.Text = DPX_Provider
        End If

        If txtDataSource.Text <> "" Then
            DPX_DataSource = txtDataSource.Text
        Else
            DPX_DataSource = "C:\Program Files\ObmeRen\ObmeRen.accdb"
            txtDataSource.Text = DPX_DataSource
        End If

        DPX_SecurityInfo = "Persist Security Info=False"

        ' Rebuilt here because the other database routines open connections from ValdaviaDBCS,
        ' not from the separate parts.
        ValdaviaDBCS = DPX_Provider & ";Data Source=" & DPX_DataSource & ";" & DPX_SecurityInfo & ";"

    End Sub

    ''' <summary>
    ''' Writes the company details and security key into SETTINGS row 1. The shared connection parts
    ''' are rebuilt first if any is empty, because the connection is opened from ValdaviaDBCS.
    ''' </summary>
    Private Sub SaveCompanyDetails()

        'Opens the OLE-DB connection & data adapter to update the data

        Call ReplaceIllegalChar(Me)

        Dim MyDataSet As New DataTable
        Dim OleDbConnection1 As New OleDbConnection

        'Just incase the initial LOCAL_INF file is deleted, the program has changed location and the starting form is the "Local Settings" form. This contingency
        'uses these settings to allow the user to connect to the OLE DB Connection.

        If DPX_DataSource = "" Or DPX_Provider = "" Or DPX_DataSource = "" Then Call LastResortConnection()

        OleDbConnection1.ConnectionString = ValdaviaDBCS
        OleDbConnection1.Open()

        SecurityKey = txtSecurityKey.Text

        SQL = "UPDATE SETTINGS SET THIS_COMPANY=?, ADD_L1=?, ADD_L2=?, ADD_L3=?, TOWN=?, COUNTY=?, POST_CODE=?, COUNTRY=?, TEL_1=?, TEL_2=?, FAX=?, EMAIL=?, WEBSITE=?, CONTACT=?, VAT_NO=?, REG_NO=?, BACS_ACC_NO=?, BACS_SORT_CODE=?,  SECURITY_KEY=?,  ALERTERS=? WHERE ID=1"
        Dim reader As New OleDbDataAdapter(SQL, OleDbConnection1)
        ' The twenty values are added in the same order as the twenty placeholders in the UPDATE
        ' statement. OLE DB binds "?" by position, so reordering either list writes values into
        ' the wrong columns.
        For Each FieldValue As String In New String() {txtCompanyName.Text, txtAdd1.Text, txtAdd2.Text, txtAdd3.Text, txtTown.Text, txtCounty.Text, txtPostCode.Text, txtCountry.Text, txtPhone1.Text, txtPhone2.Text, txtFax.Text, txtEmail.Text, txtWebsite.Text, txtContact.Text, txtVatNo.Text, txtRegNo.Text, txtBacsAccNo.Text, txtBacsSortCode.Text, txtSecurityKey.Text, cboAlerter.Text}
            reader.SelectCommand.Parameters.AddWithValue("?", FieldValue)
        Next
        ' Fill executes the UPDATE; it returns no rows, so the table stays empty and Update has no
        ' changed rows to send.
        reader.Fill(MyDataSet)
        reader.Update(MyDataSet)
        OleDbConnection1.Close()
        OleDbConnection1.Dispose()

    End Sub

    Private Sub btnSaveCompanyDetails_Click(sender As Object, e As EventArgs)
        SaveCompanyDetails()
    End Sub

    ''' <summary>
    ''' Cancelling the dialog leaves SelectedPath at the value preset from the box, so the box keeps
    ''' its text.
    ''' </summary>
    Private Sub btnServerPath_Click(sender As Object, e As EventArgs) Handles btnServerPath.Click

        fbdPaths.SelectedPath = txtServerPath.Text
        fbdPaths.ShowDialog()
        txtServerPath.Text = fbdPaths.SelectedPath

    End Sub

    Private Sub btnPicturePath_Click(sender As Object, e As EventArgs) Handles btnPicturePath.Click

        fbdPaths.SelectedPath = txtPicturePath.Text
        fbdPaths.ShowDialog()
        txtPicturePath.Text = fbdPaths.SelectedPath

    End Sub

    Private Sub btnBackUpPath_Click(sender As Object, e As EventArgs) Handles btnBackUpPath.Click

        fbdPaths.SelectedPath = txtBackUpPath.Text
        fbdPaths.ShowDialog()
        txtBackUpPath.Text = fbdPaths.SelectedPath

    End Sub

    ''' <summary>
    ''' The file name goes into the box before the test runs, because TryDatabaseUpdate reads the
    ''' path from txtDataSource. A cancelled dialog exits before any test.
    ''' </summary>
    Private Sub btnDatabase_Click(sender As Object, e As EventArgs) Handles btnDatabase.Click

        ' Picks the database file, shows it as the data source, then tests that it can be updated.
        Using ofdDatabase As New OpenFileDialog
            ofdDatabase.Filter = "Access Database(*.accdb;*.mdb)|*.accdb;*.mdb"
            ofdDatabase.FileName = txtDataSource.Text
            If ofdDatabase.ShowDialog() <> DialogResult.OK Then Exit Sub
            txtDataSource.Text = ofdDatabase.FileName
        End Using
        TryDatabaseUpdate()

    End Sub

    ''' <summary>
    ''' Copies the form values into the global settings, then writes one line per setting, mostly
    ''' as "Key=Value".
    ''' </summary>
    Private Sub SaveLocalData()

        'COMMENTS
        'When saving 'Local'' settings, all the available settings are saved to a single file in Local_Settings.inf. These are listed with a key 'Variable Name 
        '- the settings are captured on a 'Form Closing' event in the MDI

        Call ReplaceIllegalChar(Me)

        ' In training mode the warning appears only once: TrainingDB is set to 1 after the first
        ' attempt, so later saves exit silently.
        If mdiValdavia.tsmDBStatus.Visible = True Then
            If TrainingDB = 0 Then MsgBox("Local settings will not be saved while in 'training' mode!", MsgBoxStyle.Information, "Training Mode")
            TrainingDB = 1 : Exit Sub
        End If

        Dim SW As StreamWriter

        Try

            ' Authorisation is rebuilt from scratch as a string of 0/1 flags: eight module boxes,
            ' a fixed "0" in position 9 and the login flag in position 10. For example, with
            ' Quotation, Invoice and Login checked the result is "1000000101".
            Authorisation = ""

            If chkQuotation.Checked = True Then
                Authorisation = Authorisation & "1"
            Else
                Authorisation = Authorisation & "0"
            End If

            If chkOrders.Checked = True Then
                Authorisation = Authorisation & "1"
            Else
                Authorisation = Authorisation & "0"
            End If

            If chkDispatch.Checked = True Then
                Authorisation = Authorisation & "1"
            Else
                Authorisation = Authorisation & "0"
            End If

            If chkQuality.Checked = True Then
                Authorisation = Authorisation & "1"
            Else
                Authorisation = Authorisation & "0"
            End If

            If chkChemical.Checked = True Then
                Authorisation = Authorisation & "1"
            Else
                Authorisation = Authorisation & "0"
            End If

            If chkProducts.Checked = True Then
                Authorisation = Authorisation & "1"
            Else
                Authorisation = Authorisation & "0"
            End If

            If chkPurchase.Checked = True Then
                Authorisation = Authorisation & "1"
            Else
                Authorisation = Authorisation & "0"
            End If

            If chkInvoice.Checked = True Then
                Authorisation = Authorisation & "1"
            Else
                Authorisation = Authorisation & "0"
            End If

            Authorisation = Authorisation & "0"

            ' The same box sets both the tenth flag and the Login value that later enables the
            ' log-out menu item.
            If chkLogin.Checked = True Then
                Authorisation = Authorisation & "1"
            Else
                Authorisation = Authorisation & "0"
            End If

            If chkLogin.Checked = True Then
                Login = True
            Else
                Login = False
            End If

            If chkFastStart.Checked = True Then
                FastStart = "Fast Start=Yes"
            Else
                FastStart = "Fast Start=No"
            End If

            If chkPrintDocuments.Checked = True Then
                PrintDocuments = "Document Printing=Yes"
            Else
                PrintDocuments = "Document Printing=No"
            End If

            ' The boxes are taken into the globals before the file is written from them.
            PicturePath = txtPicturePath.Text
            ServerPath = txtServerPath.Text
            BackUpPath = txtBackUpPath.Text
            ' DPX_DataSource keeps its "Data Source=" key, as mdiValdavia reads it from the file.
            DPX_DataSource = "Data Source=" & txtDataSource.Text
            DPX_Provider = txtProvider.Text
            WorkStation = Environment.MachineName

            'THIS SECTION UPDATES THE IMPORT SECTIONS FACILITY
            CSVPath = txtCSVFile.Text
            DocumentChar = txtDocChar.Text

            ' Opening with append set to False replaces the whole file, so every setting must be
            ' written on each save.
            SW = New StreamWriter(LocalPath & LocalInf, False)

            SW.WriteLine("ObmeRen Local Data last saved: " & Now())
            SW.WriteLine("Version=ObmeRen Build " & BuildName & " " & BuildDate)
            ' The provider line has no added key; the default set by LastResortConnection already
            ' begins with "Provider=".
            SW.WriteLine(DPX_Provider)                          'Prov - Provider=Microsoft.ACE.OLEDB.12.0 / Prov - Provider=Microsoft.Jet.OLEDB.4.0 - program automatically opens with Access 97, whereas 'ACE' opens with Excel
            SW.WriteLine(DPX_DataSource)
            SW.WriteLine("Persist Security Info=False")
            SW.WriteLine("Login Mode=" & Authorisation)
            SW.WriteLine("Invoice CSV=" & CSVPath)
            SW.WriteLine("Picture Folder=" & PicturePath)
            SW.WriteLine("Back Up Folder=" & BackUpPath)
            SW.WriteLine(FastStart)
            SW.WriteLine(PrintDocuments)
            SW.WriteLine("Server Path=" & ServerPath)
            SW.WriteLine("DataMarket Provider=Microsoft.Jet.OLEDB.3.51")
            SW.WriteLine("DataMarket Data Source=" & LocalPath & "DataMarket.mdb")
            SW.WriteLine("DataMarket Persist Security Info=False")
            SW.WriteLine("Workstation=" & WorkStation)
            SW.WriteLine("Background=" & Background)
            SW.WriteLine("Local Options=" & LocalOptions & LocalSettingsString)

            ' MachineMode is updated together with the file line, so the running program and the
            ' saved file agree.
            If radMachine.Checked = True Then
                MachineMode = True
                SW.WriteLine("Process Mode=MACHINE")
            Else
                MachineMode = False
                SW.WriteLine("Process Mode=PROCESS")
            End If

            SW.WriteLine("Theme Colour=" & ThemeColour)
            SW.WriteLine("Document Charactor=" & DocumentChar)
            SW.WriteLine("Accounts DSN=" & cboSageDSN.Text)
            SW.WriteLine("Accounts UserID=" & txtSageUser.Text)
            SW.WriteLine("Accounts Password=" & txtSagePassword.Text)

            ' An empty box gives exactly "DSN=", which is cleared to an empty string so no bare
            ' DSN prefix is kept.
            SageDSN = "DSN=" & cboSageDSN.Text
            If SageDSN = "DSN=" Then SageDSN = ""
            SageUserID = txtSageUser.Text
            SagePassword = txtSagePassword.Text

            SW.Close()
            SW.Dispose()

            ' Applied only after the file has closed without error, so a failed save leaves the
            ' menu state unchanged.
            mdiValdavia.LogOutToolStripMenuItem.Enabled = Login

            SageUserID = txtSageUser.Text
            SagePassword = txtSagePassword.Text

        Catch ex As Exception
            ' The writer may still be Nothing if the failure happened before it was created, hence
            ' the check before disposing.
            If SW IsNot Nothing Then SW.Dispose()
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Local Data")
        End Try

    End Sub

    Private Sub btnSaveLocal_Click(sender As Object, e As EventArgs) Handles btnSaveLocal.Click

        SaveLocalData()

    End Sub

    ''' <summary>
    ''' Only a chosen name that contains a backslash is accepted. If the dialog is cancelled,
    ''' FileName stays "trans.csv", which has none, so the box is not changed.
    ''' </summary>
    Private Sub btnCSVFile_Click(sender As Object, e As EventArgs) Handles btnCSVFile.Click

        'COMMENTS
        'This button is used to set the file name & path for the CSV.

        FileFilter = "CSV File(*.csv)|*.csv"
        sfdFiles.Filter = FileFilter
        sfdFiles.FileName = "trans.csv"
        sfdFiles.ShowDialog()
        If InStr(sfdFiles.FileName, "\") > 0 Then txtCSVFile.Text = sfdFiles.FileName

    End Sub

    ''' <summary>
    ''' CheckedChanged fires both for the radio button being cleared and for the one being set.
    ''' Testing Checked makes only the newly selected type refresh, so one switch causes one reload.
    ''' </summary>
    Private Sub radTaxCodes_CheckedChanged(sender As Object, e As EventArgs) Handles radTaxCodes.CheckedChanged

        If radTaxCodes.Checked = True Then RefType = "TAX CODE" : Call RefreshRef()

    End Sub

    ''' <summary>
    ''' Reloads the grid with the reference rows of the current RefType and resets the editor to add
    ''' mode. RefType must be set beforehand, because it is the only filter.
    ''' </summary>
    Private Sub RefreshRef()

        btnRefreshRef.Enabled = True
        btnAddUpdateRef.Enabled = True

        Dim OLEDBDataTable As New DataTable
        Dim OleDBCon As New OleDbConnection

        'Access database is opened & refreshed with the data entered into the grid.

        OleDBCon.ConnectionString = ValdaviaDBCS
        OleDBCon.Open()

        SQL = "SELECT ID, REF_NAME, REF_VALUE, NOTES FROM REFERENCE_TABLE WHERE REF_TYPE=?"
        Dim reader As New OleDbDataAdapter(SQL, OleDBCon)
        reader.SelectCommand.Parameters.AddWithValue("?", RefType)
        ' Update runs on a freshly filled table with no edits, so nothing is written back.
        reader.Fill(OLEDBDataTable)
        reader.Update(OLEDBDataTable)
        dgvRef.DataSource = OLEDBDataTable

        OleDBCon.Close()
        OleDBCon.Dispose()

        ' The ID column is hidden but kept in the table, because RefSelected reads the row ID from
        ' cell 0.
        dgvRef.Columns(0).Visible = False
        ' RefID 0 makes the next add/update click insert a new row, and the delete button is
        ' disabled until a row is picked.
        RefID = 0
        btnDeleteRef.Enabled = False
        btnAddUpdateRef.Text = "Add"
        txtRef.Text = ""
        txtRefNotes.Text = ""
        txtRefVal.Text = "0"

    End Sub

    Private Sub radNominalAcc_CheckedChanged(sender As Object, e As EventArgs) Handles radNominalAcc.CheckedChanged

        If radNominalAcc.Checked = True Then RefType = "NOM REF" : Call RefreshRef()

    End Sub

    Private Sub radDeptCodes_CheckedChanged(sender As Object, e As EventArgs) Handles radDeptCodes.CheckedChanged

        If radDeptCodes.Checked = True Then RefType = "DEPT CODE" : Call RefreshRef()

    End Sub

    Private Sub radTransactions_CheckedChanged(sender As Object, e As EventArgs) Handles radTransactions.CheckedChanged

        If radTransactions.Checked = True Then RefType = "TRANS TYPE" : Call RefreshRef()

    End Sub

    ''' <summary>
    ''' Cell indexes follow the SELECT order in RefreshRef: ID, REF_NAME, REF_VALUE, NOTES. Both
    ''' grid click handlers call this, so a second call in one click only reloads the same values.
    ''' </summary>
    Private Sub RefSelected()

        If dgvRef.CurrentRow Is Nothing Then Exit Sub
        RefID = dgvRef.CurrentRow.Cells(0).Value
        txtRef.Text = dgvRef.CurrentRow.Cells(1).Value & ""
        txtRefVal.Text = dgvRef.CurrentRow.Cells(2).Value
        txtRefNotes.Text = dgvRef.CurrentRow.Cells(3).Value & ""
        btnAddUpdateRef.Text = "Update"
        btnDeleteRef.Enabled = True

    End Sub

    ''' <summary>
    ''' Inserts a new reference row when RefID is 0, or updates the selected row otherwise, then
    ''' reloads the grid.
    ''' </summary>
    Private Sub btnAddUpdateRef_Click(sender As Object, e As EventArgs) Handles btnAddUpdateRef.Click

        If txtRef.Text = "" Then MsgBox("A " & LCase(RefType) & " name is required", MsgBoxStyle.Exclamation, RefType) : txtRef.Focus() : Exit Sub

        Dim OLEDBDataTable As New DataTable
        Dim OleDBCon As New OleDbConnection

        'IS FOR INSERT & UPDATE

        OleDBCon.ConnectionString = ValdaviaDBCS
        OleDBCon.Open()

        ' Both statements use four placeholders in the same order, REF_NAME, REF_VALUE, NOTES,
        ' REF_TYPE, so one parameter list below serves either branch.
        If RefID = 0 Then SQL = "INSERT INTO REFERENCE_TABLE (REF_NAME, REF_VALUE, NOTES, REF_TYPE) VALUES (?,?,?,?)" Else SQL = "UPDATE REFERENCE_TABLE SET REF_NAME=?, REF_VALUE=?, NOTES=?,REF_TYPE=? WHERE ID=" & RefID

        Dim reader As New OleDbDataAdapter(SQL, OleDBCon)
        reader.SelectCommand.Parameters.AddWithValue("?", txtRef.Text)
        ' Val reads the leading number and ignores the rest, so "12.5abc" stores 12.5 and an empty
        ' or non-numeric box stores 0.
        reader.SelectCommand.Parameters.AddWithValue("?", Val(txtRefVal.Text))
        reader.SelectCommand.Parameters.AddWithValue("?", txtRefNotes.Text)
        reader.SelectCommand.Parameters.AddWithValue("?", RefType)
        reader.Fill(OLEDBDataTable)
        reader.Update(OLEDBDataTable)

        OleDBCon.Close()
        OleDBCon.Dispose()

        ' Refreshing also resets RefID to 0, so the next click adds rather than updating the row
        ' just saved.
        Call RefreshRef()

    End Sub

    Private Sub btnRefreshRef_Click(sender As Object, e As EventArgs) Handles btnRefreshRef.Click

        Call RefreshRef()

    End Sub

    Private Sub dgvRef_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvRef.CellContentClick

        Call RefSelected()

    End Sub

    Private Sub dgvRef_Click(sender As Object, e As EventArgs) Handles dgvRef.Click

        Call RefSelected()

    End Sub

    ''' <summary>
    ''' Deletes the row whose ID RefSelected stored in RefID. The delete button is enabled only
    ''' after a selection and disabled again by every refresh.
    ''' </summary>
    Private Sub btnDeleteRef_Click(sender As Object, e As EventArgs) Handles btnDeleteRef.Click

        'DELETE recordset from Access database.

        If MsgBox("Are you sure you want to delete " & txtRef.Text & "?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Delete " & txtRef.Text) = MsgBoxResult.No Then Exit Sub

        Dim OLEDBDataTable As New DataTable
        Dim OleDBCon As New System.Data.OleDb.OleDbConnection

        OleDBCon.ConnectionString = ValdaviaDBCS
        OleDBCon.Open()

        ' Fill executes the DELETE; no rows come back, so Update has nothing to send.
        Dim MyDataAdapter = New OleDbDataAdapter("DELETE FROM REFERENCE_TABLE WHERE ID=" & RefID, OleDBCon)
        MyDataAdapter.Fill(OLEDBDataTable)
        MyDataAdapter.Update(OLEDBDataTable)

        OleDBCon.Close()
        OleDBCon.Dispose()

        Call RefreshRef()

    End Sub

End Class
