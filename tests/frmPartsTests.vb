''' <summary>The parts window's jobs (frmParts): list, find, add, move, delete, job profile, contract review, costing.</summary>
Public Class frmPartsTests

    ''' <summary>Two customers, a finish with a specification and steps, and three parts: BRACKET (two jobs), COVER PLATE, WASHER (universal).</summary>
    Private Shared Sub Seed()
        ' Each test calls this first, so every test starts from a fresh database with the same
        ' IDs; for example, the part added later gets REC_ID 4 because three parts are seeded
        ' here.
        NewDatabase()
        Query("INSERT INTO COMPANIES (REC_ID, COMPANY_NAME, COMPANY_TYPE) VALUES (1,'ACME ENGINEERING','CUSTOMER'),(2,'BETA AERO','CUSTOMER')")
        Query("INSERT INTO FINISH (REC_ID, FINISH, FINISH_DESC, FINISH_TYPE) VALUES (1,'ANODISE','SULPHURIC ANODISE','PROCESS')")
        Query("INSERT INTO SPECIFICATIONS (REC_ID, SPECIFICATION, FINISH_ID) VALUES (1,'DEF STAN 03-25',1)")
        Query("INSERT INTO PROCESSES (REC_ID, PROCESS_NAME, PROCESS_TYPE, PROCESS_NOTES) VALUES (1,'DEGREASE','PRE','Solvent'),(2,'SEAL','POST','Hot water')")
        ' The finish is linked to DEGREASE at position 100, so choosing ANODISE in the job profile
        ' fills the treatment grid with one row before any job step is added.
        Query("INSERT INTO LINK_TABLE (LINK_TYPE, REC1_ID, REC2_ID, POS) VALUES ('FINISH',1,1,100)")
        Query("INSERT INTO DEPARTMENTS (REC_ID, DEPT, NOTES) VALUES (1,'ANODISING','LINE 1'),(2,'PLATING','LINE 2')")
        ' BRACKET's SETTINGS and REV_STR values are what make chkCoC and chkSubCon come out ticked
        ' when it is opened. COVER PLATE and WASHER have all-zero settings and no review string.
        ' WASHER's COY_ID of 0 is what the universal-part tests treat as universal.
        Query("INSERT INTO PARTS (REC_ID, COY_ID, PART_REF, PART_NO, PART_NAME, PRICE, PRICE_PER, UNITS, SETTINGS, REV_STR, PHOTO_FILE) VALUES " &
              "(1,1,'BRKT','BR-100','BRACKET',2.5,1,'EA','001000000000000','0000000000000000001100000000000000000000000000000000','bracket.png')," &
              "(2,1,'CVR','CV-200','COVER PLATE',4.75,1,'EA','000000000000000','','')," &
              "(3,0,'WSH','WS-1','WASHER',0.1,100,'EA','000000000000000','','')")
        Query("INSERT INTO ORDERS (REC_ID, ORDER_NO, ORDER_DATE, ORDER_TYPE, COY_ID) VALUES (1,'PO-555','2025-06-01 00:00:00','SALES',1)")
        ' BRACKET gets two jobs, with orders 50 + 25 = 75 and processed 50 + 20 = 70; these are
        ' the totals the opening test expects. Both jobs point at finish 1, specification 1 and
        ' department 1.
        Query("INSERT INTO JOBS (REC_ID, JOB_NO, COY_ID, PART_ID, ORDER_ID, ORDER_QTY, PROCESSED_QTY, UNITS, PRICE, PRICE_PER, FINISH_ID, SPECIFICATION_ID, DEPT_ID, BATCH_NO) VALUES " &
              "(1,'1001',1,1,1,50,50,'EA',2.5,1,1,1,1,'B1'),(2,'1002',1,1,1,25,20,'EA',2.5,1,1,1,1,'B2')")
    End Sub

    Private Shared Function OpenParts() As frmParts
        ' These shared settings outlive a form, so they are reset before each new frmParts;
        ' without this, one test's values would carry over into the next.
        AddPartTo = "" : DlbClkPart = 0 : Login = False : UniversalPart = 1 : PartAutoRef = 0
        ReqMat = False : NadcapFreeForms = 0 : User = "ANNE"
        ' The photo test saves bracket.png under LocalPath, and the form must look in that same
        ' folder to find it.
        PicturePath = LocalPath
        Dim f As New frmParts
        f.Show()
        Return f
    End Function

    ''' <summary>Raises a control's event as the user's action would (Click, DoubleClick, GotFocus, LostFocus, KeyPress).</summary>
    Private Shared Sub Fire(ByVal ctl As Control, ByVal eventName As String, Optional ByVal e As EventArgs = Nothing)
        If e Is Nothing Then e = EventArgs.Empty
        ' The protected OnXxx method is looked up by the runtime type of the arguments, so passing
        ' a KeyPressEventArgs reaches OnKeyPress(KeyPressEventArgs). An event name with no
        ' matching method gives Nothing from GetMethod, and the Invoke call then throws.
        ctl.GetType().GetMethod("On" & eventName, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance,
                                Nothing, {e.GetType()}, Nothing).Invoke(ctl, {e})
    End Sub

    ''' <summary>Types into a box and clicks the first entry of the list that drops down under it.</summary>
    Private Shared Sub TypeAndPick(ByVal box As TextBox, ByVal text As String, ByVal list As ListBox)
        Fire(box, "GotFocus")
        ' Only the first character is sent as a key press, so the text must not be empty. The full
        ' text is set afterwards, in the order a user's typing would produce.
        Fire(box, "KeyPress", New KeyPressEventArgs(text(0)))
        box.Text = text
        Fire(box, "LostFocus")
        ' The drop-down list must hold at least one match by now, or setting index 0 throws. The
        ' click is what carries the pick back into the form.
        list.SelectedIndex = 0
        Fire(list, "Click")
    End Sub

    Private Shared Sub OpenRow(ByVal f As frmParts, ByVal partName As String)
        ' Column 4 holds the part name. First throws if no row has that name, so the part must
        ' already be listed.
        Dim row = f.dgvParts.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells(4).Value.ToString() = partName)
        ' Making the row current is what gives the double-click a part to open.
        f.dgvParts.CurrentCell = row.Cells(4)
        Fire(f.dgvParts, "DoubleClick")
    End Sub

    <Fact>
    Public Sub PickingACustomerListsItsPartsWithUniversalParts()
        Seed()
        Dim f = OpenParts()
        TypeAndPick(f.txtCustomer, "acme", f.lstRecList)
        Assert.Equal("ACME ENGINEERING", f.txtCustomer.Text)
        f.tabParts.SelectTab(1)
        Pump(50)
        ' Only ACME's own two parts are listed until universal parts are switched on, and column 0
        ' stays hidden.
        Assert.Equal(2, f.dgvParts.Rows.Count)
        Assert.False(f.dgvParts.Columns(0).Visible)
        Fire(f.chkShowUniversalParts, "Click")
        f.btnRefreshList.PerformClick()
        Assert.Equal({"BRACKET", "COVER PLATE", "WASHER"}, f.dgvParts.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(4).Value.ToString()).ToArray())
        ' WASHER is the universal part, sorted last, and its row is the one shaded LightSkyBlue.
        Assert.Equal(Color.LightSkyBlue, f.dgvParts.Rows(2).DefaultCellStyle.BackColor)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub PhotoListShowsTheCustomersPhotos()
        Seed()
        Using b As New Bitmap(20, 10) : b.Save(LocalPath & "bracket.png") : End Using
        Dim f = OpenParts()
        TypeAndPick(f.txtCustomer, "ACME", f.lstRecList)
        f.tabParts.SelectTab(1)
        Assert.True(f.chkPhotoList.Enabled)
        Fire(f.chkPhotoList, "Click")
        Assert.True(f.dgvPartPhotos.Visible)
        ' One photo row is shown for each of ACME's two parts.
        Assert.Equal(2, f.dgvPartPhotos.Rows.Count)
        ' The current cell moves to COVER PLATE and then back to BRACKET, so the row-change
        ' handling runs for BRACKET, whose photo file exists.
        f.dgvParts.CurrentCell = f.dgvParts.Rows(1).Cells(4)
        f.dgvParts.CurrentCell = f.dgvParts.Rows(0).Cells(4)
        Assert.True(f.picPartPic.Visible)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub SearchModeFindsAPartOfAnyCustomerAndOpensIt()
        Seed()
        Dim f = OpenParts()
        ' In search mode the part box looks across all customers, so picking BR-100 fills in its
        ' owner and switches the form to updating that part.
        Fire(f.chkSearchMode, "Click")
        TypeAndPick(f.txtPartName, "BR-1", f.lstRecList)
        Assert.Equal("ACME ENGINEERING", f.txtCustomer.Text)
        Assert.Equal("BR-100", f.txtPartNo.Text)
        Assert.Equal("Update", f.btnAddUpdatePart.Text)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub OpeningAPartFillsItsDetailsHistoryAndTotals()
        Seed()
        Query("INSERT INTO REFERENCE_TABLE (ATTCODE, PART_ID) VALUES ('PART',1)")
        ' The part's job profile is a JOBS row too, but no job.
        Query("INSERT INTO JOBS (REC_ID, JOB_NO, COY_ID, PART_ID, FINISH_ID, SPECIFICATION_ID, DEPT_ID, BATCH_NO) VALUES (3,'P000001',1,1,1,1,1,'JOB PROFILE')")
        Dim f = OpenParts()
        TypeAndPick(f.txtCustomer, "ACME", f.lstRecList)
        OpenRow(f, "BRACKET")
        Assert.Equal("BRKT", f.txtPartRef.Text)
        Assert.Equal("2.50", f.txtPrice.Text)
        Assert.True(f.chkCoC.Checked)
        Assert.True(f.chkSubCon.Checked)
        ' The job count stays at 2 while the part has three JOBS rows, so the JOB PROFILE row is
        ' left out of the job count and the quantity totals.
        Assert.Equal("2", f.txtJobs.Text)
        Assert.Equal("75", f.txtTotalOrdered.Text)
        Assert.Equal("70", f.txtTotalProcessed.Text)
        f.tabPart.SelectTab(3)
        Pump(50)
        Assert.Equal(2, f.dgvJobHistory.Rows.Count)
        ' History column 2 is hidden, and Delete is off because the part already has jobs.
        Assert.False(f.dgvJobHistory.Columns(2).Visible)
        Assert.False(f.btnDelete.Enabled)
        Assert.Equal("ANODISE", f.txtFinish.Text)
        Assert.True(f.btnAttachments.Enabled)
        ' The count in the caption comes from the single PART row added to REFERENCE_TABLE above.
        Assert.Equal("Attachments (1)", f.btnAttachments.Text)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub AddingThenRepricingAPartForACustomer()
        Seed()
        Dim f = OpenParts()
        TypeAndPick(f.txtCustomer, "BETA", f.lstRecList)
        f.txtPartRef.Text = "FLG" : f.txtPartNo.Text = "FL-9" : f.txtPartName.Text = "FLANGE"
        f.txtPrice.Text = "3.2" : f.cboUnits.Text = "EA" : f.txtLength.Text = "10"
        f.btnAddUpdatePart.PerformClick()
        Dim p = Query("SELECT REC_ID, COY_ID, PRICE, DIMENSIONS FROM PARTS WHERE PART_NAME='FLANGE'")
        Assert.Equal(1, p.Rows.Count)
        ' The new part takes the next REC_ID, 4, and BETA AERO's COY_ID, 2.
        Assert.Equal({4L, 2L}, {CLng(p.Rows(0)(0)), CLng(p.Rows(0)(1))})
        ' Only a length was typed, and the stored dimensions still begin with the L and W labels.
        Assert.StartsWith("L:10xW:", p.Rows(0)(3).ToString())
        TypeAndPick(f.txtCustomer, "BETA", f.lstRecList)
        f.txtPartRef.Text = "FLG" : f.txtPartNo.Text = "FL-9" : f.txtPartName.Text = "FLANGE" : f.cboUnits.Text = "EA"
        Answer(DialogResult.OK)
        f.btnAddUpdatePart.PerformClick()
        ' Adding the same customer, ref, number and name a second time produces an "already
        ' exists" message and writes no second row.
        Assert.Contains(Messages, Function(m) m.Contains("already exists"))
        Assert.Equal(1, Query("SELECT ID FROM PARTS WHERE PART_NAME='FLANGE'").Rows.Count)

        Answer(DialogResult.OK)
        OpenRow(f, "FLANGE")
        f.txtPrice.Text = "3.60"
        f.btnAddUpdatePart.PerformClick()
        p = Query("SELECT PRICE, OLD_PRICE, PRICE_CHANGED FROM PARTS WHERE PART_NAME='FLANGE'")
        ' Repricing from 3.2 to 3.60 moves the old value into OLD_PRICE and stamps PRICE_CHANGED.
        Assert.Equal({3.6, 3.2}, {Math.Round(CDbl(p.Rows(0)(0)), 2), Math.Round(CDbl(p.Rows(0)(1)), 2)})
        Assert.False(IsDBNull(p.Rows(0)(2)))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub APartAddedFromAQuotationIsHandedBack()
        Seed()
        Dim q = ObmeRen.My.MyProject.Forms.frmQuotation
        q.txtCustomer.Text = "ACME ENGINEERING"
        ' With AddPartTo set to QUOTATION, the customer box is locked and the customer comes from
        ' the quotation form's customer text.
        AddPartTo = "QUOTATION" : DlbClkPart = 0 : Login = False : ReqMat = False
        Dim f As New frmParts
        f.Show()
        Assert.False(f.txtCustomer.Enabled)
        f.txtPartRef.Text = "PN" : f.txtPartNo.Text = "PN-7" : f.txtPartName.Text = "PIN" : f.txtPrice.Text = "0.5" : f.cboUnits.Text = "EA"
        f.btnAddUpdatePart.PerformClick()
        ' After the add, the quotation's part box receives ref, number and name joined by spaces,
        ' AddPartTo becomes ADDED, and the parts window closes itself.
        Assert.Equal("PN PN-7 PIN", q.txtPart.Text)
        Assert.Equal("ADDED", AddPartTo)
        Assert.True(f.IsDisposed)
        Assert.Equal(1L, CLng(Query("SELECT COY_ID FROM PARTS WHERE PART_NAME='PIN'").Rows(0)(0)))
        q.Dispose()
    End Sub

    <Fact>
    Public Sub MovingAPartToAndFromUniversal()
        Seed()
        Dim f = OpenParts()
        TypeAndPick(f.txtCustomer, "ACME", f.lstRecList)
        OpenRow(f, "BRACKET")
        ' Ticking universal empties the customer box, and the save then stores COY_ID 0.
        Fire(f.chkUniversalPart, "Click")
        Assert.Equal("", f.txtCustomer.Text)
        f.btnAddUpdatePart.PerformClick()
        Assert.Equal(0L, CLng(Query("SELECT COY_ID FROM PARTS WHERE REC_ID=1").Rows(0)(0)))

        Answer(DialogResult.OK)
        Fire(f.chkShowUniversalParts, "Click")
        f.tabParts.SelectTab(1)
        f.btnRefreshList.PerformClick()
        OpenRow(f, "WASHER")
        Assert.True(f.chkUniversalPart.Checked)
        ' unticking keeps the text until another customer is picked
        Fire(f.chkUniversalPart, "Click")
        Assert.Equal("UNIVERSAL PART", f.txtCustomer.Text)
        TypeAndPick(f.txtCustomer, "BETA", f.lstRecList)
        f.btnAddUpdatePart.PerformClick()
        ' Picking BETA after unticking universal moves WASHER to COY_ID 2.
        Assert.Equal(2L, CLng(Query("SELECT COY_ID FROM PARTS WHERE REC_ID=3").Rows(0)(0)))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub ClearingThePhotoIsSaved()
        Seed()
        Dim f = OpenParts()
        TypeAndPick(f.txtCustomer, "ACME", f.lstRecList)
        OpenRow(f, "BRACKET")
        Answer(DialogResult.Yes)
        ' The Yes reply confirms clearing the photo, and the empty file name must reach the
        ' database on the next save.
        f.btnClearPhoto.PerformClick()
        Assert.Equal("", f.txtPhotoFile.Text)
        f.btnAddUpdatePart.PerformClick()
        Assert.Equal("", Query("SELECT PHOTO_FILE FROM PARTS WHERE REC_ID=1").Rows(0)(0).ToString())
        f.Dispose()
    End Sub

    <Fact>
    Public Sub OnlyAPartWithoutJobsOrQuotesCanBeDeleted()
        Seed()
        ' A QUOTE entry in the price book for WASHER (part 3) is enough to block its delete. COVER
        ' PLATE has no jobs or quotes, so its delete is allowed.
        Query("INSERT INTO PRICE_BOOK (PRICE_TYPE, PART_ID) VALUES ('QUOTE',3)")
        Dim f = OpenParts()
        TypeAndPick(f.txtCustomer, "ACME", f.lstRecList)
        Fire(f.chkShowUniversalParts, "Click")
        f.tabParts.SelectTab(1)
        f.btnRefreshList.PerformClick()
        Answer(DialogResult.OK)
        OpenRow(f, "WASHER")
        Assert.False(f.btnDelete.Enabled)
        OpenRow(f, "COVER PLATE")
        Assert.True(f.btnDelete.Enabled)
        ' Answering No leaves all three parts in place. The later Yes removes COVER PLATE and puts
        ' the form back into Add mode.
        Answer(DialogResult.No)
        f.btnDelete.PerformClick()
        Assert.Equal(3, Query("SELECT ID FROM PARTS").Rows.Count)
        Answer(DialogResult.Yes)
        f.btnDelete.PerformClick()
        Assert.Equal(0, Query("SELECT ID FROM PARTS WHERE REC_ID=2").Rows.Count)
        Assert.Equal("Add", f.btnAddUpdatePart.Text)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub JobProfileIsSavedWithItsSteps()
        Seed()
        Dim f = OpenParts()
        TypeAndPick(f.txtCustomer, "ACME", f.lstRecList)
        Answer(DialogResult.OK)
        OpenRow(f, "COVER PLATE")
        f.tabParts.SelectTab(2)
        TypeAndPick(f.txtFinish, "ANOD", f.lstRecList2)
        ' The finish box shows the finish name and its description joined by a space.
        Assert.Equal("ANODISE SULPHURIC ANODISE", f.txtFinish.Text)
        TypeAndPick(f.txtSpecification, "DEF", f.lstRecList2)
        ' The department box text is DEPT and NOTES joined together, and it resolves to DEPT_ID 2
        ' in the saved profile.
        f.cboDept.Text = "PLATING LINE 2"
        f.txtText1.Text = "Mask threads"
        ' The single row here is the DEGREASE step inherited from the finish link.
        Assert.Equal(1, f.dgvTreatments.Rows.Count)
        f.cboTreatmentProcess.Text = "SEAL (POST)"
        f.btnAddUpdateTreatment.PerformClick()
        ' The added step lands in row 1, ticked and tagged JOB, as opposed to the inherited finish
        ' step.
        Assert.Equal({True, "JOB"}, {f.dgvTreatments.Rows(1).Cells(0).Value, f.dgvTreatments.Rows(1).Cells(8).Value})
        f.btnUpdate.PerformClick()
        Dim j = Query("SELECT REC_ID, JOB_NO, FINISH_ID, SPECIFICATION_ID, DEPT_ID, TEXT_LINE1 FROM JOBS WHERE BATCH_NO='JOB PROFILE' AND PART_ID=2")
        Assert.Equal(1, j.Rows.Count)
        ' The profile's job number is P followed by the part ID padded to six digits: part 2 gives
        ' P000002.
        Assert.Equal({"P000002", "1", "1", "2", "Mask threads"}, {j.Rows(0)(1), j.Rows(0)(2), j.Rows(0)(3), j.Rows(0)(4), j.Rows(0)(5)}.Select(Function(v) v.ToString()).ToArray())
        Dim l = Query("SELECT POS, REC2_ID FROM LINK_TABLE WHERE LINK_TYPE='JOB' AND REC1_ID=?", j.Rows(0)(0))
        ' The SEAL step (process 2) is linked at position 200, after the finish's step at 100.
        Assert.Equal({"200", "2"}, {CInt(l.Rows(0)(0)).ToString(), l.Rows(0)(1).ToString()})
        Assert.Equal("Update", f.btnUpdate.Text)
        ' unticking the job step removes its link on the next save
        f.dgvTreatments.Rows(1).Cells(0).Value = False
        f.btnUpdate.PerformClick()
        Assert.Equal(0, Query("SELECT ID FROM LINK_TABLE WHERE LINK_TYPE='JOB'").Rows.Count)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub PickingAFinishOverASpecificationKeepsThePickedFinish()
        Seed()
        Dim f = OpenParts()
        f.tabParts.SelectTab(2)
        TypeAndPick(f.txtFinish, "ANOD", f.lstRecList2)
        TypeAndPick(f.txtSpecification, "DEF", f.lstRecList2)
        ' SULPH matches ANODISE through its description. Picking a finish after a specification
        ' clears the specification and leaves the finish box white.
        TypeAndPick(f.txtFinish, "SULPH", f.lstRecList2)
        Assert.Equal({"ANODISE SULPHURIC ANODISE", ""}, {f.txtFinish.Text, f.txtSpecification.Text})
        Assert.Equal(Color.White, f.txtFinish.BackColor)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub ContractReviewIsStoredAndReadBackPerPart()
        Seed()
        Dim f = OpenParts()
        TypeAndPick(f.txtCustomer, "ACME", f.lstRecList)
        OpenRow(f, "BRACKET")
        Fire(f.chkSubCon, "Click")
        ' Unticking sub-contract also clears and disables chkSCCD.
        Assert.False(f.chkSCCD.Checked)
        Assert.False(f.chkSCCD.Enabled)
        Fire(f.chkSpecReq, "Click")
        Fire(f.chkSpecHeld, "Click")
        Fire(f.chkCR, "Click")
        f.trkRisk.Value = 3
        f.btnAddUpdatePart.PerformClick()
        ' The expected string is 4 + 18 + 1 + 27 + 2 = 52 characters long. The risk value 3 sits
        ' at zero-based position 22, the boxes ticked here set positions 2, 3 and 50, and the
        ' seeded 1s at positions 18 and 19 are gone.
        Assert.Equal("0011" & New String("0"c, 18) & "3" & New String("0"c, 27) & "10", Query("SELECT REV_STR FROM PARTS WHERE REC_ID=1").Rows(0)(0))

        ' The seeded string is put back and BRACKET is reopened, so the boxes must be re-read from
        ' the database for each part.
        Query("UPDATE PARTS SET REV_STR='0000000000000000001100000000000000000000000000000000' WHERE REC_ID=1")
        OpenRow(f, "BRACKET")
        Assert.True(f.chkSubCon.Checked)
        Answer(DialogResult.OK)
        OpenRow(f, "COVER PLATE")
        Assert.False(f.chkSubCon.Checked)
        Assert.False(f.chkSCCD.Checked)
        ' COVER PLATE has an empty review string, so it opens with every box clear and risk 0.
        Assert.Equal("0 - Risk not evaluated", f.lblRiskValue.Text)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub ANewPartClonesAnotherPartsProfile()
        Seed()
        Dim f = OpenParts()
        TypeAndPick(f.txtCustomer, "ACME", f.lstRecList)
        f.txtPartNo.Text = "BR-101" : f.txtPartName.Text = "BRACKET LH" : f.cboUnits.Text = "EA"
        Fire(f.chkClone, "Click")
        ' BR-100 has no JOB PROFILE row in the seed, yet its finish and specification are filled
        ' in from it.
        TypeAndPick(f.txtClone, "BR-100", f.lstRecList2)
        Assert.Equal("ANODISE", f.txtFinish.Text)
        Assert.Equal("DEF STAN 03-25", f.txtSpecification.Text)
        f.btnAddUpdatePart.PerformClick()
        Assert.True(ClonedPart)
        Dim j = Query("SELECT FINISH_ID, SPECIFICATION_ID, DEPT_ID, COY_ID FROM JOBS WHERE BATCH_NO='JOB PROFILE' AND PART_ID=4")
        ' The new part 4 gets a profile row whose finish, specification, department and customer
        ' IDs are all 1, matching what was cloned.
        Assert.Equal({1L, 1L, 1L, 1L}, j.Rows(0).ItemArray.Select(Function(v) CLng(v)).ToArray())
        f.Dispose()
    End Sub

    <Fact>
    Public Sub AfterResetANewPartsProfileLeavesTheLastPartsProfileAlone()
        Seed()
        Query("INSERT INTO JOBS (REC_ID, JOB_NO, COY_ID, PART_ID, FINISH_ID, SPECIFICATION_ID, DEPT_ID, BATCH_NO, TEXT_LINE1) VALUES (7,'P000002',1,2,1,1,1,'JOB PROFILE','KEEP')")
        Dim f = OpenParts()
        TypeAndPick(f.txtCustomer, "ACME", f.lstRecList)
        OpenRow(f, "COVER PLATE")
        ' Picking the customer again starts a new part while COVER PLATE's profile is still
        ' loaded. The profile edit and save that follow must not overwrite row 7.
        TypeAndPick(f.txtCustomer, "ACME", f.lstRecList)
        f.txtPartNo.Text = "NEW-1" : f.txtPartName.Text = "NEW PART" : f.cboUnits.Text = "EA"
        f.txtText1.Text = "NEW"
        f.tabParts.SelectTab(2)
        f.btnUpdate.PerformClick()
        f.btnAddUpdatePart.PerformClick()
        Assert.Equal("KEEP", Query("SELECT TEXT_LINE1 FROM JOBS WHERE REC_ID=7").Rows(0)(0))
        Assert.Equal("NEW", Query("SELECT TEXT_LINE1 FROM JOBS WHERE BATCH_NO='JOB PROFILE' AND PART_ID=4").Rows(0)(0))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub ContractReviewReportMarksOnlyThisPart()
        Seed()
        Query("UPDATE PARTS SET REV_REP=1")
        Directory.CreateDirectory(LocalPath & "Reports")
        ' The report file is written with both a forward slash and a backslash, so it exists
        ' whichever separator the form uses to build the path.
        File.WriteAllText(LocalPath & "Reports/CONTRACT REVIEW.rep", "")
        File.WriteAllText(LocalPath & "Reports\CONTRACT REVIEW.rep", "")
        Dim f = OpenParts()
        Assert.True(f.btnReport.Enabled)
        TypeAndPick(f.txtCustomer, "ACME", f.lstRecList)
        OpenRow(f, "BRACKET")
        f.tabParts.SelectTab(2)
        f.btnReport.PerformClick()
        ' Every part starts with REV_REP = 1. After the report, only BRACKET (REC_ID 1) keeps it,
        ' and the other two are reset to 0.
        Assert.Equal({"1", "0", "0"}, Query("SELECT REV_REP FROM PARTS ORDER BY REC_ID").Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString()).ToArray())
        f.Dispose()
    End Sub

    <Fact>
    Public Sub CostingWorksheetTotalsAreasMinutesAndPrice()
        Seed()
        Dim f = OpenParts()
        f.txtVSA.Text = "1.25" : f.txtISA.Text = "0.5"
        Assert.Equal("1.75", f.txtTSA.Text)
        Assert.Equal("1.75", f.txtSurfaceArea.Text)
        f.txtSAlM.Text = "1.5" : f.txtSAdM.Text = "0.25"
        Assert.Equal("1.75", f.txtSC.Text)
        f.txtPrice.Text = "1.00" : f.txtCost.Text = "1.5" : f.txtSubCost.Text = "0.255"
        Assert.Equal(Color.LightPink, f.txtPrice.BackColor)
        f.btnUpdatePrice.PerformClick()
        ' Cost 1.5 plus sub-contract cost 0.255 gives 1.755. The price of 1.00 is below that and
        ' shows pink; after the update it equals the cost and turns green.
        Assert.Equal("1.755", f.txtPrice.Text)
        Assert.Equal(Color.LightGreen, f.txtPrice.BackColor)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub ResetClearsThePartAndExitCloses()
        Seed()
        Dim f = OpenParts()
        TypeAndPick(f.txtCustomer, "ACME", f.lstRecList)
        OpenRow(f, "BRACKET")
        f.btnReset.PerformClick()
        Assert.Equal("", f.txtCustomer.Text)
        Assert.Equal("", f.txtPartName.Text)
        Assert.Equal("", f.txtFinish.Text)
        Assert.Equal("Add", f.btnAddUpdatePart.Text)
        ' Reset also empties the treatment grid along with the customer, part and finish boxes.
        Assert.Equal(0, f.dgvTreatments.Rows.Count)
        f.btnExit.PerformClick()
        Assert.True(f.IsDisposed)
    End Sub

    <Fact>
    Public Sub ANewPartAfterResetStartsWithoutTheLastPartsContractReview()
        Seed()
        Query("UPDATE PARTS SET REV_BY='BOB' WHERE REC_ID=1")
        Dim f = OpenParts()
        TypeAndPick(f.txtCustomer, "ACME", f.lstRecList)
        OpenRow(f, "BRACKET")
        Assert.True(f.chkSubCon.Checked)
        f.btnReset.PerformClick()
        TypeAndPick(f.txtCustomer, "ACME", f.lstRecList)
        f.txtPartNo.Text = "NEW-1" : f.txtPartName.Text = "NEW PART" : f.cboUnits.Text = "EA"
        f.btnAddUpdatePart.PerformClick()
        Dim p = Query("SELECT REV_STR, REV_BY FROM PARTS WHERE PART_NAME='NEW PART'")
        ' A part added after Reset gets a review string of 52 zeros and an empty reviewer, not
        ' BRACKET's values.
        Assert.Equal({New String("0"c, 52), ""}, {p.Rows(0)(0).ToString(), p.Rows(0)(1).ToString()})
        f.Dispose()
    End Sub

    <Fact>
    Public Sub ANewPartAfterResetIsSavedWithoutTheLastPartsCoCAndHide()
        Seed()
        Query("UPDATE PARTS SET SETTINGS='001010000000000' WHERE REC_ID=1")
        Dim f = OpenParts()
        TypeAndPick(f.txtCustomer, "ACME", f.lstRecList)
        OpenRow(f, "BRACKET")
        Assert.True(f.chkCoC.Checked And f.chkHide.Checked)
        f.btnReset.PerformClick()
        TypeAndPick(f.txtCustomer, "ACME", f.lstRecList)
        f.txtPartNo.Text = "NEW-1" : f.txtPartName.Text = "NEW PART" : f.cboUnits.Text = "EA"
        f.btnAddUpdatePart.PerformClick()
        Dim s = Query("SELECT SETTINGS FROM PARTS WHERE PART_NAME='NEW PART'").Rows(0)(0).ToString()
        ' In the seeded settings string, positions 2 and 4 are the ones that showed as CoC and
        ' Hide. The new part must have 0 in both.
        Assert.Equal({"0", "0"}, {s.Substring(2, 1), s.Substring(4, 1)})
        f.Dispose()
    End Sub

    <Fact>
    Public Sub SavingAnUnchangedPriceKeepsTheOldPrice()
        Seed()
        ' The stored price differs from OLD_PRICE, and saving without touching the price must
        ' leave both OLD_PRICE and a null PRICE_CHANGED as they are.
        Query("UPDATE PARTS SET PRICE=3.55, OLD_PRICE=3.2 WHERE REC_ID=2")
        Dim f = OpenParts()
        TypeAndPick(f.txtCustomer, "ACME", f.lstRecList)
        Answer()
        OpenRow(f, "COVER PLATE")
        f.btnAddUpdatePart.PerformClick()
        Dim p = Query("SELECT OLD_PRICE, PRICE_CHANGED FROM PARTS WHERE REC_ID=2")
        Assert.Equal(3.2, CDbl(p.Rows(0)(0)))
        Assert.True(IsDBNull(p.Rows(0)(1)))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub APartOpenedFromThePhotoListShowsItsOwnCustomer()
        Seed()
        Query("INSERT INTO PARTS (REC_ID, COY_ID, PART_REF, PART_NO, PART_NAME, PRICE, PRICE_PER, UNITS) VALUES (4,2,'AXL','AX-1','AXLE',1,1,'EA')")
        Dim f = OpenParts()
        TypeAndPick(f.txtCustomer, "ACME", f.lstRecList)
        f.tabParts.SelectTab(1)
        Fire(f.chkShowAll, "Click")
        f.btnRefreshList.PerformClick()
        ' With Show All on, the grid's current row belongs to BETA AERO. The photo double-click
        ' must still bring in the customer of the part it opens, ACME ENGINEERING, not the grid
        ' row's customer.
        Assert.Equal("BETA AERO", f.dgvParts.CurrentRow.Cells(1).Value)
        Fire(f.chkPhotoList, "Click")
        Answer()
        Fire(f.dgvPartPhotos, "DoubleClick")
        Assert.Equal("ACME ENGINEERING", f.txtCustomer.Text)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub APartWithoutJobsShowsNoJobTotals()
        Seed()
        Dim f = OpenParts()
        TypeAndPick(f.txtCustomer, "ACME", f.lstRecList)
        OpenRow(f, "BRACKET")
        Assert.Equal("2", f.txtJobs.Text)
        Answer()
        OpenRow(f, "COVER PLATE")
        ' COVER PLATE has no jobs, so all three totals show 0 rather than keeping BRACKET's
        ' figures.
        Assert.Equal({"0", "0", "0"}, {f.txtJobs.Text, f.txtTotalOrdered.Text, f.txtTotalProcessed.Text})
        f.Dispose()
    End Sub
End Class
