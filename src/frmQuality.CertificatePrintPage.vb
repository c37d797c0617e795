' Renders one printed page of a quality certificate by reading a line-based layout template from
' disk and drawing each command onto the page's Graphics. Each command line is recognised by its
' first four letters (three for BOX), and most commands are followed by one or two coordinate
' lines of the form X###Y###, which MMF scales into page units. Text, font, pen and list data come
' from form-level state: the dgvBatches grid, the address arrays, and fields such as TextBrush,
' PenColor and TextItem. Paging fields (Page, Pages, ListStart, ListFinish, RecordMax) persist
' between calls, so repeated PrintPage events print successive slices of the selected batch rows.
Partial Public Class frmQuality
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles a PrintPage event and is called once per page. It re-reads the whole template each
    ''' time, so every page carries the same fixed layout, while LIST items print only the rows in
    ''' the current ListStart to ListFinish window.
    ''' </summary>
    Private Sub PrintStuff(sender As Object, ev As System.Drawing.Printing.PrintPageEventArgs)


        ' The template path is DPXOutputPath joined directly to DocumentType, so DPXOutputPath
        ' must already end with a separator. The reader is closed in the Finally block below.
        Dim oRead As New System.IO.StreamReader(DPXOutputPath & DocumentType)
        Dim s1 As String = ""
        ' Command code chosen for the current template line; 0 means the line is not a command and
        ' is skipped.
        Dim lineitem As Short = 0
        Dim fixedtext As String = ""
        Dim ListText As String = ""

        ' X and Y are template coordinates read from columns 2-4 and 6-8 of a coordinate line; W
        ' and H are a second point for LINE and a width and height for BOX and PICT. A coordinate
        ' of 20 lands at 20 * 3.95 = 79 page units.
        Dim X As Integer = 0
        Dim Y As Integer = 0
        Dim W As Integer = 0
        Dim H As Integer = 0

        Dim BracketPos As Short = 0
        ' NextRow is the vertical step, in template units, between successive entries of a LIST
        ' block, taken from the number in square brackets.
        Dim NextRow As Short = 0
        Dim ColumnNo As Short = 0

        Dim MMF As Single = 3.95  'gives about 100 DPI, so 11.93 * 3.95 = 471.6 de facto width of 210mm width
        Dim TextSize As Short = 10

        Dim TextFont As String = "Arial"
        ' This font stays in use until the first FONT command. It is a local, so every page starts
        ' again at 10-point bold Arial.
        Dim PrintFont As New Font(TextFont, TextSize, FontStyle.Bold, GraphicsUnit.Point)
        Dim GPen As Pen
        Dim PenWidth As Single = 1.0


        Dim ImagePath As String = ""
        ' ListCount numbers the selected grid rows from 1, so that ListStart and ListFinish can
        ' index ListArray directly.
        Dim ListCount As Short = 0

        ' When the status menu item is visible, the sample picture is drawn first, so later
        ' template items are drawn on top of it, in a 180 by 190 block at (10, 80). Any exception
        ' from drawing it is swallowed and the rest of the page still prints.
        If mdiValdavia.tsmDBStatus.Visible = True Then
            Try
                ev.Graphics.DrawImage(mdiValdavia.picSample.Image, 10 * MMF, 80 * MMF, 180 * MMF, 190 * MMF)
            Catch
            End Try
        End If


        ' The Finally below closes the reader even if a drawing call throws, so the template file
        ' is not left open between pages.
        Try
        ' The loop ends on an ENDF line or at the end of the file.
        While UCase(s1) <> "ENDF"
            fixedtext = ""
            ' Each line resets the colour to black, so each LINE or BOX starts from black before
            ' GetPenColor is called.
            PenColor = Color.Black
            s1 = oRead.ReadLine
            ' ReadLine returns Nothing at end of file, which ends the page even without an ENDF
            ' line.
            If s1 Is Nothing Then Exit While

            lineitem = 0
            ' Only the first four characters decide the command, compared in upper case, so
            ' 'Text.Title' and 'TEXT.TITLE' behave the same. Coordinate lines start with X and
            ' match none of these, so they are ignored if ever reached here. RECO sets 7, which
            ' has no Case and does nothing.
            If Mid(UCase(s1), 1, 4) = "TEXT" Then lineitem = 1
            If Mid(UCase(s1), 1, 4) = "FIXE" Then lineitem = 2
            If Mid(UCase(s1), 1, 4) = "LINE" Then lineitem = 3
            If Mid(UCase(s1), 1, 4) = "PICT" Then lineitem = 4
            If Mid(UCase(s1), 1, 4) = "FONT" Then lineitem = 5
            If Mid(UCase(s1), 1, 4) = "LIST" Then lineitem = 6
            If Mid(UCase(s1), 1, 4) = "RECO" Then lineitem = 7
            If Mid(UCase(s1), 1, 4) = "ENDF" Then lineitem = 9
            ' BOX is matched on three letters because the keyword is only three characters long.
            If Mid(UCase(s1), 1, 3) = "BOX" Then lineitem = 10
            If Mid(UCase(s1), 1, 4) = "PARA" Then lineitem = 11
            If Mid(UCase(s1), 1, 4) = "EMAI" Then lineitem = 12
            If Mid(UCase(s1), 1, 4) = "WRAP" Then lineitem = 13

            Select Case lineitem

                Case 1
                    ' GetText receives the whole command line in upper case; the text drawn is
                    ' whatever TextItem holds afterwards, at the point given on the next line.
                    Call GetText(UCase(s1))
                    s1 = oRead.ReadLine
                    ' Coordinates are fixed-width: for 'X020Y045', Mid(s1, 2, 3) gives 020 and
                    ' Mid(s1, 6, 3) gives 045, so X=20 and Y=45. Val yields 0 for non-numeric
                    ' text.
                    X = Val(Mid(s1, 2, 3))
                    Y = Val(Mid(s1, 6, 3))
                    ev.Graphics.DrawString(TextItem, PrintFont, TextBrush, X * MMF, Y * MMF)

                Case 2
                    ' Replace is case-sensitive here, so only the exact prefix 'FixedText.' is
                    ' removed; 'FixedText.Total $5' becomes 'Total £5' after the next line.
                    fixedtext = Replace(s1, "FixedText.", "")
                    fixedtext = Replace(fixedtext, "$", "£")
                    s1 = oRead.ReadLine
                    X = Val(Mid(s1, 2, 3))
                    Y = Val(Mid(s1, 6, 3))
                    ev.Graphics.DrawString(fixedtext, PrintFont, TextBrush, X * MMF, Y * MMF)


                Case 3
                    ' Line width comes from the parentheses: for 'Line(2)' BracketPos is 5, Mid
                    ' takes up to five characters '2)', the bracket is stripped and PenWidth
                    ' becomes 2.
                    Call GetPenColor(s1)
                    BracketPos = InStr(s1, "(")
                    s1 = Mid(s1, BracketPos + 1, 5)
                    s1 = Replace(s1, ")", "")
                    PenWidth = Val(s1)
                    ' A new Pen is made for each item and disposed right after drawing.
                    GPen = New Pen(PenColor, PenWidth)
                    s1 = oRead.ReadLine
                    X = Val(Mid(s1, 2, 3))
                    Y = Val(Mid(s1, 6, 3))
                    ' For LINE the second coordinate line is the end point, not a size, so W and H
                    ' are passed to DrawLine as absolute coordinates.
                    s1 = oRead.ReadLine
                    W = Val(Mid(s1, 2, 3))
                    H = Val(Mid(s1, 6, 3))
                    ev.Graphics.DrawLine(GPen, X * MMF, Y * MMF, W * MMF, H * MMF)
                    GPen.Dispose()

                Case 4
                    ' Any failure in this block, such as a missing image file, is swallowed, so
                    ' the page prints without that picture.
                    Try
                        ' The image is chosen by keyword. Every test runs, so if a line holds more
                        ' than one keyword, the last matching test wins. LOGO(1) to LOGO(9) map to
                        ' file names held in L1 to L9.
                        If InStr(UCase(s1), "LOGO(1)") <> 0 Then ImagePath = DPXOutputPath & L1
                        If InStr(UCase(s1), "LOGO(2)") <> 0 Then ImagePath = DPXOutputPath & L2
                        If InStr(UCase(s1), "LOGO(3)") <> 0 Then ImagePath = DPXOutputPath & L3
                        If InStr(UCase(s1), "LOGO(4)") <> 0 Then ImagePath = DPXOutputPath & L4
                        If InStr(UCase(s1), "LOGO(5)") <> 0 Then ImagePath = DPXOutputPath & L5
                        If InStr(UCase(s1), "LOGO(6)") <> 0 Then ImagePath = DPXOutputPath & L6
                        If InStr(UCase(s1), "LOGO(7)") <> 0 Then ImagePath = DPXOutputPath & L7
                        If InStr(UCase(s1), "LOGO(8)") <> 0 Then ImagePath = DPXOutputPath & L8
                        If InStr(UCase(s1), "LOGO(9)") <> 0 Then ImagePath = DPXOutputPath & L9

                        ' SIGN(n) and STAMP(n) for n from 1 to 32 map to SignN.jpg and StampN.jpg
                        ' in DPXOutputPath. The closing parenthesis in the test keeps SIGN(1) from
                        ' matching SIGN(10).
                        For I As Integer = 1 To 32
                            If InStr(UCase(s1), "SIGN(" & I & ")") <> 0 Then ImagePath = DPXOutputPath & "Sign" & I & ".jpg"
                            If InStr(UCase(s1), "STAMP(" & I & ")") <> 0 Then ImagePath = DPXOutputPath & "Stamp" & I & ".jpg"
                        Next

                        ' Or combines the two InStr positions bitwise; since positions are zero or
                        ' positive, the result is non-zero exactly when either keyword is present.
                        If (InStr(UCase(s1), "USERSIGN") Or InStr(UCase(s1), "USERSTAMP")) <> 0 Then
                            ' The user signature path is built from ServerPath, the fixed
                            ' Shared\ObmeRen\Output folder and the text in txtSign. Every
                            ' backslash, including any in the typed name, becomes the platform
                            ' separator. An empty box leaves ImagePath empty, so nothing is drawn.
                            If txtSign.Text <> "" Then
                                If InStr(UCase(s1), "USERSIGN") <> 0 Then ImagePath = Replace(ServerPath & "Shared\ObmeRen\Output" & txtSign.Text, "\", IO.Path.DirectorySeparatorChar)
                            Else
                                If InStr(UCase(s1), "USERSIGN") <> 0 Then ImagePath = ""
                            End If

                            If txtStamp.Text <> "" Then
                                If InStr(UCase(s1), "USERSTAMP") <> 0 Then ImagePath = Replace(ServerPath & "Shared\ObmeRen\Output" & txtStamp.Text, "\", IO.Path.DirectorySeparatorChar)
                            Else
                                If InStr(UCase(s1), "USERSTAMP") <> 0 Then ImagePath = ""
                            End If
                        End If

                        ' The first coordinate line is the top-left corner and the second gives
                        ' width and height, both in template units.
                        s1 = oRead.ReadLine
                        X = Val(Mid(s1, 2, 3))
                        Y = Val(Mid(s1, 6, 3))
                        s1 = oRead.ReadLine
                        W = Val(Mid(s1, 2, 3))
                        H = Val(Mid(s1, 6, 3))

                        ' With AspectRatio set, the image is opened once just to read its size,
                        ' and the height is recomputed from the width. A 400 by 200 image with
                        ' W=60 gives Ratio 2 and H=30, so the template height is ignored.
                        If AspectRatio = True Then
                            Dim image1 As Image = Image.FromFile(ImagePath)
                            Dim iw As Integer = image1.Width
                            Dim ih As Integer = image1.Height
                            image1.Dispose()
                            Dim Ratio As Double = iw / ih
                            H = W / Ratio
                        End If

                        ' An empty path skips drawing; the Using block releases the image file
                        ' once it has been drawn.
                        If ImagePath <> "" Then
                            Using img As Image = Image.FromFile(ImagePath)
                                ev.Graphics.DrawImage(img, X * MMF, Y * MMF, W * MMF, H * MMF)
                            End Using
                        End If
                    Catch
                    End Try

                Case 5
                    ' Font size comes from the parentheses as with LINE: 'Font(12)' gives TextSize
                    ' 12. The next line is the font family name, and the one after it is a bold
                    ' flag; any line containing TRUE selects bold.
                    Call GetTextBrush(s1)
                    BracketPos = InStr(s1, "(")
                    s1 = Mid(s1, BracketPos + 1, 5)
                    s1 = Replace(s1, ")", "")
                    TextSize = Val(s1)
                    s1 = oRead.ReadLine
                    TextFont = s1
                    s1 = oRead.ReadLine
                    ' If the Font cannot be built, the exception is swallowed and PrintFont keeps
                    ' its previous value, so the text that follows uses the earlier font.
                    Try
                        If InStr(UCase(s1), "TRUE") <> 0 Then
                            PrintFont = New Font(TextFont, TextSize, FontStyle.Bold, GraphicsUnit.Point)
                        Else
                            PrintFont = New Font(TextFont, TextSize, FontStyle.Regular, GraphicsUnit.Point)
                        End If
                    Catch ex As Exception
                    End Try


                Case 6
                    ' =========================================================================================================
                    ' List Block ================================================================================================
                    ' =========================================================================================================
                    ListText = UCase(s1)
                    ' Parses names such as 'List.PartNo[5]': the bracketed number becomes NextRow,
                    ' and removing '[5]', 'LIST' and the dots from the upper-case copy leaves the
                    ' key 'PARTNO' for the Select below.
                    BracketPos = InStr(s1, "[")
                    s1 = Mid(s1, BracketPos + 1, 5)
                    s1 = Replace(s1, "]", "")
                    ListText = Replace(ListText, "[" & s1 & "]", "")
                    NextRow = Val(s1)
                    ListText = Replace(ListText, "LIST", "")
                    ListText = Replace(ListText, ".", "")
                    ListText = Trim(ListText)

                    ' The coordinate line gives the position of the first entry; each later entry
                    ' moves down by NextRow.
                    s1 = oRead.ReadLine
                    X = Val(Mid(s1, 2, 3))
                    Y = Val(Mid(s1, 6, 3))

                    ' Filling starts at index 1 and index 0 is never used, so the array is sized to
                    ' hold one entry for every grid row.
                    Dim ListArray(dgvBatches.Rows.Count) As String
                    ListCount = 0

                    ' Each key fills ListArray from one or more dgvBatches columns, in grid order,
                    ' taking only rows whose first cell is greater than zero. A key not listed
                    ' leaves ListCount at 0.
                    Select Case ListText

                        Case "ITEMNO"
                            For r As Integer = 0 To dgvBatches.Rows.Count - 1
                                ' ITEMNO tests for exactly 1 rather than greater than zero, and
                                ' stores the running count, giving item numbers 1, 2, 3 for the
                                ' selected rows.
                                If dgvBatches.Rows(r).Cells(0).Value = 1 Then
                                    ListCount = ListCount + 1
                                    ListArray(ListCount) = ListCount
                                End If
                            Next

                        Case "MYADDRESS"
                            ' The address keys draw immediately, one non-empty line of the seven
                            ' per step, and add nothing to ListArray. ListCount stays 0, so paging
                            ' treats them like an empty list.
                            For I As Integer = 1 To 7
                                If ThisCompany(I) <> "" Then
                                    ev.Graphics.DrawString(ThisCompany(I), PrintFont, TextBrush, X * MMF, Y * MMF)
                                    Y = Y + NextRow
                                End If
                            Next

                        Case "COMPANYADDRESS"
                            For I As Integer = 1 To 7
                                If CustomerAddress(I) <> "" Then
                                    ev.Graphics.DrawString(CustomerAddress(I), PrintFont, TextBrush, X * MMF, Y * MMF)
                                    Y = Y + NextRow
                                End If
                            Next

                        Case "BATCHIDNO"
                            ' ColumnNo selects the grid column; the single-column keys below
                            ' follow the same pattern, each with its own column.
                            ColumnNo = 2
                            For r As Integer = 0 To dgvBatches.Rows.Count - 1
                                If dgvBatches.Rows(r).Cells(0).Value > 0 Then
                                    ListCount = ListCount + 1
                                    ListArray(ListCount) = dgvBatches.Rows(r).Cells(ColumnNo).Value + ""
                                End If
                            Next

                        Case "BATCHDATE"
                            ColumnNo = 3
                            For r As Integer = 0 To dgvBatches.Rows.Count - 1
                                If dgvBatches.Rows(r).Cells(0).Value > 0 Then
                                    ListCount = ListCount + 1
                                    ListArray(ListCount) = dgvBatches.Rows(r).Cells(ColumnNo).Value + ""
                                End If
                            Next

                        Case "QTY"
                            ColumnNo = 4
                            For r As Integer = 0 To dgvBatches.Rows.Count - 1
                                If dgvBatches.Rows(r).Cells(0).Value > 0 Then
                                    ListCount = ListCount + 1
                                    ListArray(ListCount) = dgvBatches.Rows(r).Cells(ColumnNo).Value
                                End If
                            Next

                        Case "UNITS"
                            ColumnNo = 5
                            For r As Integer = 0 To dgvBatches.Rows.Count - 1
                                If dgvBatches.Rows(r).Cells(0).Value > 0 Then
                                    ListCount = ListCount + 1
                                    ListArray(ListCount) = dgvBatches.Rows(r).Cells(ColumnNo).Value + ""
                                End If
                            Next

                        Case "QTYUNITS"
                            ColumnNo = 4
                            For r As Integer = 0 To dgvBatches.Rows.Count - 1
                                If dgvBatches.Rows(r).Cells(0).Value > 0 Then
                                    ListCount = ListCount + 1
                                    ' Quantity and units from columns 4 and 5 are joined with a
                                    ' space.
                                    ListArray(ListCount) = dgvBatches.Rows(r).Cells(ColumnNo).Value & " " & dgvBatches.Rows(r).Cells(ColumnNo + 1).Value + ""
                                End If
                            Next

                        Case "PARTNO"
                            ColumnNo = 6
                            For r As Integer = 0 To dgvBatches.Rows.Count - 1
                                If dgvBatches.Rows(r).Cells(0).Value > 0 Then
                                    ListCount = ListCount + 1
                                    ListArray(ListCount) = dgvBatches.Rows(r).Cells(ColumnNo).Value + ""
                                End If
                            Next

                        Case "PARTNAME"
                            ColumnNo = 7
                            For r As Integer = 0 To dgvBatches.Rows.Count - 1
                                If dgvBatches.Rows(r).Cells(0).Value > 0 Then
                                    ListCount = ListCount + 1
                                    ListArray(ListCount) = dgvBatches.Rows(r).Cells(ColumnNo).Value + ""
                                End If
                            Next

                        Case "PARTS"
                            ColumnNo = 6
                            For r As Integer = 0 To dgvBatches.Rows.Count - 1
                                If dgvBatches.Rows(r).Cells(0).Value > 0 Then
                                    ListCount = ListCount + 1
                                    ListArray(ListCount) = dgvBatches.Rows(r).Cells(ColumnNo).Value & " " & dgvBatches.Rows(r).Cells(ColumnNo + 1).Value + ""
                                End If
                            Next

                        Case "FULLPARTS"
                            ColumnNo = 6
                            For r As Integer = 0 To dgvBatches.Rows.Count - 1
                                If dgvBatches.Rows(r).Cells(0).Value > 0 Then
                                    ListCount = ListCount + 1
                                    ' + binds tighter than &, so the entry is column 6, a space,
                                    ' column 7 plus a space, then column 26.
                                    ListArray(ListCount) = dgvBatches.Rows(r).Cells(ColumnNo).Value & " " & dgvBatches.Rows(r).Cells(ColumnNo + 1).Value + " " & dgvBatches.Rows(r).Cells(26).Value + ""
                                End If
                            Next

                        Case "PARTNOISSNAME"
                            ColumnNo = 6
                            For r As Integer = 0 To dgvBatches.Rows.Count - 1
                                If dgvBatches.Rows(r).Cells(0).Value > 0 Then
                                    ListCount = ListCount + 1
                                    ' Uses the same three columns as FULLPARTS, with column 26
                                    ' placed between the part number and the name.
                                    ListArray(ListCount) = dgvBatches.Rows(r).Cells(ColumnNo).Value & " " & dgvBatches.Rows(r).Cells(26).Value + " " & dgvBatches.Rows(r).Cells(ColumnNo + 1).Value + ""
                                End If
                            Next

                        ' Several spellings share one case; each prints column 26 alone.
                        Case "JOB_PART_ISS", "JOBPARTISS", "PARTISS", "PART_ISS"
                            For r As Integer = 0 To dgvBatches.Rows.Count - 1
                                If dgvBatches.Rows(r).Cells(0).Value > 0 Then
                                    ListCount = ListCount + 1
                                    ListArray(ListCount) = dgvBatches.Rows(r).Cells(26).Value + ""
                                End If
                            Next

                        Case "ADVICEINFO"
                            For r As Integer = 0 To dgvBatches.Rows.Count - 1
                                If dgvBatches.Rows(r).Cells(0).Value > 0 Then
                                    ListCount = ListCount + 1
                                    ListArray(ListCount) = dgvBatches.Rows(r).Cells(27).Value + ""
                                End If
                            Next

                        ' All three keys print column 28.
                        Case "STATUS", "CONCESSION", "DEVIATION"
                            ColumnNo = 6
                            For r As Integer = 0 To dgvBatches.Rows.Count - 1
                                If dgvBatches.Rows(r).Cells(0).Value > 0 Then
                                    ListCount = ListCount + 1
                                    ListArray(ListCount) = dgvBatches.Rows(r).Cells(28).Value + ""
                                End If
                            Next

                        Case "MJC"
                            ColumnNo = 8
                            For r As Integer = 0 To dgvBatches.Rows.Count - 1
                                If dgvBatches.Rows(r).Cells(0).Value > 0 Then
                                    ListCount = ListCount + 1
                                    ListArray(ListCount) = dgvBatches.Rows(r).Cells(ColumnNo).Value + ""
                                End If
                            Next
                        ' ORDERNO and the single-column keys that follow read columns 9 to 23, one
                        ' column per key.
                        Case "ORDERNO"
                            ColumnNo = 9
                            For r As Integer = 0 To dgvBatches.Rows.Count - 1
                                If dgvBatches.Rows(r).Cells(0).Value > 0 Then
                                    ListCount = ListCount + 1
                                    ListArray(ListCount) = dgvBatches.Rows(r).Cells(ColumnNo).Value + ""
                                End If
                            Next
                        Case "BATCHNO"
                            ColumnNo = 10
                            For r As Integer = 0 To dgvBatches.Rows.Count - 1
                                If dgvBatches.Rows(r).Cells(0).Value > 0 Then
                                    ListCount = ListCount + 1
                                    ListArray(ListCount) = dgvBatches.Rows(r).Cells(ColumnNo).Value + ""
                                End If
                            Next
                        Case "SERIALNO"
                            ColumnNo = 11
                            For r As Integer = 0 To dgvBatches.Rows.Count - 1
                                If dgvBatches.Rows(r).Cells(0).Value > 0 Then
                                    ListCount = ListCount + 1
                                    ListArray(ListCount) = dgvBatches.Rows(r).Cells(ColumnNo).Value + ""
                                End If
                            Next
                        Case "RELEASENO"
                            ColumnNo = 12
                            For r As Integer = 0 To dgvBatches.Rows.Count - 1
                                If dgvBatches.Rows(r).Cells(0).Value > 0 Then
                                    ListCount = ListCount + 1
                                    ListArray(ListCount) = dgvBatches.Rows(r).Cells(ColumnNo).Value + ""
                                End If
                            Next
                        Case "FINISHNAME"
                            ColumnNo = 13
                            For r As Integer = 0 To dgvBatches.Rows.Count - 1
                                If dgvBatches.Rows(r).Cells(0).Value > 0 Then
                                    ListCount = ListCount + 1
                                    ListArray(ListCount) = dgvBatches.Rows(r).Cells(ColumnNo).Value + ""
                                End If
                            Next
                        Case "FINISHDESC"

                            ColumnNo = 14
                            For r As Integer = 0 To dgvBatches.Rows.Count - 1
                                If dgvBatches.Rows(r).Cells(0).Value > 0 Then
                                    ListCount = ListCount + 1
                                    ListArray(ListCount) = dgvBatches.Rows(r).Cells(ColumnNo).Value + ""
                                End If
                            Next
                        ' FINISH joins the finish name and description from columns 13 and 14.
                        Case "FINISH"
                            ColumnNo = 13
                            For r As Integer = 0 To dgvBatches.Rows.Count - 1
                                If dgvBatches.Rows(r).Cells(0).Value > 0 Then
                                    ListCount = ListCount + 1
                                    ListArray(ListCount) = dgvBatches.Rows(r).Cells(ColumnNo).Value & " " & dgvBatches.Rows(r).Cells(ColumnNo + 1).Value + ""
                                End If
                            Next
                        Case "SPECIFICATION"
                            ColumnNo = 15
                            For r As Integer = 0 To dgvBatches.Rows.Count - 1
                                If dgvBatches.Rows(r).Cells(0).Value > 0 Then
                                    ListCount = ListCount + 1
                                    ListArray(ListCount) = dgvBatches.Rows(r).Cells(ColumnNo).Value + ""
                                End If
                            Next
                        Case "BATCHINFO"
                            ColumnNo = 16
                            For r As Integer = 0 To dgvBatches.Rows.Count - 1
                                If dgvBatches.Rows(r).Cells(0).Value > 0 Then
                                    ListCount = ListCount + 1
                                    ListArray(ListCount) = dgvBatches.Rows(r).Cells(ColumnNo).Value + ""
                                End If
                            Next
                        Case "BATCHNOTE"
                            ColumnNo = 17
                            For r As Integer = 0 To dgvBatches.Rows.Count - 1
                                If dgvBatches.Rows(r).Cells(0).Value > 0 Then
                                    ListCount = ListCount + 1
                                    ListArray(ListCount) = dgvBatches.Rows(r).Cells(ColumnNo).Value + ""
                                End If
                            Next
                        Case "LINE1"
                            ColumnNo = 18
                            For r As Integer = 0 To dgvBatches.Rows.Count - 1
                                If dgvBatches.Rows(r).Cells(0).Value > 0 Then
                                    ListCount = ListCount + 1
                                    ListArray(ListCount) = dgvBatches.Rows(r).Cells(ColumnNo).Value + ""
                                End If
                            Next
                        Case "LINE2"
                            ColumnNo = 19
                            For r As Integer = 0 To dgvBatches.Rows.Count - 1
                                If dgvBatches.Rows(r).Cells(0).Value > 0 Then
                                    ListCount = ListCount + 1
                                    ListArray(ListCount) = dgvBatches.Rows(r).Cells(ColumnNo).Value + ""
                                End If
                            Next
                        Case "LINE3"
                            ColumnNo = 20
                            For r As Integer = 0 To dgvBatches.Rows.Count - 1
                                If dgvBatches.Rows(r).Cells(0).Value > 0 Then
                                    ListCount = ListCount + 1
                                    ListArray(ListCount) = dgvBatches.Rows(r).Cells(ColumnNo).Value + ""
                                End If
                            Next
                        Case "LINE4"
                            ColumnNo = 21
                            For r As Integer = 0 To dgvBatches.Rows.Count - 1
                                If dgvBatches.Rows(r).Cells(0).Value > 0 Then
                                    ListCount = ListCount + 1
                                    ListArray(ListCount) = dgvBatches.Rows(r).Cells(ColumnNo).Value + ""
                                End If
                            Next
                        Case "LINE5"
                            ColumnNo = 22
                            For r As Integer = 0 To dgvBatches.Rows.Count - 1
                                If dgvBatches.Rows(r).Cells(0).Value > 0 Then
                                    ListCount = ListCount + 1
                                    ListArray(ListCount) = dgvBatches.Rows(r).Cells(ColumnNo).Value + ""
                                End If
                            Next
                        Case "LINE6"
                            ColumnNo = 23
                            For r As Integer = 0 To dgvBatches.Rows.Count - 1
                                If dgvBatches.Rows(r).Cells(0).Value > 0 Then
                                    ListCount = ListCount + 1
                                    ListArray(ListCount) = dgvBatches.Rows(r).Cells(ColumnNo).Value + ""
                                End If
                            Next

                        Case "DEL"
                            For r As Integer = 0 To dgvBatches.Rows.Count - 1
                                If dgvBatches.Rows(r).Cells(0).Value > 0 Then
                                    ListCount = ListCount + 1
                                    ' A delivery value of NO still takes a numbered slot but
                                    ' prints blank, so this list stays row-aligned with the other
                                    ' lists drawn on the same page.
                                    If dgvBatches.Rows(r).Cells(25).Value + "" = "NO" Then
                                        ListArray(ListCount) = ""
                                    Else
                                        ListArray(ListCount) = dgvBatches.Rows(r).Cells(25).Value + ""
                                    End If
                                End If
                            Next
                        Case "DELIVERYNO", "DELNO"
                            For r As Integer = 0 To dgvBatches.Rows.Count - 1
                                If dgvBatches.Rows(r).Cells(0).Value > 0 Then
                                    ListCount = ListCount + 1
                                    If dgvBatches.Rows(r).Cells(25).Value.ToString() = "NO" Then
                                        ListArray(ListCount) = ""
                                    Else
                                        ' DELIVERYNO/DELNO and DELIVERY differ only in the label
                                        ' placed before column 25.
                                        ListArray(ListCount) = "Delivery No.: " & dgvBatches.Rows(r).Cells(25).Value.ToString()
                                    End If
                                End If
                            Next
                        Case "DELIVERY"
                            For r As Integer = 0 To dgvBatches.Rows.Count - 1
                                If dgvBatches.Rows(r).Cells(0).Value > 0 Then
                                    ListCount = ListCount + 1
                                    If dgvBatches.Rows(r).Cells(25).Value.ToString() = "NO" Then
                                        ListArray(ListCount) = ""
                                    Else
                                        ListArray(ListCount) = "Delivery: " & dgvBatches.Rows(r).Cells(25).Value.ToString()
                                    End If
                                End If
                            Next


                        Case "NOTES"
                            ' NOTES reads column 11, the same column as SERIALNO.
                            ColumnNo = 11
                            For r As Integer = 0 To dgvBatches.Rows.Count - 1
                                If dgvBatches.Rows(r).Cells(0).Value > 0 Then
                                    ListCount = ListCount + 1
                                    ListArray(ListCount) = dgvBatches.Rows(r).Cells(ColumnNo).Value + ""
                                End If
                            Next
                    End Select

                    If ListCount > 0 Then
                        ' ListFinish is form-level, so this clamp persists for later LIST items on
                        ' the page and for the paging step below. With RecordMax 10 and 23
                        ' selected rows, page 3 has ListStart 21 and ListFinish 30, clamped to 23,
                        ' so rows 21 to 23 are drawn.
                        If ListFinish > ListCount Then ListFinish = ListCount

                        For z As Short = ListStart To ListFinish
                            ev.Graphics.DrawString(ListArray(z), PrintFont, TextBrush, X * MMF, Y * MMF)
                            Y = Y + NextRow
                        Next
                    Else
                        ' An empty or address-only list sets ListCount beyond the window: with
                        ' ListFinish 10 and RecordMax 10, it becomes 20.
                        ListCount = ListFinish + RecordMax
                    End If

                Case 10
                    ' BOX reads its width and colour like LINE, but its second coordinate line is
                    ' a width and height for DrawRectangle rather than an end point.
                    Call GetPenColor(s1)
                    BracketPos = InStr(s1, "(")
                    s1 = Mid(s1, BracketPos + 1, 5)
                    s1 = Replace(s1, ")", "")
                    PenWidth = Val(s1)
                    GPen = New Pen(PenColor, PenWidth)
                    s1 = oRead.ReadLine
                    X = Val(Mid(s1, 2, 3))
                    Y = Val(Mid(s1, 6, 3))
                    s1 = oRead.ReadLine
                    W = Val(Mid(s1, 2, 3))
                    H = Val(Mid(s1, 6, 3))
                    ev.Graphics.DrawRectangle(GPen, X * MMF, Y * MMF, W * MMF, H * MMF)
                    GPen.Dispose()

                Case 11
                    fixedtext = ""
                    ' PARA collects every following line as text until it meets a coordinate line,
                    ' recognised by X in column 1 and Y in column 5; that line then supplies the
                    ' position. The PARA line itself fails the test, so the loop always reads at
                    ' least once.
                    While Not (Mid(UCase(s1), 1, 1) = "X" And Mid(UCase(s1), 5, 1) = "Y")
                        s1 = oRead.ReadLine
                        If s1 Is Nothing OrElse (Mid(UCase(s1), 1, 1) = "X" And Mid(UCase(s1), 5, 1) = "Y") Then Exit While
                        ' Each collected line ends with CRLF, so DrawString breaks the block at
                        ' the same places as the template.
                        fixedtext = fixedtext & s1 & vbCrLf
                    End While

                    X = Val(Mid(s1, 2, 3))
                    Y = Val(Mid(s1, 6, 3))
                    ev.Graphics.DrawString(fixedtext, PrintFont, TextBrush, X * MMF, Y * MMF)

                Case 12
                    ' EMAI draws nothing. It gathers the lines up to one starting with /\ into the
                    ' form-level EmailBody, replacing any earlier body, and the marker line itself
                    ' is consumed but not kept.
                    EmailBody = ""
                    While Mid(UCase(s1), 1, 2) <> "/\"
                        s1 = oRead.ReadLine
                        If s1 Is Nothing OrElse Mid(UCase(s1), 1, 2) = "/\" Then Exit While
                        EmailBody = EmailBody & s1 & vbCrLf
                    End While

                Case 13
                    Dim PrintHeight As Short = 0
                    Dim PrintWidth As Short = 0
                    ' Word trimming with LineLimit makes DrawString show only the whole lines that
                    ' fit the rectangle, cut at a word boundary.
                    Dim sf As New StringFormat
                    sf.Trimming = StringTrimming.Word
                    sf.FormatFlags = StringFormatFlags.LineLimit

                    Call GetText(UCase(s1))
                    s1 = oRead.ReadLine
                    X = Val(Mid(s1, 2, 3))
                    Y = Val(Mid(s1, 6, 3))
                    ' The second line holds the box width and height instead of a point.
                    s1 = oRead.ReadLine
                    PrintWidth = Val(Mid(s1, 2, 3))
                    PrintHeight = Val(Mid(s1, 6, 3))
                    ' Only WRAP shifts X by PDFOffset; with X=10 and PDFOffset 2, the box starts
                    ' at 12 * 3.95 = 47.4 page units.
                    X = X + PDFOffset
                    Dim rf As New RectangleF((X * MMF), ((Y) * MMF), ((PrintWidth) * MMF), ((PrintHeight) * MMF))
                    ev.Graphics.DrawString(TextItem, PrintFont, TextBrush, rf, sf)

                Case 9
                    ' ENDF ends reading; anything after it in the template is ignored.
                    Exit While

            End Select

        End While

        Finally
        ' Runs after ENDF, at end of file, or after an exception from drawing.
        oRead.Close()
        oRead.Dispose()
        End Try

        ' On the last page, the window resets to the first RecordMax rows and Page goes back to 1,
        ' ready for the next print run. Otherwise the window moves on by RecordMax, and
        ' HasMorePages makes the print engine raise PrintPage again. With RecordMax 10, page 1
        ' shows rows 1 to 10 and page 2 shows rows 11 to 20.
        If Page = Pages Then
            ev.HasMorePages = False
            Page = 1
            ListStart = 1
            ListFinish = RecordMax
        Else
            ev.HasMorePages = True
            Page = Page + 1
            ListStart = ListFinish + 1
            ListFinish = ListFinish + RecordMax
            ' ListCount here is whatever the last LIST item on this page left behind. That is
            ' ListFinish + RecordMax if the item collected no rows, so no clamp happens then.
            If ListFinish > ListCount Then ListFinish = ListCount
        End If
    End Sub
End Class
