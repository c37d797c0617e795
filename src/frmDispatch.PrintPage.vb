' Prints one page of a delivery or subcontract note by reading a plain-text layout file and
' drawing each command in it onto the print page. PrintStuff picks the layout file from the form's
' state and then loops over its lines. Each keyword line (TEXT, FIXE, LINE, PICT, FONT, LIST, BOX,
' PARA, EMAI, WRAP, ENDF) is followed by its own data lines, which the same pass reads. The
' current font, text brush and pen colour carry over from one command to the next, so a FONT line
' affects all text drawn after it. LIST commands take the ticked rows of dgvBatches and print only
' the window ListStart..ListFinish. When the layout ends, Page, ListStart and ListFinish are moved
' on so the next PrintPage call prints the next block of rows, or they are reset on the last page.
Imports System.Diagnostics.Eventing.Reader
Imports System.Drawing.Printing
Imports System.IO
Imports ADODB
Imports Newtonsoft.Json
Imports Shell32
Imports System.Drawing.Text

Partial Public Class frmDispatch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' PrintPage handler that runs once for each page. It reads and updates the form-level fields
    ''' Page, Pages, ListStart, ListFinish and RecordMax, which carry the paging state from one call
    ''' to the next, and reads the whole layout file again on every page.
    ''' </summary>
    Private Sub PrintStuff(ByVal sender As Object, ByVal ev As System.Drawing.Printing.PrintPageEventArgs)
        Dim line As String = ""
        ' Command code set from the line prefix: 1 TEXT, 2 FIXE, 3 LINE, 4 PICT, 5 FONT, 6 LIST, 7
        ' RECO, 9 ENDF, 10 BOX, 11 PARA, 12 EMAI, 13 WRAP, 0 anything else.
        Dim LineType As Int16 = 0
        Dim strText As String = ""
        Dim TextKey As String = ""
        Dim FIValue As String = ""
        Dim sX As Integer = 0
        Dim sY As Integer = 0
        Dim eX As Integer = 0
        Dim eY As Integer = 0
        Dim BracketPos As Int16 = 0
        ' Vertical step in layout units that LIST output adds to sY after each entry, taken from
        ' the square brackets of the LIST line.
        Dim ListRowStep As Int16 = 0
        ' Every layout coordinate, width and height is multiplied by this factor just before
        ' drawing. Row steps are added to sY before scaling, so a ListRowStep of 5 moves each list
        ' row down by 19.75 drawing units.
        Dim CentimetreCoefficient As Single = 3.95
        Dim FontSize As Int16 = 10
        Dim Fontname As String = "Arial"
        ' Default font, 10-point bold Arial, used until a FONT command replaces it.
        Dim F As Font = New Font(Fontname, FontSize, FontStyle.Bold, GraphicsUnit.Point)
        Dim MyPen As Pen
        Dim PenWidth As Single = 1
        Dim ThisImage As String = ""
        ' Holds the number of ticked grid rows found by the most recent LIST command. After the
        ' layout ends it is used to clamp ListFinish for the next page.
        Dim Pos As Int16 = 0

        ' The subcontract layout is chosen first, when the checkbox is ticked or SCDN is positive
        ' and its file exists. Next comes the customer-specific layout, when the upper-cased
        ' customer name contains the keyword and its file exists. Otherwise the default delivery
        ' note is used, and its existence is not checked before it is opened. DocumentType is a
        ' form-level field and keeps this value after the call.
        If (chkSubCon.Checked = True Or SCDN > 0) And File.Exists(DPXOutputPath + "SubConNote.dXof") Then
            DocumentType = "SubConNote.dXof"
        ElseIf InStr(UCase(txtCustomer.Text), "JALLETOR") And File.Exists(DPXOutputPath + "JalletorDelNote.dXof") Then
            DocumentType = "JalletorDelNote.dXof"
            ' Printer settings are fetched only when the customer-specific layout is chosen.
            GetPrinterSettings()
        Else
            DocumentType = "DeliveryNote.dXof"
        End If
        ' The reader is opened before the Try, so the Finally block always has a reader to
        ' dispose. If opening the file fails, the exception leaves the method before any drawing
        ' is done.
        Dim sr As New StreamReader(DPXOutputPath + DocumentType)
        Try
        ' While tsmDBStatus is visible, picSample's image is drawn first, at 10,80 with size
        ' 180x190 in layout units (39.5,316 and 711x750.5 after scaling). Every later layout item
        ' is drawn over it. Any failure to draw it is ignored, so the page still prints.
        If mdiValdavia.tsmDBStatus.Visible Then
            Try
                ev.Graphics.DrawImage(mdiValdavia.picSample.Image, 10 * CentimetreCoefficient, 80 * CentimetreCoefficient, 180 * CentimetreCoefficient, 190 * CentimetreCoefficient)
            Catch
            End Try
        End If
        ' Each pass handles one command line. The data lines after it are read inside the matching
        ' Case, so the stream is always positioned at the next command when the pass ends. The
        ' loop also ends when ReadLine returns Nothing at end of file.
        Do While True
            FIValue = ""
            TextKey = ""
            ' PenColor is a form-level field. It is set to black at the start of every command,
            ' before GetPenColor reads the LINE or BOX line.
            PenColor = Color.Black
            line = sr.ReadLine()
            If line Is Nothing Then Exit Do
            LineType = 0
            ' Only the first four characters (three for BOX) are compared, case-insensitively, so
            ' "Text.Customer" and "TEXT.CUSTOMER" both give code 1. Lines that match no prefix
            ' keep code 0. They, and RECO lines (code 7), reach no Case and are skipped.
            If Mid(UCase(line), 1, 4) = "TEXT" Then LineType = 1
            If Mid(UCase(line), 1, 4) = "FIXE" Then LineType = 2
            If Mid(UCase(line), 1, 4) = "LINE" Then LineType = 3
            If Mid(UCase(line), 1, 4) = "PICT" Then LineType = 4
            If Mid(UCase(line), 1, 4) = "FONT" Then LineType = 5
            If Mid(UCase(line), 1, 4) = "LIST" Then LineType = 6
            If Mid(UCase(line), 1, 4) = "RECO" Then LineType = 7
            If Mid(UCase(line), 1, 4) = "ENDF" Then LineType = 9
            If Mid(UCase(line), 1, 3) = "BOX" Then LineType = 10
            If Mid(UCase(line), 1, 4) = "PARA" Then LineType = 11
            If Mid(UCase(line), 1, 4) = "EMAI" Then LineType = 12
            If Mid(UCase(line), 1, 4) = "WRAP" Then LineType = 13
            Select Case True
                Case LineType = 1
                    TextKey = UCase(line)
                    ' The whole upper-cased command line is passed as the key, so everything after
                    ' the TEXT prefix selects what GetText puts in TextItem.
                    GetText(TextKey)
                    line = sr.ReadLine
                    ' A coordinate line reads like "X050Y120". Three digits are taken from
                    ' positions 2-4 and 6-8, and each is scaled by CentimetreCoefficient, so X050 becomes
                    ' 197.5.
                    sX = Val(Mid(line, 2, 3))
                    ' Val returns 0 for a field that is blank or not numeric, so a malformed
                    ' coordinate places the item at the page edge and does not raise an error.
                    sY = Val(Mid(line, 6, 3))
                    ' The text printed is whatever TextItem holds after GetText(TextKey).
                    ev.Graphics.DrawString(TextItem, F, TextBrush, sX * CentimetreCoefficient, sY * CentimetreCoefficient)
                Case LineType = 2
                    ' The "FixedText." prefix is removed only in that exact case, because Replace
                    ' compares binary by default. Every "$" becomes "£", so "FixedText.Total $"
                    ' prints "Total £".
                    FIValue = Replace(line, "FixedText.", "")
                    FIValue = Replace(FIValue, "$", "£")
                    line = sr.ReadLine
                    sX = Val(Mid(line, 2, 3))
                    sY = Val(Mid(line, 6, 3))
                    ev.Graphics.DrawString(FIValue, F, TextBrush, sX * CentimetreCoefficient, sY * CentimetreCoefficient)

                Case LineType = 3
                    ' LINE takes its pen width from up to five characters after "(": "LINE(2.5)"
                    ' gives "2.5)", then "2.5", then a width of 2.5. Without a "(" the first five
                    ' characters of the line are used, and Val makes the width 0. The two
                    ' coordinate lines that follow are the start and end points.
                    GetPenColor(line)
                    BracketPos = InStr(line, "(")
                    line = Mid(line, BracketPos + 1, 5)
                    line = Replace(line, ")", "")
                    PenWidth = Val(line)
                    MyPen = New Pen(PenColor, PenWidth)
                    line = sr.ReadLine
                    sX = Val(Mid(line, 2, 3))
                    sY = Val(Mid(line, 6, 3))
                    line = sr.ReadLine
                    eX = Val(Mid(line, 2, 3))
                    eY = Val(Mid(line, 6, 3))
                    ' Both points are absolute. X010Y020 then X100Y020 draws a horizontal line
                    ' from 39.5,79 to 395,79.
                    ev.Graphics.DrawLine(MyPen, sX * CentimetreCoefficient, sY * CentimetreCoefficient, eX * CentimetreCoefficient, eY * CentimetreCoefficient)


                Case LineType = 4
                    'READ LOGO SOURCE
                    Try
                        ' ThisImage is not cleared between PICT lines. If a line has several tags,
                        ' the last one that matches wins.
                        If InStr(UCase(line), "LOGO(1)") Then ThisImage = DPXOutputPath & L1
                        If InStr(UCase(line), "LOGO(2)") Then ThisImage = DPXOutputPath & L2
                        If InStr(UCase(line), "LOGO(3)") Then ThisImage = DPXOutputPath & L3
                        If InStr(UCase(line), "LOGO(4)") Then ThisImage = DPXOutputPath & L4
                        If InStr(UCase(line), "LOGO(5)") Then ThisImage = DPXOutputPath & L5
                        If InStr(UCase(line), "LOGO(6)") Then ThisImage = DPXOutputPath & L6
                        If InStr(UCase(line), "LOGO(7)") Then ThisImage = DPXOutputPath & L7
                        If InStr(UCase(line), "LOGO(8)") Then ThisImage = DPXOutputPath & L8
                        If InStr(UCase(line), "LOGO(9)") Then ThisImage = DPXOutputPath & L9
                        ' SIGN(n) and STAMP(n) for n from 1 to 32 load Sign<n>.jpg or
                        ' Stamp<n>.jpg. The closing bracket is part of the search, so "SIGN(1)"
                        ' does not match inside "SIGN(12)".
                        For i = 1 To 32
                            If InStr(UCase(line), "SIGN(" & i & ")") Then ThisImage = DPXOutputPath & "Sign" & i & ".jpg"
                            If InStr(UCase(line), "STAMP(" & i & ")") Then ThisImage = DPXOutputPath & "Stamp" & i & ".jpg"
                        Next
                        ' The two coordinate lines are read before any image is loaded, so a
                        ' missing or unreadable image throws only after they are consumed and the
                        ' next command is still parsed correctly.
                        line = sr.ReadLine
                        sX = Val(Mid(line, 2, 3))
                        sY = Val(Mid(line, 6, 3))
                        line = sr.ReadLine
                        eX = Val(Mid(line, 2, 3))
                        eY = Val(Mid(line, 6, 3))
                        ' With AspectRatio on, the height follows from the given width and the
                        ' image's own proportions. A 300x200 image with width 50 gives Aspect 1.5
                        ' and eY 33.33, stored in the Integer as 33. The image file is opened an
                        ' extra time just to read its size.
                        If AspectRatio = True Then
                            Using im = Image.FromFile(ThisImage)
                            Dim ow As Integer = im.Width
                            Dim ht As Integer = im.Height
                            Dim Aspect As Double = ow / ht
                            eY = eX / Aspect
                            End Using
                        End If
                        Using pic = Image.FromFile(ThisImage)
                            ' For pictures the second pair is a width and a height, not an end
                            ' point. Any failure to load or draw the picture is caught below, and
                            ' the picture is left out.
                            ev.Graphics.DrawImage(pic, sX * CentimetreCoefficient, sY * CentimetreCoefficient, eX * CentimetreCoefficient, eY * CentimetreCoefficient)
                        End Using
                    Catch exc As Exception
                    End Try
                Case LineType = 5
                    ' FONT reads three lines: the command line, whose bracket gives the size and
                    ' from which GetTextBrush sets the text colour; the font name on the next
                    ' line; and a line that makes the font bold when it contains "TRUE". For
                    ' example, "FONT(12)", "Times New Roman", "Bold=True" gives 12-point bold
                    ' Times New Roman.
                    GetTextBrush(line)
                    BracketPos = InStr(line, "(")
                    line = Mid(line, BracketPos + 1, 5)
                    line = Replace(line, ")", "")
                    ' FontSize is Int16, so fractional sizes round. For example, "10.5" becomes
                    ' 10.
                    FontSize = Val(line)
                    line = sr.ReadLine
                    Fontname = line
                    line = sr.ReadLine
                    ' If the font cannot be created, the exception is ignored and the previous
                    ' font F stays in use.
                    Try
                        If InStr(UCase(line), "TRUE") Then
                            F = New Font(Fontname, FontSize, FontStyle.Bold, GraphicsUnit.Point)
                        Else
                            F = New Font(Fontname, FontSize, FontStyle.Regular, GraphicsUnit.Point)
                        End If
                    Catch exc As Exception
                    End Try


                Case LineType = 6
                    ' Parses a line such as "LIST.BATCH[5]". The bracket contents "5" become
                    ' ListRowStep. Removing "[5]", "LIST" and every "." then leaves the field name
                    ' "BATCH".
                    strText = UCase(line)
                    BracketPos = InStr(line, "[")
                    line = Mid(line, BracketPos + 1, 5)
                    line = Replace(line, "]", "")
                    strText = Replace(strText, "[" & line & "]", "")
                    ListRowStep = Val(line)
                    strText = Replace(strText, "LIST", "")
                    strText = Replace(strText, ".", "")
                    strText = Trim(strText)
                    line = sr.ReadLine
                    sX = Val(Mid(line, 2, 3))
                    sY = Val(Mid(line, 6, 3))
                    ' Pos is reset for each LIST command, so every field starts numbering its
                    ' entries from 1.
                    Pos = 0
                    ' Entries go in slots 1 to Pos and slot 0 is unused. The array is sized to hold
                    ' one entry for every grid row.
                    Dim DataArray(dgvBatches.Rows.Count) As String
                    ' Every field case walks the grid in row order and keeps only rows whose
                    ' column 0 equals 1, the ticked rows. DataArray(k) is therefore the k-th
                    ' ticked row for every field, and lists printed side by side line up row for
                    ' row. A field name with no Case leaves Pos at 0.
                    Select Case strText
                        Case "ITEMNO"
                            For rc = 0 To dgvBatches.Rows.Count - 1
                                If dgvBatches.Rows(rc).Cells(0).Value = 1 Then
                                    Pos += 1
                                    ' Gives running item numbers 1, 2, 3 over the ticked rows
                                    ' only, not grid row numbers.
                                    DataArray(Pos) = Pos
                                End If
                            Next
                        Case "BATCH"
                            For rc = 0 To dgvBatches.Rows.Count - 1
                                If dgvBatches.Rows(rc).Cells(0).Value = 1 Then
                                    Pos += 1
                                    DataArray(Pos) = dgvBatches.Rows(rc).Cells(2).Value + ""
                                End If
                            Next
                        Case "DATE"
                            For rc = 0 To dgvBatches.Rows.Count - 1
                                If dgvBatches.Rows(rc).Cells(0).Value = 1 Then
                                    Pos += 1
                                    DataArray(Pos) = dgvBatches.Rows(rc).Cells(3).Value
                                End If
                            Next
                        Case "QTY"
                            For rc = 0 To dgvBatches.Rows.Count - 1
                                If dgvBatches.Rows(rc).Cells(0).Value = 1 Then
                                    Pos += 1
                                    DataArray(Pos) = dgvBatches.Rows(rc).Cells(4).Value
                                End If
                            Next
                        Case "QTYUNITS"
                            For rc = 0 To dgvBatches.Rows.Count - 1
                                If dgvBatches.Rows(rc).Cells(0).Value = 1 Then
                                    Pos += 1
                                    ' Joins the quantity (column 4) and units (column 5) with a
                                    ' space, so 20 and "KG" print as "20 KG".
                                    DataArray(Pos) = dgvBatches.Rows(rc).Cells(4).Value & " " & dgvBatches.Rows(rc).Cells(5).Value
                                End If
                            Next
                        Case "UNITS"
                            For rc = 0 To dgvBatches.Rows.Count - 1
                                If dgvBatches.Rows(rc).Cells(0).Value = 1 Then
                                    Pos += 1
                                    DataArray(Pos) = dgvBatches.Rows(rc).Cells(5).Value + ""
                                End If
                            Next
                        Case "PARTNO"
                            For rc = 0 To dgvBatches.Rows.Count - 1
                                If dgvBatches.Rows(rc).Cells(0).Value = 1 Then
                                    Pos += 1
                                    DataArray(Pos) = dgvBatches.Rows(rc).Cells(6).Value + ""
                                End If
                            Next
                        Case "PARTNAME"
                            For rc = 0 To dgvBatches.Rows.Count - 1
                                If dgvBatches.Rows(rc).Cells(0).Value = 1 Then
                                    Pos += 1
                                    DataArray(Pos) = dgvBatches.Rows(rc).Cells(7).Value + ""
                                End If
                            Next
                        Case "PARTS"
                            For rc = 0 To dgvBatches.Rows.Count - 1
                                If dgvBatches.Rows(rc).Cells(0).Value = 1 Then
                                    Pos += 1
                                    DataArray(Pos) = dgvBatches.Rows(rc).Cells(6).Value & " " & dgvBatches.Rows(rc).Cells(7).Value
                                End If
                            Next
                        Case "FULLPARTS"
                            For rc = 0 To dgvBatches.Rows.Count - 1
                                If dgvBatches.Rows(rc).Cells(0).Value = 1 Then
                                    Pos += 1
                                    DataArray(Pos) = dgvBatches.Rows(rc).Cells(6).Value & " " & dgvBatches.Rows(rc).Cells(7).Value & " " & dgvBatches.Rows(rc).Cells(27).Value + ""
                                End If
                            Next
                        Case "PARTNOISSNAME"
                            For rc = 0 To dgvBatches.Rows.Count - 1
                                If dgvBatches.Rows(rc).Cells(0).Value = 1 Then
                                    Pos += 1
                                    DataArray(Pos) = dgvBatches.Rows(rc).Cells(6).Value & " " & dgvBatches.Rows(rc).Cells(27).Value & " " & dgvBatches.Rows(rc).Cells(7).Value + ""
                                End If
                            Next
                        Case "JOB_PART_ISS", "JOBPARTISS", "PARTISS", "PART_ISS"
                            For rc = 0 To dgvBatches.Rows.Count - 1
                                If dgvBatches.Rows(rc).Cells(0).Value = 1 Then
                                    Pos += 1
                                    DataArray(Pos) = dgvBatches.Rows(rc).Cells(27).Value + ""
                                End If
                            Next
                        Case "MJC"
                            For rc = 0 To dgvBatches.Rows.Count - 1
                                If dgvBatches.Rows(rc).Cells(0).Value = 1 Then
                                    Pos += 1
                                    DataArray(Pos) = dgvBatches.Rows(rc).Cells(8).Value
                                End If
                            Next
                        Case "ORDERNO"
                            For rc = 0 To dgvBatches.Rows.Count - 1
                                If dgvBatches.Rows(rc).Cells(0).Value = 1 Then
                                    Pos += 1
                                    DataArray(Pos) = dgvBatches.Rows(rc).Cells(9).Value + ""
                                End If
                            Next
                        Case "ORDERDATE"
                            For rc = 0 To dgvBatches.Rows.Count - 1
                                If dgvBatches.Rows(rc).Cells(0).Value = 1 Then
                                    Pos += 1
                                    ' Column 10 is formatted with the FDTF format string instead
                                    ' of being printed as stored.
                                    DataArray(Pos) = Format(dgvBatches.Rows(rc).Cells(10).Value, FDTF)
                                End If
                            Next
                        Case "BATCHNO"
                            For rc = 0 To dgvBatches.Rows.Count - 1
                                If dgvBatches.Rows(rc).Cells(0).Value = 1 Then
                                    Pos += 1
                                    DataArray(Pos) = dgvBatches.Rows(rc).Cells(11).Value + ""
                                End If
                            Next
                        Case "FINISH"
                            For rc = 0 To dgvBatches.Rows.Count - 1
                                If dgvBatches.Rows(rc).Cells(0).Value = 1 Then
                                    Pos += 1
                                    DataArray(Pos) = dgvBatches.Rows(rc).Cells(12).Value + ""
                                End If
                            Next
                        Case "FINISHDESC"
                            For rc = 0 To dgvBatches.Rows.Count - 1
                                If dgvBatches.Rows(rc).Cells(0).Value = 1 Then
                                    Pos += 1
                                    DataArray(Pos) = dgvBatches.Rows(rc).Cells(12).Value & " " & dgvBatches.Rows(rc).Cells(13).Value
                                End If
                            Next
                        Case "SPECIFICATION"
                            For rc = 0 To dgvBatches.Rows.Count - 1
                                If dgvBatches.Rows(rc).Cells(0).Value = 1 Then
                                    Pos += 1
                                    DataArray(Pos) = dgvBatches.Rows(rc).Cells(14).Value + ""
                                End If
                            Next
                        Case "FINDESC"
                            For rc = 0 To dgvBatches.Rows.Count - 1
                                If dgvBatches.Rows(rc).Cells(0).Value = 1 Then
                                    Pos += 1
                                    DataArray(Pos) = dgvBatches.Rows(rc).Cells(13).Value + ""
                                End If
                            Next
                        Case "PACKED"
                            For rc = 0 To dgvBatches.Rows.Count - 1
                                If dgvBatches.Rows(rc).Cells(0).Value = 1 Then
                                    Pos += 1
                                    DataArray(Pos) = dgvBatches.Rows(rc).Cells(15).Value + ""
                                End If
                            Next
                        Case "TEXT1", "BATCHLINE1"
                            For rc = 0 To dgvBatches.Rows.Count - 1
                                If dgvBatches.Rows(rc).Cells(0).Value = 1 Then
                                    Pos += 1
                                    DataArray(Pos) = dgvBatches.Rows(rc).Cells(16).Value + ""
                                End If
                            Next
                        Case "TEXT2", "BATCHLINE2"
                            For rc = 0 To dgvBatches.Rows.Count - 1
                                If dgvBatches.Rows(rc).Cells(0).Value = 1 Then
                                    Pos += 1
                                    DataArray(Pos) = dgvBatches.Rows(rc).Cells(17).Value + ""
                                End If
                            Next
                        Case "JOBLINE1", "JT1"
                            For rc = 0 To dgvBatches.Rows.Count - 1
                                If dgvBatches.Rows(rc).Cells(0).Value = 1 Then
                                    Pos += 1
                                    DataArray(Pos) = dgvBatches.Rows(rc).Cells(19).Value + ""
                                End If
                            Next
                        Case "JOBLINE2", "JT2"
                            For rc = 0 To dgvBatches.Rows.Count - 1
                                If dgvBatches.Rows(rc).Cells(0).Value = 1 Then
                                    Pos += 1
                                    DataArray(Pos) = dgvBatches.Rows(rc).Cells(20).Value + ""
                                End If
                            Next
                        Case "JOBLINE3", "JT3"
                            For rc = 0 To dgvBatches.Rows.Count - 1
                                If dgvBatches.Rows(rc).Cells(0).Value = 1 Then
                                    Pos += 1
                                    DataArray(Pos) = dgvBatches.Rows(rc).Cells(21).Value + ""
                                End If
                            Next
                        Case "JOBLINE4", "JT4"
                            For rc = 0 To dgvBatches.Rows.Count - 1
                                If dgvBatches.Rows(rc).Cells(0).Value = 1 Then
                                    Pos += 1
                                    DataArray(Pos) = dgvBatches.Rows(rc).Cells(22).Value + ""
                                End If
                            Next
                        Case "JOBLINE5", "JT5"
                            For rc = 0 To dgvBatches.Rows.Count - 1
                                If dgvBatches.Rows(rc).Cells(0).Value = 1 Then
                                    Pos += 1
                                    DataArray(Pos) = dgvBatches.Rows(rc).Cells(23).Value + ""
                                End If
                            Next
                        Case "JOBLINE6", "JT6"
                            For rc = 0 To dgvBatches.Rows.Count - 1
                                If dgvBatches.Rows(rc).Cells(0).Value = 1 Then
                                    Pos += 1
                                    DataArray(Pos) = dgvBatches.Rows(rc).Cells(24).Value + ""
                                End If
                            Next
                        Case "CERT", "COFC", "COC"
                            For rc = 0 To dgvBatches.Rows.Count - 1
                                If dgvBatches.Rows(rc).Cells(0).Value = 1 Then
                                    Pos += 1
                                    ' A certificate value of exactly "NO" or "NA", compared
                                    ' case-sensitively, still uses up a slot but prints blank, so
                                    ' the row stays aligned with the other lists.
                                    If dgvBatches.Rows(rc).Cells(25).Value + "" = "NO" Or dgvBatches.Rows(rc).Cells(25).Value + "" = "NA" Then
                                        DataArray(Pos) = ""
                                    Else
                                        DataArray(Pos) = dgvBatches.Rows(rc).Cells(25).Value + ""
                                    End If
                                End If
                            Next
                        Case "CERTIFICATE"
                            For rc = 0 To dgvBatches.Rows.Count - 1
                                If dgvBatches.Rows(rc).Cells(0).Value = 1 Then
                                    Pos += 1
                                    If dgvBatches.Rows(rc).Cells(25).Value + "" = "NO" Or dgvBatches.Rows(rc).Cells(25).Value + "" = "NA" Then
                                        DataArray(Pos) = ""
                                    Else
                                        DataArray(Pos) = "Certificate: " & dgvBatches.Rows(rc).Cells(25).Value + ""
                                    End If
                                End If
                            Next
                        Case "CERTIFICATENO"
                            For rc = 0 To dgvBatches.Rows.Count - 1
                                If dgvBatches.Rows(rc).Cells(0).Value = 1 Then
                                    Pos += 1
                                    If dgvBatches.Rows(rc).Cells(25).Value + "" = "NO" Or dgvBatches.Rows(rc).Cells(25).Value + "" = "NA" Then
                                        DataArray(Pos) = ""
                                    Else
                                        DataArray(Pos) = "Certificate No.: " & dgvBatches.Rows(rc).Cells(25).Value + ""
                                    End If
                                End If
                            Next
                        Case "EXPECTED", "REQUIRED", "EXPDATE"
                            For rc = 0 To dgvBatches.Rows.Count - 1
                                If dgvBatches.Rows(rc).Cells(0).Value = 1 Then
                                    Pos += 1
                                    DataArray(Pos) = dgvBatches.Rows(rc).Cells(26).Value + ""
                                End If
                            Next
                        Case "REQUIREDBY", "RETURNBY"
                            For rc = 0 To dgvBatches.Rows.Count - 1
                                If dgvBatches.Rows(rc).Cells(0).Value = 1 Then
                                    Pos += 1
                                    ' Adds a fixed prefix, so a stored value "12/03" prints as
                                    ' "RETURN BY 12/03".
                                    DataArray(Pos) = "RETURN BY " & dgvBatches.Rows(rc).Cells(26).Value + ""
                                End If
                            Next
                        Case "PRIORITY", "ADVICEINFO"
                            For rc = 0 To dgvBatches.Rows.Count - 1
                                If dgvBatches.Rows(rc).Cells(0).Value = 1 Then
                                    Pos += 1
                                    DataArray(Pos) = "" & dgvBatches.Rows(rc).Cells(29).Value + ""
                                End If
                            Next
                        Case "STATUS", "CONCESSION", "DEVIATION"
                            For rc = 0 To dgvBatches.Rows.Count - 1
                                If dgvBatches.Rows(rc).Cells(0).Value = 1 Then
                                    Pos += 1
                                    DataArray(Pos) = "" & dgvBatches.Rows(rc).Cells(30).Value + ""
                                End If
                            Next
                        Case "JOBLINEALL", "JTALL"
                            For rc = 0 To dgvBatches.Rows.Count - 1
                                If dgvBatches.Rows(rc).Cells(0).Value = 1 Then
                                    Pos += 1
                                    ' Joins job text columns 19 to 24 with line breaks. One entry
                                    ' is drawn from a single start point over several text lines,
                                    ' while sY still moves by only one ListRowStep before the next
                                    ' entry.
                                    DataArray(Pos) = dgvBatches.Rows(rc).Cells(19).Value + "" & vbCrLf & dgvBatches.Rows(rc).Cells(20).Value + "" & vbCrLf & dgvBatches.Rows(rc).Cells(21).Value + "" & vbCrLf & dgvBatches.Rows(rc).Cells(22).Value + "" & vbCrLf & dgvBatches.Rows(rc).Cells(23).Value + "" & vbCrLf & dgvBatches.Rows(rc).Cells(24).Value + ""
                                End If
                            Next

                        Case "JOBLINE1-2", "JT1-2"
                            For rc = 0 To dgvBatches.Rows.Count - 1
                                If dgvBatches.Rows(rc).Cells(0).Value = 1 Then
                                    Pos += 1
                                    DataArray(Pos) = dgvBatches.Rows(rc).Cells(19).Value + "" & vbCrLf & dgvBatches.Rows(rc).Cells(20).Value + ""
                                End If
                            Next

                        Case "JOBLINE1-3", "JT1-3"
                            For rc = 0 To dgvBatches.Rows.Count - 1
                                If dgvBatches.Rows(rc).Cells(0).Value = 1 Then
                                    Pos += 1
                                    DataArray(Pos) = dgvBatches.Rows(rc).Cells(19).Value + "" & vbCrLf & dgvBatches.Rows(rc).Cells(20).Value + "" & vbCrLf & dgvBatches.Rows(rc).Cells(21).Value + ""
                                End If
                            Next

                        Case "JOBLINE1-4", "JT1-4"
                            For rc = 0 To dgvBatches.Rows.Count - 1
                                If dgvBatches.Rows(rc).Cells(0).Value = 1 Then
                                    Pos += 1
                                    DataArray(Pos) = dgvBatches.Rows(rc).Cells(19).Value + "" & vbCrLf & dgvBatches.Rows(rc).Cells(20).Value + "" & vbCrLf & dgvBatches.Rows(rc).Cells(21).Value + "" & vbCrLf & dgvBatches.Rows(rc).Cells(22).Value + ""
                                End If
                            Next

                        Case "JOBLINE1-5", "JT1-5"
                            For rc = 0 To dgvBatches.Rows.Count - 1
                                If dgvBatches.Rows(rc).Cells(0).Value = 1 Then
                                    Pos += 1
                                    DataArray(Pos) = dgvBatches.Rows(rc).Cells(19).Value + "" & vbCrLf & dgvBatches.Rows(rc).Cells(20).Value + "" & vbCrLf & dgvBatches.Rows(rc).Cells(21).Value + "" & vbCrLf & dgvBatches.Rows(rc).Cells(22).Value + "" & vbCrLf & dgvBatches.Rows(rc).Cells(23).Value + ""
                                End If
                            Next

                        Case "COMPANYADDRESS"
                            ' Address fields are drawn at once instead of going into DataArray,
                            ' and blank lines are skipped so no gaps appear. Pos stays 0, so the
                            ' Else branch below then counts the ticked rows.
                            For i = 2 To 8
                                If DefaultAddress(i) <> "" Then
                                    ev.Graphics.DrawString(DefaultAddress(i), F, TextBrush, sX * CentimetreCoefficient, sY * CentimetreCoefficient)
                                    sY += ListRowStep
                                End If
                            Next

                        Case "DELIVERYADDRESS"
                            ' Prints the delivery address from the form's text boxes in a fixed
                            ' order, closing up any empty ones. For example, an empty county line
                            ' lets the post code take its place.
                            If txtAddLine1.Text <> "" Then
                                ev.Graphics.DrawString(txtAddLine1.Text, F, TextBrush, sX * CentimetreCoefficient, sY * CentimetreCoefficient)
                                sY += ListRowStep
                            End If
                            If txtAddLine2.Text <> "" Then
                                ev.Graphics.DrawString(txtAddLine2.Text, F, TextBrush, sX * CentimetreCoefficient, sY * CentimetreCoefficient)
                                sY += ListRowStep
                            End If
                            If txtAddLine3.Text <> "" Then
                                ev.Graphics.DrawString(txtAddLine3.Text, F, TextBrush, sX * CentimetreCoefficient, sY * CentimetreCoefficient)
                                sY += ListRowStep
                            End If
                            If txtTown.Text <> "" Then
                                ev.Graphics.DrawString(txtTown.Text, F, TextBrush, sX * CentimetreCoefficient, sY * CentimetreCoefficient)
                                sY += ListRowStep
                            End If
                            If txtCounty.Text <> "" Then
                                ev.Graphics.DrawString(txtCounty.Text, F, TextBrush, sX * CentimetreCoefficient, sY * CentimetreCoefficient)
                                sY += ListRowStep
                            End If
                            If txtPostCode.Text <> "" Then
                                ev.Graphics.DrawString(txtPostCode.Text, F, TextBrush, sX * CentimetreCoefficient, sY * CentimetreCoefficient)
                                sY += ListRowStep
                            End If
                            If txtCountry.Text <> "" Then
                                ev.Graphics.DrawString(txtCountry.Text, F, TextBrush, sX * CentimetreCoefficient, sY * CentimetreCoefficient)
                                sY += ListRowStep
                            End If


                        Case "MYADDRESS"
                            For i = 1 To 7
                                If ThisCompany(i) <> "" Then
                                    ev.Graphics.DrawString(ThisCompany(i), F, TextBrush, sX * CentimetreCoefficient, sY * CentimetreCoefficient)
                                    sY += ListRowStep
                                End If
                            Next

                        Case "OLDJALLETOR", "JALLETORPQD"
                            For rc As Integer = 0 To dgvBatches.Rows.Count - 1
                                If dgvBatches.Rows(rc).Cells(0).Value = 1 Then
                                    Pos += 1
                                    ' The four barcode-style fields wrap their values in "*" with
                                    ' "+" between them. This case gives part, quantity, delivery
                                    ' number: part AB12, quantity 10 and delivery 555 print
                                    ' "*AB12+10+555*". The next cases use the orders part,
                                    ' delivery, quantity; part, order number, quantity; and part,
                                    ' quantity, order number.
                                    DataArray(Pos) = "*" & dgvBatches.Rows(rc).Cells(6).Value + "" & "+" & dgvBatches.Rows(rc).Cells(4).Value & "+" & txtDeliveryNo.Text & "*"
                                End If
                            Next
                        Case "DELJALLETOR", "JALLETORPDQ"
                            For rc As Integer = 0 To dgvBatches.Rows.Count - 1
                                If dgvBatches.Rows(rc).Cells(0).Value = 1 Then
                                    Pos += 1
                                    DataArray(Pos) = "*" & dgvBatches.Rows(rc).Cells(6).Value + "" & "+" & txtDeliveryNo.Text & "+" & dgvBatches.Rows(rc).Cells(4).Value & "*"
                                End If
                            Next
                        Case "JALLETOR", "JALLETORPOQ"
                            For rc As Integer = 0 To dgvBatches.Rows.Count - 1
                                If dgvBatches.Rows(rc).Cells(0).Value = 1 Then
                                    Pos += 1
                                    DataArray(Pos) = "*" & dgvBatches.Rows(rc).Cells(6).Value + "" & "+" & dgvBatches.Rows(rc).Cells(9).Value + "" & "+" & dgvBatches.Rows(rc).Cells(4).Value & "*"
                                End If
                            Next
                        Case "JALLETORPQO"
                            For rc As Integer = 0 To dgvBatches.Rows.Count - 1
                                If dgvBatches.Rows(rc).Cells(0).Value = 1 Then
                                    Pos += 1
                                    DataArray(Pos) = "*" & dgvBatches.Rows(rc).Cells(6).Value + "" & "+" & dgvBatches.Rows(rc).Cells(4).Value & "+" & dgvBatches.Rows(rc).Cells(9).Value + "" & "*"
                                End If
                            Next
                    End Select
                    ' Only slots ListStart to ListFinish are drawn, and this is what splits rows
                    ' across pages. ListFinish is a form-level field, and clamping it here to Pos
                    ' changes it for the paging code after the loop. If ListStart is beyond
                    ' ListFinish, nothing is drawn.
                    If Pos > 0 Then
                        If ListFinish > Pos Then ListFinish = Pos
                        For i = ListStart To ListFinish
                            ev.Graphics.DrawString(DataArray(i), F, TextBrush, sX * CentimetreCoefficient, sY * CentimetreCoefficient)
                            sY += ListRowStep
                        Next
                    Else
                        ' When the field filled no slots (an address block or an unknown name),
                        ' Pos is set to the number of ticked rows anyway, so the paging logic
                        ' after the loop still sees the row count.
                        Pos = 0
                        For i = 0 To dgvBatches.Rows.Count - 1
                            If dgvBatches.Rows(i).Cells(0).Value = 1 Then
                                Pos = Pos + 1
                            End If
                        Next
                    End If
                Case LineType = 10
                    GetPenColor(line)
                    BracketPos = InStr(line, "(")
                    line = Mid(line, BracketPos + 1, 5)
                    line = Replace(line, ")", "")
                    PenWidth = Val(line)
                    MyPen = New Pen(PenColor, PenWidth)
                    line = sr.ReadLine
                    sX = Val(Mid(line, 2, 3))
                    sY = Val(Mid(line, 6, 3))
                    line = sr.ReadLine
                    eX = Val(Mid(line, 2, 3))
                    eY = Val(Mid(line, 6, 3))
                    ' For BOX the second pair is the width and height, not the far corner.
                    ' X010Y020 then X050Y030 draws a box at 39.5,79 of size 197.5x118.5.
                    ev.Graphics.DrawRectangle(MyPen, sX * CentimetreCoefficient, sY * CentimetreCoefficient, eX * CentimetreCoefficient, eY * CentimetreCoefficient)
                Case LineType = 11
                    FIValue = ""
                    ' PARA collects the following lines word for word, each ending in a line
                    ' break, until a coordinate line appears: "X" in column 1 and "Y" in column 5.
                    ' That line places the block. Any text line of that shape ends the paragraph
                    ' early. The PARA line itself fails the test, so the loop always runs at least
                    ' once.
                    Do While Not (Mid(UCase(line), 1, 1) = "X" And Mid(UCase(line), 5, 1) = "Y")
                        line = sr.ReadLine
                        If line Is Nothing Then Exit Do
                        If Mid(UCase(line), 1, 1) = "X" And Mid(UCase(line), 5, 1) = "Y" Then Exit Do
                        FIValue = FIValue & line & vbCrLf
                    Loop
                    sX = Val(Mid(line, 2, 3))
                    sY = Val(Mid(line, 6, 3))
                    ev.Graphics.DrawString(FIValue, F, TextBrush, sX * CentimetreCoefficient, sY * CentimetreCoefficient)

                Case LineType = 12
                    ' EMAI draws nothing. It stores every line up to a line starting "/\" in the
                    ' form-level EmailBody and consumes that marker line. EmailBody is cleared
                    ' first, so only the last EMAI block in the layout is kept.
                    EmailBody = ""
                    Do While Not (Mid(UCase(line), 1, 2) = "/\")
                        line = sr.ReadLine
                        If line Is Nothing Then Exit Do
                        If Mid(UCase(line), 1, 2) = "/\" Then Exit Do
                        EmailBody = EmailBody & line & vbCrLf
                    Loop
                Case LineType = 13
                    Dim wid As Int16 = 0
                    Dim ht As Int16 = 0
                    ' Word trimming with LineLimit makes the text wrap inside the rectangle, and
                    ' only whole lines that fit its height are drawn.
                    Dim WrapFormat As StringFormat = New StringFormat
                    WrapFormat.Trimming = StringTrimming.Word
                    WrapFormat.FormatFlags = StringFormatFlags.LineLimit
                    TextKey = UCase(line)
                    GetText(TextKey)
                    ' WRAP reads two lines after the command: the top-left corner, then the width
                    ' and height of the wrapping box.
                    line = sr.ReadLine
                    sX = Val(Mid(line, 2, 3))
                    sY = Val(Mid(line, 6, 3))
                    line = sr.ReadLine
                    wid = Val(Mid(line, 2, 3))
                    ht = Val(Mid(line, 6, 3))
                    ' PDFOffset is added to the X position, in layout units before scaling, only
                    ' for WRAP. With PDFOffset 5, X020 is drawn at 25*3.95 = 98.75.
                    sX = sX + PDFOffset
                    Dim rect1 As New RectangleF(sX * CentimetreCoefficient, sY * CentimetreCoefficient, wid * CentimetreCoefficient, ht * CentimetreCoefficient)
                    ev.Graphics.DrawString(TextItem, F, TextBrush, rect1, WrapFormat)

                Case LineType = 9
                    ' Jumping out of the Try to ExitProc still runs the Finally block, so the
                    ' reader is disposed before the paging code below runs.
                    GoTo ExitProc
            End Select
            ' Also ends the layout when the line a command read last is exactly "ENDF". This exit,
            ' the ENDF jump and end of file all arrive at ExitProc.
            If UCase(line) = "ENDF" Then Exit Do
        Loop
        Finally
            sr.Dispose()
        End Try
ExitProc:
        ' On the last page the paging fields are reset to page 1 and the first RecordMax rows, so
        ' the next print job starts from the beginning.
        If Page = Pages Then
            ev.HasMorePages = False
            Page = 1 ' Remember to reset this variable here
            ListStart = 1
            ListFinish = RecordMax
            Exit Sub
        End If
        ' Otherwise another page is requested and the row window moves on by RecordMax. With 12
        ' ticked rows and RecordMax 5, the windows are 1..5, 6..10, then 11..15, which is clamped
        ' to 11..12.
        ev.HasMorePages = True
        If Pos = 0 Then strText = strText
        Page = Page + 1
        ListStart = ListFinish + 1
        ListFinish = ListFinish + RecordMax
        ' The clamp uses Pos from the last LIST command and is skipped when no LIST counted any
        ' rows.
        If ListFinish > Pos And Pos > 0 Then ListFinish = Pos
    End Sub



End Class
