' Adds a part to the PARTS table or updates an existing one through OLE DB, using values from the
' part edit form. GetCustomerRecID turns the typed customer name into CustomerRecID.
' CheckIfPartExists and SavePart then use that value as the owning company id, or 0 for a
' universal part. The save button checks the material and calls SavePart, which validates fields,
' builds the flag string in MakeSettings, rejects duplicates on insert, allocates the next REC_ID
' and writes the row. It may then copy the saved part into the order or quotation form named by
' AddPartTo and close this form.
Imports System.Data.OleDb
Imports System.ComponentModel

Partial Public Class frmParts
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Matches the customer by comparing both names in upper case, so case does not matter. When no
    ''' row matches, CustomerRecID is 0. The photo list is only usable for a customer that was
    ''' found.
    ''' </summary>
    Private Sub GetCustomerRecID()
        ' OLE DB uses positional ? markers, so the parameter name given below is ignored and only
        ' the order of the AddWithValue calls matters.
        SQL = "SELECT REC_ID FROM COMPANIES WHERE COMPANY_TYPE='CUSTOMER'  AND UCASE(COMPANY_NAME)=?"
        Dim ConnectDB As New OleDbConnection
        Dim DBDA As New OleDbDataAdapter
        Dim ds As New DataTable
        ConnectDB.ConnectionString = ValdaviaDBCS
        DBDA = New OleDbDataAdapter(SQL, ConnectDB)
        DBDA.SelectCommand.Parameters.AddWithValue("@COMPANY_NAME", UCase(txtCustomer.Text))
        DBDA.Fill(ds)
        If ds.Rows.Count > 0 Then
            ' When several customers share the name, only the first returned row is used.
            CustomerRecID = ds.Rows(0).Item(0)
        Else
            CustomerRecID = 0
        End If
        ConnectDB.Close()
        ConnectDB.Dispose()
        ' A zero id disables and unchecks the photo list, so no photos from an earlier customer
        ' stay selected.
        If CustomerRecID > 0 Then
            chkPhotoList.Enabled = True
            CheckPhotos()
        Else
            chkPhotoList.Enabled = False
            chkPhotoList.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Only accepts photos stored under PicturePath. PHOTO_FILE keeps the path relative to that
    ''' folder.
    ''' </summary>
    Private Sub btnOpenPhoto_Click(sender As Object, e As EventArgs) Handles btnOpenPhoto.Click
        filPartPhoto.Filter = "Photos|*.jpg;*.bmp;*.gif"
        filPartPhoto.InitialDirectory = PicturePath
        If filPartPhoto.ShowDialog() = DialogResult.OK AndAlso filPartPhoto.FileName <> "" Then
            ' InStr returns 0 when PicturePath does not appear anywhere in the chosen path, and
            ' then the file is refused.
            If InStr(filPartPhoto.FileName, PicturePath) = 0 Then
                MsgBox("The part photo file path must include '" & PicturePath & "'", vbExclamation, "Part Photo File")
                Exit Sub
            Else
                txtPhotoFile.Text = filPartPhoto.FileName
                ' A file name containing an apostrophe is refused and the text box is cleared, so
                ' no such name is saved.
                If InStr(txtPhotoFile.Text, "'") <> 0 Then
                    MsgBox("This file name contains a charactor (') that is not compatible with the database system." & vbCrLf & "Either rename the file or select another file", vbExclamation, "Photo File")
                    txtPhotoFile.Text = ""
                    Exit Sub
                End If
                ' Stripping the folder keeps the stored name relative. With PicturePath
                ' "X:\Photos\", the file "X:\Photos\A\p1.jpg" becomes "A\p1.jpg".
                txtPhotoFile.Text = Replace(txtPhotoFile.Text, PicturePath, "")
                ' The loaded image is copied into a new Bitmap and then disposed, so the file is
                ' not held open by Image.FromFile while the photo is shown.
                Using FileImage As Image = Image.FromFile(PicturePath & txtPhotoFile.Text)
                    SetPartPhoto(New Bitmap(FileImage))
                End Using
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets PartExists to True only when PARTS has a row with the same company id and an exact
    ''' match on reference, number and name. The company id is 0 for universal parts.
    ''' </summary>
    Private Sub CheckIfPartExists()
        ' COY_ID is placed in the text as a number. The three ? markers are filled in order by the
        ' AddWithValue calls that follow.
        SQL = "SELECT ID FROM PARTS WHERE  COY_ID=" & If(chkUniversalPart.Checked, 0, CustomerRecID) & " AND PART_REF=? AND PART_NO=? AND PART_NAME=?"
        Dim ConnectDB As New OleDbConnection
        Dim DBDA As New OleDbDataAdapter
        Dim ds As New DataTable
        ConnectDB.ConnectionString = ValdaviaDBCS
        DBDA = New OleDbDataAdapter(SQL, ConnectDB)
        DBDA.SelectCommand.Parameters.AddWithValue("@PART_REF", txtPartRef.Text)
        DBDA.SelectCommand.Parameters.AddWithValue("@PART_NO", txtPartNo.Text)
        DBDA.SelectCommand.Parameters.AddWithValue("@PART_NAME", txtPartName.Text)
        DBDA.Fill(ds)
        ConnectDB.Close()
        ConnectDB.Dispose()
        If ds.Rows.Count = 0 Then
            PartExists = False
            Exit Sub
        Else
            PartExists = True
        End If
    End Sub

    ''' <summary>
    ''' Builds a 15-character flag string. Positions 1 to 5 hold review price, show internal notes,
    ''' CoC, RoHS and hide, as "1" or "0". With only CoC and Hide checked the result is
    ''' "001010000000000".
    ''' </summary>
    Private Sub MakeSettings()
        If chkReviewPrice.Checked = True Then
            PartSettings = "1"
        Else
            PartSettings = "0"
        End If
        If chkShowInternalNotes.Checked = True Then
            PartSettings = PartSettings & "1"
        Else
            PartSettings = PartSettings & "0"
        End If
        If chkCoC.Checked = True Then
            PartSettings = PartSettings & "1"
        Else
            PartSettings = PartSettings & "0"
        End If
        If chkRoHS.Checked = True Then
            PartSettings = PartSettings & "1"
        Else
            PartSettings = PartSettings & "0"
        End If
        If chkHide.Checked = True Then
            PartSettings = PartSettings & "1"
        Else
            PartSettings = PartSettings & "0"
        End If
        ' Positions 6 to 15 are always written as zeros by this form.
        PartSettings = PartSettings & "0000000000"
    End Sub
    ''' <summary>
    ''' Validates the form, then inserts when PartRecID is 0 and updates otherwise. After saving it
    ''' refreshes the list and may hand the part to the order or quotation form.
    ''' </summary>
    Private Sub SavePart()
        ' When UniPartToCPart is 1, a part that is not universal needs a resolved customer id, not
        ' just typed text.
        If UniPartToCPart = 1 And chkUniversalPart.Checked = False And CustomerRecID = 0 Then
            MsgBox("You need to select a customer to attach this part if it is not a universal part", vbExclamation, "Customer")
            txtCustomer.Text = ""
            txtCustomer.Focus()
            Exit Sub
        End If
        ' Val returns 0 for blank or non-numeric text, so such a price becomes "0.00" and such a
        ' price-per becomes "1".
        If Val(txtPrice.Text) <= 0 Then txtPrice.Text = "0.00"
        If Val(txtPricePer.Text) <= 0 Then txtPricePer.Text = "1"
        If cboUnits.Text = "" Then
            MsgBox("You need to add a unit description (Ea, Kg, sets etc.)", vbExclamation, "Part quantity units")
            cboUnits.Focus()
            Exit Sub
        End If
        ' Runs before the empty-field checks below, so those checks see the cleaned text.
        ReplaceIllegalChar(tabAddEditPart)
        If txtCustomer.Text = "" And chkUniversalPart.Checked = False Then
            MsgBox("Select a customer before adding a new part", vbExclamation, "Add part")
            txtCustomer.Focus()
            Exit Sub
        End If
        If txtPartName.Text = "" Then
            MsgBox("A part name needs to be added to save a part", vbExclamation, "Add / Update part")
            txtPartName.Focus()
            Exit Sub
        End If
        Dim CustomerCol As Long = 0
        MakeSettings()
        CompileCR()
        chkChangeCustomer.Checked = False
        ' The button stays disabled after this point. This method re-enables it only on the
        ' duplicate-part exit.
        btnAddUpdatePart.Enabled = False
        ' With length 10, width 5, height 2, area 1.2 and weight 0.3, the result is "L:10xW:5xH:2
        ' AREA:1.2 WEIGHT:0.3".
        PartDimensions = "L:" & txtLength.Text & "xW:" & txtWidth.Text & "xH:" & txtHeight.Text & " AREA:" & txtSurfaceArea.Text & " WEIGHT:" & txtWeight.Text
        Dim ConnectDB As New OleDbConnection
        Dim DBDA As New OleDbDataAdapter
        Dim ds As New DataTable
        Dim PartCmd As New OleDbCommand
        Dim ITAR As String = ""
        If chkITAR.Checked = True Then
            ITAR = "ITAR/EC"
        Else
            ITAR = ""
        End If
        ConnectDB.ConnectionString = ValdaviaDBCS
        If chkUniversalPart.Checked = True Then
            CustomerCol = 0
        Else
            CustomerCol = CustomerRecID
        End If
        ' A PartRecID of 0 marks a new part. The duplicate check and id allocation happen only on
        ' this path.
        If PartRecID = 0 Then
            CheckIfPartExists()
            If PartExists = True Then
                MsgBox(txtPartRef.Text & " " & txtPartNo.Text & " " & txtPartName.Text & vbCrLf & " already exists for " & txtCustomer.Text, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, "Add new part")
                btnAddUpdatePart.Enabled = True
                Exit Sub
            End If
            ' The new REC_ID is the current maximum plus one, worked out here rather than by the
            ' database.
            SQL = "SELECT MAX(REC_ID) FROM PARTS"
            DBDA = New OleDbDataAdapter(SQL, ConnectDB)
            DBDA.Fill(ds)
            ' MAX over an empty table returns one row holding DBNull, so the first part gets id 1.
            If ds.Rows(0).Item(0) Is DBNull.Value Then
                PartRecID = 1
            ElseIf ds.Rows.Count > 0 Then
                PartRecID = ds.Rows(0).Item(0) + 1
                ' When cloning from CloneID, AddPartProfile is reset to False before
                ' AddEditJobProfile runs. The label then shows whatever value that call left.
                If chkClone.Checked = True And CloneID > 0 Then
                    AddPartProfile = False
                    AddEditJobProfile()
                    lblProfileToAdd.Visible = AddPartProfile
                    ClonedPart = True
                End If
            Else
                PartRecID = 1
                If chkClone.Checked = True And CloneID > 0 Then
                    AddPartProfile = False
                    AddEditJobProfile()
                    lblProfileToAdd.Visible = AddPartProfile
                    ClonedPart = True
                End If
            End If
            ' Apostrophes in the free-form text are replaced with a typographic right quote before
            ' saving.
            txtFreeForm.Text = txtFreeForm.Text.Replace("'", "’")
            ' Text fields use ? markers, while ids and numeric fields are written into the text
            ' through Val, so non-numeric input becomes 0. REV_DATE is written as a #MM/dd/yyyy
            ' HH:mm:ss# date literal, and "\/" forces a literal slash whatever the culture's date
            ' separator. The 24 markers must stay in the same order as the 24 AddWithValue calls
            ' below.
            SQL = "INSERT INTO PARTS(PART_REF," & _
                " PART_NO," & _
                " PART_NAME," & _
                " ISS," & _
                " PRICE," & _
                " PRICE_PER," & _
                " UNITS," & _
                " SUBSTRATE," & _
                " JIGGING," & _
                " DIMENSIONS," & _
                " PROCESS_NOTES," & _
                " PHOTO_FILE," & _
                " NOTES," & _
                " COY_ID," & _
                " REC_ID," & _
                " FREEFORM," & _
                " ITAR," & _
                " SETTINGS," & _
                " JIG_QTY," & _
                " JIG_LOAD," & _
                " LOAD_TIME," & _
                " JIG_DETAIL," & _
                " REV_STR," & _
                " REV_BY," & _
                " POC," & _
                " REV_DATE," & _
                " REVIEW_DAYS," & _
                " A_VSA," & _
                " A_ISA," & _
                " A_MSA," & _
                " M_SAL," & _
                " M_FAL," & _
                " M_MAL," & _
                " M_SAD," & _
                " M_FAD," & _
                " M_MAD," & _
                " M_JAL," & _
                " M_JAD," & _
                " M_DAL," & _
                " M_DAD," & _
                " M_RAL," & _
                " M_RAD," & _
                " M_TAL," & _
                " M_TAD," & _
                " M_WAL," & _
                " M_WAD," & _
                " COST," & _
                " SUBCOST," & _
                " COST_NOTE," & _
                " SUB_NOTE," & _
                " PRETREAT," & _
                " PACKING)" & _
                " VALUES(?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, " & _
                CustomerCol & ", " & _
                PartRecID & ", ?, ?, ?, " & _
                Val(txtJigQty.Text) & ", " & _
                Val(txtJigLoad.Text) & ", " & _
                Val(txtLoadTime.Text) & ", ?, ?, ?, ?, " & _
                "#" & Format(dtpContractReview.Value, "MM\/dd\/yyyy HH:mm:ss") & "#, " & _
                Val(txtPriceReview.Text) & ", " & _
                Val(txtVSA.Text) & ", " & _
                Val(txtISA.Text) & ", " & _
                Val(txtMSA.Text) & ", " & _
                Val(txtSAlM.Text) & ", " & _
                Val(txtFAlM.Text) & ", " & _
                Val(txtMAlM.Text) & ", " & _
                Val(txtSAdM.Text) & ", " & _
                Val(txtFAdM.Text) & ", " & _
                Val(txtMAdM.Text) & ", " & _
                Val(txtJAlM.Text) & ", " & _
                Val(txtJAdM.Text) & ", " & _
                Val(txtDAlM.Text) & ", " & _
                Val(txtDAdM.Text) & ", " & _
                Val(txtRAlM.Text) & ", " & _
                Val(txtRAdM.Text) & ", " & _
                Val(txtTAlM.Text) & ", " & _
                Val(txtTAdM.Text) & ", " & _
                Val(txtWAlM.Text) & ", " & _
                Val(txtWAdM.Text) & ", " & _
                Val(txtCost.Text) & ", " & _
                Val(txtSubCost.Text) & ", " & _
                "?, ?, ?, ?)"
        Else
            ' The ? markers here follow the same order as in the INSERT, so one shared parameter
            ' list serves both statements.
            SQL = "UPDATE PARTS SET PART_REF=?, " & _
                " PART_NO=?, " & _
                " COY_ID=" & CustomerCol & ", " & _
                " PART_NAME=?, " & _
                " ISS=?, " & _
                " PRICE=?, " & _
                " PRICE_PER=?, " & _
                " UNITS=?, " & _
                " SUBSTRATE=?, " & _
                " JIGGING=?, " & _
                " DIMENSIONS=?, " & _
                " PROCESS_NOTES=?, " & _
                " PHOTO_FILE=?, " & _
                " NOTES=?, " & _
                " FREEFORM=?, " & _
                " ITAR=?, " & _
                " SETTINGS=?, " & _
                " JIG_QTY=" & Val(txtJigQty.Text) & ", " & _
                " JIG_LOAD=" & Val(txtJigLoad.Text) & ", " & _
                " LOAD_TIME=" & Val(txtLoadTime.Text) & ", " & _
                " JIG_DETAIL=?, " & _
                " REV_STR=?, " & _
                " REV_BY=?, " & _
                " POC=?, " & _
                " REV_DATE=#" & Format(dtpContractReview.Value, "MM\/dd\/yyyy HH:mm:ss") & "#, " & _
                " REVIEW_DAYS=" & Val(txtPriceReview.Text) & ", " & _
                " A_VSA= " & Val(txtVSA.Text) & ", " & _
                " A_ISA= " & Val(txtISA.Text) & ", " & _
                " A_MSA= " & Val(txtMSA.Text) & ", " & _
                " M_SAL= " & Val(txtSAlM.Text) & ", " & _
                " M_FAL= " & Val(txtFAlM.Text) & ", " & _
                " M_MAL= " & Val(txtMAlM.Text) & ", " & _
                " M_SAD= " & Val(txtSAdM.Text) & ", " & _
                " M_FAD= " & Val(txtFAdM.Text) & ", " & _
                " M_MAD= " & Val(txtMAdM.Text) & ", " & _
                " M_JAL= " & Val(txtJAlM.Text) & ", " & _
                " M_JAD= " & Val(txtJAdM.Text) & ", " & _
                " M_DAL= " & Val(txtDAlM.Text) & ", " & _
                " M_DAD= " & Val(txtDAdM.Text) & ", " & _
                " M_RAL= " & Val(txtRAlM.Text) & ", " & _
                " M_RAD= " & Val(txtRAdM.Text) & ", " & _
                " M_TAL= " & Val(txtTAlM.Text) & ", " & _
                " M_TAD= " & Val(txtTAdM.Text) & ", " & _
                " M_WAL= " & Val(txtWAlM.Text) & ", " & _
                " M_WAD= " & Val(txtWAdM.Text) & ", " & _
                " COST= " & Val(txtCost.Text) & ", " & _
                " SUBCOST= " & Val(txtSubCost.Text) & ", " & _
                " COST_NOTE=?, " & _
                " SUB_NOTE=?, " & _
                " PRETREAT=?," & _
                " PACKING=?"
            ' When the price differs from OriginalPrice, the current time goes into PRICE_CHANGED
            ' and the previous price into OLD_PRICE. For example, an original of 2.5 and a new "3"
            ' adds both columns. The label shows the change before the statement runs.
            If Val(txtPrice.Text) <> OriginalPrice Then
                SQL = SQL & ", PRICE_CHANGED=#" & Format(Now, "MM\/dd\/yyyy HH:mm:ss") & "#, OLD_PRICE=" & OriginalPrice & " "
                lblLastPriced.Text = "Priced: " & Now
            End If
            ' The WHERE clause is added last, after any price-change columns, so it stays at the
            ' end of the statement.
            SQL = SQL & " WHERE REC_ID= " & PartRecID
        End If
        PartCmd.CommandText = SQL
        PartCmd.Connection = ConnectDB
        ' The order of these calls must match the order of the ? markers in both statements.
        ' Adding a column means adding its marker and its call in the same position.
        PartCmd.Parameters.AddWithValue("@PART_REF", txtPartRef.Text)
        PartCmd.Parameters.AddWithValue("@PART_NO", txtPartNo.Text)
        PartCmd.Parameters.AddWithValue("@PART_NAME", txtPartName.Text)
        PartCmd.Parameters.AddWithValue("@ISS", txtPartIss.Text)
        PartCmd.Parameters.AddWithValue("@PRICE", Val(txtPrice.Text))
        PartCmd.Parameters.AddWithValue("@PRICE_PER", Val(txtPricePer.Text))
        PartCmd.Parameters.AddWithValue("@UNITS", cboUnits.Text)
        PartCmd.Parameters.AddWithValue("@SUBSTRATE", cboSubstrate.Text)
        PartCmd.Parameters.AddWithValue("@JIGGING", cboJigging.Text)
        PartCmd.Parameters.AddWithValue("@DIMENSIONS", PartDimensions)
        PartCmd.Parameters.AddWithValue("@PROCESS_NOTES", txtProcessNotes.Text)
        PartCmd.Parameters.AddWithValue("@PHOTO_FILE", txtPhotoFile.Text)
        PartCmd.Parameters.AddWithValue("@NOTES", txtNotes.Text)
        PartCmd.Parameters.AddWithValue("@FREEFORM", txtFreeForm.Text)
        PartCmd.Parameters.AddWithValue("@ITAR", ITAR)
        PartCmd.Parameters.AddWithValue("@SETTINGS", PartSettings)
        PartCmd.Parameters.AddWithValue("@JIG_DETAIL", txtJigging.Text)
        PartCmd.Parameters.AddWithValue("@REV_STR", CRStr)
        PartCmd.Parameters.AddWithValue("@REV_BY", txtCRUser.Text)
        PartCmd.Parameters.AddWithValue("@POC", cboPOC.Text)
        PartCmd.Parameters.AddWithValue("@COST_NOTE", txtCostNote.Text)
        PartCmd.Parameters.AddWithValue("@SUB_NOTE", txtSubNote.Text)
        PartCmd.Parameters.AddWithValue("@PRETREAT", cboPretreat.Text)
        PartCmd.Parameters.AddWithValue("@PACKING", txtPacking.Text)
        ' Fill opens the connection if it is closed and runs the INSERT or UPDATE. The statement
        ' returns no rows, so Update finds no changed rows to send.
        DBDA = New OleDbDataAdapter(PartCmd)
        DBDA.Fill(ds)
        DBDA.Update(ds)
        ConnectDB.Close()
        ConnectDB.Dispose()
        ' The job profile is written only after the part row exists, and only when AddPartProfile
        ' was set, for example by the clone step.
        If AddPartProfile = True Then
            AddEditJobProfile()
        End If
        RefreshPartsList()

        ' When this form was opened from order processing, it copies the saved part into that form
        ' and then closes itself.
        If AddPartTo = "ORDERS" Then
            frmOrderProcessing.txtPart.Text = txtPartRef.Text & " " & txtPartNo.Text & " " & txtPartName.Text
            frmOrderProcessing.txtPrice.Text = txtPrice.Text
            frmOrderProcessing.txtPricePer.Text = txtPricePer.Text
            frmOrderProcessing.cboUnits.Text = cboUnits.Text
            If txtPhotoFile.Text <> "" Then
                ' The photo is copied only when a photo file is set. Otherwise the order form's
                ' picture is cleared.
                frmOrderProcessing.picPartPhoto.Image = picPartPhoto.Image
            Else
                frmOrderProcessing.picPartPhoto.Image = Nothing
            End If
            frmOrderProcessing.txtPartIss.Text = txtPartIss.Text
            frmOrderProcessing.txtPIss.Text = txtPartIss.Text
            frmOrderProcessing.txtPartRef.Text = txtPartRef.Text
            frmOrderProcessing.txtPartNo.Text = txtPartNo.Text
            frmOrderProcessing.txtPartName.Text = txtPartName.Text
            frmOrderProcessing.cboSubstrate.Text = cboSubstrate.Text
            frmOrderProcessing.cboJigging.Text = cboJigging.Text
            frmOrderProcessing.txtPartNotes.Text = txtNotes.Text
            frmOrderProcessing.txtPartProcessNotes.Text = txtProcessNotes.Text
            frmOrderProcessing.txtFreeForm.Text = txtFreeForm.Text
            frmOrderProcessing.lblLastPriced.Text = lblLastPriced.Text

            frmOrderProcessing.chkRoHS.Checked = chkRoHS.Checked
            ' The order form's certificate box can only be turned on here, never cleared.
            If chkCoC.Checked = True Then frmOrderProcessing.chkCertificate.Checked = chkCoC.Checked

            AddPartTo = "ADDED"
            Close()
            Dispose()
        End If
        If AddPartTo = "QUOTATION" Then
            frmQuotation.txtPart.Text = txtPartRef.Text & " " & txtPartNo.Text & " " & txtPartName.Text
            frmQuotation.txtPrice.Text = txtPrice.Text
            frmQuotation.txtPricePer.Text = txtPricePer.Text
            frmQuotation.cboUnits.Text = cboUnits.Text
            If AddPartProfile = True Then
                ' Finish and specification are copied only when a profile was added and the
                ' quotation field is still empty, so values already on the quotation are kept.
                If txtFinish.Text <> "" And frmQuotation.txtFinish.Text = "" Then
                    frmQuotation.txtFinish.Text = txtFinish.Text
                End If
                If txtSpecification.Text <> "" And frmQuotation.txtSpecification.Text = "" Then
                    frmQuotation.txtSpecification.Text = txtSpecification.Text
                End If
            End If
            AddPartTo = "ADDED"
            Close()
            Dispose()
        End If


        ' Ampersands are doubled because a Label treats a single & as a mnemonic marker. "A&B"
        ' would otherwise show as "AB".
        lblPart.Text = txtCustomer.Text & " - " & txtPartNo.Text.Replace("&", "&&") & " " & txtPartName.Text.Replace("&", "&&")

        ' Once a record exists, updating and job-profile editing are enabled, and the profile flag
        ' is cleared for the next save.
        btnUpdate.Enabled = True
        btnJobProfile.Enabled = True
        AddPartProfile = False
    End Sub

    ''' <summary>
    ''' When ReqMat is set, an empty material stops the save. The field is flashed red during the
    ''' message and left light pink afterwards.
    ''' </summary>
    Private Sub btnAddUpdatePart_Click(sender As Object, e As EventArgs) Handles btnAddUpdatePart.Click
        DlbClkPart = 0
        If ReqMat = True And cboSubstrate.Text = "" Then
            cboSubstrate.Focus()
            cboSubstrate.BackColor = Color.Red
            MsgBox("A material specification is required.", vbExclamation, "Part Material")
            cboSubstrate.BackColor = Color.LightPink
            Exit Sub
        End If
        SavePart()
    End Sub

End Class
