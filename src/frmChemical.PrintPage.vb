' Draws one printed page from a layout file by reading it line by line and drawing each record
' onto the page's graphics. Each header line is classified by its leading letters, and most record
' types then read one or two coordinate lines from the same reader before drawing. The font,
' brush, pen colour and thickness are shared across records, so a FONT record affects all text
' drawn after it. LIST records are filled from rows of dgvChemicalsToAnalyse, the
' chkRecordZeroValues setting and the ThisCompany entries.
Imports System.Drawing.Printing
Imports System.IO

Partial Public Class frmChemical
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Everything is drawn on a single page, and HasMorePages is then set to False.
    ''' </summary>
    Private Sub PrintStuff(ByVal sender As Object, ByVal ev As PrintPageEventArgs)

        ' The path is DPXOutputPath joined directly to DocumentType, with no separator added
        ' between them.
        Using sr As StreamReader = New StreamReader(DPXOutputPath & DocumentType)

        Dim str As String = ""
        Dim Itype As Short = 0
        Dim NewText As String = ""
        Dim ListBit As String = ""
        Dim RecTxt As String = ""
        Dim FromX, FromY, ToX, ToY As Integer
        Dim BracketPos As Short = 0
        Dim ListRowStep As Short = 0
        ' Every coordinate read from the file is multiplied by this factor at draw time, so a
        ' stored 12 is drawn at 47.4.
        Dim CentimetreCoefficient As Single = 3.95
        Dim PointSize As Short = 10
        Dim FontName As String = "Arial"
        Dim thisfont As System.Drawing.Font = New System.Drawing.Font(FontName, PointSize, FontStyle.Bold, GraphicsUnit.Point)
        Dim PrintPen As System.Drawing.Pen
        Dim PenThickness As Single = 1
        Dim ThisImage As String = ""

        ' Records that span several lines call ReadLine themselves, so this loop only sees header
        ' lines when the file follows the expected layout.
        Do Until UCase(str) = "ENDF" Or sr.EndOfStream

            NewText = ""
            RecTxt = ""
            ' The colour is reset to black before each record, so a colour from an earlier LINE or
            ' BOX only carries over if GetPenColor sets it again.
            PenColor = Color.Black
            str = sr.ReadLine()
            Itype = 0

            ' The prefixes are distinct, so at most one test matches. Lines that match none leave
            ' Itype at 0 and fall through the Select without drawing anything.
            If Mid(UCase(str), 1, 4) = "TEXT" Then Itype = 1
            If Mid(UCase(str), 1, 4) = "FIXE" Then Itype = 2
            If Mid(UCase(str), 1, 4) = "LINE" Then Itype = 3
            If Mid(UCase(str), 1, 4) = "PICT" Then Itype = 4
            If Mid(UCase(str), 1, 4) = "FONT" Then Itype = 5
            If Mid(UCase(str), 1, 4) = "LIST" Then Itype = 6
            If Mid(UCase(str), 1, 4) = "RECO" Then Itype = 7
            If Mid(UCase(str), 1, 4) = "ENDF" Then Itype = 9
            If Mid(UCase(str), 1, 3) = "BOX" Then Itype = 10
            If Mid(UCase(str), 1, 4) = "PARA" Then Itype = 11

            Select Case Itype

                ' ENDF jumps past the loop and out of the Using block, which closes the reader.
                Case 9
                    GoTo NextReportLine

                Case 1
                    RecTxt = UCase(str)
                    GetText(RecTxt)
                    str = sr.ReadLine()
                    ' Coordinate lines take the form X###Y###, so "X012Y034" gives columns 2–4 =
                    ' 12 and columns 6–8 = 34.
                    FromX = Val(Mid(str, 2, 3))
                    FromY = Val(Mid(str, 6, 3))
                    ev.Graphics.DrawString(TextItem, thisfont, TextBrush, FromX * CentimetreCoefficient, FromY * CentimetreCoefficient)

                Case 2
                    ' Replace uses binary comparison by default, so only the exact "FixedText."
                    ' casing is removed.
                    NewText = Replace(str, "FixedText.", "")
                    NewText = Replace(NewText, "$", "£")
                    str = sr.ReadLine()
                    FromX = Val(Mid(str, 2, 3))
                    FromY = Val(Mid(str, 6, 3))
                    ev.Graphics.DrawString(NewText, thisfont, TextBrush, FromX * CentimetreCoefficient, FromY * CentimetreCoefficient)


                Case 3
                    GetPenColor(str)

                    ' For "LINE(2)" the bracket is at position 5, and the five characters after it
                    ' give "2)", which becomes thickness 2. Without a bracket, Val reads the
                    ' record name and returns 0.
                    BracketPos = InStr(str, "(")
                    str = Mid(str, BracketPos + 1, 5)
                    str = Replace(str, ")", "")
                    PenThickness = Val(str)

                    ' A fresh pen is made for each record and disposed after drawing, because
                    ' colour and thickness can change between records.
                    PrintPen = New System.Drawing.Pen(PenColor, PenThickness)

                    str = sr.ReadLine()
                    FromX = Val(Mid(str, 2, 3))
                    FromY = Val(Mid(str, 6, 3))

                    str = sr.ReadLine()
                    ToX = Val(Mid(str, 2, 3))
                    ToY = Val(Mid(str, 6, 3))

                    ev.Graphics.DrawLine(PrintPen, FromX * CentimetreCoefficient, FromY * CentimetreCoefficient, ToX * CentimetreCoefficient, ToY * CentimetreCoefficient)
                    PrintPen.Dispose()


                Case 4
                    ' Any failure while building the path, loading or drawing the image is
                    ' swallowed, so that picture is simply left off the page.
                    Try

                        ThisImage = ""
                        ' When several tags appear on one line, the last matching test decides the
                        ' image.
                        If InStr(UCase(str), "LOGO(1)") Then ThisImage = DPXOutputPath & L1
                        If InStr(UCase(str), "LOGO(2)") Then ThisImage = DPXOutputPath & L2
                        If InStr(UCase(str), "LOGO(3)") Then ThisImage = DPXOutputPath & L3
                        If InStr(UCase(str), "LOGO(4)") Then ThisImage = DPXOutputPath & L4
                        If InStr(UCase(str), "LOGO(5)") Then ThisImage = DPXOutputPath & L5
                        If InStr(UCase(str), "LOGO(6)") Then ThisImage = DPXOutputPath & L6
                        If InStr(UCase(str), "LOGO(7)") Then ThisImage = DPXOutputPath & L7
                        If InStr(UCase(str), "LOGO(8)") Then ThisImage = DPXOutputPath & L8
                        If InStr(UCase(str), "LOGO(9)") Then ThisImage = DPXOutputPath & L9

                        For SignNo As Integer = 1 To 32
                            ' Including the closing bracket in the tag keeps SIGN(1) from matching
                            ' SIGN(12).
                            If InStr(UCase(str), "SIGN(" & SignNo & ")") Then ThisImage = DPXOutputPath & "Sign" & SignNo & ".jpg"
                            If InStr(UCase(str), "STAMP(" & SignNo & ")") Then ThisImage = DPXOutputPath & "Stamp" & SignNo & ".jpg"

                        Next

                        ' Both coordinate lines are read before any image is loaded, so the reader
                        ' stays aligned even if loading fails.
                        str = sr.ReadLine()
                        FromX = Val(Mid(str, 2, 3))
                        FromY = Val(Mid(str, 6, 3))

                        str = sr.ReadLine()
                        ToX = Val(Mid(str, 2, 3))
                        ToY = Val(Mid(str, 6, 3))

                        'Maintain Aspect Ratio
                        If AspectRatio Then
                            Dim img As Image = Image.FromFile(ThisImage)
                            Dim ImageWidth As Integer = img.Width
                            Dim ImageHeight As Integer = img.Height
                            img.Dispose()

                            Dim ImageRatio As Double = ImageWidth / ImageHeight

                            ' The height is derived from the width. A 400 × 200 image has a ratio
                            ' of 2, so ToX 50 gives ToY 25, and the value is rounded on assignment
                            ' to the Integer.
                            ToY = ToX / ImageRatio
                        End If

                        Using PictureImage As Image = Image.FromFile(ThisImage)
                            ev.Graphics.DrawImage(PictureImage, FromX * CentimetreCoefficient, FromY * CentimetreCoefficient, ToX * CentimetreCoefficient, ToY * CentimetreCoefficient)
                        End Using

                    Catch
                    End Try

                Case 5
                    ' The brush is set from the unchanged header line, before str is cut down to
                    ' the bracket contents.
                    GetTextBrush(str)

                    BracketPos = InStr(str, "(")
                    str = Mid(str, BracketPos + 1, 5)
                    str = Replace(str, ")", "")
                    ' For "FONT(12)" this yields a point size of 12.
                    PointSize = Val(str)

                    ' A FONT record spans three lines: the header, then the font name, then a line
                    ' whose "TRUE" selects bold.
                    str = sr.ReadLine()
                    'Here is the font name
                    FontName = str
                    str = sr.ReadLine()

                    ' If the font cannot be created, the previous font stays in use.
                    Try
                        If InStr(UCase(str), "TRUE") Then
                            thisfont = New System.Drawing.Font(FontName, PointSize, FontStyle.Bold, GraphicsUnit.Point)
                        Else
                            thisfont = New System.Drawing.Font(FontName, PointSize, FontStyle.Regular, GraphicsUnit.Point)
                        End If
                    Catch ex As Exception
                    End Try
                Case 6
                    ' For "List.Chemical[5]" the step is 5. Removing "[5]", "LIST" and "." leaves
                    ' "CHEMICAL".
                    ListBit = UCase(str)

                    BracketPos = InStr(str, "[")
                    str = Mid(str, BracketPos + 1, 5)
                    str = Replace(str, "]", "")

                    ListBit = Replace(ListBit, "[" & str & "]", "")
                    ListRowStep = Val(str)

                    ListBit = Replace(ListBit, "LIST", "")
                    ListBit = Replace(ListBit, ".", "")

                    ListBit = Trim(ListBit)

                    str = sr.ReadLine
                    ' FromY advances by ListRowStep in file units before scaling, so a step of 5
                    ' moves each row down by 19.75.
                    FromX = Val(Mid(str, 2, 3))
                    FromY = Val(Mid(str, 6, 3))

                    'Output List To Report
                    Select Case ListBit
                        Case "CHEMICAL"
                            Dim x As Integer
                            ' One line is drawn per grid row, built from cells 2, 3, 4, 5, 6 and
                            ' 8.
                            For x = 0 To dgvChemicalsToAnalyse.Rows.Count - 1
                                ev.Graphics.DrawString(dgvChemicalsToAnalyse.Rows(x).Cells(2).Value & " " & dgvChemicalsToAnalyse.Rows(x).Cells(3).Value & " (" & dgvChemicalsToAnalyse.Rows(x).Cells(4).Value & ") - (" & dgvChemicalsToAnalyse.Rows(x).Cells(5).Value & ") " & dgvChemicalsToAnalyse.Rows(x).Cells(6).Value & " " & dgvChemicalsToAnalyse.Rows(x).Cells(8).Value + "", thisfont, TextBrush, FromX * CentimetreCoefficient, FromY * CentimetreCoefficient)
                                FromY = FromY + ListRowStep
                            Next

                        Case "RESULT"
                            Dim x As Integer
                            For x = 0 To dgvChemicalsToAnalyse.Rows.Count - 1
                                ' With the check box ticked every row prints. Otherwise only rows
                                ' whose cell 7 is above zero print, and skipped rows leave no gap.
                                If chkRecordZeroValues.Checked = True Then
                                    ev.Graphics.DrawString(dgvChemicalsToAnalyse.Rows(x).Cells(2).Value & " " & dgvChemicalsToAnalyse.Rows(x).Cells(7).Value & " " & dgvChemicalsToAnalyse.Rows(x).Cells(8).Value + "", thisfont, TextBrush, FromX * CentimetreCoefficient, FromY * CentimetreCoefficient)
                                    FromY = FromY + ListRowStep
                                ElseIf dgvChemicalsToAnalyse.Rows(x).Cells(7).Value > 0 Then
                                    ev.Graphics.DrawString(dgvChemicalsToAnalyse.Rows(x).Cells(2).Value & " " & dgvChemicalsToAnalyse.Rows(x).Cells(7).Value & " " & dgvChemicalsToAnalyse.Rows(x).Cells(8).Value + "", thisfont, TextBrush, FromX * CentimetreCoefficient, FromY * CentimetreCoefficient)
                                    FromY = FromY + ListRowStep
                                End If
                            Next

                        Case "ADDITIONS"
                            Dim x As Integer
                            For x = 0 To dgvChemicalsToAnalyse.Rows.Count - 1
                                ' A row prints only when cell 10 is above zero and cell 9 is not
                                ' empty.
                                If dgvChemicalsToAnalyse.Rows(x).Cells(10).Value > 0 And dgvChemicalsToAnalyse.Rows(x).Cells(9).Value <> "" Then
                                    ev.Graphics.DrawString(dgvChemicalsToAnalyse.Rows(x).Cells(9).Value & " " & dgvChemicalsToAnalyse.Rows(x).Cells(10).Value & " " & dgvChemicalsToAnalyse.Rows(x).Cells(11).Value & " (" & dgvChemicalsToAnalyse.Rows(x).Cells(12).Value & " " & dgvChemicalsToAnalyse.Rows(x).Cells(13).Value + ")", thisfont, TextBrush, FromX * CentimetreCoefficient, FromY * CentimetreCoefficient)
                                    FromY = FromY + ListRowStep
                                End If
                            Next

                        Case "MYADDRESS"
                            Dim x As Integer
                            ' Only ThisCompany entries 1 to 7 are read. Empty entries are skipped
                            ' without advancing FromY.
                            For x = 1 To 7
                                If ThisCompany(x) <> "" Then
                                    ev.Graphics.DrawString(ThisCompany(x), thisfont, TextBrush, FromX * CentimetreCoefficient, FromY * CentimetreCoefficient)
                                    FromY = FromY + ListRowStep
                                End If
                            Next
                    End Select

                ' A BOX record uses the same layout as a LINE record, but its second coordinate
                ' line is passed to DrawRectangle as width and height, not as a corner.
                Case 10

                    GetPenColor(str)

                    BracketPos = InStr(str, "(")
                    str = Mid(str, BracketPos + 1, 5)
                    str = Replace(str, ")", "")
                    PenThickness = Val(str)

                    PrintPen = New System.Drawing.Pen(PenColor, PenThickness)

                    str = sr.ReadLine()
                    FromX = Val(Mid(str, 2, 3))
                    FromY = Val(Mid(str, 6, 3))

                    str = sr.ReadLine()
                    ToX = Val(Mid(str, 2, 3))
                    ToY = Val(Mid(str, 6, 3))

                    ev.Graphics.DrawRectangle(PrintPen, FromX * CentimetreCoefficient, FromY * CentimetreCoefficient, ToX * CentimetreCoefficient, ToY * CentimetreCoefficient)
                    PrintPen.Dispose()

                Case 11
                    NewText = ""
                    ' Lines are collected until one has X in column 1 and Y in column 5. That line
                    ' ends the paragraph and also gives its position.
                    Do Until Mid(UCase(str), 1, 1) = "X" And Mid(UCase(str), 5, 1) = "Y"
                        str = sr.ReadLine()
                        If str Is Nothing OrElse (Mid(UCase(str), 1, 1) = "X" And Mid(UCase(str), 5, 1) = "Y") Then
                            Exit Do
                        End If

                        ' Each collected line is ended with CR LF, so the text keeps its line
                        ' breaks when drawn as one string.
                        NewText = NewText & str & Chr(13) & Chr(10)
                    Loop
                    FromX = Val(Mid(str, 2, 3))
                    FromY = Val(Mid(str, 6, 3))
                    ' At end of file str is Nothing, and the position then depends on what Mid and
                    ' Val return for it.
                    ev.Graphics.DrawString(NewText, thisfont, TextBrush, FromX * CentimetreCoefficient, FromY * CentimetreCoefficient)

            End Select
        Loop


' This label is reached either by the ENDF record's jump or by the loop ending normally.
NextReportLine:
        End Using

        ev.HasMorePages = False 'Use this if you want to print the entire document without adding to it programmatically

    End Sub


End Class
