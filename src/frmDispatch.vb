' Builds delivery dispatches: it lists customers that still have undispatched batches, and picking
' one loads that customer's open batches, delivery addresses and account details into the form.
' Load sets which controls show from settings held in modValdavia, fills the customer grid and
' starts tmrLoad. Each data method opens its own OleDb connection with modValdavia.ValdaviaDBCS,
' fills a DataTable from the shared SQL string and then closes the connection. Methods pass
' selection state through shared values such as CoyRecID, DispatchAddID, DefaultAddress and
' DispatchRecID. CustomerSelected sets CoyRecID and DefaultAddress, which GetBatches, GetAddresses
' and ChangeToDefaultAddress then read, so it has to run before them.
Partial Public Class frmDispatch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set from the ON_STOP cell of the chosen customer row, where 1 gives True; CustomerSelected
    ''' reads it at once to decide whether to warn or to reset the dispatch.
    ''' </summary>
    Private CustomerOnStop As Boolean
    ''' <summary>
    ''' Lower date bound for both the dispatched list and the dispatch method list; Load starts it
    ''' one month before today, and each refresh takes it from dtpDispatchedSinceDate.
    ''' </summary>
    Private DispatchedSinceDate As Date
    ''' <summary>
    ''' Extra SQL condition appended to both halves of the dispatched UNION query; it is empty when
    ''' Show All is ticked, so no date filter applies then.
    ''' </summary>
    Private DispatchedWhere As String

    Friend WithEvents colSettings As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMainEmail As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colStrapLine As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colAccType As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colOnStop As System.Windows.Forms.DataGridViewTextBoxColumn

    Private Sub WritePDFini()

    End Sub

    Private Sub frmDispatch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblDateFormat.Text = UCase(SDF)
        Me.Top = 0
        Me.Left = 0

        ' AddMonths(-1) keeps the day of the month unless the earlier month is shorter, in which
        ' case it uses that month's last day; the 31st of a month that follows a 30-day month
        ' gives the 30th.
        DispatchedSinceDate = Now.Date.AddMonths(-1)
        dtpDispatchedSinceDate.Value = DispatchedSinceDate

        ' Only a setting of exactly 1 pre-ticks printing two copies; any other value leaves the
        ' box unticked.
        If modValdavia.DefaultPrint2DeliveryNotes = 1 Then
            chkPrint2Copies.Checked = True
        Else
            chkPrint2Copies.Checked = False
        End If

        ' The customer grid is filled here, before the address grid is given its handle and before
        ' the other controls are configured.
        Call GetCustomers()

        ' Under Mono a grid bound before its handle exists rebuilds its columns when it is first
        ' shown, losing the hidden columns set in code, so the address grid gets its handle first.
        Dim GridHandle As IntPtr = dgvAddresses.Handle

        ' RefreshDispatched assigns the same DocumentChar to txtDC again, so the two places stay
        ' in step.
        txtDC.Text = modValdavia.DocumentChar

        ' The PDF email button, the FAO list and the email label are shown or hidden together, and
        ' only a CanPDFAttach value of 1 shows them.
        If modValdavia.CanPDFAttach = 1 Then
            btnEmailPDF.Visible = True
            cboFAO.Visible = True
            lblEmail.Visible = True
        Else
            btnEmailPDF.Visible = False
            cboFAO.Visible = False
            lblEmail.Visible = False
        End If

        ' Timer ticks are raised through the message loop, so the timer's handler cannot run until
        ' this Load handler has returned.
        tmrLoad.Enabled = True

        ' The multi delivery note option follows MultiDocBatchPrint, but the next test hides it
        ' whenever DelRef is on, so it never shows alongside the delivery reference box.
        chkMultiDeliveryNotes.Visible = modValdavia.MultiDocBatchPrint

        If (modValdavia.DelRef = True) Then
            chkMultiDeliveryNotes.Visible = False
        End If

        txtDelRef.Visible = modValdavia.DelRef
        lblDelRef.Visible = modValdavia.DelRef


        ' Assigning Now to Text converts the date and time to a string in the current culture's
        ' general format.
        txtDeliveryDate.Text = Now

        ' With LockDates set the delivery date box is disabled, so the user cannot change the date
        ' that was filled in.
        If LockDates = True Then
            txtDeliveryDate.Enabled = False
        Else
            txtDeliveryDate.Enabled = True
        End If

        ' OriginalDate keeps the delivery date text exactly as it was first shown to the user.
        OriginalDate = txtDeliveryDate.Text
        chkSubCon.Visible = modValdavia.UseSubConOps

    End Sub

    ''' <summary>
    ''' The next dispatch number is one more than the highest REC_ID in DISPATCHED; a highest value
    ''' of 41 gives 42, which is shown as 00042.
    ''' </summary>
    Private Sub GetDispatchNo()
        Dim loDatAdapt As OleDb.OleDbDataAdapter
        Dim loDataTab As DataTable
        Dim loConn As OleDb.OleDbConnection

        SQL = "SELECT MAX(REC_ID) FROM DISPATCHED"

        loConn = New OleDb.OleDbConnection
        loDatAdapt = New OleDb.OleDbDataAdapter
        loDataTab = New DataTable

        loConn.ConnectionString = modValdavia.ValdaviaDBCS
        loConn.Open()

        loDatAdapt = New System.Data.OleDb.OleDbDataAdapter(SQL, loConn)
        loDatAdapt.Fill(loDataTab)
        ' MAX without GROUP BY returns one row even on an empty table, holding Null, so the Null
        ' branch covers the empty table and yields 1.
        If loDataTab.Rows(0)(0) Is DBNull.Value Then
            DispatchNo = 1
        ElseIf loDataTab.Rows.Count > 0 Then
            DispatchNo = loDataTab.Rows(0)(0) + 1
        Else
            DispatchNo = 1
        End If
        loConn.Close()
        loConn.Dispose()

        txtDeliveryNo.Text = Format(DispatchNo, "00000")

    End Sub

    ''' <summary>
    ''' Rebuilds dgvDispatched as the UNION of dispatches to customers and dispatches to suppliers,
    ''' then hides and sizes its columns by their position in the select list.
    ''' </summary>
    Private Sub RefreshDispatched()
        Dim loConn As OleDb.OleDbConnection
        Dim loDataTab As DataTable
        Dim loDatAdapt As OleDb.OleDbDataAdapter

        DispatchedSinceDate = dtpDispatchedSinceDate.Value

        If chkShowAll.Checked = True Then
            DispatchedWhere = ""
        Else
            ' The date is written month first with the invariant culture inside # delimiters, so
            ' the literal is read the same way on any machine locale setting.
            DispatchedWhere = " AND D.DEL_DATE>= FORMAT(#" & DispatchedSinceDate.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#,'MM/dd/yyyy')"
        End If

        ' Customer half, joined on COY_ID to the company REC_ID; PRINTED 0 shows NO and any other
        ' value YES, while EMAILED 2 shows N/A, 1 shows YES and anything else NO.
        SQL = "SELECT D.REC_ID, FORMAT(D.DEL_NO,'00000') AS 'DEL NO', D.DEL_REF AS 'DEL REF', " &
            "D.DEL_DATE, C.COMPANY_NAME,  D.METHOD, D.NOTES, D.ADDRESS_ID, D.DITS, IIF(D.PRINTED=0,'NO','YES') AS 'PRINTED', SC_ID, IIF(D.EMAILED=2,'N/A',IIF(D.EMAILED=1,'YES','NO')) AS 'EMAILED' " &
            " FROM DISPATCHED D, COMPANIES C " &
            " WHERE D.COY_ID=C.REC_ID AND C.COMPANY_TYPE='CUSTOMER' " & DispatchedWhere

        ' Supplier half, joined on SC_ID to the company ID; UNION drops duplicate rows, and the
        ' ORDER BY sorts the whole result so the newest REC_ID comes first.
        SQL = SQL & " UNION SELECT D.REC_ID, FORMAT(D.DEL_NO,'00000') AS 'DEL NO', D.DEL_REF AS 'DEL REF', " &
            "D.DEL_DATE, C.COMPANY_NAME,  D.METHOD, D.NOTES, D.ADDRESS_ID, D.DITS, IIF(D.PRINTED=0,'NO','YES') AS 'PRINTED', SC_ID, IIF(D.EMAILED=2,'N/A',IIF(D.EMAILED=1,'YES','NO')) AS 'EMAILED' " &
            " FROM DISPATCHED D, COMPANIES C " &
            " WHERE D.SC_ID=C.ID AND C.COMPANY_TYPE='SUPPLIER' " & DispatchedWhere & " ORDER BY D.REC_ID DESC "

        loConn = New OleDb.OleDbConnection
        loDatAdapt = New OleDb.OleDbDataAdapter
        loDataTab = New DataTable

        loConn.ConnectionString = modValdavia.ValdaviaDBCS
        loConn.Open()

        loDatAdapt = New OleDb.OleDbDataAdapter(SQL, loConn)
        loDatAdapt.Fill(loDataTab)
        dgvDispatched.DataSource = loDataTab

        loConn.Close()
        loConn.Dispose()

        ' Indexes follow the select list: REC_ID, ADDRESS_ID, DITS and SC_ID are hidden, and DEL
        ' REF shows only when DelRef is on; reordering the query columns needs these indexes
        ' changed too.
        dgvDispatched.Columns(0).Visible = False
        dgvDispatched.Columns(1).Width = 60
        dgvDispatched.Columns(2).Width = 100
        If modValdavia.DelRef = True Then
            dgvDispatched.Columns(2).Visible = True
        Else
            dgvDispatched.Columns(2).Visible = False
        End If
        dgvDispatched.Columns(3).Width = 75
        dgvDispatched.Columns(4).Width = 200
        dgvDispatched.Columns(5).Width = 175
        dgvDispatched.Columns(6).Width = 275
        dgvDispatched.Columns(7).Visible = False
        dgvDispatched.Columns(8).Visible = False
        dgvDispatched.Columns(9).Width = 60
        dgvDispatched.Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        ' Both add buttons stay disabled until a customer is picked again, because
        ' CustomerSelected is what turns them back on.
        btnAddAllBatches.Enabled = False
        btnAddUpdateDispatch.Enabled = False

        dgvDispatched.Columns(10).Visible = False
        dgvDispatched.Columns(11).Width = 60
        dgvDispatched.Columns(11).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        ' The method list is reloaded with the same since-date that this refresh has just used.
        GetDispatchMethods()

        txtDC.Text = modValdavia.DocumentChar

    End Sub


    Private Sub GetMDBatches()

    End Sub
    ''' <summary>
    ''' Refills dgvBatches with open batches on sales orders, meaning quantity above zero, JOB_BATCH
    ''' 0 and DISPATCH_ID 0, and marks rows that are on hold.
    ''' </summary>
    Private Sub GetBatches()
        Dim loConn As OleDb.OleDbConnection
        Dim loDataTab As DataTable
        Dim loDatAdapt As OleDb.OleDbDataAdapter
        Dim iLoop As Integer

        dgvBatches.Rows.Clear()
        lblOnHold.Visible = False

        If chkMultiDeliveryNotes.Checked = True Then
            ' In multi delivery note mode the query is not limited to one customer, column 25
            ' holds J.ID instead of the expiry date, and the rows come back unsorted.
            SQL = "SELECT B.REC_ID, B.BATCH_NO, B.BATCH_DATE, B.BATCH_QTY, J.UNITS, " &
            " P.PART_NO, P.PART_NAME, J.MJC, O.ORDER_NO, O.ORDER_DATE, J.BATCH_NO, " &
            " F.FINISH, F.FINISH_DESC, " &
            " S.SPECIFICATION, B.PACKED, B.BATCH_TEXT1, B.BATCH_TEXT2, B.DISPATCH_ID, " &
            " J.TEXT_LINE1, J.TEXT_LINE2, J.TEXT_LINE3, J.TEXT_LINE4, J.TEXT_LINE5, J.TEXT_LINE6, " &
            " IIF(J.COFC>0,IIF(B.CERT_ID>0,FORMAT(B.CERT_ID,'00000'),'NO'),'NA'), J.ID, J.PART_ISS, J.ON_HOLD, " &
            "J.PRIORITY_TEXT, J.DELAYED " &
            " FROM SPECIFICATIONS S, PARTS P, JOBS J, BATCH B, FINISH F, ORDERS O " &
            " WHERE B.JOB_ID=J.REC_ID AND J.PART_ID=P.REC_ID AND J.FINISH_ID=F.REC_ID " &
            " AND J.SPECIFICATION_ID=S.REC_ID  " &
            " AND B.BATCH_QTY>0 AND B.JOB_BATCH=0 AND B.DISPATCH_ID=0 " &
            " AND J.ORDER_ID=O.REC_ID AND O.ORDER_TYPE='SALES' "
        Else
            ' The IIF column gives NA when the job has no COFC, NO when no certificate exists yet,
            ' and otherwise the certificate id padded to five digits, so 7 becomes 00007; the
            ' expiry date is formatted with SDF.
            SQL = "SELECT B.REC_ID, B.BATCH_NO, B.BATCH_DATE, B.BATCH_QTY, J.UNITS, " &
            " P.PART_NO, P.PART_NAME, J.MJC, O.ORDER_NO, O.ORDER_DATE, J.BATCH_NO, " &
            " F.FINISH, F.FINISH_DESC, " &
            " S.SPECIFICATION, B.PACKED, B.BATCH_TEXT1, B.BATCH_TEXT2, B.DISPATCH_ID, " &
            " J.TEXT_LINE1, J.TEXT_LINE2, J.TEXT_LINE3, J.TEXT_LINE4, J.TEXT_LINE5, J.TEXT_LINE6, " &
            " IIF(J.COFC>0,IIF(B.CERT_ID>0,FORMAT(B.CERT_ID,'00000'),'NO'),'NA'), format(B.EXP_DATE,'" & SDF & "'), J.PART_ISS, J.ON_HOLD, " &
            "J.PRIORITY_TEXT, J.DELAYED " &
            " FROM SPECIFICATIONS S, PARTS P, JOBS J, BATCH B, FINISH F, ORDERS O " &
            " WHERE B.JOB_ID=J.REC_ID AND J.PART_ID=P.REC_ID AND J.FINISH_ID=F.REC_ID " &
            " AND J.SPECIFICATION_ID=S.REC_ID  " &
            " AND B.BATCH_QTY>0 AND B.JOB_BATCH=0 AND B.DISPATCH_ID=0" &
            " AND J.COY_ID=" & CoyRecID &
            " AND J.ORDER_ID=O.REC_ID AND O.ORDER_TYPE='SALES' "


            ' Sorting by J.ID applies only in single-customer mode, because it is appended inside
            ' this branch.
            SQL = SQL & " ORDER BY J.ID"

        End If

        loConn = New OleDb.OleDbConnection
        loDatAdapt = New OleDb.OleDbDataAdapter
        loDataTab = New DataTable

        loConn.ConnectionString = modValdavia.ValdaviaDBCS
        loConn.Open()

        loDatAdapt = New OleDb.OleDbDataAdapter(SQL, loConn)
        loDatAdapt.Fill(loDataTab)

        For iLoop = 0 To loDataTab.Rows.Count - 1
            ' The leading "0" fills the selection cell, so query column n lands in grid column
            ' n+1; for example, ON_HOLD in query column 27 lands in grid column 28.
            dgvBatches.Rows.Add("0",
                                loDataTab.Rows(iLoop)(0),
                                loDataTab.Rows(iLoop)(1),
                                loDataTab.Rows(iLoop)(2),
                                loDataTab.Rows(iLoop)(3),
                                loDataTab.Rows(iLoop)(4),
                                loDataTab.Rows(iLoop)(5),
                                loDataTab.Rows(iLoop)(6),
                                loDataTab.Rows(iLoop)(7),
                                loDataTab.Rows(iLoop)(8),
                                loDataTab.Rows(iLoop)(9),
                                loDataTab.Rows(iLoop)(10),
                                loDataTab.Rows(iLoop)(11),
                                loDataTab.Rows(iLoop)(12),
                                loDataTab.Rows(iLoop)(13),
                                loDataTab.Rows(iLoop)(14),
                                loDataTab.Rows(iLoop)(15),
                                loDataTab.Rows(iLoop)(16),
                                loDataTab.Rows(iLoop)(17),
                                loDataTab.Rows(iLoop)(18),
                                loDataTab.Rows(iLoop)(19),
                                loDataTab.Rows(iLoop)(20),
                                loDataTab.Rows(iLoop)(21),
                                loDataTab.Rows(iLoop)(22),
                                loDataTab.Rows(iLoop)(23),
                                loDataTab.Rows(iLoop)(24),
                                loDataTab.Rows(iLoop)(25),
                                loDataTab.Rows(iLoop)(26),
                                loDataTab.Rows(iLoop)(27),
                                loDataTab.Rows(iLoop)(28),
                                loDataTab.Rows(iLoop)(29))


            ' Batches whose job has ON_HOLD set to 1 are drawn in red, and a single such row is
            ' enough to show lblOnHold.
            If loDataTab.Rows(iLoop)(27) = 1 Then
                dgvBatches.Rows(iLoop).DefaultCellStyle.ForeColor = Color.Red
                lblOnHold.Visible = True
            Else
                dgvBatches.Rows(iLoop).DefaultCellStyle.ForeColor = Color.Black
            End If

        Next

        loConn.Close()
        loConn.Dispose()

        ' Grid column 1 holds the batch REC_ID and is hidden; grid column 8 holds J.MJC and is
        ' shown only when MJCMode is 1.
        dgvBatches.Columns(1).Visible = False
        dgvBatches.Columns(2).Width = 90
        dgvBatches.Columns(3).Width = 80
        dgvBatches.Columns(4).Width = 50
        dgvBatches.Columns(5).Width = 80
        dgvBatches.Columns(6).Width = 100
        dgvBatches.Columns(8).Width = 60
        dgvBatches.Columns(9).Width = 70
        dgvBatches.Columns(10).Width = 80

        If modValdavia.MJCMode = 1 Then
            dgvBatches.Columns(8).Visible = True
        Else
            dgvBatches.Columns(8).Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Lists customers that have at least one open batch; the join yields one row per batch, and
    ''' DISTINCT on the whole row folds these back to one per customer.
    ''' </summary>
    Private Sub GetCustomers()
        Dim loConn As OleDb.OleDbConnection
        Dim loDataTab As DataTable
        Dim loDatAdapt As OleDb.OleDbDataAdapter
        Dim iLoop As Integer

        dgvCustomers.Rows.Clear()

        ' MID counts from 1, so customers whose SETTINGS_STRING has '1' as its seventh character
        ' are left out; the constant 0 fills grid column 1, and CustomerSelected reads cells 0 to
        ' 16 in this order.
        SQL = "SELECT DISTINCT(C.REC_ID),0, C.COMPANY_NAME, C.ACC_REF, C.MAIN_ADD1, C.MAIN_ADD2, " &
            " C.MAIN_ADD3, C.MAIN_TOWN, C.MAIN_COUNTY, C.MAIN_CODE, C.MAIN_COUNTRY, C.NOTES, C.SETTINGS_STRING, C.MAIN_EMAIL, C.STRAPLINE, C.ACC_TYPE, C.ON_STOP " &
            " FROM COMPANIES C, BATCH B, JOBS J " &
            " WHERE  J.COY_ID=C.REC_ID " &
            " AND C.COMPANY_TYPE='CUSTOMER' AND B.DISPATCH_ID=0 AND B.JOB_BATCH=0 AND B.JOB_ID=J.REC_ID " &
            " AND B.BATCH_QTY>0 AND MID(C.SETTINGS_STRING,7,1)<>'1' " &
            " ORDER BY C.COMPANY_NAME"

        loConn = New OleDb.OleDbConnection
        loDatAdapt = New OleDb.OleDbDataAdapter
        loDataTab = New DataTable

        loConn.ConnectionString = modValdavia.ValdaviaDBCS
        loConn.Open()

        loDatAdapt = New OleDb.OleDbDataAdapter(SQL, loConn)
        loDatAdapt.Fill(loDataTab)

        For iLoop = 0 To loDataTab.Rows.Count - 1
            dgvCustomers.Rows.Add(loDataTab.Rows(iLoop)(0),
                    loDataTab.Rows(iLoop)(1),
                    loDataTab.Rows(iLoop)(2),
                    loDataTab.Rows(iLoop)(3),
                    loDataTab.Rows(iLoop)(4),
                    loDataTab.Rows(iLoop)(5),
                    loDataTab.Rows(iLoop)(6),
                    loDataTab.Rows(iLoop)(7),
                    loDataTab.Rows(iLoop)(8),
                    loDataTab.Rows(iLoop)(9),
                    loDataTab.Rows(iLoop)(10),
                    loDataTab.Rows(iLoop)(11),
                    loDataTab.Rows(iLoop)(12),
                    loDataTab.Rows(iLoop)(13),
                    loDataTab.Rows(iLoop)(14),
                    loDataTab.Rows(iLoop)(15),
                    loDataTab.Rows(iLoop)(16))
        Next

        loConn.Close()
        loConn.Dispose()

    End Sub


    ''' <summary>
    ''' Fills cboMethod with every distinct, non-empty METHOD used on or after DispatchedSinceDate,
    ''' so the list follows the date from the last load or refresh.
    ''' </summary>
    Private Sub GetDispatchMethods()
        Dim loConn As OleDb.OleDbConnection
        Dim loDataTab As DataTable
        Dim loDatAdapt As OleDb.OleDbDataAdapter
        Dim iLoop As Integer

        cboMethod.Items.Clear()

        SQL = "SELECT DISTINCT(METHOD) FROM DISPATCHED WHERE LEN(METHOD)>0 AND DEL_DATE>= FORMAT(#" & DispatchedSinceDate.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#,'MM/dd/yyyy')"

        loConn = New OleDb.OleDbConnection
        loDatAdapt = New OleDb.OleDbDataAdapter
        loDataTab = New DataTable

        loConn.ConnectionString = modValdavia.ValdaviaDBCS
        loConn.Open()

        loDatAdapt = New OleDb.OleDbDataAdapter(SQL, loConn)
        loDatAdapt.Fill(loDataTab)
        For iLoop = 0 To loDataTab.Rows.Count - 1
            ' Appending an empty string turns a Null value into an empty string instead of failing
            ' the conversion.
            cboMethod.Items.Add(loDataTab.Rows(iLoop)(0) & "")
        Next

        loConn.Close()
        loConn.Dispose()

    End Sub

    ''' <summary>
    ''' Binds the chosen customer's delivery addresses to dgvAddresses; AddressSelected reads cell 0
    ''' as the address ID and cells 3 to 10 as company and address lines.
    ''' </summary>
    Private Sub GetAddresses()
        Dim loConn As OleDb.OleDbConnection
        Dim loDataTab As DataTable
        Dim loDatAdapt As OleDb.OleDbDataAdapter

        SQL = "SELECT ID, ADDRESS_TYPE, ADDRESS_NAME, COMPANY, ADD_L1, " &
    " ADD_L2, ADD_L3, TOWN, COUNTY, POST_CODE, COUNTRY, NOTES " &
    " FROM ADDRESSES WHERE COY_ID=" & CoyRecID

        loConn = New OleDb.OleDbConnection
        loDatAdapt = New OleDb.OleDbDataAdapter
        loDataTab = New DataTable

        loConn.ConnectionString = modValdavia.ValdaviaDBCS
        loConn.Open()

        loDatAdapt = New OleDb.OleDbDataAdapter(SQL, loConn)
        loDatAdapt.Fill(loDataTab)
        dgvAddresses.DataSource = loDataTab

        ' ID, ADDRESS_TYPE and ADDRESS_NAME are hidden but stay in the grid, so the cell indexes
        ' used by AddressSelected do not move.
        dgvAddresses.Columns(0).Visible = False
        dgvAddresses.Columns(1).Visible = False
        dgvAddresses.Columns(2).Visible = False

        loConn.Close()
        loConn.Dispose()
    End Sub
    ''' <summary>
    ''' Copies the current customer row into the form and into DefaultAddress(1 to 8), so
    ''' ChangeToDefaultAddress can bring the main address back later; the cell numbers match the
    ''' GetCustomers select list.
    ''' </summary>
    Private Sub CustomerSelected()
        If dgvCustomers.Rows.Count = 0 Then
            Exit Sub
        End If

        If dgvCustomers.CurrentRow.Cells(0).Value Is DBNull.Value Then
            Exit Sub
        End If


        CoyRecID = CInt(dgvCustomers.CurrentRow.Cells(0).Value)

        txtCompany.Text = dgvCustomers.CurrentRow.Cells(2).Value & ""
        txtCustomer.Text = dgvCustomers.CurrentRow.Cells(2).Value & ""

        txtAddLine1.Text = dgvCustomers.CurrentRow.Cells(4).Value & ""
        txtAddLine2.Text = dgvCustomers.CurrentRow.Cells(5).Value & ""
        txtAddLine3.Text = dgvCustomers.CurrentRow.Cells(6).Value & ""
        txtTown.Text = dgvCustomers.CurrentRow.Cells(7).Value & ""
        txtCounty.Text = dgvCustomers.CurrentRow.Cells(8).Value & ""
        txtPostCode.Text = dgvCustomers.CurrentRow.Cells(9).Value & ""
        txtCountry.Text = dgvCustomers.CurrentRow.Cells(10).Value & ""

        DefaultAddress(1) = dgvCustomers.CurrentRow.Cells(2).Value & ""

        DefaultAddress(2) = dgvCustomers.CurrentRow.Cells(4).Value & ""
        DefaultAddress(3) = dgvCustomers.CurrentRow.Cells(5).Value & ""
        DefaultAddress(4) = dgvCustomers.CurrentRow.Cells(6).Value & ""
        DefaultAddress(5) = dgvCustomers.CurrentRow.Cells(7).Value & ""
        DefaultAddress(6) = dgvCustomers.CurrentRow.Cells(8).Value & ""
        DefaultAddress(7) = dgvCustomers.CurrentRow.Cells(9).Value & ""
        DefaultAddress(8) = dgvCustomers.CurrentRow.Cells(10).Value & ""

        txtCustomerNotes.Text = dgvCustomers.CurrentRow.Cells(11).Value & ""
        CoySettingString = dgvCustomers.CurrentRow.Cells(12).Value & ""
        txtEmail.Text = dgvCustomers.CurrentRow.Cells(13).Value & ""
        txtStrapline.Text = dgvCustomers.CurrentRow.Cells(14).Value & ""
        txtAccNo.Text = dgvCustomers.CurrentRow.Cells(3).Value & ""
        txtAccType.Text = dgvCustomers.CurrentRow.Cells(15).Value & ""

        If dgvCustomers.CurrentRow.Cells(16).Value = 1 Then
            CustomerOnStop = True
        Else
            CustomerOnStop = False
        End If

        ' An address ID of 0 stands for the customer's main address, which has just been put into
        ' the address boxes.
        DispatchAddID = 0
        ' GetBatches and GetAddresses both filter on CoyRecID, so they have to come after it is
        ' set above.
        Call GetBatches()
        Call GetAddresses()
        btnAddAllBatches.Enabled = True
        btnAddUpdateDispatch.Enabled = True
        Call CustomerNotes()
        Call GetCustomerContacts()


        ' The strapline box and its checkbox show, and the checkbox is ticked, only when the
        ' customer has a strapline.
        If txtStrapline.Text = "" Then
            txtStrapline.Visible = False
            chkStrapline.Visible = False
            chkStrapline.Checked = False
        Else
            txtStrapline.Visible = True
            chkStrapline.Visible = True
            chkStrapline.Checked = True
        End If

        ' With WarnOnStop the user may carry on and only a No resets; without it the user is told
        ' and the dispatch is always reset.
        If CustomerOnStop = True Then
            If modValdavia.WarnOnStop = True Then
                If MsgBox("This customer is on stop! Are you sure you want to continue?", vbYesNo + vbQuestion, txtCustomer.Text & " on stop") = MsgBoxResult.No Then
                    ResetDispatch()
                End If
            Else
                MsgBox("This customer is on stop.", vbCritical, "STOP!")
                ResetDispatch()
            End If

        End If

    End Sub

    Private Sub OnStop()

    End Sub
    ''' <summary>
    ''' A blank company on the chosen address falls back to DefaultAddress(1), the customer's name,
    ''' while the other lines are copied as they are, even when they are empty.
    ''' </summary>
    Private Sub AddressSelected()
        If dgvAddresses.Rows.Count = 0 Then
            Exit Sub
        End If

        If dgvAddresses.CurrentRow.Cells(0).Value Is DBNull.Value Then
            Exit Sub
        End If

        DispatchAddID = CInt(dgvAddresses.CurrentRow.Cells(0).Value)

        If dgvAddresses.CurrentRow.Cells(3).Value & "" <> "" Then
            txtCompany.Text = dgvAddresses.CurrentRow.Cells(3).Value & ""
        Else
            txtCompany.Text = DefaultAddress(1)
        End If

        txtAddLine1.Text = dgvAddresses.CurrentRow.Cells(4).Value & ""
        txtAddLine2.Text = dgvAddresses.CurrentRow.Cells(5).Value & ""
        txtAddLine3.Text = dgvAddresses.CurrentRow.Cells(6).Value & ""
        txtTown.Text = dgvAddresses.CurrentRow.Cells(7).Value & ""
        txtCounty.Text = dgvAddresses.CurrentRow.Cells(8).Value & ""
        txtPostCode.Text = dgvAddresses.CurrentRow.Cells(9).Value & ""
        txtCountry.Text = dgvAddresses.CurrentRow.Cells(10).Value & ""

    End Sub

    ''' <summary>
    ''' Puts the main address saved by CustomerSelected back into the boxes and sets the address ID
    ''' to 0 to mark it as the main address.
    ''' </summary>
    Private Sub ChangeToDefaultAddress()
        DispatchAddID = 0

        txtCompany.Text = DefaultAddress(1)
        txtAddLine1.Text = DefaultAddress(2)
        txtAddLine2.Text = DefaultAddress(3)
        txtAddLine3.Text = DefaultAddress(4)
        txtTown.Text = DefaultAddress(5)
        txtCounty.Text = DefaultAddress(6)
        txtPostCode.Text = DefaultAddress(7)
        txtCountry.Text = DefaultAddress(8)

    End Sub

    ''' <summary>
    ''' In multi delivery note mode a click only enables the add buttons and loads no customer;
    ''' otherwise the buttons are disabled first, and CustomerSelected turns them on again.
    ''' </summary>
    Private Sub dgvCustomers_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvCustomers.CellContentClick
        If chkMultiDeliveryNotes.Checked = True Then
            btnAddUpdateDispatch.Enabled = True
            btnAddAllBatches.Enabled = True
            Exit Sub
        Else
            btnAddUpdateDispatch.Enabled = False
            btnAddAllBatches.Enabled = False
        End If


        If chkSubCon.Checked = False Then
            CustomerSelected()
        Else
            SubContractorSelected()

        End If

    End Sub

    Private Sub dgvCustomers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgvCustomers.Click

    End Sub

    Private Sub btnDefaultAddress_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDefaultAddress.Click
        Call ChangeToDefaultAddress()
    End Sub

    Private Sub dgvAddresses_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvAddresses.CellContentClick
        AddressSelected()

    End Sub

    Private Sub dgvAddresses_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgvAddresses.Click
        Call AddressSelected()

    End Sub

    ''' <summary>
    ''' Ticks every batch row except those whose grid column 28, the job's ON_HOLD flag, is 1; those
    ''' rows are unticked explicitly, then GetSelectedCount runs.
    ''' </summary>
    Private Sub btnAddAllBatches_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddAllBatches.Click
        Dim iLoop As Integer

        For iLoop = 0 To dgvBatches.Rows.Count - 1
            If dgvBatches.Rows(iLoop).Cells(28).Value = 1 Then
                dgvBatches.Rows(iLoop).Cells(0).Value = "0"
            Else
                dgvBatches.Rows(iLoop).Cells(0).Value = "1"
            End If
        Next
        Call GetSelectedCount()
    End Sub

    ''' <summary>
    ''' Records the REC_ID held in the hidden first column of the chosen dispatched row, and returns
    ''' early when the grid is empty or that cell is Null.
    ''' </summary>
    Private Sub DispatchedSelected()
        If dgvDispatched.Rows.Count = 0 Then
            Exit Sub
        End If

        If dgvDispatched.CurrentRow.Cells(0).Value Is DBNull.Value Then
            Exit Sub
        End If


        DispatchRecID = CLng(dgvDispatched.CurrentRow.Cells(0).Value)

    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        ' Asks first only when nothing has been printed, PrintNotification is 1, the add button is
        ' disabled and a customer is filled in; answering No keeps the form open.
        If Printed = False And modValdavia.PrintNotification = 1 And btnAddUpdateDispatch.Enabled = False And txtCustomer.Text <> "" Then

            If MsgBox("You have not printed this delivery note!" & vbCr & "Are you sure you want to continue?", vbYesNo + vbQuestion, "Print") = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        Me.Close()
        Me.Dispose()

    End Sub
End Class
