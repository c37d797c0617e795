' Loads order-processing data from an OLE DB database into the form: customer details and credit,
' the finish record, the part price, and the treatment processes linked to a finish, a
' specification and a job. Each loader builds SQL, fills a fresh DataTable through its own
' connection, copies the first or every row into controls and form-level fields, then closes the
' connection. Shared form fields link the steps: GetFinishRecID sets FinishRecID and
' FrozenProcess, which GetJobTreatments reads, and GetCustomerRecID sets CoyRecID, which
' GetEmailContacts and GetCustomerCredit use in their queries. Customer loading ends in
' CalculateCredit when a credit limit is positive, and job treatment loading can end in SubConOps.
Imports System.Data.OleDb
Imports Newtonsoft.Json
Imports System.Security.Policy
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices.WindowsRuntime
Imports System.Net.Http
Imports Newtonsoft.Json.Linq

Partial Public Class frmOrderProcessing
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Marks subcontracted treatments in the grid and syncs the job-level subcontract flag. A row
    ''' counts when its first cell is non-zero and column 11, which the loaders fill from P.SUBCON,
    ''' equals 1.
    ''' </summary>
    Private Sub SubConOps()
        ' formating of job and treatment based on a subcon Job or OP

        lblSubCon.Visible = False

        ' Reset first so the flag reflects only the rows now in the grid.
        SubConOpVal = 0

        For i = 0 To dgvTreatments.Rows.Count - 1
            If dgvTreatments.Rows(i).Cells(0).Value <> 0 And dgvTreatments.Rows(i).Cells(11).Value = 1 Then
                ' Nothing here restores the colour of other rows; the loaders clear the grid
                ' before refilling it, so new rows start with the default style.
                dgvTreatments.Rows(i).DefaultCellStyle.BackColor = Color.Orange
                SubConOpVal = 1
            End If
        Next

        If SubConOpVal = 1 Then
            lblSubCon.Visible = True
            ' An existing non-zero JobSubCon is kept as it is, but it is forced back to 0 whenever
            ' no subcontract row is found.
            If JobSubCon = 0 Then
                JobSubCon = 1
            End If
        Else
            lblSubCon.Visible = False
            JobSubCon = 0
        End If

        ' The clear button is usable only while the subcontract label is shown.
        btnClearSC.Enabled = lblSubCon.Visible

    End Sub

    ''' <summary>
    ''' Picks which stored price to show, preferring the last job price when UseLastPartPrice is 1
    ''' and the original part price otherwise, and falling back to the other one when the preferred
    ''' price is not positive. For example, UseLastPartPrice = 1, LastJobPartPrice = 0 and
    ''' OriginalPartPrice = 12.5 shows "12.50"; the "0.00##" format keeps two to four decimals, so
    ''' 1.23456 shows "1.2346".
    ''' </summary>
    Private Sub GetPartPrice()

        If UseLastPartPrice = 1 Then
            If LastJobPartPrice > 0 Then
                txtPrice.Text = Format(LastJobPartPrice, "0.00##")
                txtPricePer.Text = LastPricePer
            Else
                txtPrice.Text = Format(OriginalPartPrice, "0.00##")
                txtPricePer.Text = OriginalPricePer
            End If
        Else
            If OriginalPartPrice > 0 Then
                txtPrice.Text = Format(OriginalPartPrice, "0.00##")
                txtPricePer.Text = OriginalPricePer
            Else
                txtPrice.Text = Format(LastJobPartPrice, "0.00##")
                txtPricePer.Text = LastPricePer
            End If
        End If

    End Sub

    ''' <summary>
    ''' Reloads the current price and price unit for PartRecID from PARTS; when no row matches, both
    ''' text boxes keep their previous values.
    ''' </summary>
    Private Sub CheckPartPrice()

        SQL = "SELECT PRICE, PRICE_PER, PRICE_CHANGED FROM PARTS WHERE REC_ID=" & PartRecID
        Dim PartConnection As New OleDbConnection
        Dim PartDataAdapter As New OleDbDataAdapter
        Dim PartDataTable As New DataTable
        PartConnection.ConnectionString = ValdaviaDBCS
        PartDataAdapter = New OleDbDataAdapter(SQL, PartConnection)
        PartDataAdapter.Fill(PartDataTable)

        If PartDataTable.Rows.Count > 0 Then
            txtPrice.Text = Format(PartDataTable.Rows(0).Item(0), "0.00##")
            txtPricePer.Text = PartDataTable.Rows(0).Item(1)

        End If

        PartConnection.Close()
        PartConnection.Dispose()

        If PromptPriceDays Then
        End If

    End Sub

    ''' <summary>
    ''' Fills the treatment grid from the processes linked to the finish, the specification and a
    ''' previous job, ordered by link position.
    ''' </summary>
    Private Sub GetLastJobTreatments()


        dgvTreatments.Rows.Clear()


        ' A positive JobProfileID replaces the job whose treatments are copied.
        If JobProfileID > 0 Then
            LastPartJobIDForTreatment = JobProfileID
        End If

        ' UNION drops rows that are identical in every column, so a process linked twice with the
        ' same values appears once.
        SQL = " SELECT L.POS, P.PROCESS_NAME, P.PROCESS_NOTES, P.NOTES, P.PROCESS_TYPE, L.REC1_ID, L.REC2_ID, L.LINK_TYPE, L.ID, P.FREEFORM, P.SUBCON, P.SC_ID, " &
              "   P.BOOKING, P.PMIN, P.PPER " &
              " FROM PROCESSES P, LINK_TABLE L WHERE  L.LINK_TYPE='FINISH'  AND P.REC_ID=L.REC2_ID AND L.REC1_ID=" & FinishRecID
        SQL = SQL & " UNION SELECT L.POS, P.PROCESS_NAME, P.PROCESS_NOTES, P.NOTES, P.PROCESS_TYPE, L.REC1_ID, L.REC2_ID, L.LINK_TYPE, L.ID, P.FREEFORM, P.SUBCON, P.SC_ID, " &
              " P.BOOKING, P.PMIN, P.PPER " &
              " FROM PROCESSES P, LINK_TABLE L WHERE  L.LINK_TYPE='SPECIFICATION'   AND P.REC_ID=L.REC2_ID AND L.REC1_ID=" & SpecRecID
        ' For job links the query returns 0 as REC1_ID and as link ID and uses the link's own
        ' notes, so copied rows do not carry the earlier job's link identifiers.
        SQL = SQL & " UNION SELECT L.POS, P.PROCESS_NAME, L.NOTES, P.NOTES, P.PROCESS_TYPE, 0, L.REC2_ID, L.LINK_TYPE, 0, P.FREEFORM, P.SUBCON, P.SC_ID, " &
              "  P.BOOKING, P.PMIN, P.PPER " &
              " FROM PROCESSES P, LINK_TABLE L WHERE  " &
              " LINK_TYPE = 'JOB' AND  L.REC1_ID=" & LastPartJobIDForTreatment & " AND L.REC2_ID=P.REC_ID " &
              " ORDER BY L.POS"


        Dim MyConnection As New OleDbConnection
        Dim MyDataAdapter As New OleDbDataAdapter
        Dim MyDataTable As New DataTable
        MyConnection.ConnectionString = ValdaviaDBCS
        MyDataAdapter = New OleDbDataAdapter(SQL, MyConnection)
        MyDataAdapter.Fill(MyDataTable)

        For i = 0 To MyDataTable.Rows.Count - 1
            ' Job rows get 0 in the link-ID column, matching the 0 the query already returns for
            ' them.
            If MyDataTable.Rows(i).Item(7) + "" = "JOB" Then
                dgvTreatments.Rows.Add(True, MyDataTable.Rows(i).Item(0), MyDataTable.Rows(i).Item(1), MyDataTable.Rows(i).Item(2), MyDataTable.Rows(i).Item(3), MyDataTable.Rows(i).Item(4), MyDataTable.Rows(i).Item(5), MyDataTable.Rows(i).Item(6), MyDataTable.Rows(i).Item(7), 0, MyDataTable.Rows(i).Item(9), MyDataTable.Rows(i).Item(10), MyDataTable.Rows(i).Item(11), MyDataTable.Rows(i).Item(12), MyDataTable.Rows(i).Item(13), MyDataTable.Rows(i).Item(14))
            Else
                dgvTreatments.Rows.Add(True, MyDataTable.Rows(i).Item(0), MyDataTable.Rows(i).Item(1), MyDataTable.Rows(i).Item(2), MyDataTable.Rows(i).Item(3), MyDataTable.Rows(i).Item(4), MyDataTable.Rows(i).Item(5), MyDataTable.Rows(i).Item(6), MyDataTable.Rows(i).Item(7), MyDataTable.Rows(i).Item(8), MyDataTable.Rows(i).Item(9), MyDataTable.Rows(i).Item(10), MyDataTable.Rows(i).Item(11), MyDataTable.Rows(i).Item(12), MyDataTable.Rows(i).Item(13), MyDataTable.Rows(i).Item(14))
            End If
        Next

        MyConnection.Close()
        MyConnection.Dispose()

        If HighLightProcessList Then
            HighlightProcesses()
        End If


    End Sub

    ''' <summary>
    ''' Fills the treatment grid for the current job from its finish, specification and job links,
    ''' sets the frozen-process display, then refreshes the dependent views. The two query branches
    ''' differ only in the job part: with NadcapFreeForms = 1 it shows the process's own notes,
    ''' otherwise the notes stored on the link.
    ''' </summary>
    Private Sub GetJobTreatments()

        dgvTreatments.Enabled = True
        dgvTreatments.Rows.Clear()

        If NadcapFreeForms = 1 Then
            SQL = " SELECT L.POS, P.PROCESS_NAME, P.PROCESS_NOTES, P.NOTES, P.PROCESS_TYPE, L.REC1_ID, L.REC2_ID, L.LINK_TYPE, L.ID, P.FREEFORM, P.SUBCON, P.SC_ID, " & _
                  "  P.BOOKING, P.PMIN, P.PPER " & _
                  " FROM PROCESSES P, LINK_TABLE L WHERE  L.LINK_TYPE='FINISH'  AND P.REC_ID=L.REC2_ID AND L.REC1_ID=" & FinishRecID

            SQL = SQL & " UNION SELECT L.POS, P.PROCESS_NAME, P.PROCESS_NOTES, P.NOTES, P.PROCESS_TYPE, L.REC1_ID, L.REC2_ID, L.LINK_TYPE, L.ID, P.FREEFORM, P.SUBCON, P.SC_ID, " & _
                  " P.BOOKING, P.PMIN, P.PPER " & _
                  " FROM PROCESSES P, LINK_TABLE L WHERE  L.LINK_TYPE='SPECIFICATION'   AND P.REC_ID=L.REC2_ID AND L.REC1_ID=" & SpecRecID

            SQL = SQL & " UNION SELECT L.POS, P.PROCESS_NAME, P.PROCESS_NOTES, P.NOTES, P.PROCESS_TYPE, L.REC1_ID, L.REC2_ID, L.LINK_TYPE, L.ID, P.FREEFORM, P.SUBCON, P.SC_ID, " & _
                  " P.BOOKING, P.PMIN, P.PPER " & _
                  " FROM PROCESSES P, LINK_TABLE L WHERE  L.LINK_TYPE='JOB'  AND P.REC_ID=L.REC2_ID AND L.REC1_ID=" & LastOrThisJobRecID & " ORDER BY L.POS"
        Else
            SQL = " SELECT L.POS, P.PROCESS_NAME, P.PROCESS_NOTES, P.NOTES, P.PROCESS_TYPE, L.REC1_ID, L.REC2_ID, L.LINK_TYPE, L.ID, P.FREEFORM, P.SUBCON, P.SC_ID, " & _
                        "  P.BOOKING, P.PMIN, P.PPER " & _
                        " FROM PROCESSES P, LINK_TABLE L WHERE  L.LINK_TYPE='FINISH'  AND P.REC_ID=L.REC2_ID AND L.REC1_ID=" & FinishRecID
            SQL = SQL & " UNION SELECT L.POS, P.PROCESS_NAME, P.PROCESS_NOTES, P.NOTES, P.PROCESS_TYPE, L.REC1_ID, L.REC2_ID, L.LINK_TYPE, L.ID, P.FREEFORM, P.SUBCON, P.SC_ID, " & _
                  " P.BOOKING, P.PMIN, P.PPER " & _
                  " FROM PROCESSES P, LINK_TABLE L WHERE  L.LINK_TYPE='SPECIFICATION'   AND P.REC_ID=L.REC2_ID AND L.REC1_ID=" & SpecRecID

            SQL = SQL & " UNION SELECT L.POS, P.PROCESS_NAME, L.NOTES, P.NOTES, P.PROCESS_TYPE, L.REC1_ID, L.REC2_ID, L.LINK_TYPE, L.ID, P.FREEFORM, P.SUBCON, P.SC_ID, " & _
                  " P.BOOKING, P.PMIN, P.PPER " & _
                  " FROM PROCESSES P, LINK_TABLE L WHERE  L.LINK_TYPE='JOB'  AND P.REC_ID=L.REC2_ID AND L.REC1_ID=" & LastOrThisJobRecID & " ORDER BY L.POS"
        End If


        Dim MyConnection As New OleDbConnection
        Dim MyDataAdapter As New OleDbDataAdapter
        Dim MyDataTable As New DataTable
        MyConnection.ConnectionString = ValdaviaDBCS
        MyDataAdapter = New OleDbDataAdapter(SQL, MyConnection)
        MyDataAdapter.Fill(MyDataTable)

        ' A frozen finish locks the process details tab and shows the frozen label.
        If FrozenProcess Then
            tabProcessDetails.Enabled = False
            lblFrozenProcess.Visible = True
        Else
            tabProcessDetails.Enabled = True
            lblFrozenProcess.Visible = False
        End If


        For i = 0 To MyDataTable.Rows.Count - 1
            If i = 0 Then
                ' The first row's position is kept as the step size for the next position.
                ProPos = Val(MyDataTable.Rows(i).Item(0))
            End If

            If i = MyDataTable.Rows.Count - 1 Then
                ' The next position is the last position plus the first, as three digits; for
                ' example, first 10 and last 40 give "050". With no rows, txtPos keeps its
                ' previous value.
                txtPos.Text = Format(MyDataTable.Rows(i).Item(0) + ProPos, "000")
            End If

            If MyDataTable.Rows(i).Item(7) + "" = "JOB" Then
                dgvTreatments.Rows.Add(True, MyDataTable.Rows(i).Item(0), MyDataTable.Rows(i).Item(1) + "", MyDataTable.Rows(i).Item(2) + "", MyDataTable.Rows(i).Item(3) + "", MyDataTable.Rows(i).Item(4) + "", MyDataTable.Rows(i).Item(5), MyDataTable.Rows(i).Item(6), MyDataTable.Rows(i).Item(7) + "", MyDataTable.Rows(i).Item(8), MyDataTable.Rows(i).Item(9) + "", MyDataTable.Rows(i).Item(10), MyDataTable.Rows(i).Item(11), MyDataTable.Rows(i).Item(12), MyDataTable.Rows(i).Item(13), MyDataTable.Rows(i).Item(14))
            Else
                ' For finish and specification rows, REC1_ID is kept only for a frozen finish and
                ' is written as 0 otherwise.
                If FrozenProcess Then
                    dgvTreatments.Rows.Add(True, MyDataTable.Rows(i).Item(0), MyDataTable.Rows(i).Item(1) + "", MyDataTable.Rows(i).Item(2) + "", MyDataTable.Rows(i).Item(3) + "", MyDataTable.Rows(i).Item(4) + "", MyDataTable.Rows(i).Item(5), MyDataTable.Rows(i).Item(6), MyDataTable.Rows(i).Item(7) + "", MyDataTable.Rows(i).Item(8), MyDataTable.Rows(i).Item(9) + "", MyDataTable.Rows(i).Item(10), MyDataTable.Rows(i).Item(11), MyDataTable.Rows(i).Item(12), MyDataTable.Rows(i).Item(13), MyDataTable.Rows(i).Item(14))
                Else
                    dgvTreatments.Rows.Add(True, MyDataTable.Rows(i).Item(0), MyDataTable.Rows(i).Item(1) + "", MyDataTable.Rows(i).Item(2) + "", MyDataTable.Rows(i).Item(3) + "", MyDataTable.Rows(i).Item(4) + "", 0, MyDataTable.Rows(i).Item(6), MyDataTable.Rows(i).Item(7) + "", MyDataTable.Rows(i).Item(8), MyDataTable.Rows(i).Item(9) + "", MyDataTable.Rows(i).Item(10), MyDataTable.Rows(i).Item(11), MyDataTable.Rows(i).Item(12), MyDataTable.Rows(i).Item(13), MyDataTable.Rows(i).Item(14))
                End If

            End If
        Next

        MyConnection.Close()
        MyConnection.Dispose()

        ' These follow the grid fill because they work from the newly loaded rows.
        GetPages()
        RefreshProcesses()

        If HighLightProcessList Then
            HighlightProcesses()
        End If

        If UseSubConOps Then
            SubConOps()
        End If

    End Sub


    ''' <summary>
    ''' Looks up the customer by name and copies account, contact, address, credit and flag values
    ''' into the form. The name is compared in lower case on both sides, so the match ignores case.
    ''' </summary>
    Private Sub GetCustomerRecID()

        ' Reset so it stays 0 when no customer matches.
        DlbClkCustomer = 0

        SQL = "SELECT REC_ID, ACC_REF, NOTES, MAIN_EMAIL, MIN_ORDER_CHARGE, CERT_REQ, OTHER_REF, SETTINGS_STRING, CREDIT_TERMS, " & _
                " CREDIT_LIMIT, BALANCE, ON_STOP, NADCAP, " & _
                " MAIN_ADD1, MAIN_ADD2, MAIN_ADD3, MAIN_TOWN, MAIN_COUNTY, MAIN_CODE, MAIN_COUNTRY, ACC_TYPE, ID, ACC_CRITERIA " & _
                " FROM COMPANIES WHERE COMPANY_TYPE='CUSTOMER' " & _
               " AND LCASE(COMPANY_NAME)=?"

        Dim MyConnection As New OleDbConnection
        Dim MyDataAdapter As New OleDbDataAdapter
        Dim MyDataTable As New DataTable
        MyConnection.ConnectionString = ValdaviaDBCS
        MyDataAdapter = New OleDbDataAdapter(SQL, MyConnection)
        ' OLE DB binds the "?" placeholder by position, so the parameter name itself is not used
        ' for matching.
        MyDataAdapter.SelectCommand.Parameters.AddWithValue("@CompanyName", LCase(txtCustomer.Text))
        MyDataAdapter.Fill(MyDataTable)

        If MyDataTable.Rows.Count > 0 Then
            txtCustomer.BackColor = Color.Honeydew
            CoyRecID = MyDataTable.Rows(0).Item(0)
            txtCustomerAccNo.Text = MyDataTable.Rows(0).Item(1) + ""
            txtCustomerNotes.Text = MyDataTable.Rows(0).Item(2) + ""

            CustomerEmail = MyDataTable.Rows(0).Item(3) + ""

            txtMinCharge.Text = Format(MyDataTable.Rows(0).Item(4), "0.00")
            ' Address fields go into slots 1 to 7 of CustomerAddress; slot 0 is not written here.
            CustomerAddress(1) = MyDataTable.Rows(0).Item(13) + ""
            CustomerAddress(2) = MyDataTable.Rows(0).Item(14) + ""
            CustomerAddress(3) = MyDataTable.Rows(0).Item(15) + ""
            CustomerAddress(4) = MyDataTable.Rows(0).Item(16) + ""
            CustomerAddress(5) = MyDataTable.Rows(0).Item(17) + ""
            CustomerAddress(6) = MyDataTable.Rows(0).Item(18) + ""
            CustomerAddress(7) = MyDataTable.Rows(0).Item(19) + ""
            txtAccType.Text = MyDataTable.Rows(0).Item(20) + ""
            DlbClkCustomer = MyDataTable.Rows(0).Item(21)
            AccCriteria = MyDataTable.Rows(0).Item(22) + ""

            ' Any exception while formatting the credit limit, for example on an empty database
            ' value, falls back to "0.00".
            Try
                txtCreditLimit.Text = Format(MyDataTable.Rows(0).Item(9), "0.00")
            Catch ex As Exception
                txtCreditLimit.Text = "0.00"
            End Try
            Try
                txtBalance.Text = Format(MyDataTable.Rows(0).Item(10), "0.00")
            Catch ex As Exception
                txtBalance.Text = "0.00"
            End Try
            ' A customer on stop starts the status timer; in this code the timer is stopped only
            ' by CalculateCredit when credit is not exceeded.
            If MyDataTable.Rows(0).Item(11) = 1 Then
                CustomerOnStop = True
                tmrStatus.Enabled = True
            Else
                CustomerOnStop = False
            End If
            If MyDataTable.Rows(0).Item(12) = 1 Then
                lblNadcap.Visible = True
                ' The card format is switched between Nadcap and commercial only when the format
                ' box is visible and NadComFormat is set.
                If cboFormat.Visible And NadComFormat Then
                    cboFormat.Text = "Nadcap jobcard"
                End If
            Else
                lblNadcap.Visible = False
                If cboFormat.Visible And NadComFormat Then
                    cboFormat.Text = "Commercial Jobcard"
                End If
            End If
            lblOnStop.Visible = CustomerOnStop

            ' The certificate box follows CERT_REQ only when GetCustomerCofCStatus is 0, so
            ' otherwise a state chosen elsewhere is kept.
            If GetCustomerCofCStatus = 0 Then
                If MyDataTable.Rows(0).Item(5) > 0 Then

                    chkCertificate.Checked = True
                Else
                    chkCertificate.Checked = False
                End If

            End If

            OtherRef = MyDataTable.Rows(0).Item(6) + ""
            CoySettingsString = MyDataTable.Rows(0).Item(7) + ""

            CreditTerms = MyDataTable.Rows(0).Item(8) + ""

        Else
            ' When no customer matches, only these fields are cleared; credit limit, balance,
            ' account type, email and the on-stop and Nadcap labels keep their earlier values.
            CoyRecID = 0
            txtCustomerNotes.Text = ""
            txtCustomerAccNo.Text = ""
            CoySettingsString = ""
            OtherRef = ""
            txtMinCharge.Text = "0.00"
            CreditTerms = ""
        End If

        MyConnection.Close()
        MyConnection.Dispose()


        CustomerNotes()

        ' Available credit is worked out only for customers with a positive limit.
        If Val(txtCreditLimit.Text) > 0 Then
            CalculateCredit()
        End If

        GetCustAtts()

    End Sub

    ''' <summary>
    ''' Collects the emails of the customer's order contacts and replaces CustomerEmail with them.
    ''' Each address is followed by "; ", so two contacts give the first address, "; ", the second,
    ''' then a trailing "; ".
    ''' </summary>
    Private Sub GetEmailContacts()

        Dim EmailAddress As String = ""

        SQL = "SELECT EMAIL FROM CONTACTS " &
                " WHERE COY_TYPE='CUSTOMER' AND COY_ID=" & CoyRecID &
                "  AND ORDCON=1 "

        Dim EmailConnection As New OleDbConnection
        Dim EmailDataAdapter As New OleDbDataAdapter
        Dim EmailDataTable As New DataTable
        EmailConnection.ConnectionString = ValdaviaDBCS
        EmailDataAdapter = New OleDbDataAdapter(SQL, EmailConnection)
        EmailDataAdapter.Fill(EmailDataTable)

        For i = 0 To EmailDataTable.Rows.Count - 1
            EmailAddress = EmailAddress & EmailDataTable.Rows(i).Item(0) & "; "
        Next

        EmailConnection.Close()
        EmailConnection.Dispose()

        ' With no order contacts, CustomerEmail keeps the main email read by GetCustomerRecID.
        If EmailAddress <> "" Then
            CustomerEmail = EmailAddress
        End If

    End Sub

    ''' <summary>
    ''' Works out remaining credit as the limit minus the balance, the current job value and the
    ''' order value, and flags an overrun. For example, limit 1000, balance 600, job 250 and order
    ''' 200 give -50, shown in red on pink. Val reads only the leading number, so the text boxes
    ''' must hold plain numbers with no thousands separators.
    ''' </summary>
    Private Sub CalculateCredit()

        Dim CreditLimit As Single = Val(txtCreditLimit.Text)
        Dim Balance As Single = Val(txtBalance.Text)
        Dim JobValue As Single = Val(txtJobValue.Text)
        Dim OrderValue As Single = Val(txtOrderValue.Text)

        Dim Available As Single = (CreditLimit - (Balance + JobValue + OrderValue))

        txtAvailable.Text = Format(Available, "0.00##")


        If Available < 0 Then
            txtAvailable.ForeColor = Color.Red
            txtAvailable.BackColor = Color.Pink
        Else
            txtAvailable.ForeColor = Color.Black
            txtAvailable.BackColor = Color.White
            ' The on-stop status timer is switched off only when credit is not exceeded.
            tmrStatus.Enabled = False
        End If

        ' The accounts password panel appears only when credit is exceeded, an accounts password
        ' is set and the typed password does not match it.
        If Available < 0 And Not AccountsPassword = "" And Not txtAccountsPassword.Text = AccountsPassword Then
            pnlAccountsPassword.Visible = True
        Else
            pnlAccountsPassword.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Rereads the limit, balance and on-stop flag for CoyRecID and recalculates available credit.
    ''' A local SQL variable is declared, so the form's shared SQL text is left unchanged.
    ''' </summary>
    Private Sub GetCustomerCredit()

        Dim SQL As String = "SELECT CREDIT_LIMIT, BALANCE, ON_STOP FROM COMPANIES " &
              " WHERE COMPANY_TYPE='CUSTOMER' AND REC_ID=" & CoyRecID
        Dim CreditConnection As New OleDbConnection
        Dim CreditDataAdapter As New OleDbDataAdapter
        Dim CreditDataTable As New DataTable
        CreditConnection.ConnectionString = ValdaviaDBCS
        CreditDataAdapter = New OleDbDataAdapter(SQL, CreditConnection)
        CreditDataAdapter.Fill(CreditDataTable)


        If CreditDataTable.Rows.Count > 0 Then

            Try
                txtCreditLimit.Text = CreditDataTable.Rows(0).Item(0)
            Catch ex As Exception
                txtCreditLimit.Text = "0.00"
            End Try
            Try
                txtBalance.Text = CreditDataTable.Rows(0).Item(1)
            Catch ex As Exception
                txtBalance.Text = "0.00"
            End Try
            If CreditDataTable.Rows(0).Item(2) = 1 Then
                CustomerOnStop = True
                tmrStatus.Enabled = True
            Else
                CustomerOnStop = False
            End If
            lblOnStop.Visible = CustomerOnStop

            ' The raw database values are parsed with Val and reformatted to two to four decimals
            ' before CalculateCredit reads them.
            txtBalance.Text = Format(Val(txtBalance.Text), "0.00##")
            txtCreditLimit.Text = Format(Val(txtCreditLimit.Text), "0.00##")
        End If

        CreditConnection.Close()
        CreditConnection.Dispose()


        ' Recalculation is skipped in edit mode.
        If Val(txtCreditLimit.Text) > 0 And Not EditMode Then
            CalculateCredit()
        End If

    End Sub


    ''' <summary>
    ''' Finds the finish whose name and description, joined by one space and lowercased, equal the
    ''' lowercased finish text, and records its ID, free-form text, frozen state and RoHS flag.
    ''' </summary>
    Private Sub GetFinishRecID()

        ' Reset first so an unmatched finish is never treated as frozen.
        FrozenProcess = False

        SQL = "SELECT REC_ID, FREEFORM, FINISH_TYPE, ROHS FROM FINISH" &
              " WHERE  LCASE(FINISH) & ' ' & LCASE(FINISH_DESC)=?"

        Dim FinishConnection As New OleDbConnection
        Dim FinishDataAdapter As New OleDbDataAdapter
        Dim FinishDataTable As New DataTable
        FinishConnection.ConnectionString = ValdaviaDBCS
        FinishDataAdapter = New OleDbDataAdapter(SQL, FinishConnection)
        FinishDataAdapter.SelectCommand.Parameters.AddWithValue("@Finish", LCase(txtFinish.Text))
        FinishDataAdapter.Fill(FinishDataTable)

        If FinishDataTable.Rows.Count > 0 Then
            FinishRecID = FinishDataTable.Rows(0).Item(0)
            FinishFreeForm = FinishDataTable.Rows(0).Item(1) + ""

            If FinishDataTable.Rows(0)(2) + "" = "FROZEN PROCESS" Then FrozenProcess = True Else FrozenProcess = False

            ' A RoHS finish only ever ticks the box; a non-RoHS finish leaves it as it was.
            If FinishDataTable.Rows(0)(3) = 1 Then
                chkRoHS.Checked = True
            End If
        Else
            FinishFreeForm = ""
            FinishRecID = 0
        End If

        FinishConnection.Close()
        FinishConnection.Dispose()
        ' The Nadcap free-form box shows the finish text, a new line, then SpecFreeForm, so an
        ' unmatched finish leaves only the specification text after a blank first line.
        txtNadcapFreeForm.Text = FinishFreeForm & vbNewLine & SpecFreeForm
    End Sub


End Class
