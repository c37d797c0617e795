' Backs the invoice form's pricing tab and a few other tab actions: it loads part price lists from
' the PARTS table into dgvParts, applies bulk price changes as SQL UPDATE statements, and loads
' data for whichever tab the user selects. Every query opens its own OleDb connection from
' ValdaviaDBCS and builds its SQL text by concatenation. A price change copies PRICE into
' OLD_PRICE, stamps PRICE_CHANGED with PriceChangeDateStamp and sets PRICE to ROUND(PRICE*pv, Rn),
' so pv, Rn and PriceChangeDateStamp must hold their values before any change routine runs. The
' txtDayAgo value limits a change to parts not changed within that many days, and GetChangedParts
' later finds a batch by matching PRICE_CHANGED against PartDS.
Imports System.Math
Imports System.IO

Partial Public Class frmInvoice
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Counts the REFERENCE_TABLE rows for the record in AttRecId and shows the count in the
    ''' attachments button caption. It uses ATTCODE 'CREDIT' when InvoiceType is 'CREDIT NOTE' and
    ''' 'INVOICE' otherwise, so three matching rows give 'Attachments (3)'.
    ''' </summary>
    Private Sub GetRecIDAttached()

        Dim connection As New OleDb.OleDbConnection
        Dim oda As New OleDb.OleDbDataAdapter
        Dim ds As New DataTable
        Dim sql As String
        connection.ConnectionString = ValdaviaDBCS

        sql = "SELECT COUNT(ID) FROM REFERENCE_TABLE WHERE ATTCODE='INVOICE' AND REC_ID=" & AttRecId
        If InvoiceType = "CREDIT NOTE" Then sql = "SELECT COUNT(ID) FROM REFERENCE_TABLE WHERE ATTCODE='CREDIT' AND REC_ID=" & AttRecId

        oda = New OleDb.OleDbDataAdapter(sql, connection)
        oda.Fill(ds)
        oda.Update(ds)

        Dim NoOfAttached As Int16
        ' COUNT with no GROUP BY returns exactly one row even when nothing matches, so row 0
        ' always exists and holds 0 in that case.
        NoOfAttached = ds.Rows(0)(0)
        btnAttachments.Text = "Attachments (" & NoOfAttached & ")"
        connection.Close()
        connection.Dispose()
    End Sub

    ''' <summary>
    ''' Fills dgvParts with parts priced above zero. The first SELECT takes parts whose COY_ID
    ''' points at a CUSTOMER company and shows that company's name, and the UNION adds universal
    ''' parts (COY_ID=0) labelled 'N/A - Universal part'. Parts linked to a non-customer company, or
    ''' with a zero or null price, are not listed, and UNION drops identical rows.
    ''' </summary>
    Private Sub GetParts()

        Dim sql As String = ""
        Dim connection As New OleDb.OleDbConnection
        Dim oda As New OleDb.OleDbDataAdapter
        Dim ds As New DataTable


        ' FORMAT with '0.00##' returns text with two to four decimals, so 12.5 shows as 12.50 and
        ' 3.14159 as 3.1416.
        sql = "SELECT P.ID, P.PART_NO AS 'Part No', P.PART_NAME AS 'Name', FORMAT(P.PRICE,'0.00##') AS 'Price', P.LAST_PROCESSED AS 'Last Processed', P.PRICE_CHANGED AS 'Last Price Change', FORMAT(P.OLD_PRICE,'0.00##') AS 'Old Price', C.COMPANY_NAME as 'Customer' FROM PARTS P, COMPANIES C WHERE C.COMPANY_TYPE='CUSTOMER' AND P.COY_ID=C.REC_ID AND P.PRICE>0  "
        sql = (sql) + " UNION SELECT P.ID, P.PART_NO AS 'Part No', P.PART_NAME AS 'Name', FORMAT(P.PRICE,'0.00##') AS 'Price', P.LAST_PROCESSED AS 'Last Processed', P.PRICE_CHANGED AS 'Last Price Change', FORMAT(P.OLD_PRICE,'0.00##') AS 'Old Price', 'N/A - Universal part' as 'Customer' FROM PARTS P  WHERE  P.COY_ID=0 AND P.PRICE>0  "

        ds.Rows.Clear()
        connection.ConnectionString = ValdaviaDBCS
        oda = New OleDb.OleDbDataAdapter(sql, connection)
        oda.Fill(ds)
        dgvParts.Visible = True
        dgvParts.DataSource = ds
        ' The column indexes below follow the SELECT order (0 ID, 1 Part No through 7 Customer).
        ' Reordering the selected fields would move these widths and alignments onto the wrong
        ' columns, and the same layout is repeated in GetUniParts and GetChangedParts.
        dgvParts.Columns(0).Visible = False
        dgvParts.Columns(1).Width = 100
        dgvParts.Columns(2).Width = 120
        dgvParts.Columns(3).Width = 60
        dgvParts.Columns(4).Width = 100
        dgvParts.Columns(5).Width = 100
        dgvParts.Columns(6).Width = 60
        dgvParts.Columns(7).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        dgvParts.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgvParts.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgvParts.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgvParts.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


        connection.Close()
        connection.Dispose()
    End Sub
    ''' <summary>
    ''' Uses the same grid layout as GetParts, but lists only universal parts (COY_ID=0) priced
    ''' above zero, sorted by part name.
    ''' </summary>
    Private Sub GetUniParts()

        Dim sql As String = ""
        Dim connection As New OleDb.OleDbConnection
        Dim oda As New OleDb.OleDbDataAdapter
        Dim ds As New DataTable

        sql = "SELECT P.ID, P.PART_NO AS 'Part No', P.PART_NAME AS 'Name', FORMAT(P.PRICE,'0.00##') AS 'Price', P.LAST_PROCESSED AS 'Last Processed', P.PRICE_CHANGED AS 'Last Price Change', FORMAT(P.OLD_PRICE,'0.00##') AS 'Old Price', 'N/A - Universal part' as 'Customer' FROM PARTS P WHERE  P.COY_ID=0 AND P.PRICE>0 ORDER BY P.PART_NAME "

        ds.Rows.Clear()
        connection.ConnectionString = ValdaviaDBCS
        oda = New OleDb.OleDbDataAdapter(sql, connection)
        oda.Fill(ds)
        dgvParts.Visible = True
        dgvParts.DataSource = ds
        dgvParts.Columns(0).Visible = False
        dgvParts.Columns(1).Width = 100
        dgvParts.Columns(2).Width = 120
        dgvParts.Columns(3).Width = 60
        dgvParts.Columns(4).Width = 100
        dgvParts.Columns(5).Width = 100
        dgvParts.Columns(6).Width = 60
        dgvParts.Columns(7).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        dgvParts.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgvParts.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgvParts.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgvParts.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        connection.Close()
        connection.Dispose()
    End Sub


    Private Sub chkMiscellaneousInvoice_CheckedChanged(sender As Object, e As EventArgs) Handles chkMiscellaneousInvoice.CheckedChanged

    End Sub

    ''' <summary>
    ''' Checking this box clears the revert selection, unchecks chkUniParts and loads all parts.
    ''' That uncheck runs the other box's handler, which hides the grid before GetParts shows it
    ''' again, while unchecking this box only hides the grid.
    ''' </summary>
    Private Sub chkAllParts_CheckedChanged(sender As Object, e As EventArgs) Handles chkAllParts.CheckedChanged
        cboRevertPrices.Text = ""
        btnRevertPrices.Enabled = False


        If chkAllParts.Checked Then
            chkUniParts.Checked = False
            GetParts()
        Else
            dgvParts.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Lists the parts from one price-change batch. Both halves of the UNION keep only rows whose
    ''' PRICE_CHANGED equals PartDS to the second, because each change routine stamps every part it
    ''' updates with the same PriceChangeDateStamp. It also reveals btnClearList and reports the row
    ''' count before setting the column layout.
    ''' </summary>
    Private Sub GetChangedParts()

        Dim sql As String = ""
        Dim connection As New OleDb.OleDbConnection
        Dim oda As New OleDb.OleDbDataAdapter
        Dim ds As New DataTable


        sql = "SELECT P.ID, P.PART_NO AS 'Part No', P.PART_NAME AS 'Name', FORMAT(P.PRICE,'0.00##') AS 'Price', P.LAST_PROCESSED AS 'Last Processed', P.PRICE_CHANGED AS 'Last Price Change', FORMAT(P.OLD_PRICE,'0.00##') AS 'Old Price', C.COMPANY_NAME as 'Customer' FROM PARTS P, COMPANIES C WHERE C.COMPANY_TYPE='CUSTOMER' AND P.COY_ID=C.REC_ID AND P.PRICE>0  "
        ' The date is written month-first with escaped slashes, so the #...# literal reads as
        ' month/day/year whatever the machine's date separator; the 5th of March at 14:07:09 is
        ' written with 03 before 05.
        sql = sql & " AND PRICE_CHANGED=#" & Format(PartDS, "MM\/dd\/yyyy HH:mm:ss") & "# "

        sql = (sql) & " UNION SELECT P.ID, P.PART_NO AS 'Part No', P.PART_NAME AS 'Name', FORMAT(P.PRICE,'0.00##') AS 'Price', P.LAST_PROCESSED AS 'Last Processed', P.PRICE_CHANGED AS 'Last Price Change', FORMAT(P.OLD_PRICE,'0.00##') AS 'Old Price', 'N/A - Universal part' as 'Customer' FROM PARTS P WHERE  P.COY_ID=0 AND P.PRICE>0  "
        sql = sql & " AND PRICE_CHANGED=#" & Format(PartDS, "MM\/dd\/yyyy HH:mm:ss") & "# "


        ds.Rows.Clear()
        connection.ConnectionString = ValdaviaDBCS
        oda = New OleDb.OleDbDataAdapter(sql, connection)
        oda.Fill(ds)
        dgvParts.Visible = True
        btnClearList.Visible = True
        dgvParts.DataSource = ds
        MsgBox(dgvParts.Rows.Count & " parts in list", MsgBoxStyle.Information, "Parts changed")
        dgvParts.Columns(0).Visible = False
        dgvParts.Columns(1).Width = 100
        dgvParts.Columns(2).Width = 120
        dgvParts.Columns(3).Width = 60
        dgvParts.Columns(4).Width = 100
        dgvParts.Columns(5).Width = 100
        dgvParts.Columns(6).Width = 60
        dgvParts.Columns(7).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        dgvParts.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgvParts.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgvParts.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgvParts.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        connection.Close()
        connection.Dispose()
    End Sub

    ''' <summary>
    ''' Runs one UPDATE for each chosen customer row in dgvCustomer, where cell 0 holds the number
    ''' matched against COY_ID and cell 1 is the selection flag. With radIncludeCustomers the rows
    ''' whose flag is non-zero are changed, and with radExcludeCustomers the rows whose flag is zero
    ''' are changed instead.
    ''' </summary>
    Private Sub ChangePartSelectedCustomer()
        Dim sql As String = ""
        ' Val returns 0 for empty or non-numeric text. Any value of 0 or less takes the branch
        ' with no date filter, so all of the customer's priced parts change, while 30 puts the
        ' cutoff 30 days before now.
        Dim filterdate As DateTime = Date.Now.AddDays(-Val(txtDayAgo.Text))

        Dim connection As New OleDb.OleDbConnection
        Dim oda As New OleDb.OleDbDataAdapter
        Dim ds As New DataTable

        connection.ConnectionString = ValdaviaDBCS
        For x As Integer = 0 To dgvCustomer.Rows.Count - 1
            ' The bar advances one step per grid row whether or not that row is selected. DoEvents
            ' lets the form process a click on the cancel button between updates.
            pbrPriceChange.Value = x + 1
            Application.DoEvents()


            If ((radIncludeCustomers.Checked = True) And (dgvCustomer.Rows(x).Cells(1).Value <> 0)) Or ((radExcludeCustomers.Checked = True) And (dgvCustomer.Rows(x).Cells(1).Value = 0)) Then
                Dim custNum As Long = dgvCustomer.Rows(x).Cells(0).Value
                If Val(txtDayAgo.Text) > 0 Then
                    ' OLD_PRICE=PRICE is set ahead of the new PRICE, so it captures the price from
                    ' before this change. A later change overwrites it, so only one earlier price
                    ' is kept.
                    sql = "UPDATE PARTS SET OLD_PRICE=PRICE, "

                    sql = (sql) & " PRICE_CHANGED=#" & Format(PriceChangeDateStamp, "MM\/dd\/yyyy HH:mm:ss") & "#, "

                    ' ROUND keeps Rn decimals: PRICE 20, pv 1.037 and Rn 1 give 20.74, stored as
                    ' 20.7.
                    sql = (sql) & " PRICE=ROUND(PRICE*" & pv & "," & Rn & ") "
                    ' Only parts never changed, or last changed on or before the cutoff, are
                    ' updated, so parts changed within the last txtDayAgo days keep their current
                    ' price.
                    sql = (sql) & " WHERE PRICE IS NOT NULL AND (PRICE_CHANGED IS NULL OR PRICE_CHANGED <= #" & Format(filterdate, "MM\/dd\/yyyy HH:mm:ss") & "#) AND COY_ID=" & custNum

                Else
                    sql = "UPDATE PARTS SET OLD_PRICE=PRICE, "

                    sql = (sql) & " PRICE_CHANGED=#" & Format(PriceChangeDateStamp, "MM\/dd\/yyyy HH:mm:ss") & "#, "

                    sql = (sql) & " PRICE=ROUND(PRICE*" & pv & "," & Rn & ") "
                    sql = (sql) & " WHERE PRICE IS NOT NULL AND COY_ID=" & custNum
                End If
                oda = New OleDb.OleDbDataAdapter(sql, connection)
                ' Fill executes the UPDATE text as the adapter's select command. No rows come
                ' back, so ds stays empty and Update has nothing to write.
                oda.Fill(ds)
                oda.Update(ds)

                ' CancelPriceChange is checked only after a selected row's UPDATE has run, so
                ' customers already processed keep their new prices. Before leaving, the routine
                ' resets the pricing controls and reloads the revert list.
                If CancelPriceChange = True Then
                    btnCancelPriceChange.Text = "Cancelled!"
                    cboRevertPrices.Text = ""
                    GetPriceRevert()
                    btnChangePrices.Enabled = True
                    Exit Sub
                End If

            End If
        Next
        connection.Close()
        connection.Dispose()
    End Sub

    ''' <summary>
    ''' Applies the change in one UPDATE to every part with a non-null price, customer and universal
    ''' alike, using the same day cutoff as the per-customer routine, then reloads the full list
    ''' through GetParts. Parts priced at zero are also stamped, although the list hides them.
    ''' </summary>
    Private Sub ChangePricesAllParts()
        Dim sql As String = ""

        Dim filterdate As DateTime = Date.Now.AddDays(-Val(txtDayAgo.Text))

        If Val(txtDayAgo.Text) > 0 Then
            sql = "UPDATE PARTS SET OLD_PRICE=PRICE, "
            sql = (sql) & " PRICE_CHANGED=#" & Format(PriceChangeDateStamp, "MM\/dd\/yyyy HH:mm:ss") & "#, "
            sql = (sql) & " PRICE=ROUND(PRICE*" & pv & "," & Rn & ") "
            sql = (sql) & " WHERE PRICE IS NOT NULL AND (PRICE_CHANGED IS NULL OR PRICE_CHANGED <= #" & Format(filterdate, "MM\/dd\/yyyy HH:mm:ss") & "#)"

        Else
            sql = "UPDATE PARTS SET OLD_PRICE=PRICE, "

            sql = (sql) & " PRICE_CHANGED=#" & Format(PriceChangeDateStamp, "MM\/dd\/yyyy HH:mm:ss") & "#, "

            sql = (sql) & " PRICE=ROUND(PRICE*" & pv & "," & Rn & ") "
            sql = (sql) & " WHERE PRICE IS NOT NULL "
        End If


        Dim connection As New OleDb.OleDbConnection
        Dim oda As New OleDb.OleDbDataAdapter
        Dim ds As New DataTable
        connection.ConnectionString = ValdaviaDBCS
        oda = New OleDb.OleDbDataAdapter(sql, connection)
        oda.Fill(ds)
        oda.Update(ds)


        connection.Close()
        connection.Dispose()

        GetParts()
        dgvParts.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgvParts.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgvParts.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
    End Sub
    ''' <summary>
    ''' Works like ChangePricesAllParts but is restricted to COY_ID=0, and it reloads only universal
    ''' parts through GetUniParts.
    ''' </summary>
    Private Sub ChangeAllUniParts()
        Dim sql As String = ""
        Dim filterdate As DateTime = Date.Now.AddDays(-Val(txtDayAgo.Text))

        If Val(txtDayAgo.Text) > 0 Then
            sql = "UPDATE PARTS SET OLD_PRICE=PRICE, "
            sql = (sql) & " PRICE_CHANGED=#" & Format(PriceChangeDateStamp, "MM\/dd\/yyyy HH:mm:ss") & "#, "
            sql = (sql) & " PRICE=ROUND(PRICE*" & pv & "," & Rn & ") "
            sql = (sql) & " WHERE COY_ID=0 AND PRICE IS NOT NULL AND (PRICE_CHANGED IS NULL OR PRICE_CHANGED <= #" & Format(filterdate, "MM\/dd\/yyyy HH:mm:ss") & "#)"

        Else
            sql = "UPDATE PARTS SET OLD_PRICE=PRICE, "

            sql = (sql) & " PRICE_CHANGED=#" & Format(PriceChangeDateStamp, "MM\/dd\/yyyy HH:mm:ss") & "#, "

            sql = (sql) & " PRICE=ROUND(PRICE*" & pv & "," & Rn & ") "
            sql = (sql) & " WHERE COY_ID=0 AND PRICE IS NOT NULL "
        End If


        Dim connection As New OleDb.OleDbConnection
        Dim oda As New OleDb.OleDbDataAdapter
        Dim ds As New DataTable
        connection.ConnectionString = ValdaviaDBCS
        oda = New OleDb.OleDbDataAdapter(sql, connection)
        oda.Fill(ds)
        oda.Update(ds)


        connection.Close()
        connection.Dispose()

        GetUniParts()
        dgvParts.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgvParts.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgvParts.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

    End Sub

    Private Sub cboOutput_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboOutput.SelectedIndexChanged

    End Sub

    Private Sub cboOutput_TextChanged(sender As Object, e As EventArgs) Handles cboOutput.TextChanged
        ' Keeps slot 8 of OutPutFile equal to the combo's text with '.dXof' appended, updating on
        ' each keystroke or selection.
        OutPutFile(8) = Me.cboOutput.Text & ".dXof"
    End Sub

    Private Sub btnReCSV_Click(sender As Object, e As EventArgs) Handles btnReCSV.Click
        Dim Answer As MsgBoxResult
        ' The confirmation names the dtpRedoCSV date as the start of the recall. With a Yes/No
        ' box, only No stops RedoCSV.
        Answer = MsgBox("You are about to recall invoices dated from " & dtpRedoCSV.Value & " to select and create a CSV file output again. This could create duplicate entries. Are you sure you want to continue?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Recall Invoices")

        If Answer = MsgBoxResult.No Then Exit Sub

        RedoCSV()
    End Sub

    Private Sub btnRefreshCSV_Click(sender As Object, e As EventArgs) Handles btnRefreshCSV.Click
        RefreshCSVInvoices()
    End Sub

    ''' <summary>
    ''' The three rounding choices and the day count all refresh the price-change description
    ''' through ChangePriceLabel.
    ''' </summary>
    Private Sub radRound1_Click(sender As Object, e As EventArgs) Handles radRound1.Click
        ChangePriceLabel()
    End Sub

    Private Sub radRound10_Click(sender As Object, e As EventArgs) Handles radRound10.Click
        ChangePriceLabel()
    End Sub

    Private Sub radRound100_Click(sender As Object, e As EventArgs) Handles radRound100.Click
        ChangePriceLabel()
    End Sub

    Private Sub txtDayAgo_TextChanged(sender As Object, e As EventArgs) Handles txtDayAgo.TextChanged
        ChangePriceLabel()
    End Sub

    Private Sub btnClearList_Click(sender As Object, e As EventArgs) Handles btnClearList.Click
        ClearList()
    End Sub

    ''' <summary>
    ''' Resets the pricing selection. Unchecking chkAllParts or chkUniParts fires their handlers,
    ''' which hide the grid and clear the revert selection, and unchecking chkAllCParts shows the
    ''' finishes panel again.
    ''' </summary>
    Private Sub ClearList()
        dgvParts.Visible = False
        btnClearList.Visible = False
        chkAllParts.Checked = False
        chkAllCParts.Checked = False
        chkUniParts.Checked = False
        chkAllParts.Checked = False
        chkSelectAllCustomers.Checked = False
        chkSelectAllFinishes.Checked = False

        ' chkSelectAllCustomers and chkSelectAllFinishes are cleared just above, so each loop
        ' takes its else branch and writes 0, deselecting every customer and finish row.
        For x As Integer = 0 To dgvCustomer.Rows.Count - 1
            If chkSelectAllCustomers.Checked Then
                dgvCustomer.Rows(x).Cells(1).Value = 1
            Else
                dgvCustomer.Rows(x).Cells(1).Value = 0
            End If
        Next
        For x As Integer = 0 To dgvFinish.Rows.Count - 1
            If chkSelectAllFinishes.Checked Then
                dgvFinish.Rows(x).Cells(1).Value = 1
            Else
                dgvFinish.Rows(x).Cells(1).Value = 0
            End If
        Next

        btnChangePrices.Enabled = True
    End Sub

    ''' <summary>
    ''' Checking this box hides the finishes grid and its panel, and unchecking it shows them again.
    ''' </summary>
    Private Sub chkAllCParts_CheckedChanged(sender As Object, e As EventArgs) Handles chkAllCParts.CheckedChanged
        If chkAllCParts.Checked = True Then
            dgvFinish.Visible = False
            pnlFinishes.Visible = False
        Else
            dgvFinish.Visible = True
            pnlFinishes.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Mirrors chkAllParts_CheckedChanged for universal parts: checking it unchecks chkAllParts and
    ''' loads GetUniParts.
    ''' </summary>
    Private Sub chkUniParts_CheckedChanged(sender As Object, e As EventArgs) Handles chkUniParts.CheckedChanged
        cboRevertPrices.Text = ""
        btnRevertPrices.Enabled = False


        If chkUniParts.Checked Then
            chkAllParts.Checked = False

            GetUniParts()
        Else
            dgvParts.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Loads a tab's data when that tab is selected. Each test is a separate If block that compares
    ''' the selected page by reference against the tab page fields.
    ''' </summary>
    Private Sub tabInvoicing_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tabInvoicing.SelectedIndexChanged
        Dim tb As TabPage

        tb = Me.tabInvoicing.SelectedTab

        If tb Is tabMultiInvoice Then
            ' DoEvents lets the newly selected tab paint before the customer list loads.
            Application.DoEvents()

            GetMultiInvoiceCustomers()
        End If

        If tb Is tabInvoiceList Then
            RefreshInvoices()
        End If

        If tb Is tabCSVTransfer Then
            RefreshCSVInvoices()
        End If

        If tb Is tabCSVTransfer Then
            RefreshCSVInvoices()
        End If

        If tb Is tabPricing Then
            ' The pricing tab refreshes its controls first and then its revert list.
            RefreshPricing()
            GetPriceRevert()
        End If

        If tb Is tabSalesAnalysis Then
            GetAnalysisStartDate()
        End If

        If tb Is tabSage Then
            GetSageCustomers()
        End If

    End Sub

End Class
