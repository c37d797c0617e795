' Creates, updates and deletes quotations and their line items, and loads a selected quotation or
' item from the grids back into the edit controls. btnAddItem_Click validates the inputs, then
' AddUpdateItem saves the quotation header and after it the item, and then refreshes both grids.
' The methods share form-level state: QuoteRecID, ItemRecID, CoyRecID, PartRecID, FinishRecID,
' SpecRecID, AttRecId and the SQL string. A zero ID means the record has not been saved yet. Each
' database method builds its own OleDbConnection from ValdaviaDBCS and runs its statement through
' an adapter's Fill, which opens and closes the connection.
Imports System.Data.OleDb
Imports ADODB

Partial Public Class frmQuotation
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the item-note combo with each distinct non-empty note already used on quote items, so
    ''' that earlier notes can be picked again.
    ''' </summary>
    Private Sub GetItemNotes()
        cboItemNote.Items.Clear()
        cboItemNote.Text = ""
        SQL = "SELECT DISTINCT(NOTES) FROM PRICE_BOOK WHERE  PRICE_TYPE='QUOTE' AND LEN(NOTES)>0"
        Dim conn As New OleDbConnection
        Dim da As New OleDbDataAdapter
        Dim dt As New DataTable
        conn.ConnectionString = ValdaviaDBCS
        da = New OleDbDataAdapter(SQL, conn)
        da.Fill(dt)
        If dt.Rows.Count > 0 Then
            For x = 0 To dt.Rows.Count - 1
                cboItemNote.Items.Add(dt.Rows(x)(0) + "")
            Next

        End If
        conn.Close()
        conn.Dispose()

    End Sub

    ''' <summary>
    ''' Inserts a new quotation header and makes its key the quotation number, then locks the
    ''' customer choice for this quote.
    ''' </summary>
    Private Sub CreateQuotation()

        ' The date is read before the text box is overwritten with Now below, so the insert stores
        ' the date that was shown when the user saved.
        Dim QuoteDate As Date = CDate(txtQuotationDate.Text)

        Dim conn As New OleDbConnection
        Dim da As New OleDbDataAdapter
        Dim dt As New DataTable
        conn.ConnectionString = ValdaviaDBCS
        SQL = "SELECT MAX(REC_ID) FROM QUOTATIONS"
        da = New OleDbDataAdapter(SQL, conn)
        da.Fill(dt)
        ' MAX returns NULL on an empty table, so the first quotation gets 1. Otherwise the next
        ' key is max + 1: a max of 41 gives 42, shown as "00042".
        If dt.Rows(0)(0) Is DBNull.Value Then
            QuoteRecID = 1
        Else
            QuoteRecID = (dt.Rows(0)(0) + 1)
        End If
        QuoteNo = QuoteRecID
        txtQuotationNo.Text = Format(QuoteNo, "00000")
        txtQuotationDate.Text = Now()
        ' Dates go inline as # literals, and the escaped slashes keep them as literal slashes
        ' whatever the culture is. The four text fields are positional ? parameters, so the
        ' AddWithValue calls must stay in the order FAO, QUOTE_BY, QUOTE_TEXT, NOTES.
        SQL = "INSERT INTO QUOTATIONS(QUOTE_NO, QUOTE_DATE, COY_ID, FAO, QUOTE_BY, QUOTE_TEXT, NOTES, EXP_DATE, REC_ID, DATE_RFQ) VALUES( " & QuoteRecID & ", #" & Format(QuoteDate, "MM\/dd\/yyyy HH:mm:ss") & "#, " & CoyRecID & ", ?, ?, ?, ?, #" & Format(Me.dtpValidtoDate.Value, "MM\/dd\/yyyy") & "#," & QuoteRecID & ", #" & Format(Me.dtpRFQ.Value, "MM\/dd\/yyyy") & "#)"
        Dim cmd As New OleDbCommand(SQL, conn)
        cmd.Parameters.AddWithValue("?", cboFAO.Text)
        cmd.Parameters.AddWithValue("?", txtQuoteBy.Text)
        cmd.Parameters.AddWithValue("?", txtQuotationText.Text)
        cmd.Parameters.AddWithValue("?", txtQuotationNotes.Text)
        da = New OleDbDataAdapter(cmd)
        da.Fill(dt)
        da.Update(dt)
        conn.Close()
        conn.Dispose()
        txtCustomer.Enabled = False
        btnAddCustomer.Enabled = False
        ' Runs after the insert because the attachment lookup needs the new QUOTATIONS row to
        ' exist.
        GetRecordAttachments()


    End Sub

    ''' <summary>
    ''' Inserts a new line item into PRICE_BOOK as a QUOTE-type row and links it to the current
    ''' QuoteRecID. It must therefore run after the header has been saved.
    ''' </summary>
    Private Sub CreateQuoteItem()
        Dim MinPro As Int16 = 0
        If chkMinProCharge.Checked = True Then
            MinPro = 1
        Else
            MinPro = 0
        End If
        Dim conn As New OleDbConnection
        Dim da As New OleDbDataAdapter
        Dim dt As New DataTable
        conn.ConnectionString = ValdaviaDBCS
        ' Item keys are numbered only among QUOTE-type rows: if the highest is 17, the new item
        ' gets 18, and if there are none it gets 1.
        SQL = "SELECT MAX(REC_ID) FROM PRICE_BOOK WHERE PRICE_TYPE='QUOTE'"
        da = New OleDbDataAdapter(SQL, conn)
        da.Fill(dt)
        If dt.Rows(0)(0) Is DBNull.Value Then
            ItemRecID = 1
        Else
            ItemRecID = (dt.Rows(0)(0) + 1)
        End If
        QuoteNo = QuoteRecID
        txtQuotationNo.Text = Format(QuoteNo, "00000")
        txtQuotationDate.Text = Now()
        ' SpecRecID is 0 when no specification was entered, because btnAddItem_Click forces it to
        ' 0. The five ? placeholders take QTY, UNITS, PRICE, PRICE_PER and NOTES in that order.
        SQL = "INSERT INTO PRICE_BOOK(QUOTE_ID, PART_ID, FINISH_ID, SPECIFICATION_ID,  QTY, UNITS, PRICE, PRICE_PER, MIN_CHARGE, REC_ID, PRICE_TYPE, NOTES) VALUES(" & QuoteRecID & ", " & PartRecID & ", " & FinishRecID & ", " & SpecRecID & ", ?, ?, ?, ?, " & MinPro & ", " & ItemRecID & ", 'QUOTE', ?)"
        Dim cmd As New OleDbCommand(SQL, conn)
        ' Val takes the leading number from the text and gives 0 when there is none, e.g. "12abc"
        ' becomes 12.
        cmd.Parameters.AddWithValue("?", Val(txtQty.Text))
        cmd.Parameters.AddWithValue("?", cboUnits.Text)
        cmd.Parameters.AddWithValue("?", Val(txtPrice.Text))
        cmd.Parameters.AddWithValue("?", Val(txtPricePer.Text))
        cmd.Parameters.AddWithValue("?", cboItemNote.Text)
        da = New OleDbDataAdapter(cmd)
        da.Fill(dt)
        da.Update(dt)
        conn.Close()
        conn.Dispose()
    End Sub

    ''' <summary>
    ''' Rewrites the header of the quotation whose REC_ID is QuoteRecID and sets QUOTE_NO to that
    ''' same value. It then locks saving, allows printing and reloads the quotation list.
    ''' </summary>
    Private Sub UpdateQuotation()
        ' CDate throws if the date box does not hold a valid date.
        Dim QuoteDate As Date = CDate(txtQuotationDate.Text)
        Dim conn As New OleDbConnection
        Dim da As New OleDbDataAdapter
        Dim dt As New DataTable
        conn.ConnectionString = ValdaviaDBCS
        SQL = "UPDATE QUOTATIONS SET QUOTE_NO=" & QuoteRecID & ", FAO=?, QUOTE_BY=?, QUOTE_TEXT=?, QUOTE_DATE=#" & Format(QuoteDate, "MM\/dd\/yyyy HH:mm:ss") & "#, NOTES=?, EXP_DATE=#" & Format(Me.dtpValidtoDate.Value, "MM\/dd\/yyyy") & "#, DATE_RFQ=#" & Format(Me.dtpRFQ.Value, "MM\/dd\/yyyy") & "#  WHERE REC_ID=" & QuoteRecID
        Dim cmd As New OleDbCommand(SQL, conn)
        cmd.Parameters.AddWithValue("?", cboFAO.Text)
        cmd.Parameters.AddWithValue("?", txtQuoteBy.Text)
        cmd.Parameters.AddWithValue("?", txtQuotationText.Text)
        cmd.Parameters.AddWithValue("?", txtQuotationNotes.Text)
        da = New OleDbDataAdapter(cmd)
        da.Fill(dt)
        da.Update(dt)
        conn.Close()
        conn.Dispose()
        btnSaveQuotation.Enabled = False
        btnPrint.Enabled = True
        btnRedate.Enabled = False
        RefreshQuotations()
    End Sub
    ''' <summary>
    ''' Resets AttRecId, then looks up the quotation's ID and enables Attachments only when one was
    ''' found (greater than 0). It then shows the attachment count.
    ''' </summary>
    Private Sub GetRecordAttachments()
        AttRecId = 0
        GetAttRecId()
        If AttRecId > 0 Then
            btnAttachments.Enabled = True
        Else
            btnAttachments.Enabled = False
        End If
        GetRecIDAttached()
    End Sub
    Private Sub GetAttRecId()
        Dim conn As New OleDbConnection
        Dim da As New OleDbDataAdapter
        Dim dt As New DataTable
        conn.ConnectionString = ValdaviaDBCS
        SQL = "SELECT ID FROM QUOTATIONS WHERE REC_ID=" & QuoteRecID
        da = New OleDbDataAdapter(SQL, conn)
        da.Fill(dt)
        da.Update(dt)
        ' Reads the first row directly, so this needs the QUOTATIONS row for QuoteRecID to exist.
        ' The matching ID, not REC_ID, is what attachments are keyed on.
        AttRecId = dt.Rows(0)(0) + 0
        conn.Close()
        conn.Dispose()
    End Sub
    Private Sub GetRecIDAttached()
        Dim conn As New OleDbConnection
        Dim da As New OleDbDataAdapter
        Dim dt As New DataTable
        conn.ConnectionString = ValdaviaDBCS
        ' Counts REFERENCE_TABLE rows tagged QUOTE that point at the quotation's ID. A count of 3
        ' shows as "Attachments (3)".
        SQL = "SELECT COUNT(ID) FROM REFERENCE_TABLE WHERE ATTCODE='QUOTE' AND REC_ID=" & AttRecId
        da = New OleDbDataAdapter(SQL, conn)
        da.Fill(dt)
        da.Update(dt)
        Dim NoDocs As Int16 = dt.Rows(0)(0) + 0
        btnAttachments.Text = "Attachments (" & NoDocs & ")"
        conn.Close()
        conn.Dispose()
    End Sub

    ''' <summary>
    ''' Rewrites the item row ItemRecID with the same fields as CreateQuoteItem. QUOTE_ID is not
    ''' touched, so the item stays on its quotation, and saving is enabled again afterwards.
    ''' </summary>
    Private Sub UpdateQuoteItem()
        Dim MinPro As Int16 = 0
        If chkMinProCharge.Checked = True Then
            MinPro = 1
        Else
            MinPro = 0
        End If
        Dim conn As New OleDbConnection
        Dim da As New OleDbDataAdapter
        Dim dt As New DataTable
        conn.ConnectionString = ValdaviaDBCS
        SQL = "UPDATE PRICE_BOOK SET PART_ID=" & PartRecID & ", FINISH_ID=" & FinishRecID & ", SPECIFICATION_ID=" & SpecRecID & ", QTY=?, UNITS=?, PRICE=?, PRICE_PER=?, MIN_CHARGE=" & MinPro & ", NOTES=? WHERE PRICE_TYPE='QUOTE' AND REC_ID=" & ItemRecID
        Dim cmd As New OleDbCommand(SQL, conn)
        cmd.Parameters.AddWithValue("?", Val(txtQty.Text))
        cmd.Parameters.AddWithValue("?", cboUnits.Text)
        cmd.Parameters.AddWithValue("?", Val(txtPrice.Text))
        cmd.Parameters.AddWithValue("?", Val(txtPricePer.Text))
        cmd.Parameters.AddWithValue("?", cboItemNote.Text)
        da = New OleDbDataAdapter(cmd)
        da.Fill(dt)
        da.Update(dt)
        conn.Close()
        conn.Dispose()
        btnSaveQuotation.Enabled = True
    End Sub

    ''' <summary>
    ''' Locks the same 18 controls that EnableQuotation unlocks. Keep the two lists in step when
    ''' adding controls.
    ''' </summary>
    Private Sub DisableQuotation()
        txtCustomer.Enabled = False
        txtPart.Enabled = False
        dgvQuoteItems.Enabled = False
        txtFinish.Enabled = False
        btnAddCustomer.Enabled = False
        btnAddFinish.Enabled = False
        btnAddSpecification.Enabled = False
        txtPrice.Enabled = False
        txtPricePer.Enabled = False
        txtQty.Enabled = False
        cboFAO.Enabled = False
        txtQuoteBy.Enabled = False
        btnAddItem.Enabled = False
        txtQuotationNotes.Enabled = False
        txtQuotationText.Enabled = False
        chkKeepFinish.Enabled = False
        cboItemNote.Enabled = False
        txtSpecification.Enabled = False
    End Sub

    Private Sub EnableQuotation()
        txtCustomer.Enabled = True
        txtPart.Enabled = True
        dgvQuoteItems.Enabled = True
        txtFinish.Enabled = True
        btnAddCustomer.Enabled = True
        btnAddFinish.Enabled = True
        btnAddSpecification.Enabled = True
        txtPrice.Enabled = True
        txtPricePer.Enabled = True
        txtQty.Enabled = True
        cboFAO.Enabled = True
        txtQuoteBy.Enabled = True
        btnAddItem.Enabled = True
        txtQuotationNotes.Enabled = True
        txtQuotationText.Enabled = True
        chkKeepFinish.Enabled = True
        cboItemNote.Enabled = True
        txtSpecification.Enabled = True
    End Sub


    ''' <summary>
    ''' The header is saved before the item because CreateQuoteItem uses the QuoteRecID that
    ''' CreateQuotation sets. A zero ID chooses insert and a nonzero ID chooses update.
    ''' </summary>
    Private Sub AddUpdateItem()
        ReplaceIllegalChar(tabQuote)
        If QuoteRecID = 0 Then
            CreateQuotation()
        Else
            UpdateQuotation()
        End If
        If ItemRecID = 0 Then
            CreateQuoteItem()
        Else
            UpdateQuoteItem()
        End If
        RefreshQuoteItems()
        RefreshQuotations()
        btnSaveQuotation.Enabled = True
    End Sub

    ''' <summary>
    ''' Changing the since-date reloads the quotation list.
    ''' </summary>
    Private Sub dtpQuotationSinceDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpQuotationSinceDate.ValueChanged
        RefreshQuotations()
    End Sub

    ''' <summary>
    ''' Validates in order: customer, part, finish, price and quantity. It stops at the first
    ''' failure and focuses the offending box. Specification is optional, and price-per defaults to
    ''' 1.
    ''' </summary>
    Private Sub btnAddItem_Click(sender As System.Object, e As System.EventArgs) Handles btnAddItem.Click
        pnlPriceBook.Visible = False
        ' For these numeric IDs, comparing with Nothing is a test for 0.
        If CoyRecID = Nothing Then
            MsgBox("A customer is required.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Customer")
            txtCustomer.Focus()
            Exit Sub
        End If
        If PartRecID = Nothing Then
            MsgBox("A part is required.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Part")
            txtPart.Focus()
            Exit Sub
        End If
        ' If a finish was typed but no ID was chosen yet, the ID is looked up from the text before
        ' the required check below.
        If txtFinish.Text <> "" And FinishRecID = Nothing Then
            GetFinishRecID()
        End If
        If FinishRecID = Nothing Then
            MsgBox("A finish is required.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Finish")
            txtFinish.Focus()
            Exit Sub
        End If
        If txtSpecification.Text <> "" And SpecRecID = Nothing Then
            GetSpecRecID()
        End If
        If Val(txtPrice.Text) <= 0 Then
            MsgBox("A value is required in the price box.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Price")
            txtPrice.Focus()
            Exit Sub
        End If
        If Val(txtQty.Text) <= 0 Then
            MsgBox("A value is required in the qty box.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Qty")
            txtQty.Focus()
            Exit Sub
        End If
        If Val(txtPricePer.Text) <= 0 Then
            txtPricePer.Text = "1"
        End If
        ' An empty specification box forces SpecRecID to 0, even if an earlier item set it.
        If txtSpecification.Text = "" Then
            SpecRecID = 0
        End If
        ReplaceIllegalChar(tabQuote)
        AddUpdateItem()
        ResetQuoteItem()
        dgvJobHistory.DataSource = Nothing
        dgvPriceBook.DataSource = Nothing
        btnCopyQ.Enabled = False
        btnCopyJ.Enabled = False
        pnlPriceBook.Visible = False
        txtCustomer.Enabled = False
        btnAddCustomer.Enabled = False
        GetSelectedCount()
        ResetDocuments()
        ' Clears the part so the next item needs a part chosen again. FinishRecID is not cleared
        ' here.
        PartRecID = 0
        GetAttachedDocuments()

    End Sub

    ''' <summary>
    ''' Copies the current quotation row into the edit controls by fixed column index. The grid's
    ''' column order must therefore stay as read here: 0 REC_ID, 1 number, 2 date, 3 customer, 4
    ''' FAO, 5 quote-by, 6 text, 7 notes, 8 company ID, 9 account number, 11 valid-to, 12 RFQ date.
    ''' </summary>
    Private Sub QuotationSelected()
        ' Comparing the count with Nothing tests for a non-empty grid.
        If dgvQuotations.Rows.Count <> Nothing Then

            ' A row with an empty key cell, such as a blank row, is ignored.
            If dgvQuotations.CurrentRow.Cells(0).Value Is DBNull.Value Then
            Else

                CoyRecID = dgvQuotations.CurrentRow.Cells(8).Value
                txtCustomer.Text = dgvQuotations.CurrentRow.Cells(3).Value + ""
                GetCustomerContacts()
                GetCustomerRecID()
                QuoteRecID = dgvQuotations.CurrentRow.Cells(0).Value
                txtQuotationNo.Text = dgvQuotations.CurrentRow.Cells(1).Value + ""
                txtQuotationDate.Text = dgvQuotations.CurrentRow.Cells(2).Value + ""
                txtAccNo.Text = dgvQuotations.CurrentRow.Cells(9).Value + ""
                cboFAO.Text = dgvQuotations.CurrentRow.Cells(4).Value + ""
                txtQuoteBy.Text = dgvQuotations.CurrentRow.Cells(5).Value + ""
                txtQuotationText.Text = dgvQuotations.CurrentRow.Cells(6).Value + ""
                txtQuotationNotes.Text = dgvQuotations.CurrentRow.Cells(7).Value + ""
                dtpValidtoDate.Value = dgvQuotations.CurrentRow.Cells(11).Value
                dtpRFQ.Value = dgvQuotations.CurrentRow.Cells(12).Value
                RefreshQuoteItems()
                btnPrint.Enabled = True
                btnSaveQuotation.Enabled = True
                txtCustomer.Enabled = False
                btnAddCustomer.Enabled = False
                GetRecordAttachments()

            End If
        End If
    End Sub

    ''' <summary>
    ''' Loads the clicked item into the item controls and sets ItemRecID, so the next save updates
    ''' that item instead of inserting one.
    ''' </summary>
    Private Sub QuoteItemSelected()

        If dgvQuoteItems.Rows.Count <> Nothing Then
            ' The Try returns quietly when the grid has no current row, since reading its cells
            ' then throws.
            Try
                If dgvQuoteItems.CurrentRow.Cells(0).Value Is DBNull.Value Then
                    Exit Sub
                End If
            Catch ex As Exception
                Exit Sub
            End Try
            ItemRecID = dgvQuoteItems.CurrentRow.Cells(0).Value
            ' Part and finish show two grid columns joined by a space, while their IDs come from
            ' hidden columns 12 to 14.
            txtPart.Text = dgvQuoteItems.CurrentRow.Cells(1).Value & " " & dgvQuoteItems.CurrentRow.Cells(2).Value
            txtFinish.Text = dgvQuoteItems.CurrentRow.Cells(3).Value & " " & dgvQuoteItems.CurrentRow.Cells(4).Value
            txtSpecification.Text = dgvQuoteItems.CurrentRow.Cells(5).Value + ""
            txtQty.Text = dgvQuoteItems.CurrentRow.Cells(6).Value
            cboUnits.Text = dgvQuoteItems.CurrentRow.Cells(7).Value + ""
            ' The price keeps 2 to 4 decimals: 2.5 shows as "2.50" and 1.23456 as "1.2346".
            txtPrice.Text = Format((dgvQuoteItems.CurrentRow.Cells(8).Value), "0.00##")
            txtPricePer.Text = dgvQuoteItems.CurrentRow.Cells(9).Value
            ' MIN_CHARGE is stored as 1 or 0 and maps back to the checkbox.
            If dgvQuoteItems.CurrentRow.Cells(10).Value = 1 Then
                chkMinProCharge.Checked = True
            Else
                chkMinProCharge.Checked = False
            End If
            cboItemNote.Text = dgvQuoteItems.CurrentRow.Cells(11).Value + ""
            FinishRecID = dgvQuoteItems.CurrentRow.Cells(13).Value
            PartRecID = dgvQuoteItems.CurrentRow.Cells(12).Value
            SpecRecID = dgvQuoteItems.CurrentRow.Cells(14).Value
            btnAddItem.Enabled = True
            ' The caption reflects that ItemRecID is now set, so AddUpdateItem will update this
            ' item rather than insert one.
            btnAddItem.Text = "Update item"
            ' Specifications can only be added once a finish is set.
            If FinishRecID > 0 Then
                btnAddSpecification.Enabled = True
            Else
                btnAddSpecification.Enabled = False
            End If
            If ItemRecID > 0 Then
                btnDeleteItem.Enabled = True
            Else
                btnDeleteItem.Enabled = False
            End If
            GetAttachedDocuments()
            GetPartLastJobData()
            GetPriceBook()
        End If

    End Sub

    ''' <summary>
    ''' Clicking the quotation grid only enables Edit. The quotation is loaded when Edit is pressed.
    ''' </summary>
    Private Sub dgvQuotations_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvQuotations.CellContentClick
        btnEdit.Enabled = True
    End Sub

    Private Sub dgvQuotations_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgvQuotations.Click
        btnEdit.Enabled = True
    End Sub

    ''' <summary>
    ''' Clears the form before loading the selected quotation so no field from the previous one is
    ''' left behind. It then records the loaded date in OriginalDate and allows redating.
    ''' </summary>
    Private Sub btnEdit_Click(sender As System.Object, e As System.EventArgs) Handles btnEdit.Click
        ResetQuotation()
        QuotationSelected()
        tabQuotation.SelectTab(0)
        GetSelectedCount()
        OriginalDate = txtQuotationDate.Text
        btnRedate.Enabled = True
        ' PDF e-mail is offered only when CanPDFAttach is 1.
        If CanPDFAttach = 1 Then
            btnEmailPDF.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Both click events load the item, so a click anywhere in the item grid selects it.
    ''' </summary>
    Private Sub dgvQuoteItems_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvQuoteItems.CellContentClick
        QuoteItemSelected()
    End Sub

    Private Sub dgvQuoteItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgvQuoteItems.Click
        QuoteItemSelected()
    End Sub

    ''' <summary>
    ''' Returns the form to a new, unsaved quotation. Setting QuoteRecID to Nothing makes it 0, so
    ''' the next item save inserts a new header.
    ''' </summary>
    Private Sub ResetQuotation()
        EnableQuotation()
        chkKeepFinish.Checked = False
        ResetQuoteItem()
        QuoteRecID = Nothing
        CoyRecID = Nothing
        GetQuoteNo()
        txtCustomer.Text = ""
        txtQuotationNotes.Text = ""
        txtQuotationText.Text = ""
        txtTel.Text = ""
        txtEmail.Text = ""
        txtFax.Text = ""
        cboFAO.Items.Clear()
        cboFAO.Text = ""
        txtAccNo.Text = ""
        ' A logged-in user is filled in and locked as quote-by. Otherwise the Windows user name is
        ' suggested and left editable.
        If User <> "" And Login = True Then
            txtQuoteBy.Text = User
            txtQuoteBy.Enabled = False
        Else
            txtQuoteBy.Text = ""
            txtQuoteBy.Enabled = True
            txtQuoteBy.Text = Environment.UserName.ToString
        End If
        btnAddSpecification.Enabled = False
        txtCustomerNotes.Text = ""
        RefreshQuoteItems()
        btnSaveQuotation.Enabled = False
        pnlCustomerNotes.Visible = False
        pnlAttachPDF.Visible = False
        btnEmailPDF.Enabled = False
        ' The date is set to now and copied to OriginalDate, so both start equal.
        txtQuotationDate.Text = Now()
        txtStrapline.Text = ""
        OriginalDate = txtQuotationDate.Text
        chkStrapline.Visible = False
        chkStrapline.Checked = False
        txtStrapline.Visible = False
        txtStrapline.Text = ""
        txtCreditTerms.Text = ""
        pnlPriceBook.Visible = False
        ResetDocuments()
        dgvAttachedDocuments.DataSource = Nothing
        btnRedate.Enabled = False
        GetValidDays()
        AttRecId = 0
        btnAttachments.Enabled = False
        btnAttachments.Text = "Attachments (0)"
        btnEmailPDF.Enabled = False
        dtpRFQ.Value = Now
        txtSendEmail.Visible = False
        txtSendEmail.Text = ""
        dgvJobHistory.DataSource = Nothing
        dgvPriceBook.DataSource = Nothing
        btnCopyQ.Enabled = False
        btnCopyJ.Enabled = False
    End Sub

    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        ResetQuotation()

    End Sub

    ''' <summary>
    ''' Saves only the header and locks the form. If the part box still holds an item that was not
    ''' added, the user must confirm first or the save is abandoned.
    ''' </summary>
    Private Sub btnSaveQuotation_Click(sender As System.Object, e As System.EventArgs) Handles btnSaveQuotation.Click
        ReplaceIllegalChar(tabQuote)
        If txtPart.Text = "" Then
            ' UpdateQuotation assumes the header already exists under QuoteRecID, which is set
            ' once an item has been saved or a quotation loaded.
            UpdateQuotation()
            DisableQuotation()
            If CanPDFAttach = 1 Then
                btnEmailPDF.Enabled = True
            End If
            Exit Sub
        End If
        If MsgBox("You have not added this item. Are you sure you want to save this quotation without including " + txtPart.Text + " in the quotation?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Save?") = MsgBoxResult.No Then Exit Sub
        UpdateQuotation()
        DisableQuotation()
        If CanPDFAttach = 1 Then
            btnEmailPDF.Enabled = True
        End If
    End Sub

    Private Sub btnExit_Click(sender As System.Object, e As System.EventArgs) Handles btnExit.Click
        Me.Close()
        Me.Dispose()

    End Sub

    ''' <summary>
    ''' Deletes the selected item only after confirmation, restricted to QUOTE-type rows so other
    ''' price-book rows with the same REC_ID are untouched. It then clears the item inputs and
    ''' reloads the grid.
    ''' </summary>
    Private Sub btnDeleteItem_Click(sender As System.Object, e As System.EventArgs) Handles btnDeleteItem.Click
        If MsgBox("Are you sure you want to delete this quotation item?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Delete Item?") = MsgBoxResult.No Then Exit Sub
        SQL = "DELETE FROM PRICE_BOOK WHERE PRICE_TYPE='QUOTE' AND REC_ID=" & ItemRecID
        Dim conn As New OleDbConnection
        Dim da As New OleDbDataAdapter
        Dim dt As New DataTable
        conn.ConnectionString = ValdaviaDBCS
        da = New OleDbDataAdapter(SQL, conn)
        da.Fill(dt)
        da.Update(dt)
        conn.Close()
        conn.Dispose()
        btnDeleteItem.Enabled = False
        ResetQuoteItem()

        RefreshQuoteItems()
    End Sub

End Class
