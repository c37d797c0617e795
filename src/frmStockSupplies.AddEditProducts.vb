' Adds, edits and resets supplied-product records from the product tab, and keeps an optional
' chemical reference row in REFERENCE_TABLE in step with each product. btnEditProduct_Click copies
' the selected stock-grid row into the input controls and sets AEProductRecID and EditProduct.
' btnSaveProduct_Click then validates the inputs. It inserts when AEProductRecID is 0 and updates
' otherwise, writes the chemical reference, refreshes the stock views and clears the form through
' ResetProduct. The form-level fields AEProductRecID, SuppRecID and ChemicalRefID carry state
' between these steps, so the supplier lookup has to run before either product write. The other
' handlers compute stock-movement values, refresh the stock list when a filter changes, and manage
' the search box and the document panel.
Imports System.Data.OleDb

Partial Public Class frmStockSupplies
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the form's values over the SUPPLIED_PRODUCTS row whose REC_ID is AEProductRecID. Text
    ''' fields go through positional OleDb parameters. Numeric fields are put into the SQL text
    ''' through Val, which reads leading digits and gives 0 for non-numeric text ("12abc" gives 12,
    ''' "abc" gives 0). The statement runs when the adapter's Fill opens the connection; Fill
    ''' returns no rows, so Update has nothing to send.
    ''' </summary>
    Private Sub UpdateSuppliedProducts()
        Dim SQL As String
        ' A blank shelf-life box gives Val("") = 0, so OPEN_SHELF_LIFE is stored as 0.
        Dim tempShelfLife As Long = Val(txtShelfDays.Text)
        Dim iCon As New OleDbConnection
        Dim iDt As New DataTable
        Dim hide As Int16 = 0
        iCon.ConnectionString = ValdaviaDBCS

        ' HIDE is stored as 1 when the box is ticked and 0 otherwise.
        If chkHide.Checked = True Then hide = 1

        ' OleDb binds ? markers by position, not by name. The markers here must stay in the same
        ' order as the AddWithValue calls below: name, code, type, packaged, notes, store, common
        ' name. The date is written with the invariant culture as month/day/year inside #...# so
        ' the literal is not read in a day-first order.
        SQL = "UPDATE SUPPLIED_PRODUCTS SET COY_ID=" & SuppRecID & ", " & _
            " PRODUCT_NAME=?, " & _
            " PRODUCT_CODE=?, " & _
            " PRODUCT_TYPE=?, " & _
            " PACKAGED=?, " & _
            " PRICE=" & Val(txtPrice.Text) & ", " & _
            " PRICE_PER=" & Val(txtPricePer.Text) & ", " & _
            " QTY_UNIT=" & Val(txtQtyUnit.Text) & ", " & _
            " MIN_STOCK_LEVEL=" & Val(txtMinStock.Text) & ", " & _
            " QTY_IN_STOCK=" & Val(txtInitialStock.Text) & ", " & _
            " NOTES=?, " & _
            "STORE_NAME=?, " & _
            "COMMON_NAME=?, " & _
            " HIDE= " & hide & ", " & _
            " OPEN_SHELF_LIFE=" & tempShelfLife & ", " & _
            " LAST_PRICED=format(#" & dtpLastPriced.Value.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#,'MM/dd/yyyy') "

        ' txtOriginalPrice holds the price loaded at edit time, so LAST_PRICE is set only when the
        ' price changed. For example, original 2.50 and new 2.75 store LAST_PRICE=2.5; an
        ' unchanged price leaves LAST_PRICE as it was.
        If Val(txtPrice.Text) <> Val(txtOriginalPrice.Text) Then
            SQL = SQL & ", LAST_PRICE=" & Val(txtOriginalPrice.Text) & " "
        End If

        ' The WHERE clause is appended after the optional LAST_PRICE assignment so the SET list
        ' stays in one piece.
        SQL = SQL & " WHERE REC_ID=" & AEProductRecID

        iCon.ConnectionString = ValdaviaDBCS
        Dim iCom As New OleDbDataAdapter(SQL, iCon)
        ' These seven values fill the seven ? markers in order; adding or moving a marker above
        ' means changing this list the same way.
        iCom.SelectCommand.Parameters.AddWithValue("?", txtProductName.Text)
        iCom.SelectCommand.Parameters.AddWithValue("?", txtProductCode.Text)
        iCom.SelectCommand.Parameters.AddWithValue("?", cboProductType.Text)
        iCom.SelectCommand.Parameters.AddWithValue("?", cboPackaged.Text)
        iCom.SelectCommand.Parameters.AddWithValue("?", txtProductNotes.Text)
        iCom.SelectCommand.Parameters.AddWithValue("?", cboStoreName.Text)
        iCom.SelectCommand.Parameters.AddWithValue("?", txtCommonName.Text)
        iCom.Fill(iDt)

        iCom.Update(iDt)
        iCon.Close()
        iCon.Dispose()
    End Sub

    ''' <summary>
    ''' Inserts a new SUPPLIED_PRODUCTS row whose REC_ID is one more than the current maximum. It
    ''' stores that id in AEProductRecID so the attachment prompt and chemical reference that follow
    ''' in btnSaveProduct_Click use the new record. Text fields are bound as parameters and numbers
    ''' are built into the SQL through Val, as in UpdateSuppliedProducts.
    ''' </summary>
    Private Sub AddSuppliedProduct()
        Dim SQL As String = ""
        Dim ShelfLife As Long = Val(txtShelfDays.Text)
        Dim hide As Int16 = 0
        If chkHide.Checked = True Then hide = 1

        'GET THE NEXT PRODUCT RECORD NUMBER
        SQL = "SELECT MAX(REC_ID) FROM SUPPLIED_PRODUCTS"
        Dim iCon As New OleDbConnection
        Dim iDt As New DataTable
        iCon.ConnectionString = ValdaviaDBCS

        Dim iCom As New OleDbDataAdapter(SQL, iCon)
        iCom.Fill(iDt)

        ' MAX over an empty table returns a single row holding DBNull, and that case starts
        ' numbering at 1. A current maximum of 41 gives 42, which is shown as "00042".
        If iDt.Rows(0).Item(0) Is DBNull.Value Then
            InventryCode = 1
        ElseIf iDt.Rows.Count > 0 Then
            InventryCode = iDt.Rows(0).Item(0) + 1
        Else
            InventryCode = 1
        End If
        txtInventryCode.Text = Format(InventryCode, "00000")
        ' AddChemicalReference later reads this value as PART_ID.
        AEProductRecID = InventryCode

        ' The column list and the VALUES list below must stay in the same order, including the
        ' positions of the seven ? markers.
        SQL = "INSERT INTO SUPPLIED_PRODUCTS " & _
           "(REC_ID, COY_ID, PRODUCT_NAME, PRODUCT_CODE, PRODUCT_TYPE, PACKAGED, " & _
            "PRICE, PRICE_PER, QTY_UNIT,   " & _
            "MIN_STOCK_LEVEL, QTY_IN_STOCK, NOTES, STORE_NAME, COMMON_NAME, OPEN_SHELF_LIFE, HIDE, LAST_PRICE, LAST_PRICED)"
        ' A new product gets LAST_PRICE equal to its PRICE, and today's date as LAST_PRICED.
        SQL = SQL & " VALUES(" & AEProductRecID & ", " & SuppRecID & ", " & _
            "?, " & _
            "?, " & _
            "?, " & _
            "?, " & _
            Val(txtPrice.Text) & ", " & _
            Val(txtPricePer.Text) & ", " & _
            Val(txtQtyUnit.Text) & ", " & _
            Val(txtMinStock.Text) & ", " & _
            Val(txtInitialStock.Text) & ", " & _
            "?, " & _
            "?, " & _
            "?, " & _
            ShelfLife & ", " & _
            hide & ", " & _
            Val(txtPrice.Text) & ", " & _
            "format(#" & Now.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#,'MM/dd/yyyy')" & ") "

        iCon.ConnectionString = ValdaviaDBCS
        ' The second adapter reuses the same connection, and the INSERT runs when Fill executes
        ' it.
        Dim iCom1 As New OleDbDataAdapter(SQL, iCon)
        ' Parameter order must match the ? markers in the VALUES list: name, code, type, packaged,
        ' notes, store, common name.
        iCom1.SelectCommand.Parameters.AddWithValue("?", txtProductName.Text)
        iCom1.SelectCommand.Parameters.AddWithValue("?", txtProductCode.Text)
        iCom1.SelectCommand.Parameters.AddWithValue("?", cboProductType.Text)
        iCom1.SelectCommand.Parameters.AddWithValue("?", cboPackaged.Text)
        iCom1.SelectCommand.Parameters.AddWithValue("?", txtProductNotes.Text)
        iCom1.SelectCommand.Parameters.AddWithValue("?", cboStoreName.Text)
        iCom1.SelectCommand.Parameters.AddWithValue("?", txtCommonName.Text)
        iCom1.Fill(iDt)

        iCom1.Update(iDt)
        iCon.Close()
        iCon.Dispose()
    End Sub

    ''' <summary>
    ''' Returns the form to a new-product state. Setting AEProductRecID to 0 makes the next save
    ''' insert rather than update, and SuppRecID 0 forces a fresh supplier lookup. The combo lists
    ''' are reloaded, the chemical fields and grids are cleared, and quantity defaults of 1 keep
    ''' per-unit values positive.
    ''' </summary>
    Private Sub ResetProduct()
        EditProduct = False
        GetPackages()
        AEProductRecID = 0
        SuppRecID = 0
        GetInventryCode()
        txtProductName.Text = ""
        txtSupplier.Text = ""
        txtProductCode.Text = ""
        txtPrice.Text = "0.00"
        txtPricePer.Text = "1"
        txtMinStock.Text = "0"
        txtInitialStock.Text = "0"
        txtQtyUnit.Text = "1"
        txtProductNotes.Text = ""
        txtRefName.Text = ""
        ChemicalRefID = 0
        GetStoreNames()
        txtCommonName.Text = ""
        chkChemical.Checked = False
        GetProductTypes()
        ProductExists = False
        chkWhenOpen.Checked = False
        txtShelfDays.Text = "0"
        chkHide.Checked = False
        btnAttachments.Text = "Attachments (0)"
        ' Attachments stay disabled until a product with a record id is loaded;
        ' btnEditProduct_Click enables them.
        btnAttachments.Enabled = False
        ResetChemical()
        dgvChemical.DataSource = Nothing
        dgvReach.DataSource = Nothing
        TabPage2.Text = "Reach"
        txtRPID.Text = ""
        dtpLastPriced.Value = Now
        txtLastPrice.Text = "0.00"
        txtOriginalPrice.Text = "0.00"

    End Sub

    Private Sub btnResetProduct_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetProduct.Click

        ResetProduct()

    End Sub

    ''' <summary>
    ''' Looks up the first CHEMICAL reference row whose PART_ID is AEProductRecID. It sets
    ''' ChemicalRefID, which btnSaveProduct_Click uses to choose between adding and updating the
    ''' reference. No matching row leaves ChemicalRefID at 0 and the box unticked.
    ''' </summary>
    Private Sub GetChemicalRefID()
        'GETS THE CHEMICAL REF ID IF THIS IS A GENERIC PRODUCT PREVIOUSLY SET AS A CHEMICAL

        Dim SQL As String = "Select ID, REF_NAME FROM REFERENCE_TABLE WHERE REF_TYPE='CHEMICAL' AND PART_ID=" & AEProductRecID

        Dim oCon As New OleDbConnection
        Dim oDt As New DataTable
        oCon.ConnectionString = ValdaviaDBCS
        Dim oCom As New OleDbDataAdapter(SQL, oCon)

        oCom.Fill(oDt)
        If oDt.Rows.Count > 0 Then
            ' The name is filled before the box is ticked. The CheckedChanged handler then finds
            ' the name already set and keeps it instead of copying the product name.
            txtRefName.Text = oDt.Rows(0).Item(1) + ""
            ChemicalRefID = oDt.Rows(0).Item(0)
            chkChemical.Checked = True
        Else
            ' The name is cleared before the box is unticked. chkChemical_CheckedChanged calls
            ' UpdateChemicalReference only when the name is not blank, so this order keeps the
            ' delete prompt from appearing.
            txtRefName.Text = ""
            ChemicalRefID = 0
            chkChemical.Checked = False
        End If
        oCon.Close()
        oCon.Dispose()
    End Sub

    ''' <summary>
    ''' Inserts a CHEMICAL reference row linked to the product through PART_ID. A blank reference
    ''' name first defaults to the product name in upper case, for example "Copper sulphate" becomes
    ''' "COPPER SULPHATE".
    ''' </summary>
    Private Sub AddChemicalReference()

        If chkChemical.Checked = True And txtRefName.Text = "" Then txtRefName.Text = UCase(txtProductName.Text)

        ' REF_TEXT and NOTES are stored empty and REF_VALUE as 0; the reference name is the only
        ' bound parameter.
        Dim SQL As String = "INSERT INTO REFERENCE_TABLE (REF_TYPE, REF_NAME, REF_TEXT, REF_VALUE, PART_ID, NOTES) VALUES(" & _
            "'CHEMICAL',?,'',0," & AEProductRecID & ",'')"

        Dim oCon As New OleDbConnection
        Dim oDt As New DataTable
        oCon.ConnectionString = ValdaviaDBCS
        Dim oCom As New OleDbDataAdapter(SQL, oCon)
        oCom.SelectCommand.Parameters.AddWithValue("?", txtRefName.Text)

        oCom.Fill(oDt)
        oCom.Update(oDt)

        oCon.Close()
        oCon.Dispose()
    End Sub

    ''' <summary>
    ''' Updates the reference row identified by ChemicalRefID and has three outcomes. A ticked box
    ''' renames the row and links it to the current product. An unticked box asks the user: yes
    ''' deletes the row, and no keeps the row but sets PART_ID to 0, which detaches it from the
    ''' product.
    ''' </summary>
    Private Sub UpdateChemicalReference()
        If chkChemical.Checked = True And txtRefName.Text = "" Then txtRefName.Text = UCase(txtProductName.Text)

        Dim oCon As New OleDbConnection
        Dim oDt As New DataTable
        oCon.ConnectionString = ValdaviaDBCS

        Dim SQL As String = ""
        Dim RefName As String = Nothing
        ' RefName is set only in the two UPDATE branches because only those statements contain a ?
        ' marker.
        If chkChemical.Checked = True Then
            SQL = "UPDATE REFERENCE_TABLE SET PART_ID=" & AEProductRecID & ", " & _
                " REF_NAME=?, " & _
                " REF_TYPE='CHEMICAL' " & _
                " WHERE ID=" & ChemicalRefID
            RefName = txtRefName.Text
        Else
            Dim ans As MsgBoxResult = MsgBox("Do you want to delete this chemical reference?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Delete Chemical Reference")
            If ans = MsgBoxResult.Yes Then
                SQL = "DELETE FROM REFERENCE_TABLE WHERE ID=" & ChemicalRefID
                txtRefName.Text = ""
                ' After the row is deleted, ChemicalRefID 0 means a later save with the box ticked
                ' inserts a fresh reference.
                ChemicalRefID = 0
            Else
                SQL = "UPDATE REFERENCE_TABLE SET PART_ID=0, " & _
               " REF_NAME=?, " & _
               " REF_TYPE='CHEMICAL' " & _
               " WHERE ID=" & ChemicalRefID
                RefName = txtRefName.Text
                txtRefName.Text = ""
            End If
        End If

        oCon.ConnectionString = ValdaviaDBCS
        Dim oCom As New OleDbDataAdapter(SQL, oCon)
        ' For the DELETE, RefName stays Nothing, so no parameter is bound.
        If RefName IsNot Nothing Then oCom.SelectCommand.Parameters.AddWithValue("?", RefName)
        oCom.Fill(oDt)
        oCom.Update(oDt)

        oCon.Close()
        oCon.Dispose()
    End Sub

    ''' <summary>
    ''' Loads the selected stock-grid row into the edit controls by fixed cell index, so the grid's
    ''' column order must match these indexes. For example, 2 is the name, 7 the price, 19 the
    ''' shelf-life days, 20 the hide flag and 22 the last-priced date. It then marks the form as
    ''' editing, switches tabs and loads the chemical reference, attachment count and related grid.
    ''' </summary>
    Private Sub btnEditProduct_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditProduct.Click
        'CODE FOR UPDATING PRODUCT CATALOGUE

        ResetChemical()
        dgvReach.DataSource = Nothing
        TabPage2.Text = "Reach"

        ' A nonzero AEProductRecID makes btnSaveProduct_Click call UpdateSuppliedProducts instead
        ' of inserting.
        AEProductRecID = ProductRecID
        txtInventryCode.Text = Format(AEProductRecID, "00000")

        txtProductName.Text = dgvStockLevel.CurrentRow.Cells(2).Value + ""
        txtSupplier.Text = dgvStockLevel.CurrentRow.Cells(1).Value + ""
        txtProductCode.Text = dgvStockLevel.CurrentRow.Cells(3).Value + ""
        cboProductType.Text = dgvStockLevel.CurrentRow.Cells(4).Value + ""
        cboPackaged.Text = dgvStockLevel.CurrentRow.Cells(5).Value + ""
        ' "0.00##" shows two to four decimals: 2.5 becomes "2.50" and 1.23456 becomes "1.2346".
        txtPrice.Text = Format(dgvStockLevel.CurrentRow.Cells(7).Value, "0.00##")
        txtPricePer.Text = dgvStockLevel.CurrentRow.Cells(8).Value
        txtMinStock.Text = dgvStockLevel.CurrentRow.Cells(10).Value
        txtInitialStock.Text = dgvStockLevel.CurrentRow.Cells(11).Value
        txtQtyUnit.Text = dgvStockLevel.CurrentRow.Cells(12).Value
        txtProductNotes.Text = dgvStockLevel.CurrentRow.Cells(14).Value + ""
        cboStoreName.Text = dgvStockLevel.CurrentRow.Cells(17).Value + ""
        txtCommonName.Text = dgvStockLevel.CurrentRow.Cells(18).Value + ""
        ' The loaded price is kept here so UpdateSuppliedProducts can tell whether the price was
        ' changed and record the old one.
        txtOriginalPrice.Text = Format(dgvStockLevel.CurrentRow.Cells(7).Value, "0.00##")
        txtLastPrice.Text = Format(dgvStockLevel.CurrentRow.Cells(21).Value, "0.00##")
        dtpLastPriced.Value = dgvStockLevel.CurrentRow.Cells(22).Value
        ' A positive shelf-life day count in cell 19 means the product has a shelf life once
        ' opened.
        If dgvStockLevel.CurrentRow.Cells(19).Value > 0 Then
            chkWhenOpen.Checked = True
        Else
            chkWhenOpen.Checked = False
        End If

        If dgvStockLevel.CurrentRow.Cells(20).Value > 0 Then
            chkHide.Checked = True
        Else
            chkHide.Checked = False
        End If

        txtShelfDays.Text = dgvStockLevel.CurrentRow.Cells(19).Value

        If Val(txtShelfLife.Text) > 0 Then chkWhenOpen.Checked = True

        'CHECK IF THIS GENERIC PRODUCT HAS BEEN PREVIOUSLY SET AS A CHEMICAL
        GetChemicalRefID()

        ' EditProduct only suppresses the duplicate-name prompt on save; the choice between insert
        ' and update rests on AEProductRecID.
        EditProduct = True

        btnDeleteProduct.Enabled = True
        ' Tab indexes are zero-based, so this selects the fourth tab.
        tabStockSupplies.SelectTab(3)

        btnAttachments.Enabled = True
        ' The count uses AEProductRecID, which was set above.
        GetRecIDAttached()
        GetReachChemicals()

    End Sub

    ''' <summary>
    ''' Counts the REFERENCE_TABLE rows with ATTCODE 'PRODUCT' and REC_ID equal to AEProductRecID
    ''' and shows the total on btnAttachments. It also copies the id into the shared AttRecId. COUNT
    ''' always returns one row, so Rows(0) exists even with no attachments; a count of 3 shows
    ''' "Attachments (3)".
    ''' </summary>
    Private Sub GetRecIDAttached()
        'GETS THE RECORD ID FOR THIS PRODUCT THAT HAS DOCUMENT ATTACHED
        AttRecId = AEProductRecID


        'GET RECORD ID
        Dim ADODbConnect As New OleDbConnection
        Dim ADODbDataSet As New DataTable
        ADODbConnect.ConnectionString = ValdaviaDBCS
        Dim SQL As String = "SELECT COUNT(ID) FROM REFERENCE_TABLE WHERE ATTCODE='PRODUCT' AND REC_ID=" & AttRecId

        Dim CountAdapter As New OleDbDataAdapter(SQL, ADODbConnect)
        CountAdapter.Fill(ADODbDataSet)
        CountAdapter.Update(ADODbDataSet)
        Dim AttachmentCount As Int16 = ADODbDataSet.Rows(0)(0)
        btnAttachments.Text = "Attachments (" & AttachmentCount & ")"
        ADODbConnect.Close()
        ADODbConnect.Dispose()
    End Sub

    ''' <summary>
    ''' Runs the same count keyed by ProductRecID instead and shows it on btnAttachDocs. It also
    ''' leaves AttRecId set to that id.
    ''' </summary>
    Private Sub GetAttachDocs()
        'GETS THE RECORD ID FOR THIS SUPPLIED PRODUCT 
        AttRecId = ProductRecID


        'GET RECORD ID
        Dim ADODbConnect As New OleDbConnection
        Dim ADODbDataSet As New DataTable
        ADODbConnect.ConnectionString = ValdaviaDBCS
        Dim SQL As String = "SELECT COUNT(ID) FROM REFERENCE_TABLE WHERE ATTCODE='PRODUCT' AND REC_ID=" & AttRecId

        Dim CountAdapter As New OleDbDataAdapter(SQL, ADODbConnect)
        CountAdapter.Fill(ADODbDataSet)
        CountAdapter.Update(ADODbDataSet)
        Dim AttachmentCount As Int16 = ADODbDataSet.Rows(0)(0)
        btnAttachDocs.Text = "Attachments (" & AttachmentCount & ")"
        ADODbConnect.Close()
        ADODbConnect.Dispose()
    End Sub

    ''' <summary>
    ''' Validates in a fixed order. Each failure shows a message, focuses the offending control and
    ''' exits before any database write. After a successful write it saves the chemical reference if
    ''' needed, refreshes the stock views and resets the form.
    ''' </summary>
    Private Sub btnSaveProduct_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveProduct.Click
        ' This runs on the product tab's controls before any of their values are read.
        ReplaceIllegalChar(tabAddEditProducts)
        ProductExists = False
        ' A blank or non-positive entry is stored as 1, so "" (Val 0) or "-2" both become "1".
        If Val(txtQtyUnit.Text) <= 0 Then txtQtyUnit.Text = "1"
        If Val(txtPricePer.Text) <= 0 Then txtPricePer.Text = "1"
        If txtSupplier.Text = "" Then
            MsgBox("Please select a supplier of this product", MsgBoxStyle.Exclamation, "Supplier")
            txtSupplier.Focus()
            Exit Sub
        End If
        ' GetSupplierRecID is expected to fill SuppRecID from the supplier text; 0 is treated
        ' below as supplier not found.
        GetSupplierRecID()
        If SuppRecID = 0 Then
            MsgBox("Can not find this supplier in the database! Supplier must be added before selecting.", _
              MsgBoxStyle.Exclamation, "Supplier")
            txtSupplier.Focus()
            Exit Sub
        End If
        If txtProductName.Text = "" Then
            MsgBox("Please enter a product name.", MsgBoxStyle.Exclamation, "Product")
            txtProductName.Focus()
            Exit Sub
        End If

        ' ProductExists was cleared above, so after these checks it reflects only this save's code
        ' and name lookups. The code is checked only when one was entered.
        If txtProductCode.Text <> "" Then CheckProductCode()

        CheckProductName()
        ' The possible-duplicate prompt appears only for new products, and either answer clears
        ' the flag again.
        If ProductExists = True And EditProduct = False Then
            Dim ans As MsgBoxResult = MsgBox("This product may already exist in the database. Are you sure you want to continue?", _
                                             MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Product Exists")
            If ans = MsgBoxResult.No Then
                ProductExists = False
                txtProductName.Focus()
                Exit Sub
            Else
                ProductExists = False
            End If

        End If

        If cboProductType.Text = "" Then
            MsgBox("Please enter or select a product type." & vbCrLf & _
                   "e.g. GENERAL CHEMICAL, LAB CHEMICAL, PPE, ANODES ETC", MsgBoxStyle.Exclamation, "Product")
            cboProductType.Focus()
            Exit Sub
        End If
        ' InStr returns a position, or 0 when the text is absent, and And/Or act bitwise here.
        ' "LAB CHEMICAL" gives 5, and 5 And True (-1) stays 5, which counts as true. A ticked box
        ' gives 5 And 0 = 0, so no prompt.
        If (InStr(UCase(cboProductType.Text), "CHEMICAL") Or InStr(UCase(cboProductType.Text), "CHEMISTRY")) And chkChemical.Checked = False Then
            Dim ans As MsgBoxResult = MsgBox("Is this chemical product used for process solutions " & _
                                             "(make ups and or additions)?", _
                                            MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Chemical Product")
            If ans = MsgBoxResult.Yes Then
                chkChemical.Checked = True

            End If
        End If
        ' A when-opened shelf life needs at least 1 day; 0 or blank stops the save.
        If chkWhenOpen.Checked = True And Val(txtShelfDays.Text) < 1 Then
            MsgBox("Please enter shelf life value when opened in days.", _
                   MsgBoxStyle.Exclamation, "Product")
            txtShelfDays.Focus()
            Exit Sub
        End If
        ' AEProductRecID 0 marks a new product, set by ResetProduct and replaced inside
        ' AddSuppliedProduct.
        If AEProductRecID = 0 Then
            AddSuppliedProduct()
            Dim ans As MsgBoxResult = MsgBox("Do you want to attach any documents to this new product? You can add attachments later if not.", _
                                             MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Attachments")

            If ans = MsgBoxResult.Yes Then

                ' The attachments dialog reads AttRecId and AttCode, so both are set before it is
                ' shown.
                AttRecId = AEProductRecID
                AttCode = "PRODUCT"

                frmAttachments.Close()
                frmAttachments.ShowDialog()
                GetRecordAttachments()
            End If
        Else
            UpdateSuppliedProducts()
        End If
        ' The reference is written after the product so AEProductRecID already holds a new
        ' product's id. With the box unticked nothing is written here; unticking is handled in
        ' chkChemical_CheckedChanged.
        If chkChemical.Checked = True Then
            If ChemicalRefID = 0 Then
                AddChemicalReference()
            Else
                UpdateChemicalReference()
            End If
        End If

        ' The views are refreshed before ResetProduct clears the ids the save used.
        RefreshStock()
        RefreshStockTransactions()
        RefreshStockItems()

        ResetProduct()

    End Sub

    Private Sub txtQtyInOut_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtQtyInOut.GotFocus
        ' This flag marks direct typing in the quantity box, so text set by code while another box
        ' has focus does not trigger a value calculation.
        QtyInOutHasFocus = True
    End Sub

    Private Sub txtQtyInOut_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtQtyInOut.KeyUp
        ' Converts packs to units: 3 packs at 5 units each show 15.
        txtUnits.Text = Val(txtQtyInOut.Text) * Val(txtQtyUnits.Text)
    End Sub

    Private Sub txtQtyInOut_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtQtyInOut.LostFocus
        QtyInOutHasFocus = False
    End Sub

    ''' <summary>
    ''' Values the entered quantity from the selected grid row as price × (quantity unit / price
    ''' per) × quantity. A zero price-per or quantity-unit counts as 1. For example, price 20 per 10
    ''' units, 5 units a pack and 3 packs give 20 × 0.5 × 3 = 30, shown as "30.00". Text set while
    ''' the box lacks focus, or a non-positive quantity, shows "0.00".
    ''' </summary>
    Private Sub txtQtyInOut_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtQtyInOut.TextChanged
        'TOTAL VALUE FOR THIS STOCK ITEM
        If QtyInOutHasFocus = True And Val(txtQtyInOut.Text) > 0 Then
            ItemQty = Val(txtQtyInOut.Text)

            ProductPrice = dgvStockLevel.CurrentRow.Cells(7).Value
            ProductPricePer = dgvStockLevel.CurrentRow.Cells(8).Value
            ProductQtyUnit = dgvStockLevel.CurrentRow.Cells(12).Value

            If ProductPricePer = 0 Then ProductPricePer = 1
            If ProductQtyUnit = 0 Then ProductQtyUnit = 1

            StockValue = ProductPrice * (ProductQtyUnit / ProductPricePer) * ItemQty

            txtValue.Text = Format(StockValue, "0.00##")
        Else
            txtValue.Text = "0.00"
        End If

    End Sub

    Private Sub btnExitProducts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExitProducts.Click
        Me.Close()
        Me.Dispose()

    End Sub

    Private Sub btnExitStock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExitStock.Click
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub dgvStockLevel_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvStockLevel.CellContentClick

    End Sub

    ''' <summary>
    ''' Ticking fills a blank reference name from the product name. Unticking while a name exists
    ''' calls UpdateChemicalReference at once, which asks whether to delete the reference or detach
    ''' it.
    ''' </summary>
    Private Sub chkChemical_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkChemical.CheckedChanged
        'CHEMICAL PRODUCT USED IN A PROCESS SOLUTION E.G. ETCH
        If chkChemical.Checked = True And txtRefName.Text = "" Then txtRefName.Text = UCase(txtProductName.Text)

        If chkChemical.Checked = False And txtRefName.Text <> "" Then
            UpdateChemicalReference()
        End If

    End Sub

    Private Sub txtUnits_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUnits.KeyUp
        ' Converts units back to packs: 15 units at 5 per pack gives 3. The box being set here
        ' does not have focus, so its value total shows "0.00".
        txtQtyInOut.Text = Val(txtUnits.Text) / Val(txtQtyUnits.Text)
    End Sub

    Private Sub pnlRecList_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlRecList.Resize
        ' Keeps the list sized to fill its panel.
        lstRecList.Height = pnlRecList.Height
        lstRecList.Width = pnlRecList.Width
    End Sub

    Private Sub chkShowWaste_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkShowWaste.CheckedChanged
        ' ShowWaste is set before the three refreshes so each one uses the new setting.
        ShowWaste = chkShowWaste.Checked
        RefreshStock()
        RefreshStockItems()
        RefreshStockTransactions()

    End Sub

    ''' <summary>
    ''' Each filter control re-runs RefreshStock as soon as its value changes.
    ''' </summary>
    Private Sub cboTypeOfProduct_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTypeOfProduct.TextChanged
        RefreshStock()
    End Sub

    Private Sub cboStoreLocation_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboStoreLocation.TextChanged
        RefreshStock()
    End Sub

    Private Sub radShowAllQtys_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles radShowAllQtys.Click
        RefreshStock()
    End Sub

    Private Sub radShowZeroQtys_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles radShowZeroQtys.Click
        RefreshStock()
    End Sub

    Private Sub radShowQtysAtMin_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles radShowQtysAtMin.Click
        RefreshStock()
    End Sub

    Private Sub radOnlyInStock_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles radOnlyInStock.Click
        RefreshStock()
    End Sub

    Private Sub txtSearch_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch.GotFocus
        ' "Search" is a placeholder: it is cleared on focus, while typed text is kept.
        If txtSearch.Text = "Search" Then txtSearch.Text = ""
        txtSearch.BackColor = Color.White
        txtSearch.ForeColor = Color.Black
    End Sub

    Private Sub txtSearch_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSearch.KeyUp
        ' The stock list is refreshed on every key release, so results follow the text as it is
        ' typed.
        RefreshStock()
    End Sub

    Private Sub txtSearch_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch.LostFocus
        ' Leaving the box always restores the placeholder and its grey-on-bisque look, replacing
        ' any typed text.
        txtSearch.Text = "Search"
        txtSearch.BackColor = Color.Bisque
        txtSearch.ForeColor = Color.LightGray
    End Sub

    ''' <summary>
    ''' Clears the document entry fields; used when the attached-documents panel is cancelled.
    ''' </summary>
    Private Sub ResetDocuments()
        txtDocument.Text = ""
        txtDocumentPath.Text = ""
        txtDocumentNotes.Text = ""
        cboDocumentType.Text = ""
    End Sub

    Private Sub btnCancelDocument_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancelDocument.Click
        pnlAttachedDocuments.Visible = False
        ResetDocuments()

    End Sub

    ''' <summary>
    ''' Fills the document-type combo with each distinct DOC_TYPE from the 'PRODUCT DATA' reference
    ''' rows. The connection is opened here before Fill, so it stays open until the explicit Close
    ''' below.
    ''' </summary>
    Private Sub GetDocumentTypes()
        Dim SQL As String = ""
        cboDocumentType.Items.Clear()

        SQL = "SELECT DISTINCT(DOC_TYPE) FROM REFERENCE_TABLE WHERE REF_TYPE='PRODUCT DATA'"

        Dim iCon4 As New OleDbConnection
        Dim iDt4 As New DataTable
        iCon4.ConnectionString = ValdaviaDBCS
        iCon4.Open()
        Dim iCom4 As New OleDbDataAdapter(SQL, iCon4)

        iCom4.Fill(iDt4)
        For i As Integer = 0 To iDt4.Rows.Count - 1
            cboDocumentType.Items.Add(iDt4.Rows(i).Item(0) + "")

        Next
        iCon4.Close()
        iCon4.Dispose()

    End Sub
End Class
