' Lets a user pick a customer (or a multi-job card) from a grid, gather that customer's open
' batches, and save them under a new or existing certificate stored in the CERTIFICATES table,
' with each chosen BATCH row stamped with the certificate's id. Form-level state ties the steps
' together: CoyRecID holds the chosen customer, CertRecID is 0 for a new certificate or the id
' being edited, and Printed, OriginalDate and the button enabled states track progress. Selecting
' a row loads batches, address, notes and contacts; Save then either creates or updates the
' certificate and re-links every batch in the grid. Each query opens its own OleDb connection from
' ValdaviaDBCS and closes it when done.
Imports System.Data.OleDb
Partial Public Class frmQuality
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles a customer row picked in plain certificate mode, where cell 0 holds the customer id,
    ''' cell 2 the name and cell 3 the on-stop flag (1 means on stop).
    ''' </summary>
    Private Sub CustomerSelected()
        CoyRecID = dgvCustomers.CurrentRow.Cells(0).Value
        txtCustomer.Text = dgvCustomers.CurrentRow.Cells(2).Value
        ' The batch grid and MJC text are cleared before the on-stop check, so if the user backs
        ' out at the prompt, CoyRecID and txtCustomer already name the new customer while no
        ' batches are listed.
        dgvBatches.Rows.Clear()
        cboMJC.Text = ""
        If dgvCustomers.CurrentRow.Cells(3).Value = 1 Then
            CustomerOnStop = True
        Else
            CustomerOnStop = False
        End If
        If CustomerOnStop Then
            ' WarnOnStop decides whether an on-stop customer can still be used after confirming;
            ' when it is off, the selection is refused and the whole certificate is reset.
            If WarnOnStop Then
                If MsgBox("This customer is on stop! Are you sure you want to continue?", vbQuestion + vbYesNo, txtCustomer.Text & " on stop") = vbNo Then
                    Exit Sub
                End If
            Else
                MsgBox("This customer is on stop.", vbCritical, "STOP!")
                ResetCertificate()
                Exit Sub
            End If
        End If

        ' Only MJC mode 1 with the MJC box ticked fills the MJC list; the batches then load once
        ' an MJC is picked in cboMJC.
        If MJCMode = 1 And chkMJCCertificate.Checked Then
            GetMJCs()
        Else
            GetBatches()
        End If
        txtCertificateNotes.Text = ""
        txtCertificateText.Text = ""
        GetCustomerDetails()
        GetCustomerContacts()
    End Sub
    ''' <summary>
    ''' Looks up the e-mail of the contact named in cboFAO for the current customer and copies it
    ''' into txtEmail, leaving txtEmail unchanged if no row matches or the stored address is empty.
    ''' </summary>
    Private Sub GetContactDetails()
        Dim FAOSQL As String
        Dim FAODA As OleDbDataAdapter
        Dim FAOCN As OleDbConnection
        Dim FAODT As DataTable
        If cboFAO.Text <> "" Then
            FAOSQL = "SELECT EMAIL FROM CONTACTS " & _
            " WHERE COY_ID=" & CoyRecID & " " & _
            " AND FULL_NAME=?"
            FAOCN = New OleDbConnection
            FAODA = New OleDbDataAdapter
            FAODT = New DataTable
            FAOCN.ConnectionString = ValdaviaDBCS
            FAODA = New OleDbDataAdapter(FAOSQL, FAOCN)
            ' OleDb binds parameters by position, so this value fills the single ? placeholder
            ' whatever name is given.
            FAODA.SelectCommand.Parameters.AddWithValue("@FULL_NAME", cboFAO.Text)
            FAODA.Fill(FAODT)
            If FAODT.Rows.Count > 0 Then
                ' Adding "" turns a null EMAIL column into an empty string, so nulls are treated
                ' like blanks here.
                If FAODT.Rows(0).Item(0) + "" <> "" Then
                    txtEmail.Text = FAODT.Rows(0).Item(0) + ""
                End If
            End If
            FAOCN.Close()
            FAOCN.Dispose()

        End If
    End Sub
    ''' <summary>
    ''' Refills the FAO contact list with the customer's contacts sorted by name, then rebuilds the
    ''' certificate e-mail list; nothing runs when CanPDFAttach is off, so both lists keep their
    ''' previous contents.
    ''' </summary>
    Private Sub GetCustomerContacts()
        If CanPDFAttach Then
            Dim CustomerContacts As OleDbDataAdapter
            Dim CustomerContactd As DataTable
            Dim CustomerContactc As OleDbConnection
            Dim CustomerContactsql As String

            cboFAO.Items.Clear()
            cboFAO.Text = ""
            CustomerContactsql = "SELECT FULL_NAME FROM CONTACTS " & _
                " WHERE COY_ID=" & CoyRecID & " " & _
                " ORDER BY FULL_NAME"
            CustomerContactc = New OleDbConnection
            CustomerContacts = New OleDbDataAdapter
            CustomerContactd = New DataTable
            CustomerContactc.ConnectionString = ValdaviaDBCS
            CustomerContacts = New OleDbDataAdapter(CustomerContactsql, CustomerContactc)
            CustomerContacts.Fill(CustomerContactd)
            For DALoop = 0 To CustomerContactd.Rows.Count - 1

                cboFAO.Items.Add(CustomerContactd.Rows(DALoop).Item(0) + "")

            Next DALoop

            CustomerContactc.Close()
            CustomerContactc.Dispose()
            GetEmailContacts()
        End If
    End Sub
    ''' <summary>
    ''' Collects the e-mail addresses of the customer's contacts flagged CERTIFICATE=1 into one
    ''' text, each followed by "; ", so two contacts give "a@x; b@y; " with a trailing separator.
    ''' </summary>
    Private Sub GetEmailContacts()
        txtSendEmail.Text = ""
        Dim CustomerEmailsc As OleDbConnection
        Dim CustomerEmailsa As OleDbDataAdapter
        Dim CustomerEmailsd As DataTable
        Dim CustomerEmailssql As String

        CustomerEmailssql = "SELECT EMAIL FROM CONTACTS " & _
            " WHERE COY_TYPE='CUSTOMER' AND COY_ID=" & CoyRecID & " " & _
            " AND CERTIFICATE=1 "
        CustomerEmailsc = New OleDbConnection
        CustomerEmailsa = New OleDbDataAdapter
        CustomerEmailsd = New DataTable
        CustomerEmailsc.ConnectionString = ValdaviaDBCS
        CustomerEmailsa = New OleDbDataAdapter(CustomerEmailssql, CustomerEmailsc)
        CustomerEmailsa.Fill(CustomerEmailsd)

        For DALoop = 0 To CustomerEmailsd.Rows.Count - 1
            txtSendEmail.Text = txtSendEmail.Text & CustomerEmailsd.Rows(DALoop).Item(0) & "; "
        Next DALoop

        CustomerEmailsc.Close()
        CustomerEmailsc.Dispose()
        ' The box is shown only when at least one flagged contact was found.
        If txtSendEmail.Text = "" Then
            txtSendEmail.Visible = False
        Else
            txtSendEmail.Visible = True
        End If
    End Sub


    ''' <summary>
    ''' Handles a row picked in MJC certificate mode: here the customer id is read from cell 3,
    ''' while cell 0 holds the MJC number that GetMJCDetails reads.
    ''' </summary>
    Private Sub MJCSelected()
        CoyRecID = dgvCustomers.CurrentRow.Cells(3).Value
        txtCustomer.Text = dgvCustomers.CurrentRow.Cells(2).Value
        dgvBatches.Rows.Clear()
        cboMJC.Text = ""
        If MJCMode = 1 And chkMJCCertificate.Checked Then
            GetMJCs()
        Else
            GetBatches()
        End If
        txtCertificateNotes.Text = ""
        txtCertificateText.Text = ""
        GetCustomerDetails()
        ' Runs after GetCustomerDetails so the MJC text loaded into txtCertificateText is not
        ' cleared by the reset two lines above.
        GetMJCDetails()
        GetCustomerContacts()
    End Sub
    ''' <summary>
    ''' Ignores clicks on an empty grid or on a row whose first cell is null, then dispatches on
    ''' MJCCert: 0 means customer rows, anything else means MJC rows.
    ''' </summary>
    Private Sub dgvCustomers_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvCustomers.CellClick
        If dgvCustomers.Rows.Count = 0 Then


        Else
            If dgvCustomers.CurrentRow.Cells(0).Value Is DBNull.Value Then


            Else

                If MJCCert = 0 Then
                    CustomerSelected()
                Else
                    MJCSelected()
                End If

            End If
        End If
    End Sub
    ''' <summary>
    ''' Inserts a new CERTIFICATES row for CoyRecID using the next id after the current maximum, and
    ''' shows that id zero-padded in txtCertificateNo; CertRecID holds the new id afterwards, which
    ''' ICSave and MCSave rely on.
    ''' </summary>
    Private Sub CreateCertificate()
        Dim CreateSQL As String
        Dim CreateDA As OleDbDataAdapter
        Dim CertRecIDDT As DataTable
        Dim CertRecIDDA As OleDbDataAdapter
        Dim CertRecIDCN As OleDbConnection
        Dim CertRecIDSQL As String
        Dim CertandDate As Date

        ' Converting the text to a Date throws if txtCertificateDate does not hold a parsable
        ' date, before any database work starts.
        CertandDate = txtCertificateDate.Text

        CertRecIDSQL = "SELECT MAX(CERT_ID) FROM CERTIFICATES"
        CertRecIDCN = New OleDbConnection
        CertRecIDDA = New OleDbDataAdapter
        CertRecIDDT = New DataTable
        CertRecIDCN.ConnectionString = ValdaviaDBCS
        CertRecIDDA = New OleDbDataAdapter(CertRecIDSQL, CertRecIDCN)
        CertRecIDDA.Fill(CertRecIDDT)

        ' MAX over an empty table still returns one row holding null, which gives id 1; otherwise
        ' a maximum of 41 gives 42, shown as "00042".
        If CertRecIDDT.Rows(0).Item(0) Is DBNull.Value Then
            CertRecID = 1
        ElseIf CertRecIDDT.Rows.Count > 0 Then
            CertRecID = CertRecIDDT.Rows(0).Item(0) + 1
        Else
            CertRecID = 1
        End If

        ' A date left exactly as it was loaded is replaced by the current date and time before
        ' saving.
        If txtCertificateDate.Text = OriginalDate Then
            txtCertificateDate.Text = Now
        End If
        CertandDate = txtCertificateDate.Text
        CreateSQL = "INSERT INTO CERTIFICATES" & _
            "(CERT_ID, CERT_DATE, COY_ID, CERT_TEXT, NOTES, DITS, USERNAME, SIGNATURE, STAMP, RELEASE_TEXT) VALUES" & _
            "(" & CertRecID & ", " & _
            "#" & Format(CertandDate, "MM\/dd\/yyyy HH:mm:ss") & "#, " & _
            "" & CoyRecID & ", " & _
            "?, " & _
            "?, " & _
            "?, " & _
            "?, " & _
            "?, " & _
            "?, " & _
            "?)"

        ' The INSERT runs when Fill executes it as the adapter's select command; the seven values
        ' below must stay in the same order as the ? placeholders.
        CreateDA = New OleDbDataAdapter(CreateSQL, CertRecIDCN)
        CreateDA.SelectCommand.Parameters.AddWithValue("@CERT_TEXT", txtCertificateText.Text)
        CreateDA.SelectCommand.Parameters.AddWithValue("@NOTES", txtCertificateNotes.Text)
        CreateDA.SelectCommand.Parameters.AddWithValue("@DITS", txtDC.Text)
        CreateDA.SelectCommand.Parameters.AddWithValue("@USERNAME", User)
        CreateDA.SelectCommand.Parameters.AddWithValue("@SIGNATURE", txtSign.Text)
        CreateDA.SelectCommand.Parameters.AddWithValue("@STAMP", txtStamp.Text)
        CreateDA.SelectCommand.Parameters.AddWithValue("@RELEASE_TEXT", cboRelease.Text)
        CreateDA.Fill(CertRecIDDT)
        CreateDA.Update(CertRecIDDT)
        CertRecIDCN.Close()
        CertRecIDCN.Dispose()
        txtCertificateNo.Text = Format(CertRecID, "00000")

    End Sub
    ''' <summary>
    ''' Rewrites the text, date, notes and release text of certificate CertRecID; when
    ''' chkKeepOriginalUser is ticked, the stored user, signature and stamp are left alone,
    ''' otherwise they are replaced from the form.
    ''' </summary>
    Private Sub UpdateCertificate()
        Dim UpdateSQL As String
        Dim UpdateDA As OleDbDataAdapter
        Dim UpdateCN As OleDbConnection
        Dim UpdateDT As DataTable
        Dim CertandDate As Date

        CertandDate = txtCertificateDate.Text
        If chkKeepOriginalUser.Checked Then
            UpdateSQL = "UPDATE CERTIFICATES " & _
                "SET CERT_TEXT=?, " & _
                " CERT_DATE=#" & Format(CertandDate, "MM\/dd\/yyyy HH:mm:ss") & "#, " & _
                " NOTES=?, " & _
                " RELEASE_TEXT=? " & _
                " WHERE CERT_ID=" & CertRecID
        Else
            UpdateSQL = "UPDATE CERTIFICATES " & _
                "SET CERT_TEXT=?, " & _
                " CERT_DATE=#" & Format(CertandDate, "MM\/dd\/yyyy HH:mm:ss") & "#, " & _
                " NOTES=?, " & _
                "USERNAME=?, " & _
                "SIGNATURE =?, " & _
                "STAMP=?, " & _
                "RELEASE_TEXT=? " & _
                "WHERE CERT_ID=" & CertRecID
        End If

        UpdateCN = New OleDbConnection
        UpdateDA = New OleDbDataAdapter
        UpdateDT = New DataTable
        UpdateCN.ConnectionString = ValdaviaDBCS
        UpdateDA = New OleDbDataAdapter(UpdateSQL, UpdateCN)
        UpdateDA.SelectCommand.Parameters.AddWithValue("@CERT_TEXT", txtCertificateText.Text)
        UpdateDA.SelectCommand.Parameters.AddWithValue("@NOTES", txtCertificateNotes.Text)
        ' These three parameters are added only when their placeholders exist in the SQL, keeping
        ' the positional order CERT_TEXT, NOTES, USERNAME, SIGNATURE, STAMP, RELEASE_TEXT.
        If Not chkKeepOriginalUser.Checked Then
            UpdateDA.SelectCommand.Parameters.AddWithValue("@USERNAME", txtUser.Text)
            UpdateDA.SelectCommand.Parameters.AddWithValue("@SIGNATURE", txtSign.Text)
            UpdateDA.SelectCommand.Parameters.AddWithValue("@STAMP", txtStamp.Text)
        End If
        UpdateDA.SelectCommand.Parameters.AddWithValue("@RELEASE_TEXT", cboRelease.Text)
        UpdateDA.Fill(UpdateDT)
        UpdateDA.Update(UpdateDT)
        UpdateCN.Close()
        UpdateCN.Dispose()
    End Sub

    Private Sub btnExitCertificate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExitCertificate.Click
        ' Asks for confirmation only when print notification is on, nothing has been printed, and
        ' Save is disabled, as it is after a successful individual save.
        If Not Printed And PrintNotification = 1 And btnSaveCertificate.Enabled = False Then


            If MsgBox("You have Not printed this certificate!" & vbCr & "Are you sure you want to continue?", vbQuestion + vbYesNo, "Print") = vbNo Then

                Exit Sub

            End If


        End If
        Me.Close()
        Me.Dispose()

    End Sub

    ''' <summary>
    ''' Any change of the list date reloads the certificate list.
    ''' </summary>
    Private Sub dtpCertificateDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpCertificateDate.ValueChanged
        RefreshCertificates()
    End Sub

    ''' <summary>
    ''' Edit becomes available only after a real certificate row (non-null id in cell 0) is clicked;
    ''' it is not disabled again here.
    ''' </summary>
    Private Sub dgvCertificates_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvCertificates.CellClick
        If dgvCertificates.Rows.Count = 0 Then


        Else
            If dgvCertificates.CurrentRow.Cells(0).Value Is DBNull.Value Then


            Else
                btnEditCertificate.Enabled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Loads the address, notes, account reference, settings string, e-mail and strapline of
    ''' customer CoyRecID into the form; it expects the customer row to exist, since Rows(0) is read
    ''' without a count check.
    ''' </summary>
    Private Sub GetCustomerDetails()
        Dim CustomerSQL As String
        Dim CustomerCN As OleDbConnection
        Dim CustomerDA As OleDbDataAdapter
        Dim CustomerDT As DataTable
        CustomerSQL = "SELECT C.MAIN_ADD1, C.MAIN_ADD2, " & _
            " C.MAIN_ADD3, C.MAIN_TOWN, C.MAIN_COUNTY, C.MAIN_CODE, C.MAIN_COUNTRY, C.NOTES, C.ACC_REF, C.SETTINGS_STRING, " & _
            " C.MAIN_EMAIL, C.STRAPLINE" & _
            " FROM COMPANIES C" & _
            " WHERE C.COMPANY_TYPE='CUSTOMER'" & _
            " AND C.REC_ID=" & CoyRecID
        CustomerCN = New OleDbConnection
        CustomerDA = New OleDbDataAdapter
        CustomerDT = New DataTable
        CustomerCN.ConnectionString = ValdaviaDBCS
        ' The connection is opened explicitly here and closed below after all fields are copied.
        CustomerCN.Open()
        CustomerDA = New OleDbDataAdapter(CustomerSQL, CustomerCN)
        CustomerDA.Fill(CustomerDT)
        txtAddL1.Text = CustomerDT.Rows(0).Item(0) + ""
        txtAddL2.Text = CustomerDT.Rows(0).Item(1) + ""
        txtAddL3.Text = CustomerDT.Rows(0).Item(2) + ""
        txtTown.Text = CustomerDT.Rows(0).Item(3) + ""
        txtCounty.Text = CustomerDT.Rows(0).Item(4) + ""
        txtPostCode.Text = CustomerDT.Rows(0).Item(5) + ""
        txtCountry.Text = CustomerDT.Rows(0).Item(6) + ""
        txtCustomerNotes.Text = CustomerDT.Rows(0).Item(7) + ""
        ' CustomerAddress is filled from index 1, so CustomerAddress(1) is MAIN_ADD1 (column 0)
        ' and CustomerAddress(7) is MAIN_COUNTRY (column 6).
        For AddressLoop = 1 To 7
            CustomerAddress(AddressLoop) = CustomerDT.Rows(0).Item(AddressLoop - 1) + ""
        Next
        txtAccNo.Text = CustomerDT.Rows(0).Item(8) + ""
        CoySettingString = CustomerDT.Rows(0).Item(9) + ""
        ' This replaces any e-mail already in txtEmail with the company's main address.
        txtEmail.Text = CustomerDT.Rows(0).Item(10) + ""
        txtStrapline.Text = CustomerDT.Rows(0).Item(11) + ""
        CustomerCN.Close()
        CustomerCN.Dispose()
        ' Must run after CoySettingString is set, because the notes panel reads its second
        ' character.
        CustomerNotes()
        ' A customer with a strapline gets the option shown and ticked by default; without one it
        ' is hidden and unticked.
        If txtStrapline.Text = "" Then
            txtStrapline.Visible = False
            chkStrapline.Visible = False
            chkStrapline.Checked = False
        Else
            txtStrapline.Visible = True
            chkStrapline.Visible = True
            chkStrapline.Checked = True
        End If
    End Sub
    Private Sub CustomerNotes()
        ' The panel appears only when there are notes and either the global ShowCustomerNotes
        ' setting is 1 or the customer's settings string has "1" in position 2.
        If txtCustomerNotes.Text <> "" And (ShowCustomerNotes = 1 Or Mid(CoySettingString, 2, 1) = "1") Then
            pnlCustomerNotes.Visible = True
        Else
            pnlCustomerNotes.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Loads the selected certificate into the editing tab, using grid columns 0 to 11 for id,
    ''' date, customer name, text, notes, customer id, DITS, user, signature, stamp and release
    ''' text.
    ''' </summary>
    Private Sub btnEditCertificate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditCertificate.Click
        If dgvCertificates.Rows.Count = 0 Then
            Exit Sub
        End If

        ' Setting CertRecID to a non-zero id makes the next individual save update this
        ' certificate instead of creating one.
        CertRecID = Val(dgvCertificates.CurrentRow.Cells(0).Value)
        CoyRecID = Val(dgvCertificates.CurrentRow.Cells(5).Value)
        ToEdit = 1

        txtCertificateNo.Text = dgvCertificates.CurrentRow.Cells(0).Value
        txtCertificateDate.Text = dgvCertificates.CurrentRow.Cells(1).Value
        txtCustomer.Text = dgvCertificates.CurrentRow.Cells(2).Value
        txtCertificateText.Text = dgvCertificates.CurrentRow.Cells(3).Value


        txtCertificateNotes.Text = dgvCertificates.CurrentRow.Cells(4).Value
        txtDC.Text = dgvCertificates.CurrentRow.Cells(6).Value + ""
        cboRelease.Text = dgvCertificates.CurrentRow.Cells(11).Value + ""

        ' Batches load with the customer id and certificate id set above.
        GetBatches()

        dgvCustomers.Visible = False
        GetCustomerDetails()

        tabCertificates.SelectTab(0)
        btnSaveCertificate.Enabled = True
        btnPrintCertificate.Enabled = True
        GetSelectedCount()
        Printed = False

        If CanPDFAttach = 1 Then
            btnEmailPDF.Enabled = True
        End If

        GetCustomerContacts()
        ' Captured after the date field is filled, so CreateCertificate can tell whether the user
        ' changed the date.
        OriginalDate = txtCertificateDate.Text

        ' With the original user kept, the stored signature and stamp file names are shown and
        ' their images loaded; both pictures are cleared first, so a missing or unreadable file
        ' just leaves the picture empty.
        If chkKeepOriginalUser.Checked Then

            picSign.Image = Nothing
            picStamp.Image = Nothing
            txtUser.Text = dgvCertificates.CurrentRow.Cells(8).Value + ""
            txtSign.Text = dgvCertificates.CurrentRow.Cells(9).Value + ""
            txtStamp.Text = dgvCertificates.CurrentRow.Cells(10).Value + ""
            Try
                ' Backslashes in the built path are swapped for the platform's directory separator
                ' before loading.
                picSign.Image = Image.FromFile(Replace(ServerPath & "Shared\ObmeRen\Output" & txtSign.Text, "\", IO.Path.DirectorySeparatorChar))
            Catch ex As Exception

            End Try
            Try
                picStamp.Image = Image.FromFile(Replace(ServerPath & "Shared\ObmeRen\Output" & txtStamp.Text, "\", IO.Path.DirectorySeparatorChar))
            Catch ex As Exception

            End Try

        End If

        GetCertAttachments()

    End Sub

    ''' <summary>
    ''' Ticks or unticks every batch row by writing 1 or 0 into the checkbox cell, then recounts the
    ''' selection.
    ''' </summary>
    Private Sub chkAddAllBatches_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAddAllBatches.Click
        Dim Setting As Short = 0
        If chkAddAllBatches.Checked Then
            Setting = 1
        Else
            Setting = 0
        End If
        For BatchLoop = 0 To dgvBatches.Rows.Count - 1
            dgvBatches.Rows(BatchLoop).Cells(0).Value = Setting
        Next
        GetSelectedCount()
    End Sub
    ''' <summary>
    ''' Fills cboMJC with the distinct MJC numbers of this customer's jobs flagged COFC=1 that still
    ''' have uncertified batches (CERT_ID=0) with a positive quantity; with no customer chosen the
    ''' list stays empty.
    ''' </summary>
    Private Sub GetMJCs()
        Dim MJCSQL As String
        Dim MJCCN As OleDbConnection
        Dim MJCDA As OleDbDataAdapter
        Dim MJCDT As DataTable

        cboMJC.Items.Clear()

        If CoyRecID = 0 Then


        Else
            MJCSQL = "SELECT DISTINCT(J.MJC) FROM JOBS J, COMPANIES C, BATCH B " & _
                " WHERE J.COY_ID=C.REC_ID AND C.COMPANY_TYPE='CUSTOMER' " & _
                " AND B.JOB_ID=J.REC_ID AND J.COFC=1 AND B.CERT_ID=0 " & _
                " AND B.BATCH_QTY>0 AND C.REC_ID=" & CoyRecID & _
                " ORDER BY J.MJC"

            MJCCN = New OleDbConnection
            MJCDA = New OleDbDataAdapter
            MJCDT = New DataTable
            MJCCN.ConnectionString = ValdaviaDBCS
            MJCCN.Open()
            MJCDA = New OleDbDataAdapter(MJCSQL, MJCCN)
            MJCDA.Fill(MJCDT)

            For MJCLoop = 0 To MJCDT.Rows.Count - 1
                ' Numbers are shown five digits wide, so 123 appears as "00123"; Val turns it back
                ' into 123 in GetMJCDetails.
                cboMJC.Items.Add(Format(MJCDT.Rows(MJCLoop).Item(0), "00000"))
            Next

            MJCCN.Close()
            MJCCN.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Shows the MJC list only while the box is ticked and reloads batches for the current customer
    ''' so the grid matches the mode.
    ''' </summary>
    Private Sub chkMJCCertificate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMJCCertificate.Click
        cboMJC.Visible = chkMJCCertificate.Checked

        If chkMJCCertificate.Checked Then
            GetMJCs()
        End If

        If CoyRecID > 0 Then
            GetBatches()
        End If

    End Sub
    ''' <summary>
    ''' Copies the MJC_TEXT of the chosen multi-job card into the certificate text, taking the MJC
    ''' number from cboMJC when MJCCert is 0 and from cell 0 of the customer grid otherwise; with no
    ''' matching card the text is left unchanged.
    ''' </summary>
    Private Sub GetMJCDetails()
        Dim MJCDetailsSQL As String
        Dim MJCDetailsCN As OleDbConnection
        Dim MJCDetailsDA As OleDbDataAdapter
        Dim MJCDetailsDT As DataTable
        Dim MJCTestStatus As String

        If MJCCert = 0 Then
            MJCDetailsSQL = "SELECT MJC_TEXT FROM MULTI_JOBCARD" & _
                " WHERE MJC=" & Val(cboMJC.Text)
        Else
            MJCDetailsSQL = "SELECT MJC_TEXT FROM MULTI_JOBCARD" & _
                " WHERE MJC=" & Val(dgvCustomers.CurrentRow.Cells(0).Value)
        End If

        MJCDetailsCN = New OleDbConnection
        MJCDetailsDA = New OleDbDataAdapter
        MJCDetailsDT = New DataTable
        MJCDetailsCN.ConnectionString = ValdaviaDBCS
        MJCDetailsCN.Open()
        MJCDetailsDA = New OleDbDataAdapter(MJCDetailsSQL, MJCDetailsCN)
        MJCDetailsDA.Fill(MJCDetailsDT)

        If MJCDetailsDT.Rows.Count = 0 Then
            MJCDetailsCN.Close()
            MJCDetailsCN.Dispose()
            Exit Sub
        End If
        Try
            MJCTestStatus = MJCDetailsDT.Rows(0).Item(0) + ""
            txtCertificateText.Text = MJCTestStatus
        Catch ex As Exception
            txtCertificateText.Text = MJCDetailsDT.Rows(0).Item(0) + ""
        End Try

        MJCDetailsCN.Close()
        MJCDetailsCN.Dispose()

    End Sub

    ''' <summary>
    ''' Ignores the empty text set while resetting; otherwise loads the MJC's batches first and then
    ''' its text.
    ''' </summary>
    Private Sub cboMJC_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMJC.SelectedValueChanged
        If cboMJC.Text <> "" Then
            GetBatches()
            GetMJCDetails()
        End If
    End Sub

    ''' <summary>
    ''' Follows the same print-confirmation rule as exit; answering No keeps the current certificate
    ''' on screen.
    ''' </summary>
    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        If Not Printed And PrintNotification = 1 And btnSaveCertificate.Enabled = False Then

            If MsgBox("You have not printed this certificate!" & vbCr & "Are you sure you want to continue?", vbQuestion + vbYesNo, "Print") = vbNo Then


            Else

                ResetCertificate()

            End If


        Else

            ResetCertificate()

        End If
    End Sub
    ''' <summary>
    ''' Sets the certificate id of one BATCH row; passing 0 unlinks that batch from any certificate.
    ''' </summary>
    Private Sub UpdateBatch(ByVal BID As Long, ByVal CERTID As Long)
        Dim UPDSQL As String
        Dim UPDDA As OleDbDataAdapter
        Dim UPDCN As OleDbConnection
        Dim UPDDT As DataTable

        UPDSQL = "UPDATE BATCH SET" & _
            " CERT_ID=" & CERTID & " WHERE REC_ID=" & BID

        UPDCN = New OleDbConnection
        UPDDA = New OleDbDataAdapter
        UPDDT = New DataTable
        UPDCN.ConnectionString = ValdaviaDBCS
        UPDCN.Open()
        UPDDA = New OleDbDataAdapter(UPDSQL, UPDCN)
        ' The UPDATE is carried out when Fill executes it as the select command.
        UPDDA.Fill(UPDDT)
        UPDDA.Update(UPDDT)
        UPDCN.Close()
        UPDCN.Dispose()
    End Sub

    ''' <summary>
    ''' Saves the certificate being edited for one customer, then links ticked batches to it and
    ''' unlinks unticked ones.
    ''' </summary>
    Private Sub ICSave()
        Dim SelectedCount As Short = 0

        If CoyRecID = 0 Then

            Exit Sub

        End If

        If dgvBatches.Rows.Count = 0 Then

            Exit Sub

        End If

        ' A batch counts as selected only when its checkbox cell equals 1.
        For BatchLoop = 0 To dgvBatches.Rows.Count - 1
            If dgvBatches.Rows(BatchLoop).Cells(0).Value = 1 Then
                SelectedCount = SelectedCount + 1
            End If
        Next

        If SelectedCount = 0 Then
            MsgBox("You must select at least one batch to save a certificate!", vbExclamation, "Save Certificate")
            Exit Sub
        End If

        ' CertRecID of 0 means nothing has been saved yet; CreateCertificate must finish first so
        ' the loop below gets the new id.
        If CertRecID = 0 Then
            CreateCertificate()
        Else
            UpdateCertificate()
        End If

        Dim BatchRecID As Long = 0
        Dim CertBatchRecID As Long = 0

        ' Every row is written, not just ticked ones: with certificate 42 and rows ticked,
        ' unticked, ticked, the batches get 42, 0 and 42, so unticking a batch while editing
        ' releases it.
        For BatchLoop = 0 To dgvBatches.Rows.Count - 1
            BatchRecID = 0
            CertBatchRecID = 0
            BatchRecID = dgvBatches.Rows(BatchLoop).Cells(1).Value

            If dgvBatches.Rows(BatchLoop).Cells(0).Value = 1 Then
                CertBatchRecID = CertRecID
            Else
                CertBatchRecID = 0
            End If

            UpdateBatch(BatchRecID, CertBatchRecID)
        Next
        RefreshCertificates()
        ' Disabling Save here is what makes the exit and reset prompts treat the certificate as
        ' saved but not yet printed.
        btnSaveCertificate.Enabled = False
        btnPrintCertificate.Enabled = True
        Printed = False
        If CanPDFAttach = 1 Then
            btnEmailPDF.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Creates one certificate per ticked customer row (cell 1) and assigns all of that customer's
    ''' qualifying batches to it, every certificate taking its text, notes and signature fields from
    ''' the same form.
    ''' </summary>
    Private Sub MCSave()
        Dim IndSql As String
        Dim IndCN As OleDbConnection
        Dim IndDA As OleDbDataAdapter
        Dim IndDT As DataTable

        IndSql = ""
        IndCN = New OleDbConnection
        IndDA = New OleDbDataAdapter
        IndDT = New DataTable
        IndCN.ConnectionString = ValdaviaDBCS

        For CoyLoop = 0 To dgvCustomers.Rows.Count - 1
            ' CoyRecID is cleared for each row and set before CreateCertificate, which reads it
            ' for the new row's COY_ID.
            CoyRecID = 0
            If CBool(dgvCustomers.Rows(CoyLoop).Cells(1).Value) Then
                CoyRecID = dgvCustomers.Rows(CoyLoop).Cells(0).Value

                CreateCertificate()

                ' Only batches with positive quantity, JOB_BATCH=0, no certificate yet and COC=1
                ' are linked, so running the save again finds none of them unassigned.
                IndSql = " UPDATE BATCH SET CERT_ID=" & CertRecID & _
                " WHERE " & _
               "   BATCH_QTY>0 " & _
                " AND JOB_BATCH=0 " & _
                " AND CERT_ID=0 " & _
                " AND COC=1 " & _
                " AND COY_ID=" & CoyRecID & ""

                IndDA = New OleDbDataAdapter(IndSql, IndCN)
                IndDA.Fill(IndDT)
                IndDA.Update(IndDT)

            End If

        Next CoyLoop

        IndCN.Close()
        IndCN.Dispose()
        RefreshCertificates()
        ResetCertificate()
    End Sub
    ''' <summary>
    ''' Checks the create permission only when logins are in use: a "0" in position 16 of LoginAuth
    ''' blocks saving.
    ''' </summary>
    Private Sub btnSaveCertificate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveCertificate.Click

        If Login Then
            If Mid(LoginAuth, 16, 1) = "0" Then
                MsgBox("You do not have permission to create certificates!" & vbCrLf & "Contact your system administrator.", vbCritical, "Access Denied")
                Exit Sub
            End If
        End If

        ' Multi-certificate mode saves for every ticked customer and resets the form; otherwise
        ' one certificate is saved and its attachments reloaded.
        If chkMultiCertificates.Checked = True Then
            MCSave()
        Else
            ICSave()
            GetCertAttachments()
        End If

    End Sub


    ''' <summary>
    ''' Changing the report type or report date reloads the report list.
    ''' </summary>
    Private Sub radInspection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radInspection.Click
        RefreshReports()
    End Sub

    Private Sub radNonConformanceReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radNonConformanceReport.Click
        RefreshReports()
    End Sub

    Private Sub dtpReports_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpReports.ValueChanged
        RefreshReports()
    End Sub

    Private Sub dgvCustomers_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvCustomers.CellContentClick

    End Sub

    ''' <summary>
    ''' Opens the chosen report for editing when GetReportDetails leaves a positive ReportIDNo;
    ''' otherwise delete is disabled and the report form reset.
    ''' </summary>
    Private Sub btnEditReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditReport.Click

        GetReportDetails()
        If ReportIDNo > 0 Then
            btnDeleteReport.Enabled = True
            btnSaveReport.Enabled = True
            tabReports.SelectTab(0)
        Else
            btnDeleteReport.Enabled = False
            ResetReport()
        End If

    End Sub
End Class
