' Draws one printed invoice page by replaying a text layout template line by line and turning each
' keyword line into a GDI+ call on the page's Graphics. The keywords are TEXT, FIXE, LINE, BOX,
' PICT, FONT, LIST, PARA, WRAP, EMAI and ENDF. Most keywords are followed by one or two coordinate
' lines in the form "X050Y120", and every coordinate is scaled by a fixed factor before drawing.
' LIST lines collect one column of values per row, from dgvInvoiceItems or, for credit notes and
' miscellaneous invoices, from dgvMiscCredit, and draw only the rows from ListStart to ListFinish.
' At the end of each page the shared fields Page, ListStart and ListFinish either move on by
' RecordMax for the next page or are reset for the next print run. TextItem, TextBrush, PenColor
' and EmailBody are form-level values that are read or written here alongside helper calls.
Imports ObmeRen.modValdavia
Imports System.Data.Odbc
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.IO
Imports System.Drawing.Imaging
Imports System.Drawing.Printing


Partial Public Class frmInvoice
    Inherits System.Windows.Forms.Form


#Region "PrintStuff"
    ''' <summary>
    ''' Renders a single page. Used as a PrintPage handler, it is called again by the printing
    ''' framework whenever it leaves ev.HasMorePages set to True. Each call reads the whole template
    ''' from the top, so every page repeats the same layout and only the window of list rows differs
    ''' between pages.
    ''' </summary>
    Private Sub PrintStuff(ByVal sender As Object, ByVal ev As System.Drawing.Printing.PrintPageEventArgs)
        ' The template is reopened on every call. Its path is DPXOutputPath joined with
        ' DocumentType, so DocumentType selects which layout file is replayed.
        Dim MyStream As New StreamReader(DPXOutputPath & DocumentType)
        Dim StreamBuffer As String = "", FunctionNumber As Short
        Dim FixedText As String = "", VarStr As String = ""
        Dim ThisText As String = "", X As Integer, Y As Integer, X2 As Integer, Y2 As Integer
        ' NewChar holds the position of "(" or "[" in a header line. ListField is the vertical
        ' step, in template units, between successive entries of a LIST block or an address block.
        Dim NewChar As Short, ListField As Short
        ' Every template coordinate is multiplied by PDFX before it reaches Graphics. A template X
        ' of 100 is drawn at 395 and a Y of 20 at 79.
        Dim PDFX As Single = 3.95
        Dim FontSz As Short = 10
        Dim NewFont As String = "Arial"
        ' Arial 10pt bold is the font used until the template's first FONT record replaces
        ' ThisFont.
        Dim ThisFont As New Font(NewFont, FontSz, FontStyle.Bold, GraphicsUnit.Point)
        ' A fresh pen is built from PenColor and PenWidth for each LINE or BOX record and disposed
        ' straight after its single draw.
        Dim DrawPen As Pen, PenWidth As Single = 1
        ' LogoString is declared outside the loop, so a PICT record that matches no tag reuses the
        ' path left by an earlier PICT record on the same page. CheckCounter ends up as the row
        ' count of the last LIST block, and the paging step at the end uses it.
        Dim LogoString As String = "", CheckCounter As Short, PadStr As String = ""

        'If checking is activated then print the signature/stamp before anything else
        If mdiValdavia.tsmDBStatus.Visible = True Then
            ' Any failure drawing the picSample image, such as an empty Image property, is
            ' swallowed, and the page is printed without it.
            Try
                ' Because this image is drawn before any template record, later text, lines and
                ' pictures paint over it. It sits at (39.5, 316) with size 711 by 750.5 after
                ' scaling by PDFX.
                ev.Graphics.DrawImage(mdiValdavia.picSample.Image, 10 * PDFX, 80 * PDFX, 180 * PDFX, 190 * PDFX)
            Catch

            End Try
        End If


        ' The loop ends at a line starting with ENDF or at the end of the file.
        While UCase(StreamBuffer) <> "ENDF" AndAlso Not MyStream.EndOfStream
            ' FixedText and ThisText are cleared for each record, so text from one record cannot
            ' leak into the next.
            FixedText = ""
            ThisText = ""
            ' PenColor goes back to black before each record. TextBrush and ThisFont are not reset
            ' here, so colour and font chosen by a FONT record carry on to every later record on
            ' the page.
            PenColor = Color.Black
            ' Only the header line of a record is read here. Each branch below reads the extra
            ' lines it needs, so the stream stays in step only when every keyword is followed by
            ' the number of lines its branch expects.
            StreamBuffer = MyStream.ReadLine
            FunctionNumber = 0
            ' Records are identified by their first four characters, upper-cased, so the match
            ' ignores case. A line that matches no prefix leaves FunctionNumber at 0 and falls
            ' through the Select without effect. RECO maps to 7, which has no branch, so it is
            ' also read and passed over.
            If Mid(UCase(StreamBuffer), 1, 4) = "TEXT" Then FunctionNumber = 1
            If Mid(UCase(StreamBuffer), 1, 4) = "FIXE" Then FunctionNumber = 2
            If Mid(UCase(StreamBuffer), 1, 4) = "LINE" Then FunctionNumber = 3
            If Mid(UCase(StreamBuffer), 1, 4) = "PICT" Then FunctionNumber = 4
            If Mid(UCase(StreamBuffer), 1, 4) = "FONT" Then FunctionNumber = 5
            If Mid(UCase(StreamBuffer), 1, 4) = "LIST" Then FunctionNumber = 6
            If Mid(UCase(StreamBuffer), 1, 4) = "RECO" Then FunctionNumber = 7
            If Mid(UCase(StreamBuffer), 1, 4) = "ENDF" Then FunctionNumber = 9
            ' BOX is the only keyword matched on three characters. Lines such as "BOX(2)" or
            ' "BOXED(1)" both select the rectangle branch.
            If Mid(UCase(StreamBuffer), 1, 3) = "BOX" Then FunctionNumber = 10
            If Mid(UCase(StreamBuffer), 1, 4) = "PARA" Then FunctionNumber = 11
            If Mid(UCase(StreamBuffer), 1, 4) = "EMAI" Then FunctionNumber = 12
            If Mid(UCase(StreamBuffer), 1, 4) = "WRAP" Then FunctionNumber = 13
            ' Dispatches on the record type. While the loop runs, StreamBuffer holds the last line
            ' consumed by a branch, often a coordinate line, and the While test checks that line
            ' for ENDF.
            Select Case FunctionNumber
                Case 1
                    'TEXT
                    ThisText = UCase(StreamBuffer)
                    ' GetText is handed the upper-cased header line. The value drawn afterwards is
                    ' whatever TextItem holds once that call returns.
                    GetText(ThisText)
                    StreamBuffer = MyStream.ReadLine
                    ' Coordinate lines are fixed-width. Characters 2 to 4 give X and characters 6
                    ' to 8 give Y, so "X050Y120" gives X=50 and Y=120. A short or blank line gives
                    ' 0 through Val.
                    X = Val(Mid(StreamBuffer, 2, 3))
                    Y = Val(Mid(StreamBuffer, 6, 3))
                    ' Example: "X050Y120" places the text's top-left corner at (197.5, 474) in the
                    ' page's Graphics units.
                    ev.Graphics.DrawString(TextItem, ThisFont, TextBrush, X * PDFX, Y * PDFX)

                Case 2
                    'FIXE
                    FixedText = Replace(StreamBuffer, "FixedText.", "")
                    ' Every "$" in the text is printed as "£". The template can therefore write
                    ' the pound sign with a plain "$".
                    FixedText = Replace(FixedText, "$", "£")
                    StreamBuffer = MyStream.ReadLine
                    X = Val(Mid(StreamBuffer, 2, 3))
                    Y = Val(Mid(StreamBuffer, 6, 3))
                    ' FIXE is drawn with the current ThisFont and TextBrush, exactly as TEXT is,
                    ' but from the template's own text rather than from TextItem.
                    ev.Graphics.DrawString(FixedText, ThisFont, TextBrush, X * PDFX, Y * PDFX)

                Case 3
                    'LINE
                    Call GetPenColor(StreamBuffer)
                    ' The pen width sits inside parentheses. For "LINE(2)", "(" is at position 5,
                    ' Mid takes up to five characters from position 6 giving "2)", and removing
                    ' ")" leaves "2". Without "(", InStr returns 0 and Mid starts at character 1,
                    ' which Val reads as 0.
                    NewChar = InStr(StreamBuffer, "(")
                    StreamBuffer = Mid(StreamBuffer, NewChar + 1, 5)
                    ' Widths of up to five characters fit the Mid window, so "LINE(1.5)" yields
                    ' 1.5. Removing ")" matters because Val stops at the first character it cannot
                    ' read.
                    StreamBuffer = Replace(StreamBuffer, ")", "")
                    PenWidth = Val(StreamBuffer)
                    DrawPen = New Pen(PenColor, PenWidth)
                    StreamBuffer = MyStream.ReadLine
                    ' The first coordinate line after a LINE header is the start point. The second
                    ' is the end point, read into X2 and Y2.
                    X = Val(Mid(StreamBuffer, 2, 3))
                    Y = Val(Mid(StreamBuffer, 6, 3))
                    StreamBuffer = MyStream.ReadLine
                    X2 = Val(Mid(StreamBuffer, 2, 3))
                    Y2 = Val(Mid(StreamBuffer, 6, 3))
                    ' Both ends are scaled alike. A start of "X010Y100" and an end of "X190Y100"
                    ' give a horizontal line from (39.5, 395) to (750.5, 395).
                    ev.Graphics.DrawLine(DrawPen, X * PDFX, Y * PDFX, X2 * PDFX, Y2 * PDFX)
                    DrawPen.Dispose()

                Case 4
                    'PICT
                    Try
                        ' All nine LOGO tags are tested one after another rather than as
                        ' alternatives, so if a header names more than one, the last match wins.
                        ' The chosen path is DPXOutputPath followed by the file name held in the
                        ' matching L field.
                        If InStr(UCase(StreamBuffer), "LOGO(1)") Then
                            LogoString = DPXOutputPath & L1 'use the current directory or subfolder as the logo
                        End If
                        If InStr(UCase(StreamBuffer), "LOGO(2)") Then
                            LogoString = DPXOutputPath & L2 'use the current directory or subfolder as the logo
                        End If
                        If InStr(UCase(StreamBuffer), "LOGO(3)") Then
                            LogoString = DPXOutputPath & L3 'use the current directory or subfolder as the logo
                        End If
                        If InStr(UCase(StreamBuffer), "LOGO(4)") Then
                            LogoString = DPXOutputPath & L4 'use the current directory or subfolder as the logo
                        End If
                        If InStr(UCase(StreamBuffer), "LOGO(5)") Then
                            LogoString = DPXOutputPath & L5 'use the current directory or subfolder as the logo
                        End If
                        If InStr(UCase(StreamBuffer), "LOGO(6)") Then
                            LogoString = DPXOutputPath & L6 'use the current directory or subfolder as the logo
                        End If
                        If InStr(UCase(StreamBuffer), "LOGO(7)") Then
                            LogoString = DPXOutputPath & L7 'use the current directory or subfolder as the logo
                        End If
                        If InStr(UCase(StreamBuffer), "LOGO(8)") Then
                            LogoString = DPXOutputPath & L8 'use the current directory or subfolder as the logo
                        End If
                        If InStr(UCase(StreamBuffer), "LOGO(9)") Then
                            LogoString = DPXOutputPath & L9 'use the current directory or subfolder as the logo
                        End If
                        For I As Integer = 1 To 32
                            'SIGN(1) to SIGN(32) is a signature and STAMP(1) to STAMP(32) are stamps
                            If InStr(UCase(StreamBuffer), "SIGN(" & I & ")") <> 0 Then
                                LogoString = DPXOutputPath & "Sign" & I & ".jpg"
                            End If
                            If InStr(UCase(StreamBuffer), "STAMP(" & I & ")") <> 0 Then
                                LogoString = DPXOutputPath & "Stamp" & I & ".jpg"
                            End If
                        Next
                        ' Both coordinate lines are read before any image is loaded. A missing or
                        ' unreadable picture then fails only at Image.FromFile, after its lines
                        ' are consumed, and the reader stays aligned with the next record.
                        StreamBuffer = MyStream.ReadLine
                        X = Val(Mid(StreamBuffer, 2, 3))
                        Y = Val(Mid(StreamBuffer, 6, 3))
                        StreamBuffer = MyStream.ReadLine
                        ' Here the second coordinate pair is a size, not an end point. DrawImage
                        ' takes it as width and height.
                        X2 = Val(Mid(StreamBuffer, 2, 3))
                        Y2 = Val(Mid(StreamBuffer, 6, 3))
                        ' With AspectRatio set, the template height is ignored and recomputed from
                        ' the width. A 300 by 200 image has a ratio of 1.5, so a width of 60 gives
                        ' a height of 40. A width of 50 gives 33.33, which is stored in the
                        ' Integer Y2 as 33.
                        If AspectRatio Then
                            ' The image is opened once only to read its pixel size and is disposed
                            ' at once, before the second load used for drawing.
                            Dim ObjImg As Image = Image.FromFile(LogoString)
                            Dim ImgWidth As Integer
                            Dim ImgHeight As Integer
                            ImgWidth = ObjImg.Width
                            ImgHeight = ObjImg.Height
                            ObjImg.Dispose()
                            Dim AspectR As Double = ImgWidth / ImgHeight
                            Y2 = X2 / AspectR
                        End If
                        ' Using disposes the drawn image when the block ends. Image.FromFile keeps
                        ' the file open until the image is disposed.
                        Using PictureImage As Image = Image.FromFile(LogoString)
                            ev.Graphics.DrawImage(PictureImage, X * PDFX, Y * PDFX, X2 * PDFX, Y2 * PDFX)
                        End Using
                    Catch ex As Exception
                    End Try

                Case 5
                    'FONT
                    Call GetTextBrush(StreamBuffer)
                    ' GetTextBrush sees the whole header before the size is cut out of it. The
                    ' size parse works like LINE: "FONT(12)" yields 12, and a header without "("
                    ' yields 0.
                    NewChar = InStr(StreamBuffer, "(")
                    StreamBuffer = Mid(StreamBuffer, NewChar + 1, 5)
                    StreamBuffer = Replace(StreamBuffer, ")", "")
                    FontSz = Val(StreamBuffer)
                    ' A FONT record spans three lines: the header with the size, then the font
                    ' family name exactly as written, then a bold flag line.
                    StreamBuffer = MyStream.ReadLine
                    NewFont = StreamBuffer
                    StreamBuffer = MyStream.ReadLine
                    ' If building the Font throws, ThisFont keeps the previous font and the two
                    ' lines already read are still consumed.
                    Try
                        'BOLD
                        If InStr(UCase(StreamBuffer), "TRUE") Then
                            ' Any line containing "TRUE" in any case selects bold, so "True" or
                            ' "bold=true" both work. Anything else gives regular.
                            ThisFont = New Font(NewFont, FontSz, FontStyle.Bold, GraphicsUnit.Point)
                        Else
                            ThisFont = New Font(NewFont, FontSz, FontStyle.Regular, GraphicsUnit.Point)
                        End If
                    Catch ex As Exception
                    End Try

                Case 6
                    'LIST
                    VarStr = UCase(StreamBuffer)
                    ' Worked parse of "LIST.PRICE[12]". "[" is at 11, Mid from 12 gives "12]", and
                    ' removing "]" leaves "12". Removing "[12]" from the upper-cased copy leaves
                    ' "LIST.PRICE". ListField then becomes 12. Removing "LIST" and "." leaves
                    ' "PRICE" as the variable name.
                    NewChar = InStr(StreamBuffer, "[")
                    StreamBuffer = Mid(StreamBuffer, NewChar + 1, 5)
                    StreamBuffer = Replace(StreamBuffer, "]", "")
                    ' The bracket text is removed only from the upper-cased copy in VarStr. The
                    ' numeric value in StreamBuffer is kept for ListField.
                    VarStr = Replace(VarStr, "[" & StreamBuffer & "]", "")
                    ' ListField is the Y step between list entries. With Y=100 and ListField=12,
                    ' entries land at 100, 112, 124 and so on before scaling.
                    ListField = Val(StreamBuffer)
                    VarStr = Replace(VarStr, "LIST", "")
                    ' All dots are stripped, so the separator between LIST and the name may be
                    ' omitted or repeated. Slashes are kept, which is why "/KG" and "PRICE/UOM"
                    ' below are matched with their slash.
                    VarStr = Replace(VarStr, ".", "")
                    VarStr = Trim(VarStr)
                    ' The coordinate line after a LIST header gives the position of the first
                    ' drawn entry. Later entries step down from it.
                    StreamBuffer = MyStream.ReadLine
                    X = Val(Mid(StreamBuffer, 2, 3))
                    Y = Val(Mid(StreamBuffer, 6, 3))

                    ' Each LIST block counts its rows from zero, so CheckCounter ends as the
                    ' number of rows this block collected.
                    CheckCounter = 0
                    ' Entries are stored from index 1 and index 0 is never filled. The array is
                    ' sized to hold one entry for every row of either grid.
                    Dim ThisVarStr(Math.Max(dgvMiscCredit.Rows.Count, dgvInvoiceItems.Rows.Count)) As String

                    'select case the var name for the current list entry
                    Select Case VarStr

                        ' Every variable below walks the rows with the same filter and adds
                        ' exactly one entry per kept row, even when the value is blank. Entry k of
                        ' every LIST column therefore belongs to the same grid row, which keeps
                        ' columns lined up. ITEMNO stores the running count itself, giving 1, 2, 3
                        ' and so on.
                        Case "ITEMNO"
                            'purchase origination item number
                            If chkCreditNote.Checked Or chkMiscellaneousInvoice.Checked Then
                                ' In credit-note or miscellaneous mode, a dgvMiscCredit row counts
                                ' only when its column 1 text is not empty.
                                For I As Integer = 0 To dgvMiscCredit.Rows.Count - 1
                                    If dgvMiscCredit.Rows.Item(I).Cells(1).Value <> "" Then
                                        CheckCounter += 1
                                        ThisVarStr(CheckCounter) = CheckCounter
                                    End If
                                Next
                            Else
                                For I As Integer = 0 To dgvInvoiceItems.Rows.Count - 1
                                    ' In normal mode, a dgvInvoiceItems row counts only when
                                    ' column 0 is not 0. Rows with 0 there add no entry to any
                                    ' list.
                                    If dgvInvoiceItems.Rows.Item(I).Cells(0).Value <> 0 Then
                                        CheckCounter += 1
                                        ThisVarStr(CheckCounter) = CheckCounter
                                    End If
                                Next
                            End If

                        ' ORDERNO prints txtOrderRef on every credit or miscellaneous row, since
                        ' that grid holds no per-row order reference. Invoice rows take column 5.
                        Case "ORDERNO"
                            'customers purchase order reference no
                            If chkCreditNote.Checked Or chkMiscellaneousInvoice.Checked Then
                                For I As Integer = 0 To dgvMiscCredit.Rows.Count - 1
                                    If dgvMiscCredit.Rows.Item(I).Cells(1).Value <> "" Then
                                        CheckCounter += 1
                                        ThisVarStr(CheckCounter) = txtOrderRef.Text
                                    End If
                                Next
                            Else
                                For I As Integer = 0 To dgvInvoiceItems.Rows.Count - 1
                                    If dgvInvoiceItems.Rows.Item(I).Cells(0).Value <> 0 Then
                                        CheckCounter += 1
                                        ThisVarStr(CheckCounter) = dgvInvoiceItems.Rows.Item(I).Cells(5).Value + ""
                                    End If
                                Next
                            End If

                        ' MJC reads invoice column 4. Credit rows get a blank entry that still
                        ' uses a slot, so the other columns stay aligned.
                        Case "MJC"
                            If chkCreditNote.Checked Or chkMiscellaneousInvoice.Checked Then
                                For I As Integer = 0 To dgvMiscCredit.Rows.Count - 1
                                    If dgvMiscCredit.Rows.Item(I).Cells(1).Value <> "" Then
                                        CheckCounter += 1
                                        ThisVarStr(CheckCounter) = ""
                                    End If
                                Next
                            Else
                                For I As Integer = 0 To dgvInvoiceItems.Rows.Count - 1
                                    If dgvInvoiceItems.Rows.Item(I).Cells(0).Value <> 0 Then
                                        CheckCounter += 1
                                        ThisVarStr(CheckCounter) = dgvInvoiceItems.Rows.Item(I).Cells(4).Value + ""
                                    End If
                                Next
                            End If

                        ' JOBNO and BATCHIDNO are two names for invoice column 3. Credit rows are
                        ' blank.
                        Case "JOBNO", "BATCHIDNO"
                            If chkCreditNote.Checked Or chkMiscellaneousInvoice.Checked Then
                                For I As Integer = 0 To dgvMiscCredit.Rows.Count - 1
                                    If dgvMiscCredit.Rows.Item(I).Cells(1).Value <> "" Then
                                        CheckCounter += 1
                                        ThisVarStr(CheckCounter) = ""
                                    End If
                                Next
                            Else
                                For I As Integer = 0 To dgvInvoiceItems.Rows.Count - 1
                                    If dgvInvoiceItems.Rows.Item(I).Cells(0).Value <> 0 Then
                                        CheckCounter += 1
                                        ThisVarStr(CheckCounter) = dgvInvoiceItems.Rows.Item(I).Cells(3).Value + ""
                                    End If
                                Next
                            End If

                        ' BATCHNO reads invoice column 8. Credit rows are blank.
                        Case "BATCHNO"
                            If chkCreditNote.Checked Or chkMiscellaneousInvoice.Checked Then
                                For I As Integer = 0 To dgvMiscCredit.Rows.Count - 1
                                    If dgvMiscCredit.Rows.Item(I).Cells(1).Value <> "" Then
                                        CheckCounter += 1
                                        ThisVarStr(CheckCounter) = ""
                                    End If
                                Next
                            Else
                                For I As Integer = 0 To dgvInvoiceItems.Rows.Count - 1
                                    If dgvInvoiceItems.Rows.Item(I).Cells(0).Value <> 0 Then
                                        CheckCounter += 1
                                        ThisVarStr(CheckCounter) = dgvInvoiceItems.Rows.Item(I).Cells(8).Value + ""
                                    End If
                                Next
                            End If

                        ' PARTNO reads invoice column 6 alone. PART below joins columns 6 and 7.
                        Case "PARTNO"
                            If chkCreditNote.Checked Or chkMiscellaneousInvoice.Checked Then
                                For I As Integer = 0 To dgvMiscCredit.Rows.Count - 1
                                    If dgvMiscCredit.Rows.Item(I).Cells(1).Value <> "" Then
                                        CheckCounter += 1
                                        ThisVarStr(CheckCounter) = ""
                                    End If
                                Next
                            Else
                                For I As Integer = 0 To dgvInvoiceItems.Rows.Count - 1
                                    If dgvInvoiceItems.Rows.Item(I).Cells(0).Value <> 0 Then
                                        CheckCounter += 1
                                        ThisVarStr(CheckCounter) = dgvInvoiceItems.Rows.Item(I).Cells(6).Value + ""
                                    End If
                                Next
                            End If

                        ' PART and PARTS join invoice columns 6 and 7 with a space. Credit rows
                        ' use their column 1 description.
                        Case "PART", "PARTS"
                            If chkCreditNote.Checked Or chkMiscellaneousInvoice.Checked Then
                                For I As Integer = 0 To dgvMiscCredit.Rows.Count - 1
                                    If dgvMiscCredit.Rows.Item(I).Cells(1).Value <> "" Then
                                        CheckCounter += 1
                                        ThisVarStr(CheckCounter) = dgvMiscCredit.Rows.Item(I).Cells(1).Value + ""
                                    End If
                                Next
                            Else
                                For I As Integer = 0 To dgvInvoiceItems.Rows.Count - 1
                                    If dgvInvoiceItems.Rows.Item(I).Cells(0).Value <> 0 Then
                                        CheckCounter += 1
                                        ThisVarStr(CheckCounter) = dgvInvoiceItems.Rows.Item(I).Cells(6).Value & " " & dgvInvoiceItems.Rows.Item(I).Cells(7).Value + ""
                                    End If
                                Next
                            End If

                        ' FULLPARTS appends column 28 after columns 6 and 7, separated by spaces.
                        ' Credit rows use column 1.
                        Case "FULLPARTS"
                            If chkCreditNote.Checked Or chkMiscellaneousInvoice.Checked Then
                                For I As Integer = 0 To dgvMiscCredit.Rows.Count - 1
                                    If dgvMiscCredit.Rows.Item(I).Cells(1).Value <> "" Then
                                        CheckCounter += 1
                                        ThisVarStr(CheckCounter) = dgvMiscCredit.Rows.Item(I).Cells(1).Value + ""
                                    End If
                                Next
                            Else
                                For I As Integer = 0 To dgvInvoiceItems.Rows.Count - 1
                                    If dgvInvoiceItems.Rows.Item(I).Cells(0).Value <> 0 Then
                                        CheckCounter += 1
                                        ThisVarStr(CheckCounter) = dgvInvoiceItems.Rows.Item(I).Cells(6).Value & " " & dgvInvoiceItems.Rows.Item(I).Cells(7).Value + "" & " " & dgvInvoiceItems.Rows.Item(I).Cells(28).Value + ""
                                    End If
                                Next
                            End If

                        ' PARTNOISSNAME uses the same three columns as FULLPARTS, but in the order
                        ' 6, 28, 7.
                        Case "PARTNOISSNAME"
                            If chkCreditNote.Checked Or chkMiscellaneousInvoice.Checked Then
                                For I As Integer = 0 To dgvMiscCredit.Rows.Count - 1
                                    If dgvMiscCredit.Rows.Item(I).Cells(1).Value <> "" Then
                                        CheckCounter += 1
                                        ThisVarStr(CheckCounter) = dgvMiscCredit.Rows.Item(I).Cells(1).Value + ""
                                    End If
                                Next
                            Else
                                For I As Integer = 0 To dgvInvoiceItems.Rows.Count - 1
                                    If dgvInvoiceItems.Rows.Item(I).Cells(0).Value <> 0 Then
                                        CheckCounter += 1
                                        ThisVarStr(CheckCounter) = dgvInvoiceItems.Rows.Item(I).Cells(6).Value & " " & dgvInvoiceItems.Rows.Item(I).Cells(28).Value + "" & " " & dgvInvoiceItems.Rows.Item(I).Cells(7).Value + ""
                                    End If
                                Next
                            End If

                        ' Four spellings map to invoice column 28 alone. Credit rows are blank.
                        Case "JOB_PART_ISS", "JOBPARTISS", "PARTISS", "PART_ISS"
                            If chkCreditNote.Checked Or chkMiscellaneousInvoice.Checked Then
                                For I As Integer = 0 To dgvMiscCredit.Rows.Count - 1
                                    If dgvMiscCredit.Rows.Item(I).Cells(1).Value <> "" Then
                                        CheckCounter += 1
                                        ThisVarStr(CheckCounter) = ""
                                    End If
                                Next
                            Else
                                For I As Integer = 0 To dgvInvoiceItems.Rows.Count - 1
                                    If dgvInvoiceItems.Rows.Item(I).Cells(0).Value <> 0 Then
                                        CheckCounter += 1
                                        ThisVarStr(CheckCounter) = dgvInvoiceItems.Rows.Item(I).Cells(28).Value + ""
                                    End If
                                Next
                            End If

                        ' JTL1 to JTL6 read consecutive invoice columns 29 to 34. This one reads
                        ' column 29, and every credit row is blank.
                        Case "JTL1"
                            If chkCreditNote.Checked Or chkMiscellaneousInvoice.Checked Then
                                For I As Integer = 0 To dgvMiscCredit.Rows.Count - 1
                                    If dgvMiscCredit.Rows.Item(I).Cells(1).Value <> "" Then
                                        CheckCounter += 1
                                        ThisVarStr(CheckCounter) = ""
                                    End If
                                Next
                            Else
                                For I As Integer = 0 To dgvInvoiceItems.Rows.Count - 1
                                    If dgvInvoiceItems.Rows.Item(I).Cells(0).Value <> 0 Then
                                        CheckCounter += 1
                                        ThisVarStr(CheckCounter) = dgvInvoiceItems.Rows.Item(I).Cells(29).Value + ""
                                    End If
                                Next
                            End If

                        ' JTL2 reads invoice column 30.
                        Case "JTL2"
                            If chkCreditNote.Checked Or chkMiscellaneousInvoice.Checked Then
                                For I As Integer = 0 To dgvMiscCredit.Rows.Count - 1
                                    If dgvMiscCredit.Rows.Item(I).Cells(1).Value <> "" Then
                                        CheckCounter += 1
                                        ThisVarStr(CheckCounter) = ""
                                    End If
                                Next
                            Else
                                For I As Integer = 0 To dgvInvoiceItems.Rows.Count - 1
                                    If dgvInvoiceItems.Rows.Item(I).Cells(0).Value <> 0 Then
                                        CheckCounter += 1
                                        ThisVarStr(CheckCounter) = dgvInvoiceItems.Rows.Item(I).Cells(30).Value + ""
                                    End If
                                Next
                            End If

                        ' JTL3 reads invoice column 31.
                        Case "JTL3"
                            If chkCreditNote.Checked Or chkMiscellaneousInvoice.Checked Then
                                For I As Integer = 0 To dgvMiscCredit.Rows.Count - 1
                                    If dgvMiscCredit.Rows.Item(I).Cells(1).Value <> "" Then
                                        CheckCounter += 1
                                        ThisVarStr(CheckCounter) = ""
                                    End If
                                Next
                            Else
                                For I As Integer = 0 To dgvInvoiceItems.Rows.Count - 1
                                    If dgvInvoiceItems.Rows.Item(I).Cells(0).Value <> 0 Then
                                        CheckCounter += 1
                                        ThisVarStr(CheckCounter) = dgvInvoiceItems.Rows.Item(I).Cells(31).Value + ""
                                    End If
                                Next
                            End If

                        ' JTL4 reads invoice column 32.
                        Case "JTL4"
                            If chkCreditNote.Checked Or chkMiscellaneousInvoice.Checked Then
                                For I As Integer = 0 To dgvMiscCredit.Rows.Count - 1
                                    If dgvMiscCredit.Rows.Item(I).Cells(1).Value <> "" Then
                                        CheckCounter += 1
                                        ThisVarStr(CheckCounter) = ""
                                    End If
                                Next
                            Else
                                For I As Integer = 0 To dgvInvoiceItems.Rows.Count - 1
                                    If dgvInvoiceItems.Rows.Item(I).Cells(0).Value <> 0 Then
                                        CheckCounter += 1
                                        ThisVarStr(CheckCounter) = dgvInvoiceItems.Rows.Item(I).Cells(32).Value + ""
                                    End If
                                Next
                            End If

                        ' JTL5 reads invoice column 33.
                        Case "JTL5"
                            If chkCreditNote.Checked Or chkMiscellaneousInvoice.Checked Then
                                For I As Integer = 0 To dgvMiscCredit.Rows.Count - 1
                                    If dgvMiscCredit.Rows.Item(I).Cells(1).Value <> "" Then
                                        CheckCounter += 1
                                        ThisVarStr(CheckCounter) = ""
                                    End If
                                Next
                            Else
                                For I As Integer = 0 To dgvInvoiceItems.Rows.Count - 1
                                    If dgvInvoiceItems.Rows.Item(I).Cells(0).Value <> 0 Then
                                        CheckCounter += 1
                                        ThisVarStr(CheckCounter) = dgvInvoiceItems.Rows.Item(I).Cells(33).Value + ""
                                    End If
                                Next
                            End If

                        ' JTL6 reads invoice column 34.
                        Case "JTL6"
                            If chkCreditNote.Checked Or chkMiscellaneousInvoice.Checked Then
                                For I As Integer = 0 To dgvMiscCredit.Rows.Count - 1
                                    If dgvMiscCredit.Rows.Item(I).Cells(1).Value <> "" Then
                                        CheckCounter += 1
                                        ThisVarStr(CheckCounter) = ""
                                    End If
                                Next
                            Else
                                For I As Integer = 0 To dgvInvoiceItems.Rows.Count - 1
                                    If dgvInvoiceItems.Rows.Item(I).Cells(0).Value <> 0 Then
                                        CheckCounter += 1
                                        ThisVarStr(CheckCounter) = dgvInvoiceItems.Rows.Item(I).Cells(34).Value + ""
                                    End If
                                Next
                            End If

                        ' PRIORITY, ADVICEINFO and PREMIUM all print invoice column 36. Credit
                        ' rows are blank.
                        Case "PRIORITY", "ADVICEINFO", "PREMIUM"
                            If chkCreditNote.Checked Or chkMiscellaneousInvoice.Checked Then
                                For I As Integer = 0 To dgvMiscCredit.Rows.Count - 1
                                    If dgvMiscCredit.Rows.Item(I).Cells(1).Value <> "" Then
                                        CheckCounter += 1
                                        ThisVarStr(CheckCounter) = ""
                                    End If
                                Next
                            Else
                                For I As Integer = 0 To dgvInvoiceItems.Rows.Count - 1
                                    If dgvInvoiceItems.Rows.Item(I).Cells(0).Value <> 0 Then
                                        CheckCounter += 1
                                        ThisVarStr(CheckCounter) = dgvInvoiceItems.Rows.Item(I).Cells(36).Value + ""
                                    End If
                                Next
                            End If

                        ' STATUS, CONCESSION and DEVIATION all print invoice column 37. Credit
                        ' rows are blank.
                        Case "STATUS", "CONCESSION", "DEVIATION"
                            If chkCreditNote.Checked Or chkMiscellaneousInvoice.Checked Then
                                For I As Integer = 0 To dgvMiscCredit.Rows.Count - 1
                                    If dgvMiscCredit.Rows.Item(I).Cells(1).Value <> "" Then
                                        CheckCounter += 1
                                        ThisVarStr(CheckCounter) = ""
                                    End If
                                Next
                            Else
                                For I As Integer = 0 To dgvInvoiceItems.Rows.Count - 1
                                    If dgvInvoiceItems.Rows.Item(I).Cells(0).Value <> 0 Then
                                        CheckCounter += 1
                                        ThisVarStr(CheckCounter) = dgvInvoiceItems.Rows.Item(I).Cells(37).Value + ""
                                    End If
                                Next
                            End If

                        ' PARTBATCHNO joins invoice columns 6, 7 and 8 with spaces. Credit rows
                        ' use column 1.
                        Case "PARTBATCHNO"
                            If chkCreditNote.Checked Or chkMiscellaneousInvoice.Checked Then
                                For I As Integer = 0 To dgvMiscCredit.Rows.Count - 1
                                    If dgvMiscCredit.Rows.Item(I).Cells(1).Value <> "" Then
                                        CheckCounter += 1
                                        ThisVarStr(CheckCounter) = dgvMiscCredit.Rows.Item(I).Cells(1).Value + ""
                                    End If
                                Next
                            Else
                                For I As Integer = 0 To dgvInvoiceItems.Rows.Count - 1
                                    If dgvInvoiceItems.Rows.Item(I).Cells(0).Value <> 0 Then
                                        CheckCounter += 1
                                        ThisVarStr(CheckCounter) = dgvInvoiceItems.Rows.Item(I).Cells(6).Value & " " & dgvInvoiceItems.Rows.Item(I).Cells(7).Value & " " & dgvInvoiceItems.Rows.Item(I).Cells(8).Value + ""
                                    End If
                                Next
                            End If

                        ' PARTNAME reads invoice column 7 alone. Credit rows use column 1.
                        Case "PARTNAME"
                            If chkCreditNote.Checked Or chkMiscellaneousInvoice.Checked Then
                                For I As Integer = 0 To dgvMiscCredit.Rows.Count - 1
                                    If dgvMiscCredit.Rows.Item(I).Cells(1).Value <> "" Then
                                        CheckCounter += 1
                                        ThisVarStr(CheckCounter) = dgvMiscCredit.Rows.Item(I).Cells(1).Value + ""
                                    End If
                                Next
                            Else
                                For I As Integer = 0 To dgvInvoiceItems.Rows.Count - 1
                                    If dgvInvoiceItems.Rows.Item(I).Cells(0).Value <> 0 Then
                                        CheckCounter += 1
                                        ThisVarStr(CheckCounter) = dgvInvoiceItems.Rows.Item(I).Cells(7).Value + ""
                                    End If
                                Next
                            End If

                        ' QTY reads column 2 of a credit row or column 9 of an invoice row, stored
                        ' without any padding.
                        Case "QTY"
                            If chkCreditNote.Checked Or chkMiscellaneousInvoice.Checked Then
                                For I As Integer = 0 To dgvMiscCredit.Rows.Count - 1
                                    If dgvMiscCredit.Rows.Item(I).Cells(1).Value <> "" Then
                                        CheckCounter += 1
                                        ThisVarStr(CheckCounter) = dgvMiscCredit.Rows.Item(I).Cells(2).Value
                                    End If
                                Next
                            Else
                                For I As Integer = 0 To dgvInvoiceItems.Rows.Count - 1
                                    If dgvInvoiceItems.Rows.Item(I).Cells(0).Value <> 0 Then
                                        CheckCounter += 1
                                        ThisVarStr(CheckCounter) = dgvInvoiceItems.Rows.Item(I).Cells(9).Value
                                    End If
                                Next
                            End If

                        ' UNIT prints invoice column 10 as it stands. The variants below add "Per
                        ' " or "/ " in front of it.
                        Case "UNIT"
                            If chkCreditNote.Checked Or chkMiscellaneousInvoice.Checked Then
                                For I As Integer = 0 To dgvMiscCredit.Rows.Count - 1
                                    If dgvMiscCredit.Rows.Item(I).Cells(1).Value <> "" Then
                                        CheckCounter += 1
                                        ThisVarStr(CheckCounter) = ""
                                    End If
                                Next
                            Else
                                For I As Integer = 0 To dgvInvoiceItems.Rows.Count - 1
                                    If dgvInvoiceItems.Rows.Item(I).Cells(0).Value <> 0 Then
                                        CheckCounter += 1
                                        ThisVarStr(CheckCounter) = dgvInvoiceItems.Rows.Item(I).Cells(10).Value + ""
                                    End If
                                Next
                            End If

                        ' PERKG adds "Per " only when column 10 contains "KG" in any case. A unit
                        ' of "kg" prints "Per kg", while "EA" prints "EA".
                        Case "PERKG"
                            If chkCreditNote.Checked Or chkMiscellaneousInvoice.Checked Then
                                For I As Integer = 0 To dgvMiscCredit.Rows.Count - 1
                                    If dgvMiscCredit.Rows.Item(I).Cells(1).Value <> "" Then
                                        CheckCounter += 1
                                        ThisVarStr(CheckCounter) = ""
                                    End If
                                Next
                            Else
                                For I As Integer = 0 To dgvInvoiceItems.Rows.Count - 1
                                    If dgvInvoiceItems.Rows.Item(I).Cells(0).Value <> 0 Then
                                        CheckCounter += 1
                                        If InStr(UCase(dgvInvoiceItems.Rows.Item(I).Cells(10).Value + ""), "KG") <> 0 Then
                                            ThisVarStr(CheckCounter) = "Per " & dgvInvoiceItems.Rows.Item(I).Cells(10).Value + ""
                                        Else
                                            ThisVarStr(CheckCounter) = dgvInvoiceItems.Rows.Item(I).Cells(10).Value + ""
                                        End If
                                    End If
                                Next
                            End If

                        ' "/KG" works like PERKG but with the prefix "/ ". A unit of "Kg" prints
                        ' "/ Kg", and other units print unchanged.
                        Case "/KG"
                            If chkCreditNote.Checked Or chkMiscellaneousInvoice.Checked Then
                                For I As Integer = 0 To dgvMiscCredit.Rows.Count - 1
                                    If dgvMiscCredit.Rows.Item(I).Cells(1).Value <> "" Then
                                        CheckCounter += 1
                                        ThisVarStr(CheckCounter) = ""
                                    End If
                                Next
                            Else
                                For I As Integer = 0 To dgvInvoiceItems.Rows.Count - 1
                                    If dgvInvoiceItems.Rows.Item(I).Cells(0).Value <> 0 Then
                                        CheckCounter += 1
                                        If InStr(UCase(dgvInvoiceItems.Rows.Item(I).Cells(10).Value + ""), "KG") <> 0 Then
                                            ThisVarStr(CheckCounter) = "/ " & dgvInvoiceItems.Rows.Item(I).Cells(10).Value + ""
                                        Else
                                            ThisVarStr(CheckCounter) = dgvInvoiceItems.Rows.Item(I).Cells(10).Value + ""
                                        End If
                                    End If
                                Next
                            End If

                        ' PERUOM puts "Per " before any unit, so "EA" prints "Per EA".
                        Case "PERUOM"
                            If chkCreditNote.Checked Or chkMiscellaneousInvoice.Checked Then
                                For I As Integer = 0 To dgvMiscCredit.Rows.Count - 1
                                    If dgvMiscCredit.Rows.Item(I).Cells(1).Value <> "" Then
                                        CheckCounter += 1
                                        ThisVarStr(CheckCounter) = ""
                                    End If
                                Next
                            Else
                                For I As Integer = 0 To dgvInvoiceItems.Rows.Count - 1
                                    If dgvInvoiceItems.Rows.Item(I).Cells(0).Value <> 0 Then
                                        CheckCounter += 1
                                        ThisVarStr(CheckCounter) = "Per " & dgvInvoiceItems.Rows.Item(I).Cells(10).Value + ""
                                    End If
                                Next
                            End If

                        ' "/UOM" puts "/ " before any unit, so "EA" prints "/ EA".
                        Case "/UOM"
                            If chkCreditNote.Checked Or chkMiscellaneousInvoice.Checked Then
                                For I As Integer = 0 To dgvMiscCredit.Rows.Count - 1
                                    If dgvMiscCredit.Rows.Item(I).Cells(1).Value <> "" Then
                                        CheckCounter += 1
                                        ThisVarStr(CheckCounter) = ""
                                    End If
                                Next
                            Else
                                For I As Integer = 0 To dgvInvoiceItems.Rows.Count - 1
                                    If dgvInvoiceItems.Rows.Item(I).Cells(0).Value <> 0 Then
                                        CheckCounter += 1
                                        ThisVarStr(CheckCounter) = "/ " & dgvInvoiceItems.Rows.Item(I).Cells(10).Value + ""
                                    End If
                                Next
                            End If

                        Case "PRICE/UOM"
                            If chkCreditNote.Checked Or chkMiscellaneousInvoice.Checked Then
                                ' This credit loop has no column 1 test, so every dgvMiscCredit
                                ' row, including one with an empty description, adds an entry.
                                For I As Integer = 0 To dgvMiscCredit.Rows.Count - 1
                                    CheckCounter += 1
                                    ' Column 4 ticked (not 0) gives the suffix " min", anything else "
                                    ' ea". 25.00 prints "25.00 min" or "25.00 ea".
                                    If dgvMiscCredit.Rows.Item(I).Cells(4).Value <> 0 Then
                                        ThisVarStr(CheckCounter) = dgvMiscCredit.Rows.Item(I).Cells(3).Value & " min"
                                    Else
                                        ThisVarStr(CheckCounter) = dgvMiscCredit.Rows.Item(I).Cells(3).Value & " ea"
                                    End If
                                Next
                            Else
                                For I As Integer = 0 To dgvInvoiceItems.Rows.Count - 1
                                    If dgvInvoiceItems.Rows.Item(I).Cells(0).Value <> 0 Then
                                        CheckCounter += 1
                                        ' Invoice rows print price, then " / ", then unit, so 12.5
                                        ' with "KG" prints "12.5 / KG".
                                        ThisVarStr(CheckCounter) = dgvInvoiceItems.Rows.Item(I).Cells(11).Value & " / " & dgvInvoiceItems.Rows.Item(I).Cells(10).Value + ""
                                    End If
                                Next
                            End If

                        Case "PRICEPERUOM"
                            If chkCreditNote.Checked Or chkMiscellaneousInvoice.Checked Then
                                For I As Integer = 0 To dgvMiscCredit.Rows.Count - 1
                                    If dgvMiscCredit.Rows.Item(I).Cells(1).Value <> "" Then
                                        CheckCounter += 1
                                        ThisVarStr(CheckCounter) = ""
                                    End If
                                Next
                            Else
                                For I As Integer = 0 To dgvInvoiceItems.Rows.Count - 1
                                    If dgvInvoiceItems.Rows.Item(I).Cells(0).Value <> 0 Then
                                        CheckCounter += 1
                                        ' PRICEPERUOM prints price, " Per ", then unit, for
                                        ' example "12.5 Per KG".
                                        ThisVarStr(CheckCounter) = dgvInvoiceItems.Rows.Item(I).Cells(11).Value & " Per " & dgvInvoiceItems.Rows.Item(I).Cells(10).Value + ""
                                    End If
                                Next
                            End If

                        Case "PRICEPERKG"
                            If chkCreditNote.Checked Or chkMiscellaneousInvoice.Checked Then
                                For I As Integer = 0 To dgvMiscCredit.Rows.Count - 1
                                    If dgvMiscCredit.Rows.Item(I).Cells(1).Value <> "" Then
                                        CheckCounter += 1
                                        ThisVarStr(CheckCounter) = ""
                                    End If
                                Next
                            Else
                                For I As Integer = 0 To dgvInvoiceItems.Rows.Count - 1
                                    If dgvInvoiceItems.Rows.Item(I).Cells(0).Value <> 0 Then
                                        CheckCounter += 1
                                        PadStr = ""
                                        ' The padding thresholds are tested in turn, and each
                                        ' smaller bound overwrites the one before. 45.5 ends with
                                        ' six spaces, 7 with eight, 2500 with two, and 12345 with
                                        ' none. Leading spaces grow as the value has fewer digits,
                                        ' which pushes short numbers to the right.
                                        If dgvInvoiceItems.Rows.Item(I).Cells(11).Value < 100000 Then PadStr = ""
                                        If dgvInvoiceItems.Rows.Item(I).Cells(11).Value < 10000 Then PadStr = "  "
                                        If dgvInvoiceItems.Rows.Item(I).Cells(11).Value < 1000 Then PadStr = "    "
                                        If dgvInvoiceItems.Rows.Item(I).Cells(11).Value < 100 Then PadStr = "      "
                                        If dgvInvoiceItems.Rows.Item(I).Cells(11).Value < 10 Then PadStr = "        "
                                        ' Only a kg unit gets " Per " between price and unit.
                                        ' Other units are separated by a single space, so "EA"
                                        ' prints like "12.5 EA".
                                        If InStr(UCase(dgvInvoiceItems.Rows.Item(I).Cells(10).Value + ""), "KG") <> 0 Then
                                            ThisVarStr(CheckCounter) = PadStr & dgvInvoiceItems.Rows.Item(I).Cells(11).Value & " Per " & dgvInvoiceItems.Rows.Item(I).Cells(10).Value + ""
                                        Else
                                            ThisVarStr(CheckCounter) = PadStr & dgvInvoiceItems.Rows.Item(I).Cells(11).Value & " " & dgvInvoiceItems.Rows.Item(I).Cells(10).Value + ""
                                        End If
                                    End If
                                Next
                            End If

                        Case "PRICE/KG"
                            If chkCreditNote.Checked Or chkMiscellaneousInvoice.Checked Then
                                For I As Integer = 0 To dgvMiscCredit.Rows.Count - 1
                                    If dgvMiscCredit.Rows.Item(I).Cells(1).Value <> "" Then
                                        CheckCounter += 1
                                        ThisVarStr(CheckCounter) = ""
                                    End If
                                Next
                            Else
                                For I As Integer = 0 To dgvInvoiceItems.Rows.Count - 1
                                    If dgvInvoiceItems.Rows.Item(I).Cells(0).Value <> 0 Then
                                        CheckCounter += 1
                                        PadStr = ""
                                        If dgvInvoiceItems.Rows.Item(I).Cells(11).Value < 100000 Then PadStr = ""
                                        If dgvInvoiceItems.Rows.Item(I).Cells(11).Value < 10000 Then PadStr = "  "
                                        If dgvInvoiceItems.Rows.Item(I).Cells(11).Value < 1000 Then PadStr = "    "
                                        If dgvInvoiceItems.Rows.Item(I).Cells(11).Value < 100 Then PadStr = "      "
                                        If dgvInvoiceItems.Rows.Item(I).Cells(11).Value < 10 Then PadStr = "        "
                                        ' The same padding and kg test as PRICEPERKG, but the kg
                                        ' separator is " / ".
                                        If InStr(UCase(dgvInvoiceItems.Rows.Item(I).Cells(10).Value + ""), "KG") <> 0 Then
                                            ThisVarStr(CheckCounter) = PadStr & dgvInvoiceItems.Rows.Item(I).Cells(11).Value & " / " & dgvInvoiceItems.Rows.Item(I).Cells(10).Value + ""
                                        Else
                                            ThisVarStr(CheckCounter) = PadStr & dgvInvoiceItems.Rows.Item(I).Cells(11).Value & " " & dgvInvoiceItems.Rows.Item(I).Cells(10).Value + ""
                                        End If
                                    End If
                                Next
                            End If

                        Case "QTYUNIT"
                            If chkCreditNote.Checked Or chkMiscellaneousInvoice.Checked Then
                                For I As Integer = 0 To dgvMiscCredit.Rows.Count - 1
                                    If dgvMiscCredit.Rows.Item(I).Cells(1).Value <> "" Then
                                        CheckCounter += 1
                                        ThisVarStr(CheckCounter) = dgvMiscCredit.Rows.Item(I).Cells(2).Value
                                    End If
                                Next
                            Else
                                For I As Integer = 0 To dgvInvoiceItems.Rows.Count - 1
                                    If dgvInvoiceItems.Rows.Item(I).Cells(0).Value <> 0 Then
                                        CheckCounter += 1
                                        ' QTYUNIT joins invoice quantity in column 9 and unit in
                                        ' column 10, for example "40 KG". Credit rows print the
                                        ' column 2 quantity alone.
                                        ThisVarStr(CheckCounter) = dgvInvoiceItems.Rows.Item(I).Cells(9).Value & " " & dgvInvoiceItems.Rows.Item(I).Cells(10).Value + ""
                                    End If
                                Next
                            End If

                        Case "PRICEUNIT"
                            If chkCreditNote.Checked Or chkMiscellaneousInvoice.Checked Then
                                For I As Integer = 0 To dgvMiscCredit.Rows.Count - 1
                                    If dgvMiscCredit.Rows.Item(I).Cells(1).Value <> "" Then
                                        CheckCounter += 1
                                        ThisVarStr(CheckCounter) = dgvMiscCredit.Rows.Item(I).Cells(3).Value
                                        ' On a minimum order invoice the credit price is replaced
                                        ' by " - ", after the value has been stored.
                                        If InvoiceType = "MINIMUM ORDER INVOICE" Then ThisVarStr(CheckCounter) = " - "
                                    End If
                                Next
                            Else
                                For I As Integer = 0 To dgvInvoiceItems.Rows.Count - 1
                                    If dgvInvoiceItems.Rows.Item(I).Cells(0).Value <> 0 Then
                                        CheckCounter += 1
                                        PadStr = ""
                                        If dgvInvoiceItems.Rows.Item(I).Cells(11).Value < 100000 Then PadStr = ""
                                        If dgvInvoiceItems.Rows.Item(I).Cells(11).Value < 10000 Then PadStr = "  "
                                        If dgvInvoiceItems.Rows.Item(I).Cells(11).Value < 1000 Then PadStr = "    "
                                        If dgvInvoiceItems.Rows.Item(I).Cells(11).Value < 100 Then PadStr = "      "
                                        If dgvInvoiceItems.Rows.Item(I).Cells(11).Value < 10 Then PadStr = "        "
                                        ' PRICEUNIT pads column 11 by its size and then appends a
                                        ' space and the unit in column 10.
                                        ThisVarStr(CheckCounter) = PadStr & dgvInvoiceItems.Rows.Item(I).Cells(11).Value & " " & dgvInvoiceItems.Rows.Item(I).Cells(10).Value + ""
                                    End If
                                Next
                            End If

                        Case "PRICE"
                            If chkCreditNote.Checked Or chkMiscellaneousInvoice.Checked Then
                                For I As Integer = 0 To dgvMiscCredit.Rows.Count - 1
                                    If dgvMiscCredit.Rows.Item(I).Cells(1).Value <> "" Then
                                        CheckCounter += 1
                                        ThisVarStr(CheckCounter) = dgvMiscCredit.Rows.Item(I).Cells(3).Value
                                    End If
                                Next
                            Else
                                For I As Integer = 0 To dgvInvoiceItems.Rows.Count - 1
                                    If dgvInvoiceItems.Rows.Item(I).Cells(0).Value <> 0 Then
                                        CheckCounter += 1
                                        ' A value of 2 in invoice column 25 prints "FOC" instead
                                        ' of a price, and skips both padding and the minimum order
                                        ' override.
                                        If dgvInvoiceItems.Rows.Item(I).Cells(25).Value = 2 Then
                                            ThisVarStr(CheckCounter) = "FOC"
                                        Else
                                            PadStr = ""
                                            If dgvInvoiceItems.Rows.Item(I).Cells(11).Value < 100000 Then PadStr = ""
                                            If dgvInvoiceItems.Rows.Item(I).Cells(11).Value < 10000 Then PadStr = "  "
                                            If dgvInvoiceItems.Rows.Item(I).Cells(11).Value < 1000 Then PadStr = "    "
                                            If dgvInvoiceItems.Rows.Item(I).Cells(11).Value < 100 Then PadStr = "      "
                                            If dgvInvoiceItems.Rows.Item(I).Cells(11).Value < 10 Then PadStr = "        "
                                            ThisVarStr(CheckCounter) = PadStr & dgvInvoiceItems.Rows.Item(I).Cells(11).Value
                                            ' The minimum order override runs after padding, so
                                            ' the padded price is discarded and " - " is printed.
                                            If InvoiceType = "MINIMUM ORDER INVOICE" Then ThisVarStr(CheckCounter) = " - "
                                        End If
                                    End If
                                Next
                            End If

                        Case "ACTUALPRICE"
                            If chkCreditNote.Checked Or chkMiscellaneousInvoice.Checked Then
                                For I As Integer = 0 To dgvMiscCredit.Rows.Count - 1
                                    If dgvMiscCredit.Rows.Item(I).Cells(1).Value <> "" Then
                                        CheckCounter += 1
                                        ThisVarStr(CheckCounter) = dgvMiscCredit.Rows.Item(I).Cells(3).Value
                                    End If
                                Next
                            Else
                                For I As Integer = 0 To dgvInvoiceItems.Rows.Count - 1
                                    If dgvInvoiceItems.Rows.Item(I).Cells(0).Value <> 0 Then
                                        CheckCounter += 1
                                        If dgvInvoiceItems.Rows.Item(I).Cells(25).Value = 2 Then
                                            ' Both arms of the column 25 test store column 11, so
                                            ' ACTUALPRICE prints the unpadded price for every row.
                                            ' On a minimum order invoice it prints " - ".
                                            ThisVarStr(CheckCounter) = dgvInvoiceItems.Rows.Item(I).Cells(11).Value
                                        Else
                                            ThisVarStr(CheckCounter) = dgvInvoiceItems.Rows.Item(I).Cells(11).Value
                                        End If
                                        If InvoiceType = "MINIMUM ORDER INVOICE" Then ThisVarStr(CheckCounter) = " - "
                                    End If
                                Next
                            End If

                        Case "ZEROPRICE"
                            If chkCreditNote.Checked Or chkMiscellaneousInvoice.Checked Then
                                For I As Integer = 0 To dgvMiscCredit.Rows.Count - 1
                                    If dgvMiscCredit.Rows.Item(I).Cells(1).Value <> "" Then
                                        CheckCounter += 1
                                        ThisVarStr(CheckCounter) = dgvMiscCredit.Rows.Item(I).Cells(3).Value
                                    End If
                                Next
                            Else
                                For I As Integer = 0 To dgvInvoiceItems.Rows.Count - 1
                                    If dgvInvoiceItems.Rows.Item(I).Cells(0).Value <> 0 Then
                                        CheckCounter += 1
                                        PadStr = ""
                                        If dgvInvoiceItems.Rows.Item(I).Cells(11).Value < 100000 Then PadStr = ""
                                        If dgvInvoiceItems.Rows.Item(I).Cells(11).Value < 10000 Then PadStr = "  "
                                        If dgvInvoiceItems.Rows.Item(I).Cells(11).Value < 1000 Then PadStr = "    "
                                        If dgvInvoiceItems.Rows.Item(I).Cells(11).Value < 100 Then PadStr = "      "
                                        If dgvInvoiceItems.Rows.Item(I).Cells(11).Value < 10 Then PadStr = "        "
                                        If dgvInvoiceItems.Rows.Item(I).Cells(25).Value = 2 Then
                                            ' ZEROPRICE prints a fixed, already padded "0.00" for
                                            ' column 25 = 2. Other rows print the padded price, or
                                            ' " - " on a minimum order invoice.
                                            ThisVarStr(CheckCounter) = "        0.00"
                                        Else
                                            ThisVarStr(CheckCounter) = PadStr & dgvInvoiceItems.Rows.Item(I).Cells(11).Value
                                            If InvoiceType = "MINIMUM ORDER INVOICE" Then ThisVarStr(CheckCounter) = " - "
                                        End If
                                    End If
                                Next
                            End If

                        Case "PRICEPER"
                            If chkCreditNote.Checked Or chkMiscellaneousInvoice.Checked Then
                                For I As Integer = 0 To dgvMiscCredit.Rows.Count - 1
                                    If dgvMiscCredit.Rows.Item(I).Cells(1).Value <> "" Then
                                        CheckCounter += 1
                                        ' PRICEPER is "1" on every credit row. Invoice rows take
                                        ' column 12.
                                        ThisVarStr(CheckCounter) = "1"
                                    End If
                                Next
                            Else
                                For I As Integer = 0 To dgvInvoiceItems.Rows.Count - 1
                                    If dgvInvoiceItems.Rows.Item(I).Cells(0).Value <> 0 Then
                                        CheckCounter += 1
                                        ThisVarStr(CheckCounter) = dgvInvoiceItems.Rows.Item(I).Cells(12).Value
                                    End If
                                Next
                            End If

                        Case "FINISH"
                            If chkCreditNote.Checked Or chkMiscellaneousInvoice.Checked Then
                                For I As Integer = 0 To dgvMiscCredit.Rows.Count - 1
                                    If dgvMiscCredit.Rows.Item(I).Cells(1).Value <> "" Then
                                        CheckCounter += 1
                                        ThisVarStr(CheckCounter) = ""
                                    End If
                                Next
                            Else
                                For I As Integer = 0 To dgvInvoiceItems.Rows.Count - 1
                                    If dgvInvoiceItems.Rows.Item(I).Cells(0).Value <> 0 Then
                                        CheckCounter += 1
                                        ' FINISH joins invoice columns 14 and 15 with a space.
                                        ' FINISHNAME and FINISHDESC below print each of those
                                        ' columns alone.
                                        ThisVarStr(CheckCounter) = dgvInvoiceItems.Rows.Item(I).Cells(14).Value & " " & dgvInvoiceItems.Rows.Item(I).Cells(15).Value + ""
                                    End If
                                Next
                            End If

                        Case "FINISHNAME"
                            If chkCreditNote.Checked Or chkMiscellaneousInvoice.Checked Then
                                For I As Integer = 0 To dgvMiscCredit.Rows.Count - 1
                                    If dgvMiscCredit.Rows.Item(I).Cells(1).Value <> "" Then
                                        CheckCounter += 1
                                        ThisVarStr(CheckCounter) = ""
                                    End If
                                Next
                            Else
                                For I As Integer = 0 To dgvInvoiceItems.Rows.Count - 1
                                    If dgvInvoiceItems.Rows.Item(I).Cells(0).Value <> 0 Then
                                        CheckCounter += 1
                                        ' FINISHNAME is invoice column 14 only. Credit rows are
                                        ' blank.
                                        ThisVarStr(CheckCounter) = dgvInvoiceItems.Rows.Item(I).Cells(14).Value + ""
                                    End If
                                Next
                            End If

                        Case "FINISHDESC"
                            If chkCreditNote.Checked Or chkMiscellaneousInvoice.Checked Then
                                For I As Integer = 0 To dgvMiscCredit.Rows.Count - 1
                                    If dgvMiscCredit.Rows.Item(I).Cells(1).Value <> "" Then
                                        CheckCounter += 1
                                        ThisVarStr(CheckCounter) = ""
                                    End If
                                Next
                            Else
                                For I As Integer = 0 To dgvInvoiceItems.Rows.Count - 1
                                    If dgvInvoiceItems.Rows.Item(I).Cells(0).Value <> 0 Then
                                        CheckCounter += 1
                                        ' FINISHDESC is invoice column 15 only. Credit rows are
                                        ' blank.
                                        ThisVarStr(CheckCounter) = dgvInvoiceItems.Rows.Item(I).Cells(15).Value + ""
                                    End If
                                Next
                            End If

                        Case "SPECIFICATION"
                            If chkCreditNote.Checked Or chkMiscellaneousInvoice.Checked Then
                                For I As Integer = 0 To dgvMiscCredit.Rows.Count - 1
                                    If dgvMiscCredit.Rows.Item(I).Cells(1).Value <> "" Then
                                        CheckCounter += 1
                                        ThisVarStr(CheckCounter) = ""
                                    End If
                                Next
                            Else
                                For I As Integer = 0 To dgvInvoiceItems.Rows.Count - 1
                                    If dgvInvoiceItems.Rows.Item(I).Cells(0).Value <> 0 Then
                                        CheckCounter += 1
                                        ' SPECIFICATION is invoice column 16. Credit rows are
                                        ' blank.
                                        ThisVarStr(CheckCounter) = dgvInvoiceItems.Rows.Item(I).Cells(16).Value + ""
                                    End If
                                Next
                            End If

                        Case "FINISHSPECIFICATION"
                            If chkCreditNote.Checked Or chkMiscellaneousInvoice.Checked Then
                                For I As Integer = 0 To dgvMiscCredit.Rows.Count - 1
                                    If dgvMiscCredit.Rows.Item(I).Cells(1).Value <> "" Then
                                        CheckCounter += 1
                                        ThisVarStr(CheckCounter) = ""
                                    End If
                                Next
                            Else
                                For I As Integer = 0 To dgvInvoiceItems.Rows.Count - 1
                                    If dgvInvoiceItems.Rows.Item(I).Cells(0).Value <> 0 Then
                                        CheckCounter += 1
                                        ' Columns 14 and 15 are joined by one space, and column 16
                                        ' follows after two spaces, for example "A B  C".
                                        ThisVarStr(CheckCounter) = dgvInvoiceItems.Rows.Item(I).Cells(14).Value & " " & dgvInvoiceItems.Rows.Item(I).Cells(15).Value & " " & " " & dgvInvoiceItems.Rows.Item(I).Cells(16).Value + ""
                                    End If
                                Next
                            End If

                        Case "TOTAL", "LINETOTAL"
                            If chkCreditNote.Checked Or chkMiscellaneousInvoice.Checked Then
                                For I As Integer = 0 To dgvMiscCredit.Rows.Count - 1
                                    If dgvMiscCredit.Rows.Item(I).Cells(1).Value <> "" Then
                                        CheckCounter += 1
                                        ' Credit line totals come from column 5 as stored. Invoice
                                        ' totals in column 17 use the same padding table as
                                        ' prices.
                                        ThisVarStr(CheckCounter) = dgvMiscCredit.Rows.Item(I).Cells(5).Value
                                    End If
                                Next
                            Else
                                For I As Integer = 0 To dgvInvoiceItems.Rows.Count - 1
                                    If dgvInvoiceItems.Rows.Item(I).Cells(0).Value <> 0 Then
                                        CheckCounter += 1
                                        PadStr = ""
                                        If dgvInvoiceItems.Rows.Item(I).Cells(17).Value < 100000 Then PadStr = ""
                                        If dgvInvoiceItems.Rows.Item(I).Cells(17).Value < 10000 Then PadStr = "  "
                                        If dgvInvoiceItems.Rows.Item(I).Cells(17).Value < 1000 Then PadStr = "    "
                                        If dgvInvoiceItems.Rows.Item(I).Cells(17).Value < 100 Then PadStr = "      "
                                        If dgvInvoiceItems.Rows.Item(I).Cells(17).Value < 10 Then PadStr = "        "
                                        ThisVarStr(CheckCounter) = PadStr & dgvInvoiceItems.Rows.Item(I).Cells(17).Value
                                        ' On a minimum order invoice each line total prints as " -
                                        ' ", whatever column 17 holds.
                                        If InvoiceType = "MINIMUM ORDER INVOICE" Then ThisVarStr(CheckCounter) = " - "
                                    End If
                                Next
                            End If

                        Case "FOCTOTAL"
                            If chkCreditNote.Checked Or chkMiscellaneousInvoice.Checked Then
                                For I As Integer = 0 To dgvMiscCredit.Rows.Count - 1
                                    If dgvMiscCredit.Rows.Item(I).Cells(1).Value <> "" Then
                                        CheckCounter += 1
                                        ThisVarStr(CheckCounter) = dgvMiscCredit.Rows.Item(I).Cells(5).Value
                                    End If
                                Next
                            Else
                                For I As Integer = 0 To dgvInvoiceItems.Rows.Count - 1
                                    If dgvInvoiceItems.Rows.Item(I).Cells(0).Value <> 0 Then
                                        CheckCounter += 1
                                        ' FOCTOTAL prints "FOC" for column 25 = 2 instead of the
                                        ' padded column 17 total. This variable has no minimum
                                        ' order override.
                                        If dgvInvoiceItems.Rows.Item(I).Cells(25).Value = 2 Then
                                            ThisVarStr(CheckCounter) = "FOC"
                                        Else
                                            PadStr = ""
                                            If dgvInvoiceItems.Rows.Item(I).Cells(17).Value < 100000 Then PadStr = ""
                                            If dgvInvoiceItems.Rows.Item(I).Cells(17).Value < 10000 Then PadStr = "  "
                                            If dgvInvoiceItems.Rows.Item(I).Cells(17).Value < 1000 Then PadStr = "    "
                                            If dgvInvoiceItems.Rows.Item(I).Cells(17).Value < 100 Then PadStr = "      "
                                            If dgvInvoiceItems.Rows.Item(I).Cells(17).Value < 10 Then PadStr = "        "
                                            ThisVarStr(CheckCounter) = PadStr & dgvInvoiceItems.Rows.Item(I).Cells(17).Value
                                        End If
                                    End If
                                Next
                            End If

                        Case "DELIVERYNO", "DELNO"
                            If chkCreditNote.Checked Or chkMiscellaneousInvoice.Checked Then
                                For I As Integer = 0 To dgvMiscCredit.Rows.Count - 1
                                    If dgvMiscCredit.Rows.Item(I).Cells(1).Value <> "" Then
                                        CheckCounter += 1
                                        ThisVarStr(CheckCounter) = ""
                                    End If
                                Next
                            Else
                                For I As Integer = 0 To dgvInvoiceItems.Rows.Count - 1
                                    If dgvInvoiceItems.Rows.Item(I).Cells(0).Value <> 0 Then
                                        CheckCounter += 1
                                        ' DELIVERYNO and DELNO print invoice column 18 as it
                                        ' stands. Credit rows are blank.
                                        ThisVarStr(CheckCounter) = dgvInvoiceItems.Rows.Item(I).Cells(18).Value + ""
                                    End If
                                Next
                            End If

                        Case "DELIVERY_NOTE", "DELIVERY_NOTES"
                            If chkCreditNote.Checked Or chkMiscellaneousInvoice.Checked Then
                                For I As Integer = 0 To dgvMiscCredit.Rows.Count - 1
                                    If dgvMiscCredit.Rows.Item(I).Cells(1).Value <> "" Then
                                        CheckCounter += 1
                                        ThisVarStr(CheckCounter) = ""
                                    End If
                                Next
                            Else
                                For I As Integer = 0 To dgvInvoiceItems.Rows.Count - 1
                                    If dgvInvoiceItems.Rows.Item(I).Cells(0).Value <> 0 Then
                                        CheckCounter += 1
                                        ThisVarStr(CheckCounter) = dgvInvoiceItems.Rows.Item(I).Cells(18).Value + ""
                                        ' The label is added only when the value is longer than
                                        ' one character. "D123" becomes "Delivery Note: D123",
                                        ' while an empty or single-character value stays as it is.
                                        If Len(ThisVarStr(CheckCounter)) > 1 Then
                                            ThisVarStr(CheckCounter) = "Delivery Note: " & ThisVarStr(CheckCounter)
                                        End If
                                    End If
                                Next
                            End If

                        Case "DEPT"
                            If chkCreditNote.Checked Or chkMiscellaneousInvoice.Checked Then
                                For I As Integer = 0 To dgvMiscCredit.Rows.Count - 1
                                    If dgvMiscCredit.Rows.Item(I).Cells(1).Value <> "" Then
                                        CheckCounter += 1
                                        ThisVarStr(CheckCounter) = ""
                                    End If
                                Next
                            Else
                                For I As Integer = 0 To dgvInvoiceItems.Rows.Count - 1
                                    If dgvInvoiceItems.Rows.Item(I).Cells(0).Value <> 0 Then
                                        CheckCounter += 1
                                        ' DEPT prints invoice column 19. Credit rows are blank.
                                        ThisVarStr(CheckCounter) = dgvInvoiceItems.Rows.Item(I).Cells(19).Value + ""
                                    End If
                                Next
                            End If

                        Case "COMPANYADDRESS"
                            ' COMPANYADDRESS draws at once instead of filling ThisVarStr. Empty
                            ' address boxes are skipped without moving Y, so the printed lines
                            ' close up with no gaps. CheckCounter stays 0, so the recount branch
                            ' below runs.
                            If txtAccAdd1.Text <> "" Then
                                ev.Graphics.DrawString(txtAccAdd1.Text, ThisFont, TextBrush, X * PDFX, Y * PDFX)
                                Y = Y + ListField
                            End If
                            If txtAccAdd2.Text <> "" Then
                                ev.Graphics.DrawString(txtAccAdd2.Text, ThisFont, TextBrush, X * PDFX, Y * PDFX)
                                Y = Y + ListField
                            End If
                            If txtAccAdd3.Text <> "" Then
                                ev.Graphics.DrawString(txtAccAdd3.Text, ThisFont, TextBrush, X * PDFX, Y * PDFX)
                                Y = Y + ListField
                            End If
                            If txtAccTown.Text <> "" Then
                                ev.Graphics.DrawString(txtAccTown.Text, ThisFont, TextBrush, X * PDFX, Y * PDFX)
                                Y = Y + ListField
                            End If
                            If txtAccCounty.Text <> "" Then
                                ev.Graphics.DrawString(txtAccCounty.Text, ThisFont, TextBrush, X * PDFX, Y * PDFX)
                                Y = Y + ListField
                            End If
                            If txtAccCode.Text <> "" Then
                                ev.Graphics.DrawString(txtAccCode.Text, ThisFont, TextBrush, X * PDFX, Y * PDFX)
                                Y = Y + ListField
                            End If
                            If txtAccCountry.Text <> "" Then
                                ev.Graphics.DrawString(txtAccCountry.Text, ThisFont, TextBrush, X * PDFX, Y * PDFX)
                                Y = Y + ListField
                            End If

                        Case "MYADDRESS"
                            ' MYADDRESS draws up to seven ThisCompany entries, indexes 1 to 7, and
                            ' steps down by ListField only for entries that are not empty.
                            For I As Integer = 1 To 7
                                If ThisCompany(I) <> "" Then
                                    ev.Graphics.DrawString(ThisCompany(I), ThisFont, TextBrush, X * PDFX, Y * PDFX)
                                    Y = Y + ListField
                                End If
                            Next

                        ' An unknown variable name collects nothing, so the recount branch below
                        ' supplies CheckCounter.
                        Case Else


                    End Select

                    ' Only the slice ListStart to ListFinish of the collected entries is drawn.
                    ' This is how a long list is split across pages.
                    If CheckCounter > 0 Then
                        ' The clamp writes the shared ListFinish field, so any later LIST block on
                        ' the same page starts from the reduced bound. With a window of 1 to 10
                        ' and 4 rows, ListFinish becomes 4 and entries 1 to 4 are drawn.
                        If ListFinish > CheckCounter Then ListFinish = CheckCounter
                        For I As Short = ListStart To ListFinish
                            ' Each entry is drawn at the same X and one ListField step lower than
                            ' the one before, so the column grows downwards from the LIST
                            ' coordinate line.
                            ev.Graphics.DrawString(ThisVarStr(I), ThisFont, TextBrush, X * PDFX, Y * PDFX)
                            Y = Y + ListField
                        Next
                    Else
                        ' When a LIST block draws directly or collects nothing, CheckCounter is
                        ' filled with the number of invoice rows whose column 0 is not 0. The
                        ' paging step at the end then still has a row count, even if the last LIST
                        ' block was an address.
                        CheckCounter = 0
                        For I As Integer = 0 To dgvInvoiceItems.Rows.Count - 1
                            If dgvInvoiceItems.Rows.Item(I).Cells(0).Value <> 0 Then
                                CheckCounter += 1
                            End If
                        Next
                    End If

                Case 10
                    'BOX
                    'we need to print a box around the story
                    Call GetPenColor(StreamBuffer)
                    ' The pen width is parsed as for LINE, so "BOX(2)" gives a 2-unit pen and a
                    ' header without "(" gives 0.
                    NewChar = InStr(StreamBuffer, "(")
                    StreamBuffer = Mid(StreamBuffer, NewChar + 1, 5)
                    StreamBuffer = Replace(StreamBuffer, ")", "")
                    PenWidth = Val(StreamBuffer)
                    DrawPen = New Pen(PenColor, PenWidth)
                    StreamBuffer = MyStream.ReadLine
                    ' The first coordinate line is the box's top-left corner.
                    X = Val(Mid(StreamBuffer, 2, 3))
                    Y = Val(Mid(StreamBuffer, 6, 3))
                    StreamBuffer = MyStream.ReadLine
                    ' The second coordinate line is passed to DrawRectangle as width and height,
                    ' not as the opposite corner. "X020Y030" then "X100Y040" draws a 395 by 158
                    ' box at (79, 118.5).
                    X2 = Val(Mid(StreamBuffer, 2, 3))
                    Y2 = Val(Mid(StreamBuffer, 6, 3))
                    ev.Graphics.DrawRectangle(DrawPen, X * PDFX, Y * PDFX, X2 * PDFX, Y2 * PDFX)
                    DrawPen.Dispose()

                Case 11
                    'THIS GETS THE PARAGRAPH AND SAVES IT TO A VARIABLE THEN PRINTS IT
                    FixedText = ""
                    ' The PARA header itself starts with "P", so the loop always runs at least
                    ' once. It stops at the first line whose first character is X and fifth is Y,
                    ' which is a coordinate line.
                    Do Until Mid(UCase(StreamBuffer), 1, 1) = "X" And Mid(UCase(StreamBuffer), 5, 1) = "Y"
                        StreamBuffer = MyStream.ReadLine
                        ' The end of the file also stops collection, and the text gathered so far
                        ' is still drawn.
                        If StreamBuffer Is Nothing OrElse (Mid(UCase(StreamBuffer), 1, 1) = "X" And Mid(UCase(StreamBuffer), 5, 1) = "Y") Then Exit Do
                        ' Each collected line keeps its own line break. "Thanks for" and "your
                        ' order" print as two lines, followed by an empty trailing line.
                        FixedText = FixedText & StreamBuffer & vbCrLf
                    Loop
                    ' The terminating coordinate line gives the paragraph's top-left corner, so it
                    ' comes after the text in the template rather than before it.
                    X = Val(Mid(StreamBuffer, 2, 3))
                    Y = Val(Mid(StreamBuffer, 6, 3))
                    ev.Graphics.DrawString(FixedText, ThisFont, TextBrush, X * PDFX, Y * PDFX)

                Case 12
                    'THIS FETCHES THE EMAIL BODY STRING AND SAVES IT TO EmailBody VARIABLE
                    EmailBody = ""
                    ' Lines up to a line starting with "/\" become EmailBody, and nothing is
                    ' drawn. Because the template is replayed on every page, EmailBody is cleared
                    ' and rebuilt each time.
                    Do Until Mid(UCase(StreamBuffer), 1, 2) = "/\"
                        StreamBuffer = MyStream.ReadLine
                        If StreamBuffer Is Nothing OrElse Mid(UCase(StreamBuffer), 1, 2) = "/\" Then Exit Do
                        EmailBody = EmailBody & StreamBuffer & vbCrLf
                    Loop

                Case 13
                    ' notes string wrapping within bounding box
                    Dim BoxWidth As Short, BoxHeight As Short

                    ' Word trimming cuts overflowing text at a word boundary instead of mid-word.
                    Dim MyFormatStr As New StringFormat
                    MyFormatStr.Trimming = StringTrimming.Word
                    ' LineLimit shows only whole lines that fit in the box, so a line that would
                    ' be cut off by the bottom edge is dropped instead.
                    MyFormatStr.FormatFlags = StringFormatFlags.LineLimit
                    ThisText = UCase(StreamBuffer)
                    ' As in TEXT, GetText receives the upper-cased header and the wrapped string
                    ' is TextItem.
                    GetText(ThisText)
                    StreamBuffer = MyStream.ReadLine
                    X = Val(Mid(StreamBuffer, 2, 3))
                    Y = Val(Mid(StreamBuffer, 6, 3))
                    StreamBuffer = MyStream.ReadLine
                    ' The second coordinate line gives the box width and height in template units,
                    ' scaled by PDFX in the same way as the position.
                    BoxWidth = Val(Mid(StreamBuffer, 2, 3))
                    BoxHeight = Val(Mid(StreamBuffer, 6, 3))
                    ' Only X is shifted by PDFOffset, in template units and before scaling. If
                    ' PDFOffset were 5, an X of 20 would be drawn at 98.75.
                    X = X + PDFOffset
                    Dim MyBox As New RectangleF(X * PDFX, Y * PDFX, BoxWidth * PDFX, BoxHeight * PDFX)
                    ' The text wraps inside MyBox, starting at its top-left corner and breaking
                    ' lines at the box width.
                    ev.Graphics.DrawString(TextItem, ThisFont, TextBrush, MyBox, MyFormatStr)

                ' ENDF stops reading at once. Lines after it are never looked at, so the template
                ' can keep notes there.
                Case 9
                    'ENDF
                    Exit While

            End Select
        End While
        ' The reader is closed at the end of every page, because the next page opens the template
        ' again from the start.
        MyStream.Close()
        MyStream.Dispose()

        ' On the last page, HasMorePages is cleared and Page, ListStart and ListFinish go back to
        ' their first-page values, ready for the next print run.
        If Page = Pages Then
            ev.HasMorePages = False
            Page = 1
            ListStart = 1
            ' After the reset, the first window of the next run covers rows 1 to RecordMax.
            ListFinish = RecordMax
        Else
            ev.HasMorePages = True
            Page += 1
            ' The window moves on by RecordMax rows. With RecordMax 10 and 23 rows, page 1 draws 1
            ' to 10, page 2 draws 11 to 20, and page 3 gets 21 to 30, which is clamped to 21 to
            ' 23.
            ListStart = ListFinish + 1
            ListFinish = ListFinish + RecordMax
            ' CheckCounter is local and starts at 0 on every call. If the template has no LIST
            ' record, ListFinish is clamped to 0 here.
            If ListFinish > CheckCounter Then ListFinish = CheckCounter
        End If


    End Sub
#End Region


End Class
