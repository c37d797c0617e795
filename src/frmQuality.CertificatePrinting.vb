' Prints quality certificates for the ticked batches, and drives a part lookup list under the part
' box. A print click finds the document's printer in Printer.inf, unless previewing, then reads
' tray, orientation and rows per page from the layout file before building one PrintDocument per
' copy with PrintStuff as its PrintPage handler. GetText turns a layout keyword into text in the
' shared TextItem. CurrentPrinter, PrinterTray, PageOrientation, RecordMax, Page and Pages are
' form-level state shared by these steps. Typing in the part box queries PARTS into a pop-up list,
' and clicking an entry fills the field it was opened for.
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports System.IO
Imports System.Data
Imports System.Data.OleDb
Imports ADODB

Partial Public Class frmQuality
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rewrites each tick cell as a CheckState, counts the ticked rows into SelectedRecords, then
    ''' sets Pages to the rounded-up number of RecordMax-sized pages.
    ''' </summary>
    Private Sub GetSelectedCount()
        SelectedRecords = 0
        For BatchRows = 0 To dgvBatches.Rows.Count - 1
            ' Mono's check box cell shows only True/False or a CheckState, and a click leaves True/False:
            ' each tick is kept as a CheckState, which shows as ticked or not and counts as 1 or 0.
            dgvBatches.Rows(BatchRows).Cells(0).Value = If(CBool(dgvBatches.Rows(BatchRows).Cells(0).Value), CheckState.Checked, CheckState.Unchecked)
            If dgvBatches.Rows(BatchRows).Cells(0).Value = 1 Then
                SelectedRecords += 1
            End If
        Next

        If SelectedRecords > 0 Then
            ' Adding 0.999 before Int rounds up. With RecordMax 10, 23 batches give 2.3 + 0.999 =
            ' 3.299, so 3 pages, while 20 batches give 2.999, so 2 pages.
            Pages = Int(SelectedRecords / RecordMax + 0.999)
        Else
            ' With nothing ticked the label still reports one page.
            Pages = 1
        End If

        lblSelectedRecords.Text = SelectedRecords & " selected batches  -  " & Pages & " pages"
    End Sub

    ''' <summary>
    ''' Removes every "TEXT", "WRAP" and "." from the keyword and trims it, so "TEXT.MYTEL" becomes
    ''' "MYTEL" and yields ThisCompany(8). Keywords that match no case leave TextItem empty.
    ''' SentText is ByVal, so the caller's string is unchanged.
    ''' </summary>
    Private Sub GetText(ByVal SentText As String)

        SentText = Replace(SentText, "TEXT", "")
        SentText = Replace(SentText, "WRAP", "")
        SentText = Replace(SentText, ".", "")
        SentText = Trim(SentText)

        TextItem = ""
        Select Case SentText
            Case Is = "MYCOMPANYNAME"
                TextItem = ThisCompany(0)

            Case Is = "MYTEL"
                TextItem = ThisCompany(8)

            Case Is = "MYTEL2"
                TextItem = ThisCompany(9)

            Case Is = "MYFAX"
                TextItem = ThisCompany(10)

            Case Is = "MYEMAIL"
                TextItem = ThisCompany(11)

            Case Is = "MYWEBSITE"
                TextItem = ThisCompany(12)

            Case Is = "MYVATNO"
                TextItem = ThisCompany(14)

            Case Is = "MYREGNO"
                TextItem = ThisCompany(15)

            Case Is = "MYBACSACCNO"
                TextItem = ThisCompany(16)

            Case Is = "MYSORTCODE"
                TextItem = ThisCompany(17)


            Case Is = "DATETIME"
                TextItem = txtCertificateDate.Text

            Case Is = "RELEASE"
                TextItem = cboRelease.Text

            Case Is = "APPROVAL"
                ' These three release sentences appear only when a release name is chosen;
                ' otherwise the field prints blank.
                If cboRelease.Text <> "" Then
                    TextItem = "Released under approval of " & cboRelease.Text
                Else
                    TextItem = ""
                End If

            Case Is = "REQUIREMENTS"
                If cboRelease.Text <> "" Then
                    TextItem = "Released under requirements of " & cboRelease.Text
                Else
                    TextItem = ""
                End If

            Case Is = "REQAPPR"
                If cboRelease.Text <> "" Then
                    TextItem = "Released under approval and requirements of " & cboRelease.Text
                Else
                    TextItem = ""
                End If

            Case Is = "DATE"
                ' The date text is converted implicitly, so text that is not a valid date throws
                ' InvalidCastException here before it is formatted with SDF.
                Dim DateOnly As Date = txtCertificateDate.Text
                TextItem = Format(DateOnly, SDF)

            Case Is = "COMPANYNAME"
                TextItem = txtCustomer.Text

            Case Is = "ACCNO"
                TextItem = txtAccNo.Text

            Case Is = "COMMENT"
                TextItem = txtCertificateText.Text

            Case "DOCUMENTNO",
                 "CERTNO",
                 "CERTIFICATENO"
                ' All three aliases give the same number with DocumentChar in front of it.
                TextItem = DocumentChar & txtCertificateNo.Text

            Case Is = "NOTES"
                TextItem = txtCertificateNotes.Text

            Case Is = "COMMENTNOTES"
                TextItem = txtCertificateText.Text & vbNewLine & txtCertificateNotes.Text

            Case Is = "PAGE"
                ' Page is reset to 1 after each print pass in the click handler, and Pages comes
                ' from GetSelectedCount.
                TextItem = Page

            Case Is = "PAGES"
                TextItem = Pages

            Case Is = "PAGEOFPAGES"
                TextItem = "Page " & Page & " of " & Pages

            Case Is = "PRINTED"
                TextItem = "Printed " & Now()

            Case Is = "USERNAME",
                      "USER"
                TextItem = txtUser.Text


            Case Is = "CFOOTNOTE",
                      "STRAPLINE"
                If chkStrapline.Checked = True Then
                    TextItem = txtStrapline.Text
                Else
                    TextItem = ""
                End If

            Case Is = "PRINTEDFULLDETAILS"
                ' The "by user" clause is left out when User is empty.
                If User = "" Then
                    TextItem = "Printed " & Now() & " at " & WorkStation & " on printer: " & CurrentPrinter
                Else
                    TextItem = "Printed " & Now() & " at " & WorkStation & " by user: " & User & " on printer: " & CurrentPrinter
                End If

        End Select

    End Sub

    ''' <summary>
    ''' Reads "DOCTYPE=PrinterName" lines until a line reading END or the end of the file. A line
    ''' matches when DocumentType equals its DocType plus ".DXOF", ignoring case, so "CERT=Laser1"
    ''' with DocumentType "cert.dxof" sets CurrentPrinter to "Laser1". A later match overwrites an
    ''' earlier one, and no match leaves CurrentPrinter unchanged.
    ''' </summary>
    Private Sub GetDocPrinter()
        Try
            Dim objStream As New System.IO.StreamReader(LocalPath & "Output\Printer.inf")
            Dim DocType, Printer As String : Dim F As String = ""
            DocType = "" : Printer = ""
            Dim PositionEquals As Short : PositionEquals = 0

            Do While UCase(F) <> "END"
                F = objStream.ReadLine
                If F Is Nothing Then Exit Do

                'Work the field values out now

                PositionEquals = InStr(F, "=")
                ' Cleared on every line so that a line without "=" carries nothing over from the
                ' line before.
                DocType = ""
                Printer = ""
                If PositionEquals > 0 Then
                    DocType = Mid(F, 1, PositionEquals - 1)
                    Printer = Mid(F, PositionEquals + 1, 100)
                End If

                If UCase(DocumentType) = UCase(DocType) & ".DXOF" Then
                    CurrentPrinter = Printer
                End If

            Loop

            objStream.Close()
            objStream.Dispose()

        Catch ex As Exception

            ' Any failure, such as a missing file, falls back to the print dialog. Its result is
            ' not checked, so the printer name is read from its settings either way.
            pdgPrint.ShowDialog()
            CurrentPrinter = pdgPrint.PrinterSettings.PrinterName

        End Try

    End Sub

    ''' <summary>
    ''' The order matters: the printer file is read first, then the layout file, which also resolves
    ''' a blank or "&lt;Default&gt;" CurrentPrinter to a real name. Only then are the "&lt;Printer
    ''' Dialog&gt;" and "&lt;Select&gt;" names checked; they force a dialog, and cancelling it ends
    ''' the click without printing.
    ''' </summary>
    Private Sub btnPrintCertificate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintCertificate.Click

        'Get the printer this documen is on

        If chkPrintPreview.Checked = False Then
            GetDocPrinter()
        End If

        'Get the printer this documen is on
        GetPrinterSettings()

        Dim SelectPrinter As Boolean : SelectPrinter = False

        'Select the printer we to use

        If CurrentPrinter = "<Printer Dialog>" Or CurrentPrinter = "<Select>" Then  'Select a printer
            If pdgPrint.ShowDialog = DialogResult.Cancel Then
                Exit Sub
            Else
                ' Tells each pass to copy the dialog's full PrinterSettings onto its document, not
                ' just the printer name.
                SelectPrinter = True
                CurrentPrinter = pdgPrint.PrinterSettings.PrinterName
            End If
        End If

        Dim LoopSize As Short : LoopSize = 1


        ' A second pass happens only for a real print with two copies ticked. Each pass builds its
        ' own PrintDocument, so each copy is a separate print job.
        If chkPrint2Copies.Checked = True And chkPrintPreview.Checked = False Then
            LoopSize += 1
        End If

        For n = 1 To LoopSize

            'Get the records that will fill the page

            ListStart = 1
            ' Both values are reset at the start of every pass, so a second copy starts from the
            ' first RecordMax records again.
            ListFinish = RecordMax

            Try

                Dim PageToPrint As New PrintDocument

                If SelectPrinter = True Then 'Use selected printer settings
                    PageToPrint.PrinterSettings = pdgPrint.PrinterSettings
                End If


                If UCase(PageOrientation) = "LANDSCAPE" Then
                    PageToPrint.DefaultPageSettings.Landscape = True
                Else
                    PageToPrint.DefaultPageSettings.Landscape = False
                End If

                AddHandler PageToPrint.PrintPage, AddressOf PrintStuff

                If chkPrintPreview.Checked = True Then
                    ' With saving disabled, the standard preview dialog shows this document.
                    ' Otherwise a separate preview form opens under the MDI parent, using a new
                    ' PrintPreviewDocument also wired to PrintStuff, and only the orientation is
                    ' applied to that form's docToPrint. Neither preview route marks the
                    ' certificate as printed.
                    If btnSaveCertificate.Enabled = False Then
                        ppdPrintPreview.Document = PageToPrint
                        ppdPrintPreview.ShowDialog()
                    Else
                        PrintPreviewDocument = New PrintDocument
                        AddHandler PrintPreviewDocument.PrintPage, AddressOf PrintStuff

                        frmPrintPreview.MdiParent = mdiValdavia
                        If UCase(PageOrientation) = "LANDSCAPE" Then
                            frmPrintPreview.docToPrint.DefaultPageSettings.Landscape = True
                        Else
                            frmPrintPreview.docToPrint.DefaultPageSettings.Landscape = False
                        End If
                        frmPrintPreview.Show()
                    End If
                Else


                    If PrinterTray <> "" Then
                        ' The tray names come from the document's printer, or from the default
                        ' printer when none is named. If no name matches, the page keeps its default
                        ' source.
                        Dim ps As New System.Drawing.Printing.PrinterSettings
                        If CurrentPrinter <> "" And CurrentPrinter <> "<Default>" Then
                            ps.PrinterName = CurrentPrinter
                        End If
                        For Each p As PaperSource In ps.PaperSources
                            If p.SourceName = PrinterTray Then
                                PageToPrint.DefaultPageSettings.PaperSource = p
                            End If
                        Next


                    End If

                    ' A blank or "<Default>" name becomes this document's own printer name: the
                    ' system default, or the dialog's choice when its settings were copied.
                    If CurrentPrinter = "" Or CurrentPrinter = "<Default>" Then
                        CurrentPrinter = PageToPrint.PrinterSettings.PrinterName
                    End If

                    PageToPrint.PrinterSettings.PrinterName = CurrentPrinter '<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<< Printer target here

                    PageToPrint.PrintController = New MonoPrintController
                    PageToPrint.Print()

                    ' Runs only after Print returns without an exception. With two copies, the
                    ' database update and the refresh happen once per copy.
                    Printed = True
                    CerificatePrinted()
                    RefreshCertificates()


                End If

            Catch ex As Exception

                ' The full exception text is shown and the loop continues with the next copy.
                MessageBox.Show(ex.ToString, "There is a problem printing")

            End Try

            ' Resets page numbering so the next copy or print starts at page 1.
            Page = 1


        Next

        SelectPrinter = False

    End Sub

    ''' <summary>
    ''' Fill runs the UPDATE text as the adapter's select command, which sets PRINTED=1 for
    ''' CertRecID. The Update call that follows has no changed rows to send. The connection is
    ''' opened before the Try, and the Finally always closes it.
    ''' </summary>
    Private Sub CerificatePrinted()


        Dim Conn As New OleDbConnection
        Dim Adaptor As New OleDbDataAdapter
        Dim DataSet As New DataTable
        Conn.ConnectionString = ValdaviaDBCS
        Conn.Open()
        Try

        Dim Sql As String : Sql = ""
        Sql = "UPDATE CERTIFICATES SET PRINTED=1 WHERE CERT_ID=" & CertRecID
        Adaptor = New OleDbDataAdapter(Sql, Conn)
        Adaptor.Fill(DataSet)
        Adaptor.Update(DataSet)

        Finally
        Conn.Close()
        Conn.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Scans the layout file until ENDF or the end of the file. "PRIN" lines can carry a tray name
    ''' in braces and the word LANDSCAPE, and "RECO" lines carry RecordMax in parentheses. Any value
    ''' the file does not mention keeps what it held before, and nothing here sets PageOrientation
    ''' back to portrait.
    ''' </summary>
    Private Sub GetPrinterSettings()

        Dim F As String = "" : Dim GetPosition

        Dim TempPrinter As New PrintDocument
        Dim objStream As New System.IO.StreamReader(DPXOutputPath & DocumentType)

        Do While UCase(F) <> "ENDF"
            F = objStream.ReadLine
            If F Is Nothing Then Exit Do
            'Get the printer settings target
            If Mid(UCase(F), 1, 4) = "PRIN" Then
                If InStr(UCase(F), "TRAY") Then
                    GetPosition = InStr(F, "{")
                    ' Takes up to 50 characters after "{" and drops "}", so "PRINTER TRAY {Tray
                    ' 2}" gives "Tray 2". F now holds only that tray text, so the LANDSCAPE and
                    ' RECO checks further down this line look at the tray text.
                    F = Mid(F, GetPosition + 1, 50)
                    F = Replace(F, "}", "")
                    PrinterTray = F
                End If

                If InStr(UCase(F), "LANDSCAPE") Then
                    PageOrientation = "Landscape"
                End If


                If InStr(UCase(F), "PORTRAIT") Then
                    'Nothing at the moment
                End If

            End If

            If Mid(UCase(F), 1, 4) = "RECO" Then

                GetPosition = InStr(F, "(")
                F = Mid(F, GetPosition + 1, 20)
                F = Replace(F, ")", "")
                ' Val reads the leading number, so "RECORDS(12)" gives 12, and text with no
                ' leading digits gives 0.
                RecordMax = Val(F)

            End If


        Loop

        ' A throwaway PrintDocument supplies the default printer name. Assigning the name and
        ' reading it back makes the status bar and CurrentPrinter show the same resolved name.
        If CurrentPrinter = "" Or CurrentPrinter = "<Default>" Then
            CurrentPrinter = TempPrinter.PrinterSettings.PrinterName
        End If

        TempPrinter.PrinterSettings.PrinterName = CurrentPrinter
        ' For example: "Max. 12 lines per (Landscape) page on printer: - Laser1", followed by " -
        ' Tray 2" when a tray is set.
        mdiValdavia.tssPrinter.Text = "Max. " & RecordMax & " lines per (" & PageOrientation & ") page on printer: - " & TempPrinter.PrinterSettings.PrinterName

        CurrentPrinter = TempPrinter.PrinterSettings.PrinterName

        If PrinterTray <> "" Then
            mdiValdavia.tssPrinter.Text = mdiValdavia.tssPrinter.Text & " - " & PrinterTray
        End If

        objStream.Close()
        objStream.Dispose()

    End Sub

    Private Sub chkPrintPreview_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPrintPreview.CheckedChanged
        ' Ticking preview always enables the print button. Unticking it disables the button only
        ' while the save button is enabled.
        If chkPrintPreview.Checked = True Then
            btnPrintCertificate.Enabled = True
        Else
            If btnSaveCertificate.Enabled = True Then
                btnPrintCertificate.Enabled = False
            End If
        End If
    End Sub

    Private Sub tmrSelect_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrSelect.Tick
        ' The timer is one-shot: it switches itself off, so each cell click leads to a single
        ' recount.
        tmrSelect.Enabled = False
        chkAddAllBatches.Focus()
        GetSelectedCount()
    End Sub

    Private Sub dgvBatches_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvBatches.CellContentClick
        tmrSelect.Enabled = True
    End Sub

    Private Sub txtPart_GotFocus(sender As Object, e As EventArgs) Handles txtPart.GotFocus
        ' RecList is true only while the part box has focus. Text set by code after focus has
        ' left, as the list click does, therefore does not start a new search.
        RecList = True
    End Sub

    Private Sub txtPart_LostFocus(sender As Object, e As EventArgs) Handles txtPart.LostFocus
        ' The list is hidden on the timer's tick rather than at once, and SelectFromList tells the
        ' list click to fill the part box.
        tmrPnlRecListInvisible.Enabled = True
        SelectFromList = "PART"
        RecList = False
    End Sub

    Private Sub txtPart_TextChanged(sender As Object, e As EventArgs) Handles txtPart.TextChanged
        If RecList = True Then
            pnlRecList.Width = txtPart.Width
            pnlRecList.Top = txtPart.Top + txtPart.Height
            pnlRecList.Left = txtPart.Left
            GetParts()
        End If
    End Sub

    ''' <summary>
    ''' An empty box hides the list. "*" lists every part, limited to ReportCoyID when it is
    ''' non-zero, and binds no parameters. Any other text is matched anywhere in the part number,
    ''' name or reference, and the results are sorted by number when SortByPartNo is 1, otherwise by
    ''' name.
    ''' </summary>
    Private Sub GetParts()

        Dim CriteriaList As String : CriteriaList = "" : lstRecList.Items.Clear()

        If txtPart.Text <> "" Then

            Dim SortOnField As String
            If SortByPartNo = 1 Then
                SortOnField = " PART_NO "
            Else
                SortOnField = " PART_NAME "
            End If

            If ReportCoyID = 0 Then
                CriteriaList = "SELECT PART_REF, PART_NO, PART_NAME FROM PARTS WHERE (INSTR(PART_NO,?) OR " &
                               "  INSTR(PART_NAME,?) OR " &
                               "  INSTR(PART_REF,?)) ORDER BY " & SortOnField

                If txtPart.Text = "*" Then
                    CriteriaList = "SELECT PART_REF, PART_NO, PART_NAME FROM PARTS " & " ORDER BY " & SortOnField
                End If

            Else

                CriteriaList = "SELECT PART_REF, PART_NO, PART_NAME FROM PARTS WHERE COY_ID=" & ReportCoyID & " AND " &
                               "(INSTR(PART_NO,?) OR " &
                               "  INSTR(PART_NAME,?) OR " &
                               "  INSTR(PART_REF,?)) ORDER BY " & SortOnField

                If txtPart.Text = "*" Then
                    CriteriaList = "SELECT PART_REF, PART_NO, PART_NAME FROM PARTS WHERE COY_ID=" & ReportCoyID & " ORDER BY " & SortOnField
                End If

            End If

            Dim Conn As New OleDbConnection
            Dim Adaptor As New OleDbDataAdapter
            Dim DataSet As New DataTable
            Conn.ConnectionString = ValdaviaDBCS
            Adaptor = New OleDbDataAdapter(CriteriaList, Conn)
            If txtPart.Text <> "*" Then
                ' OleDb binds "?" markers by position, so these three values fill the three INSTR
                ' markers in order; the names given are not used for matching.
                Adaptor.SelectCommand.Parameters.AddWithValue("@PartNo", txtPart.Text)
                Adaptor.SelectCommand.Parameters.AddWithValue("@PartName", txtPart.Text)
                Adaptor.SelectCommand.Parameters.AddWithValue("@PartRef", txtPart.Text)
            End If
            Adaptor.Fill(DataSet)

            If DataSet.Rows.Count > 0 Then
                pnlRecList.Visible = True
            Else
                pnlRecList.Visible = False
            End If

            If DataSet.Rows.Count < 10 Then
                ' Each row gets 20 pixels, so 3 matches give a 60-pixel panel; 10 or more rows are
                ' capped at 200. The Resize handler keeps the list the same size as the panel.
                pnlRecList.Height = DataSet.Rows.Count * 20
            Else
                pnlRecList.Height = 200
            End If

            For RecCnt = 0 To DataSet.Rows.Count - 1
                ' Each entry is the reference, number and name joined with single spaces, and that
                ' whole line is what a click later copies into the text box.
                lstRecList.Items.Add(DataSet.Rows(RecCnt).Item(0) + " " + DataSet.Rows(RecCnt).Item(1) + " " + DataSet.Rows(RecCnt).Item(2))
            Next

            ' The connection is never opened here; Fill opens and closes it itself.
            Conn.Close()
            Conn.Dispose()
        Else
            pnlRecList.Visible = False
        End If

    End Sub

    Private Sub pnlRecList_Resize(sender As Object, e As EventArgs) Handles pnlRecList.Resize
        lstRecList.Height = pnlRecList.Height
        lstRecList.Width = pnlRecList.Width
    End Sub

    Private Sub tmrPnlRecListInvisible_Tick(sender As Object, e As EventArgs) Handles tmrPnlRecListInvisible.Tick
        tmrPnlRecListInvisible.Enabled = False
        pnlRecList.Visible = False
    End Sub

    Private Sub lstRecList_Click(sender As Object, e As EventArgs) Handles lstRecList.Click

        ' Picking a customer clears the part box and resets the part and job IDs. Picking a part
        ' resets only the job ID. Picking a job resets the part, company and job IDs before the
        ' job is loaded.
        Select Case SelectFromList
            Case "CUSTOMER"
                txtCustomerName.Text = lstRecList.Text
                txtPart.Text = ""
                ReportPartRecID = 0
                ReportJobRecID = 0
                GetCustomerRecID()
            Case "PART"
                txtPart.Text = lstRecList.Text
                ReportJobRecID = 0
                GetPartRecID()
            Case "JOBNO"
                txtJobNo.Text = lstRecList.Text
                ReportPartRecID = 0
                ReportCoyID = 0
                ReportJobRecID = 0
                GetSelectedJob()
        End Select

    End Sub


End Class
