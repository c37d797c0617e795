' Loads, resets, deletes, calculates and prints a chemical analysis on the form's analysis grid.
' The timer tick puts a stored analysis's rows onto the grid and sets EditAnalysis; the reset
' clears the screen and takes a new analysis number. CalculateAdditions fills in additions for low
' readings from each row's range and the tank volume. Printing first sets DocumentType, which
' GetDocPrinter uses to find a printer in Printer.inf and GetPrinterSettings uses to read tray,
' orientation and line limit from a layout file. It then previews or prints through PrintStuff,
' using the shared CurrentPrinter, PrinterTray, PageOrientation and RecordMax.
Imports ObmeRen.modValdavia
Imports System.Data.OleDb
Imports System.IO
Imports System.Drawing.Printing

Partial Public Class frmChemical

    Inherits System.Windows.Forms.Form

    Private Sub tmrAnalysisEdit_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrAnalysisEdit.Tick

        ' The timer is switched off first so the load runs once each time the timer is enabled.
        tmrAnalysisEdit.Enabled = False

        Dim sql As String
        Dim myConnection As New OleDbConnection
        Dim objDataAdapter As New OleDbDataAdapter
        Dim objDatatable As New DataTable

        myConnection.ConnectionString = ValdaviaDBCS         'Link to the database

        'First gather the analysed records for the selected analysis number
        sql = "SELECT A.ID, 0 , A.CHEMICAL,  A.RESULT, A.RESULT_UNIT, " _
        & "A.ADD_VAL, A.ADD_UNIT, A.PRODUCT, A.ADD_TOTAL, A.TOTAL_UNIT,   " _
        & "A.NOTES FROM CHEMICAL_ANALYSIS A, PROCESS_TANKS T, PROCESS_SOLUTIONS S   " _
        & "WHERE A.TANK_ID=T.REC_ID AND   " _
        & "S.REC_ID=T.SOLUTION_ID AND A.ANALYSIS_NO=" & ANNo & " ORDER BY A.ID"

        ' Column 1 of the result is the constant 0, so the result's column numbers line up with
        ' the indexes read below.
        Dim objCommand As New OleDbDataAdapter(sql, myConnection)
        objCommand.Fill(objDatatable)

        'Now Fill the table with the information collected
        For i = 0 To objDatatable.Rows.Count - 1
            ' Each stored row goes onto the grid row of its own chemical (the grid is sorted by
            ' name, the stored rows by ID); a chemical no longer in the solution is left out.
            Dim r As Integer = -1
            For Each gr As DataGridViewRow In dgvChemicalsToAnalyse.Rows
                ' The name match ignores case, and if two grid rows share a name the last one
                ' wins.
                If UCase(gr.Cells(2).Value & "") = UCase(objDatatable.Rows(i)(2) & "") Then r = gr.Index
            Next
            If r < 0 Then Continue For
            ' Result columns go to grid cells: 0 ID, 2 chemical, 3 result to 7, 4 result unit to
            ' 8, 5 addition to 10, 6 addition unit to 11, 7 product to 9, 8 total to 12, 9 total
            ' unit to 13, 10 notes to 14.
            dgvChemicalsToAnalyse.Rows(r).Cells(0).Value = objDatatable.Rows(i)(0)

            dgvChemicalsToAnalyse.Rows(r).Cells(2).Value = objDatatable.Rows(i)(2) & ""
            dgvChemicalsToAnalyse.Rows(r).Cells(7).Value = objDatatable.Rows(i)(3)
            dgvChemicalsToAnalyse.Rows(r).Cells(8).Value = objDatatable.Rows(i)(4) & ""
            dgvChemicalsToAnalyse.Rows(r).Cells(10).Value = objDatatable.Rows(i)(5)
            dgvChemicalsToAnalyse.Rows(r).Cells(11).Value = objDatatable.Rows(i)(6) & ""
            dgvChemicalsToAnalyse.Rows(r).Cells(9).Value = objDatatable.Rows(i)(7) & ""
            dgvChemicalsToAnalyse.Rows(r).Cells(12).Value = objDatatable.Rows(i)(8)
            dgvChemicalsToAnalyse.Rows(r).Cells(13).Value = objDatatable.Rows(i)(9) & ""
            dgvChemicalsToAnalyse.Rows(r).Cells(14).Value = objDatatable.Rows(i)(10) & ""

        Next

        myConnection.Close()
        myConnection.Dispose()

        ' With EditAnalysis set, the rest of the form treats the grid as an existing analysis
        ' rather than a new one.
        EditAnalysis = True
    End Sub


    Private Sub btnDeleteAnalysisRecord_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeleteAnalysisRecord.Click

        If MsgBox("Are you sure you want to delete " & txtAnalysisNo.Text & " analysis record?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, _
        "Delete " & txtAnalysisNo.Text) = MsgBoxResult.Yes Then
            ' Both buttons are disabled before the removal so the record cannot be saved or
            ' deleted again while it is being removed.
            btnDeleteAnalysisRecord.Enabled = False
            btnSaveChemicalAnaysis.Enabled = False
            RemoveAnalysis()
            ResetChemicalAnalysis()
            RefreshAnalysis()
        End If

    End Sub

    'This sub only resets the screen for the user, the stored records are unaffected
    Private Sub ResetChemicalAnalysis()

        btnDeleteAnalysisRecord.Enabled = False
        btnSaveChemicalAnaysis.Enabled = False
        cboTank.Text = ""
        ' Mono keeps the list's selected item when the text is blanked, and a pick of that same tank
        ' then runs with no name, so under Mono the selection is cleared too, without running a pick.
        If Type.GetType("Mono.Runtime") IsNot Nothing Then
            RemoveHandler cboTank.SelectedValueChanged, AddressOf cboTank_SelectedValueChanged
            cboTank.SelectedIndex = -1
            AddHandler cboTank.SelectedValueChanged, AddressOf cboTank_SelectedValueChanged
        End If
        ' ANNo is cleared before GetAnalysisNo so the form no longer points at the previous
        ' analysis.
        ANNo = 0
        txtTankType.Text = ""
        txtTankProcess.Text = ""
        txtTankDept.Text = ""
        txtTankSolution.Text = ""
        txtTankVolume.Text = ""
        txtAnTankNotes.Text = ""
        txtAnSolutionNotes.Text = ""
        GetAnalysisNo()
        txtAnalysisDate.Text = Now
        btnPrint.Enabled = False

        ' Clearing the grid drops every chemical row, together with any values typed in or loaded
        ' for edit.
        dgvChemicalsToAnalyse.Rows.Clear()

        EditAnalysis = False

    End Sub

    Private Sub btnResetChemicalAnalysis_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnResetChemicalAnalysis.Click

        ResetChemicalAnalysis()

    End Sub

    Private Sub btnDegree_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDegree.Click

        ' Appends the degree sign (U+00B0) to whatever unit text is already there.
        cboRangeUnits.Text = cboRangeUnits.Text & ChrW(176)

    End Sub

    Private Sub CalculateAdditions()
        Dim RangeLoVal As Single
        Dim RangeHiVal As Single
        Dim ResultVal As Single
        Dim SolVal As Single
        Dim RangeMidPoint As Single
        Dim RangeCalc As Single
        Dim MeasuredValue As Single
        Dim TankCapacity As Single
        Dim TotalUnit As String
        Dim ResultUnit As String
        Dim TotalVol As Single

        TotalVol = 0
        RangeLoVal = 0
        RangeHiVal = 0
        ResultVal = 0
        RangeMidPoint = 0
        RangeCalc = 0
        MeasuredValue = 0
        TotalUnit = ""
        ResultUnit = ""

        ' Val reads the leading number of the text, so a blank or non-numeric volume gives 0 and
        ' every total below becomes 0.
        TankCapacity = Val(txtTankVolume.Text)

        'calculate and store addition for chemicals used in project file
        For i = 0 To dgvChemicalsToAnalyse.Rows.Count - 1
            ' Rows whose measured value in cell 7 is blank or not positive are skipped, since Val
            ' gives 0 for them.
            If Val(dgvChemicalsToAnalyse.Rows(i).Cells(7).Value) > 0 Then
                RangeLoVal = Val(dgvChemicalsToAnalyse.Rows(i).Cells(4).Value)
                RangeHiVal = Val(dgvChemicalsToAnalyse.Rows(i).Cells(5).Value)
                ResultVal = Val(dgvChemicalsToAnalyse.Rows(i).Cells(3).Value)
                SolVal = Val(dgvChemicalsToAnalyse.Rows(i).Cells(6).Value)
                MeasuredValue = Val(dgvChemicalsToAnalyse.Rows(i).Cells(7).Value)

                ' Only readings below the low limit get an addition; readings in range or above it
                ' leave cells 10, 12 and 13 as they were.
                If MeasuredValue < RangeLoVal Then
                    If RangeLoVal = 0 Then
                        RangeMidPoint = RangeHiVal
                    Else
                        RangeMidPoint = (RangeLoVal + RangeHiVal) * 0.5
                    End If

                    ' Addition per litre is the midpoint minus the reading, cut down to one
                    ' decimal. Example: range 40 to 60, reading 35.27 gives midpoint 50, then
                    ' 14.73, times 10 is 147.3, Int gives 147, times 0.1 is about 14.7.
                    RangeCalc = RangeMidPoint - MeasuredValue
                    RangeCalc = RangeCalc * 10
                    RangeCalc = Int(RangeCalc)
                    RangeCalc = RangeCalc * 0.1
                    dgvChemicalsToAnalyse.Rows(i).Cells(10).Value = RangeCalc

                    ResultUnit = UCase(dgvChemicalsToAnalyse.Rows(i).Cells(8).Value)
                    TotalVol = 0
                    TotalUnit = ""
                    ' Only the listed g/L and ml/L spellings give a total; any other unit leaves
                    ' TotalVol at 0 and TotalUnit blank, and these are still written to cells 12
                    ' and 13. Example: 14.7 g/L in a 2000 litre tank gives 29400, times 0.001 is
                    ' 29.4 Kg.
                    Select Case ResultUnit
                        Case "G/L", "G / L", "GRM/L", "G/LTR", "GRM/LTR"
                            TotalUnit = "Kg"
                            TotalVol = (RangeCalc * TankCapacity)
                            TotalVol = (TotalVol * 0.001)
                            dgvChemicalsToAnalyse.Rows(i).Cells(12).Value = TotalVol
                        Case "ML/L", "ML / L", "ML/LTR"
                            TotalUnit = "L"
                            TotalVol = (RangeCalc * TankCapacity)
                            TotalVol = (TotalVol * 0.001)
                            dgvChemicalsToAnalyse.Rows(i).Cells(12).Value = TotalVol
                    End Select

                    'set total units
                    dgvChemicalsToAnalyse.Rows(i).Cells(12).Value = TotalVol
                    dgvChemicalsToAnalyse.Rows(i).Cells(13).Value = TotalUnit

                End If
            End If
        Next

        ' The reminder shows even when no row was changed.
        MsgBox("Please check any calculations made before saving the analysis", MsgBoxStyle.Information, "Chemical Analysis")

    End Sub

    Private Sub btnCalculateAdditions_Click(ByVal sender As Object, _
                                            ByVal e As System.EventArgs) Handles btnCalculateAdditions.Click
        CalculateAdditions()
    End Sub

    Private Sub GetPrinterSettings()   ' Get print values for Chemical Analysis report

        Dim strLine As String = ""
        Dim pdocPrint As New PrintDocument
        Dim i As Object

        ' The layout file is DPXOutputPath joined to DocumentType, so btnPrint must set
        ' DocumentType before this runs.
        Dim objReader As New StreamReader(DPXOutputPath & DocumentType)

        ' The loop stops at an ENDF line or at the end of the file.
        Do While UCase(strLine) <> "ENDF" AndAlso Not objReader.EndOfStream      'search file for information required

            ' The loop test checks the line from the previous pass, so the ENDF line itself is
            ' read and checked here before the loop ends.
            strLine = objReader.ReadLine()

            If Mid(UCase(strLine), 1, 4) = "PRIN" Then
                If InStr(UCase(strLine), "TRAY") <> 0 Then
                    ' The tray name is the text after the first "{" with any "}" removed. With no
                    ' "{", InStr gives 0 and Mid starts at the first character.
                    i = InStr(strLine, "{")
                    strLine = Mid(strLine, i + 1, 50)
                    strLine = Replace(strLine, "}", "")
                    PrinterTray = strLine
                End If
                If InStr(UCase(strLine), "LANDSCAPE") <> 0 Then
                    ' Orientation is only ever set to Landscape here, so with no LANDSCAPE line
                    ' PageOrientation keeps whatever value it already had.
                    PageOrientation = "Landscape"
                End If
                If InStr(UCase(strLine), "PORTRAIT") <> 0 Then
                End If

            End If

            If Mid(UCase(strLine), 1, 4) = "RECO" Then
                ' Example: a line RECORDS(45) gives "45)" after the parenthesis, then "45", so
                ' RecordMax is 45.
                i = InStr(strLine, "(")
                strLine = Mid(strLine, i + 1, 20)
                strLine = Replace(strLine, ")", "")
                RecordMax = Val(strLine)  ' Max No of Lines printable
            End If
        Loop

        'If not printer selected choose default
        If CurrentPrinter = "" Or CurrentPrinter = "<Default>" Then
            ' A new PrintDocument starts with the system default printer, so its name stands in
            ' for a blank or <Default> choice.
            CurrentPrinter = pdocPrint.PrinterSettings.PrinterName
        End If

        'make the current printer default
        pdocPrint.PrinterSettings.PrinterName = CurrentPrinter

        mdiValdavia.tssPrinter.Text = "Max. " & RecordMax _
            & " lines per (" & PageOrientation & ") page on printer: - " & _
            pdocPrint.PrinterSettings.PrinterName

        ' The name is read back from the settings so CurrentPrinter holds the name the
        ' PrintDocument actually uses.
        CurrentPrinter = pdocPrint.PrinterSettings.PrinterName

        If PrinterTray <> "" Then
            mdiValdavia.tssPrinter.Text = mdiValdavia.tssPrinter.Text & " - " & PrinterTray
        End If

        objReader.Close()                 'close input stream
        objReader.Dispose()
    End Sub


    Private Sub GetDocPrinter()
        Try
            ' Printer.inf holds lines of the form document=printer. If the file cannot be opened
            ' or read, the Catch lets the user choose a printer instead.
            Dim objReader As New StreamReader(LocalPath & "Output\Printer.inf")

            Dim strLine As String = ""

            Dim strPrinter As String = ""
            Dim strDoc As String = ""
            Dim iEqual As Short = 0

            Do While UCase(strLine) <> "END" AndAlso Not objReader.EndOfStream

                strLine = objReader.ReadLine()
                iEqual = InStr(strLine, "=")
                strDoc = ""
                strPrinter = ""
                If iEqual > 0 Then
                    ' Text before the first "=" is the document name and up to 100 characters
                    ' after it are the printer; lines without "=" match nothing.
                    strDoc = Mid(strLine, 1, iEqual - 1)
                    strPrinter = Mid(strLine, iEqual + 1, 100)
                End If

                If UCase(DocumentType) = (UCase(strDoc) & ".DXOF") Then CurrentPrinter = strPrinter

            Loop

            objReader.Close()
            objReader.Dispose()

        Catch ex As Exception
            ' Whatever the dialog returns, even Cancel, its current printer name becomes
            ' CurrentPrinter.
            pdgPrint.ShowDialog()
            CurrentPrinter = pdgPrint.PrinterSettings.PrinterName
        End Try

    End Sub

    Private Sub btnPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.Click

        Dim bolPrinterSelected As Boolean
        Dim pdocPrint As PrintDocument
        Dim pssPaper As PrinterSettings
        Dim pstPaperTray As PaperSource

        DocumentType = OutPutFile(10)
        'DocumentType has file location information
        '1CHE.dxof includes layout type

        If chkPrintPreview.Checked = False Then
            ' Print preview skips the per-document printer lookup, so CurrentPrinter keeps its
            ' earlier value for a preview.
            GetDocPrinter()
        End If
        GetPrinterSettings()                                            '' get saved printer setting
        bolPrinterSelected = False

        ' These two names ask for the print dialog; Cancel ends the print, and otherwise the
        ' dialog's settings are copied onto the document below.
        If CurrentPrinter = "<Printer Dialog>" Or CurrentPrinter = "<Select>" Then

            If pdgPrint.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub
            bolPrinterSelected = True
            CurrentPrinter = pdgPrint.PrinterSettings.PrinterName

        End If

        Try
            pdocPrint = New PrintDocument

            If bolPrinterSelected = True Then
                pdocPrint.PrinterSettings = pdgPrint.PrinterSettings
            End If

            If UCase(PageOrientation) = "LANDSCAPE" Then
                pdocPrint.DefaultPageSettings.Landscape = True
            Else
                pdocPrint.DefaultPageSettings.Landscape = False
            End If
            ' PrintStuff draws each page for the document, both for the preview and for the real
            ' print.
            AddHandler pdocPrint.PrintPage, AddressOf PrintStuff

            If chkPrintPreview.Checked Then
                ' With saving disabled the built document is shown in the form's own preview
                ' dialog. Otherwise a fresh PrintPreviewDocument is wired to PrintStuff and shown
                ' in the separate preview form as an MDI child.
                If btnSaveChemicalAnaysis.Enabled = False Then
                    ppdPrintPreview.Document = pdocPrint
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
                    pssPaper = New PrinterSettings
                    ' The tray is looked up by name among the paper sources of a new
                    ' PrinterSettings, which uses the default printer. If several sources match,
                    ' the last one is used.
                    For Each pstPaperTray In pssPaper.PaperSources

                        If pstPaperTray.SourceName = PrinterTray Then
                            pdocPrint.DefaultPageSettings.PaperSource = pstPaperTray
                        End If
                    Next
                End If

                If CurrentPrinter = "" Or CurrentPrinter = "<Default>" Then
                    CurrentPrinter = pdocPrint.PrinterSettings.PrinterName
                End If

                pdocPrint.PrinterSettings.PrinterName = CurrentPrinter

                ' The document prints through MonoPrintController, and any error from printing is
                ' shown in the message box below.
                pdocPrint.PrintController = New MonoPrintController
                pdocPrint.Print()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString, "There is a problem printing")
        End Try
        bolPrinterSelected = False

    End Sub


End Class
