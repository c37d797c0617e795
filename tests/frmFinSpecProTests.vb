''' <summary>The finishes, specifications and processes window's jobs (frmFinSpecPro).</summary>
Public Class frmFinSpecProTests

    ''' <summary>
    ''' A finish ANODISE (REC_ID 1, two steps) with a specification, three processes, a supplier,
    ''' and a job and a part's job profile that use DEGREASE.
    ''' </summary>
    Private Shared Sub Seed()
        ' Each test calls this first, so every test starts from a new database holding only these
        ' rows plus whatever the new database already has; the REC_ID values here are what later
        ' assertions, such as the next finish being REC_ID 2, rely on.
        NewDatabase()
        ' Only the second company is a SUPPLIER, which is why it alone appears in the
        ' subcontractor list in the process test.
        Query("INSERT INTO COMPANIES (REC_ID, COMPANY_NAME, COMPANY_TYPE) VALUES (1,'ACME ENGINEERING','CUSTOMER'),(2,'HEAT TREATERS LTD','SUPPLIER')")
        ' The FREEFORM text here is one of the three free-form rows the NADCAP search test
        ' expects, and ROHS 1 is what duplication has to copy.
        Query("INSERT INTO FINISH (REC_ID, FINISH, FINISH_DESC, FINISH_TYPE, FREEFORM, ROHS) VALUES (1,'ANODISE','SULPHURIC ANODISE','PROCESS','Anodise to NADCAP AC7108',1)")
        Query("INSERT INTO SPECIFICATIONS (REC_ID, SPECIFICATION, FINISH_ID, FREEFORM) VALUES (1,'DEF STAN 03-25',1,'Seal per DEF STAN')")
        ' The third process, ETCH, is linked to nothing, so tests can add it as a new step without
        ' clashing with a seeded link.
        Query("INSERT INTO PROCESSES (REC_ID, PROCESS_NAME, PROCESS_TYPE, PROCESS_NOTES) VALUES (1,'DEGREASE','PRE','Solvent'),(2,'SEAL','POST','Hot water'),(3,'ETCH','PRE','Caustic')")
        ' A LINK_TABLE row ties REC1_ID (the finish or specification) to REC2_ID (the process) at
        ' position POS, so ANODISE's steps are DEGREASE at 10 and SEAL at 20, and the
        ' specification has DEGREASE at 5.
        Query("INSERT INTO LINK_TABLE (LINK_TYPE, REC1_ID, REC2_ID, POS) VALUES ('FINISH',1,1,10),('FINISH',1,2,20),('SPECIFICATION',1,1,5)")
        Query("INSERT INTO PARTS (REC_ID, COY_ID, PART_NO, PART_NAME) VALUES (1,1,'BR-100','BRACKET')")
        ' Both jobs use finish 1, which gives the usage label its "2 jobs"; the second, with batch
        ' text JOB PROFILE, is the one the where-used list reports as a part job profile.
        Query("INSERT INTO JOBS (REC_ID, JOB_NO, COY_ID, PART_ID, FINISH_ID, BATCH_NO) VALUES (1,'1001',1,1,1,'B1'),(2,'P000001',1,1,1,'JOB PROFILE')")
        ' Both jobs link to DEGREASE, so where-used counts one job and one part job profile, and
        ' deleting DEGREASE must remove these rows as well.
        Query("INSERT INTO LINK_TABLE (LINK_TYPE, REC1_ID, REC2_ID, POS) VALUES ('JOB',1,1,10),('JOB',2,1,10)")
    End Sub

    ''' <summary>Opens the window as the Edit menu does (no caller), or in a caller's mode.</summary>
    Private Shared Function Open(Optional ByVal finishTo As String = "", Optional ByVal specTo As String = "", Optional ByVal finishForSpec As Long = 0, Optional ByVal newTreatment As Integer = 0) As frmFinSpecPro
        ' These shared mode variables are set before the form is built because they decide which
        ' tabs it shows and where a new record is handed back; passing nothing gives the plain
        ' Edit-menu mode with every tab.
        AddFinishTo = finishTo : AddSpecTo = specTo : FinishRecIDForSpec = finishForSpec : GetNewTreatmentProcess = newTreatment
        ' Login is cleared so that no permission check stands in the way of the tests.
        Login = False
        Dim f As New frmFinSpecPro
        f.Show()
        ' Pump gives the message loop time to finish the form's loading before the test reads its
        ' grids.
        Pump(50)
        Return f
    End Function

    Private Shared Sub ShowTab(ByVal f As frmFinSpecPro, ByVal page As TabPage)
        ' Switching the tab and pumping lets the page's own load code run; the specifications tab
        ' only shows the finish picked on the finishes tab after this.
        f.tabFinishesSpecifications.SelectedTab = page
        Pump(50)
    End Sub

    ''' <summary>Clicks the text of the grid row whose column col reads text (a content click, then the click).</summary>
    Private Shared Sub ClickRow(ByVal grid As DataGridView, ByVal col As Integer, ByVal text As String)
        ' First throws when no row has that text, and a cell holding Nothing would fail at
        ' ToString, so callers must name a value that is surely listed.
        Dim row = grid.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells(col).Value.ToString() = text)
        grid.CurrentCell = row.Cells(col)
        ' The content-click and click handlers are protected, so they are invoked by reflection
        ' with the row's index; the current cell is set first because the form's handlers read the
        ' selected row.
        grid.GetType().GetMethod("OnCellContentClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(grid, {New DataGridViewCellEventArgs(col, row.Index)})
        ' The plain click runs after the content click, in the order a real mouse click raises
        ' them.
        grid.GetType().GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(grid, {EventArgs.Empty})
    End Sub

    Private Shared Function Steps(ByVal linkType As String, ByVal owner As Long) As String()
        ' Each step becomes "NAME@POS", with POS printed through CDbl, so a position of 10 reads
        ' "10" and 25.5 reads "25.5"; ordering by POS makes the array show the steps in process
        ' order.
        Return Query("SELECT P.PROCESS_NAME, L.POS FROM LINK_TABLE L, PROCESSES P WHERE P.REC_ID=L.REC2_ID AND L.LINK_TYPE=? AND L.REC1_ID=? ORDER BY L.POS", linkType, owner).
            Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString() & "@" & CDbl(r(1)).ToString()).ToArray()
    End Function

    <Fact>
    Public Sub AFinishIsAddedThenEdited()
        Seed()
        Dim f = Open()
        ' The grid lists a [NONE] row before the real finishes, and column 0, the hidden key
        ' column, must not be shown.
        Assert.Equal({"[NONE]", "ANODISE"}, f.dgvFinishes.Rows.Cast(Of DataGridViewRow).Select(Function(x) x.Cells(1).Value.ToString()).ToArray())
        Assert.False(f.dgvFinishes.Columns(0).Visible)
        f.txtFinish.Text = "ZP" : f.txtFinishDesc.Text = "ZINC PLATE" : f.txtFinishNotes.Text = "Clear passivate"
        f.txtFinishFreeForm.Text = "Plate to 8µm" : f.chkRoHS.Checked = True
        ' With no finish selected the button reads Add, so this inserts a new finish rather than
        ' updating one.
        f.btnAddUpdateFinish.PerformClick()
        Dim r = Query("SELECT REC_ID, FINISH_DESC, NOTES, FINISH_TYPE, FREEFORM, ROHS, MASTER_ID FROM FINISH WHERE FINISH='ZP'")
        ' The new finish takes REC_ID 2, the next after the seeded 1; FINISH_TYPE is PROCESS
        ' because the frozen box is unticked, and MASTER_ID starts at 0.
        Assert.Equal({"2", "ZINC PLATE", "Clear passivate", "PROCESS", "Plate to 8µm", "1", "0"}, r.Rows(0).ItemArray.Select(Function(v) v.ToString()).ToArray())
        Assert.Equal(3, f.dgvFinishes.Rows.Count)
        ' After an add, the editor goes back to Add mode and the grid grows to three rows.
        Assert.Equal("Add", f.btnAddUpdateFinish.Text)

        ' Picking the row loads the finish into the editor and turns the button into Update.
        ClickRow(f.dgvFinishes, 1, "ZP")
        Assert.Equal("ZINC PLATE", f.txtFinishDesc.Text)
        Assert.True(f.chkRoHS.Checked)
        Assert.Equal("Update", f.btnAddUpdateFinish.Text)
        ' The apostrophe is entered on purpose: the saved description holds a backtick in its
        ' place, as the next assertion checks.
        f.txtFinishDesc.Text = "ZINC'S PLATE" : f.chkFrozenProcess.Checked = True : f.chkRoHS.Checked = False
        f.btnAddUpdateFinish.PerformClick()
        r = Query("SELECT FINISH_DESC, FINISH_TYPE, ROHS FROM FINISH WHERE FINISH='ZP'")
        ' Ticking frozen changes FINISH_TYPE to FROZEN PROCESS, and unticking RoHS stores 0, so
        ' the update writes the type and the RoHS flag as well as the text.
        Assert.Equal({"ZINC`S PLATE", "FROZEN PROCESS", "0"}, r.Rows(0).ItemArray.Select(Function(v) v.ToString()).ToArray())
        f.Dispose()
    End Sub

    <Fact>
    Public Sub AFinishNeedsACode()
        Seed()
        Dim f = Open()
        ' One OK is queued for the one message box the missing code brings up.
        Answer(DialogResult.OK)
        f.txtFinishDesc.Text = "NO CODE"
        f.btnAddUpdateFinish.PerformClick()
        Assert.Contains(Messages, Function(m) m.Contains("finish code"))
        ' The row count is the same as before the click, so no finish was written without a code.
        Assert.Equal(2, Query("SELECT ID FROM FINISH").Rows.Count)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub AFinishsStepsAreAddedMovedAndDeleted()
        Seed()
        Dim f = Open()
        ClickRow(f.dgvFinishes, 1, "ANODISE")
        Assert.True(f.pnlFinishProcesses.Visible)
        Assert.Equal(2, f.dgvFinishProcesses.Rows.Count)
        ' Position 15 falls between DEGREASE at 10 and SEAL at 20, so the new step should land in
        ' the middle of the order.
        f.cboFinProcess.Text = "ETCH" : f.txtFinPos.Text = "15"
        f.btnAddEditFinProcess.PerformClick()
        Assert.Equal({"DEGREASE@10", "ETCH@15", "SEAL@20"}, Steps("FINISH", 1))
        ' After a step is added, the position box resets to "000".
        Assert.Equal("000", f.txtFinPos.Text)

        ' Picking a step row loads it into the step editor, so the next click updates ETCH instead
        ' of adding a second ETCH link.
        ClickRow(f.dgvFinishProcesses, 2, "ETCH")
        Assert.Equal("Update", f.btnAddEditFinProcess.Text)
        f.txtFinPos.Text = "25.5"
        f.btnAddEditFinProcess.PerformClick()
        ' Moving ETCH to 25.5 puts it after SEAL, which shows that positions may be fractional and
        ' that the order comes only from POS.
        Assert.Equal({"DEGREASE@10", "SEAL@20", "ETCH@25.5"}, Steps("FINISH", 1))

        ClickRow(f.dgvFinishProcesses, 2, "SEAL")
        Answer(DialogResult.Yes)
        ' Deleting after a Yes answer removes only the SEAL link from this finish.
        f.btnDelFinPro.PerformClick()
        Assert.Equal({"DEGREASE@10", "ETCH@25.5"}, Steps("FINISH", 1))
        ' The PROCESSES table still has three rows, so deleting a step never deletes the process
        ' itself.
        Assert.Equal(3, Query("SELECT ID FROM PROCESSES").Rows.Count)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub AStepNeedsAKnownProcessAndAPosition()
        Seed()
        Dim f = Open()
        ClickRow(f.dgvFinishes, 1, "ANODISE")
        Answer(DialogResult.OK, DialogResult.OK)
        ' A position of "000" is refused with the position message before any link is written.
        f.cboFinProcess.Text = "ETCH" : f.txtFinPos.Text = "000"
        f.btnAddEditFinProcess.PerformClick()
        ' POLISH is not in PROCESSES, so it is refused with the recognise message and the combo is
        ' cleared, as the assertions below show.
        f.cboFinProcess.Text = "POLISH" : f.txtFinPos.Text = "30"
        f.btnAddEditFinProcess.PerformClick()
        Assert.Equal(2, Messages.Count)
        Assert.Contains("valid process position", Messages(0))
        Assert.Contains("Can't recognise process", Messages(1))
        Assert.Equal("", f.cboFinProcess.Text)
        ' Neither refused step was added; ANODISE keeps its two seeded steps.
        Assert.Equal(2, Steps("FINISH", 1).Length)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub FinishUsageIsShownAndOnlyAnUnusedFinishIsDeleted()
        Seed()
        ' This second finish has a step but no specification, job or quotation, so it counts as
        ' unused.
        Query("INSERT INTO FINISH (REC_ID, FINISH, FINISH_DESC) VALUES (2,'PASSIVATE','CITRIC')")
        Query("INSERT INTO LINK_TABLE (LINK_TYPE, REC1_ID, REC2_ID, POS) VALUES ('FINISH',2,1,10)")
        ' One quotation price row on finish 1 gives the "1 quotations" part of the usage text.
        Query("INSERT INTO PRICE_BOOK (PRICE_TYPE, FINISH_ID) VALUES ('QUOTE',1)")
        Dim f = Open()
        ' The usage info is only filled in while this box is ticked, so it is ticked before the
        ' finish is picked.
        f.chkShowFinInfo.Checked = True
        ClickRow(f.dgvFinishes, 1, "ANODISE")
        ' The counts come from the seed: one specification and two jobs on finish 1, plus the
        ' quotation row added above.
        Assert.Equal("Has 1 specifications. Used in 2 jobs and 1 quotations.", f.lblFinishInfo.Text)
        Assert.False(f.btnDeleteFinish.Enabled)
        ' A finish with no specifications, jobs or quotations can be deleted, even though it still
        ' has a step link.
        ClickRow(f.dgvFinishes, 1, "PASSIVATE")
        Assert.True(f.btnDeleteFinish.Enabled)
        Answer(DialogResult.No)
        ' Answering No leaves the finish in place; the same click with Yes deletes it.
        f.btnDeleteFinish.PerformClick()
        Assert.Equal(1, Query("SELECT ID FROM FINISH WHERE REC_ID=2").Rows.Count)
        Answer(DialogResult.Yes)
        f.btnDeleteFinish.PerformClick()
        Assert.Equal(0, Query("SELECT ID FROM FINISH WHERE REC_ID=2").Rows.Count)
        ' Deleting PASSIVATE also removed its FINISH step links, while ANODISE's two links are
        ' untouched and the grid drops back to two rows.
        Assert.Empty(Steps("FINISH", 2))
        Assert.Equal(2, Steps("FINISH", 1).Length)
        Assert.Equal(2, f.dgvFinishes.Rows.Count)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub DuplicatingAFinishCopiesItsStepsAndRoHS()
        Seed()
        Dim f = Open()
        ClickRow(f.dgvFinishes, 1, "ANODISE")
        Assert.True(f.btnDuplicateFinish.Enabled)
        ' The Yes goes to the duplicate prompt and the OK to the message that follows it, because
        ' the copy would have the same name as ANODISE.
        Answer(DialogResult.Yes, DialogResult.OK)
        f.btnDuplicateFinish.PerformClick()
        ' A copy under an existing name is refused, and ANODISE is still a single row.
        Assert.Contains(Messages, Function(m) m.Contains("A finish exists with the name ANODISE"))
        Assert.Equal(1, Query("SELECT ID FROM FINISH WHERE FINISH='ANODISE'").Rows.Count)

        ' Renaming the text box gives the copy a new name while the rest of the editor still holds
        ' ANODISE's values.
        f.txtFinish.Text = "ANODISE BLACK"
        Answer(DialogResult.Yes)
        f.btnDuplicateFinish.PerformClick()
        Dim r = Query("SELECT REC_ID, FINISH_DESC, FREEFORM, ROHS FROM FINISH WHERE FINISH='ANODISE BLACK'")
        Assert.Equal({"2", "SULPHURIC ANODISE", "Anodise to NADCAP AC7108", "1"}, r.Rows(0).ItemArray.Select(Function(v) v.ToString()).ToArray())
        ' The copy, REC_ID 2, has ANODISE's description, free form, RoHS flag and both steps at
        ' the same positions, and the original keeps its own two steps.
        Assert.Equal({"DEGREASE@10", "SEAL@20"}, Steps("FINISH", 2))
        Assert.Equal(2, Steps("FINISH", 1).Length)
        Assert.Equal(3, f.dgvFinishes.Rows.Count)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub SpecificationsAreAddedUnderAFinishWithTheirSteps()
        Seed()
        Dim f = Open()
        ClickRow(f.dgvFinishes, 1, "ANODISE")
        ' a finish step picked before does not become the specification's step
        ClickRow(f.dgvFinishProcesses, 2, "SEAL")
        ShowTab(f, f.tabSpecifications)
        ' The specifications tab shows the chosen finish as code and description joined by a
        ' space, and lists its one seeded specification.
        Assert.Equal("ANODISE SULPHURIC ANODISE", f.txtFinishName.Text)
        Assert.Equal(1, f.dgvSpecification.Rows.Count)
        f.txtSpecification.Text = "MIL-A-8625 TYPE II" : f.txtSpecificationNotes.Text = "Class 1" : f.txtSpecFreeform.Text = "Per MIL"
        ' The new specification takes REC_ID 2 and FINISH_ID 1 from the finish picked on the first
        ' tab.
        f.btnAddUpdateSpecification.PerformClick()
        Dim s = Query("SELECT REC_ID, FINISH_ID, NOTES, FREEFORM FROM SPECIFICATIONS WHERE SPECIFICATION='MIL-A-8625 TYPE II'")
        Assert.Equal({"2", "1", "Class 1", "Per MIL"}, s.Rows(0).ItemArray.Select(Function(v) v.ToString()).ToArray())
        Assert.Equal(2, f.dgvSpecification.Rows.Count)

        ClickRow(f.dgvSpecification, 1, "MIL-A-8625 TYPE II")
        Assert.Equal("Update", f.btnAddUpdateSpecification.Text)
        Assert.True(f.btnAddSpecProcesses.Enabled)
        ' The process panel opens only once a saved specification is picked; the SEAL step picked
        ' earlier on the finishes tab plays no part here.
        f.btnAddSpecProcesses.PerformClick()
        Assert.True(f.pnlSpecificationProcesses.Visible)
        f.cboSpecProcess.Text = "ETCH" : f.txtSpecPos.Text = "5"
        f.btnAddUpdateSpecProcess.PerformClick()
        f.cboSpecProcess.Text = "SEAL" : f.txtSpecPos.Text = "10"
        f.btnAddUpdateSpecProcess.PerformClick()
        ' The links are written as SPECIFICATION rows for REC_ID 2, and the finish's own steps
        ' stay as seeded.
        Assert.Equal({"ETCH@5", "SEAL@10"}, Steps("SPECIFICATION", 2))
        Assert.Equal({"DEGREASE@10", "SEAL@20"}, Steps("FINISH", 1))
        ' Picking ETCH in the specification's step grid makes the following delete remove that
        ' link alone.
        ClickRow(f.dgvSpecificationProcesses, 2, "ETCH")
        Answer(DialogResult.Yes)
        f.btnDelSpecPro.PerformClick()
        Assert.Equal({"SEAL@10"}, Steps("SPECIFICATION", 2))

        f.txtSpecificationNotes.Text = "Class 2"
        f.btnAddUpdateSpecification.PerformClick()
        ' The specification is still selected after its step changes, so this click updates the
        ' notes instead of adding a second specification.
        Assert.Equal("Class 2", Query("SELECT NOTES FROM SPECIFICATIONS WHERE REC_ID=2").Rows(0)(0))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub ASpecificationNeedsAFinishAndAName()
        Seed()
        Dim f = Open()
        ShowTab(f, f.tabSpecifications)
        Answer(DialogResult.OK, DialogResult.OK)
        f.txtSpecification.Text = "ORPHAN"
        ' The button is forced on because without a chosen finish the form leaves it disabled;
        ' this lets the test reach the finish check.
        f.btnAddUpdateSpecification.Enabled = True
        f.btnAddUpdateSpecification.PerformClick()
        ShowTab(f, f.tabFinishes)
        ClickRow(f.dgvFinishes, 1, "ANODISE")
        ShowTab(f, f.tabSpecifications)
        ' The second click, now with ANODISE chosen, fails on the specification name instead.
        f.btnAddUpdateSpecification.PerformClick()
        Assert.Contains("Can not recognise finish", Messages(0))
        Assert.Contains("specification name", Messages(1))
        ' Neither click added a specification; the count is what it was after seeding.
        Assert.Equal(2, Query("SELECT ID FROM SPECIFICATIONS").Rows.Count)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub SpecificationAttachmentsAreCountedAndOpened()
        Seed()
        ' Attachments are keyed by the specification's ID column, not its REC_ID, so that value is
        ' read back first.
        Dim specId As Long = CLng(Query("SELECT ID FROM SPECIFICATIONS WHERE REC_ID=1").Rows(0)(0))
        Query("INSERT INTO REFERENCE_TABLE (REF_TYPE, ATTCODE, REC_ID, REF_FILE) VALUES ('DOCUMENT','SPECIFICATION',?,'spec.pdf')", specId)
        Dim f = Open()
        ClickRow(f.dgvFinishes, 1, "ANODISE")
        ShowTab(f, f.tabSpecifications)
        ' The attachments button stays off until a specification is picked, and then its caption
        ' shows the count, "Attachments (1)".
        Assert.False(f.btnAttachments.Enabled)
        ClickRow(f.dgvSpecification, 1, "DEF STAN 03-25")
        Assert.True(f.btnAttachments.Enabled)
        Assert.Equal("Attachments (1)", f.btnAttachments.Text)
        Dim shown As String = ""
        ' The handler records the AttCode and AttRecId the window was opened with, then cancels it
        ' so the test goes on.
        WhenShown(Of frmAttachments)(Sub(a)
                                         shown = AttCode & " " & AttRecId
                                         a.DialogResult = DialogResult.Cancel
                                     End Sub)
        f.btnAttachments.PerformClick()
        ' The window was opened for the SPECIFICATION code and the specification's ID, the same
        ' pair the reference row was written with.
        Assert.Equal("SPECIFICATION " & specId, shown)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub AProcessIsAddedWithASubcontractorAndEdited()
        Seed()
        Dim f = Open()
        ShowTab(f, f.tabProcesses)
        Assert.Equal(3, f.dgvProcesses.Rows.Count)
        ' Reset clears the editor so the next save adds a process rather than updating the one
        ' selected.
        f.btnResetProcesses.PerformClick()
        f.txtProcessName.Text = "HEAT TREAT" : f.cboProcessType.Text = "POST" : f.txtProcessNotes.Text = "190C 3h"
        f.txtProFreeform.Text = "Stress relieve" : f.txtPMin.Text = "180" : f.txtPPer.Text = "50" : f.chkBook.Checked = False
        ' Ticking subcontract shows the subcontractor list, which holds only the SUPPLIER company
        ' and not the customer.
        f.chkSubCon.Checked = True
        Assert.True(f.cboSubCon.Visible)
        Assert.Equal({"HEAT TREATERS LTD"}, f.cboSubCon.Items.Cast(Of Object).Select(Function(i) i.ToString()).ToArray())
        f.cboSubCon.SelectedIndex = 0
        f.btnAddUpdateProcess.PerformClick()
        Dim p = Query("SELECT REC_ID, PROCESS_TYPE, PROCESS_NOTES, FREEFORM, SUBCON, SC_ID, PMIN, PPER, BOOKING FROM PROCESSES WHERE PROCESS_NAME='HEAT TREAT'")
        ' The new process gets REC_ID 4; SUBCON is 1 and SC_ID is 2, the supplier's REC_ID, and
        ' BOOKING is 0 because the box was unticked.
        Assert.Equal({"4", "POST", "190C 3h", "Stress relieve", "1", "2", "180", "50", "0"}, p.Rows(0).ItemArray.Select(Function(v) v.ToString()).ToArray())
        Assert.Equal(4, f.dgvProcesses.Rows.Count)
        ' The finish step combo is refilled as well; HEAT TREAT at index 2 fits an alphabetical
        ' list of DEGREASE, ETCH, HEAT TREAT, SEAL.
        Assert.Equal("HEAT TREAT", f.cboFinProcess.Items(2))

        ' Setting the current cell alone loads the process into the editor, including its
        ' subcontractor and minimum.
        f.dgvProcesses.CurrentCell = f.dgvProcesses.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells(1).Value.ToString() = "HEAT TREAT").Cells(1)
        Assert.Equal("Update", f.btnAddUpdateProcess.Text)
        Assert.Equal("HEAT TREATERS LTD", f.cboSubCon.Text)
        Assert.Equal("180", f.txtPMin.Text)
        ' Unticking subcontract before the update saves SUBCON and SC_ID as 0.
        f.chkSubCon.Checked = False
        f.txtProcessNotes.Text = "200C 2h"
        f.btnAddUpdateProcess.PerformClick()
        p = Query("SELECT PROCESS_NOTES, SUBCON, SC_ID FROM PROCESSES WHERE REC_ID=4")
        Assert.Equal({"200C 2h", "0", "0"}, p.Rows(0).ItemArray.Select(Function(v) v.ToString()).ToArray())
        ' There are still four processes, so the update changed row 4 in place.
        Assert.Equal(4, Query("SELECT ID FROM PROCESSES").Rows.Count)

        Answer(DialogResult.OK, DialogResult.OK)
        ' With the editor blank, the first click gets the process-name message; with only a name,
        ' the second gets the process-type message.
        f.btnAddUpdateProcess.PerformClick()
        f.txtProcessName.Text = "BUFF"
        f.btnAddUpdateProcess.PerformClick()
        Assert.Contains("process name", Messages(0))
        Assert.Contains("process type", Messages(1))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub DeletingAProcessRemovesAllItsLinks()
        Seed()
        Dim f = Open()
        ShowTab(f, f.tabProcesses)
        ' Selecting DEGREASE, which the seed links to a finish, a specification and two jobs,
        ' gives the delete links of every type to remove.
        f.dgvProcesses.CurrentCell = f.dgvProcesses.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells(1).Value.ToString() = "DEGREASE").Cells(1)
        Answer(DialogResult.No)
        ' Answering No leaves the process and its links in place.
        f.btnDeleteProcess.PerformClick()
        Assert.Equal(1, Query("SELECT ID FROM PROCESSES WHERE REC_ID=1").Rows.Count)
        Answer(DialogResult.Yes)
        f.btnDeleteProcess.PerformClick()
        Assert.Equal(0, Query("SELECT ID FROM PROCESSES WHERE REC_ID=1").Rows.Count)
        ' With Yes, every LINK_TABLE row whose REC2_ID is 1 goes, whatever its link type, so
        ' ANODISE keeps only SEAL.
        Assert.Equal(0, Query("SELECT ID FROM LINK_TABLE WHERE REC2_ID=1").Rows.Count)
        Assert.Equal({"SEAL@20"}, Steps("FINISH", 1))
        Assert.Equal(2, f.dgvProcesses.Rows.Count)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub WhereUsedListsAndCountsAProcesssLinks()
        Seed()
        Dim f = Open()
        ShowTab(f, f.tabProcesses)
        f.dgvProcesses.CurrentCell = f.dgvProcesses.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells(1).Value.ToString() = "DEGREASE").Cells(1)
        f.btnUsedWhere.PerformClick()
        Assert.True(f.pnlWhereUsed.Visible)
        ' Where-used counts each link type: one FINISH link, one SPECIFICATION link, and the two
        ' JOB links split into one job and one part job profile.
        Assert.Equal("Process used in 1 finishes, 1 specifications, 1 jobs and 1 part job profiles", f.lblLinks.Text)
        ' A job profile row shows the part number and name instead of a job number.
        Assert.Equal({"FINISH ANODISE", "SPECIFICATION DEF STAN 03-25", "JOB 1001", "PART BR-100 BRACKET"},
                     f.dgvUsedWhere.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(1).Value.ToString() & " " & r.Cells(2).Value.ToString()).ToArray())
        ' The close button hides the where-used panel but leaves the window open.
        f.btnClose.PerformClick()
        Assert.False(f.pnlWhereUsed.Visible)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub TheNadcapFreeFormTextsAreSearched()
        Seed()
        ' Adding a free form to ETCH makes three free-form texts: the finish's, the
        ' specification's and this one.
        Query("UPDATE PROCESSES SET FREEFORM='Nadcap chemical processing' WHERE REC_ID=3")
        Dim f = Open()
        ShowTab(f, f.tabNadcapFreeForms)
        Assert.Equal(3, f.dgvFreeForms.Rows.Count)
        ' The search word is lower case, yet it finds both "NADCAP" and "Nadcap", so the match
        ' ignores case; the specification's text, which lacks the word, drops out.
        f.txtSearch.Text = "nadcap"
        f.btnSearch.PerformClick()
        ' The texts are sorted before comparing, so the test does not depend on the order the grid
        ' lists them.
        Assert.Equal({"Anodise to NADCAP AC7108", "Nadcap chemical processing"}, f.dgvFreeForms.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(0).Value.ToString()).OrderBy(Function(t) t).ToArray())
        ' Refresh brings back all three rows and empties the search box.
        f.btnRefresh.PerformClick()
        Assert.Equal(3, f.dgvFreeForms.Rows.Count)
        Assert.Equal("", f.txtSearch.Text)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub ASpecialCharacterIsCopiedToTheClipboard()
        Seed()
        Dim f = Open()
        ' Each button puts its single symbol on the clipboard, replacing what was there.
        f.btnMicron.PerformClick()
        Assert.Equal("µ", Clipboard.GetText())
        f.btnPlusMinus.PerformClick()
        Assert.Equal("±", Clipboard.GetText())
        f.Dispose()
    End Sub

    <Fact>
    Public Sub TheFinishProcessesAreExported()
        Seed()
        Dim f = Open()
        ' The export writes each finish step into NEW_FINISH_PROCESSES as finish, position and
        ' process name, one row per link.
        f.btnExportFinishes.PerformClick()
        Dim t = Query("SELECT FINISH, POS, PROCESS_NAME FROM NEW_FINISH_PROCESSES ORDER BY POS")
        ' Positions pass through CDbl so that 10 joins as "10".
        Assert.Equal({"ANODISE 10 DEGREASE", "ANODISE 20 SEAL"}, t.Rows.Cast(Of DataRow).Select(Function(r) r(0) & " " & CDbl(r(1)) & " " & r(2)).ToArray())
        f.Dispose()
    End Sub

    <Fact>
    Public Sub TheDuplicateManagerOpensAndTheFinishesAreRelisted()
        Seed()
        Dim f = Open()
        Dim shown As Boolean = False
        ' The handler inserts a finish while the duplicates window is open and then closes it, so
        ' a third row afterwards proves the finishes list is reloaded when that window closes.
        WhenShown(Of frmDuplicates)(Sub(d)
                                        shown = True
                                        Query("INSERT INTO FINISH (REC_ID, FINISH) VALUES (5,'CHROMATE')")
                                        d.btnClose.PerformClick()
                                    End Sub)
        f.btnDuplicateManager.PerformClick()
        Assert.True(shown)
        Assert.Equal(3, f.dgvFinishes.Rows.Count)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub AFinishAddedForAnOrderIsHandedBack()
        Seed()
        Dim o = ObmeRen.My.MyProject.Forms.frmOrderProcessing
        ' The order window's add-specification button is turned off first, so the assertion below
        ' shows the handback turning it back on.
        o.btnAddSpecification.Enabled = False
        Dim f = Open(finishTo:="ORDERS")
        ' In order mode only the finishes and free-form tabs remain, and the grid is disabled so
        ' that no existing finish can be picked.
        Assert.Equal({"Finishes", "NADCAP Free Forms"}, f.tabFinishesSpecifications.TabPages.Cast(Of TabPage).Select(Function(p) p.Text).ToArray())
        Assert.False(f.dgvFinishes.Enabled)
        f.txtFinish.Text = "ZP" : f.txtFinishDesc.Text = "ZINC PLATE"
        ' Adding closes this window, writes "code description" into the order window's finish box
        ' and clears AddFinishTo.
        f.btnAddUpdateFinish.PerformClick()
        Assert.True(f.IsDisposed)
        Assert.Equal("ZP ZINC PLATE", o.txtFinish.Text)
        Assert.True(o.btnAddSpecification.Enabled)
        Assert.Equal("", AddFinishTo)
        Assert.Equal(1, Query("SELECT ID FROM FINISH WHERE FINISH='ZP'").Rows.Count)
        o.Dispose()
    End Sub

    <Fact>
    Public Sub ASpecificationAddedForAQuotationIsHandedBack()
        Seed()
        Dim q = ObmeRen.My.MyProject.Forms.frmQuotation
        q.txtFinish.Text = "ANODISE SULPHURIC ANODISE"
        ' In quotation mode the specification is tied to finish 1 given by FinishRecIDForSpec,
        ' whose name the tab shows.
        Dim f = Open(specTo:="QUOTATION", finishForSpec:=1)
        Assert.Equal({"Specifications", "NADCAP Free Forms"}, f.tabFinishesSpecifications.TabPages.Cast(Of TabPage).Select(Function(p) p.Text).ToArray())
        Assert.Equal("ANODISE SULPHURIC ANODISE", f.txtFinishName.Text)
        ' The specification grid is disabled; only a new specification can be made.
        Assert.False(f.dgvSpecification.Enabled)
        f.txtSpecification.Text = "BS EN 12373"
        f.btnAddUpdateSpecification.PerformClick()
        Assert.True(f.IsDisposed)
        Assert.Equal("BS EN 12373", q.txtSpecification.Text)
        Assert.Equal("", AddSpecTo)
        ' The handed-back specification is stored under finish 1, and AddSpecTo is cleared once it
        ' is passed to the quotation.
        Assert.Equal(1L, CLng(Query("SELECT FINISH_ID FROM SPECIFICATIONS WHERE SPECIFICATION='BS EN 12373'").Rows(0)(0)))
        q.Dispose()
    End Sub

    <Fact>
    Public Sub ANewTreatmentProcessIsHandedBackToTheOrder()
        Seed()
        Dim o = ObmeRen.My.MyProject.Forms.frmOrderProcessing
        ' A nonzero GetNewTreatmentProcess leaves only the processes and free-form tabs.
        Dim f = Open(newTreatment:=1)
        Assert.Equal({"Processes", "NADCAP Free Forms"}, f.tabFinishesSpecifications.TabPages.Cast(Of TabPage).Select(Function(p) p.Text).ToArray())
        Assert.False(f.dgvProcesses.Enabled)
        f.btnResetProcesses.PerformClick()
        f.txtProcessName.Text = "BEAD BLAST" : f.cboProcessType.Text = "PRE"
        f.btnAddUpdateProcess.PerformClick()
        Assert.True(f.IsDisposed)
        ' The new process goes back to the order window as "NAME (TYPE)".
        Assert.Equal("BEAD BLAST (PRE)", o.cboTreatmentProcess.Text)
        Assert.Equal(1, Query("SELECT ID FROM PROCESSES WHERE PROCESS_NAME='BEAD BLAST'").Rows.Count)
        ' The test clears this shared flag itself so that later tests open the window in its plain
        ' mode.
        GetNewTreatmentProcess = 0
        o.Dispose()
    End Sub

    <Fact>
    Public Sub ExitClosesTheWindow()
        Seed()
        Dim f = Open()
        ' The exit button disposes the window rather than just hiding it.
        f.btnExitF.PerformClick()
        Assert.True(f.IsDisposed)
    End Sub
End Class
