' Manages a product's attached documents, its REACH chemical links and several small controls on
' the stock supplies form. Document records sit in REFERENCE_TABLE with REF_TYPE 'PRODUCT DATA'
' and are keyed to ProductRecID. Clicking a grid row sets the shared DocumentID, which then
' decides whether saving inserts or updates and which row a delete removes. Choosing a file splits
' its full name into a folder path relative to ServerPath and a bare file name; these two parts
' later rebuild DocumentToOpen for opening or printing. Chemical names are looked up as the user
' types, and a chosen chemical is tied to the product by a LINK_TABLE row of type 'REACH'. Each
' database step opens its own OleDb connection from ValdaviaDBCS and disposes of it when done.
Imports System.Data.OleDb
Imports System.IO

Partial Public Class frmStockSupplies
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reloads the documents grid for the current product. It leaves the grid as it is when
    ''' ProductRecID equals Nothing, which is zero for a numeric value.
    ''' </summary>
    Private Sub GetAttachedDocuments()
        Dim sqlDoc As String = ""

        If ProductRecID = Nothing Then Exit Sub

        sqlDoc = "SELECT ID, REF_PATH, REF_FILE, DOC_TYPE, NOTES FROM REFERENCE_TABLE " & _
                 " WHERE REF_TYPE='PRODUCT DATA' AND PART_ID=" & ProductRecID

        Dim cnnDoc As New OleDbConnection
        Dim dtDoc As New DataTable

        cnnDoc.ConnectionString = ValdaviaDBCS

        Dim daDoc As New OleDbDataAdapter(sqlDoc, cnnDoc)
        ' Fill opens a closed connection itself and closes it again, so no Open call is needed
        ' here.
        daDoc.Fill(dtDoc)
        dgvAttachedDocuments.DataSource = dtDoc

        cnnDoc.Close()
        cnnDoc.Dispose()

        ' Column indexes follow the SELECT order: ID and REF_PATH are hidden, and REF_FILE,
        ' DOC_TYPE and NOTES are shown.
        dgvAttachedDocuments.Columns(0).Visible = False
        dgvAttachedDocuments.Columns(1).Visible = False
        dgvAttachedDocuments.Columns(2).Width = 120
        dgvAttachedDocuments.Columns(3).Width = 120
        dgvAttachedDocuments.Columns(4).Width = 120
    End Sub
    ''' <summary>
    ''' Loads the clicked document row into the edit fields and makes it the target of the edit,
    ''' open, change, delete and update buttons.
    ''' </summary>
    Private Sub DocumentSelected()

        Dim sqlDoc As String = ""

        If dgvAttachedDocuments.Rows.Count = 0 Then Exit Sub
        ' An ID cell holding DBNull, such as the grid's blank new row, selects nothing.
        If dgvAttachedDocuments.CurrentRow.Cells(0).Value Is System.DBNull.Value Then Exit Sub

        ' DocumentID is form state: btnAddUpdateDocument_Click uses it to pick UPDATE over INSERT,
        ' and btnDeleteDocument_Click uses it to pick the row.
        DocumentID = dgvAttachedDocuments.CurrentRow.Cells(0).Value

        btnDeleteDocument.Enabled = True
        btnEditDocument.Enabled = True
        btnOpenDocument.Enabled = True
        btnChangeDocument.Enabled = True
        btnAddUpdateDocument.Text = "Update"

        sqlDoc = "SELECT ID, REF_PATH, REF_FILE, DOC_TYPE, NOTES FROM REFERENCE_TABLE " & _
                 " WHERE REF_TYPE='PRODUCT DATA' AND ID=" & DocumentID

        Dim cnnDoc As New OleDbConnection
        Dim dtDoc As New DataTable

        cnnDoc.ConnectionString = ValdaviaDBCS
        cnnDoc.Open()
        Dim daDoc As New OleDbDataAdapter(sqlDoc, cnnDoc)
        ' The code expects the ID read from the grid to still match one row, because Rows(0) below
        ' has no guard.
        daDoc.Fill(dtDoc)

        ' Adding "" to a column value lets a DBNull column come through as an empty string instead
        ' of raising an error.
        txtDocumentPath.Text = dtDoc.Rows(0)(1) + ""
        txtDocument.Text = dtDoc.Rows(0)(2) + ""
        cboDocumentType.Text = dtDoc.Rows(0)(3) + ""
        txtDocumentNotes.Text = dtDoc.Rows(0)(4) + ""

        ' The full file name is rebuilt from its three parts. For example, ServerPath "S:\Data\",
        ' path "Specs\" and file "a.pdf" give "S:\Data\Specs\a.pdf".
        DocumentToOpen = ServerPath & txtDocumentPath.Text & txtDocument.Text

        ' UCase makes the extension test case-insensitive, and InStr matches ".DOC" anywhere, so
        ' ".docx" also matches.
        If InStr(UCase(DocumentToOpen), ".DOC") <> 0 Then
            btnPrintDocument.Enabled = True
        Else
            btnPrintDocument.Enabled = False
        End If

        btnPrintDocument.Enabled = True

        cnnDoc.Close()
        cnnDoc.Dispose()
    End Sub
    ''' <summary>
    ''' Saves the edit fields as a new document row when DocumentID is Nothing, or updates the
    ''' selected row otherwise. The form is then reset and the grid is reloaded.
    ''' </summary>
    Private Sub btnAddUpdateDocument_Click(sender As System.Object, e As System.EventArgs) Handles btnAddUpdateDocument.Click
        Dim sqlDoc As String = ""

        ' The question marks are positional OleDb placeholders. The names given to AddWithValue
        ' are ignored, so the parameters must be added in column order: REF_FILE, REF_PATH,
        ' DOC_TYPE, NOTES.
        If DocumentID = Nothing Then
            sqlDoc = "INSERT INTO REFERENCE_TABLE (REF_TYPE, REF_FILE, REF_PATH, DOC_TYPE, NOTES, PART_ID) " & _
                     " VALUES ('PRODUCT DATA', ?, ?, " & _
                     "?, ?, " & ProductRecID & ")"
        Else
            sqlDoc = "UPDATE REFERENCE_TABLE SET REF_FILE=?, " & _
                     "REF_PATH=?, " & _
                     "DOC_TYPE=?, " & _
                     "NOTES=? " & _
                     "WHERE ID=" & DocumentID
        End If

        Dim cnnDoc As New OleDbConnection
        Dim dtDoc As New DataTable

        cnnDoc.ConnectionString = ValdaviaDBCS
        cnnDoc.Open()

        ' The INSERT or UPDATE runs as the adapter's select command when Fill executes it; the
        ' table it fills stays empty.
        Dim daDoc As New OleDbDataAdapter(sqlDoc, cnnDoc)
        daDoc.SelectCommand.Parameters.AddWithValue("@RefFile", txtDocument.Text)
        daDoc.SelectCommand.Parameters.AddWithValue("@RefPath", txtDocumentPath.Text)
        daDoc.SelectCommand.Parameters.AddWithValue("@DocType", cboDocumentType.Text)
        daDoc.SelectCommand.Parameters.AddWithValue("@Notes", txtDocumentNotes.Text)
        daDoc.Fill(dtDoc)
        'Update the database
        daDoc.Update(dtDoc)

        cnnDoc.Close()
        cnnDoc.Dispose()

        ' DocumentID is cleared last, so the next save without a new selection inserts a row.
        btnAddUpdateDocument.Text = "Add"
        ResetDocuments()
        GetAttachedDocuments()
        pnlAttachedDocuments.Visible = False
        DocumentID = Nothing

    End Sub
    Private Sub dgvAttachedDocuments_CellClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvAttachedDocuments.CellClick
        DocumentSelected()
    End Sub
    ''' <summary>
    ''' Starts a new attachment: clears the fields, lets the user pick a file under ServerPath,
    ''' checks the name and opens the edit panel.
    ''' </summary>
    Private Sub btnAttachNewDocument_Click(sender As System.Object, e As System.EventArgs) Handles btnAttachNewDocument.Click

        ResetDocuments()

        filAttachedDocuments.InitialDirectory = ServerPath
        filAttachedDocuments.ShowDialog()
        ' Mono gives the file with "/" folders; the checks below read it as ServerPath and "\" folders.
        filAttachedDocuments.FileName = Replace(Replace(filAttachedDocuments.FileName, "/", "\"), Replace(ServerPath, "/", "\"), ServerPath)

        ' An empty file name ends the handler with nothing changed.
        If filAttachedDocuments.FileName <> "" Then
            ' The file must sit under ServerPath, because only the part after ServerPath is
            ' stored.
            If InStr(filAttachedDocuments.FileName, ServerPath) = 0 Then
                MsgBox("The attcehed document file path must include '" & ServerPath & "'", MsgBoxStyle.Exclamation, "Attached Documents")
                Exit Sub
            End If

            Dim sDocument As String = ""
            Dim sFileName As String = ""

            sDocument = filAttachedDocuments.FileName

            ' InStr returns a position, and any nonzero position counts as True here.
            If InStr(sDocument, "'") Then
                MsgBox("This file name contains a character (') that is not compatible with the database system." & vbNewLine &
                       "Either rename the file or select another file", MsgBoxStyle.Exclamation, "Document File")
                sDocument = ""
                Exit Sub
            End If

            Dim Length As Short = 0
            Dim StartOfFileName As Short = 0
            Dim FileNameLength As Integer

            Length = Len(sDocument)

            ' Scans backward for the last backslash. For "S:\Data\Specs\a.pdf", which is 19
            ' characters long, the last "\" is at position 14, so the name starts at 15 and Mid
            ' takes 19 + 1 - 15 = 5 characters, giving "a.pdf".
            For i As Integer = Length To 1 Step -1
                If Mid(sDocument, i, 1) = "\" And StartOfFileName = 0 Then
                    StartOfFileName = i + 1 'Finds the starting point of the file name in the path
                    Exit For
                End If
            Next i

            sFileName = Mid(sDocument, StartOfFileName, Length + 1 - StartOfFileName)

            FileNameLength = Len(sFileName)

            ' File names longer than 50 characters are refused before anything is placed in the
            ' fields.
            If FileNameLength > 50 Then
                MsgBox("The file name is too long, having " & FileNameLength & " characters. Rename this file with " & _
                       "no more than 50 characters including the file extension (.pdf etc)",
                      MsgBoxStyle.Exclamation, "Document File")
                sDocument = ""
                Exit Sub
            End If

            txtDocument.Text = sFileName
            ' Removing ServerPath and then the file name leaves the relative folder with its
            ' trailing backslash, for example "Specs\".
            txtDocumentPath.Text = Replace(sDocument, ServerPath, "")
            txtDocumentPath.Text = Replace(txtDocumentPath.Text, sFileName, "")

            Dim FilePathLength As Integer = Len(txtDocumentPath.Text)

            ' The stored folder part is limited to 255 characters; on failure the fields are
            ' cleared so nothing partial can be saved.
            If FilePathLength > 255 Then
                MsgBox("The file path is too long, having " & FilePathLength & " characters. Rename folders so " & _
                       "the path has no more than 255 characters total",
                      MsgBoxStyle.Exclamation, "Document File Path")
                sDocument = ""
                txtDocument.Text = ""
                txtDocumentPath.Text = ""
                txtDocumentPath.Text = ""
                Exit Sub
            End If

            ' The panel opens in Add mode. The actual insert happens in
            ' btnAddUpdateDocument_Click.
            pnlAttachedDocuments.Visible = True
            btnAddUpdateDocument.Text = "Add"
        End If
    End Sub
    ''' <summary>
    ''' After a Yes answer, deletes the REFERENCE_TABLE row chosen through DocumentSelected, then
    ''' resets the fields and reloads the grid.
    ''' </summary>
    Private Sub btnDeleteDocument_Click(sender As System.Object, e As System.EventArgs) Handles btnDeleteDocument.Click
        Dim sqlDoc As String = ""

        ' With no selected document there is no row to delete.
        If DocumentID = Nothing Then Exit Sub
        If MsgBox("Are you sure you want to delete this document?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Attached Document") = MsgBoxResult.No Then Exit Sub

        sqlDoc = "DELETE FROM REFERENCE_TABLE WHERE ID=" & DocumentID

        Dim cnnDoc As New OleDbConnection
        Dim dtDoc As New DataTable

        cnnDoc.ConnectionString = ValdaviaDBCS
        cnnDoc.Open()

        Dim daDoc As New OleDbDataAdapter(sqlDoc, cnnDoc)
        daDoc.Fill(dtDoc)
        'Update the database
        daDoc.Update(dtDoc)

        cnnDoc.Close()
        cnnDoc.Dispose()

        ResetDocuments()
        GetAttachedDocuments()

    End Sub
    ''' <summary>
    ''' Opens the panel on the fields that DocumentSelected already filled. Saving will then update,
    ''' because DocumentID is still set.
    ''' </summary>
    Private Sub btnEditDocument_Click(sender As System.Object, e As System.EventArgs) Handles btnEditDocument.Click

        pnlAttachedDocuments.Visible = True
        btnAddUpdateDocument.Text = "Update"

    End Sub
    ''' <summary>
    ''' Builds the full file name from the current fields, so unsaved edits to the path or name are
    ''' used. Process.Start hands that name to the shell's associated program.
    ''' </summary>
    Private Sub btnOpenDocument_Click(sender As System.Object, e As System.EventArgs) Handles btnOpenDocument.Click
        DocumentToOpen = ServerPath & txtDocumentPath.Text & txtDocument.Text

        ' try passing the path to the filename into the Process.Start() method
        Try
            Process.Start(DocumentToOpen)
        Catch ex As Exception
            MsgBox("Can't find this document " & DocumentToOpen & vbNewLine &
                   " Make sure it exists at the location shown.", MsgBoxStyle.Exclamation, "Attached Document")
        End Try
    End Sub
    ''' <summary>
    ''' Prints the document in DocumentToOpen through a late-bound COM automation object; Dim with
    ''' no type makes wd an Object. Any failure, including a missing file, ends in the same message.
    ''' </summary>
    Private Sub btnPrintDocument_Click(sender As System.Object, e As System.EventArgs) Handles btnPrintDocument.Click
        Try
            Dim wd
            wd = CreateObject("Word.Application")

            wd.Documents.Open(DocumentToOpen)
            ' Background:=False makes the print call finish before Quit runs.
            wd.PrintOut(Background:=False)
            wd.Quit()
            wd = Nothing

        Catch ex As Exception
            MsgBox("Can't find this document " & DocumentToOpen & vbNewLine &
                   " Make sure it exists at the location shown.", MsgBoxStyle.Exclamation, "Attached Document")
        End Try
    End Sub
    ''' <summary>
    ''' Swaps the file of the selected document and keeps DocumentID and the other fields, so the
    ''' next save updates that row with the new path and name.
    ''' </summary>
    Private Sub btnChangeDocument_Click(sender As System.Object, e As System.EventArgs) Handles btnChangeDocument.Click
        filAttachedDocuments.InitialDirectory = ServerPath
        filAttachedDocuments.ShowDialog()
        ' Mono gives the file with "/" folders; the checks below read it as ServerPath and "\" folders.
        filAttachedDocuments.FileName = Replace(Replace(filAttachedDocuments.FileName, "/", "\"), Replace(ServerPath, "/", "\"), ServerPath)

        If filAttachedDocuments.FileName <> "" Then
            ' The same ServerPath, quote and last-backslash rules apply as for a new attachment.
            If InStr(filAttachedDocuments.FileName, ServerPath) = 0 Then
                MsgBox("The attcehed document file path must include '" & ServerPath & "'", MsgBoxStyle.Exclamation, "Attached Documents")
                Exit Sub
            End If

            Dim sDocument As String = ""
            Dim sFileName As String = ""

            sDocument = filAttachedDocuments.FileName

            If InStr(sDocument, "'") Then
                MsgBox("This file name contains a charactor (') that is not compatible with the database system." & vbNewLine &
                       "Either rename the file or select another file", MsgBoxStyle.Exclamation, "Document File")
                sDocument = ""
                Exit Sub
            End If


            Dim Length As Short = 0
            Dim StartOfFileName As Short = 0

            Length = Len(sDocument)

            For i As Integer = Length To 1 Step -1
                If Mid(sDocument, i, 1) = "\" And StartOfFileName = 0 Then
                    StartOfFileName = i + 1
                    Exit For
                End If
            Next i

            ' Takes the name after the last backslash, as in btnAttachNewDocument_Click.
            sFileName = Mid(sDocument, StartOfFileName, Length + 1 - StartOfFileName)

            txtDocument.Text = sFileName
            txtDocumentPath.Text = Replace(sDocument, ServerPath, "")
            txtDocumentPath.Text = Replace(txtDocumentPath.Text, sFileName, "")

            pnlAttachedDocuments.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' Opens the shared attachments dialog for the product and refreshes the attachment list after
    ''' it closes. IDs of zero or less are ignored.
    ''' </summary>
    Private Sub btnAttachDocs_Click(sender As System.Object, e As System.EventArgs) Handles btnAttachDocs.Click
        If ProductRecID <= 0 Then Exit Sub
        AttCode = "PRODUCT"
        ' Closing the default instance first makes ShowDialog show a fresh form.
        frmAttachments.Close()
        frmAttachments.ShowDialog()
        GetAttachDocs()

    End Sub
    Private Sub txtInitialStock_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtInitialStock.TextChanged
        ' The total is the number of packs times the units per pack; for example, 4 packs of 12
        ' gives 48. Val reads text that isn't a number as 0.
        txtTotalStock.Text = Val(txtInitialStock.Text) * Val(txtQtyUnit.Text)
    End Sub
    Private Sub txtTotalStock_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtTotalStock.KeyUp
        ' Handling KeyUp here rather than TextChanged stops the two boxes from updating each other
        ' in a loop, and the pack box's TextChanged is held off so the total being typed stays.
        ' Example: a total of 48 with 12 per pack gives 4 packs. Val returns Double, so a blank or
        ' zero units box gives Infinity or NaN instead of an error.
        RemoveHandler txtInitialStock.TextChanged, AddressOf txtInitialStock_TextChanged
        txtInitialStock.Text = Val(txtTotalStock.Text) / Val(txtQtyUnit.Text)
        AddHandler txtInitialStock.TextChanged, AddressOf txtInitialStock_TextChanged
    End Sub
    ''' <summary>
    ''' After a Yes answer, deletes the product's SUPPLIED_PRODUCTS row and then refreshes the
    ''' stock, transaction and item lists before clearing the product fields.
    ''' </summary>
    Private Sub btnDeleteProduct_Click(sender As System.Object, e As System.EventArgs) Handles btnDeleteProduct.Click
        Dim sqlProduct As String = ""

        If ProductRecID = Nothing Then Exit Sub
        If MsgBox("Are you sure you want to delete this product?", _
                  MsgBoxStyle.Question + MsgBoxStyle.YesNo, txtProductName.Text) = MsgBoxResult.No Then Exit Sub
        sqlProduct = "DELETE FROM SUPPLIED_PRODUCTS WHERE REC_ID=" & ProductRecID

        Dim cnnProduct As New OleDbConnection
        Dim dtProduct As New DataTable

        cnnProduct.ConnectionString = ValdaviaDBCS
        cnnProduct.Open()

        Dim daProduct As New OleDbDataAdapter(sqlProduct, cnnProduct)
        daProduct.Fill(dtProduct)
        'Update the database
        daProduct.Update(dtProduct)

        cnnProduct.Close()
        cnnProduct.Dispose()

        ' The delete button stays off until another product is loaded.
        btnDeleteProduct.Enabled = False
        RefreshStock()
        RefreshStockTransactions()
        RefreshStockItems()
        ResetProduct()

    End Sub
    ''' <summary>
    ''' Once two or more characters are present, the timer starts and reading waits until it ticks,
    ''' so all the keystrokes of a scan can arrive first.
    ''' </summary>
    Private Sub txtBarcode_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtBarcode.TextChanged
        If Len(txtBarcode.Text) > 1 Then

            tmrBarcode.Enabled = True

        End If
    End Sub
    ''' <summary>
    ''' Showing or hiding the barcode box always clears it and refreshes the stock list. Focus goes
    ''' to the box so a scan lands there.
    ''' </summary>
    Private Sub chkBarcode_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkBarcode.CheckedChanged
        txtBarcode.Visible = chkBarcode.Checked
        txtBarcode.Text = ""
        RefreshStock()
        If chkBarcode.Checked Then
            txtBarcode.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Disabling the timer first makes it act once for each burst of input.
    ''' </summary>
    Private Sub tmrBarcode_Tick(sender As System.Object, e As System.EventArgs) Handles tmrBarcode.Tick
        tmrBarcode.Enabled = False

        ' Codes of 2 to 8 characters are used, so "12345678" is accepted. Anything longer is
        ' discarded and the box is cleared for the next scan.
        If Len(txtBarcode.Text) >= 2 And Len(txtBarcode.Text) < 9 Then  'Normal barcode

            Barcode = ""

            If Barcode = "" Then
                ' Barcode is set before RefreshStock is called, and the box is then emptied for
                ' the next scan.
                Barcode = txtBarcode.Text

                RefreshStock()
                txtBarcode.Text = ""
                txtBarcode.Focus()
            End If

        Else

            txtBarcode.Text = ""
            txtBarcode.Focus()

        End If
    End Sub
    ''' <summary>
    ''' Copies the order number in the third column into txtPurchaseOrder and loads the purchase
    ''' orders.
    ''' </summary>
    Private Sub dgvUnbookedIn_CellClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvUnbookedIn.CellClick
        If dgvUnbookedIn.Rows.Count = 0 Then Exit Sub
        If dgvUnbookedIn.CurrentRow.Cells(0).Value Is System.DBNull.Value Then Exit Sub

        txtPurchaseOrder.Text = dgvUnbookedIn.CurrentRow.Cells(2).Value + ""

        GetPurchaseOrders()

    End Sub
    ''' <summary>
    ''' Shows or hides the shelf-life input with the check box. It resets the input to "0" either
    ''' way, so a hidden field keeps no old value.
    ''' </summary>
    Private Sub chkWhenOpened_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkWhenOpened.CheckedChanged
        txtShelfLife.Visible = chkWhenOpened.Checked
        lblShelfLife.Visible = chkWhenOpened.Checked
        txtShelfLife.Text = "0"
    End Sub
    ''' <summary>
    ''' Does the same for the shelf-days input: it follows the check box and resets to "0".
    ''' </summary>
    Private Sub chkWhenOpen_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkWhenOpen.CheckedChanged
        txtShelfDays.Visible = chkWhenOpen.Checked
        lblShelfDays.Visible = chkWhenOpen.Checked
        txtShelfDays.Text = "0"
    End Sub
    ''' <summary>
    ''' Unchecking hides the orders panel; checking does not show it here.
    ''' </summary>
    Private Sub chkShowOrders_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkShowOrders.CheckedChanged
        If chkShowOrders.Checked = False Then
            pnlOrders.Visible = False
        End If
    End Sub
    Private Sub btnCloseOrders_Click(sender As System.Object, e As System.EventArgs) Handles btnCloseOrders.Click
        pnlOrders.Visible = False
    End Sub
    ''' <summary>
    ''' Opens the purchase form as a child of the main MDI window and then puts the double-clicked
    ''' row's order value (column 1) in its search box.
    ''' </summary>
    Private Sub dgvOrders_CellDoubleClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvOrders.CellDoubleClick

        frmPurchase.MdiParent = mdiValdavia
        frmPurchase.Show()
        frmPurchase.txtSearch.Text = dgvOrders.CurrentRow.Cells(1).Value

    End Sub
    ''' <summary>
    ''' Click, not CheckedChanged, triggers the refresh, so only user clicks reload the list.
    ''' </summary>
    Private Sub chkShowHidden_Click(sender As System.Object, e As System.EventArgs) Handles chkShowHidden.Click
        RefreshStock()
    End Sub
    ''' <summary>
    ''' Shows the attachments dialog for the product, then refreshes both the button state and the
    ''' attachment list.
    ''' </summary>
    Private Sub btnAttachments_Click(sender As System.Object, e As System.EventArgs) Handles btnAttachments.Click
        AttCode = "PRODUCT"

        frmAttachments.Close()
        frmAttachments.ShowDialog()

        GetRecordAttachments()
        GetAttachDocs()
    End Sub
    ''' <summary>
    ''' Passes AEProductRecID on as AttRecId and enables the attachments button only for an ID above
    ''' zero.
    ''' </summary>
    Private Sub GetRecordAttachments()
        AttRecId = AEProductRecID 'Passes the record ID so the attachments linked to that record can be found
        If AttRecId > 0 Then
            btnAttachments.Enabled = True
        Else
            btnAttachments.Enabled = False
        End If

        GetRecIDAttached()

    End Sub
    ''' <summary>
    ''' Yellow marks an empty required chemical name.
    ''' </summary>
    Private Sub txtChemical_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtChemical.TextChanged
        If Len(txtChemical.Text) < 1 Then
            txtChemical.BackColor = Color.LightYellow
        Else
            txtChemical.BackColor = Color.White
        End If

        ' FindChemical is True only between GotFocus and LostFocus, so text set in code while the
        ' box is unfocused, as in ResetChemical, does not open the suggestion list.
        If FindChemical = True Then
            GetTypedChemical()
            ' The list panel is placed directly under the text box with the same left edge and
            ' width.
            pnlRecList.Width = txtChemical.Width
            pnlRecList.Top = txtChemical.Top + txtChemical.Height
            pnlRecList.Left = txtChemical.Left
        End If
    End Sub
    ''' <summary>
    ''' Fills the suggestion list with distinct chemical names matching the typed text, and hides
    ''' the panel when the text is empty or nothing matches.
    ''' </summary>
    Private Sub GetTypedChemical()
        lstRecList.Items.Clear()
        If txtChemical.Text = "" Then
            pnlRecList.Visible = False
            Exit Sub
        End If
        Dim sqlChemicals As String = ""

        ' In "any part" mode, Access treats a nonzero INSTR position as true, so a name matches
        ' when it contains the typed text anywhere.
        If chkAnyPartOfName.Checked Then
            sqlChemicals = "SELECT DISTINCT(REF_NAME) FROM REFERENCE_TABLE " & _
                             "WHERE REF_TYPE='CHEMICAL' AND INSTR(REF_NAME,?)" & _
                             " ORDER BY REF_NAME"
        Else
            ' In prefix mode, the typed length sets how many leading characters of the uppercased
            ' name are compared; typing "ace" compares LEFT(UCASE(REF_NAME),3).
            sqlChemicals = "SELECT DISTINCT(REF_NAME) FROM REFERENCE_TABLE " & _
                             "WHERE REF_TYPE='CHEMICAL' AND LEFT(UCASE(REF_NAME)," & Len(txtChemical.Text) & ")=?" & _
                             " ORDER BY REF_NAME"
        End If

        Dim cnnChemicals As New OleDbConnection
        Dim dtChemicals As New DataTable
        Dim RowIndex As Integer = 0

        cnnChemicals.ConnectionString = ValdaviaDBCS

        Dim daChemicals As New OleDbDataAdapter(sqlChemicals, cnnChemicals)
        daChemicals.SelectCommand.Parameters.AddWithValue("@Chemical", txtChemical.Text)
        daChemicals.Fill(dtChemicals)

        If dtChemicals.Rows.Count > 0 Then
            pnlRecList.Visible = True
        Else
            pnlRecList.Visible = False
        End If


        ' The panel is 20 pixels per row for up to 9 rows, so 4 rows give 80, and it is capped at
        ' 200 for 10 or more rows.
        If dtChemicals.Rows.Count < 10 Then
            pnlRecList.Height = dtChemicals.Rows.Count * 20
        Else
            pnlRecList.Height = 200
        End If

        For RowIndex = 0 To dtChemicals.Rows.Count - 1
            lstRecList.Items.Add(dtChemicals.Rows(RowIndex)(0) + "")
        Next

        cnnChemicals.Close()
        cnnChemicals.Dispose()

    End Sub
    Private Sub txtChemical_GotFocus(sender As System.Object, e As System.EventArgs) Handles txtChemical.GotFocus
        ' SelectFrom records that list choices belong to the chemical box.
        SelectFrom = "CHEMICAL"
        FindChemical = True
    End Sub
    Private Sub txtChemical_LostFocus(sender As System.Object, e As System.EventArgs) Handles txtChemical.LostFocus

        ' Lookups stop while the box has no focus. Hiding the list is left to
        ' tmrPnlRecListInvisible rather than done at once.
        FindChemical = False
        tmrPnlRecListInvisible.Enabled = True
        If Len(txtChemical.Text) < 1 Then
            txtChemical.BackColor = Color.LightYellow
        Else
            txtChemical.BackColor = Color.White
        End If

    End Sub
    Private Sub lstRecList_SelectedIndexChanged_1(sender As System.Object, e As System.EventArgs) Handles lstRecList.SelectedIndexChanged

    End Sub
    ''' <summary>
    ''' Opens the chemical form as a modeless MDI child, so the user can add a chemical and come
    ''' back to search for it here.
    ''' </summary>
    Private Sub btnChemical_Click(sender As System.Object, e As System.EventArgs) Handles btnChemical.Click
        MsgBox("This will open the Chemical form in Valdavia. Use the form to add chemical details " & _
               "and then return to this for to search and select the chemical to add to the product record.",
               MsgBoxStyle.Information, "Add New chemical")

        frmChemical.MdiParent = mdiValdavia
        frmChemical.Show()

    End Sub
    ''' <summary>
    ''' Checks that supplier, product name and product type are filled, resolves the supplier ID,
    ''' and creates the product first when it has no ID. Only then does it save the chemical link
    ''' and reload the chemical grid.
    ''' </summary>
    Private Sub btnAddtoProduct_Click(sender As System.Object, e As System.EventArgs) Handles btnAddtoProduct.Click
        Dim sMsg As String = ""

        If txtSupplier.Text = "" Then
            sMsg = sMsg & "No supplier added" & vbCr
        End If
        If txtProductName.Text = "" Then
            sMsg = sMsg & "No product name added" & vbCr
        End If
        If cboProductType.Text = "" Then
            sMsg = sMsg & "No product type selected"
        End If

        If sMsg <> "" Then
            sMsg = "The following errors need correcting before saving: -" & vbCr & sMsg
            MsgBox(sMsg, MsgBoxStyle.Exclamation, "In complete record")
            Exit Sub
        End If

        ' GetSupplierRecID sets SuppRecID, and Nothing there means the supplier was not found.
        GetSupplierRecID()

        If SuppRecID = Nothing Then
            MsgBox("Can not find this supplier in the database! Supplier must be added before selecting.", MsgBoxStyle.Exclamation, "Supplier")
            txtSupplier.Focus()
            Exit Sub
        End If

        ' A new product is saved first so the link has a record to point to.
        If AEProductRecID = Nothing Then
            AddSuppliedProduct()
        End If

        AddUpdateChemical()  'Add/update the chemical details
        GetReachChemicals()
        ResetChemical()
    End Sub
    ''' <summary>
    ''' Inserts a REACH link when txtLink holds 0, or updates the link row whose ID it holds.
    ''' ResetChemical puts "0" back after each save.
    ''' </summary>
    Private Sub AddUpdateChemical()
        Dim sqlChemical As String = ""

        ' The text is compared with the number 0 through late-bound conversion.
        If txtLink.Text = 0 Then
            ' REC1_ID comes from txtInventryCode and REC2_ID from txtID; Val turns a blank or
            ' non-numeric value into 0.
            sqlChemical = "INSERT INTO LINK_TABLE (LINK_TYPE, REC1_ID, REC2_ID, NOTES) " & _
                          " VALUES ('REACH', " & Val(txtInventryCode.Text) & ", " & Val(txtID.Text) & ", " & _
                          "?)"
        Else

            sqlChemical = "UPDATE LINK_TABLE SET REC2_ID=" & Val(txtID.Text) & ", NOTES=? " & _
                          "WHERE ID=" & Val(txtLink.Text)
        End If
        Dim cnnChemical As New OleDbConnection
        Dim dtChemical As New DataTable

        cnnChemical.ConnectionString = ValdaviaDBCS
        cnnChemical.Open()

        Dim daChemical As New OleDbDataAdapter(sqlChemical, cnnChemical)
        daChemical.SelectCommand.Parameters.AddWithValue("@Notes", txtLinkNotes.Text)
        daChemical.Fill(dtChemical)
        'Update the database
        daChemical.Update(dtChemical)

        cnnChemical.Close()
        cnnChemical.Dispose()

    End Sub
    ''' <summary>
    ''' Loads the chemicals linked to AEProductRecID by joining the REACH rows of LINK_TABLE to
    ''' their REFERENCE_TABLE entries, sorted by chemical name.
    ''' </summary>
    Private Sub GetReachChemicals()
        Dim sqlReach As String = ""

        sqlReach = "SELECT    L.ID,   L.REC1_ID as 'PID',   L.REC2_ID,   R.REF_NAME as 'Chemical',   R.REF_TEXT as 'EC List',   R.REF_FILE as 'CAS no',   R.NOTES as 'Notes',   L.NOTES as 'Reach Info' " & _
  "  FROM   REFERENCE_TABLE R,   LINK_TABLE L" & _
  "   WHERE   L.REC2_ID=R.ID" & _
  "   AND   L.LINK_TYPE='REACH'" & _
  "   AND   L.REC1_ID=" & AEProductRecID & "  ORDER BY   R.REF_NAME       " & _
  "    "
        Dim cnnReach As New OleDbConnection
        Dim dtReach As New DataTable

        cnnReach.ConnectionString = ValdaviaDBCS

        Dim daReach As New OleDbDataAdapter(sqlReach, cnnReach)
        daReach.Fill(dtReach)
        dgvChemical.DataSource = dtReach

        cnnReach.Close()
        cnnReach.Dispose()

        ' The first three columns hold the IDs (link, product, chemical) and are hidden, as is the
        ' chemical's own Notes column. Only the name, EC list, CAS number and link notes are
        ' shown.
        dgvChemical.Columns(0).Visible = False
        dgvChemical.Columns(1).Visible = False
        dgvChemical.Columns(2).Visible = False
        dgvChemical.Columns(3).Width = 150
        dgvChemical.Columns(4).Width = 90
        dgvChemical.Columns(5).Width = 90
        dgvChemical.Columns(6).Visible = False
        dgvChemical.Columns(7).Width = 220
    End Sub
    ''' <summary>
    ''' Setting txtID and txtLink to "0" makes the next AddUpdateChemical insert a new link rather
    ''' than update one.
    ''' </summary>
    Private Sub ResetChemical()
        txtChemical.Text = ""
        txtID.Text = "0"
        txtLink.Text = "0"
        txtChemicalNotes.Text = ""
        txtLinkNotes.Text = ""
        txtECList.Text = ""
        txtCAS.Text = ""

    End Sub

End Class
