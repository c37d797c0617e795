Imports ObmeRen.modValdavia
Imports ADODB
Imports System.io.compression
Imports Microsoft.Win32

Partial Public Class frmSettings

    ''' <summary>
    ''' Handles Leave for all five boxes, so leaving any one of them reformats all five. Val reads
    ''' the leading number and gives 0 for text that does not start with one. For example, "17.5"
    ''' becomes "17.5", "20" becomes "20.0", "abc" becomes "0.0", and a next invoice number of "42"
    ''' becomes "00042".
    ''' </summary>
    Private Sub txtConv_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtConv.Leave, txtDefaultCharge.Leave, txtVatRate.Leave, txtNextInvoiceNo.Leave, txtNextCreditNo.Leave
        txtVatRate.Text = Format(Val(txtVatRate.Text), "0.0###")
        txtConv.Text = Format(Val(txtConv.Text), "0.0###")
        txtDefaultCharge.Text = Format(Val(txtDefaultCharge.Text), "0.00##")
        txtNextCreditNo.Text = Format(Val(txtNextCreditNo.Text), "00000")
        txtNextInvoiceNo.Text = Format(Val(txtNextInvoiceNo.Text), "00000")
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
        ' Dispose follows Close so the form instance is released rather than kept for the next
        ' opening.
        Me.Dispose()
    End Sub

    Private Sub btnSaveAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveAll.Click
        ' TrySave sets SaveOK, and nothing below runs unless it is set.
        Call TrySave()
        If SaveOK Then
            'check database connection works
            Call CheckDataConnection()
            ' DBConnectionOK is False both when no database answered and when CheckDataConnection
            ' fell back to the local copy, so settings are only written to a database reached
            ' through the connection string in the text boxes.
            If Not DBConnectionOK Then
                MsgBox("The connection to the database failed! These settings were not saved.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Database Connection")
                Exit Sub
            End If
            'save users
            If txtUsername.Text <> "" Then Call AddEditUser()
            'save all the other settings
            Try
                ' An exception from any of these three shows its full text and leaves the handler,
                ' so company details and email settings below are not saved on that pass.
                Call SaveInvoiceSettings()
                Call SaveLocalData()
                Call SaveOptions()
            Catch ex As Exception
                MsgBox(ex.ToString)
                Exit Sub
            End Try
            Call SaveCompanyDetails()
            Call SaveEmailMessages()
            Call SaveEmailSettings()
            ' The folder of the database is found by stripping the "Data Source=" prefix and the
            ' file name. For example, "Data Source=C:\Data\ObmeRen.accdb" gives "C:\Data\". The
            ' binary compare makes the stripping case-sensitive.
            DatabasePath = DPX_DataSource
            DatabasePath = Replace(DatabasePath, "Data Source=", "", 1, -1, CompareMethod.Binary)
            DatabasePath = Replace(DatabasePath, "ObmeRen.accdb", "", 1, -1, CompareMethod.Binary)
            DatabasePath = Replace(DatabasePath, "ObmeRen.mdb", "", 1, -1, CompareMethod.Binary)
            ' When the database folder is the local install folder, tsmLocal is hidden.
            If DatabasePath = LocalPath Then mdiValdavia.tsmLocal.Visible = False
            Select Case MsgBox("All settings saved. Do you want to exit System Administration?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Settings Saved")
                Case MsgBoxResult.Yes
                    'user logging off
                    If Not Login And User <> "" Then
                        User = ""
                        mdiValdavia.Text = "Valdavia - " & ThisCompany(0)
                    End If
                    ' The form is hidden before the login dialog so the dialog is not shown over
                    ' it.
                    Me.Visible = False
                    'log back on again
                    If Login And User = "" Then
                        ' With Login on and no user left, the login dialog is shown modally before
                        ' this form closes.
                        frmLogin.ShowDialog()
                    End If
                    Me.Close()
                    Me.Dispose()
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Tests the connection from the provider and data source boxes by writing a note into SETTINGS
    ''' row 1. If that fails, it falls back to the local ObmeRen.accdb. It sets ValdaviaDBCS and
    ''' DBConnectionOK for btnSaveAll_Click and the user methods, which all open connections with
    ''' ValdaviaDBCS.
    ''' </summary>
    Private Sub CheckDataConnection()
        DataSource = txtDataSource.Text
        DataProvider = txtProvider.Text
        ' For example, provider "Provider=Microsoft.ACE.OLEDB.12.0" and source
        ' "\\srv\ObmeRen.accdb" give "Provider=Microsoft.ACE.OLEDB.12.0;Data
        ' Source=\\srv\ObmeRen.accdb;" followed by DPX_SecurityInfo and a closing semicolon.
        Dim dbcs As String = DataProvider & ";Data Source=" & DataSource & ";" & DPX_SecurityInfo & ";"
        ' The local-copy menu item is hidden first and shown again only on the fallback path.
        mdiValdavia.tsmLocal.Visible = False
        Dim Sql As String = "UPDATE SETTINGS SET NOTES=? WHERE ID=1"
        ' The note records when, by whom and on which workstation the settings were last opened.
        ' It is passed as the single positional parameter for the ? mark.
        Dim Notes As String = "Last accessed settings: " & Now() & " by " & User & " on " & WorkStation
        Dim DBCon As New OleDb.OleDbConnection
        Dim MyDataTable As New DataTable
        Try 'Server Data base connection
            DBCon.ConnectionString = dbcs
            Dim MyOleDbAdapter As New OleDb.OleDbDataAdapter(Sql, DBCon)
            MyOleDbAdapter.SelectCommand.Parameters.AddWithValue("@NOTES", Notes)
            ' Fill opens the connection, runs the UPDATE text as its select command and returns no
            ' rows. Success therefore proves that the database can be reached and written to.
            MyOleDbAdapter.Fill(MyDataTable)
            MyOleDbAdapter.Update(MyDataTable)
            DBConnectionOK = True
            ' ValdaviaDBCS only takes the new string after the test write succeeds.
            ValdaviaDBCS = dbcs
        Catch ex As Exception 'connect to local databse
            Try
                ' The fallback uses DPX_Provider and LocalPath rather than the text boxes.
                ' ValdaviaDBCS is set before the attempt and keeps the local string even if this
                ' attempt also fails.
                ValdaviaDBCS = DPX_Provider & ";Data source=" & LocalPath & "ObmeRen.accdb;" & DPX_SecurityInfo & ";"
                DBCon.ConnectionString = ValdaviaDBCS
                Dim LocalAdapter As New OleDb.OleDbDataAdapter(Sql, DBCon)
                LocalAdapter.SelectCommand.Parameters.AddWithValue("@NOTES", Notes)
                LocalAdapter.Fill(MyDataTable)
                mdiValdavia.tsmLocal.Visible = True
                MsgBox("You are connected to a local copy of the database that may not be the live version.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Database Connection")
                ' Reaching the local copy still counts as a failure for saving, so the caller
                ' refuses to store settings that were aimed at another database.
                DBConnectionOK = False
            Catch ex2 As Exception
                MsgBox("Unable to connect to database.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Database Connection")
                DBConnectionOK = False
            End Try
            DBCon.Close()
            DBCon.Dispose()
        End Try
    End Sub

    Private Sub btnSelectPrinter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The printer dialog is modal, so GetPaperSources runs only after the user closes it.
        pdgPrinter.ShowDialog()
        GetPaperSources()
    End Sub

    Private Sub GetPaperSources()
    End Sub

    Private Sub btnBackUpNow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBackUpNow.Click
        frmBackUp.ShowDialog()
    End Sub

    Private Sub btnResetTrainingDatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetTrainingDatabase.Click
        ' The source is the live database file path taken from DPX_DataSource with the "Data
        ' Source=" prefix removed.
        Dim strFile As String = Replace(DPX_DataSource, "Data Source=", "", 1, -1, CompareMethod.Binary)
        Try
            ' FileCopy overwrites any existing training copy. The first attempt fails when the
            ' Training folder does not exist yet.
            FileCopy(strFile, LocalPath & "Training\dpx_trng.accdb")
        Catch ex As Exception
            Try
                ' CreateDirectory makes any missing parent folders and does nothing if the folder
                ' is already there, so the retry succeeds unless the copy itself fails.
                IO.Directory.CreateDirectory(LocalPath & "Training\")
                FileCopy(strFile, LocalPath & "Training\dpx_trng.accdb")
            Catch ex2 As Exception
                MsgBox("Unable to reset the training database.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Training Database")
                Exit Sub
            End Try
        End Try
        ' After a successful reset the button stays disabled for the rest of this form's life.
        btnResetTrainingDatabase.Enabled = False
    End Sub

    Private Sub btnCreateShortcut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub btnBackground_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBackground.Click
        sfdFiles.Filter = "Jpeg File(*.jpg)|*.jpg"
        Try
            ' MkDir throws when the folder already exists, and that error is ignored so the dialog
            ' still opens there.
            MkDir(LocalPath & "Backgrounds")
        Catch ex As Exception
        End Try
        Try
            sfdFiles.InitialDirectory = LocalPath & "Backgrounds"
            sfdFiles.ShowDialog()
            If sfdFiles.FileName <> "" Then
                txtBackground.Text = sfdFiles.FileName
                ' Image.FromFile throws for a file it cannot read as an image. Background is then
                ' not updated, although txtBackground already holds the path.
                mdiValdavia.BackgroundImage = Image.FromFile(txtBackground.Text)
                Background = txtBackground.Text
            End If
        Catch ex As Exception
            MsgBox("Unable to load the selected background image.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Background")
        End Try
    End Sub

    Private Sub chkUseMultipleJobCards_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUseMultipleJobCards.CheckedChanged
        ' The certificate option only applies with multiple job cards. Unticking clears it so it
        ' is never left ticked while disabled.
        If chkUseMultipleJobCards.Checked Then
            chkMJCCertificate.Enabled = True
        Else
            chkMJCCertificate.Enabled = False
            chkMJCCertificate.Checked = False
        End If
    End Sub

    Private Sub radNetworkOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radNetworkOptions.Click
        ' In a single-line If both statements after Then are conditional, so SetSystemOptions runs
        ' only when this button is checked.
        If radNetworkOptions.Checked Then LocalOptions = "N" : SetSystemOptions()
    End Sub

    Private Sub radLocalOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radLocalOptions.Click
        If radLocalOptions.Checked Then LocalOptions = "L" : SetSystemOptions()
    End Sub

    Private Sub radAccess2000_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radAccess2000.Click
        ' CheckDataConnection builds its connection string from txtProvider, so choosing a format
        ' only takes effect through the text box.
        DataProvider = "Provider=Microsoft.Jet.OLEDB.4.0"
        txtProvider.Text = DataProvider
    End Sub

    Private Sub radAccess2007_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radAccess2007.Click
        DataProvider = "Provider=Microsoft.ACE.OLEDB.12.0"
        txtProvider.Text = DataProvider
    End Sub

    Private Sub radAccess97_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DataProvider = "Provider=Microsoft.Jet.OLEDB.3.51"
        txtProvider.Text = DataProvider
    End Sub

    Private Sub btnTestSage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTestSage.Click
        ' Builds an ODBC connection string from the chosen DSN and the user name and password
        ' boxes.
        Dim SageConnString As String = "DSN=" & cboSageDSN.Text & ";pwd=" & txtSagePassword.Text & ";uid=" & txtSageUser.Text
        Dim Sql As String = "SELECT SALES_LEDGER.ACCOUNT_REF, SALES_LEDGER.NAME, SALES_LEDGER.BALANCE FROM SALES_LEDGER"
        Dim SageConn As New Odbc.OdbcConnection
        Dim MyDataTable As New DataTable
        Try
            SageConn.ConnectionString = SageConnString
            Dim SageAdapter As New Odbc.OdbcDataAdapter(Sql, SageConn)
            ' Fill opens the connection and reads the SALES_LEDGER query, so success shows that
            ' both the DSN and the table can be read. Any failure, including a missing table,
            ' gives the same error message.
            SageAdapter.Fill(MyDataTable)
            SageConn.Close()
            SageConn.Dispose()
            MsgBox("Connection OK!", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, cboSageDSN.Text & " Data Connection")
        Catch ex As Exception
            MsgBox("Unable to connect to Sage database", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, cboSageDSN.Text & " Data Connection")
        End Try
    End Sub

    ''' <summary>
    ''' Builds the permission string and inserts a new USERS row when UserID is 0, or updates the
    ''' row with that ID otherwise, then calls UserChanged. It opens its own connection with
    ''' ValdaviaDBCS, so it writes to whichever database CheckDataConnection last settled on.
    ''' </summary>
    Private Sub AddEditUser()
        ' Runs before any text box is read, so the values saved below are the ones
        ' ReplaceIllegalChar leaves.
        Call ReplaceIllegalChar(Me)
        If cboUserType.Text = "" Then cboUserType.Text = "STANDARD"
        ' The string is positional: one "1" or "0" per check box in the order of these lines. The
        ' first character is the quotation flag. A new box must go at the end of the list or every
        ' later flag shifts.
        UserPermissionString = ""
        If chkUserQuotation.Checked Then UserPermissionString &= "1" Else UserPermissionString &= "0"
        If chkUserOrders.Checked Then UserPermissionString &= "1" Else UserPermissionString &= "0"
        If chkUserDispatch.Checked Then UserPermissionString &= "1" Else UserPermissionString &= "0"
        If chkUserQuality.Checked Then UserPermissionString &= "1" Else UserPermissionString &= "0"
        If chkUserChemical.Checked Then UserPermissionString &= "1" Else UserPermissionString &= "0"
        If chkUserProducts.Checked Then UserPermissionString &= "1" Else UserPermissionString &= "0"
        If chkUserPurchase.Checked Then UserPermissionString &= "1" Else UserPermissionString &= "0"
        If chkUserInvoice.Checked Then UserPermissionString &= "1" Else UserPermissionString &= "0"
        If chkAddEditCustomers.Checked Then UserPermissionString &= "1" Else UserPermissionString &= "0"
        If chkChangeCustomerStatus.Checked Then UserPermissionString &= "1" Else UserPermissionString &= "0"
        If chkParts.Checked Then UserPermissionString &= "1" Else UserPermissionString &= "0"
        If chkEditJobs.Checked Then UserPermissionString &= "1" Else UserPermissionString &= "0"
        If chkFinishes.Checked Then UserPermissionString &= "1" Else UserPermissionString &= "0"
        If chkSpecs.Checked Then UserPermissionString &= "1" Else UserPermissionString &= "0"
        If chkReports.Checked Then UserPermissionString &= "1" Else UserPermissionString &= "0"
        If chkCOFC.Checked Then UserPermissionString &= "1" Else UserPermissionString &= "0"
        If chkSuppliers.Checked Then UserPermissionString &= "1" Else UserPermissionString &= "0"
        If chkPricing.Checked Then UserPermissionString &= "1" Else UserPermissionString &= "0"
        If chkSalesAnalysis.Checked Then UserPermissionString &= "1" Else UserPermissionString &= "0"
        If chkMultiRecordSearch.Checked Then UserPermissionString &= "1" Else UserPermissionString &= "0"
        If chkOnlineUpdate.Checked Then UserPermissionString &= "1" Else UserPermissionString &= "0"
        If chkHidePartNotes.Checked Then UserPermissionString &= "1" Else UserPermissionString &= "0"

        If chkViewCustomers.Checked Then UserPermissionString &= "1" Else UserPermissionString &= "0"
        If chkViewParts.Checked Then UserPermissionString &= "1" Else UserPermissionString &= "0"

        If chkProcessEngine.Checked Then UserPermissionString &= "1" Else UserPermissionString &= "0"

        If chkPEAdmin.Checked Then UserPermissionString &= "1" Else UserPermissionString &= "0"

        If chkDelJobs.Checked Then UserPermissionString &= "1" Else UserPermissionString &= "0"

        ' Zero padding follows the flags, so positions past the last check box read as 0.
        UserPermissionString &= "0000000000000000000000000000000000000000000000000000000000000"

        Dim myOleDbConnection As New OleDb.OleDbConnection
        myOleDbConnection.ConnectionString = ValdaviaDBCS
        Dim MyDataTable As New DataTable
        myOleDbConnection.Open()
        ' UserID 0 means no user is selected, so a new row is inserted with LOGIN fixed to 'NEVER
        ' LOGGED IN'.
        If UserID = 0 Then
            SQL = "INSERT INTO USERS (USERNAME, USER_PASSWORD, PERMISSIONS, LOGIN, USER_TYPE, SIGNATURE, STAMP, USER_EMAIL) VALUES (?,?,?,'NEVER LOGGED IN',?, ?, ?, ?)"
        Else
            SQL = "UPDATE USERS SET USERNAME=?, USER_PASSWORD=?, PERMISSIONS=?,USER_TYPE=?, SIGNATURE=?, STAMP=?, USER_EMAIL=? WHERE ID=" & UserID
        End If
        Dim MyOleDbAdapter As New OleDb.OleDbDataAdapter(SQL, myOleDbConnection)
        ' OLEDB parameters match the ? marks by position. The INSERT's LOGIN literal takes no
        ' parameter, so the same seven values in this order fit both statements.
        With MyOleDbAdapter.SelectCommand.Parameters
            .AddWithValue("@USERNAME", txtUsername.Text)
            .AddWithValue("@USER_PASSWORD", txtPassword.Text)
            .AddWithValue("@PERMISSIONS", UserPermissionString)
            .AddWithValue("@USER_TYPE", cboUserType.Text)
            .AddWithValue("@SIGNATURE", txtSign.Text)
            .AddWithValue("@STAMP", txtStamp.Text)
            .AddWithValue("@USER_EMAIL", txtUserEmail.Text)
        End With
        Try
            ' Fill runs the INSERT or UPDATE as its select command. Finally closes the connection
            ' even when it throws, and the exception still reaches the caller.
            MyOleDbAdapter.Fill(MyDataTable)
            MyOleDbAdapter.Update(MyDataTable)
        Finally
            myOleDbConnection.Close()
            myOleDbConnection.Dispose()
        End Try
        Call UserChanged()
    End Sub

    Private Sub btnAddEditUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddEditUser.Click
        ' Both checks exit before AddEditUser, so a user is never written without a username and a
        ' type from this button.
        If txtUsername.Text = "" Then
            MsgBox("A username Is required", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Username")
            txtUsername.Focus()
            Exit Sub
        End If
        If cboUserType.Text = "" Then
            MsgBox("A user type Is required", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "User Type")
            cboUserType.Focus()
            Exit Sub
        End If
        Call AddEditUser()
    End Sub

    Private Sub btnResetRefUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetRefUser.Click
        Call UserChanged()
    End Sub

    Private Sub btnDeleteUserSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteUserSel.Click
        ' Only No cancels. The YesNo box offers no other answer, so Yes goes on to delete.
        Select Case MsgBox("Are you sure you want to delete " & txtUsername.Text & "?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Delete " & txtUsername.Text)
            Case MsgBoxResult.No
                Exit Sub
        End Select
        Dim MyDataTable As New DataTable
        Dim myOleDbConnection As New OleDb.OleDbConnection
        myOleDbConnection.ConnectionString = ValdaviaDBCS
        myOleDbConnection.Open()
        ' The row is chosen by the current UserID, not by the name shown in the prompt.
        Dim MyOleDbAdapter As New OleDb.OleDbDataAdapter("DELETE FROM USERS WHERE ID=" & UserID, myOleDbConnection)
        Try
            MyOleDbAdapter.Fill(MyDataTable)
            MyOleDbAdapter.Update(MyDataTable)
        Finally
            myOleDbConnection.Close()
            myOleDbConnection.Dispose()
        End Try
        ' The Users tab is cleared before UserChanged runs.
        Call ClearTextBox(tabUsers)
        Call UserChanged()
    End Sub

    Private Sub dgvUsers_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvUsers.CellContentClick
        ' Both grid events route to UserSelected, so selecting by clicking a cell or the grid
        ' behaves the same.
        Call UserSelected()
    End Sub

    Private Sub dgvUsers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgvUsers.Click
        Call UserSelected()
    End Sub

    Private Sub btnNetworkInstall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNetworkInstall.Click
        Try
            ' The Output, Reports and Backgrounds folders are only created when the ObmeRen folder
            ' is missing. CreateDirectory also creates Shared\ObmeRen on the way.
            If IO.Directory.Exists(ServerPath & "Shared\ObmeRen") = False Then
                IO.Directory.CreateDirectory(ServerPath & "Shared\ObmeRen\Output")
                IO.Directory.CreateDirectory(ServerPath & "Shared\ObmeRen\Reports")
                IO.Directory.CreateDirectory(ServerPath & "Shared\ObmeRen\Backgrounds")
            End If
        Catch ex As Exception
            MsgBox("Unable to create the shared folders in " & ServerPath, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Network Folder")
            Exit Sub
        End Try
        ' This check runs after the folders are created, so the folders can be made even on a
        ' workstation that has no separate network path.
        If ServerPath = LocalPath Then
            MsgBox("ObmeRen does Not have a network path on this work station.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Network Folder")
            Exit Sub
        End If
        Select Case MsgBox("Are you sure you want to copy this computers ObmeRen installed files to the network shared folder?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "File Copy")
            Case MsgBoxResult.Yes
                Dim Source As String
                Dim Dest As String
                Source = LocalPath & "ObmeRen.exe"
                Dest = ServerPath & "Shared\ObmeRen\ObmeRen.exe"
                ' Each file is copied only if it exists locally and overwrites the shared copy. A
                ' failure here is not caught and stops the install.
                If IO.File.Exists(Source) Then IO.File.Copy(Source, Dest, True)
                ' The local settings file named by LocalInf is always stored in the share as
                ' Local.inf.
                Source = LocalPath & LocalInf
                Dest = ServerPath & "Shared\ObmeRen\Local.inf"
                If IO.File.Exists(Source) Then IO.File.Copy(Source, Dest, True)
                Source = LocalPath & "dpx.unv"
                Dest = ServerPath & "Shared\ObmeRen\dpx.unv"
                If IO.File.Exists(Source) Then IO.File.Copy(Source, Dest, True)
                Source = LocalPath & "update_dpx.exe"
                Dest = ServerPath & "Shared\ObmeRen\update_dpx.exe"
                If IO.File.Exists(Source) Then IO.File.Copy(Source, Dest, True)
                Source = LocalPath & "ObmeRen.accdb"
                Dest = ServerPath & "Shared\ObmeRen\ObmeRen.accdb"
                If IO.File.Exists(Source) Then IO.File.Copy(Source, Dest, True)
                Source = LocalPath & "Interop.IWshRuntimeLibrary.dll"
                Dest = ServerPath & "Shared\ObmeRen\Interop.IWshRuntimeLibrary.dll"

                If IO.File.Exists(Source) Then IO.File.Copy(Source, Dest, True)

            Case Else
                Exit Sub
        End Select

        Dim objStreamWriter As IO.StreamWriter

        ' Open the specified text file.
        objStreamWriter = New IO.StreamWriter(ServerPath & "Shared\ObmeRen\Install.inf", True)
        objStreamWriter.WriteLine("ObmeRen")
        objStreamWriter.Close()
        objStreamWriter.Dispose()
        ' These copies run after the main files. Each one catches its own errors, so a failed
        ' folder copy still lets the rest and the final message run.
        Call CopyOutputFolder()
        Call CopyReportFolder()
        Call CopyBackgroundFolder()
        Call CopyBMPFiles()
        MsgBox("This configuration Is being copied to the shared folder in " & ServerPath & " To install on another computer ensure the same mapped drives exist And copy the ObmeRen folder to C:\Program Files And run ObmeRen.exe from the copied folder C:\Program Files\ObmeRen", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Network Install")
    End Sub

    ''' <summary>
    ''' Copies every *.dXof file from the local Output folder to the shared Output folder,
    ''' overwriting copies already there.
    ''' </summary>
    Private Sub CopyOutputFolder()
        Try
            Dim Source As String
            Dim Dest As String
            Dim dir As New System.IO.DirectoryInfo(LocalPath & "Output\")
            Dim files As System.IO.FileInfo()
            Dim file As System.IO.FileInfo
            ' GetFiles throws if the local Output folder does not exist, which lands in the catch
            ' and shows the message.
            files = dir.GetFiles("*.dXof")
            For Each file In files
                Source = LocalPath & "Output\" & file.Name()
                Dest = ServerPath & "Shared\ObmeRen\Output\" & file.Name
                ' The first failed copy ends the loop, so files listed after it are not copied.
                If IO.File.Exists(Source) Then IO.File.Copy(Source, Dest, True)
            Next
        Catch ex As Exception
            MsgBox("Unable to copy all output files to the shared folder.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Network Install")
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same Output folder as CopyOutputFolder but picks *.bmp files, so the two together
    ''' move both kinds of file.
    ''' </summary>
    Private Sub CopyBMPFiles()
        Try
            Dim Source As String
            Dim Dest As String
            Dim dir As New System.IO.DirectoryInfo(LocalPath & "Output\")
            Dim files As System.IO.FileInfo()
            Dim file As System.IO.FileInfo
            files = dir.GetFiles("*.bmp")
            For Each file In files
                Source = LocalPath & "Output\" & file.Name()
                Dest = ServerPath & "Shared\ObmeRen\Output\" & file.Name
                If IO.File.Exists(Source) Then IO.File.Copy(Source, Dest, True)
            Next
        Catch ex As Exception
            MsgBox("Unable to copy all bitmap files to the shared folder.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Network Install")
        End Try
    End Sub

    ''' <summary>
    ''' Copies *.rep files from the local Reports folder to the shared Reports folder. A missing
    ''' folder or the first failed copy shows the message and stops the rest.
    ''' </summary>
    Private Sub CopyReportFolder()
        Try
            Dim Source As String
            Dim Dest As String
            Dim dir As New System.IO.DirectoryInfo(LocalPath & "Reports\")
            Dim files As System.IO.FileInfo()
            Dim file As System.IO.FileInfo
            files = dir.GetFiles("*.rep")
            For Each file In files
                Source = LocalPath & "Reports\" & file.Name()
                Dest = ServerPath & "Shared\ObmeRen\Reports\" & file.Name
                If IO.File.Exists(Source) Then IO.File.Copy(Source, Dest, True)
            Next
        Catch ex As Exception
            MsgBox("Unable to copy all report files to the shared folder.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Network Install")
        End Try
    End Sub


End Class
