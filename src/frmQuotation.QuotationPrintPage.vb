' Prints one page of a document by reading a plain-text template line by line, from the path
' DPXOutputPath plus DocumentType, and acting on each command line it recognises. Most commands
' are followed by one or two coordinate lines such as X076Y020, and every coordinate is multiplied
' by a fixed ratio before it is drawn. LIST commands take values from the dgvQuoteItems grid or
' from the address arrays, and the shared ListStart and ListFinish fields choose which grid rows
' appear on this page. The whole template is read again for every page, and the page counters at
' the end decide whether the print job asks for another page.
Imports System.Drawing.Printing

Partial Public Class frmQuotation
    Inherits System.Windows.Forms.Form

    'print routines
    Private Sub PrintStuff(sender As Object, ev As PrintPageEventArgs)

        ' The reader is opened before the Try, so a missing template raises straight to the print
        ' job and the Finally never sees an unopened reader.
        Dim fileReader As New IO.StreamReader(DPXOutputPath & DocumentType)
        Try
        Dim inputLine, MyList As String
        Dim TemplateCommand, ListCount As Short
        Dim BracketPos As Short
        Dim ItemPrint As String
        Dim xPos As Integer
        Dim yPos As Integer
        Dim xPos1 As Integer
        Dim yPos1 As Integer
        Dim ColumnNo As Short
        ' Template coordinates are in small units scaled by this factor on every draw call; for
        ' example, X076 becomes 76 * 3.95 = 300.2 in Graphics units.
        Dim PDFRatio As Single = 3.95
        Dim fontsize As Short = 10
        Dim fontname As String = "Arial"
        ' The font is Arial 10 bold until a FONT command replaces it, and it is local, so each
        ' page starts again from this default.
        Dim printfont As New Font(fontname, fontsize, FontStyle.Bold, GraphicsUnit.Point)
        Dim MyPen As Pen
        Dim penwidth As Single = 1
        Dim PicName As String = ""
        Dim RowSpacing As Short = 0

        ' The sample image is drawn before any template command, so everything in the template is
        ' painted over it. Any failure to draw it is ignored.
        If mdiValdavia.tsmDBStatus.Visible = True Then
            Try
                ev.Graphics.DrawImage(mdiValdavia.picSample.Image, 10 * PDFRatio, 80 * PDFRatio, 180 * PDFRatio, 190 * PDFRatio)
            Catch ex As Exception

            End Try
        End If

        ' Each pass handles one command line, and most commands read their own extra lines from
        ' the same reader, so the next pass starts after them.
        Do
            ItemPrint = ""

            ' PenColor goes back to black before every command, so a LINE or BOX is black unless
            ' GetPenColor changes it for that command.
            PenColor = Color.Black
            inputLine = fileReader.ReadLine()
            ' Reaching end of file without an ENDF line ends the page normally.
            If inputLine Is Nothing Then Exit Do

            ' Commands are matched on their first four letters ("BOX" on three). Unmatched lines
            ' are skipped. TemplateCommand 7 has no branch below, so a RECO line draws nothing.
            TemplateCommand = 0
            ' All the prefix tests run against the uppercased line, so commands are matched
            ' whatever their case. The prefixes are all distinct, so at most one test sets
            ' TemplateCommand.
            If Mid(UCase(inputLine), 1, 4) = "TEXT" Then
                TemplateCommand = 1
            End If

            If Mid(UCase(inputLine), 1, 4) = "FIXE" Then
                TemplateCommand = 2
            End If

            If Mid(UCase(inputLine), 1, 4) = "LINE" Then
                TemplateCommand = 3
            End If

            If Mid(UCase(inputLine), 1, 4) = "PICT" Then
                TemplateCommand = 4
            End If
            If Mid(UCase(inputLine), 1, 4) = "FONT" Then
                TemplateCommand = 5
            End If

            If Mid(UCase(inputLine), 1, 4) = "LIST" Then
                TemplateCommand = 6
            End If

            If Mid(UCase(inputLine), 1, 4) = "RECO" Then
                TemplateCommand = 7
            End If
            If Mid(UCase(inputLine), 1, 4) = "ENDF" Then
                TemplateCommand = 9
            End If

            If Mid(UCase(inputLine), 1, 3) = "BOX" Then
                TemplateCommand = 10
            End If
            If Mid(UCase(inputLine), 1, 4) = "PARA" Then
                TemplateCommand = 11
            End If
            If Mid(UCase(inputLine), 1, 4) = "EMAI" Then
                TemplateCommand = 12
            End If
            If Mid(UCase(inputLine), 1, 4) = "WRAP" Then
                TemplateCommand = 13
            End If

            Select Case TemplateCommand
                Case 1 '"TEXT"

                    ' GetText is passed the uppercased command line before the position line is
                    ' read. The string drawn below is the shared TextItem.
                    GetText(UCase(inputLine))

                    inputLine = fileReader.ReadLine
                    ' A coordinate line has X in column 1, three digits in columns 2 to 4, Y in
                    ' column 5 and three digits in columns 6 to 8. For X076Y020, Val gives 76 and
                    ' 20.
                    xPos = (Val(Mid(inputLine, 2, 3)))
                    yPos = (Val(Mid(inputLine, 6, 3)))
                    ev.Graphics.DrawString(TextItem, printfont, TextBrush, xPos * PDFRatio, yPos * PDFRatio)

                Case 2 '"FIXETEXT"
                    ' Only the exact-case prefix "FixedText." is removed, and the rest of the
                    ' command line is printed as it stands.
                    ItemPrint = Replace(inputLine, "FixedText.", "")
                    '20170223 Replace $ with pound sign
                    ItemPrint = Replace(ItemPrint, "$", "£")

                    inputLine = fileReader.ReadLine
                    xPos = (Val(Mid(inputLine, 2, 3)))
                    yPos = (Val(Mid(inputLine, 6, 3)))
                    ev.Graphics.DrawString(ItemPrint, printfont, TextBrush, xPos * PDFRatio, yPos * PDFRatio)

                Case 3 '"LINE"
                    ' GetPenColor sees the whole command line before inputLine is cut down to the
                    ' bracket contents.
                    GetPenColor(inputLine)
                    'drawline use MyPen
                    BracketPos = InStr(inputLine, "(")
                    ' Up to five characters after "(" are kept and ")" is removed, so LINE(2.5)
                    ' gives a pen width of 2.5.
                    inputLine = Mid(inputLine, BracketPos + 1, 5)
                    inputLine = Replace(inputLine, ")", "")
                    penwidth = Val(inputLine)
                    MyPen = New Pen(PenColor, penwidth)
                    ' The first coordinate line is the start point and the second is the end point
                    ' of the line.
                    inputLine = fileReader.ReadLine
                    xPos = (Val(Mid(inputLine, 2, 3)))
                    yPos = (Val(Mid(inputLine, 6, 3)))

                    inputLine = fileReader.ReadLine
                    xPos1 = (Val(Mid(inputLine, 2, 3)))
                    yPos1 = (Val(Mid(inputLine, 6, 3)))

                    ev.Graphics.DrawLine(MyPen, xPos * PDFRatio, yPos * PDFRatio, xPos1 * PDFRatio, yPos1 * PDFRatio)

                Case 4 '"PICT"
                    Try
                        ' InStr returns a position, and any nonzero position counts as True. The
                        ' checks run in order, so if several tokens appear the last match sets
                        ' PicName.
                        If InStr(UCase(inputLine), "LOGO(1)") Then
                            PicName = DPXOutputPath & L1
                        End If
                        If InStr(UCase(inputLine), "LOGO(2)") Then
                            PicName = DPXOutputPath & L2
                        End If
                        If InStr(UCase(inputLine), "LOGO(3)") Then
                            PicName = DPXOutputPath & L3
                        End If
                        If InStr(UCase(inputLine), "LOGO(4)") Then
                            PicName = DPXOutputPath & L4
                        End If
                        If InStr(UCase(inputLine), "LOGO(5)") Then
                            PicName = DPXOutputPath & L5
                        End If
                        If InStr(UCase(inputLine), "LOGO(6)") Then
                            PicName = DPXOutputPath & L6
                        End If
                        If InStr(UCase(inputLine), "LOGO(7)") Then
                            PicName = DPXOutputPath & L7
                        End If
                        If InStr(UCase(inputLine), "LOGO(8)") Then
                            PicName = DPXOutputPath & L8
                        End If
                        If InStr(UCase(inputLine), "LOGO(9)") Then
                            PicName = DPXOutputPath & L9
                        End If

                        '20130313 added check for sign / stamp
                        For cnt As Integer = 1 To 32
                            ' The closing bracket is part of the token, so SIGN(1) does not match
                            ' inside SIGN(11). Each number from 1 to 32 maps to a file named Sign
                            ' or Stamp followed by that number and .jpg in the output folder.
                            If InStr(UCase(inputLine), "SIGN(" & cnt & ")") Then
                                PicName = DPXOutputPath & "Sign" & cnt & ".jpg"
                            End If
                            If InStr(UCase(inputLine), "STAMP(" & cnt & ")") Then
                                PicName = DPXOutputPath & "Stamp" & cnt & ".jpg"
                            End If
                        Next cnt

                        ' For pictures the second coordinate line is the size, not a corner,
                        ' because DrawImage takes x, y, width and height.
                        inputLine = fileReader.ReadLine
                        xPos = (Val(Mid(inputLine, 2, 3)))
                        yPos = (Val(Mid(inputLine, 6, 3)))

                        inputLine = fileReader.ReadLine
                        xPos1 = (Val(Mid(inputLine, 2, 3)))
                        yPos1 = (Val(Mid(inputLine, 6, 3)))

                        '20140512 
                        Using img As System.Drawing.Image = System.Drawing.Image.FromFile(PicName)
                        ' With AspectRatio set, the template height is replaced so the picture
                        ' keeps its shape. An image 400 wide and 200 high gives a ratio of 2, so a
                        ' width of 60 gets a height of 30.
                        If AspectRatio = True Then
                            ' Any load failure above or draw failure below is caught, and the picture is skipped
                            ' without stopping the page.
                            Dim w As Integer = img.Width
                            Dim h As Integer = img.Height
                            Dim ratio As Double = w / h
                            yPos1 = xPos1 / ratio
                        End If

                        ' Disposing the image at the end of the Using block releases the file
                        ' after each draw, so the same file can be loaded again on the next page.
                        ev.Graphics.DrawImage(img, xPos * PDFRatio, yPos * PDFRatio, xPos1 * PDFRatio, yPos1 * PDFRatio)
                        End Using
                    Catch ex As Exception

                    End Try

                Case 5 '"FONT"

                    ' GetTextBrush is given the full command line before it is reduced to the size
                    ' in brackets.
                    GetTextBrush(inputLine)

                    BracketPos = InStr(inputLine, "(")
                    ' FONT(12) gives "12)" here and 12 once the bracket is removed. The next two
                    ' template lines are the font name and a bold flag.
                    inputLine = Mid(inputLine, BracketPos + 1, 5)

                    inputLine = Replace(inputLine, ")", "")


                    fontsize = CShort(Val(inputLine))
                    inputLine = fileReader.ReadLine
                    fontname = inputLine
                    inputLine = fileReader.ReadLine
                    ' A FONT command is three lines, ending with a flag line. Any flag line
                    ' containing TRUE gives bold, and anything else gives regular. If the Font
                    ' cannot be built, the previous printfont stays in use.
                    Try
                        If InStr(UCase(inputLine), "TRUE") Then
                            printfont = New Font(fontname, fontsize, FontStyle.Bold, GraphicsUnit.Point)
                        Else
                            printfont = New Font(fontname, fontsize, FontStyle.Regular, GraphicsUnit.Point)
                        End If
                    Catch ex As Exception

                    End Try

                Case 6 '"LIST"
                    MyList = UCase(inputLine)
                    BracketPos = InStr(inputLine, "[")
                    ' The number between "[" and "]" is cut out, so it can be removed from the
                    ' uppercased copy, which leaves only the list name.
                    inputLine = Mid(inputLine, BracketPos + 1, 5)
                    inputLine = Replace(inputLine, "]", "")
                    MyList = Replace(MyList, "[" & inputLine & "]", "")
                    ' The number in brackets is the vertical step between entries, in template
                    ' units. For "LIST[ 06].PARTNO", RowSpacing is 6 and MyList ends as "PARTNO".
                    RowSpacing = CShort(Val(inputLine))

                    'LIST[ 06].MYBUSINESS.ADDRESSLIST, 076, 020
                    MyList = Replace(MyList, "LIST", "")
                    MyList = Replace(MyList, ".", "")
                    MyList = Trim(MyList)

                    ' The single coordinate line is where the first entry goes; each later entry
                    ' is RowSpacing units lower.
                    inputLine = fileReader.ReadLine
                    xPos = (Val(Mid(inputLine, 2, 3)))
                    yPos = (Val(Mid(inputLine, 6, 3)))
                    ' ListCount counts the grid rows collected by this LIST. It starts at zero for
                    ' each LIST command.
                    ListCount = 0
                    ' Indexes from 1 upward hold entries and index 0 is never used. The array has
                    ' room for at least 256 entries and for every grid row.
                    Dim dgvArray(Math.Max(256, dgvQuoteItems.Rows.Count)) As String
                    ' An unknown list name matches no branch, leaves ListCount at 0 and draws
                    ' nothing.
                    Select Case MyList
                        Case "MYADDRESS"
                            ' Address lists print only non-empty lines from slots 1 to 7, so blank
                            ' slots leave no gap. They ignore ListStart and ListFinish and are the
                            ' same on every page.
                            For cnt As Integer = 1 To 7
                                If ThisCompany(cnt) <> "" Then
                                    ev.Graphics.DrawString(ThisCompany(cnt), printfont, TextBrush, xPos * PDFRatio, yPos * PDFRatio)
                                    yPos = yPos + RowSpacing
                                End If
                            Next cnt
                        Case "COMPANYADDRESS"
                            For cnt As Integer = 1 To 7
                                If CustomerAddress(cnt) <> "" Then
                                    ev.Graphics.DrawString(CustomerAddress(cnt), printfont, TextBrush, xPos * PDFRatio, yPos * PDFRatio)
                                    yPos = yPos + RowSpacing
                                End If
                            Next cnt
                        Case "PARTNO"
                            ColumnNo = 1
                            For cnt As Integer = 0 To dgvQuoteItems.Rows.Count - 1
                                ListCount = ListCount + 1
                                ' Grid rows 0 onward fill array slots 1 onward, so slot n holds
                                ' row n-1. That numbering matches ListStart and ListFinish.
                                dgvArray(ListCount) = dgvQuoteItems.Rows(cnt).Cells(ColumnNo).Value + ""
                            Next cnt
                        Case "ITEMNO"
                            For cnt As Integer = 0 To dgvQuoteItems.Rows.Count - 1
                                ListCount = ListCount + 1
                                ' ITEMNO prints running numbers, not a grid value: with three rows
                                ' it gives 1, 2 and 3.
                                dgvArray(ListCount) = ListCount
                            Next cnt

                        Case "PARTNAME"
                            ColumnNo = 2
                            For cnt As Integer = 0 To dgvQuoteItems.Rows.Count - 1
                                ListCount = ListCount + 1
                                dgvArray(ListCount) = dgvQuoteItems.Rows(cnt).Cells(ColumnNo).Value + ""
                            Next cnt
                        Case "PARTS"
                            ColumnNo = 1
                            For cnt As Integer = 0 To dgvQuoteItems.Rows.Count - 1
                                ListCount = ListCount + 1
                                ' Column 1 is joined to column 2 by a space, so each entry shows
                                ' two grid values on one line.
                                dgvArray(ListCount) = dgvQuoteItems.Rows(cnt).Cells(ColumnNo).Value & " " & dgvQuoteItems.Rows(cnt).Cells(ColumnNo + 1).Value + ""
                            Next cnt
                        Case "FULLPARTS"
                            ColumnNo = 1
                            For cnt As Integer = 0 To dgvQuoteItems.Rows.Count - 1
                                ListCount = ListCount + 1
                                ' Column 16 is added after columns 1 and 2. PARTNOISSNAME below
                                ' uses the same three columns in the order 1, 16, 2.
                                dgvArray(ListCount) = dgvQuoteItems.Rows(cnt).Cells(ColumnNo).Value & " " & dgvQuoteItems.Rows(cnt).Cells(ColumnNo + 1).Value + " " & dgvQuoteItems.Rows(cnt).Cells(ColumnNo + 15).Value + ""
                            Next cnt
                        Case "PARTNOISSNAME" 'used in Delivery notes and Returns notes
                            ColumnNo = 1
                            For cnt As Integer = 0 To dgvQuoteItems.Rows.Count - 1
                                ListCount = ListCount + 1
                                dgvArray(ListCount) = dgvQuoteItems.Rows(cnt).Cells(ColumnNo).Value & " " & dgvQuoteItems.Rows(cnt).Cells(ColumnNo + 15).Value + " " & dgvQuoteItems.Rows(cnt).Cells(ColumnNo + 1).Value + ""
                            Next cnt

                        Case "PARTISS" 'used in invoice notes
                            ColumnNo = 16
                            For cnt As Integer = 0 To dgvQuoteItems.Rows.Count - 1
                                ListCount = ListCount + 1
                                ' Column 16 is used on its own here. Joining with "" turns an
                                ' empty cell into an empty entry.
                                dgvArray(ListCount) = dgvQuoteItems.Rows(cnt).Cells(ColumnNo).Value & ""
                            Next cnt

                        Case "FINISH"
                            ColumnNo = 3
                            For cnt As Integer = 0 To dgvQuoteItems.Rows.Count - 1
                                ListCount = ListCount + 1
                                ' Column 3 is joined to column 4. FINISHSPECIFICATION uses columns
                                ' 3 and 5, and FINISHDESCSPECIFICATION uses 3, 4 and 5.
                                dgvArray(ListCount) = dgvQuoteItems.Rows(cnt).Cells(ColumnNo).Value & " " & dgvQuoteItems.Rows(cnt).Cells(ColumnNo + 1).Value + ""
                            Next cnt
                        Case "FINISHSPECIFICATION"
                            ColumnNo = 3
                            For cnt As Integer = 0 To dgvQuoteItems.Rows.Count - 1
                                ListCount = ListCount + 1
                                dgvArray(ListCount) = dgvQuoteItems.Rows(cnt).Cells(ColumnNo).Value + "" & " " & dgvQuoteItems.Rows(cnt).Cells(ColumnNo + 2).Value + ""
                            Next cnt
                        Case "FINISHDESCSPECIFICATION"
                            ColumnNo = 3
                            For cnt As Integer = 0 To dgvQuoteItems.Rows.Count - 1
                                ListCount = ListCount + 1
                                dgvArray(ListCount) = dgvQuoteItems.Rows(cnt).Cells(ColumnNo).Value & " " & dgvQuoteItems.Rows(cnt).Cells(ColumnNo + 1).Value + "" & " " & dgvQuoteItems.Rows(cnt).Cells(ColumnNo + 2).Value + ""
                            Next cnt

                        Case "FINISHNAME"
                            ColumnNo = 3
                            For cnt As Integer = 0 To dgvQuoteItems.Rows.Count - 1
                                ListCount = ListCount + 1
                                dgvArray(ListCount) = dgvQuoteItems.Rows(cnt).Cells(ColumnNo).Value + ""
                            Next cnt
                        Case "FINISHDESC"
                            ColumnNo = 4
                            For cnt As Integer = 0 To dgvQuoteItems.Rows.Count - 1
                                ListCount = ListCount + 1
                                dgvArray(ListCount) = dgvQuoteItems.Rows(cnt).Cells(ColumnNo).Value + ""
                            Next cnt
                        Case "SPECIFICATION"
                            ColumnNo = 5
                            For cnt As Integer = 0 To dgvQuoteItems.Rows.Count - 1
                                ListCount = ListCount + 1
                                dgvArray(ListCount) = dgvQuoteItems.Rows(cnt).Cells(ColumnNo).Value + ""
                            Next cnt
                        Case "QTY"
                            ColumnNo = 6
                            For cnt As Integer = 0 To dgvQuoteItems.Rows.Count - 1
                                ListCount = ListCount + 1
                                ' The quantity cell is stored as it is, with no formatting, unlike
                                ' CHARGE.
                                dgvArray(ListCount) = dgvQuoteItems.Rows(cnt).Cells(ColumnNo).Value
                            Next cnt
                        Case "UNITS"
                            ColumnNo = 7
                            For cnt As Integer = 0 To dgvQuoteItems.Rows.Count - 1
                                ListCount = ListCount + 1
                                dgvArray(ListCount) = dgvQuoteItems.Rows(cnt).Cells(ColumnNo).Value + ""
                            Next cnt

                        Case "QTYUNITS"
                            ColumnNo = 6
                            For cnt As Integer = 0 To dgvQuoteItems.Rows.Count - 1
                                ListCount = ListCount + 1
                                dgvArray(ListCount) = dgvQuoteItems.Rows(cnt).Cells(ColumnNo).Value & " " & dgvQuoteItems.Rows(cnt).Cells(ColumnNo + 1).Value + ""
                            Next cnt

                        Case "CHARGE"
                            ColumnNo = 8
                            For cnt As Integer = 0 To dgvQuoteItems.Rows.Count - 1
                                ListCount = ListCount + 1
                                ' The format keeps at least two and at most four decimals: 12.5
                                ' prints as 12.50 and 1.23456 as 1.2346.
                                dgvArray(ListCount) = Format(dgvQuoteItems.Rows(cnt).Cells(ColumnNo).Value, "0.00##")
                            Next cnt
                        Case "PRICEPER"
                            ColumnNo = 9
                            For cnt As Integer = 0 To dgvQuoteItems.Rows.Count - 1
                                ListCount = ListCount + 1
                                dgvArray(ListCount) = dgvQuoteItems.Rows(cnt).Cells(ColumnNo).Value
                            Next cnt
                        Case "MINCHARGE"
                            ColumnNo = 10
                            For cnt As Integer = 0 To dgvQuoteItems.Rows.Count - 1
                                ListCount = ListCount + 1
                                ' Column 10 is a minimum-charge flag. Only the value 1 prints MIN
                                ' CHARGE, and every other row gets an empty entry so the row
                                ' positions stay aligned.
                                If dgvQuoteItems.Rows(cnt).Cells(ColumnNo).Value = 1 Then
                                    dgvArray(ListCount) = "MIN CHARGE"
                                Else
                                    dgvArray(ListCount) = ""
                                End If
                            Next cnt
                        Case "PRICE"
                            ColumnNo = 8
                            For cnt As Integer = 0 To dgvQuoteItems.Rows.Count - 1
                                ListCount = ListCount + 1
                                ' For rows with the minimum-charge flag, the charge is followed by
                                ' MIN CHARGE. For other rows it is followed by the column 7 text.
                                If dgvQuoteItems.Rows(cnt).Cells(ColumnNo + 2).Value = 1 Then

                                    dgvArray(ListCount) = Format(dgvQuoteItems.Rows(cnt).Cells(ColumnNo).Value, "0.00##") & " MIN CHARGE"
                                Else
                                    dgvArray(ListCount) = Format(dgvQuoteItems.Rows(cnt).Cells(ColumnNo).Value, "0.00##") & " " & dgvQuoteItems.Rows(cnt).Cells(ColumnNo - 1).Value + ""
                                End If
                            Next cnt
                        Case "LINEPRICE"
                            ColumnNo = 8
                            For cnt As Integer = 0 To dgvQuoteItems.Rows.Count - 1
                                ListCount = ListCount + 1
                                If dgvQuoteItems.Rows(cnt).Cells(ColumnNo + 2).Value = 1 Then
                                    dgvArray(ListCount) = Format(dgvQuoteItems.Rows(cnt).Cells(ColumnNo).Value, "0.00##") & " MIN CHARGE"
                                Else
                                    ' For rows without the flag, the charge is followed by " : ",
                                    ' then column 9, then column 7.
                                    dgvArray(ListCount) = Format(dgvQuoteItems.Rows(cnt).Cells(ColumnNo).Value, "0.00##") & " : " & dgvQuoteItems.Rows(cnt).Cells(ColumnNo + 1).Value & " " & dgvQuoteItems.Rows(cnt).Cells(ColumnNo - 1).Value + ""
                                End If
                            Next cnt
                        Case "LINETOTAL"
                            ColumnNo = 8
                            For cnt As Integer = 0 To dgvQuoteItems.Rows.Count - 1
                                ListCount = ListCount + 1
                                ' Flagged rows show the charge as the line total. Other rows use
                                ' quantity (column 6) divided by column 9, times the charge
                                ' (column 8).
                                If dgvQuoteItems.Rows(cnt).Cells(ColumnNo + 2).Value = 1 Then
                                    dgvArray(ListCount) = Format(dgvQuoteItems.Rows(cnt).Cells(ColumnNo).Value, "0.00")
                                Else
                                    Dim ttl As Single = 0.00
                                    ' For example, a quantity of 250, a column 9 value of 100 and
                                    ' a charge of 12 give 2.5 * 12 = 30, printed as 30.00.
                                    ttl = (dgvQuoteItems.Rows(cnt).Cells(6).Value / dgvQuoteItems.Rows(cnt).Cells(9).Value) * dgvQuoteItems.Rows(cnt).Cells(8).Value
                                    dgvArray(ListCount) = Format(ttl, "0.00")
                                End If
                            Next cnt
                        Case "NOTES"
                            ColumnNo = 11
                            For cnt As Integer = 0 To dgvQuoteItems.Rows.Count - 1
                                ListCount = ListCount + 1
                                dgvArray(ListCount) = dgvQuoteItems.Rows(cnt).Cells(ColumnNo).Value + ""
                            Next cnt

                    End Select
                    ' Only grid-based lists reach this block. The address lists leave ListCount at
                    ' 0.
                    If ListCount > 0 Then
                        If ListFinish > ListCount Then
                            ' ListFinish is a shared field, so this cap also holds for every later
                            ' LIST on the page and for the paging step at the end. With three
                            ' rows, a window of 1 to 20 becomes 1 to 3.
                            ListFinish = ListCount
                        End If
                        ' Only the slice from ListStart to ListFinish is drawn on this page, one
                        ' entry per RowSpacing step downward.
                        For cnt As Short = ListStart To ListFinish
                            ev.Graphics.DrawString(dgvArray(cnt), printfont, TextBrush, xPos * PDFRatio, yPos * PDFRatio)
                            yPos = yPos + RowSpacing
                        Next cnt
                    Else
                        ListCount = RecordMax
                    End If

                Case 10 '"BOX"
                    ' BOX reads its pen exactly as LINE does: GetPenColor sees the whole line, and
                    ' the width comes from the bracket.
                    GetPenColor(inputLine)
                    'drawline use MyPen
                    BracketPos = InStr(inputLine, "(")
                    inputLine = Mid(inputLine, BracketPos + 1, 5)
                    inputLine = Replace(inputLine, ")", "")
                    penwidth = Val(inputLine)
                    MyPen = New Pen(PenColor, penwidth)
                    inputLine = fileReader.ReadLine
                    xPos = (Val(Mid(inputLine, 2, 3)))
                    yPos = (Val(Mid(inputLine, 6, 3)))

                    inputLine = fileReader.ReadLine
                    xPos1 = (Val(Mid(inputLine, 2, 3)))
                    yPos1 = (Val(Mid(inputLine, 6, 3)))

                    ' DrawRectangle takes x, y, width and height, so the second coordinate line is
                    ' the box size, not its far corner.
                    ev.Graphics.DrawRectangle(MyPen, xPos * PDFRatio, yPos * PDFRatio, xPos1 * PDFRatio, yPos1 * PDFRatio)

                Case 11
                    ItemPrint = ""
                    ' PARA gathers every following line as text until it reaches one with X in
                    ' column 1 and Y in column 5. That coordinate line ends the block and sets
                    ' where the text is drawn.
                    Do Until Mid(UCase(inputLine), 1, 1) = "X" And Mid(UCase(inputLine), 5, 1) = "Y"
                        inputLine = fileReader.ReadLine

                        If inputLine Is Nothing OrElse (Mid(UCase(inputLine), 1, 1) = "X" And Mid(UCase(inputLine), 5, 1) = "Y") Then
                            Exit Do
                        End If

                        ' Each collected line ends with a CR/LF, so the drawn block keeps the
                        ' template's line breaks.
                        ItemPrint = ItemPrint & inputLine + vbCrLf
                    Loop

                    xPos = (Val(Mid(inputLine, 2, 3)))
                    yPos = (Val(Mid(inputLine, 6, 3)))
                    ev.Graphics.DrawString(ItemPrint, printfont, TextBrush, xPos * PDFRatio, yPos * PDFRatio)

                Case 12 ' "EMAI"
                    ' EMAI draws nothing. It fills the shared EmailBody with the following lines
                    ' up to a line that starts with "/\", and that marker line is not included.
                    EmailBody = ""
                    Do Until Mid(UCase(inputLine), 1, 2) = "/\"
                        inputLine = fileReader.ReadLine
                        If inputLine Is Nothing OrElse Mid(UCase(inputLine), 1, 2) = "/\" Then Exit Do '20170518
                        EmailBody = EmailBody & inputLine + vbCrLf
                    Loop

                Case 13 ' word wrap

                    Dim X1, Y1 As Short
                    Dim stFormat1 As New StringFormat()

                    ' Word trimming cuts text only at word boundaries, and LineLimit lays out only
                    ' whole lines that fit, so overflow is dropped rather than shown as a partial
                    ' line.
                    stFormat1.Trimming = StringTrimming.Word
                    stFormat1.FormatFlags = StringFormatFlags.LineLimit
                    GetText(UCase(inputLine))

                    inputLine = fileReader.ReadLine
                    xPos = (Val(Mid(inputLine, 2, 3)))
                    yPos = (Val(Mid(inputLine, 6, 3)))


                    ' The second coordinate line gives the width and height of the wrapping
                    ' rectangle in template units.
                    inputLine = fileReader.ReadLine
                    X1 = (Val(Mid(inputLine, 2, 3)))
                    Y1 = CShort(Val(Mid(inputLine, 6, 3)))

                    ' PDFOffset is added only to the x position of wrapped text, before scaling.
                    xPos = xPos + PDFOffset

                    Dim rect1 As New RectangleF(xPos * PDFRatio, yPos * PDFRatio, X1 * PDFRatio, Y1 * PDFRatio)
                    ev.Graphics.DrawString(TextItem, printfont, TextBrush, rect1, stFormat1)

                ' ENDF ends the page. The Loop Until test below catches a line that is exactly
                ' ENDF.
                Case 9 'endfile
                    Exit Do
            End Select

        Loop Until UCase(inputLine) = "ENDF"

        ' On the last page the counters go back to their start values, so the next print job
        ' begins at page 1 with the first RecordMax rows.
        If Page = Pages Then

            ev.HasMorePages = False
            Page = 1
            ListStart = 1
            ListFinish = RecordMax
        Else

            ' Otherwise the row window moves forward by RecordMax. With RecordMax 20 and 45 rows,
            ' page 2 covers rows 21 to 40 and page 3 covers 41 to 60, which the cap below reduces
            ' to 45.
            ev.HasMorePages = True
            Page += 1
            ListStart = ListFinish + 1
            ListFinish = ListFinish + RecordMax
            ' The next slice is capped at the number of grid rows, whichever LIST ran last on
            ' this page.
            If ListFinish > dgvQuoteItems.Rows.Count Then
                ListFinish = dgvQuoteItems.Rows.Count
            End If
        End If

        Finally
        ' The Finally closes the template even when a draw call throws, so the next page event can
        ' open the same file again.
        fileReader.Close()
        fileReader.Dispose()
        End Try

    End Sub

End Class
