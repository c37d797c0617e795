' Loads a part chosen from the parts grid or the photo list into the edit form, and resets the
' form for a new part. PartSelected reads one PARTS row into the controls and the shared fields
' (PartID, PartRecID, CustomerRecID, PartSettings, CRStr). It then resolves the customer name,
' unpacks the dimension string and the settings flags, loads the photo, and calls
' RefreshPartHistory. RefreshPartHistory fills the job history grid from PartRecID and enables
' delete only when there are no sales jobs. ResetPart zeroes those same fields and controls, and
' btnReset_Click keeps the customer across a reset when AddPartTo is set. Every photo change in
' this file goes through SetPartPhoto, so the image it replaces is disposed.
Imports System.Data.OleDb
Imports System.Net.Mail

Partial Public Class frmParts
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A nonzero PartID is reloaded as it is. At zero, the ID comes from the first cell of the
    ''' current row in the photo list or the parts grid, depending on chkPhotoList. An empty grid or
    ''' a null ID cell exits before any control changes.
    ''' </summary>
    Private Sub PartSelected()
        'Part selected from parts list

        If PartID = 0 Then
            If chkPhotoList.Checked = True Then
                If dgvPartPhotos.Rows.Count = 0 Then Exit Sub
                If dgvPartPhotos.CurrentRow.Cells(0).Value Is DBNull.Value Then Exit Sub
                PartID = dgvPartPhotos.CurrentRow.Cells(0).Value
            Else
                If dgvParts.Rows.Count = 0 Then Exit Sub
                If dgvParts.CurrentRow.Cells(0).Value Is DBNull.Value Then Exit Sub
                PartID = dgvParts.CurrentRow.Cells(0).Value
            End If
        End If

        Dim objconn As New OleDbConnection()
        Dim DAParts As New OleDbDataAdapter()
        Dim DTParts As New DataTable
        Dim ITARFlag As String = ""

        ' The blank photo goes in first, so a part with no photo file, or one whose file fails to
        ' load below, does not keep the previous part's picture.
        SetPartPhoto(picBlankPhoto.Image)

        GetSubstrate()
        GetJigging()
        GetUnits()

        SQL = "SELECT PART_REF, " &
            " PART_NO, " &
            " PART_NAME, " &
            " PRICE, " &
            " PRICE_PER, " &
            " UNITS, " &
            " SUBSTRATE, " &
            " JIGGING, " &
            " DIMENSIONS, " &
            " PROCESS_NOTES, " &
            " PHOTO_FILE, " &
            " NOTES, " &
            " LAST_PROCESSED, " &
            " COY_ID, " &
            " REC_ID, " &
            " FREEFORM, " &
            " ITAR, " &
            " PRICE_CHANGED, " &
            " JIG_DETAIL, " &
            " SETTINGS, " &
            " JIG_QTY, " &
            " JIG_LOAD, " &
            " LOAD_TIME, " &
            " REV_STR, " &
            " REV_BY, " &
            " REV_DATE, " &
            " REV_REP, " &
            " ISS, " &
            " POC, " &
            " REVIEW_DAYS, A_VSA, A_ISA, A_MSA, M_SAL, M_FAL, M_MAL, M_SAD, M_FAD, M_MAD, M_JAD, M_JAL, " &
            " M_DAL, " &
            " M_DAD, " &
            " M_RAL, " &
            " M_RAD, " &
            " M_TAL, " &
            " M_TAD, " &
            " M_WAL, " &
            " M_WAD, " &
            " COST, " &
            " SUBCOST, " &
            " COST_NOTE, " &
            " SUB_NOTE, " &
            " PRETREAT, " &
            " PACKING " &
            " FROM PARTS WHERE ID=" & PartID

        objconn.ConnectionString = ValdaviaDBCS

        DAParts = New OleDbDataAdapter(SQL, objconn)

        ' Rows(0) below needs the ID to match a row; an empty result throws at the first read.
        DAParts.Fill(DTParts)

        txtPartNo.Text = DTParts.Rows(0).Item("PART_NO") & ""
        txtPartRef.Text = DTParts.Rows(0).Item("PART_REF") & ""
        txtPartName.Text = DTParts.Rows(0).Item("PART_NAME") & ""
        ' Fields read with & "" turn a DBNull into an empty string. Fields read bare throw on
        ' DBNull, so those columns must hold values: PRICE, PRICE_PER, REC_ID, COY_ID, the jig and
        ' load values, REVIEW_DAYS, the A_ and M_ figures, COST and SUBCOST.
        txtPrice.Text = DTParts.Rows(0).Item("PRICE")
        txtPricePer.Text = DTParts.Rows(0).Item("PRICE_PER")
        cboUnits.Text = DTParts.Rows(0).Item("UNITS") & ""
        cboSubstrate.Text = DTParts.Rows(0).Item("SUBSTRATE") & ""
        cboJigging.Text = DTParts.Rows(0).Item("JIGGING") & ""
        txtLastProcessed.Text = DTParts.Rows(0).Item("LAST_PROCESSED") & ""
        txtProcessNotes.Text = DTParts.Rows(0).Item("PROCESS_NOTES") & ""
        txtPhotoFile.Text = DTParts.Rows(0).Item("PHOTO_FILE") & ""
        txtNotes.Text = DTParts.Rows(0).Item("NOTES") & ""
        PartRecID = DTParts.Rows(0).Item("REC_ID")
        CustomerRecID = DTParts.Rows(0).Item("COY_ID")
        PartDimensions = DTParts.Rows(0).Item("DIMENSIONS") & ""
        txtFreeForm.Text = DTParts.Rows(0).Item("FREEFORM") & ""
        txtJigging.Text = DTParts.Rows(0).Item("JIG_DETAIL") & ""
        PartSettings = DTParts.Rows(0).Item("SETTINGS") & ""
        ITARFlag = DTParts.Rows(0).Item("ITAR") & ""
        lblLastPriced.Text = "Last priced: " & DTParts.Rows(0).Item("PRICE_CHANGED") & ""
        txtJigQty.Text = DTParts.Rows(0).Item("JIG_QTY")
        txtJigLoad.Text = DTParts.Rows(0).Item("JIG_LOAD")
        txtPartIss.Text = DTParts.Rows(0).Item("ISS") & ""
        cboPOC.Text = DTParts.Rows(0).Item("POC") & ""
        txtLoadTime.Text = DTParts.Rows(0).Item("LOAD_TIME")
        ' Shows the loaded price with two to four decimals, e.g. 12.5 shows as "12.50" and 1.23456
        ' as "1.2346".
        txtPrice.Text = Format(Val(txtPrice.Text), "0.00##")
        txtPriceReview.Text = DTParts.Rows(0).Item("REVIEW_DAYS")
        txtVSA.Text = DTParts.Rows(0).Item("A_VSA")
        txtISA.Text = DTParts.Rows(0).Item("A_ISA")
        txtMSA.Text = DTParts.Rows(0).Item("A_MSA")
        txtSAlM.Text = DTParts.Rows(0).Item("M_SAL")
        txtFAlM.Text = DTParts.Rows(0).Item("M_FAL")
        txtMAlM.Text = DTParts.Rows(0).Item("M_MAL")
        txtSAdM.Text = DTParts.Rows(0).Item("M_SAD")
        txtFAdM.Text = DTParts.Rows(0).Item("M_FAD")
        txtMAdM.Text = DTParts.Rows(0).Item("M_MAD")
        txtJAlM.Text = DTParts.Rows(0).Item("M_JAL")
        txtJAdM.Text = DTParts.Rows(0).Item("M_JAD")
        txtDAlM.Text = DTParts.Rows(0).Item("M_DAL")
        txtDAdM.Text = DTParts.Rows(0).Item("M_DAD")
        txtRAlM.Text = DTParts.Rows(0).Item("M_RAL")
        txtRAdM.Text = DTParts.Rows(0).Item("M_RAD")
        txtTAlM.Text = DTParts.Rows(0).Item("M_TAL")
        txtTAdM.Text = DTParts.Rows(0).Item("M_TAD")
        txtWAlM.Text = DTParts.Rows(0).Item("M_WAL")
        txtWAdM.Text = DTParts.Rows(0).Item("M_WAD")
        txtCost.Text = DTParts.Rows(0).Item("COST")
        txtSubCost.Text = DTParts.Rows(0).Item("SUBCOST")
        txtCostNote.Text = DTParts.Rows(0).Item("COST_NOTE") & ""
        txtSubNote.Text = DTParts.Rows(0).Item("SUB_NOTE") & ""
        cboPretreat.Text = DTParts.Rows(0).Item("PRETREAT") & ""
        txtPacking.Text = DTParts.Rows(0).Item("PACKING") & ""

        Try
            ' A null or out-of-range REV_DATE makes the assignment throw; the picker then keeps
            ' whatever date it already showed.
            dtpContractReview.Value = DTParts.Rows(0).Item("REV_DATE")
        Catch ex As Exception
        End Try

        txtCRUser.Text = DTParts.Rows(0).Item("REV_BY") & ""
        CRStr = DTParts.Rows(0).Item("REV_STR") & ""
        ' Taken after the rounding above, so it holds the price as displayed, not the raw stored
        ' value.
        OriginalPrice = Val(txtPrice.Text)

        ' Any non-empty ITAR value, even "0", checks the box; only a null or empty value clears
        ' it.
        If ITARFlag = "" Then
            chkITAR.Checked = False
        Else
            chkITAR.Checked = True
        End If

        Try
            ' The parts grid names a universal part; if there is no current row, the previous
            ' text stays.
            txtCustomer.Text = dgvParts.CurrentRow.Cells(1).Value & ""
        Catch ex As Exception
        End Try
        ' The part's own customer, whichever list (parts grid or photo list) it was opened from.
        Dim DTCustomer As New DataTable
        ' The same connection is reused, and Fill opens and closes it on its own. The company is
        ' looked up by COY_ID; when no company row matches, the grid text set above stays.
        DAParts = New OleDbDataAdapter("SELECT COMPANY_NAME FROM COMPANIES WHERE REC_ID=?", objconn)
        DAParts.SelectCommand.Parameters.AddWithValue("?", CustomerRecID)
        DAParts.Fill(DTCustomer)
        If DTCustomer.Rows.Count > 0 Then txtCustomer.Text = DTCustomer.Rows(0)(0) & ""

        ' Both conditions must hold: COY_ID is 0 and the customer text reads exactly "UNIVERSAL
        ' PART". That text may come from the company lookup or the parts grid's second column, or
        ' be left from before.
        If CustomerRecID = 0 And txtCustomer.Text = "UNIVERSAL PART" Then
            txtCustomer.BackColor = Color.Pink
            chkUniversalPart.Checked = True
            UniPartToCPart = 1
        Else
            chkUniversalPart.Checked = False
            UniPartToCPart = 0
        End If

        ' DIMENSIONS is read as "L:<l>xW:<w>xH:<h> AREA:<a> WEIGHT:<wt>", each marker found from
        ' position 1, so each must appear once and in this order. Example "L:10xW:5xH:2 AREA:100
        ' WEIGHT:3.5" gives 10, 5, 2, 100 and 3.5. A missing marker gives a negative length, Mid
        ' throws, and the boxes after that point stay 0.
        txtLength.Text = "0"
        txtWidth.Text = "0"
        txtHeight.Text = "0"
        txtSurfaceArea.Text = "0"
        txtWeight.Text = "0"
        Try
            Dim ValueStart, WeightLength, MarkerPos As Int16

            ' In the example, "L:" is at 1 so ValueStart = 3, and "xW:" is at 5, so Mid(3, 2)
            ' gives "10". Each later value starts just past its marker, at the marker's position
            ' plus its length.
            ValueStart = InStr(1, PartDimensions, "L:") + 2
            MarkerPos = InStr(1, PartDimensions, "xW:")
            txtLength.Text = Mid(PartDimensions, ValueStart, MarkerPos - ValueStart)
            ValueStart = MarkerPos + 3
            MarkerPos = InStr(1, PartDimensions, "xH:")
            txtWidth.Text = Mid(PartDimensions, ValueStart, MarkerPos - ValueStart)
            ValueStart = MarkerPos + 3
            MarkerPos = InStr(1, PartDimensions, " AREA:")
            txtHeight.Text = Mid(PartDimensions, ValueStart, MarkerPos - ValueStart)
            ValueStart = MarkerPos + 6
            MarkerPos = InStr(1, PartDimensions, " WEIGHT:")
            txtSurfaceArea.Text = Mid(PartDimensions, ValueStart, MarkerPos - ValueStart)
            ' ValueStart lands on the colon of " WEIGHT:", so the weight starts one past it and runs to
            ' the end. In the example ValueStart = 29, the length is 32 - 29 = 3 and Mid(30, 3) = "3.5".
            ValueStart = MarkerPos + 7
            WeightLength = Len(PartDimensions) - ValueStart
            txtWeight.Text = Mid(PartDimensions, ValueStart + 1, WeightLength)
        Catch ex As Exception

        End Try

        ' Fill has already closed the connection, so this only releases it.
        objconn.Close()
        objconn.Dispose()

        btnAddUpdatePart.Text = "Update"
        btnAddUpdatePart.Enabled = True

        If txtPhotoFile.Text <> "" Then

            Try
                ' Image.FromFile keeps the file locked while the image lives, so a Bitmap copy
                ' goes to the photo box and the file image is disposed at End Using. A missing or
                ' unreadable file is ignored and the blank photo stays. PicturePath is joined
                ' straight onto the file name, so any separator must already be in it.
                Using FileImage As Image = Image.FromFile(PicturePath & txtPhotoFile.Text)
                    SetPartPhoto(New Bitmap(FileImage))
                End Using

            Catch ex As Exception
            End Try

        End If

        ' Must run after PartRecID and chkUniversalPart are set above, because the history query
        ' filters on PartRecID and the company column's visibility follows the checkbox.
        RefreshPartHistory()

        ' Labels treat a single "&" as a mnemonic marker, so doubling it shows the character
        ' literally in the part number and name.
        lblPart.Text = txtCustomer.Text & " - " & txtPartNo.Text.Replace("&", "&&") & " " & txtPartName.Text.Replace("&", "&&")

        btnUpdate.Enabled = True

        btnJobProfile.Enabled = True

        ' PartSettings holds one flag per character: review price, internal notes, CoC, RoHS,
        ' hide. "10100" checks only review price and CoC. A shorter or empty string leaves the
        ' missing positions unchecked, since Mid past the end returns "".
        If Mid(PartSettings, 1, 1) = "1" Then
            chkReviewPrice.Checked = True
        Else
            chkReviewPrice.Checked = False
        End If

        If Mid(PartSettings, 2, 1) = "1" Then
            chkShowInternalNotes.Checked = True
        Else
            chkShowInternalNotes.Checked = False
        End If

        If Mid(PartSettings, 3, 1) = "1" Then
            chkCoC.Checked = True
        Else
            chkCoC.Checked = False
        End If

        If Mid(PartSettings, 4, 1) = "1" Then
            chkRoHS.Checked = True
        Else
            chkRoHS.Checked = False
        End If

        If Mid(PartSettings, 5, 1) = "1" Then
            chkHide.Checked = True
        Else
            chkHide.Checked = False
        End If

        GetCR()

        GetJobProfile()
        GetRecordAttachments()

    End Sub

    ''' <summary>
    ''' Swaps the photo box image and disposes the one it replaces, except when that is the shared
    ''' blank image or the same object passed in, since either would still be on show. Callers pass
    ''' a fresh image or picBlankPhoto.Image, and the box then holds it.
    ''' </summary>
    Private Sub SetPartPhoto(ByVal NewImage As Image)
        Dim OldImage As Image = picPartPhoto.Image
        picPartPhoto.Image = NewImage
        If OldImage IsNot Nothing AndAlso OldImage IsNot picBlankPhoto.Image AndAlso OldImage IsNot NewImage Then
            OldImage.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Close then Dispose; once disposed, this form instance cannot be shown again.
    ''' </summary>
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Returns the form to a blank new part. It zeroes the shared IDs and clears the settings,
    ''' risk, contract review and every quantity and measure box. It also sets the action button
    ''' back to "Add".
    ''' </summary>
    Private Sub ResetPart()

        chkUniversalPart.Checked = False
        chkChangeCustomer.Checked = False
        AddPartProfile = False
        cboPOC.Text = ""
        GetPOC()
        UniPartToCPart = 0

        modValdavia.ClearTextBox(tabAddEditPart)

        ' SetPartPhoto never disposes the blank image, so it can be put back here every time.
        SetPartPhoto(picBlankPhoto.Image)
        btnAddUpdatePart.Text = "Add"
        btnAddUpdatePart.Enabled = True

        ' With PartID back at 0, the next PartSelected takes the ID from the grid instead of
        ' reloading this part; with JobProfileID at 0 a new part's profile is inserted, not
        ' written over this part's.
        CustomerRecID = 0
        PartRecID = 0
        PartID = 0
        JobProfileID = 0

        ' A new part defaults to a price of 0.00 per 1 unit.
        txtPricePer.Text = "1"
        txtPrice.Text = "0.00"

        GetSubstrate()
        GetJigging()
        GetUnits()

        txtLength.Text = "0"
        txtWidth.Text = "0"
        txtHeight.Text = "0"
        txtSurfaceArea.Text = "0"
        txtWeight.Text = "0"
        txtFreeForm.Text = ""
        txtProcessNotes.Text = ""
        txtNotes.Text = ""

        RefreshPartsList()

        chkITAR.Checked = False
        txtTotalProcessed.Text = "0"
        txtJobs.Text = "0"
        txtFirstProcessed.Text = ""
        txtTotalOrdered.Text = "0"
        txtJigging.Text = ""
        dgvJobHistory.DataSource = Nothing
        btnDelete.Enabled = False
        lblLastPriced.Text = ""
        OriginalPrice = 0
        PartSettings = ""
        ' The contract review belongs to the part, so a new part starts unreviewed.
        CRStr = "" : GetCR()
        txtCRUser.Text = ""

        chkReviewPrice.Checked = False
        chkShowInternalNotes.Checked = False
        chkCoC.Checked = False
        chkHide.Checked = False
        txtJigLoad.Text = "0"
        txtJigQty.Text = "0"
        txtLoadTime.Text = "0"
        cboJigging.Text = ""
        cboSubstrate.Text = ""
        ClonedPart = False
        ' Risk goes back to 0 with its label; the track bar's back colour copies the label's
        ' colour, black here.
        trkRisk.Value = 0
        lblRiskValue.Text = "0 - Not evaluated"
        lblRiskValue.ForeColor = Color.Black
        trkRisk.BackColor = lblRiskValue.ForeColor

        chkRoHS.Checked = False
        txtPriceReview.Text = "0"
        txtVSA.Text = "0.00"
        txtISA.Text = "0.00"
        txtMSA.Text = "0.00"
        txtSAlM.Text = "0.00"
        txtFAlM.Text = "0.00"
        txtMAlM.Text = "0.00"
        txtSAdM.Text = "0.00"
        txtFAdM.Text = "0.00"
        txtMAdM.Text = "0.00"
        txtJAdM.Text = "0.00"
        txtJAlM.Text = "0.00"
        txtWAlM.Text = "0.00"
        txtWAdM.Text = "0.00"
        txtDAdM.Text = "0.00"
        txtDAlM.Text = "0.00"
        txtRAdM.Text = "0.00"
        txtRAlM.Text = "0.00"
        txtTAdM.Text = "0.00"
        txtTAlM.Text = "0.00"
        cboPretreat.Text = ""
        txtPacking.Text = ""

    End Sub

    ''' <summary>
    ''' Keeps the current customer across the reset only when AddPartTo is non-empty; otherwise
    ''' CustomerRecID ends at 0 and the customer box is empty. The values are saved first and
    ''' written back after both resets, because ResetPart sets CustomerRecID to 0.
    ''' </summary>
    Private Sub btnReset_Click(sender As Object, e As EventArgs) Handles btnReset.Click

        Dim CustomerStr As String = ""
        Dim CustomerID As Long = 0

        If AddPartTo <> "" Then
            CustomerStr = txtCustomer.Text
            CustomerID = CustomerRecID
        End If

        ResetPart()
        ResetJobProfile()

        CustomerRecID = CustomerID
        txtCustomer.Text = CustomerStr

    End Sub

    Private Sub txtPartName_GotFocus(sender As Object, e As EventArgs) Handles txtPartName.GotFocus

        ' In search mode, GetPartsOn is set while the name box has focus; LostFocus clears it
        ' again.
        If chkSearchMode.Checked = True Then GetPartsOn = True

    End Sub

    Private Sub txtPartName_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtPartName.KeyPress

        ' Outside search mode, typing needs a customer: an empty customer box or a CustomerRecID
        ' of 0 brings up the warning, unless the part is universal. The same check guards the part
        ' number, reference and price boxes.
        If chkSearchMode.Checked = False And (txtCustomer.Text = "" Or CustomerRecID = 0) And chkUniversalPart.Checked = False Then
            MsgBox("Please add or select a customer before creating a part.", vbExclamation, "Customer Required")
            txtCustomer.Focus()
            txtCustomer.BackColor = Color.LightPink
            Exit Sub
        End If

    End Sub

    Private Sub txtPartName_LostFocus(sender As Object, e As EventArgs) Handles txtPartName.LostFocus
        GetPartsOn = False
        tmrPnlRecListInvisible.Enabled = True
        RecordListSearch = "PARTS"

    End Sub

    Private Sub txtPartName_TextChanged(sender As Object, e As EventArgs) Handles txtPartName.TextChanged

        ' In search mode, the record list panel is placed directly under the name box and made 100
        ' pixels wider before GetParts runs on the new text.
        If chkSearchMode.Checked = True Then
            pnlRecList.Width = txtPartName.Width + 100
            pnlRecList.Top = txtPartName.Top + txtPartName.Height
            pnlRecList.Left = txtPartName.Left
            GetParts()
        End If

        ' Yellow marks the name as still empty.
        If txtPartName.Text = "" Then
            txtPartName.BackColor = Color.Yellow
        Else
            txtPartName.BackColor = Color.White
        End If

        ' While the reference is shorter than 8 characters it mirrors the name, upper-cased with
        ' spaces removed. Typing "Big Brack" sets "BIGBRACK"; at 8 characters it stops following,
        ' so "Big Bracket" keeps that reference.
        If chkAutoPartRef.Checked = True And Len(txtPartRef.Text) < 8 Then
            txtPartRef.Text = Replace(UCase(txtPartName.Text), " ", "")
        End If

    End Sub

    Private Sub lstRecList_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstRecList.SelectedIndexChanged

    End Sub

    Private Sub chkSearchMode_CheckedChanged(sender As Object, e As EventArgs) Handles chkSearchMode.CheckedChanged
        ' Moving focus to the name box raises its GotFocus, which sets GetPartsOn while search
        ' mode is on.
        If chkSearchMode.Checked = True Then txtPartName.Focus()
    End Sub

    Private Sub btnClearPhoto_Click(sender As Object, e As EventArgs) Handles btnClearPhoto.Click

        ' Needs a photo name and a Yes answer. Only the form's file name and picture are cleared;
        ' nothing is done to the file itself.
        If txtPhotoFile.Text <> "" Then
            If MsgBox("Are you sure you want to remove this photo for this part?", vbQuestion + vbYesNo, "Remove Photo") = MsgBoxResult.Yes Then
                SetPartPhoto(picBlankPhoto.Image)
                txtPhotoFile.Text = ""
            End If
        End If

    End Sub

    Private Sub txtPartNo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtPartNo.KeyPress

        If chkSearchMode.Checked = False And (txtCustomer.Text = "" Or CustomerRecID = 0) And chkUniversalPart.Checked = False Then
            MsgBox("Please add or select a customer before creating a part.", vbExclamation, "Customer Required")
            txtCustomer.Focus()
            txtCustomer.BackColor = Color.LightPink
            Exit Sub
        End If

    End Sub

    Private Sub txtPartNo_TextChanged(sender As Object, e As EventArgs) Handles txtPartNo.TextChanged

    End Sub

    Private Sub txtPartRef_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtPartRef.KeyPress

        If chkSearchMode.Checked = False And (txtCustomer.Text = "" Or CustomerRecID = 0) And chkUniversalPart.Checked = False Then
            MsgBox("Please add or select a customer before creating a part.", vbExclamation, "Customer Required")
            txtCustomer.Focus()
            txtCustomer.BackColor = Color.LightPink
            Exit Sub
        End If

    End Sub

    Private Sub txtPartRef_TextChanged(sender As Object, e As EventArgs) Handles txtPartRef.TextChanged

    End Sub

    Private Sub txtPrice_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtPrice.KeyPress

        If chkSearchMode.Checked = False And (txtCustomer.Text = "" Or CustomerRecID = 0) And chkUniversalPart.Checked = False Then
            MsgBox("Please add or select a customer before creating a part.", vbExclamation, "Customer Required")
            txtCustomer.Focus()
            txtCustomer.BackColor = Color.LightPink
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Fills the job history grid with this part's jobs on sales orders for customer companies,
    ''' joined to finish, specification and department, in job ID order. Whether any rows come back
    ''' decides the totals and the delete button.
    ''' </summary>
    Private Sub RefreshPartHistory()

        ' MIN_CHARGE 1 shows as JOB, 2 as ORDER and any other value as EACH. The grid setup below
        ' addresses columns by their position in this SELECT list.
        SQL = "SELECT C.COMPANY_NAME, " &
            "J.JOB_NO, " &
            " J.MJC, " &
            " O.ORDER_NO, " &
            " O.ORDER_DATE, " &
            " J.ORDER_QTY as 'QTY', " &
            " J.PROCESSED_QTY, " &
            " J.UNITS, " &
            "FORMAT(J.PRICE,'0.00##') AS 'PRICE', " &
            "J.PRICE_PER, " &
            "IIF(J.MIN_CHARGE=1,'JOB',IIF(J.MIN_CHARGE=2,'ORDER','EACH')) AS 'CHARGE', " &
            "F.FINISH, F.FINISH_DESC, S.SPECIFICATION, D.DEPT & ' ' & D.NOTES, J.BATCH_NO, J.SERIAL_NO, J.RELEASE_NO, J.TEXT_LINE1, J.TEXT_LINE2, J.TEXT_LINE3, J.TEXT_LINE4, J.TEXT_LINE5, J.TEXT_LINE6 " &
            "FROM " &
            " JOBS J, " &
            "SPECIFICATIONS S, " &
            "DEPARTMENTS D, " &
            " FINISH F, " &
            " ORDERS O, " &
            " COMPANIES C " &
            " WHERE " &
            " J.FINISH_ID=F.REC_ID AND O.ORDER_TYPE='SALES' " &
            " AND J.COY_ID=C.REC_ID AND C.COMPANY_TYPE='CUSTOMER' " &
            " AND J.DEPT_ID=D.REC_ID " &
            " AND J.SPECIFICATION_ID=S.REC_ID  " &
            " AND J.PART_ID=" & PartRecID & " AND J.ORDER_ID=O.REC_ID " &
            " ORDER BY J.ID "

        Dim objconn As New OleDbConnection()
        Dim DAJobs As New OleDbDataAdapter()
        Dim DTJobs As New DataTable

        objconn.ConnectionString = ValdaviaDBCS

        DAJobs = New OleDbDataAdapter(SQL, objconn)

        DAJobs.Fill(DTJobs)

        Try
            ' Column 4 is the ORDER_DATE of the lowest job ID. With no rows, Rows(0) throws and
            ' the box is cleared.
            txtFirstProcessed.Text = DTJobs.Rows(0).Item(4) & ""
        Catch ex As Exception
            txtFirstProcessed.Text = ""
        End Try

        dgvJobHistory.DataSource = DTJobs

        ' The company column is shown only when the universal part box is checked.
        If chkUniversalPart.Checked Then
            dgvJobHistory.Columns(0).Visible = True
        Else
            dgvJobHistory.Columns(0).Visible = False
        End If

        dgvJobHistory.Columns(0).Width = 200

        ' Indexes follow the SELECT: 1 job no, 3 order no, 5 QTY, 8 PRICE, 10 CHARGE, 11 finish,
        ' 13 specification, 15 batch no. Columns 2, 6, 7, 9, 12, 14 and 16 to 23 are hidden, and
        ' adding or reordering a column shifts all of these.
        dgvJobHistory.Columns(1).Width = 60
        dgvJobHistory.Columns(2).Visible = False
        dgvJobHistory.Columns(3).Width = 80
        dgvJobHistory.Columns(4).Width = 80
        dgvJobHistory.Columns(5).Width = 60
        dgvJobHistory.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgvJobHistory.Columns(6).Visible = False
        dgvJobHistory.Columns(7).Visible = False


        ' Price is hidden only for a logged-in user whose LoginAuth has "0" at position 18;
        ' without a login it is shown.
        If Login = True And Mid(LoginAuth, 18, 1) = "0" Then
            dgvJobHistory.Columns(8).Visible = False
        Else
            dgvJobHistory.Columns(8).Width = 60
            dgvJobHistory.Columns(8).Visible = True
        End If

        dgvJobHistory.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        dgvJobHistory.Columns(9).Visible = False
        dgvJobHistory.Columns(10).Width = 60

        dgvJobHistory.Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        dgvJobHistory.Columns(11).Width = 180
        dgvJobHistory.Columns(12).Visible = False
        dgvJobHistory.Columns(13).Width = 150
        dgvJobHistory.Columns(14).Visible = False
        dgvJobHistory.Columns(15).Width = 110
        dgvJobHistory.Columns(16).Visible = False

        dgvJobHistory.Columns(17).Visible = False
        dgvJobHistory.Columns(18).Visible = False
        dgvJobHistory.Columns(19).Visible = False
        dgvJobHistory.Columns(20).Visible = False
        dgvJobHistory.Columns(21).Visible = False
        dgvJobHistory.Columns(22).Visible = False
        dgvJobHistory.Columns(23).Visible = False

        ' Delete is only enabled when the part has no sales jobs. In that case quotations are
        ' refreshed instead, GetTotalPartQty is skipped and the totals show zeros.
        If DTJobs.Rows.Count = 0 Then
            dgvJobHistory.Visible = False
            txtJobs.Text = "0" : txtTotalOrdered.Text = "0" : txtTotalProcessed.Text = "0"
            btnDelete.Enabled = True
            RefreshPartQuotations()
            Exit Sub
        Else
            dgvJobHistory.Visible = True
        End If

        ' Reached only when the part has at least one sales job.
        GetTotalPartQty()
        btnDelete.Enabled = False

    End Sub

End Class
