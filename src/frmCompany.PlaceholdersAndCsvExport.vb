' Resolves placeholder tokens to text taken from the company form's own fields and shared values,
' and exports every company of the current type to a CSV file. GetText does not return its result;
' it writes it into the shared TextItem field, so a caller reads TextItem straight after each
' call. Page, Pages, User, WorkStation, CurrentPrinter and SDF are shared members that GetText
' reads but never changes. The CSV export loads the rows into a DataTable and closes the
' connection before asking for a file name, then writes a header line and one line per row.
Imports System.Data.OleDb
Imports System.IO
Imports Newtonsoft.Json.Linq

Partial Public Class frmCompany
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every "TEXT" and "." is removed and the rest is trimmed, so "TEXT.COMPANYNAME" becomes
    ''' "COMPANYNAME". Several spellings map to one field, e.g. "TEL" and "TEL1".
    ''' </summary>
    Private Sub GetText(SentText As String)
        SentText = Replace(SentText, "TEXT", "")
        SentText = Replace(SentText, ".", "")
        SentText = Trim(SentText)
        ' Cleared first so that a token matching no Case leaves TextItem empty rather than holding
        ' the previous token's value.
        TextItem = ""

        Select Case SentText
            Case "DATE"
                ' SDF is used as the format string for the current date and time.
                TextItem = Format(Now, SDF)
            Case "USER"
                ' Falls back to the Windows login name when no application user is set.
                If User <> "" Then
                    TextItem = User
                Else
                    TextItem = Environment.UserName.ToString
                End If
            Case "DELADDRESS", "ADDRESS"
                TextItem = ""
                If txtAddL1.Text <> "" Then
                    TextItem = TextItem & txtAddL1.Text & vbCrLf
                End If
                If txtAddL2.Text <> "" Then
                    TextItem = TextItem & txtAddL2.Text & vbCrLf
                End If
                If txtAddL3.Text <> "" Then
                    TextItem = TextItem & txtAddL3.Text & vbCrLf
                End If
                If txtTown.Text <> "" Then
                    TextItem = TextItem & txtTown.Text & vbCrLf
                End If
                If txtCounty.Text <> "" Then
                    TextItem = TextItem & txtCounty.Text & vbCrLf
                End If
                If txtPostCode.Text <> "" Then
                    TextItem = TextItem & txtPostCode.Text & vbCrLf
                End If
                If txtCountry.Text <> "" Then
                    TextItem = TextItem & txtCountry.Text
                End If
            ' Builds the invoice address from the accounts fields in the same way as the delivery
            ' address above.
            Case "INVADDRESS", "INVOICEADDRESS", "ACCADDRESS", "ACCOUNTSADDRESS"
                TextItem = ""
                If txtAccAdd1.Text <> "" Then
                    TextItem = TextItem & txtAccAdd1.Text & vbCrLf
                End If
                If txtAccAdd2.Text <> "" Then
                    TextItem = TextItem & txtAccAdd2.Text & vbCrLf
                End If
                If txtAccAdd3.Text <> "" Then
                    TextItem = TextItem & txtAccAdd3.Text & vbCrLf
                End If
                If txtAccTown.Text <> "" Then
                    TextItem = TextItem & txtAccTown.Text & vbCrLf
                End If
                If txtAccCounty.Text <> "" Then
                    TextItem = TextItem & txtAccCounty.Text & vbCrLf
                End If
                If txtAccPostCode.Text <> "" Then
                    TextItem = TextItem & txtAccPostCode.Text & vbCrLf
                End If
                If txtAccCountry.Text <> "" Then
                    TextItem = TextItem & txtAccCountry.Text
                End If
            Case "COMPANYNAME"
                TextItem = txtCompanyName.Text
            Case "ACCNO", "REFNO"
                TextItem = txtAccNo.Text
            Case "OTHERREF", "OTHERNAME"
                TextItem = txtOtherRef.Text
            Case "TEL1", "TEL"
                TextItem = txtPhone1.Text
            Case "TEL2"
                TextItem = txtPhone2.Text
            Case "FAX"
                TextItem = txtFax.Text
            Case "CONTACT"
                TextItem = txtContact.Text
            Case "EMAIL"
                TextItem = txtEmail.Text
            Case "ACCEMAIL", "ACCOUNTSEMAIL"
                TextItem = txtAccountsEmail.Text
            Case "WEBSITE"
                TextItem = txtWebsite.Text
            Case "NOTES"
                TextItem = txtNotes.Text
            Case "REGNO"
                TextItem = txtRegNo.Text
            Case "VATNO"
                TextItem = txtVatNo.Text
            Case "COMPANYTYPE"
                TextItem = txtCoyType.Text
            Case "BANKACCOUNTNO"
                TextItem = txtBankAccNo.Text
            Case "SORTCODE"
                TextItem = txtSortCode.Text
            Case "CREDITTERM", "CREDITTERMS", "TERMS"
                TextItem = cboCreditTerms.Text
            Case "MINIMUMCHARGE", "MINCHARGE"
                TextItem = txtMinCharge.Text
            Case "LASTORDER", "LASTORDERED"
                TextItem = txtLastOrder.Text
            Case "APPROVEDBY"
                TextItem = txtApprovedBy.Text
            Case "APPROVALNOTES"
                TextItem = txtApprovalNotes.Text
            Case "APPROVEDDATE"
                TextItem = txtApprovedDate.Text
            ' Produces a word rather than the checkbox state, defaulting to "NOT APPROVED".
            Case "APPROVED"
                TextItem = "NOT APPROVED"
                If chkApproved.Checked = True Then TextItem = "APPROVED"
            Case "CREDITLIMIT"
                TextItem = txtCreditLimit.Text
            Case "BALANCE"
                TextItem = txtCredit.Text
            Case "BALUPDATE", "BALANCEUPDATE", "BALANCEUPDATED"
                TextItem = txtBalUpdated.Text
            ' "Nadcap" when the box is ticked, otherwise "Commercial".
            Case "NADCAP", "SCOPE"
                If chkNadcap.Checked = True Then
                    TextItem = "Nadcap"
                Else
                    TextItem = "Commercial"
                End If
            Case "PAGE"
                TextItem = Page
            Case "PAGES"
                TextItem = Pages
            ' With Page 2 and Pages 5 this gives "Page 2 of 5".
            Case "PAGEOFPAGES"
                TextItem = "Page " & Page & " of " & Pages
            Case "PRINTED"
                TextItem = "Printed " & Now
            ' The "by user" part is left out when User is empty.
            Case "PRINTEDFULLDETAILS"
                If User = "" Then
                    TextItem = "Printed " & Now & " at " & WorkStation & " on printer: " & CurrentPrinter
                Else
                    TextItem = "Printed " & Now & " at " & WorkStation & " by user: " & User & " on printer: " & CurrentPrinter
                End If
        End Select
    End Sub
    Private Sub btnCSV_Click(sender As Object, e As EventArgs) Handles btnCSV.Click
        Dim DpConn As New OleDbConnection
        Dim DA As New OleDbDataAdapter
        Dim dt As New DataTable
        Dim x As Integer, sc As StreamWriter

        DpConn.ConnectionString = ValdaviaDBCS
        DpConn.Open()

        ' The "?" is positional in OleDb, so the parameter name added below is not used for
        ' binding; only the order of parameters matters. Names shorter than two characters are
        ' excluded, and rows come back sorted by name.
        SQL = "SELECT * FROM COMPANIES WHERE COMPANY_TYPE=? AND LEN(COMPANY_NAME)>=2 ORDER BY COMPANY_NAME"
        DA = New OleDbDataAdapter(SQL, DpConn)
        ' Appending "" turns a Nothing CoyType into an empty string before it is bound.
        DA.SelectCommand.Parameters.AddWithValue("@CoyType", CoyType & "")
        DA.Fill(dt)

        ' The table is fully filled at this point, so the connection is released before the save
        ' dialog waits on the user.
        DpConn.Close()
        DpConn.Dispose()

        ' The suggested file name is the customer label's text plus ".csv".
        sfdCSV.FileName = "C:\Program Files\ObmeRen\" & lblCustomer.Text & ".csv"
        sfdCSV.AddExtension = True
        sfdCSV.Filter = "CSV (*.csv)|*.csv"
        sfdCSV.InitialDirectory = LocalPath
        sfdCSV.Title = "Save As"

        ' Any dialog result other than Cancel goes ahead with the export.
        If sfdCSV.ShowDialog <> Windows.Forms.DialogResult.Cancel Then
            Try
                ' The writer below opens in append mode, so an existing file is deleted first to
                ' start it afresh. Any error from the delete is ignored.
                If File.Exists(sfdCSV.FileName) = True Then Kill(sfdCSV.FileName)
            Catch ex As Exception

            End Try
            sc = New StreamWriter(sfdCSV.FileName, True)
            'Add header line

            sc.WriteLine("Company,Acc No,Terms,Stop,Last Order,Contact,Address1,Address2,Address3,Town,County,Post Code,Country,Phone,Phone2,Fax,Email,Website,Invoice Address1,Invoice Address2,Invoice Address3,Invoice Town,Invoice County,Invoice Post Code,Invoice Country,Account Email,Notes")

            ' The columns are written in the same order as the 27 header names. The outer Replace
            ' calls act on the whole joined line and handle CRLF before lone CR and LF, so a CRLF
            ' pair becomes a single space rather than two.
            For x = 0 To dt.Rows.Count - 1
                ' Fields are written unquoted, so commas are stripped from every value and line
                ' breaks (in notes or addresses) become spaces, to keep each record on one line
                ' and the columns aligned. For example, "Smith, Jones Ltd" is written as "Smith
                ' Jones Ltd".
                sc.WriteLine(Replace(Replace(Replace(Replace(dt.Rows(x).Item("COMPANY_NAME") + "", ",", "") & "," & Replace(dt.Rows(x).Item("ACC_REF") + "", ",", "") & "," & Replace(dt.Rows(x).Item("CREDIT_TERMS") + "", ",", "") & "," & Replace(dt.Rows(x).Item("ON_STOP") + 0, ",", "") & "," & Replace(dt.Rows(x).Item("LAST_ORDER") + "", ",", "") & "," & Replace(dt.Rows(x).Item("MAIN_CONTACT") + "", ",", "") & "," & Replace(dt.Rows(x).Item("MAIN_ADD1") + "", ",", "") & "," & Replace(dt.Rows(x).Item("MAIN_ADD2") + "", ",", "") & "," & Replace(dt.Rows(x).Item("MAIN_ADD3") + "", ",", "") & "," & Replace(dt.Rows(x).Item("MAIN_TOWN") + "", ",", "") & "," & Replace(dt.Rows(x).Item("MAIN_COUNTY") + "", ",", "") & "," & Replace(dt.Rows(x).Item("MAIN_CODE") + "", ",", "") & "," & Replace(dt.Rows(x).Item("MAIN_COUNTRY") + "", ",", "") & "," & Replace(dt.Rows(x).Item("MAIN_PHONE") + "", ",", "") & "," & Replace(dt.Rows(x).Item("OTHER_PHONE") + "", ",", "") & "," & Replace(dt.Rows(x).Item("MAIN_FAX") + "", ",", "") & "," & Replace(dt.Rows(x).Item("MAIN_EMAIL") + "", ",", "") & "," & Replace(dt.Rows(x).Item("WEBSITE") + "", ",", "") & "," & Replace(dt.Rows(x).Item("ACC_ADD1") + "", ",", "") & "," & Replace(dt.Rows(x).Item("ACC_ADD2") + "", ",", "") & "," & Replace(dt.Rows(x).Item("ACC_ADD3") + "", ",", "") & "," & Replace(dt.Rows(x).Item("ACC_TOWN") + "", ",", "") & "," & Replace(dt.Rows(x).Item("ACC_COUNTY") + "", ",", "") & "," & Replace(dt.Rows(x).Item("ACC_CODE") + "", ",", "") & "," & Replace(dt.Rows(x).Item("ACC_COUNTRY") + "", ",", "") & "," & Replace(dt.Rows(x).Item("ACCOUNTS_EMAIL") + "", ",", "") & "," & Replace(dt.Rows(x).Item("NOTES") + "", ",", ""), vbCrLf, " "), vbCr, " "), vbLf, " "))
            Next
            ' Closing the writer flushes the buffered lines to disk.
            sc.Close()
            sc.Dispose()

            ' The count reported is the number of rows read from the query. Answering Yes opens
            ' the file with whatever program the shell associates with .csv files.
            If MsgBox("CSV File created with " & dt.Rows.Count & " " & lblCustomer.Text + " records" & vbCrLf & "File saved to " & sfdCSV.FileName + ". Do you want to open the file now?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "CSV Saved") = MsgBoxResult.Yes Then
                System.Diagnostics.Process.Start(sfdCSV.FileName)
            End If
        End If
    End Sub
End Class
