' Loads the settings form from stored data and checks a candidate database path. SetSystemOptions
' picks the local or network settings string from LocalOptions, writes it to SettingsString, and
' sets one control per character position. RefreshUsers loads the USERS table into a grid and can
' highlight users who are still logged in. It then calls UserUncheckAll and clears the signature,
' stamp and email fields, so no user appears selected after a refresh. RefreshWorkStations does
' the same kind of load for workstation rows, and btnTestConnection_Click tries a path before it
' is used.
Imports System.Data.OleDb
Imports System.IO
Imports ADODB
Imports ObmeRen.EncryptStrings
Imports ObmeRen.modTypeDeclarations
Imports Microsoft.VisualBasic.FileIO
Imports Newtonsoft.Json

Partial Public Class frmSettings
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Created on the first refresh that has highlighting switched on, then shared by every
    ''' highlighted row on later refreshes. It is released when the form is disposed.
    ''' </summary>
    Private boldUserFont As Font

    ''' <summary>
    ''' Each flag is one 1-based character of SettingsString. Only "1" ticks a box; any other
    ''' character ticks nothing. Mid returns "" past the end, so a short string clears the remaining
    ''' boxes instead of throwing. For example, a 40-character string leaves positions 41 to 64
    ''' unchecked.
    ''' </summary>
    Private Sub SetSystemOptions()
        ' "N" shows the network string. Any other value, including an empty one, falls through to
        ' the local branch.
        If LocalOptions = "N" Then
            ' Replace removes every "N" in the local string, not just one marker. Positions after
            ' a removed letter shift left by one, so "N1010" becomes "1010".
            LocalSettingsString = Replace(LocalSettingsString, "N", "")
            SettingsString = NetworkSettingsString
            LocalOptions = "N"
        Else
            LocalSettingsString = Replace(LocalSettingsString, "L", "")
            ' Any value other than "N" is turned into "L" here, so after this call LocalOptions is
            ' always exactly "N" or "L".
            LocalOptions = "L"
            ' The local string has every "L" removed before it is used, so the flag positions
            ' below are counted on the cleaned text.
            SettingsString = LocalSettingsString

        End If


        ' Positions 1 to 50 follow the same pattern. Reordering the checks or inserting one would
        ' change which stored character drives which box.
        If Mid(SettingsString, 1, 1) = "1" Then
            chkUseMultipleJobCards.Checked = True
        Else
            chkUseMultipleJobCards.Checked = False
        End If

        If Mid(SettingsString, 2, 1) = "1" Then
            chkFreeText.Checked = True
        Else
            chkFreeText.Checked = False
        End If

        If Mid(SettingsString, 3, 1) = "1" Then
            chkOneFinish.Checked = True
        Else
            chkOneFinish.Checked = False
        End If

        If Mid(SettingsString, 4, 1) = "1" Then
            chkDateTimeMJC.Checked = True
        Else
            chkDateTimeMJC.Checked = False
        End If

        If Mid(SettingsString, 5, 1) = "1" Then
            chkSerial.Checked = True
        Else
            chkSerial.Checked = False
        End If

        If Mid(SettingsString, 6, 1) = "1" Then
            chkReleaseNo.Checked = True
        Else
            chkReleaseNo.Checked = False
        End If

        If Mid(SettingsString, 7, 1) = "1" Then
            chkDeptCodeAsNom.Checked = True
        Else
            chkDeptCodeAsNom.Checked = False
        End If

        If Mid(SettingsString, 8, 1) = "1" Then
            chkMemoAlerts.Checked = True
        Else
            chkMemoAlerts.Checked = False
        End If

        If Mid(SettingsString, 9, 1) = "1" Then
            chkPrintNotification.Checked = True
        Else
            chkPrintNotification.Checked = False
        End If

        If Mid(SettingsString, 10, 1) = "1" Then
            chkFocOnInvoice.Checked = True
        Else
            chkFocOnInvoice.Checked = False
        End If

        If Mid(SettingsString, 11, 1) = "1" Then
            chkDefault2Cofcs.Checked = True
        Else
            chkDefault2Cofcs.Checked = False
        End If

        If Mid(SettingsString, 12, 1) = "1" Then
            chkDefault2Invoices.Checked = True
        Else
            chkDefault2Invoices.Checked = False
        End If

        If Mid(SettingsString, 13, 1) = "1" Then
            chkEnableJobSheets.Checked = True
        Else
            chkEnableJobSheets.Checked = False
        End If

        If Mid(SettingsString, 14, 1) = "1" Then
            chkCustomerNotes.Checked = True
        Else
            chkCustomerNotes.Checked = False
        End If

        If Mid(SettingsString, 15, 1) = "1" Then
            chkOrderConfirmation.Checked = True
        Else
            chkOrderConfirmation.Checked = False
        End If

        If Mid(SettingsString, 16, 1) = "1" Then
            chkAutoRef.Checked = True
        Else
            chkAutoRef.Checked = False
        End If

        If Mid(SettingsString, 17, 1) = "1" Then
            chkUseOutlook.Checked = True
        Else
            chkUseOutlook.Checked = False
        End If

        If Mid(SettingsString, 18, 1) = "1" Then
            chkFinishDescription.Checked = True
        Else
            chkFinishDescription.Checked = False
        End If

        If Mid(SettingsString, 19, 1) = "1" Then
            chkQuickAdd.Checked = True
        Else
            chkQuickAdd.Checked = False
        End If

        If Mid(SettingsString, 20, 1) = "1" Then
            chkOutlookCalendar.Checked = True
        Else
            chkOutlookCalendar.Checked = False
        End If

        If Mid(SettingsString, 21, 1) = "1" Then
            chkCSVManually.Checked = True
        Else
            chkCSVManually.Checked = False
        End If

        If Mid(SettingsString, 22, 1) = "1" Then
            chkPartNo.Checked = True
        Else
            chkPartNo.Checked = False
        End If

        If Mid(SettingsString, 23, 1) = "1" Then
            chkDefault2DeliveryNotes.Checked = True
        Else
            chkDefault2DeliveryNotes.Checked = False
        End If

        If Mid(SettingsString, 24, 1) = "1" Then
            chkPromptUnpriced.Checked = True
        Else
            chkPromptUnpriced.Checked = False
        End If

        If Mid(SettingsString, 25, 1) = "1" Then
            chkSwitchMode.Checked = True
        Else
            chkSwitchMode.Checked = False
        End If

        If Mid(SettingsString, 26, 1) = "1" Then
            chkJobBatches.Checked = True
        Else
            chkJobBatches.Checked = False
        End If

        If Mid(SettingsString, 27, 1) = "1" Then
            chkMJCCertificate.Checked = True
        Else
            chkMJCCertificate.Checked = False
        End If

        If Mid(SettingsString, 28, 1) = "1" Then
            chkPartPrice.Checked = True
        Else
            chkPartPrice.Checked = False
        End If

        If Mid(SettingsString, 29, 1) = "1" Then
            chkDeliveryInvoice.Checked = True
        Else
            chkDeliveryInvoice.Checked = False
        End If

        If Mid(SettingsString, 30, 1) = "1" Then
            chkUniversalPart.Checked = True
        Else
            chkUniversalPart.Checked = False
        End If

        If Mid(SettingsString, 31, 1) = "1" Then
            chkFreeForm.Checked = True
        Else
            chkFreeForm.Checked = False
        End If

        If Mid(SettingsString, 32, 1) = "1" Then
            chkPollDatabase.Checked = True
        Else
            chkPollDatabase.Checked = False
        End If

        If Mid(SettingsString, 33, 1) = "1" Then
            chkNotCompare.Checked = True
        Else
            chkNotCompare.Checked = False
        End If

        If Mid(SettingsString, 34, 1) = "1" Then
            chkAutoCheckUpdate.Checked = True
        Else
            chkAutoCheckUpdate.Checked = False
        End If

        If Mid(SettingsString, 35, 1) = "1" Then
            chkStopUpload.Checked = True
        Else
            chkStopUpload.Checked = False
        End If

        If Mid(SettingsString, 36, 1) = "1" Then
            chkAutoBackUp.Checked = True
        Else
            chkAutoBackUp.Checked = False
        End If

        If Mid(SettingsString, 37, 1) = "1" Then
            chkMultiDocuments.Checked = True
        Else
            chkMultiDocuments.Checked = False
        End If

        If Mid(SettingsString, 38, 1) = "1" Then
            chkDelRef.Checked = True
        Else
            chkDelRef.Checked = False
        End If

        If Mid(SettingsString, 39, 1) = "1" Then
            chkBatchNo.Checked = True
        Else
            chkBatchNo.Checked = False
        End If

        If Mid(SettingsString, 40, 1) = "1" Then
            chkLockDates.Checked = True
        Else
            chkLockDates.Checked = False
        End If

        If Mid(SettingsString, 41, 1) = "1" Then
            chkClearOutputFiles.Checked = True
        Else
            chkClearOutputFiles.Checked = False
        End If

        If Mid(SettingsString, 42, 1) = "1" Then
            chkPromptForPrice.Checked = True
        Else
            chkPromptForPrice.Checked = False
        End If

        If Mid(SettingsString, 43, 1) = "1" Then
            chkHiLightProcesses.Checked = True
        Else
            chkHiLightProcesses.Checked = False
        End If

        If Mid(SettingsString, 44, 1) = "1" Then
            chkAttachedDocs.Checked = True
        Else
            chkAttachedDocs.Checked = False
        End If

        If Mid(SettingsString, 45, 1) = "1" Then
            chkDayBook.Checked = True
        Else
            chkDayBook.Checked = False
        End If

        If Mid(SettingsString, 46, 1) = "1" Then
            chkDBCO.Checked = True
        Else
            chkDBCO.Checked = False
        End If

        If Mid(SettingsString, 47, 1) = "1" Then
            chkSubCon.Checked = True
        Else
            chkSubCon.Checked = False
        End If

        If Mid(SettingsString, 48, 1) = "1" Then
            chkJIPPic.Checked = True
        Else
            chkJIPPic.Checked = False
        End If

        If Mid(SettingsString, 49, 1) = "1" Then
            chkEmailInvoices.Checked = True
        Else
            chkEmailInvoices.Checked = False
        End If

        If Mid(SettingsString, 50, 1) = "1" Then
            chkPromptCOC.Checked = True
        Else
            chkPromptCOC.Checked = False
        End If

        ' Position 51 holds four states rather than a flag: "0" Sage, "1" Xero, "2" XeroX, "3"
        ' XeroMP. Each branch sets all four buttons explicitly. Any other character, or none,
        ' leaves the radio buttons as they already were.
        If Mid(SettingsString, 51, 1) = "1" Then
            radSage.Checked = False
            radXero.Checked = True
            radXeroX.Checked = False
            radXeroMP.Checked = False
        End If
        If Mid(SettingsString, 51, 1) = "0" Then
            radSage.Checked = True
            radXero.Checked = False
            radXeroX.Checked = False
            radXeroMP.Checked = False
        End If
        If Mid(SettingsString, 51, 1) = "2" Then
            radSage.Checked = False
            radXero.Checked = False
            radXeroX.Checked = True
            radXeroMP.Checked = False
        End If
        If Mid(SettingsString, 51, 1) = "3" Then
            radSage.Checked = False
            radXero.Checked = False
            radXeroX.Checked = False
            radXeroMP.Checked = True
        End If
        ' This has to run after positions 45 and 46 are read, because it overrides the stored
        ' value of position 46. If position 45 is "0" and position 46 is "1", chkDBCO still ends
        ' up unchecked and disabled.
        If chkDayBook.Checked = False Then
            chkDBCO.Checked = False
            chkDBCO.Enabled = False
        Else
            chkDBCO.Enabled = True
        End If

        ' Positions 52 to 64 continue the single-flag pattern. Nothing past position 64 is read
        ' here, so extra characters in the string have no effect on this form.
        If Mid(SettingsString, 52, 1) = "1" Then
            chkAlerts.Checked = True
        Else
            chkAlerts.Checked = False
        End If

        If Mid(SettingsString, 53, 1) = "1" Then
            chkDoNotPromptDuplicateOrders.Checked = True
        Else
            chkDoNotPromptDuplicateOrders.Checked = False
        End If

        If Mid(SettingsString, 54, 1) = "1" Then
            chkReqMat.Checked = True
        Else
            chkReqMat.Checked = False
        End If

        If Mid(SettingsString, 55, 1) = "1" Then
            chkUseJobProfileFirst.Checked = True
        Else
            chkUseJobProfileFirst.Checked = False
        End If

        If Mid(SettingsString, 56, 1) = "1" Then
            chkShowPrices.Checked = True
        Else
            chkShowPrices.Checked = False
        End If

        If Mid(SettingsString, 57, 1) = "1" Then
            chkOutput.Checked = True
        Else
            chkOutput.Checked = False
        End If

        If Mid(SettingsString, 58, 1) = "1" Then
            chkPromptPartPrice.Checked = True
        Else
            chkPromptPartPrice.Checked = False
        End If

        If Mid(SettingsString, 59, 1) = "1" Then
            chkNoPrompt.Checked = True
        Else
            chkNoPrompt.Checked = False
        End If

        If Mid(SettingsString, 60, 1) = "1" Then
            chkWarnOnStop.Checked = True
        Else
            chkWarnOnStop.Checked = False
        End If

        If Mid(SettingsString, 61, 1) = "1" Then
            chkAspectRatio.Checked = True
        Else
            chkAspectRatio.Checked = False
        End If

        If Mid(SettingsString, 62, 1) = "1" Then
            chkBmpJpg.Checked = True
        Else
            chkBmpJpg.Checked = False
        End If

        If Mid(SettingsString, 63, 1) = "1" Then
            chkChatGPT.Checked = True
        Else
            chkChatGPT.Checked = False
        End If

        If Mid(SettingsString, 64, 1) = "1" Then
            chkReqCR.Checked = True
        Else
            chkReqCR.Checked = False
        End If
    End Sub

    Private Sub RefreshUsers()
        '==================================================
        'Populates the USERS datagrid and checkboxes
        '==================================================

        Try
            ' The Using block disposes the connection even when Fill or the formatting throws.
            ' Fill opens the closed connection itself and closes it again afterwards.
            Using ValdaviaConnection = New OleDbConnection(ValdaviaDBCS)
                Dim strSQL As String
                strSQL =
          "SELECT ID, USERNAME, USER_PASSWORD, PERMISSIONS, LOGIN, USER_TYPE, SIGNATURE, STAMP, USER_EMAIL, LOG_IN, LOG_OUT, WORKSTATION FROM USERS ORDER BY USERNAME"
                Dim ValdaviaAdapter As New OleDbDataAdapter(strSQL, ValdaviaConnection)
                Dim ValdaviaDataTable = New DataTable()
                ValdaviaAdapter.Fill(ValdaviaDataTable)
                ' Binding the table lets the grid generate its columns from the field names, which
                ' the name lookups below rely on.
                dgvUsers.DataSource = ValdaviaDataTable
                With dgvUsers
                    ' Columns are looked up by name, so every name here must stay in the SELECT
                    ' list. A missing one throws, and the Catch stops formatting at that point
                    ' with a message; the rest of the refresh still runs.
                    .Columns("USERNAME").HeaderText = "User Name"
                    .Columns("USER_PASSWORD").HeaderText = "Password"
                    .Columns("PERMISSIONS").HeaderText = "Permissions"
                    .Columns("LOGIN").HeaderText = "Last Login Info"
                    .Columns("USER_TYPE").HeaderText = "User Type"
                    .Columns("SIGNATURE").HeaderText = "Signature"
                    .Columns("STAMP").HeaderText = "Time Stamp"
                    .Columns("USER_EMAIL").HeaderText = "Email Address"
                    .Columns("LOG_IN").HeaderText = "Logged In At"
                    .Columns("LOG_OUT").HeaderText = "Logged Out At"
                    .Columns("WORKSTATION").HeaderText = "Workstation"
                    ' The hidden columns stay in the bound table, so row cells still carry the ID,
                    ' password and permissions values even though users cannot see them.
                    .Columns("ID").Visible = False
                    .Columns("USER_PASSWORD").Visible = False
                    .Columns("PERMISSIONS").Visible = False
                End With

                dgvUsers.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
                dgvUsers.RowHeadersVisible = False
            End Using
        Catch ex As Exception
            ' A failed load leaves the grid with its previous data source. The highlighting and
            ' reset steps below still run against that data.
            MsgBox("Unable to refresh users. " & ex.Message, vbCritical + vbOKOnly, "Users")
        End Try

        ' This block sits outside the Try and reads LOG_IN and LOG_OUT from each row by name, so
        ' those two columns must be present in the grid.
        If chkHighligtUsers.Checked Then
            ' The bold font is built from the grid's font at first use. A later change to
            ' dgvUsers.Font does not reach the bold rows until a new font is created.
            If boldUserFont Is Nothing Then boldUserFont = New Font(dgvUsers.Font, FontStyle.Bold)
            ' Loop through each row in the dgvUsers DataGridView
            For Each row As DataGridViewRow In dgvUsers.Rows
                Dim logIn As Object = row.Cells("LOG_IN").Value
                Dim logOut As Object = row.Cells("LOG_OUT").Value

                ' Convert the values to string and verify they are not null or empty
                Dim logInIsFilled As Boolean = Not IsDBNull(logIn) AndAlso Not String.IsNullOrEmpty(logIn?.ToString())
                Dim logOutIsFilled As Boolean = Not IsDBNull(logOut) AndAlso Not String.IsNullOrEmpty(logOut?.ToString())

                ' If LOG_IN is filled and LOG_OUT is empty, highlight and bold the row.
                If logInIsFilled AndAlso Not logOutIsFilled Then
                    row.DefaultCellStyle.BackColor = Color.LightGreen
                    row.DefaultCellStyle.Font = boldUserFont
                Else
                    ' For other rows, use a default back color and normal font
                    row.DefaultCellStyle.BackColor = Color.LightGray
                    row.DefaultCellStyle.Font = dgvUsers.Font
                End If
            Next
        End If

        ' After every reload the editing fields go back to a blank STANDARD user. Any permissions
        ' ticked before the refresh are therefore lost.
        cboUserType.Text = "STANDARD"

        ' Unlike UserCheckAll, this also clears chkAllUserCB.
        UserUncheckAll()

        txtSign.Text = ""
        txtStamp.Text = ""
        picSign.Image = Nothing
        picStamp.Image = Nothing
        txtUserEmail.Text = ""

    End Sub

    ''' <summary>
    ''' Handles the form's own Disposed event to release the cached font. The Nothing check covers
    ''' forms where highlighting never created the font.
    ''' </summary>
    Private Sub DisposeBoldUserFont(sender As Object, e As EventArgs) Handles Me.Disposed
        If boldUserFont IsNot Nothing Then
            boldUserFont.Dispose()
            boldUserFont = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Ticks the same 27 permission boxes that UserUncheckAll clears, but leaves chkAllUserCB
    ''' alone. A new permission box has to be added to both methods, or it will get out of step.
    ''' </summary>
    Private Sub UserCheckAll()
        chkUserQuotation.Checked = True
        chkUserOrders.Checked = True
        chkUserDispatch.Checked = True
        chkUserQuality.Checked = True
        chkUserChemical.Checked = True
        chkUserProducts.Checked = True
        chkUserPurchase.Checked = True
        chkUserInvoice.Checked = True
        chkViewParts.Checked = True
        chkViewCustomers.Checked = True
        chkAddEditCustomers.Checked = True
        chkChangeCustomerStatus.Checked = True
        chkParts.Checked = True
        chkEditJobs.Checked = True
        chkFinishes.Checked = True
        chkSpecs.Checked = True
        chkReports.Checked = True
        chkCOFC.Checked = True
        chkSuppliers.Checked = True
        chkPricing.Checked = True
        chkSalesAnalysis.Checked = True
        chkMultiRecordSearch.Checked = True
        chkOnlineUpdate.Checked = True
        chkHidePartNotes.Checked = True
        chkProcessEngine.Checked = True
        chkPEAdmin.Checked = True
        chkDelJobs.Checked = True
    End Sub

    ''' <summary>
    ''' Clears all 27 permission boxes plus chkAllUserCB. RefreshUsers calls this so no permissions
    ''' carry over from a previously shown user.
    ''' </summary>
    Private Sub UserUncheckAll()
        chkUserQuotation.Checked = False
        chkUserOrders.Checked = False
        chkUserDispatch.Checked = False
        chkUserQuality.Checked = False
        chkUserChemical.Checked = False
        chkUserProducts.Checked = False
        chkUserPurchase.Checked = False
        chkUserInvoice.Checked = False
        chkAddEditCustomers.Checked = False
        chkChangeCustomerStatus.Checked = False
        chkParts.Checked = False
        chkEditJobs.Checked = False
        chkFinishes.Checked = False
        chkSpecs.Checked = False
        chkReports.Checked = False
        chkCOFC.Checked = False
        chkSuppliers.Checked = False
        chkPricing.Checked = False
        chkSalesAnalysis.Checked = False
        chkMultiRecordSearch.Checked = False
        chkOnlineUpdate.Checked = False
        chkDelJobs.Checked = False
        chkViewCustomers.Checked = False
        chkViewParts.Checked = False
        chkHidePartNotes.Checked = False
        chkPEAdmin.Checked = False
        chkProcessEngine.Checked = False
        chkAllUserCB.Checked = False
    End Sub

    Private Sub RefreshWorkStations()
        ' The column aliases become the grid headers. The archived query differs only in also
        ' accepting REF_TYPE 'OLD WORKSTATION', so both queries return the same columns in the
        ' same order.
        Dim sqlstr As String = "SELECT ID, REF_NAME as 'Computer', REF_TEXT as 'Build version' , REF_PATH, NOTES as 'Valdavia Last Run', REF_VALUE as 'SysChk' FROM REFERENCE_TABLE WHERE REF_TYPE='WORKSTATION' ORDER BY REF_NAME "
        If chkArchivedWorkstations.Checked Then
            sqlstr = "SELECT ID, REF_NAME as 'Computer', REF_TEXT as 'Build version' , REF_PATH, NOTES as 'Valdavia Last Run', REF_VALUE as 'SysChk' FROM REFERENCE_TABLE WHERE (REF_TYPE='WORKSTATION' or REF_TYPE='OLD WORKSTATION') ORDER BY REF_NAME "
        End If
        ' The connection is created without Using, so it is closed and disposed explicitly after
        ' the Try.
        Dim ODConn As New OleDbConnection
        Dim ODDataTable As New DataTable
        ODConn.ConnectionString = ValdaviaDBCS
        Try
            Dim OMsDataAdapter As New OleDbDataAdapter(sqlstr, ODConn)
            OMsDataAdapter.Fill(ODDataTable)
            OMsDataAdapter.Update(ODDataTable)
            ' Rebinding replaces the whole grid each time, so any column sizes a user set by hand
            ' are reset to the widths below.
            dgvWorkStations.DataSource = ODDataTable
            ' Indexes follow the SELECT column order: 0 ID, 1 Computer, 2 Build version, 3
            ' REF_PATH, 4 Valdavia Last Run, 5 SysChk. Reordering the query changes which columns
            ' are hidden and sized.
            dgvWorkStations.Columns(0).Visible = False
            dgvWorkStations.Columns(1).Width = 150
            dgvWorkStations.Columns(2).Width = 600
            dgvWorkStations.Columns(4).Width = 280
            dgvWorkStations.Columns(5).Width = 60
            dgvWorkStations.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgvWorkStations.Columns(3).Visible = False

            dgvWorkStations.RowHeadersVisible = False
        Catch ex As Exception

        End Try

        ' These two calls run whether or not the Try succeeded. Fill has normally closed the
        ' connection already.
        ODConn.Close()
        ODConn.Dispose()

    End Sub

    ''' <summary>
    ''' CheckedChanged also fires when this button is unchecked, so DataProvider is set to the ACE
    ''' 12.0 provider in that case too.
    ''' </summary>
    Private Sub radAccess2007_CheckedChanged(sender As Object, e As EventArgs) Handles radAccess2007.CheckedChanged
        DataProvider = "Provider=Microsoft.ACE.OLEDB.12.0"
        txtProvider.Text = DataProvider
    End Sub

    ''' <summary>
    ''' Tests the path typed in txtDataSource with the current DataProvider and security info. It
    ''' does not change ValdaviaDBCS.
    ''' </summary>
    Private Sub btnTestConnection_Click(sender As Object, e As EventArgs) Handles btnTestConnection.Click
        ' The test needs a SETTINGS table with THIS_COMPANY and ID columns. A file that opens but
        ' lacks these is reported as a failed connection.
        Dim DefaultSQLCommand As String = "SELECT THIS_COMPANY FROM SETTINGS WHERE ID=1"

        Dim ODConn As New OleDbConnection
        Dim ODDataTable As New DataTable

        Dim DBCS As String
        ' Built from the text box rather than ValdaviaDBCS, so a path can be tested before it is
        ' saved.
        DBCS = DataProvider & ";" & "Data Source=" & txtDataSource.Text & ";" & DPX_SecurityInfo & ";"

        ODConn.ConnectionString = DBCS

        ' The file is checked first so a missing path gets its own message instead of a provider
        ' error. An empty text box fails this check.
        If File.Exists(txtDataSource.Text) Then

        Else
            MsgBox("Cannot find " & txtDataSource.Text & " Make sure the database location and file exist.", vbCritical + vbOKOnly, "Missing Database")
            Exit Sub
        End If

        Try
            Dim OMsDataAdapter = New OleDbDataAdapter(DefaultSQLCommand, ODConn)
            ' Success only means the query ran without an exception. An empty result, such as no
            ' row with ID 1, is still reported as a successful connection.
            OMsDataAdapter.Fill(ODDataTable)
            ODConn.Close()
            ODConn.Dispose()
            MsgBox("Connection to Database successful!", vbInformation + vbOKOnly, "Database Connection")
        Catch ex As Exception
            ' The exception text is not shown, so a bad provider, a bad security setting and a
            ' missing table all produce the same message.
            MsgBox("Connection to Database failed!", vbCritical + vbOKOnly, "Database Connection")
        End Try
    End Sub


End Class
