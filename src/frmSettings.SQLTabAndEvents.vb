Imports System.IO
Imports System.Net.Mail
Imports System.Data.OleDb

Partial Public Class frmSettings
    Inherits System.Windows.Forms.Form

    'Background files

    Private Sub CopyBackgroundFolder()
        ' Copies each file in the local Backgrounds folder to the shared Backgrounds folder under
        ' ServerPath, overwriting files of the same name. An error on any file ends the loop
        ' there, so the files after it are not copied, and one message covers the whole run. A
        ' missing local folder makes GetFiles throw and gives the same message.
        Try


            Dim BackgroundFolder As DirectoryInfo
            Dim BackgroundFile As FileInfo

            'Make a list of all files in the folder
            BackgroundFolder = New DirectoryInfo(LocalPath + "Backgrounds\")
            ' GetFiles with a single pattern lists only the top level of the folder, so subfolders
            ' and their files are not copied.
            For Each BackgroundFile In BackgroundFolder.GetFiles("*.*")
                Dim OrigFileString = LocalPath + "Backgrounds\" + BackgroundFile.Name
                Dim NewFileString = ServerPath + "Shared\ObmeRen\Backgrounds\" + BackgroundFile.Name

                ' The source path is rebuilt from the name, and the existence check skips a file
                ' that was removed after the listing was taken.
                If File.Exists(OrigFileString) Then
                    ' Overwrite is True, so a copy already in the shared folder is replaced. The
                    ' target folder must already exist, or Copy throws and the Catch below reports
                    ' it.
                    File.Copy(OrigFileString, NewFileString, True)
                End If

            Next

        Catch ex As Exception
            MsgBox("Unable to copy all background files to the shared folder.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Network Install")
        End Try
    End Sub

    Private Sub btnMakeLocalDB_Click(sender As Object, e As EventArgs) Handles btnMakeLocalDB.Click

        ' DatabasePath and LocalPath are compared as plain strings. The same folder written with a
        ' different trailing separator counts as a different folder.
        If DatabasePath = LocalPath Then
            MsgBox("ObmeRen database Is already located locally on this work station.", MsgBoxStyle.Information, Title:="Local Database")
            Exit Sub
        End If

        ' The master database file is copied over any local copy only after the user answers Yes.
        ' If the master file is not found, nothing is copied and no message is shown.
        If MsgBox("Are you sure you want to make a local copy of the database?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, Title:="Local Database") = MsgBoxResult.Yes Then
            Dim MasterPath As String = DatabasePath & "ObmeRen.accdb"
            Dim LocalPathDB As String = LocalPath & "ObmeRen.accdb"
            If System.IO.File.Exists(MasterPath) = True Then
                File.Copy(MasterPath, LocalPathDB, True)
                MsgBox("ObmeRen database has been copied locally.", MsgBoxStyle.Information, Title:="Local Database")
            End If

        End If

    End Sub

    Private Sub btnShortcut_Click(sender As Object, e As EventArgs) Handles btnShortcut.Click
        ' An empty shortcut name falls back to a default. The default is written back into the
        ' text box, so the user sees which name was used.
        If txtShortcut.Text = "" Then
            txtShortcut.Text = "Valdavia"
        End If

        ' ShortCutName is assigned before frmShortcut is shown, so it already holds the chosen
        ' name when that form opens.
        ShortCutName = txtShortcut.Text
        ' Any exception from showing the form is discarded without a message.
        Try
            frmShortcut.Show()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Each password-like box shows its text only while it has focus and masks it with '*' when
    ''' focus leaves. Assigning "" to the Char property gives the null character, which turns
    ''' masking off.
    ''' </summary>
    Private Sub txtAdminPassword_GotFocus(sender As Object, e As EventArgs) Handles txtAdminPassword.GotFocus
        txtAdminPassword.PasswordChar = ""
    End Sub
    Private Sub txtAdminPassword_LostFocus(sender As Object, e As EventArgs) Handles txtAdminPassword.LostFocus
        txtAdminPassword.PasswordChar = "*"
    End Sub
    Private Sub txtSecurityKey_GotFocus(sender As Object, e As EventArgs) Handles txtSecurityKey.GotFocus
        txtSecurityKey.PasswordChar = ""
    End Sub
    Private Sub txtSecurityKey_LostFocus(sender As Object, e As EventArgs) Handles txtSecurityKey.LostFocus
        txtSecurityKey.PasswordChar = "*"
    End Sub
    Private Sub txtAccountsPassword_GotFocus(sender As Object, e As EventArgs) Handles txtAccountsPassword.GotFocus
        txtAccountsPassword.PasswordChar = ""
    End Sub
    Private Sub txtAccountsPassword_LostFocus(sender As Object, e As EventArgs) Handles txtAccountsPassword.LostFocus
        txtAccountsPassword.PasswordChar = "*"
    End Sub
    Private Sub txtPassword_GotFocus(sender As Object, e As EventArgs) Handles txtPassword.GotFocus
        txtPassword.PasswordChar = ""
    End Sub
    Private Sub txtPassword_LostFocus(sender As Object, e As EventArgs) Handles txtPassword.LostFocus
        txtPassword.PasswordChar = "*"
    End Sub

    ''' <summary>
    ''' The same reveal-on-focus pattern, applied to the last password box.
    ''' </summary>
    Private Sub txtSagePassword_GotFocus(sender As Object, e As EventArgs) Handles txtSagePassword.GotFocus
        txtSagePassword.PasswordChar = ""
    End Sub
    Private Sub txtSagePassword_LostFocus(sender As Object, e As EventArgs) Handles txtSagePassword.LostFocus
        txtSagePassword.PasswordChar = "*"
    End Sub

    Private Sub cboUserType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboUserType.SelectedIndexChanged
        ' Picking a user type presets the permission checkboxes: ADMINISTRATOR ticks them all and
        ' STANDARD clears them all. Any other text leaves them unchanged.
        If cboUserType.Text = "ADMINISTRATOR" Then
            UserCheckAll()
        End If
        If cboUserType.Text = "STANDARD" Then
            UserUncheckAll()
        End If
    End Sub
    Private Sub chkRevealSpecial_CheckedChanged(sender As Object, e As EventArgs) Handles chkRevealSpecial.CheckedChanged
        ' The two extra options are visible only while the reveal box is ticked. Hiding them does
        ' not change whether they are checked.
        If chkRevealSpecial.Checked = True Then
            chkAutoCheckUpdate.Visible = True
            chkStopUpload.Visible = True
        Else
            chkAutoCheckUpdate.Visible = False
            chkStopUpload.Visible = False
        End If
    End Sub

    Private Sub btnAdminRegistry_Click(sender As Object, e As EventArgs) Handles btnAdminRegistry.Click
        ' The button is disabled before the write so it cannot be pressed twice. AdminRegistry
        ' enables it again only when the write fails.
        btnAdminRegistry.Enabled = False
        AdminRegistry()
    End Sub

    ''' <summary>
    ''' Marks this program to run as administrator for the Windows user of this workstation, in
    ''' the compatibility layers key that Windows reads when it starts a program, so that it can
    ''' write to LocalPath where that folder needs raised rights. It takes effect at the next start.
    ''' </summary>
    Private Sub AdminRegistry()
        Try
            ' CreateSubKey opens the key if it exists and creates it if not. Using closes the key
            ' even when SetValue throws.
            Using regKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Microsoft\Windows NT\CurrentVersion\AppCompatFlags\Layers")
                ' The value name is the full path of the running executable. A copy started from a
                ' different path is therefore not covered by this entry.
                regKey.SetValue(Application.ExecutablePath, "~ RUNASADMIN")
            End Using
            MsgBox("Valdavia will run as administrator from its next start on this workstation.", vbInformation, "Admin Registry")
        Catch ex As Exception
            btnAdminRegistry.Enabled = True
            MsgBox("Unable to write to the registry." & vbNewLine & ex.Message, vbCritical, "Admin Registry")
        End Try
    End Sub

    Private Sub btnSaveOptions_Click(sender As Object, e As EventArgs) Handles btnSaveOptions.Click
        ReplaceIllegalChar(Me)
        ' Only SaveOptions is inside the Try. Its exception is shown through ToString, which
        ' includes the type and stack trace.
        Try
            SaveOptions()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Private Sub chkAddEditCustomers_CheckedChanged(sender As Object, e As EventArgs) Handles chkAddEditCustomers.CheckedChanged
        ' These four handlers pair each edit permission with its view permission. Ticking an edit
        ' box ticks its view box, and clearing a view box clears its edit box, so through these
        ' handlers edit cannot stay on without view. Each change raises the other box's handler,
        ' but the chain stops there because that handler's condition then makes no further change.
        If chkAddEditCustomers.Checked = True Then
            chkViewCustomers.Checked = True
        End If
    End Sub
    Private Sub chkParts_CheckedChanged(sender As Object, e As EventArgs) Handles chkParts.CheckedChanged
        If chkParts.Checked = True Then
            chkViewParts.Checked = True
        End If
    End Sub
    Private Sub chkViewCustomers_CheckedChanged(sender As Object, e As EventArgs) Handles chkViewCustomers.CheckedChanged
        If chkViewCustomers.Checked = False Then
            chkAddEditCustomers.Checked = False
        End If
    End Sub
    Private Sub chkViewParts_CheckedChanged(sender As Object, e As EventArgs) Handles chkViewParts.CheckedChanged
        If chkViewParts.Checked = False Then
            chkParts.Checked = False
        End If
    End Sub

    Private Sub DeleteOutputFiles()
        ' PDF and XPS files each have their own Try, so a failure on PDFs does not stop the XPS
        ' pass. Within one pass, the first file that cannot be deleted ends that pass and the
        ' error is dropped. A three-letter extension pattern in GetFiles also matches longer
        ' extensions that begin with the same letters.
        Try
            Dim pdfFiles As String() = Directory.GetFiles(LocalPath & "Output", "*.pdf")
            For Each pdfFile As String In pdfFiles
                File.Delete(pdfFile)
            Next
        Catch ex As Exception

        End Try
        Try
            Dim xpsFiles As String() = Directory.GetFiles(LocalPath & "Output", "*.xps")
            For Each xpsFile As String In xpsFiles
                File.Delete(xpsFile)
            Next
        Catch ex As Exception

        End Try

    End Sub

    Private Sub chkDayBook_Click(sender As Object, e As EventArgs) Handles chkDayBook.Click

        ' This handles Click rather than CheckedChanged, so it runs on user clicks, and Checked
        ' already holds the new state. Clearing the day book also clears and disables the
        ' dependent option. Ticking it only enables that option and leaves it unticked.
        If chkDayBook.Checked = False Then
            chkDBCO.Checked = False
            chkDBCO.Enabled = False
            Exit Sub
        Else
            chkDBCO.Enabled = True
        End If

    End Sub

    Private Sub chkDBCO_Click(sender As Object, e As EventArgs) Handles chkDBCO.Click

        ' This also handles Click, so the warning matches the state the user just chose. Setting
        ' Checked from code, as chkDayBook_Click does, shows no warning.
        If chkDBCO.Checked = True Then
            MsgBox("Be aware that by selecting this, partial batches / part booked out jobs can Not be invoiced until price review. If unchecked, batches can be invoiced And the completed job will Not be available for review.", MsgBoxStyle.Exclamation, Title:="Batch Price Review")
        Else
            MsgBox("Be aware that by unselecting this, partial batches / part booked out jobs can be invoiced without price review. If checked, batches will need to reviewed before invoicing.", MsgBoxStyle.Exclamation, Title:="Batch Price Review")
        End If

    End Sub

    Private Sub chkPE_CheckedChanged(sender As Object, e As EventArgs) Handles chkPE.CheckedChanged
        ' The sub-option is enabled only while its parent is ticked. Clearing the parent also
        ' clears the sub-option, so it cannot stay set while disabled.
        chkPEBC.Enabled = chkPE.Checked
        If chkPE.Checked = False Then
            chkPEBC.Checked = False
        End If
    End Sub

    Private Sub chkHidePartNotes_CheckedChanged(sender As Object, e As EventArgs) Handles chkHidePartNotes.CheckedChanged

    End Sub


    Private Sub btnFix_Click(sender As Object, e As EventArgs) Handles btnFix.Click

    End Sub


    Private Sub GetNextJRID()
        ' Takes the largest REC_ID in JOBS plus one, or 1 when there is none. It writes that value
        ' into one fixed JOBS row, clears the row's completion date and sets its processed
        ' quantity to 0.
        Dim MyNextID As Integer = 0

        Dim AdoDataTable As New DataTable
        Dim AdoConnection As New OleDb.OleDbConnection

        AdoConnection.ConnectionString = ValdaviaDBCS
        AdoConnection.Open()
        SQL = "SELECT MAX(REC_ID) FROM JOBS"

        Dim AdoDataAdapter2 As New OleDb.OleDbDataAdapter(SQL, AdoConnection)

        AdoDataAdapter2.Fill(AdoDataTable)
        ' MAX over an empty table still returns one row, holding DBNull, which is why that case
        ' gives 1.
        If AdoDataTable.Rows(0).Item(0) Is DBNull.Value Then
            MyNextID = 1
        ElseIf AdoDataTable.Rows.Count > 0 Then
            ' The Object is converted to Integer implicitly. For example, a maximum of 41 gives
            ' 42.
            MyNextID = AdoDataTable.Rows(0).Item(0)
            MyNextID = MyNextID + 1
        Else
            MyNextID = 1
        End If

        AdoConnection.Close()
        AdoConnection.Dispose()

        Dim AdoDataTable3 As New DataTable
        Dim AdoConnection3 As New OleDb.OleDbConnection

        AdoConnection3.ConnectionString = ValdaviaDBCS
        AdoConnection3.Open()
        SQL = "UPDATE JOBS SET REC_ID=" & MyNextID & ", DATE_COMPLETE=null, PROCESSED_QTY=0 WHERE ID=17069"

        Dim AdoDataAdapter4 As New OleDb.OleDbDataAdapter(SQL, AdoConnection3)

        ' Fill runs the UPDATE as its select command: the statement executes and no rows come
        ' back. Update then has no changed rows to send. The same Fill-then-Update pattern is used
        ' in the methods below.
        AdoDataAdapter4.Fill(AdoDataTable3)
        AdoDataAdapter4.Update(AdoDataTable3)

    End Sub

    Private Sub FixBatch()

        ' Sets DISPATCH_ID on one fixed BATCH row. Nothing here catches errors, so a failure
        ' reaches the caller.
        Dim AdoDataTable As New DataTable

        Dim AdoConnection As New OleDb.OleDbConnection

        AdoConnection.ConnectionString = ValdaviaDBCS
        AdoConnection.Open()

        SQL = "UPDATE BATCH SET DISPATCH_ID=9106 WHERE ID=17169"
        Dim AdoDataAdapter2 As New OleDb.OleDbDataAdapter(SQL, AdoConnection)

        AdoDataAdapter2.Fill(AdoDataTable)
        AdoDataAdapter2.Update(AdoDataTable)

        AdoConnection.Close()
        AdoConnection.Dispose()

    End Sub

    Private Sub FixDeleteDispatch()

        ' Deletes one fixed DISPATCHED row by ID, and Fill executes the DELETE. There is no Try,
        ' so errors propagate.
        Dim AdoDataTable As New DataTable

        Dim AdoConnection As New OleDb.OleDbConnection

        AdoConnection.ConnectionString = ValdaviaDBCS
        AdoConnection.Open()

        SQL = "DELETE FROM DISPATCHED WHERE ID=9100"
        Dim AdoDataAdapter2 As New OleDb.OleDbDataAdapter(SQL, AdoConnection)

        AdoDataAdapter2.Fill(AdoDataTable)
        AdoDataAdapter2.Update(AdoDataTable)

        AdoConnection.Close()
        AdoConnection.Dispose()

    End Sub

    Private Sub BtnSign_Click(sender As Object, e As EventArgs) Handles btnSign.Click
        ' The dialog opens in the shared Output folder. Its result is not read, so only the
        ' empty-name check below ends the method when no file name is set.
        filAttachedDocuments.InitialDirectory() = ServerPath & "Shared\ObmeRen\Output"
        filAttachedDocuments.ShowDialog()
        ' Mono gives the file with "/" folders; the check below reads it as ServerPath and "\" folders.
        filAttachedDocuments.FileName = Replace(Replace(filAttachedDocuments.FileName, "/", "\"), Replace(ServerPath, "/", "\"), ServerPath)
        If filAttachedDocuments.FileName = "" Then
            Exit Sub
        End If
        ' Only paths containing the shared Output folder are accepted. InStr returns 0 when that
        ' text is absent, for example for a file picked from a local drive.
        If InStr(filAttachedDocuments.FileName, ServerPath & "Shared\ObmeRen\Output") = 0 Then
            MsgBox("The attcehed document file path must include '" & ServerPath & "Shared\ObmeRen\Output'", vbExclamation, Title:="Attached Documents")
            Exit Sub
        End If

        Dim TempFileName As String
        TempFileName = filAttachedDocuments.FileName
        ' GDI+ opens the file only with this system's separator.
        picSign.Image = Image.FromFile(Replace(TempFileName, "\", IO.Path.DirectorySeparatorChar))
        ' Only the part after the shared Output folder is stored. A file directly in that folder
        ' named sig.png is stored as \sig.png, so the saved value does not include ServerPath.
        txtSign.Text = Replace(TempFileName, ServerPath & "Shared\ObmeRen\Output", "")

    End Sub

    Private Sub BtnStamp_Click(sender As Object, e As EventArgs) Handles btnStamp.Click
        ' The same steps as BtnSign_Click, applied to the stamp picture and text box. Any change
        ' to the path rules belongs in both handlers.
        filAttachedDocuments.InitialDirectory() = ServerPath & "Shared\ObmeRen\Output"
        filAttachedDocuments.ShowDialog()
        ' Mono gives the file with "/" folders; the check below reads it as ServerPath and "\" folders.
        filAttachedDocuments.FileName = Replace(Replace(filAttachedDocuments.FileName, "/", "\"), Replace(ServerPath, "/", "\"), ServerPath)
        If filAttachedDocuments.FileName = "" Then
            Exit Sub
        End If
        If InStr(filAttachedDocuments.FileName, ServerPath & "Shared\ObmeRen\Output") = 0 Then
            MsgBox("The attcehed document file path must include '" & ServerPath & "Shared\ObmeRen\Output'", vbExclamation, Title:="Attached Documents")
            Exit Sub
        End If

        Dim TempFileName As String
        TempFileName = filAttachedDocuments.FileName
        ' GDI+ opens the file only with this system's separator.
        picStamp.Image = Image.FromFile(Replace(TempFileName, "\", IO.Path.DirectorySeparatorChar))
        txtStamp.Text = Replace(TempFileName, ServerPath & "Shared\ObmeRen\Output", "")

    End Sub

    Private Sub BtnDelSign_Click(sender As Object, e As EventArgs) Handles btnDelSign.Click
        ' Removing a signature only empties the text and the picture. The image file in the shared
        ' folder stays where it is.
        txtSign.Text = ""
        picSign.Image = Nothing
    End Sub

    Private Sub BtnDelStamp_Click(sender As Object, e As EventArgs) Handles btnDelStamp.Click
        txtStamp.Text = ""
        picStamp.Image = Nothing
    End Sub

    Private Sub btnSQL_Click(sender As Object, e As EventArgs) Handles btnSQL.Click
        If txtSQL.Text = "" Then
            Exit Sub
        End If
        Try
            SQL = txtSQL.Text
            Dim dbcon As New OleDbConnection
            Dim dt As New DataTable


            dbcon.ConnectionString = ValdaviaDBCS
            dbcon.Open()

            Dim da As New OleDbDataAdapter(SQL, dbcon)

            ' Any statement that contains SELECT anywhere, checked after upper-casing, is treated
            ' as a query and shown in the grid without a prompt. An UPDATE with a sub-select
            ' therefore also takes this path, and Fill still runs it.
            If InStr(UCase(SQL), "SELECT") <> 0 Then
                da.Fill(dt)
                dgvSQL.DataSource = dt
            Else
                ' Other statements run only after the user answers Yes. Fill executes them and the
                ' grid keeps its previous contents.
                If MsgBox("SQL commands other than 'Select' statements may damage data integrity if used incorrectly. It is advised a back up of the database is made prior to any data changes. Do you want to continue to execute this SQL command?", vbYesNo + vbQuestion, Title:="SQL") = MsgBoxResult.Yes Then
                    da.Fill(dt)
                    da.Update(dt)
                    MsgBox("SQL statement ran OK. Please check results.", vbInformation, Title:="SQL")
                    txtSQL.Text = ""
                Else
                    Exit Sub
                End If
            End If

            dbcon.Close()
            dbcon.Dispose()

            ' Clearing the table name marks the grid as free SQL output rather than a table view.
            ' If this raises SelectedIndexChanged, that handler clears the grid only when txtSQL
            ' is also empty, so a SELECT result stays on screen.
            cboTable.Text = ""

        Catch ex As Exception
            ' Every failure, whether in the connection or the syntax, gives the same message, and
            ' the exception text is not shown.
            MsgBox("This SQL statement does Not work! Check syntax.", vbExclamation, Title:="SQL")
        End Try

    End Sub

    Private Sub chkAllUserCB_CheckedChanged(sender As Object, e As EventArgs) Handles chkAllUserCB.CheckedChanged
        ' The all-users box drives the same check-all and uncheck-all helpers as the user type
        ' list.
        If chkAllUserCB.Checked = True Then
            UserCheckAll()
        Else
            UserUncheckAll()
        End If

    End Sub

    Private Sub btnUploadCheck_Click(sender As Object, e As EventArgs) Handles btnUploadCheck.Click

        mdiValdavia.GetDcode()
        ' The date is stored as text in the LDF format, and the button stays disabled afterwards.
        txtLastUpload.Text = Format(Now.Date, LDF)
        btnUploadCheck.Enabled = False

    End Sub

    Private Sub dgvSQL_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles dgvSQL.CellValueChanged

    End Sub

    Private Sub GetTables()

        ' The first entry is blank, and cboTable_SelectedIndexChanged treats it as no table.
        ' RefreshTable and UpdateSQL put each name straight into SQL, so every entry must be an
        ' exact table name.
        cboTable.Items.Add("")
        cboTable.Items.Add("ADDRESSES")
        cboTable.Items.Add("BATCH")
        cboTable.Items.Add("CERTIFICATES")
        cboTable.Items.Add("CHEMICAL_ANALYSIS")
        cboTable.Items.Add("COMPANIES")
        cboTable.Items.Add("CONTACTS")
        cboTable.Items.Add("DEPARTMENTS")
        cboTable.Items.Add("DISPATCHED")
        cboTable.Items.Add("FINISH")
        cboTable.Items.Add("INVOICES")
        cboTable.Items.Add("JOBS")
        cboTable.Items.Add("LABELS")
        cboTable.Items.Add("LINK_TABLE")
        cboTable.Items.Add("MEMOS")
        cboTable.Items.Add("MULTI_JOBCARD")
        cboTable.Items.Add("NCR")
        cboTable.Items.Add("ORDERED_ITEMS")
        cboTable.Items.Add("ORDERS")
        cboTable.Items.Add("OUTPUT_FILES")
        cboTable.Items.Add("PARTS")
        cboTable.Items.Add("PRICE_BOOK")
        cboTable.Items.Add("PROCESS_CHEMISTRY")
        cboTable.Items.Add("PROCESS_SOLUTIONS")
        cboTable.Items.Add("PROCESS_TANKS")
        cboTable.Items.Add("PROCESSES")
        cboTable.Items.Add("QUOTATIONS")
        cboTable.Items.Add("REFERENCE_TABLE")
        cboTable.Items.Add("SCHEDULE")
        cboTable.Items.Add("SETTINGS")
        cboTable.Items.Add("SPECIFICATIONS")
        cboTable.Items.Add("STOCK_TRANSACTIONS")
        cboTable.Items.Add("SUPPLIED_PRODUCTS")
        cboTable.Items.Add("USERS")



    End Sub
    Private Sub cboTable_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboTable.SelectedIndexChanged
        ' A blank choice clears the grid only when txtSQL holds no statement, which keeps the
        ' results of btnSQL_Click on screen. Any other name reloads the whole table.
        If cboTable.Text = "" Then
            If txtSQL.Text = "" Then
                dgvSQL.DataSource = Nothing
                Exit Sub
            End If
        Else
            RefreshTable()
        End If
    End Sub

    Private Sub UpdateSQL()
        ' Runs when a grid edit ends. The ID column itself is never written back, and the row's
        ' first cell is taken as its ID in every statement.
        If dgvSQL.CurrentCell.OwningColumn.Name = "ID" Then
            Exit Sub
        End If
        Try
            ' By default the value goes in unquoted, which suits numbers. For example, a Qty cell
            ' set to 5 in the row with ID 12 gives UPDATE JOBS SET Qty=5 WHERE ID=12. Strings and
            ' dates replace this statement below.
            SQL = "UPDATE " & cboTable.Text & " SET " & dgvSQL.CurrentCell.OwningColumn.Name & "=" & dgvSQL.CurrentCell.Value & " WHERE ID=" & dgvSQL.CurrentRow.Cells(0).Value
            If dgvSQL.CurrentCell.OwningColumn.ValueType = GetType(String) Then
                ' Text is wrapped in single quotes and any quote inside is doubled, so it's
                ' becomes 'it''s'.
                SQL = "UPDATE " & cboTable.Text & " SET " & dgvSQL.CurrentCell.OwningColumn.Name & "='" & Replace(Convert.ToString(dgvSQL.CurrentCell.Value), "'", "''") & "' WHERE ID=" & dgvSQL.CurrentRow.Cells(0).Value
            End If
            If dgvSQL.CurrentCell.OwningColumn.ValueType = GetType(Date) Then
                Dim mylen As Short
                mylen = Len(Convert.ToString(dgvSQL.CurrentCell.Value))
                ' A value that is not a date reloads the table, which drops the edit, and nothing
                ' is written.
                If IsDate(dgvSQL.CurrentCell.Value) = False Then
                    RefreshTable()
                    Exit Sub
                End If
                ' Dates are written as #...# literals in month/day/year order. The backslashes
                ' keep the slashes literal whatever the culture. The length of the cell text
                ' decides how much time is kept: up to 12 characters keeps the date only, 13 to 16
                ' adds hours and minutes, and longer text adds seconds.
                Select Case mylen
                    Case Is < 13
                        SQL = "UPDATE " & cboTable.Text & " SET " & dgvSQL.CurrentCell.OwningColumn.Name & "=#" & Format(dgvSQL.CurrentCell.Value, "MM\/dd\/yyyy") & "# WHERE ID=" & dgvSQL.CurrentRow.Cells(0).Value
                    Case 13, 14, 15, 16
                        SQL = "UPDATE " & cboTable.Text & " SET " & dgvSQL.CurrentCell.OwningColumn.Name & "=#" & Format(dgvSQL.CurrentCell.Value, "MM\/dd\/yyyy HH:mm") & "# WHERE ID=" & dgvSQL.CurrentRow.Cells(0).Value
                    Case Is > 16
                        SQL = "UPDATE " & cboTable.Text & " SET " & dgvSQL.CurrentCell.OwningColumn.Name & "=#" & Format(dgvSQL.CurrentCell.Value, "MM\/dd\/yyyy HH:mm:ss") & "# WHERE ID=" & dgvSQL.CurrentRow.Cells(0).Value
                End Select

            End If

            Dim dbcon As New OleDbConnection
            Dim dt As New DataTable


            dbcon.ConnectionString = ValdaviaDBCS
            dbcon.Open()

            Dim da As New OleDbDataAdapter(SQL, dbcon)
            ' Fill executes the UPDATE. The grid's own DataTable is not saved, so this statement
            ' is the only way an edit reaches the database.
            da.Fill(dt)
            da.Update(dt)

            dbcon.Close()
            dbcon.Dispose()
        Catch ex As Exception
            ' The message shows the statement that failed. Reloading the table then puts the
            ' stored value back in the grid.
            MsgBox("Data update problem." & vbCrLf & SQL, vbExclamation, Title:="SQL")
            RefreshTable()
        End Try

    End Sub

    Private Sub RefreshTable()
        Try
            ' Loads every row and column of the chosen table into the grid. On success txtSQL is
            ' cleared, so the table handler treats the grid as a table view. Errors, such as a
            ' blank or unknown table name, are dropped and the grid stays as it was.
            SQL = "SELECT * FROM " & cboTable.Text
            Dim dbcon As New OleDbConnection
            Dim dt As New DataTable

            dbcon.ConnectionString = ValdaviaDBCS
            dbcon.Open()

            Dim da As New OleDbDataAdapter(SQL, dbcon)
            da.Fill(dt)
            dgvSQL.DataSource = dt
            dbcon.Close()
            dbcon.Dispose()
            txtSQL.Text = ""
        Catch ex As Exception

        End Try

    End Sub

    Private Sub btnRefreshTable_Click(sender As Object, e As EventArgs) Handles btnRefreshTable.Click
        ' This follows the same rule as the table list: a blank name clears the grid, and any
        ' other name reloads it.
        If cboTable.Text = "" Then
            dgvSQL.DataSource = Nothing
        Else
            RefreshTable()
        End If

    End Sub

    Private Sub dgvSQL_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles dgvSQL.CellEndEdit
        ' Each finished cell edit is written to the database immediately through UpdateSQL.
        UpdateSQL()

    End Sub

    Private Sub grbSystemOptions_Enter(sender As Object, e As EventArgs)

    End Sub

    Private Sub chkUseOutlook_Click(sender As Object, e As EventArgs) Handles chkUseOutlook.CheckedChanged

        ' These handle CheckedChanged even though they are named Click. Ticking one sending method
        ' clears the other, but clearing one leaves the other unchanged, so both can be off at
        ' once.
        If chkUseOutlook.Checked = True Then
            chkUseSMTPEmail.Checked = False
        End If

    End Sub

    Private Sub chkUseSMTPEmail_Click(sender As Object, e As EventArgs) Handles chkUseSMTPEmail.CheckedChanged

        If chkUseSMTPEmail.Checked = True Then
            chkUseOutlook.Checked = False
        End If

    End Sub

    Private Sub btnTestEmail_Click(sender As Object, e As EventArgs) Handles btnTestEmail.Click
        Dim ErrorString As String = ""

        ' Each field is checked with simple rules before any send: an address needs an '@' and at
        ' least 4 characters, and the server needs a '.' and at least 3. All problems are
        ' collected into one message.
        If InStr(txtDefaultEmail.Text, "@") = 0 Or Len(txtDefaultEmail.Text) < 4 Then
            ErrorString += "No valid default email address." & vbNewLine
        End If
        If InStr(txtSMTP.Text, ".") = 0 Or Len(txtSMTP.Text) < 3 Then
            ErrorString += "No valid email server." & vbNewLine
        End If
        If chkCCin.Checked = True Then
            If InStr(txtCCEmail.Text, "@") = 0 Or Len(txtCCEmail.Text) < 4 Then
                ErrorString += "CC is checked but there is no valid CC email address." & vbNewLine
            End If
        End If
        If chkBCCin.Checked = True Then
            If InStr(txtBCCEmail.Text, "@") = 0 Or Len(txtBCCEmail.Text) < 4 Then
                ErrorString += "BCC is checked but there is no valid BCC email address." & vbNewLine
            End If
        End If
        If InStr(txtTestEmail.Text, "@") = 0 Or Len(txtTestEmail.Text) < 4 Then
            ErrorString += "No valid email address to send test email to." & vbNewLine
        End If
        If ErrorString <> "" Then
            MsgBox(ErrorString, vbExclamation, Title:="Email Error")
            Exit Sub
        End If
        Try

            Dim SmtpServer As New SmtpClient()
            Dim mail As New MailMessage()

            SmtpServer.UseDefaultCredentials = False
            ' Credentials are always set from the username and password boxes, even when those are
            ' empty.
            SmtpServer.Credentials = New Net.NetworkCredential(txtSMTPUsername.Text, txtSMTPPassword.Text)

            ' Val reads the leading digits, so 587 gives 587 and text with no digits gives 0.
            ' SmtpClient rejects a port of 0, and the Catch shows that error.
            SmtpServer.Port = Val(txtSMTPPort.Text)
            SmtpServer.EnableSsl = chkSSL.Checked
            SmtpServer.Host = txtSMTP.Text

            SmtpServer.DeliveryMethod = SmtpDeliveryMethod.Network

            ' MailAddress and Add throw on malformed addresses that pass the checks above, and the
            ' full exception is then shown.
            mail.From = New MailAddress(txtDefaultEmail.Text)
            mail.To.Add(txtTestEmail.Text)

            ' CC and BCC are added only when they are ticked and not empty. The earlier checks
            ' have already stopped the send if a ticked address is invalid.
            If chkCCin.Checked = True And txtCCEmail.Text <> "" Then
                mail.CC.Add(txtCCEmail.Text)
            End If
            If chkBCCin.Checked = True And txtBCCEmail.Text <> "" Then
                mail.Bcc.Add(txtBCCEmail.Text)
            End If

            mail.Subject = "Test Email"
            mail.IsBodyHtml = True
            mail.Body = "This is a test email sent " & Now & " by ObmeRen Settings build " & BuildName & " via direct email server"
            SmtpServer.Send(mail)
            MsgBox("Mail Sent OK", vbInformation, Title:="Test Email")
        Catch ex As Exception

            MsgBox(ex.ToString)
        End Try


    End Sub

End Class
