' Lets the user find and pick a company, keep its addresses and contacts, set approval dates from
' a shared calendar, open the customer report, and print or email the company detail sheet.
' Selection handlers load a database row into the text boxes and store its key in AddID or ConID,
' and the Add/Update buttons read those keys: zero inserts a new row, any other value updates that
' row. Every database step opens its own OleDb connection, builds its statement in the shared SQL
' field, and disposes the connection afterwards. Printing and PDF email both draw through
' PrintStuff, and the PDF path then waits on a timer before it opens the email form.
Imports System.Data.OleDb
Imports System.Data
Imports System.IO
Imports System.Net.Mail
Imports System.Text
Imports ADODB
Imports Newtonsoft.Json
Imports System.Drawing.Printing

Partial Public Class frmCompany
    Inherits Form

    ''' <summary>
    ''' Rebuilds the drop-down list on every keystroke, so a match list is never left over from
    ''' earlier text.
    ''' </summary>
    Private Sub txtSearch_TextChanged(sender As Object, e As EventArgs) Handles txtSearch.TextChanged
        lstCoy.Items.Clear()
        ' "Search" is the box's placeholder text, so it hides the panel just as an empty box does.
        If txtSearch.Text <> "" And txtSearch.Text <> "Search" Then
            ' Matches by prefix without regard to case: typing "ab" compares
            ' UCASE(LEFT(COMPANY_NAME,2)) with "AB". The length is written into the SQL text and
            ' the compared value is bound as a parameter.
            SQL = "SELECT COMPANY_NAME, ID FROM COMPANIES WHERE COMPANY_TYPE=? AND UCASE(LEFT(COMPANY_NAME," & Len(txtSearch.Text) & "))=?"
            Dim CoyCon As New OleDbConnection
            Dim CoyDA As New OleDbDataAdapter
            Dim CoyDT As New DataTable
            CoyCon.ConnectionString = ValdaviaDBCS
            CoyCon.Open()
            CoyDA = New OleDbDataAdapter(SQL, CoyCon)
            ' OleDb binds "?" parameters by position, so CoyType must be added before the search
            ' text.
            CoyDA.SelectCommand.Parameters.AddWithValue("?", CoyType)
            CoyDA.SelectCommand.Parameters.AddWithValue("?", UCase(txtSearch.Text))
            CoyDA.Fill(CoyDT)
            For i As Int32 = 0 To CoyDT.Rows.Count - 1
                ' The long run of spaces pushes the ID to the far end of each item, which is where
                ' lstCoy_Click reads it back.
                lstCoy.Items.Add(CoyDT.Rows(i)(0) & "                                                                                                       " & CoyDT.Rows(i)(1))
            Next
            ' The panel is shown only when at least one company matches.
            If CoyDT.Rows.Count > 0 Then
                pnlSearch.Visible = True
            Else
                pnlSearch.Visible = False
            End If
            CoyCon.Close()
            CoyCon.Dispose()
        Else
            pnlSearch.Visible = False
        End If
    End Sub

    Private Sub lstCoy_Click(sender As Object, e As EventArgs) Handles lstCoy.Click
        ' Mid from position Len-8 returns the last nine characters, and Val skips the leading
        ' spaces. For "ACME" followed by the spaces and "42", that gives "       42" and so 42. An
        ' ID with more than nine digits would be cut short.
        CoyID = CInt(Val(Mid(lstCoy.Text, Len(lstCoy.Text) - 8, 10)))
        pnlSearch.Visible = False
        CompanySelected()
        ' Putting the placeholder back raises TextChanged, which clears the list and hides the
        ' panel.
        txtSearch.Text = "Search"
    End Sub


    ''' <summary>
    ''' With AddID at zero, the next Add/Update click inserts a new address instead of changing the
    ''' old one.
    ''' </summary>
    Private Sub btnAddressReset_Click(sender As Object, e As EventArgs) Handles btnAddressReset.Click
        ClearTextBox(tabAddresses)
        AddID = 0
        btnAddEditAddress.Text = "Add"
        btnAddEditAddress.Enabled = True
    End Sub

    Private Sub dgvAddress_Click(sender As Object, e As EventArgs) Handles dgvAddress.Click
        SelectAddress()
    End Sub

    ''' <summary>
    ''' Loads the clicked address row into the address boxes and remembers its ID for a later update
    ''' or delete.
    ''' </summary>
    Private Sub SelectAddress()
        If dgvAddress.Rows.Count = 0 Then Exit Sub
        ' The grid's empty new-row line has a null ID, so clicking it loads nothing.
        If dgvAddress.CurrentRow.Cells(0).Value Is DBNull.Value Then Exit Sub
        AddID = dgvAddress.CurrentRow.Cells(0).Value
        Dim AddCon As New OleDbConnection
        Dim AddDA As New OleDbDataAdapter
        Dim AddDT As New DataTable
        AddCon.ConnectionString = ValdaviaDBCS
        AddCon.Open()
        SQL = "SELECT * FROM ADDRESSES WHERE ID=" & AddID
        AddDA = New OleDbDataAdapter(SQL, AddCon)
        AddDA.Fill(AddDT)

        If AddDT.Rows.Count = 0 Then
            AddCon.Close()
            AddCon.Dispose()
            Exit Sub
        End If
        ' Adding "" makes a null column show as an empty string rather than raising an error.
        txtAddressType.Text = AddDT.Rows(0)("ADDRESS_TYPE") + ""
        txtAddressName.Text = AddDT.Rows(0)("ADDRESS_NAME") + ""
        txtAlCompany.Text = AddDT.Rows(0)("COMPANY") + ""
        txtAlAdd1.Text = AddDT.Rows(0)("ADD_L1") + ""
        txtAlAdd2.Text = AddDT.Rows(0)("ADD_L2") + ""
        txtAlAdd3.Text = AddDT.Rows(0)("ADD_L3") + ""
        txtAlTown.Text = AddDT.Rows(0)("TOWN") + ""
        txtAlCounty.Text = AddDT.Rows(0)("COUNTY") + ""
        txtAlPostCode.Text = AddDT.Rows(0)("POST_CODE") + ""
        txtAlCountry.Text = AddDT.Rows(0)("COUNTRY") + ""
        txtAddressNotes.Text = AddDT.Rows(0)("NOTES") + ""
        AddCon.Close()
        AddCon.Dispose()
        ' The button label shows that the next save will update the address just loaded.
        btnAddEditAddress.Text = "Update"
    End Sub


    ''' <summary>
    ''' Inserts when AddID is zero and updates the loaded address otherwise, then reloads the grid.
    ''' </summary>
    Private Sub btnAddEditAddress_Click(sender As Object, e As EventArgs) Handles btnAddEditAddress.Click
        If CoyID = 0 Then Exit Sub
        ' Runs before the name check, so the check sees the text after it has been changed.
        ReplaceIllegalChar(Me)
        If txtAddressName.Text = "" Then
            MsgBox("At least an address name is required", vbExclamation, "Addresses")
            Exit Sub
        End If
        Dim AddCon As New OleDbConnection
        Dim AddDA As New OleDbDataAdapter
        Dim AddDT As New DataTable
        AddCon.ConnectionString = ValdaviaDBCS
        AddCon.Open()
        ' These eleven values fill the "?" markers in order, so this order has to match the column
        ' order in both the INSERT and the UPDATE.
        Dim AddValues() As String = {txtAddressType.Text, txtAddressName.Text, txtAlCompany.Text, txtAlAdd1.Text, txtAlAdd2.Text, txtAlAdd3.Text, txtAlTown.Text, txtAlCounty.Text, txtAlPostCode.Text, txtAlCountry.Text, txtAddressNotes.Text}
        If AddID = 0 Then
            ' The company key is written into the SQL text from CoyRecID, while the guard at the
            ' top of the method checks CoyID.
            SQL = "INSERT INTO ADDRESSES (ADDRESS_TYPE, ADDRESS_NAME, COMPANY, ADD_L1, ADD_L2, ADD_L3, TOWN, COUNTY, POST_CODE, COUNTRY,NOTES, COY_ID) VALUES(?,?,?,?,?,?,?,?,?,?,?," & CoyRecID & ")"
        Else
            SQL = "UPDATE ADDRESSES SET ADDRESS_TYPE=?, ADDRESS_NAME=?, COMPANY=?, ADD_L1=?, ADD_L2=?, ADD_L3=?, TOWN=?, COUNTY=?, POST_CODE=?, COUNTRY=?, NOTES=? WHERE ID=" & AddID
        End If
        AddDA = New OleDbDataAdapter(SQL, AddCon)
        For Each AddValue As String In AddValues
            AddDA.SelectCommand.Parameters.AddWithValue("?", AddValue)
        Next
        ' Fill runs the INSERT or UPDATE as its select command, and that run is what writes the
        ' row. The table stays empty, so Update finds no changed rows to send.
        AddDA.Fill(AddDT)
        AddDA.Update(AddDT)
        AddCon.Close()
        AddCon.Dispose()
        RefreshAddresses()
    End Sub

    ''' <summary>
    ''' Deletes only after the user confirms; any answer other than No goes ahead.
    ''' </summary>
    Private Sub btnDeleteAddress_Click(sender As Object, e As EventArgs) Handles btnDeleteAddress.Click
        If AddID = 0 Then Exit Sub
        Select Case MsgBox("Are you sure you want to delete this address?", vbQuestion + vbYesNo, "Delete Address")
            Case Is = vbNo
                Exit Sub
        End Select
        SQL = "DELETE FROM ADDRESSES WHERE ID=" & AddID
        Dim AddCon As New OleDbConnection
        Dim AddDA As New OleDbDataAdapter
        Dim AddDT As New DataTable
        AddCon.ConnectionString = ValdaviaDBCS
        AddCon.Open()
        AddDA = New OleDbDataAdapter(SQL, AddCon)
        AddDA.Fill(AddDT)
        AddDA.Update(AddDT)
        AddCon.Close()
        AddCon.Dispose()
        RefreshAddresses()
    End Sub

    ''' <summary>
    ''' Loads the clicked contact into the contact boxes and turns its five numeric email flags into
    ''' the check boxes.
    ''' </summary>
    Private Sub SelectContact()
        Dim ConQuote As Int16 = 0
        Dim ConOrdCon As Int16 = 0
        Dim ConCertificate As Int16 = 0
        Dim ConDispatch As Int16 = 0
        If dgvContacts.Rows.Count = 0 Then Exit Sub
        If dgvContacts.CurrentRow.Cells(0).Value Is DBNull.Value Then Exit Sub
        ConID = dgvContacts.CurrentRow.Cells(0).Value
        Dim ConCon As New OleDbConnection
        Dim ConDA As New OleDbDataAdapter
        Dim ConDT As New DataTable
        ConCon.ConnectionString = ValdaviaDBCS
        ConCon.Open()
        SQL = "SELECT * FROM CONTACTS WHERE ID=" & ConID
        ConDA = New OleDbDataAdapter(SQL, ConCon)
        ConDA.Fill(ConDT)

        txtFullName.Text = ConDT.Rows(0)("FULL_NAME") + ""
        txtContactType.Text = ConDT.Rows(0)("CONTACT_TYPE") + ""
        txtTelephone.Text = ConDT.Rows(0)("TELEPHONE") + ""
        txtMobile.Text = ConDT.Rows(0)("MOBILE") + ""
        txtContactEmail.Text = ConDT.Rows(0)("EMAIL") + ""
        txtContactWebsite.Text = ConDT.Rows(0)("WEBSITE") + ""
        txtContactNotes.Text = ConDT.Rows(0)("NOTES") + ""
        ' Each flag column holds a number that the Ifs below test against 1.
        ConQuote = ConDT.Rows(0)("QUOTE") + 0
        ConOrdCon = ConDT.Rows(0)("ORDCON") + 0
        ConCertificate = ConDT.Rows(0)("CERTIFICATE") + 0
        ConDispatch = ConDT.Rows(0)("DISPATCH") + 0
        Dim ConInvoice As Int16 = ConDT.Rows(0)("INVOICE") + 0
        ' Only the exact value 1 ticks a box; zero, or any other number, leaves it clear.
        If ConQuote = 1 Then
            chkQuotation.Checked = True
        Else
            chkQuotation.Checked = False
        End If
        If ConOrdCon = 1 Then
            chkOrder.Checked = True
        Else
            chkOrder.Checked = False
        End If
        If ConCertificate = 1 Then
            chkCertificate.Checked = True
        Else
            chkCertificate.Checked = False
        End If
        If ConDispatch = 1 Then
            chkDispatch.Checked = True
        Else
            chkDispatch.Checked = False
        End If
        If ConInvoice = 1 Then
            chkInvoice.Checked = True
        Else
            chkInvoice.Checked = False
        End If

        ConCon.Close()
        ConCon.Dispose()
        btnAddUpdateContact.Text = "Update"
        btnAddUpdateContact.Enabled = True
    End Sub
    ''' <summary>
    ''' Saves the contact. A new contact also stores the company type, and the five flags are saved
    ''' as 0 or 1.
    ''' </summary>
    Private Sub btnAddUpdateContact_Click(sender As Object, e As EventArgs) Handles btnAddUpdateContact.Click
        ' Only both boxes being empty is refused; a name alone or a type alone is enough.
        If txtFullName.Text = "" And txtContactType.Text = "" Then
            MsgBox("You need a name or type of contact.", vbExclamation, "Contact")
            Exit Sub
        End If
        ReplaceIllegalChar(Me)
        Dim Quotation As Int16 = 0
        Dim OrderConfirm As Int16 = 0
        Dim Certificate As Int16 = 0
        Dim Dispatch As Int16 = 0
        Dim Invoice As Int16 = 0
        If chkQuotation.Checked = True Then Quotation = 1
        If chkOrder.Checked = True Then OrderConfirm = 1
        If chkCertificate.Checked = True Then Certificate = 1
        If chkDispatch.Checked = True Then Dispatch = 1
        If chkInvoice.Checked = True Then Invoice = 1
        ' A contact set to receive any of the five kinds of email must have an address that
        ' parses.
        If Quotation + OrderConfirm + Certificate + Dispatch + Invoice > 0 Then
            Try
                ' The MailAddress constructor throws on text it cannot parse, such as
                ' "bob.example", and the Catch turns that into the message below.
                Dim mailAdd As New MailAddress(txtContactEmail.Text)
            Catch
                MsgBox("You need a valid email address to set this contact to recieve emails.", vbExclamation, "Invalid Email Address")
                txtContactEmail.Focus()
                Exit Sub
            End Try
        End If
        Dim ConValues As New List(Of String) From {txtFullName.Text, txtContactType.Text, txtTelephone.Text, txtMobile.Text, txtContactEmail.Text, txtContactWebsite.Text, txtContactNotes.Text}
        If ConID = 0 Then
            ' The eighth value binds to the "?" for COY_TYPE, which comes after the literal
            ' CoyRecID in the INSERT.
            ConValues.Add(txtCoyType.Text)
            ' The flags are always 0 or 1, so they are written straight into the SQL text rather
            ' than bound as parameters.
            SQL = "INSERT INTO CONTACTS (FULL_NAME, CONTACT_TYPE, TELEPHONE, MOBILE, EMAIL, WEBSITE, NOTES, COY_ID, COY_TYPE, QUOTE, ORDCON, CERTIFICATE, DISPATCH, INVOICE) VALUES(?,?,?,?,?,?,?," & CoyRecID & ", ?, " & Quotation & ", " & OrderConfirm & ", " & Certificate & ", " & Dispatch & ", " & Invoice & ")"
        Else
            SQL = "UPDATE CONTACTS SET FULL_NAME=?, CONTACT_TYPE=?, TELEPHONE=?, MOBILE=?, EMAIL=?, WEBSITE=?, NOTES=?,  QUOTE=" & Quotation & ",  ORDCON=" & OrderConfirm & ",  CERTIFICATE=" & Certificate & ",  DISPATCH=" & Dispatch & ",  INVOICE=" & Invoice & " WHERE ID=" & ConID
        End If
        Dim ConCon As New OleDbConnection
        Dim ConDA As New OleDbDataAdapter
        Dim ConDT As New DataTable
        ConCon.ConnectionString = ValdaviaDBCS
        ConCon.Open()
        ConDA = New OleDbDataAdapter(SQL, ConCon)
        For Each ConValue As String In ConValues
            ConDA.SelectCommand.Parameters.AddWithValue("?", ConValue)
        Next
        ' As with addresses, Fill carries out the write and Update has nothing to send.
        ConDA.Fill(ConDT)
        ConDA.Update(ConDT)
        ConCon.Close()
        ConCon.Dispose()
        ' The button stays off until a contact is selected again or the form is reset, both of
        ' which turn it back on.
        btnAddUpdateContact.Enabled = False
        RefreshContacts()
    End Sub

    ''' <summary>
    ''' Deletes the loaded contact after a Yes answer, then reloads the contacts grid.
    ''' </summary>
    Private Sub btnDeleteContact_Click(sender As Object, e As EventArgs) Handles btnDeleteContact.Click
        If ConID = 0 Then Exit Sub
        Select Case MsgBox("Are you sure you want to delete this contact?", vbQuestion + vbYesNo, "Delete Contact")
            Case Is = vbNo
                Exit Sub
        End Select
        SQL = "DELETE FROM CONTACTS WHERE ID=" & ConID
        Dim ConCon As New OleDbConnection
        Dim ConDA As New OleDbDataAdapter
        Dim ConDT As New DataTable
        ConCon.ConnectionString = ValdaviaDBCS
        ConCon.Open()
        ConDA = New OleDbDataAdapter(SQL, ConCon)
        ConDA.Fill(ConDT)
        ConDA.Update(ConDT)
        ConCon.Close()
        ConCon.Dispose()
        RefreshContacts()
    End Sub

    Private Sub dgvContacts_Click(sender As Object, e As EventArgs) Handles dgvContacts.Click
        SelectContact()
    End Sub

    ''' <summary>
    ''' Clears the contact tab and sets ConID to zero, so the next save inserts a new contact.
    ''' </summary>
    Private Sub btnResetContacts_Click(sender As Object, e As EventArgs) Handles btnResetContacts.Click
        ClearTextBox(tabContacts)
        ClearCheckBox(tabContacts)
        ConID = 0
        btnAddUpdateContact.Text = "Add"
        btnAddUpdateContact.Enabled = True
    End Sub

    ''' <summary>
    ''' One calendar serves both date boxes; WhatTextDate = 1 sends the next picked date to the
    ''' approved-date box.
    ''' </summary>
    Private Sub txtApprovedDate_GotFocus(sender As Object, e As EventArgs) Handles txtApprovedDate.GotFocus
        calApproval.Visible = True
        lblCloseCal.Visible = True
        WhatTextDate = 1
        If IsDate(txtApprovedDate.Text) = True Then
            ' The calendar starts on the box's current date only when that text parses as a date.
            calApproval.SelectionStart = CDate(txtApprovedDate.Text)
            calApproval.SelectionEnd = CDate(txtApprovedDate.Text)
        End If
    End Sub

    Private Sub txtNextApprovalDate_GotFocus(sender As Object, e As EventArgs) Handles txtNextApprovalDate.GotFocus
        calApproval.Visible = True
        lblCloseCal.Visible = True
        WhatTextDate = 2
        If IsDate(txtNextApprovalDate.Text) = True Then
            calApproval.SelectionStart = CDate(txtNextApprovalDate.Text)
            calApproval.SelectionEnd = CDate(txtNextApprovalDate.Text)
        End If
    End Sub

    ''' <summary>
    ''' Writes the picked date into whichever box last took focus, as recorded in WhatTextDate.
    ''' </summary>
    Private Sub calApproval_DateSelected(sender As Object, e As DateRangeEventArgs) Handles calApproval.DateSelected
        If WhatTextDate = 1 Then
            ' The Date is turned into text in the current culture's short format. This raises the
            ' box's TextChanged, which hides the calendar as well.
            txtApprovedDate.Text = calApproval.SelectionStart
        Else
            txtNextApprovalDate.Text = calApproval.SelectionStart
        End If
        calApproval.Visible = False
        lblCloseCal.Visible = False
    End Sub

    ''' <summary>
    ''' Typing a date by hand closes the calendar.
    ''' </summary>
    Private Sub txtApprovedDate_TextChanged(sender As Object, e As EventArgs) Handles txtApprovedDate.TextChanged
        calApproval.Visible = False
        lblCloseCal.Visible = False
    End Sub

    Private Sub txtNextApprovalDate_TextChanged(sender As Object, e As EventArgs) Handles txtNextApprovalDate.TextChanged
        calApproval.Visible = False
        lblCloseCal.Visible = False
    End Sub

    ''' <summary>
    ''' Closes the form, then disposes the base form object.
    ''' </summary>
    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click
        Me.Close()
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Clicking a row header loads that company into the form and switches to the first tab.
    ''' </summary>
    Private Sub dgvCompany_RowHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dgvCompany.RowHeaderMouseClick
        If dgvCompany.Rows.Count = 0 Then Exit Sub
        If dgvCompany.CurrentRow.Cells(0).Value Is DBNull.Value Then Exit Sub
        ' The address boxes are cleared first, so details from the previous company do not stay on
        ' screen.
        ClearTextBox(tabAddresses)
        CoyID = dgvCompany.CurrentRow.Cells(0).Value
        CompanySelected()
        tabCompany.SelectTab(0)
    End Sub

    Private Sub dgvCompany_MouseClick(sender As Object, e As MouseEventArgs) Handles dgvCompany.MouseClick
        ' Mono's grid never raises RowHeaderMouseClick, nor makes the row of a clicked row header
        ' current, so under Mono a click on a row header does both from here.
        Dim Hit = dgvCompany.HitTest(e.X, e.Y)
        ' Type.GetType("Mono.Runtime") returns Nothing outside Mono, so on .NET this handler does
        ' nothing and the grid's own event is used.
        If Type.GetType("Mono.Runtime") Is Nothing OrElse Hit.Type <> DataGridViewHitTestType.RowHeader Then Exit Sub
        ' The header handler reads CurrentRow, so the clicked row has to become current before
        ' that handler is called.
        dgvCompany.CurrentCell = dgvCompany.Rows(Hit.RowIndex).Cells(dgvCompany.FirstDisplayedScrollingColumnIndex)
        ' A column index of -1 marks the event as coming from the row header.
        dgvCompany_RowHeaderMouseClick(sender, New DataGridViewCellMouseEventArgs(-1, Hit.RowIndex, e.X, e.Y, e))
    End Sub

    Private Sub ckbStop_CheckedChanged(sender As Object, e As EventArgs) Handles ckbStop.CheckedChanged

    End Sub

    ''' <summary>
    ''' Stores the post code for the street map only when the box has text; otherwise SMPC keeps its
    ''' earlier value.
    ''' </summary>
    Private Sub btnStreetMap_Click(sender As Object, e As EventArgs)
        If txtPostCode.Text <> "" Then
            SMPC = txtPostCode.Text
        End If
    End Sub

    Private Sub chkOtherRef_CheckedChanged(sender As Object, e As EventArgs) Handles chkOtherRef.CheckedChanged
        ' The other-reference box can be edited only while its check box is ticked.
        txtOtherRef.Enabled = chkOtherRef.Checked
    End Sub

    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        ' Only a Yes answer deletes the company.
        Select Case MsgBox("Are you sure you want to delete " & txtCompanyName.Text & " from the database?", vbQuestion + vbYesNo, "Delete " & CoyType)
            Case Is = vbYes
                DeleteCompany()
        End Select
    End Sub


    Private Sub txtAccountsPassword_TextChanged(sender As Object, e As EventArgs) Handles txtAccountsPassword.TextChanged
        ' The comparison ignores case and runs on each keystroke, so the panel unlocks the moment
        ' the text matches and locks again on any further change.
        If UCase(txtAccountsPassword.Text) = UCase(AccountsPassword) Then
            picLock.Visible = False
            pnlAccountDetails.Enabled = True
        Else
            picLock.Visible = True
            pnlAccountDetails.Enabled = False
        End If
    End Sub


    ''' <summary>
    ''' Turns itself off first, so it fires only once: it hides the saved notice and resets the
    ''' form.
    ''' </summary>
    Private Sub tmrSaved_Tick(sender As Object, e As EventArgs) Handles tmrSaved.Tick
        tmrSaved.Enabled = False
        pnlSaved.Visible = False
        ResetCompany()
    End Sub

    ''' <summary>
    ''' Also fires only once, fetching the company balance after a delay.
    ''' </summary>
    Private Sub tmrSage_Tick(sender As Object, e As EventArgs) Handles tmrSage.Tick
        tmrSage.Enabled = False
        GetCoyBal()
    End Sub

    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub txtCredit_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCredit.KeyPress
        ' Each key press in the credit box stamps the current date and time as the balance-updated
        ' value.
        txtBalUpdated.Text = Now
    End Sub
    Private Sub txtCredit_TextChanged(sender As Object, e As EventArgs) Handles txtCredit.TextChanged

    End Sub

    Private Sub btnAddSageCustomers_Click(sender As Object, e As EventArgs) Handles btnAddSageCustomers.Click
        ' The button is switched off before the import and is not switched back on here, so one
        ' click imports only once.
        btnAddSageCustomers.Enabled = False
        If dgvSage.RowCount > 0 Then
            AddSageCustomers()
        End If
    End Sub

    Private Sub btnSetDefaultCharge_Click(sender As Object, e As EventArgs) Handles btnSetDefaultCharge.Click
        ' Shows the default minimum charge with two decimals, so 25 becomes "25.00".
        txtMinCharge.Text = Format(DefaultMinCharge, "0.00")
    End Sub

    Private Sub tbpAddEdit_Click(sender As Object, e As EventArgs) Handles tbpAddEdit.Click

    End Sub

    Private Sub txtVatNo_TextChanged(sender As Object, e As EventArgs) Handles txtVatNo.TextChanged

    End Sub

    Private Sub btnReport_Click(sender As Object, e As EventArgs) Handles btnReport.Click
        ' The DSN is registered and the company ID stored in SETTINGS before the report file is
        ' opened.
        ConfigureODBC()
        SetReportCoy()
        OpenReport()
    End Sub

    ''' <summary>
    ''' Registers the ValdaviaDSN data source through the Access ODBC driver, pointing it at the
    ''' local or shared database folder.
    ''' </summary>
    Private Sub ConfigureODBC()
        Dim DatabaseFolder As String = DatabasePath
        ' The local folder is used while the local menu item is visible.
        If mdiValdavia.tsmLocal.Visible = True Then
            DatabaseFolder = LocalPath
        End If

        Dim sDriverName As String
        Dim sTemp As StringBuilder

        sDriverName = "Microsoft Access Driver (*.mdb, *.accdb)"
        sTemp = New StringBuilder
        ' The SQLConfigDataSource attributes are key=value pairs separated by a null character,
        ' and the list ends with two nulls, as in
        ' "DSN=ValdaviaDSN\0DBQ=<path>\ObmeRen.accdb\0\0".
        sTemp.Append("DSN=ValdaviaDSN")
        sTemp.Append(ControlChars.NullChar)
        sTemp.Append("DBQ=")
        sTemp.Append(DatabaseFolder)
        ' DatabaseFolder must have no trailing separator, because "\ObmeRen.accdb" is appended
        ' here.
        sTemp.Append("\ObmeRen.accdb")
        sTemp.Append(ControlChars.NullChar)
        sTemp.Append(ControlChars.NullChar)

        Const ODBC_ADD_DSN As Integer = 1
        ' A window handle of 0 means no dialog is shown, and ODBC_ADD_DSN asks the installer to
        ' add the data source.
        SQLConfigDataSource(0, ODBC_ADD_DSN, sDriverName, sTemp.ToString)

        sTemp = Nothing

    End Sub

    Private Sub CheckReportAvailable()
        ' The report button is enabled only when the report file exists under LocalPath.
        If System.IO.File.Exists(LocalPath & "Reports\CUSTOMER ANALYSIS.rep") = True Then
            btnReport.Enabled = True
        Else
            btnReport.Enabled = False
        End If
    End Sub

    Private Sub CheckCompanyDetailPrint()
        ' The print button is enabled only when the company detail layout file exists.
        If System.IO.File.Exists(LocalPath & "\Output\CompanyDetail.dXof") = True Then
            btnPrint.Enabled = True
        Else
            btnPrint.Enabled = False
        End If
    End Sub

    Private Sub OpenReport()
        ' Process.Start on a file path opens it with the application registered for its extension.
        System.Diagnostics.Process.Start(LocalPath & "\Reports\CUSTOMER ANALYSIS.rep")
    End Sub
    Private Sub SetReportCoy()
        ' Val returns 0 for an empty or non-numeric ID, so "17" stores 17 and "" stores 0.
        Dim SQLRep As String = "UPDATE SETTINGS SET COYREPID=" & Val(txtCoyID.Text)
        Dim RepCon As New OleDbConnection
        Dim RepDA As New OleDbDataAdapter
        Dim RepDT As New DataTable
        RepCon.ConnectionString = ValdaviaDBCS
        RepDA = New OleDbDataAdapter(SQLRep, RepCon)
        ' The connection is never opened here; Fill opens it and closes it again itself.
        RepDA.Fill(RepDT)
        RepDA.Update(RepDT)
        RepCon.Close()
        RepCon.Dispose()
    End Sub

    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        ' The document printer is looked up only for direct printing, not for a preview.
        If chkPrintPreview.Checked = False Then GetDocPrinter()
        GetPrinterSettings()
        Dim Printlabel As Int16 = 1
        Dim DoSelect As Boolean = False
        ' These two printer names mean the user picks a printer; cancelling the dialog abandons
        ' the print.
        If CurrentPrinter = "<Printer Dialog>" Or CurrentPrinter = "<Select>" Then
            If pdgPrint.ShowDialog = DialogResult.Cancel Then Exit Sub Else DoSelect = True
            CurrentPrinter = pdgPrint.PrinterSettings.PrinterName
        End If
        ' Printlabel is 1, so the body runs once.
        For i As Integer = 1 To Printlabel
            ' Each copy covers the whole list, from the first record to RecordMax.
            ListStart = 1
            ListFinish = RecordMax
            Try
                Dim pd As New PrintDocument
                If DoSelect = True Then pd.PrinterSettings = pdgPrint.PrinterSettings
                If UCase(PageOrientation) = "LANDSCAPE" Then
                    pd.DefaultPageSettings.Landscape = True
                Else
                    pd.DefaultPageSettings.Landscape = False
                End If

                AddHandler pd.PrintPage, AddressOf PrintStuff
                If chkPrintPreview.Checked = True Then
                    ppdPrintPreview.Document = pd
                    ppdPrintPreview.ShowDialog()
                Else
                    If PrinterTray <> "" Then
                        Dim myPrinterSettings As New PrinterSettings
                        ' Trays are looked up on a new PrinterSettings, which describes the
                        ' default printer, and the one whose name matches PrinterTray is used.
                        For Each ps As PaperSource In myPrinterSettings.PaperSources
                            If ps.SourceName = PrinterTray Then
                                pd.DefaultPageSettings.PaperSource = ps
                            End If
                        Next
                    End If
                    ' An empty name or "<Default>" is replaced with the name of the document's
                    ' default printer.
                    If CurrentPrinter = "" Or CurrentPrinter = "<Default>" Then CurrentPrinter = pd.PrinterSettings.PrinterName
                    pd.PrinterSettings.PrinterName = CurrentPrinter
                    pd.PrintController = New MonoPrintController
                    pd.Print()
                End If

            Catch ex As Exception
                MessageBox.Show(ex.ToString(), "There is a problem printing")
            End Try
            ' Page goes back to 1 after each copy, so the next print starts on the first page.
            Page = 1
        Next

        DoSelect = False
    End Sub

    ''' <summary>
    ''' Prints the company sheet to a PDF file, then starts a timer that opens the email form with
    ''' that file attached.
    ''' </summary>
    Private Sub btnEmailPDF_Click(sender As Object, e As EventArgs) Handles btnEmailPDF.Click
        If mdiValdavia.tsmDBStatus.Visible = True Then
            MsgBox("Not available in training mode", MsgBoxStyle.Information, "Training Database")
            Exit Sub
        End If
        ' The tick waits PDF_TIME milliseconds so the PDF printer can finish writing the file before
        ' it is attached; a missing row, a null or a value below 1 falls back to 3500.
        Dim TimeDT As New DataTable
        Dim TimeCon As New OleDbConnection(ValdaviaDBCS)
        Dim TimeDA As New OleDbDataAdapter("SELECT PDF_TIME FROM SETTINGS WHERE ID=1", TimeCon)
        TimeDA.Fill(TimeDT)
        TimeCon.Dispose()
        Try
            tmrAttachPDFtoEmail.Interval = Val(TimeDT.Rows(0)("PDF_TIME"))
        Catch ex As Exception
            tmrAttachPDFtoEmail.Interval = 3500
        End Try
        ' PDFEmail is set before printing starts, while PrintStuff draws the pages.
        PDFEmail = 1
        GetPrinterSettings()
        ListStart = 1
        ListFinish = RecordMax
        Try
            Dim pd As New PrintDocument
            If UCase(PageOrientation) = "LANDSCAPE" Then
                pd.DefaultPageSettings.Landscape = True
            Else
                pd.DefaultPageSettings.Landscape = False
            End If
            AddHandler pd.PrintPage, AddressOf PrintStuff
            ' Output goes to the PDF printer and into a file rather than to paper.
            pd.PrinterSettings.PrinterName = PDFPrinterName
            pd.PrinterSettings.PrintToFile = True
            ' MakePDFEmail attaches the same file. Mono's printing writes the file under the name as
            ' given, so the folder separators are made the system's own.
            pd.PrinterSettings.PrintFileName = Replace(ServerPath & "Shared\ObmeRen\Output\CompanyDetail" & txtCoyID.Text & ".pdf", "\", IO.Path.DirectorySeparatorChar)
            pd.PrintController = New MonoPrintController
            pd.Print()
        Catch ex As Exception
            MessageBox.Show(ex.ToString(), "There is a problem attaching PDF to email")
        End Try
        Page = 1
        ' The timer starts only after Print returns, whether printing worked or failed.
        tmrAttachPDFtoEmail.Enabled = True
    End Sub

    ''' <summary>
    ''' Fills the shared email fields before opening the email form, since the form reads them.
    ''' </summary>
    Private Sub MakePDFEmail()
        EmailAttFile = ServerPath & "Shared\ObmeRen\Output\CompanyDetail" & txtCoyID.Text & ".pdf"
        EmailToAddress = txtEmail.Text
        EmailType = "Company"
        EmailSub = "Company Details : " & txtCompanyName.Text & " from " & ThisCompany(0)
        EmailMsg = ""
        ' Opened modally, so the method returns only after the email form is closed.
        frmEmail.ShowDialog()
    End Sub

    Private Sub tmrAttachPDFtoEmail_Tick(sender As Object, e As EventArgs) Handles tmrAttachPDFtoEmail.Tick
        ' Disabled first so the modal email form opens once.
        tmrAttachPDFtoEmail.Enabled = False
        MakePDFEmail()
    End Sub

End Class
