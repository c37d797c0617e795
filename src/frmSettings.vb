' Fills a settings form with values from the single SETTINGS database row, with application-wide
' globals and with registry and file checks. The load event gives both grids their handles, then
' calls LoadSettingsData. LoadSettingsData reads the row, fills the company, accounts, email and
' system-info fields, then sets the checkboxes, combo boxes, users, turnarounds, Sage DSNs, JCI
' picture and tables lists. Several globals are read and written along the way, among them
' NetworkSettingsString, LocalSettingsString, SettingsString, LocalOptions and SageDSNInstalled.
' Other parts of the program see those values after the form loads.
Imports System.IO
Imports System.Data.OleDb

Partial Public Class frmSettings
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared query text, overwritten by LoadSettingsData and then by GetTurnarounds.
    ''' </summary>
    Private SQL As String
    ' The user chosen in the users grid; the logged-in user stays in the global UserID.
    Private UserID As Long
    Private RefID As Long
    ''' <summary>
    ''' EmailSettings holds the EMAIL_SETTINGS flag string read on load; its first four characters
    ''' set the SMTP, SSL, CC and BCC checkboxes.
    ''' </summary>
    Private RefType, UserPermissionString, DataProvider, DataSource, EmailSettings As String
    ''' <summary>
    ''' Indexes 0 to 9 exist, but only 1 to 9 are filled, with document names, near the end of
    ''' LoadSettingsData.
    ''' </summary>
    Private OutputType(9) As String
    Private DBConnectionOK As Boolean

#Region "Load"
    Private Sub frmSettings_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Under Mono a grid bound on a hidden tab before its handle exists rebuilds its columns when
        ' first shown, losing the widths and hidden columns set in code, so both grids get handles first.
        Dim GridHandle As IntPtr = dgvUsers.Handle
        GridHandle = dgvWorkStations.Handle
        ' Only runs after both grid handles exist, so the grids filled by RefreshUsers and
        ' RefreshWorkStations keep their column setup.
        LoadSettingsData()
    End Sub

    ''' <summary>
    ''' Works tab by tab. The database block is wrapped in one Try, so a failure there drops three
    ''' tabs but the rest of the form still loads from globals.
    ''' </summary>
    Private Sub LoadSettingsData()
        Dim s As String

        '******************** general tab **********************************

        If File.Exists(DatabasePath & "proeng.accdb") Then grpProcessEngine.Enabled = True

        ' The backup button is disabled while the database status item on the main window is
        ' showing.
        If mdiValdavia.tsmDBStatus.Visible = True Then
            btnBackUpNow.Enabled = False
        End If

        Dim CN As New OleDbConnection
        Try
            Dim DA As New OleDbDataAdapter
            Dim DT As New DataTable
            CN.ConnectionString = ValdaviaDBCS
            CN.Open()

            ' Reads the row with ID=1 only; every later read uses DT.Rows(0), so a missing row
            ' throws and lands in the outer Catch.
            SQL = "SELECT " &
                  "THIS_COMPANY, " &
                  "ADD_L1, " &
                  "ADD_L2, " &
                  "ADD_L3, " &
                  "TOWN, " &
                  "COUNTY, " &
                  "POST_CODE, " &
                  "COUNTRY, " &
                  "TEL_1, " &
                  "TEL_2, " &
                  "FAX, " &
                  "EMAIL, " &
                  "WEBSITE, " &
                  "CONTACT, " &
                  "VAT_NO, " &
                  "REG_NO, " &
                  "BACS_ACC_NO, " &
                  "BACS_SORT_CODE, " &
                  "CURR, " &
                  "CONV, " &
                  "ADMIN_PASSWORD, " &
                  "VAT, " &
                  "NEXT_INV_NO, " &
                  "NEXT_CREDIT_NO, " &
                  "DEFAULT_CHARGE, " &
                  "SETTINGS_STRING, " &
                  "ALERTERS, " &
                  "DATABASE_DATE, " &
                  "SECURITY_KEY, " &
                  "ACCOUNTS_PASSWORD, " &
                  "PRIORITY_VAL, " &
                  "JCI_TEXT, " &
                  "EMAILBODY, " &
                  "QUOTEEMAIL, " &
                  "DELIVERYEMAIL, " &
                  "CERTIFICATEEMAIL, " &
                  "PURCHASEEMAIL, " &
                  "LAST_UPLOAD, " &
                  " DEFAULT_EMAIL, " &
                  "EMAIL_SERVER, " &
                  "EMAIL_UN, " &
                  "EMAIL_PW, " &
                  "EMAIL_PORT, " &
                  "CC_EMAIL, " &
                  "BCC_EMAIL, " &
                  " TEST_EMAIL, " &
                  "PDF_PRINTER, " &
                  "EMAIL_SETTINGS, " &
                  "PDF_TIME, " &
                  "QUOTEDAYS, " &
                  "PRICEDAYS, " &
                  "DATA_DATE, " &
                  "AI_API_KEY  " &
                  "FROM SETTINGS WHERE ID=1"

            DA = New OleDbDataAdapter(SQL, CN)
            DA.Fill(DT)
            DA.Update(DT)

            '***   company details

            txtCompanyName.Text = DT.Rows(0).Item("THIS_COMPANY") & ""
            txtAdd1.Text = DT.Rows(0).Item("ADD_L1") & ""
            txtAdd2.Text = DT.Rows(0).Item("ADD_L2") & ""
            txtAdd3.Text = DT.Rows(0).Item("ADD_L3") & ""
            txtTown.Text = DT.Rows(0).Item("TOWN") & ""
            txtCounty.Text = DT.Rows(0).Item("COUNTY") & ""
            txtPostCode.Text = DT.Rows(0).Item("POST_CODE") & ""
            txtCountry.Text = DT.Rows(0).Item("COUNTRY") & ""
            txtPhone1.Text = DT.Rows(0).Item("TEL_1") & ""
            txtPhone2.Text = DT.Rows(0).Item("TEL_2") & ""
            txtFax.Text = DT.Rows(0).Item("FAX") & ""
            txtEmail.Text = DT.Rows(0).Item("EMAIL") & ""
            txtWebsite.Text = DT.Rows(0).Item("WEBSITE") & ""
            txtContact.Text = DT.Rows(0).Item("CONTACT") & ""
            txtVatNo.Text = DT.Rows(0).Item("VAT_NO") & ""
            txtRegNo.Text = DT.Rows(0).Item("REG_NO") & ""
            ' accounts tab
            txtBacsAccNo.Text = DT.Rows(0).Item("BACS_ACC_NO") & ""
            txtBacsSortCode.Text = DT.Rows(0).Item("BACS_SORT_CODE") & ""
            cboCurrency.Text = DT.Rows(0).Item("CURR") & ""
            ' "0.0#####" keeps at least one decimal and at most six, so 1 shows "1.0" and
            ' 1.1666667 shows "1.166667".
            txtConv.Text = Format((DT.Rows(0).Item("CONV")), "0.0#####")
            txtVatRate.Text = Format((DT.Rows(0).Item("VAT")), "0.0###")
            ' "00000" pads to five digits, so a stored 42 shows as "00042"; larger numbers are not
            ' cut.
            txtNextInvoiceNo.Text = Format((DT.Rows(0).Item("NEXT_INV_NO")), "00000")
            txtNextCreditNo.Text = Format((DT.Rows(0).Item("NEXT_CREDIT_NO")), "00000")
            txtDefaultCharge.Text = Format((DT.Rows(0).Item("DEFAULT_CHARGE")), "0.00##")
            txtAdminPassword.Text = DT.Rows(0).Item("ADMIN_PASSWORD") & ""
            txtAccountsPassword.Text = DT.Rows(0).Item("ACCOUNTS_PASSWORD") & ""
            ' Kept in a global because the local/network options logic later in this method builds
            ' LocalSettingsString from it.
            NetworkSettingsString = DT.Rows(0).Item("SETTINGS_STRING") & ""
            cboAlerter.Text = DT.Rows(0).Item("ALERTERS") & ""


            ' The & "" turns a null into an empty string, which cannot convert to Date and so
            ' throws into the outer Catch.
            Dim VBDate As Date = DT.Rows(0).Item("DATABASE_DATE") & ""

            txtDatabaseDate.Text = Format(VBDate, LDF)


            txtSecurityKey.Text = DT.Rows(0).Item("SECURITY_KEY") & ""
            txtPriorityVal.Text = DT.Rows(0).Item("PRIORITY_VAL")
            txtJCIText.Text = DT.Rows(0).Item("JCI_TEXT") & ""
            txtEmailBody.Text = DT.Rows(0).Item("EMAILBODY") & ""
            txtQuoteEmail.Text = DT.Rows(0).Item("QUOTEEMAIL") & ""
            txtDeliveryEmail.Text = DT.Rows(0).Item("DELIVERYEMAIL") & ""
            txtCertificateEmail.Text = DT.Rows(0).Item("CERTIFICATEEMAIL") & ""
            txtPurchaseEmail.Text = DT.Rows(0).Item("PURCHASEEMAIL") & ""
            txtDefaultEmail.Text = DT.Rows(0).Item("DEFAULT_EMAIL") & ""
            txtSMTP.Text = DT.Rows(0).Item("EMAIL_SERVER") & ""
            txtSMTPUsername.Text = DT.Rows(0).Item("EMAIL_UN") & ""
            txtSMTPPassword.Text = DT.Rows(0).Item("EMAIL_PW") & ""
            txtSMTPPort.Text = DT.Rows(0).Item("EMAIL_PORT")
            txtCCEmail.Text = DT.Rows(0).Item("CC_EMAIL") & ""
            txtBCCEmail.Text = DT.Rows(0).Item("BCC_EMAIL") & ""
            txtTestEmail.Text = DT.Rows(0).Item("TEST_EMAIL") & ""
            cboPDFPrinter.Text = DT.Rows(0).Item("PDF_PRINTER") & ""
            ' Stored rather than shown; the checkbox block after the system tab reads it.
            EmailSettings = DT.Rows(0).Item("EMAIL_SETTINGS") & ""
            txtPDFWriteTime.Text = Val(DT.Rows(0).Item("PDF_TIME"))
            txtQuoteDays.Text = Val(DT.Rows(0).Item("QUOTEDAYS"))
            txtPriceDays.Text = Val(DT.Rows(0).Item("PRICEDAYS"))


            txtAIAPIKey.Text = DT.Rows(0).Item("AI_API_KEY") & ""


            ' The stored SMTP password is a string of two-digit hex codes, rebuilt here one
            ' character per pair.
            s = ""
            Dim i As Integer
            Dim DecPW As Integer = 0

            ' Steps two characters at a time: for example "41" parses to 65 and Chr(65) gives "A".
            ' A pair that is not hex throws FormatException into the outer Catch.
            For i = 1 To Len(txtSMTPPassword.Text) Step 2
                DecPW = Convert.ToInt32(Mid(txtSMTPPassword.Text, i, 2), 16)

                s = s & Chr(DecPW)

            Next

            txtSMTPPassword.Text = s


            '********************system info tab *********************************

            txtSysInfo.Text = vbCrLf
            ' The system-info text is assembled from build globals and the database date, one line
            ' per item.
            txtSysInfo.Text += "This workstation build: " & BuildName & " - " & Format(BuildDate, LDF)
            txtSysInfo.Text += vbCrLf
            txtSysInfo.Text += "Database version date: " & Format(VBDate, LDF)
            txtSysInfo.Text += vbCrLf
            txtSysInfo.Text += vbCrLf
            txtSysInfo.Text += "Network latest build: " & LatestBuildName & " - " & Format(LatestBuildDate, LDF)
            txtSysInfo.Text += vbCrLf

            txtSysInfo.Text += "Update available build: " & UpdateBuildNumber & " - " & Format(UpdateDate, LDF)

            txtBuildDate.Text = Format(BuildDate, LDF)
            txtBuildName.Text = BuildName
            txtLatestBuild.Text = LatestBuildName
            txtLatestDate.Text = Format(LatestBuildDate, LDF)
            txtUpdateBuild.Text = UpdateBuildNumber
            txtUpdateDate.Text = Format(UpdateDate, LDF)

            txtSysInfo.Text += vbCrLf
            txtSysInfo.Text += vbCrLf


            ' This conversion sits inside the inner Try, so an empty LAST_UPLOAD shows NA.
            Dim [CDate] As Date
            Dim ccDate As Date

            ' Each date gets its own Try, so an empty or bad LAST_UPLOAD or DATA_DATE only shows
            ' "NA" and does not stop the rest of the load.
            Try

                [CDate] = DT.Rows(0).Item("LAST_UPLOAD") & ""
                txtLastUpload.Text = Format([CDate], LDF)
                txtSysInfo.Text += "Last system check: " & Format([CDate], LDF)
                ' The upload check can only be run again when the last check was before today; a
                ' check dated today disables it.
                If [CDate] < Now.Date Then btnUploadCheck.Enabled = True Else btnUploadCheck.Enabled = False
                txtSysInfo.Text += vbCrLf
            Catch ex As Exception
                txtLastUpload.Text = "NA"
                ' With no readable last-upload date, the check is always offered.
                btnUploadCheck.Enabled = True
            End Try

            Try

                ' Same pattern as LAST_UPLOAD, but a failure here changes no button.
                ccDate = DT.Rows(0).Item("DATA_DATE") & ""
                txtDataDate.Text = Format(ccDate, LDF)
                txtSysInfo.Text += "Last data check: " & Format(ccDate, LDF)
                txtSysInfo.Text += vbCrLf
                txtSysInfo.Text += vbCrLf
            Catch ex As Exception
                txtDataDate.Text = "NA"
            End Try

            ' The final line and its colour depend only on the UpdateAvailabe global, not on the
            ' dates above.
            If UpdateAvailabe Then
                txtSysInfo.Text += "***--UPDATE REQUIRED!--***"
                txtSysInfo.ForeColor = Color.DarkRed
            Else
                txtSysInfo.Text += "System up-to-date ✔"
                txtSysInfo.ForeColor = Color.DarkGreen

            End If


            CN.Close()
            CN.Dispose()

        Catch ex As Exception
            ' Any failure in the database block, such as no row, a bad date or a bad password
            ' pair, disposes the users, accounts and SQL tabs, so those tabs leave the form.
            CN.Dispose()

            tabUsers.Dispose()
            tabAccountSettings.Dispose()
            tabSQL.Dispose()

        End Try

        '****************** system tab *************************************

        txtDataSource.Text = Replace(DPX_DataSource, "Data Source=", "")
        ' From here on the values come from globals, so these fields fill even when the database
        ' block failed.
        txtCSVFile.Text = CSVPath
        txtProvider.Text = DPX_Provider
        txtServerPath.Text = ServerPath
        txtPicturePath.Text = PicturePath
        txtBackUpPath.Text = BackUpPath
        txtWorkStation.Text = Environment.MachineName.ToString
        txtBackground.Text = Background
        txtDocChar.Text = DocumentChar
        ' Strips the "DSN=" prefix, so "DSN=X" shows as "X".
        cboSageDSN.Text = Replace(SageDSN, "DSN=", "")
        txtSageUser.Text = SageUserID
        txtSagePassword.Text = SagePassword

        If MachineMode Then
            radMachine.Checked = True
        Else
            radProcess.Checked = True
        End If

        ' Authorisation is a flag string of "1" characters by position; positions 1 to 8 map to
        ' these checkboxes. Position 9 is not read here, and position 10 sets the login checkbox.
        ' A shorter string leaves the missing flags unchecked.
        If Mid(Authorisation, 1, 1) = "1" Then chkQuotation.Checked = True Else chkQuotation.Checked = False
        If Mid(Authorisation, 2, 1) = "1" Then chkOrders.Checked = True Else chkOrders.Checked = False
        If Mid(Authorisation, 3, 1) = "1" Then chkDispatch.Checked = True Else chkDispatch.Checked = False
        If Mid(Authorisation, 4, 1) = "1" Then chkQuality.Checked = True Else chkQuality.Checked = False
        If Mid(Authorisation, 5, 1) = "1" Then chkChemical.Checked = True Else chkChemical.Checked = False
        If Mid(Authorisation, 6, 1) = "1" Then chkProducts.Checked = True Else chkProducts.Checked = False
        If Mid(Authorisation, 7, 1) = "1" Then chkPurchase.Checked = True Else chkPurchase.Checked = False
        If Mid(Authorisation, 8, 1) = "1" Then chkInvoice.Checked = True Else chkInvoice.Checked = False

        If Mid(Authorisation, 10, 1) = "1" Then chkLogin.Checked = True Else chkLogin.Checked = False


        ' Same positional "1" flags, taken from EMAIL_SETTINGS.
        If Mid(EmailSettings, 1, 1) = "1" Then chkUseSMTPEmail.Checked = True Else chkUseSMTPEmail.Checked = False
        If Mid(EmailSettings, 2, 1) = "1" Then chkSSL.Checked = True Else chkSSL.Checked = False
        If Mid(EmailSettings, 3, 1) = "1" Then chkCCin.Checked = True Else chkCCin.Checked = False
        If Mid(EmailSettings, 4, 1) = "1" Then chkBCCin.Checked = True Else chkBCCin.Checked = False

        ' Only the exact texts "Fast Start=Yes" and "Document Printing=Yes" tick these; any other
        ' value leaves them unticked.
        If FastStart = "Fast Start=Yes" Then chkFastStart.Checked = True Else chkFastStart.Checked = False
        If PrintDocuments = "Document Printing=Yes" Then chkPrintDocuments.Checked = True Else chkPrintDocuments.Checked = False


        '********************** accounts tab ******************************
        cboCurrency.Items.Add("GBP £")
        ' Items are added after cboCurrency.Text was set from CURR, so the stored text stays even
        ' if it matches none of these.
        cboCurrency.Items.Add("EUR €")
        cboCurrency.Items.Add("USD $")


        '*********************** users tab *********************************
        cboUserType.Items.Clear()
        cboUserType.Items.Add("ADMINISTRATOR")
        cboUserType.Items.Add("STANDARD")

        ' When the local string is under two characters long, it is rebuilt as the one-letter
        ' LocalOptions flag followed by the network settings.
        If Len(LocalSettingsString) < 2 Then LocalSettingsString = LocalOptions & NetworkSettingsString
        If LocalOptions = "N" Then
            ' Replace removes every "N" in the string, which takes out the leading flag letter.
            LocalSettingsString = Replace(LocalSettingsString, "N", "")

            ' In network mode the working SettingsString is the database copy; in local mode it is
            ' the local copy with its "L" removed.
            SettingsString = NetworkSettingsString
            radNetworkOptions.Checked = True
            LocalOptions = "N"
        Else
            LocalSettingsString = Replace(LocalSettingsString, "L", "")
            radLocalOptions.Checked = True
            LocalOptions = "L"
            SettingsString = LocalSettingsString
        End If

        RefreshUsers()
        RefreshWorkStations()


        '*************************** turnarounds tab ****************************************

        OutputType(1) = "Quotation"
        OutputType(2) = "Job sheet"
        OutputType(3) = "Batch ID card"
        OutputType(4) = "Certificate"
        OutputType(5) = "Delivery note"
        OutputType(6) = "Additions"
        OutputType(7) = "Purchase order"
        OutputType(8) = "Invoice"
        OutputType(9) = "Credit note"

        ' Fills the turnaround list that cboAlerter's text, set from ALERTERS earlier, is chosen
        ' from.
        GetTurnarounds()

        '********************************** security tab ************************************

        If InStr(SecurityKey, SecurityKeys(20)) Then pnlMachine.Visible = True Else pnlMachine.Visible = False
        SetSystemOptions()

        '*************************** sage tab ************************************************
        GetSageDSNs()

        '********************************** JCI certificate tab ******************************
        Dim JCIPic As String = Path.Combine(LocalPath, "Output\JCI.jpg")

        ' A missing picture file leaves the picture box empty.
        If File.Exists(JCIPic) Then

            Try
                ' The image is copied into a new Bitmap so the stream and source image can be
                ' disposed, which leaves the JPG unlocked on disk.
                Using fs As New FileStream(JCIPic, FileMode.Open, FileAccess.Read)
                    Using img As Image = Image.FromStream(fs)
                        picJCI.Image = New Bitmap(img)
                    End Using
                End Using
            Catch ex As OutOfMemoryException
                ' GDI+ raises OutOfMemoryException for a file it cannot read as an image; the box
                ' is left empty and the load goes on.
                picJCI.Image = Nothing
            End Try
        Else
            picJCI.Image = Nothing
        End If

        ' The email-invoices option is only shown when that program sits in LocalPath.
        If My.Computer.FileSystem.FileExists(LocalPath & "EmailInvoices.exe") Then chkEmailInvoices.Visible = True Else chkEmailInvoices.Visible = False

        '**********************************  tables tab ********************************
        GetTables()
        lbldb_mb.Text = "Database size: " & db_mb & "Mb"

    End Sub


    ''' <summary>
    ''' Lists the turnaround names of REFERENCE_TABLE in cboAlerter. The one chosen is saved as
    ''' SETTINGS.ALERTERS, the urgency that job lists highlight and job sheets print.
    ''' </summary>
    Private Sub GetTurnarounds()
        ' Uses its own connection, opened after LoadSettingsData has closed its own, and adds the
        ' names in alphabetical order.
        SQL = "SELECT REF_NAME FROM REFERENCE_TABLE WHERE REF_TYPE='TURNAROUND' ORDER BY REF_NAME"
        Dim DBConn As New OleDbConnection
        Dim DBDA As New OleDbDataAdapter
        Dim DBDT As New DataTable
        DBConn.ConnectionString = ValdaviaDBCS
        DBConn.Open()
        DBDA = New OleDbDataAdapter(SQL, DBConn)
        DBDA.Fill(DBDT)
        ' Items are appended to whatever the list already holds.
        For c As Integer = 0 To DBDT.Rows.Count - 1
            cboAlerter.Items.Add(DBDT.Rows(c).Item(0))
        Next
        DBConn.Close()
        DBConn.Dispose()
    End Sub

    ''' <summary>
    ''' Lists the ODBC data source names under HKLM whose name contains "SAGE" in any case, and
    ''' records in the SageDSNInstalled global whether any was found. A missing registry key makes
    ''' OpenSubKey return Nothing, so GetValueNames throws and the Catch hides the Sage panel.
    ''' </summary>
    Private Sub GetSageDSNs()
        cboSageDSN.Items.Clear()
        SageDSNInstalled = False
        Try
            Dim sageIDs() As String
            sageIDs = My.Computer.Registry.LocalMachine.OpenSubKey("SOFTWARE\ODBC\ODBC.INI\ODBC Data Sources", False).GetValueNames

            For Each id As String In sageIDs

                ' InStr returns the match position, and any non-zero position counts as True.
                If InStr(UCase(id), "SAGE") Then
                    cboSageDSN.Items.Add(id)
                    SageDSNInstalled = True

                End If

            Next

            ' The Sage panel shows only when a Sage DSN exists and the Sage option is selected.
            If SageDSNInstalled And radSage.Checked Then pnlSage.Visible = True Else pnlSage.Visible = False
        Catch ex As Exception
            pnlSage.Visible = False

        End Try

    End Sub
#End Region

End Class
