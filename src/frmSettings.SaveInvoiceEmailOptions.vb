' Writes the settings form's values into the SETTINGS row with ID=1 of the OLE DB database and
' mirrors many of them into shared variables that the rest of the program reads. SaveOptions packs
' the option checkboxes and the accounts radio buttons into a positional string of digits and
' stores it as the local or the network settings string. It then updates two menu items and the
' output path, and calls SaveInvoiceSettings, which writes the network string along with the
' invoice fields. Each save method opens its own connection and runs its UPDATE through an
' adapter's select command. The button handler runs TrySave and ReplaceIllegalChar before saving
' invoice settings and, only if that succeeds, company details.
Imports System.Data.OleDb

Partial Public Class frmSettings
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Calls SaveLocalData first, then clamps the priority and writes the invoice columns; errors
    ''' are rethrown, so the caller decides how to report them.
    ''' </summary>
    Private Sub SaveInvoiceSettings()
        SaveLocalData()
        ' Clamping the text box itself keeps PriorityVal and the PRIORITY_VAL literal in step:
        ' "12000" becomes "9999" and "-5" becomes "0"; non-numeric text such as "abc" stays in the
        ' box but Val reads it as 0.
        If Val(txtPriorityVal.Text) > 9999 Then txtPriorityVal.Text = "9999"
        If Val(txtPriorityVal.Text) < 0.0 Then txtPriorityVal.Text = "0"
        ' The clamp keeps the value inside Short's range, so CShort cannot overflow; it rounds, so
        ' "12.6" gives PriorityVal 13.
        PriorityVal = CShort(Val(txtPriorityVal.Text))
        Dim dt As DataTable = New DataTable
        Dim cn As OleDbConnection

        cn = New OleDbConnection
        cn.ConnectionString = ValdaviaDBCS
        Try
        cn.Open()
        ' OLE DB binds ? markers by position, so the eleven AddWithValue calls below must keep
        ' this column order; PRIORITY_VAL is spliced in as a Val number and takes no parameter
        ' slot.
        SQL = "UPDATE SETTINGS SET CURR=?, CONV=?, VAT=?, NEXT_INV_NO=?, NEXT_CREDIT_NO=?, DEFAULT_CHARGE=?, ADMIN_PASSWORD=?, SETTINGS_STRING=?,  ACCOUNTS_PASSWORD=?,  PRIORITY_VAL=" & Val(txtPriorityVal.Text) & ",  JCI_TEXT=?,  EMAILBODY=?  WHERE ID=1"
        Dim da As New OleDbDataAdapter(SQL, cn)
        da.SelectCommand.Parameters.AddWithValue("?", cboCurrency.Text)
        da.SelectCommand.Parameters.AddWithValue("?", txtConv.Text)
        da.SelectCommand.Parameters.AddWithValue("?", txtVatRate.Text)
        da.SelectCommand.Parameters.AddWithValue("?", txtNextInvoiceNo.Text)
        da.SelectCommand.Parameters.AddWithValue("?", txtNextCreditNo.Text)
        da.SelectCommand.Parameters.AddWithValue("?", txtDefaultCharge.Text)
        da.SelectCommand.Parameters.AddWithValue("?", txtAdminPassword.Text)
        ' Only the network string is written here; when SaveOptions ran with LocalOptions = "L",
        ' NetworkSettingsString keeps its earlier value, and a Nothing string is stored as an
        ' empty string.
        da.SelectCommand.Parameters.AddWithValue("?", If(NetworkSettingsString, ""))
        da.SelectCommand.Parameters.AddWithValue("?", txtAccountsPassword.Text)
        da.SelectCommand.Parameters.AddWithValue("?", txtJCIText.Text)
        da.SelectCommand.Parameters.AddWithValue("?", txtEmailBody.Text)
        ' Fill executes the adapter's SelectCommand, so the UPDATE runs here; it returns no rows,
        ' which leaves dt empty and gives Update nothing to send.
        da.Fill(dt)
        da.Update(dt)
        Catch
            ' The connection is disposed before rethrowing, because the Close and Dispose calls
            ' after the Try are skipped on failure.
            cn.Dispose()
            Throw
        End Try
        cn.Close()
        cn.Dispose()
        ' These in-memory values are set only after the UPDATE succeeded; "12.50" gives
        ' DefaultMinCharge 12.5, and CSVPath is kept in memory but not written by this UPDATE.
        DefaultMinCharge = CSng(Val(txtDefaultCharge.Text))
        CSVPath = txtCSVFile.Text
    End Sub

    ''' <summary>
    ''' Writes the four document email texts and EMAILBODY; errors are shown in a message box
    ''' instead of thrown, so the caller carries on either way.
    ''' </summary>
    Private Sub SaveEmailMessages()
        ' Starting as Nothing lets the Catch tell whether the connection was ever created before
        ' it disposes it.
        Dim cn As OleDbConnection = Nothing
        Try
            Dim dt As DataTable = New DataTable

            cn = New OleDbConnection
            cn.ConnectionString = ValdaviaDBCS
            cn.Open()
            ' The five parameters below bind by position to QUOTEEMAIL, DELIVERYEMAIL,
            ' CERTIFICATEEMAIL, PURCHASEEMAIL and EMAILBODY in that order.
            SQL = "UPDATE SETTINGS SET QUOTEEMAIL=?, DELIVERYEMAIL=?, CERTIFICATEEMAIL=?, PURCHASEEMAIL=?, EMAILBODY=?  WHERE ID=1"
            Dim da As New OleDbDataAdapter(SQL, cn)
            da.SelectCommand.Parameters.AddWithValue("?", txtQuoteEmail.Text)
            da.SelectCommand.Parameters.AddWithValue("?", txtDeliveryEmail.Text)
            da.SelectCommand.Parameters.AddWithValue("?", txtCertificateEmail.Text)
            da.SelectCommand.Parameters.AddWithValue("?", txtPurchaseEmail.Text)
            da.SelectCommand.Parameters.AddWithValue("?", txtEmailBody.Text)
            da.Fill(dt)
            da.Update(dt)
            cn.Close()
            cn.Dispose()
        Catch ex As Exception
            If cn IsNot Nothing Then cn.Dispose()
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Only warns the user and returns nothing, so it does not stop a save.
    ''' </summary>
    Private Sub TestEmailConfig()
        Dim Msg As String = ""
        ' An address counts as invalid without an "@" or when shorter than four characters: "a@b"
        ' is flagged, while "a@bc" passes.
        If chkCCin.Checked = True And (InStr(txtCCEmail.Text, "@") = 0 Or Len(txtCCEmail.Text) < 4) Then Msg = Msg + "CC is checked but there is no valid CC email address." & vbCrLf
        If chkBCCin.Checked = True And (InStr(txtBCCEmail.Text, "@") = 0 Or Len(txtBCCEmail.Text) < 4) Then Msg = Msg + "BCC is checked but there is no valid BCC email address." & vbCrLf
        If Msg <> "" Then MsgBox(Msg, vbExclamation, "Email Error")
    End Sub

    ''' <summary>
    ''' Builds a four-digit flag string, hex-encodes the SMTP password and writes the SMTP, PDF and
    ''' day-count settings; errors are shown instead of thrown.
    ''' </summary>
    Private Sub SaveEmailSettings()
        Dim EMSt As String = ""
        Dim i As Integer
        Dim HexPassword As String = "", TempCh As String = ""
        ' Digit order is SMTP, SSL, CC, BCC; with SMTP and CC ticked, EMSt is "1010".
        If chkUseSMTPEmail.Checked = True Then EMSt += "1" Else EMSt += "0"
        If chkSSL.Checked = True Then EMSt += "1" Else EMSt += "0"
        If chkCCin.Checked = True Then EMSt += "1" Else EMSt += "0"
        If chkBCCin.Checked = True Then EMSt += "1" Else EMSt += "0"

        ' PDF attachment is allowed when either the SMTP route or Outlook is selected, and refused
        ' only when both are off.
        If chkUseSMTPEmail.Checked = False And chkUseOutlook.Checked = False Then
            CanPDFAttach = 0
        Else
            CanPDFAttach = 1
        End If

        Dim dt As DataTable = New DataTable
        Dim cn As OleDbConnection
        ' Creating the connection before the Try guarantees it exists when the Catch disposes it.
        cn = New OleDbConnection
        Try

            cn.ConnectionString = ValdaviaDBCS
            cn.Open()

            ' Each character's code is appended as hex with no padding, so "Ab1" becomes "416231",
            ' and a code below 16 adds a single digit.
            HexPassword = ""
            For i = 1 To Len(txtSMTPPassword.Text)
                TempCh = Mid(txtSMTPPassword.Text, i, 1)
                TempCh = Hex(Asc(TempCh))
                HexPassword += TempCh
            Next i

            ' Port, PDF time, quote days and price days are spliced in as Val numbers (blank or
            ' text gives 0); the ten ? markers bind in the order of the calls below.
            SQL = "UPDATE SETTINGS SET DEFAULT_EMAIL=?, EMAIL_SERVER=?,  EMAIL_UN=?,  EMAIL_PW=?,  EMAIL_PORT=" & Val(txtSMTPPort.Text) & ",  CC_EMAIL=?,  BCC_EMAIL=?,  TEST_EMAIL=?,  PDF_PRINTER=?,  EMAIL_SETTINGS=?,  PDF_TIME=" & Val(txtPDFWriteTime.Text) & ",  QUOTEDAYS=" & Val(txtQuoteDays.Text) & ",  PRICEDAYS=" & Val(txtPriceDays.Text) & ",  AI_API_KEY=?   WHERE ID=1"
            Dim da As New OleDbDataAdapter(SQL, cn)
            da.SelectCommand.Parameters.AddWithValue("?", txtDefaultEmail.Text)
            da.SelectCommand.Parameters.AddWithValue("?", txtSMTP.Text)
            da.SelectCommand.Parameters.AddWithValue("?", txtSMTPUsername.Text)
            da.SelectCommand.Parameters.AddWithValue("?", HexPassword)
            da.SelectCommand.Parameters.AddWithValue("?", txtCCEmail.Text)
            da.SelectCommand.Parameters.AddWithValue("?", txtBCCEmail.Text)
            da.SelectCommand.Parameters.AddWithValue("?", txtTestEmail.Text)
            da.SelectCommand.Parameters.AddWithValue("?", cboPDFPrinter.Text)
            da.SelectCommand.Parameters.AddWithValue("?", EMSt)
            da.SelectCommand.Parameters.AddWithValue("?", txtAIAPIKey.Text)
            ' As in SaveInvoiceSettings, Fill runs the UPDATE and Update has no rows to send.
            da.Fill(dt)
            da.Update(dt)
            cn.Close()
            cn.Dispose()
            ' The in-memory API key changes only after the UPDATE succeeded.
            AIAPIKey = txtAIAPIKey.Text

        Catch ex As Exception
            cn.Dispose()
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' TrySave sets SaveOK; when it is False nothing is written, and ReplaceIllegalChar runs on the
    ''' form before any value is read for saving.
    ''' </summary>
    Private Sub btnSaveInvoiceSettings_Click(sender As Object, e As EventArgs) Handles btnSaveInvoiceSettings.Click
        TrySave()
        If SaveOK = False Then Exit Sub
        ReplaceIllegalChar(Me)
        Try
            ' SaveInvoiceSettings rethrows its errors; showing them here and exiting means
            ' SaveCompanyDetails runs only after invoice settings were stored.
            SaveInvoiceSettings()
        Catch ex As Exception
            MsgBox(ex.ToString)
            Exit Sub
        End Try
        SaveCompanyDetails()
    End Sub

    ''' <summary>
    ''' Each option adds one digit at a fixed position, so readers of the string depend on this
    ''' order: position 1 is multiple job cards, 17 is Outlook, 51 is the accounts package and 64 is
    ''' ReqCR. A new option must go after the last one, before the zero padding, or every later
    ''' position shifts.
    ''' </summary>
    Private Sub SaveOptions()
        SettingsString = ""
        If chkUseMultipleJobCards.Checked = True Then
            SettingsString += "1"
            MJCMode = 1
        Else
            SettingsString += "0"
            MJCMode = 0
        End If

        If chkFreeText.Checked = True Then
            SettingsString += "1"
        Else
            SettingsString += "0"
        End If

        If chkOneFinish.Checked = True Then
            SettingsString += "1"
            MJCOneFinish = 1
        Else
            SettingsString += "0"
            MJCOneFinish = 0
        End If

        If chkDateTimeMJC.Checked = True Then
            SettingsString += "1"
        Else
            SettingsString += "0"
        End If

        If chkSerial.Checked = True Then
            SettingsString += "1"
            JobSerialUsed = 1
        Else
            SettingsString += "0"
            JobSerialUsed = 0
        End If

        If chkReleaseNo.Checked = True Then
            SettingsString += "1"
            JobReleaseUsed = 1
        Else
            SettingsString += "0"
            JobReleaseUsed = 0
        End If

        If chkDeptCodeAsNom.Checked = True Then
            SettingsString += "1"
        Else
            SettingsString += "0"
        End If

        If chkMemoAlerts.Checked = True Then
            SettingsString += "1"
        Else
            SettingsString += "0"
        End If

        If chkPrintNotification.Checked = True Then
            SettingsString += "1"
        Else
            SettingsString += "0"
        End If

        If chkFocOnInvoice.Checked = True Then
            SettingsString += "1"
            FOCAlwaysOnInvoice = 1
        Else
            SettingsString += "0"
            FOCAlwaysOnInvoice = 0
        End If

        If chkDefault2Cofcs.Checked = True Then
            SettingsString += "1"
            DefaultPrint2CofCs = 1
        Else
            SettingsString += "0"
            DefaultPrint2CofCs = 0
        End If

        If chkDefault2Invoices.Checked = True Then
            SettingsString += "1"
            DefaultPrint2Invoices = 1
        Else
            SettingsString += "0"
            DefaultPrint2Invoices = 0
        End If

        If chkEnableJobSheets.Checked = True Then
            SettingsString += "1"
        Else
            SettingsString += "0"
        End If

        If chkCustomerNotes.Checked = True Then
            SettingsString += "1"
            ShowCustomerNotes = 1
        Else
            SettingsString += "0"
            ShowCustomerNotes = 0
        End If

        If chkOrderConfirmation.Checked = True Then
            SettingsString += "1"
            OrderConfirmation = 1
        Else
            SettingsString += "0"
            OrderConfirmation = 0
        End If

        If chkAutoRef.Checked = True Then
            SettingsString += "1"
            PartAutoRef = 1
        Else
            SettingsString += "0"
            PartAutoRef = 0
        End If

        If chkUseOutlook.Checked = True Then
            SettingsString += "1"
            UseOutlook = 1
        Else
            SettingsString += "0"
            UseOutlook = 0
        End If

        If chkFinishDescription.Checked = True Then 'requires above line
            SettingsString += "1"
            UseFinishDescription = 1
        Else
            SettingsString += "0"
            UseFinishDescription = 0
        End If

        If chkQuickAdd.Checked = True Then 'requires above line
            SettingsString += "1"
        Else
            SettingsString += "0"
        End If

        If chkOutlookCalendar.Checked = True Then
            SettingsString += "1"
            UseOutLookCalendar = 1
        Else
            SettingsString += "0"
            UseOutLookCalendar = 0
        End If

        If chkCSVManually.Checked = True Then
            SettingsString += "1"
            ManualCSVTransfer = 1
        Else
            SettingsString += "0"
            ManualCSVTransfer = 0
        End If

        If chkPartNo.Checked = True Then
            SettingsString += "1"
            SortByPartNo = 1
        Else
            SettingsString += "0"
            SortByPartNo = 0
        End If

        If chkDefault2DeliveryNotes.Checked = True Then
            SettingsString += "1"
            DefaultPrint2DeliveryNotes = 1
        Else
            SettingsString += "0"
            DefaultPrint2DeliveryNotes = 0
        End If

        If chkPromptUnpriced.Checked = True Then
            SettingsString += "1"
            PromptUnpriced = 1
        Else
            SettingsString += "0"
            PromptUnpriced = 0
        End If

        If chkSwitchMode.Checked = True Then
            SettingsString += "1"
            SwitchMode = 1
        Else
            SettingsString += "0"
            SwitchMode = 0
        End If

        If chkJobBatches.Checked = True Then
            SettingsString += "1"
            JobBatches = 1
        Else
            SettingsString += "0"
            JobBatches = 0
        End If

        If chkMJCCertificate.Checked = True Then
            SettingsString += "1"
            MJCCert = 1
        Else
            SettingsString += "0"
            MJCCert = 0
        End If

        If chkPartPrice.Checked = True Then
            SettingsString += "1"
            UseLastPartPrice = 1
        Else
            SettingsString += "0"
            UseLastPartPrice = 0
        End If

        If chkDeliveryInvoice.Checked = True Then
            SettingsString += "1"
            DeliveryInvoice = 1
        Else
            SettingsString += "0"
            DeliveryInvoice = 0
        End If

        If chkUniversalPart.Checked = True Then
            SettingsString += "1"
            UniversalPart = 1
        Else
            SettingsString += "0"
            UniversalPart = 0
        End If

        If chkFreeForm.Checked = True Then
            SettingsString += "1"
            NadcapFreeForms = 1
        Else
            SettingsString += "0"
            NadcapFreeForms = 0
        End If

        If chkPollDatabase.Checked = True Then
            SettingsString += "1"
            PollDatabase = 1
        Else
            SettingsString += "0"
            PollDatabase = 0
        End If

        If chkNotCompare.Checked = True Then
            SettingsString += "1"
            NotComparePrices = 1
        Else
            SettingsString += "0"
            NotComparePrices = 0
        End If

        ' The global is the inverse of the box: ticking it stores "1" but sets AutoCheckUpdate to
        ' False.
        If chkAutoCheckUpdate.Checked = True Then
            SettingsString += "1"
            AutoCheckUpdate = False
        Else
            SettingsString += "0"
            AutoCheckUpdate = True
        End If

        ' Also inverted: ticking the stop-upload box stores "1" and sets UploadData to False.
        If chkStopUpload.Checked = True Then
            SettingsString += "1"
            UploadData = False
        Else
            SettingsString += "0"
            UploadData = True
        End If

        If chkAutoBackUp.Checked = True Then
            SettingsString += "1"
            AutoBackUp = True
        Else
            SettingsString += "0"
            AutoBackUp = False
        End If

        If chkMultiDocuments.Checked = True Then
            SettingsString += "1"
            MultiDocBatchPrint = True
        Else
            SettingsString += "0"
            MultiDocBatchPrint = False
        End If

        If chkDelRef.Checked = True Then
            SettingsString += "1"
            DelRef = True
        Else
            SettingsString += "0"
            DelRef = False
        End If

        If chkBatchNo.Checked = True Then
            SettingsString += "1"
            PromptBatchNo = True
        Else
            SettingsString += "0"
            PromptBatchNo = False
        End If

        If chkLockDates.Checked = True Then
            SettingsString += "1"
            LockDates = True
        Else
            SettingsString += "0"
            LockDates = False
        End If

        If chkClearOutputFiles.Checked = True Then
            SettingsString += "1"
            ClearOutputFiles = True
        Else
            SettingsString += "0"
            ClearOutputFiles = False
        End If

        If chkPromptForPrice.Checked = True Then
            SettingsString += "1"
            PromptForPrice = True
        Else
            SettingsString += "0"
            PromptForPrice = False
        End If

        If chkHiLightProcesses.Checked = True Then
            SettingsString += "1"
            HighLightProcessList = True
        Else
            SettingsString += "0"
            HighLightProcessList = False
        End If

        If chkAttachedDocs.Checked = True Then
            SettingsString += "1"
            AttachedDocsPrompt = True
        Else
            SettingsString += "0"
            AttachedDocsPrompt = False
        End If

        If chkDayBook.Checked = True Then
            SettingsString += "1"
            DayBook = True
        Else
            SettingsString += "0"
            DayBook = False
        End If

        If chkDBCO.Checked = True Then
            SettingsString += "1"
            DBBatch = True
        Else
            SettingsString += "0"
            DBBatch = False
        End If

        If chkSubCon.Checked = True Then
            SettingsString += "1"
            UseSubConOps = True
        Else
            SettingsString += "0"
            UseSubConOps = False
        End If

        If chkJIPPic.Checked = True Then
            SettingsString += "1"
            JIPPic = True
        Else
            SettingsString += "0"
            JIPPic = False
        End If

        If chkEmailInvoices.Checked = True Then
            SettingsString += "1"
            EmailInvoices = True
        Else
            SettingsString += "0"
            EmailInvoices = False
        End If

        If chkPromptCOC.Checked = True Then
            SettingsString += "1"
            PromptCofC = True
        Else
            SettingsString += "0"
            PromptCofC = False
        End If

        ' The accounts package takes a single digit, 0 for Sage, 1 for Xero, 2 for XeroX and 3 for
        ' XeroMP, so the positions after it stay fixed only when exactly one of these four radios
        ' is checked.
        If radSage.Checked = True Then
            SettingsString += "0"
            AccsPackage = "Sage"
        End If
        If radXero.Checked = True Then
            SettingsString += "1"
            AccsPackage = "Xero"
        End If
        If radXeroX.Checked = True Then
            SettingsString += "2"
            AccsPackage = "XeroX"
        End If
        If radXeroMP.Checked = True Then
            SettingsString += "3"
            AccsPackage = "XeroMP"
        End If

        If chkAlerts.Checked = True Then
            SettingsString += "1"
            AlertPrompt = True
        Else
            SettingsString += "0"
            AlertPrompt = False
        End If
        If chkDoNotPromptDuplicateOrders.Checked = True Then
            SettingsString += "1"
            DoNotPromptDuplicateOrders = True
        Else
            SettingsString += "0"
            DoNotPromptDuplicateOrders = False
        End If
        If chkReqMat.Checked = True Then
            SettingsString += "1"
            ReqMat = True
        Else
            SettingsString += "0"
            ReqMat = False
        End If
        If chkUseJobProfileFirst.Checked = True Then
            SettingsString += "1"
            UseJobProfileFirst = True
        Else
            SettingsString += "0"
            UseJobProfileFirst = False
        End If
        If chkShowPrices.Checked = True Then
            SettingsString += "1"
            ShowPrices = True
        Else
            SettingsString += "0"
            ShowPrices = False
        End If
        ' ShareddXof chooses below between the shared server output folder and the local one.
        If chkOutput.Checked = True Then
            SettingsString += "1"
            ShareddXof = True
        Else
            SettingsString += "0"
            ShareddXof = False
        End If
        ' The string records only whether the box is ticked; the day count comes from
        ' txtPriceDays, so "30" gives PromptPriceDays 30, while an unticked box gives 0.
        If chkPromptPartPrice.Checked = True Then
            SettingsString += "1"
            PromptPriceDays = CInt(Val(txtPriceDays.Text))
        Else
            SettingsString += "0"
            PromptPriceDays = 0
        End If

        If chkNoPrompt.Checked = True Then
            SettingsString += "1"
            NoPromptClose = True
        Else
            SettingsString += "0"
            NoPromptClose = False
        End If

        If chkWarnOnStop.Checked = True Then
            SettingsString += "1"
            WarnOnStop = True
        Else
            SettingsString += "0"
            WarnOnStop = False
        End If

        If chkAspectRatio.Checked = True Then
            SettingsString += "1"
            AspectRatio = True
        Else
            SettingsString += "0"
            AspectRatio = False
        End If
        If chkBmpJpg.Checked = True Then
            SettingsString += "1"
            UseBMPLogoFirst = True
        Else
            SettingsString += "0"
            UseBMPLogoFirst = False
        End If


        If chkChatGPT.Checked = True Then
            SettingsString += "1"
            AskChatGPT = True
        Else
            SettingsString += "0"
            AskChatGPT = False
        End If
        If chkReqCR.Checked = True Then
            SettingsString += "1"
            ReqCR = True
        Else
            SettingsString += "0"
            ReqCR = False
        End If

        ' Forty-eight zeros follow the 64 flag digits, giving a 112-character string with spare
        ' positions for flags added later.
        SettingsString += "000000000000000000000000000000000000000000000000"

        ' With LocalOptions "L" the string is kept only in LocalSettingsString, so
        ' SaveInvoiceSettings, which writes NetworkSettingsString, leaves the stored network flags
        ' unchanged.
        If LocalOptions = "L" Then
            LocalSettingsString = SettingsString
        Else
            NetworkSettingsString = SettingsString
        End If

        ' Batch printing from the main window's Print menu follows the multi-document option at
        ' once, without waiting for a restart.
        If MultiDocBatchPrint = True Then
            mdiValdavia.tsmPrint.Enabled = True
        Else
            mdiValdavia.tsmPrint.Enabled = False
        End If

        If ShareddXof = True Then
            ' Every "\" is replaced by the platform's separator; on Windows the path is unchanged.
            DPXOutputPath = Replace(ServerPath & "Shared\ObmeRen\Output\", "\", IO.Path.DirectorySeparatorChar)
        Else
            DPXOutputPath = Replace(LocalPath & "Output\", "\", IO.Path.DirectorySeparatorChar)
        End If


        ' Persists the new network string; an exception here is rethrown out of SaveOptions, so
        ' the ChatGPT menu item is updated only after a successful save.
        SaveInvoiceSettings()
        mdiValdavia.tsmChatGPT.Enabled = AskChatGPT

    End Sub


End Class
