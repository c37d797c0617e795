' Handles the REACH chemical tab and the price total on the stock form. Clicking a chemical row
' copies its fields into the edit boxes, and removal deletes the selected link row by its ID, then
' reloads the chemical list. Double-clicking a REACH row stores its ID in a hidden box, refreshes
' stock and starts a timer. The timer tick loads that product from the first stock row and
' switches tabs. Edits to price, price-per or quantity recompute the total, and leaving the price
' box stamps the last-priced date when the price differs from the original.
Partial Public Class frmStockSupplies
    Inherits System.Windows.Forms.Form

    Private Sub dgvChemical_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvChemical.CellClick
        If dgvChemical.Rows.Count = 0 Then Exit Sub
        ' Rows whose link ID in column 0 is null are ignored, so blank rows never overwrite the
        ' edit boxes.
        If dgvChemical.CurrentRow.Cells(0).Value Is DBNull.Value Then Exit Sub
        txtLink.Text = dgvChemical.CurrentRow.Cells(0).Value
        txtID.Text = dgvChemical.CurrentRow.Cells(2).Value
        ' Appending an empty string turns DBNull text columns into empty text instead of raising
        ' an error.
        txtChemical.Text = dgvChemical.CurrentRow.Cells(3).Value & ""
        txtChemicalNotes.Text = dgvChemical.CurrentRow.Cells(6).Value & ""
        txtECList.Text = dgvChemical.CurrentRow.Cells(4).Value & ""
        txtCAS.Text = dgvChemical.CurrentRow.Cells(5).Value & ""
        txtLinkNotes.Text = dgvChemical.CurrentRow.Cells(7).Value & ""
    End Sub

    Private Sub btmRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btmRemove.Click
        Dim SQLCommand As String
        ' A link value of "0" stops the removal before the user is asked.
        If txtLink.Text = "0" Then Exit Sub
        Dim AnswerBack As MsgBoxResult
        AnswerBack = MsgBox("Are you sure you want to remove this chemical link to the product?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, txtProductName.Text)
        If AnswerBack = MsgBoxResult.No Then Exit Sub
        ' Val reads only the leading number of the link text, so trailing non-digits are dropped
        ' from the ID.
        SQLCommand = "DELETE FROM LINK_TABLE WHERE ID=" & Val(txtLink.Text)


        Dim SQLDB As New OleDb.OleDbConnection
        Dim SQLDT As New DataTable

        SQLDB.ConnectionString = ValdaviaDBCS
        Dim SQLCMD As New OleDb.OleDbDataAdapter(SQLCommand, SQLDB)
        SQLCMD.Fill(SQLDT)
        dgvChemical.DataSource = SQLDT
        SQLDB.Close()
        SQLDB.Dispose()
        ' The chemical list is reloaded and the edit boxes are cleared, so the removed link no
        ' longer shows.
        GetReachChemicals()
        ResetChemical()

    End Sub

    Private Sub lblUKReach_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblUKReach.Click
        ' Any failure to open the page is caught and ignored.
        Try
            Process.Start("https://www.hse.gov.uk/reach/about.htm")
        Catch ex As Exception

        End Try
    End Sub

    Private Sub lblReach_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblReach.Click
        Try
            Process.Start("https://echa.europa.eu/")
        Catch ex As Exception

        End Try
    End Sub

    Private Sub dgvReach_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvReach.CellContentClick

    End Sub

    Private Sub GetReachProduct()
        ' ProductRecID is set by the timer tick, and the inventory code pads it to five digits,
        ' e.g. 42 becomes 00042.
        AEProductRecID = ProductRecID

        txtInventryCode.Text = Format(AEProductRecID, "00000")
        txtProductName.Text = dgvStockLevel.CurrentRow.Cells(2).Value & ""
        ' Fields are read from the first stock row, which the timer tick selects after
        ' RefreshStock has run.
        txtSupplier.Text = dgvStockLevel.Rows(0).Cells(1).Value & ""
        txtProductCode.Text = dgvStockLevel.Rows(0).Cells(3).Value & ""
        cboProductType.Text = dgvStockLevel.Rows(0).Cells(4).Value & ""
        cboPackaged.Text = dgvStockLevel.Rows(0).Cells(5).Value & ""
        ' The price shows two to four decimals, e.g. 1.5 becomes 1.50 and 1.23456 becomes 1.2346.
        txtPrice.Text = Format(dgvStockLevel.Rows(0).Cells(7).Value, "0.00##")
        txtPricePer.Text = dgvStockLevel.Rows(0).Cells(8).Value
        txtMinStock.Text = dgvStockLevel.Rows(0).Cells(10).Value
        txtInitialStock.Text = dgvStockLevel.Rows(0).Cells(11).Value
        txtQtyUnit.Text = dgvStockLevel.Rows(0).Cells(12).Value
        txtProductNotes.Text = dgvStockLevel.Rows(0).Cells(14).Value & ""
        cboStoreName.Text = dgvStockLevel.Rows(0).Cells(17).Value & ""
        txtCommonName.Text = dgvStockLevel.Rows(0).Cells(18).Value & ""
        ' A positive value in column 19 ticks the when-open box, and a positive value in column 20
        ' ticks the hide box.
        If dgvStockLevel.Rows(0).Cells(19).Value > 0 Then chkWhenOpen.Checked = True Else chkWhenOpen.Checked = False
        If dgvStockLevel.Rows(0).Cells(20).Value > 0 Then chkHide.Checked = True Else chkHide.Checked = False
        txtShelfDays.Text = dgvStockLevel.Rows(0).Cells(19).Value
        If Val(txtShelfLife.Text) > 0 Then chkWhenOpen.Checked = True
        GetChemicalRefID()
        EditProduct = True
        btnDeleteProduct.Enabled = True
        ' Switches to the tab at index 3, then loads the attachments and chemicals for this
        ' product.
        tabStockSupplies.SelectTab(3)
        btnAttachments.Enabled = True
        GetRecIDAttached()
        GetReachChemicals()
        RefreshStock()

    End Sub

    Private Sub dgvReach_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvReach.CellClick
    End Sub

    Private Sub tmrRPID_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrRPID.Tick
        ' The timer disables itself first, so each double-click leads to a single load, and the
        ' hidden box is cleared once the ID is taken.
        tmrRPID.Enabled = False
        ProductRecID = Val(txtRPID.Text)
        txtRPID.Text = ""
        ' Loading is skipped when the refreshed stock grid has no rows.
        If dgvStockLevel.Rows.Count > 0 Then
            dgvStockLevel.Rows(0).Selected = True
            GetReachProduct()
        End If
    End Sub


    Private Sub dgvReach_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvReach.CellDoubleClick
        ' The ID travels through a hidden box and the timer, so the product load runs on a later
        ' tick, after this handler and RefreshStock have finished.
        txtRPID.Text = dgvReach.CurrentRow.Cells(0).Value
        RefreshStock()

        tmrRPID.Enabled = True

    End Sub

    Private Sub txtPrice_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrice.Leave
        ' Comparing with Val treats "12.50" and "12.5" as equal, so reformatting alone does not
        ' restamp the date.
        If Val(txtPrice.Text) <> Val(txtOriginalPrice.Text) Then
            dtpLastPriced.Value = Now()
        End If
    End Sub

    Private Sub CalcProductTotal()
        Try
            ' A price-per of zero or empty text gives 0.00 instead of dividing by zero.
            If Val(txtPricePer.Text) = 0 Then
                txtTotalPrice.Text = "0.00"
                Exit Sub
            End If
            ' Price is scaled by quantity over price-per, e.g. price 10, quantity 500 and
            ' price-per 1000 give 10 × 0.5 = 5.00.
            txtTotalPrice.Text = Format(Val(txtPrice.Text) * (Val(txtQtyUnit.Text) / Val(txtPricePer.Text)), "0.00##")
        Catch ex As Exception
            txtTotalPrice.Text = "0.00"
        End Try
    End Sub
    Private Sub txtPrice_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrice.TextChanged
        ' Each of the three input boxes recalculates the total on every change to its text.
        CalcProductTotal()

    End Sub

    Private Sub txtPricePer_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPricePer.TextChanged
        CalcProductTotal()
    End Sub

    Private Sub txtQtyUnit_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtQtyUnit.TextChanged
        CalcProductTotal()
    End Sub

End Class
