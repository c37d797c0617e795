''' <summary>
''' Reports invoice totals over a date range, grouped two ways. RefreshSales reads the matching
''' invoices once and feeds each row to AddTo, building a per-customer table and a per-month table.
''' It then binds sorted views of both to the grids and shows the overall total and count.
''' </summary>
Public Class frmSales

    Private Sub frmSales_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The default period runs from 1 January of the current year to today.
        dtpFrom.Value = New Date(Today.Year, 1, 1)
        dtpTo.Value = Today
        RefreshSales()
    End Sub

    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        RefreshSales()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Sums INV_VALUE of the invoices dated in the chosen period, by customer and by month. As in
    ''' frmInvoice's GetCustomerSales, credit notes are left out.
    ''' </summary>
    Private Sub RefreshSales()
        Dim SQL As String = "SELECT I.INV_DATE, C.COMPANY_NAME, I.INV_VALUE FROM INVOICES I, COMPANIES C " _
            & " WHERE I.COY_ID=C.REC_ID AND I.INV_TYPE<>'CREDIT NOTE' AND I.INV_DATE>=? AND I.INV_DATE<? "

        Dim cn As New OleDb.OleDbConnection
        Dim dt As New DataTable
        cn.ConnectionString = ValdaviaDBCS
        Dim da As New OleDb.OleDbDataAdapter(SQL, cn)
        da.SelectCommand.Parameters.Add(New OleDb.OleDbParameter("?", dtpFrom.Value.Date))
        ' The period includes the whole of its last day.
        da.SelectCommand.Parameters.Add(New OleDb.OleDbParameter("?", dtpTo.Value.Date.AddDays(1)))
        Try
            ' On failure dt stays empty, so both grids come up blank and the total shows 0.00 with
            ' 0 invoices.
            da.Fill(dt)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Sales")
        End Try
        cn.Close()
        cn.Dispose()

        Dim dtCustomers As New DataTable
        dtCustomers.Columns.Add("Customer", GetType(String))
        dtCustomers.Columns.Add("Invoices", GetType(Integer))
        dtCustomers.Columns.Add("Value", GetType(Double))
        Dim dtPeriods As New DataTable
        dtPeriods.Columns.Add("Month", GetType(String))
        dtPeriods.Columns.Add("Invoices", GetType(Integer))
        dtPeriods.Columns.Add("Value", GetType(Double))

        Dim Total As Double = 0
        For Each r As DataRow In dt.Rows
            Dim InvValue As Double = 0
            ' A null value adds 0, but the invoice is still counted.
            If Not IsDBNull(r("INV_VALUE")) Then InvValue = CDbl(r("INV_VALUE"))
            Total += InvValue
            AddTo(dtCustomers, r("COMPANY_NAME") & "", InvValue)
            ' Rows with no date are left out of the month table but stay in the customer table and
            ' the total; 15 March 2024 groups under "2024-03".
            If Not IsDBNull(r("INV_DATE")) Then AddTo(dtPeriods, Format(CDate(r("INV_DATE")), "yyyy-MM"), InvValue)
        Next

        dtCustomers.DefaultView.Sort = "Value DESC"
        ' The zero-padded year-month key sorts as text in date order.
        dtPeriods.DefaultView.Sort = "Month"
        dgvCustomers.DataSource = dtCustomers.DefaultView
        dgvPeriods.DataSource = dtPeriods.DefaultView
        dgvCustomers.Columns("Value").DefaultCellStyle.Format = "0.00"
        dgvPeriods.Columns("Value").DefaultCellStyle.Format = "0.00"
        dgvCustomers.Columns("Customer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        lblTotal.Text = "Total: " & Format(Total, "0.00") & "  (" & dt.Rows.Count & " invoices)"
    End Sub

    ''' <summary>
    ''' Scans for the row whose first column equals Key, then adds 1 to column 1 and the value to
    ''' column 2, so both tables must keep key, count, value order. Invoices of 100 and 50 for one
    ''' customer give one row holding 2 and 150.
    ''' </summary>
    Private Sub AddTo(ByVal dt As DataTable, ByVal Key As String, ByVal InvValue As Double)
        For Each r As DataRow In dt.Rows
            If r(0) = Key Then
                r(1) += 1
                r(2) += InvValue
                Exit Sub
            End If
        Next
        dt.Rows.Add(Key, 1, InvValue)
    End Sub

End Class
