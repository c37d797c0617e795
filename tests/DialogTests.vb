''' <summary>
''' The windows the jobs pass through: admin password, attachments, e-mail, back up, departments,
''' turnaround, update check and contract review (frmLogin is in StartTests).
''' </summary>
Public Class DialogTests

    ''' <summary>The program's default instance of a form (My.Forms), as the code under test uses it.</summary>
    Private Function DefaultForm(ByVal Name As String) As Object
        ' My.MyProject.Forms is a shared property that is not public, so it can only be read by
        ' reflection with NonPublic and Static flags, and GetValue(Nothing) is used because it
        ' belongs to no instance.
        Dim Forms As Object = GetType(frmLogin).Assembly.GetType("ObmeRen.My.MyProject").GetProperty("Forms", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing)
        ' Reading the property named Name returns the same default instance that the code under
        ' test reaches through My.Forms, so the test can check that form's controls.
        Return Forms.GetType().GetProperty(Name).GetValue(Forms)
    End Function

    ''' <summary>Closes the first shown form whose type name contains TypeName, after setting it up.</summary>
    Private Sub WhenShown(ByVal TypeName As String, ByVal Action As Action(Of Form))
        ' The timer polls every 100 ms. Its Tick handler runs while a modal form's message loop is
        ' running, so WhenShown must be called before the call that shows the form.
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               ' OpenForms is copied with ToList first because Action may close a
                               ' form, and that would change the collection during the loop.
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If f.Visible AndAlso f.GetType().Name.Contains(TypeName) Then
                                       ' The timer is stopped before Action runs, so only the
                                       ' first matching form is handled and a later tick cannot
                                       ' act on it again.
                                       t.Stop()
                                       Action(f)
                                       Exit For
                                   End If
                               Next
                           End Sub
        t.Start()
    End Sub

    Private Function AllControls(ByVal c As Control) As IEnumerable(Of Control)
        ' This walks depth-first: each child comes before its own descendants. A control with no
        ' children yields an empty sequence, which ends the recursion.
        Return c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(AllControls(x)))
    End Function

    ''' <summary>Answers Mono's open file dialog with this file.</summary>
    Private Sub ChooseFile(ByVal FileName As String)
        ' The editable combo box (DropDown style) is where the dialog takes a typed file name. The
        ' "&" mnemonic marker is stripped so the button caption compares equal to "Open".
        WhenShown("DialogForm", Sub(f)
                                    AllControls(f).OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = FileName
                                    AllControls(f).OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = "Open").PerformClick()
                                End Sub)
    End Sub

    <Fact>
    Public Sub AdminPasswordOpensSettingsAndRefusesAtTheThirdWrongOne()
        NewDatabase()
        Query("UPDATE SETTINGS SET ADMIN_PASSWORD='Adm1n' WHERE ID=1")
        ' Starting at 2 shows that a correct password still works one attempt before the limit and
        ' sets the count back to 0.
        PasswordAttempts = 2
        Dim f As New frmAdminPassword
        f.Show()
        f.txtPassword.Text = "Adm1n"
        Dim Opened As Boolean = False
        ' This is registered before the click, since the click may not return until frmSettings is
        ' closed.
        WhenShown("frmSettings", Sub(s)
                                     Opened = True
                                     s.Close()
                                 End Sub)
        Answer()
        f.btnOK.PerformClick()
        Assert.True(Opened)
        Assert.Equal(0, PasswordAttempts)

        f = New frmAdminPassword
        f.Show()
        Answer()
        For i As Integer = 1 To 3
            ' "adm1n" differs from the stored "Adm1n" only in case. Three tries take
            ' PasswordAttempts from 0 to 3, and the third gives the "exceeded" message and
            ' disposes the form.
            f.txtPassword.Text = "adm1n"
            f.btnOK.PerformClick()
        Next
        Assert.Equal(3, PasswordAttempts)
        Assert.Equal({"Incorrect password.", "Incorrect password.", "Password attempts exceeded!"}, Messages.ToArray())
        Assert.True(f.IsDisposed)
    End Sub

    <Fact>
    Public Sub AttachmentsAddAndRemoveDocumentsOfTheRecord()
        Dim dir As String = NewDatabase()
        ' ServerPath gets a trailing backslash while the test's files use "/". The stored REF_PATH
        ' of "Docs/" shows the path is kept relative to ServerPath.
        ServerPath = dir & "\"
        Directory.CreateDirectory(dir & "/Docs")
        File.WriteAllText(dir & "/Docs/drawing.pdf", "%PDF")
        ' This row belongs to record 8. The grid for record 7 must start empty, and removing
        ' record 7's attachment must leave this row in place.
        Query("INSERT INTO REFERENCE_TABLE (REF_TYPE, REF_FILE, REF_PATH, ATTCODE, PART_ID) VALUES ('DOCUMENT', 'other.pdf', '', 'PART', 8)")
        AttCode = "PART" : AttRecId = 7
        Dim f As New frmAttachments
        f.Show()
        Assert.Equal(0, f.dgvAttachments.Rows.Count)
        f.cboDocumentType.Text = "Drawing"
        f.txtDocumentNotes.Text = "Issue B"
        Answer()
        ' The file answer is queued before btnAttach because the open dialog blocks until it is
        ' answered.
        ChooseFile(dir & "/Docs/drawing.pdf")
        f.btnAttach.PerformClick()
        Assert.Empty(Messages)
        Dim Row As DataRow = Query("SELECT * FROM REFERENCE_TABLE WHERE PART_ID=7").Rows(0)
        Assert.Equal({"DOCUMENT", "PART", "drawing.pdf", "Docs/", "Drawing", "Issue B"},
                     {Row("REF_TYPE"), Row("ATTCODE"), Row("REF_FILE"), Row("REF_PATH"), Row("DOC_TYPE"), Row("NOTES")})
        Assert.Equal(1, f.dgvAttachments.Rows.Count)

        ' A file outside ServerPath is refused: only the part below it is kept.
        File.WriteAllText(Path.GetTempPath() & "outside.pdf", "%PDF")
        ChooseFile(Path.GetTempPath() & "outside.pdf")
        f.btnAttach.PerformClick()
        Assert.Contains(Messages, Function(m) m.Contains("must include"))
        ' The count stays at 2 (one row each for parts 7 and 8), so the refused file added
        ' nothing.
        Assert.Equal(2, Query("SELECT * FROM REFERENCE_TABLE").Rows.Count)

        f.dgvAttachments.Rows(0).Selected = True
        ' With the Yes answer the removal is confirmed. Only the selected row of part 7 goes, and
        ' the row of part 8 stays.
        Answer(DialogResult.Yes)
        f.btnRemove.PerformClick()
        Assert.Equal(0, Query("SELECT * FROM REFERENCE_TABLE WHERE PART_ID=7").Rows.Count)
        Assert.Equal(1, Query("SELECT * FROM REFERENCE_TABLE WHERE PART_ID=8").Rows.Count)
        f.Close()
    End Sub

    Private Function MailWith(ByVal Text As String) As String
        ' The folder comes from VALDAVIA_MAIL_DIR when it is set; otherwise the default path is
        ' used.
        Dim MailDir As String = If(Environment.GetEnvironmentVariable("VALDAVIA_MAIL_DIR"), "/tmp/valdavia-mail")
        ' This polls up to 50 times, 100 ms apart (about 5 seconds), because the mail may be
        ' written after the send returns. It returns the whole .eml text, or "" if nothing
        ' matches.
        For i As Integer = 1 To 50
            For Each eml As String In Directory.GetFiles(MailDir, "*.eml")
                If File.ReadAllText(eml).Contains(Text) Then Return File.ReadAllText(eml)
            Next
            Threading.Thread.Sleep(100)
        Next
        Return ""
    End Function

    <Fact>
    Public Sub PrintPreviewShowsTheCallersPagesAndPrintsThem()
        NewDatabase()
        Dim Pages As New List(Of Boolean)
        PrintPreviewDocument = New Drawing.Printing.PrintDocument
        AddHandler PrintPreviewDocument.PrintPage, Sub(sender, e)
                                                       ' Each page printed through the caller's document
                                                       ' records its orientation. A True here shows that
                                                       ' the landscape setting made on the form's
                                                       ' docToPrint reached the caller's pages.
                                                       Pages.Add(e.PageSettings.Landscape)
                                                       e.Graphics.DrawString("Job J100", SystemFonts.DefaultFont, Brushes.Black, 100, 100)
                                                   End Sub
        Dim f As New frmPrintPreview
        f.docToPrint.DefaultPageSettings.Landscape = True
        f.Show()
        Pump(1000)
        Assert.Equal({True}, Pages.ToArray())

        ' This answers the print dialog with OK before btnPrint is clicked. Printing then renders
        ' the page a second time, so Pages grows to 2.
        WhenShown("DialogForm", Sub(d) AllControls(d).OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = "OK").PerformClick())
        Answer()
        f.btnPrint.PerformClick()
        Assert.Equal(2, Pages.Count)
        Assert.Empty(Messages)
        f.Close()
    End Sub

    <Fact>
    Public Sub EmailSendsTheMailWithTheSettingsMessageAndAttachment()
        Dim dir As String = NewDatabase()
        Query("UPDATE SETTINGS SET QUOTEEMAIL='Please find our quotation attached.' WHERE ID=1")
        ' The "N" format gives 32 hex digits without dashes. The unique subject lets MailWith pick
        ' out this test's mail from any left in the folder.
        Dim Subject As String = "Quotation " & Guid.NewGuid().ToString("N")
        EmailType = "Quotation" : EmailToAddress = "buyer@example.com" : EmailSub = Subject
        EmailMsg = "Kind regards" : EmailAttFile = dir & "/Q1001.pdf"
        File.WriteAllText(EmailAttFile, "%PDF-1.4")
        Dim f As New frmEmail
        f.Show()
        Answer()
        f.btnSend.PerformClick()
        Assert.Contains(Messages, Function(m) m.StartsWith("Mail sent to buyer@example.com"))
        Dim Mail As String = MailWith(Subject)
        Assert.Contains("X-RcptTo: buyer@example.com", Mail)
        Assert.Contains("From: valdavia@localhost", Mail)
        ' For a "Quotation" the body comes from the QUOTEEMAIL setting, not only from EmailMsg.
        Assert.Contains("Please find our quotation attached.", Mail)
        Assert.Contains("Q1001.pdf", Mail)
    End Sub

    <Fact>
    Public Sub EmailIsNotSentWithoutAddressAttachmentOrServer()
        NewDatabase()
        EmailType = "Invoice" : EmailSub = "Invoice 1" : EmailMsg = ""
        EmailToAddress = "" : EmailAttFile = ""
        Dim f As New frmEmail
        f.Show()
        Answer()
        ' The first send has an empty address, and the second names an attachment that does not
        ' exist. Each should leave exactly one message, in this order.
        f.btnSend.PerformClick()
        f.txtTo.Text = "buyer@example.com"
        EmailAttFile = "/nowhere/Invoice1.pdf"
        f.btnSend.PerformClick()
        EmailAttFile = ""
        Query("UPDATE SETTINGS SET EMAIL_PORT=1 WHERE ID=1")
        f.Close()
        f = New frmEmail
        f.Show()
        f.txtTo.Text = "buyer@example.com"
        ' With EMAIL_PORT set to 1 on a new form, the third send is expected to fail with "could
        ' not be sent" while the form stays open.
        f.btnSend.PerformClick()
        Assert.Equal(3, Messages.Count)
        Assert.StartsWith("No valid email address", Messages(0))
        Assert.Contains("cannot be found", Messages(1))
        Assert.StartsWith("The email could not be sent", Messages(2))
        Assert.False(f.IsDisposed)
        f.Close()
    End Sub

    <Fact>
    Public Sub BackUpCopiesTheDatabaseUnderTheDatedName()
        NewDatabase()
        Query("INSERT INTO DEPARTMENTS (DEPT, REC_ID) VALUES ('ANODISING', 1)")
        Dim f As New frmBackUp
        f.Show()
        Answer()
        f.btnBackUp.PerformClick()
        ' The copy is named "dpx_" plus the two-digit year, month and day from Format(Now,
        ' "yyMMdd"). It must match the database file byte for byte, and that file's path is
        ' DPX_DataSource without "Data Source=".
        Dim Copy As String = BackUpPath & "dpx_" & Format(Now, "yyMMdd") & ".accdb"
        Assert.True(File.Exists(Copy))
        Assert.Equal(File.ReadAllBytes(Replace(DPX_DataSource, "Data Source=", "")), File.ReadAllBytes(Copy))

        ' A folder that does not exist makes the copy fail, which must give the "problem backing
        ' up" message instead of an unhandled error.
        BackUpPath = "/nowhere/"
        f = New frmBackUp
        f.Show()
        Answer()
        f.btnBackUp.PerformClick()
        Assert.StartsWith("There was a problem backing up", Messages(0))
        f.Close()
    End Sub

    <Fact>
    Public Sub DepartmentsAreKeptAndTheChosenOneGoesToTheJob()
        NewDatabase()
        GetDeptFor = ""
        Dim f As New frmDepartments
        f.Show()
        For Each Dept As String In {"PLATING", "ANODISING"}
            f.btnNew.PerformClick()
            f.txtDept.Text = Dept
            f.btnSave.PerformClick()
        Next
        Dim dt As DataTable = Query("SELECT DEPT, REC_ID FROM DEPARTMENTS WHERE REC_ID>0 ORDER BY REC_ID")
        Assert.Equal({"PLATING", "ANODISING"}, dt.Rows.Cast(Of DataRow)().Select(Function(r) r(0).ToString()).ToArray())
        ' REC_ID numbers follow the save order: PLATING gets 1 and ANODISING gets 2.
        Assert.Equal({1L, 2L}, dt.Rows.Cast(Of DataRow)().Select(Function(r) CLng(r(1))).ToArray())
        f.Close()

        ' A department in use by a job stays.
        Query("INSERT INTO JOBS (JOB_NO, DEPT_ID) VALUES ('J1', 2)")
        GetDeptFor = "JOB"
        f = New frmDepartments
        f.Show()
        Assert.True(f.btnSelect.Visible)
        ' The row is looked up by its value rather than assumed at a fixed index.
        Dim Anodising As Integer = f.dgvDepartments.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("DEPT").Value = "ANODISING").Index
        Answer()
        f.dgvDepartments.CurrentCell = f.dgvDepartments.Rows(Anodising).Cells("DEPT")
        ' Setting CurrentCell does not raise CellClick, so the grid's protected OnCellClick is
        ' invoked by reflection to run the form's row selection.
        f.dgvDepartments.GetType().GetMethod("OnCellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.dgvDepartments, {New DataGridViewCellEventArgs(2, Anodising)})
        f.btnDelete.PerformClick()
        Assert.Contains(Messages, Function(m) m.Contains("cannot be deleted"))
        Assert.Equal(1, Query("SELECT * FROM DEPARTMENTS WHERE DEPT='ANODISING'").Rows.Count)

        ' With GetDeptFor set to "JOB", Select writes the department into the default
        ' frmOrderProcessing's cboDept and then closes this form.
        f.btnSelect.PerformClick()
        Assert.Equal("ANODISING", CType(DefaultForm("frmOrderProcessing"), frmOrderProcessing).cboDept.Text)
        Assert.True(f.IsDisposed)
    End Sub

    <Fact>
    Public Sub TurnaroundIsSavedWithTheDefaultAndTheAlerter()
        NewDatabase()
        TAAlerter = ""
        Query("INSERT INTO REFERENCE_TABLE (REF_TYPE, REF_NAME, REF_VALUE, JOB_ID) VALUES ('TURNAROUND', 'STANDARD', 5, 1)")
        Dim f As New frmTurnaround
        f.Show()
        f.txtName.Text = "EXPRESS"
        f.txtDays.Text = "1"
        f.txtPremium.Text = "50"
        f.txtMaxJobs.Text = "3"
        f.cboConstraint.SelectedIndex = 1
        f.chkDefault.Checked = True
        f.chkAlert.Checked = True
        f.btnSave.PerformClick()
        Dim Row As DataRow = Query("SELECT * FROM REFERENCE_TABLE WHERE REF_NAME='EXPRESS'").Rows(0)
        ' The fields map as follows: days go to REF_VALUE, premium to VAL3, max jobs to VAL1, and
        ' the default flag to JOB_ID.
        Assert.Equal({1.0, 50.0, 3.0, 1.0}, {CDbl(Row("REF_VALUE")), CDbl(Row("VAL3")), CDbl(Row("VAL1")), CDbl(Row("JOB_ID"))})
        Assert.Equal("1", Row("SETTING_STRING"))
        ' STANDARD's JOB_ID drops from 1 to 0, so marking EXPRESS as the default takes the flag
        ' off the earlier default.
        Assert.Equal(0L, CLng(Query("SELECT JOB_ID FROM REFERENCE_TABLE WHERE REF_NAME='STANDARD'").Rows(0)(0)))
        Assert.Equal("EXPRESS", TAAlerter)
        Assert.Equal("EXPRESS", Query("SELECT ALERTERS FROM SETTINGS").Rows(0)(0))
        f.Close()
    End Sub

    <Fact>
    Public Sub UpdateCheckShowsTheErrorWithoutAConnection()
        NewDatabase()
        Dim f As New frmUpdateCheck
        f.Show()
        ' With no connection, the build stays "unknown" and the error text is shown in txtNotes
        ' instead of being raised.
        Assert.Equal("Latest build: unknown", f.lblLatestBuild.Text)
        Assert.StartsWith("Error checking for updates: ", f.txtNotes.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub ContractReviewKeepsTheChecklistInRevStr()
        NewDatabase()
        Query("INSERT INTO PARTS (PART_NO, PART_NAME, REV_STR) VALUES ('P-100', 'BRACKET', '')")
        ' ContractReviewID picks the part whose review the form loads and saves.
        ContractReviewID = CLng(Query("SELECT ID FROM PARTS").Rows(0)(0))
        User = "ANNE"
        Dim f As New frmContractReview
        f.Show()
        Assert.Equal("ANNE", f.txtReviewBy.Text)
        f.chkApprovalsReq.Checked = True
        f.chkDelCanDo.Checked = True
        f.trkRisk.Value = 3
        f.chkCR.Checked = True
        f.btnSave.PerformClick()
        Dim Row As DataRow = Query("SELECT REV_STR, REV_BY, REV_DATE FROM PARTS").Rows(0)
        Dim RevStr As String = Row("REV_STR")
        ' REV_STR holds 52 characters. The checked boxes show as "1" at indexes 0, 21 and 50,
        ' index 51 is "0", and the risk value 3 is the single character at index 22.
        Assert.Equal(52, RevStr.Length)
        Assert.Equal("1000000000000000000001" & "3", RevStr.Substring(0, 23))
        Assert.Equal("1", RevStr.Substring(50, 1))
        Assert.Equal("0", RevStr.Substring(51, 1))
        Assert.Equal("ANNE", Row("REV_BY"))
        Assert.Equal(Today, CDate(Row("REV_DATE")).Date)

        ' Reopening the review checks that the boxes and the track bar are read back from the
        ' saved REV_STR.
        f = New frmContractReview
        f.Show()
        Assert.True(f.chkCR.Checked And f.chkDelCanDo.Checked And Not f.chkTerms.Checked)
        Assert.Equal(3, f.trkRisk.Value)
        f.Close()
    End Sub
End Class
