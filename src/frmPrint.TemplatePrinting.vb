Imports System.Drawing.Printing

Partial Public Class frmPrint
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' PrintPage handler for all five modes. The template (DPXOutputPath and DocumentType) is read
    ''' from the top on every page, as in the other forms. TEXT and WRAP items come from the mode's
    ''' own text resolver for the document in Row; LIST items come from the ticked rows of the
    ''' mode's item grid (batches, invoice items) paged by ListStart to ListFinish; OPER items list
    ''' the job card's treatments, paged by height as GetPages counted them.
    ''' </summary>
    Private Sub PrintStuff(sender As Object, ev As PrintPageEventArgs)

        ' The template path is the folder and file name joined as they stand, so DPXOutputPath
        ' must already end with a directory separator. The logo, sign and stamp paths built below
        ' depend on the same rule.
        Dim oRead As New System.IO.StreamReader(DPXOutputPath & DocumentType)
        Dim TemplateLine As String = ""
        Dim FunctionNumber As Short = 0
        Dim fixedtext As String = ""
        Dim ListText As String = ""
        Dim texted As String = ""

        ' X, Y, W and H hold raw template units read from coordinate lines. They are scaled by MMF
        ' only at the moment of drawing.
        Dim X As Integer = 0
        Dim Y As Integer = 0
        Dim W As Integer = 0
        Dim H As Integer = 0

        Dim BracketPos As Short = 0
        Dim NextRow As Single = 0
        Dim ColumnNo As Short = 0
        Dim ColumnNo2 As Short = 0
        Dim ColumnNo3 As Short = 0
        Dim ItemNo As Boolean = False
        Dim DateList As Boolean = False

        ' Every template coordinate and size is multiplied by MMF before drawing. For example, a
        ' coordinate line X020Y045 places its item at 79 by 177.75 page units.
        Dim MMF As Single = 3.95
        Dim TextSize As Short = 10
        Dim TextFont As String = "Arial"
        ' The font is a local, so every page starts again as bold Arial 10. A FONT command
        ' replaces it, and the new font lasts for all following lines of that page.
        Dim PrintFont As New Font(TextFont, TextSize, FontStyle.Bold, GraphicsUnit.Point)
        Dim GPen As Pen
        Dim PenWidth As Single = 1.0

        Dim ImagePath As String = ""
        ' Each LIST command resets ListCount. After the loop it holds the value left by the last
        ' LIST command, and the page advance at the end uses that value to cap ListFinish.
        Dim ListCount As Short = 0
        Dim OperCount As Integer = 0
        ' FirstOverflow records the index of the first OPER treatment that did not fit on this
        ' page. Zero means every treatment from ListStart on was drawn.
        Dim FirstOverflow As Integer = 0

        ' The document row being printed and the grid whose ticked rows make the lists.
        Dim DocGrid As DataGridView = dgvJobs
        Dim ListGrid As DataGridView = dgvBatches
        ' First of the seven customer address cells in the document row.
        Dim AddressCell As Short = 64
        ' The mode flags are tested in order, so a later true flag overrides an earlier one. With
        ' none of them set, the job card grid and cell 64 stay in force.
        If Certificates Then
            DocGrid = dgvCertificates
            AddressCell = 9
        End If
        If DeliveryNotes Then
            DocGrid = dgvDispatched
            AddressCell = 10
        End If
        If Invoices Then
            DocGrid = dgvInvoices
            ListGrid = dgvInvoiceItems
            ' For invoices the seven address lines are cells 29 to 35 of the invoice row.
            AddressCell = 29
        End If
        If EmailInvoices Then
            DocGrid = dgvEmails
            ListGrid = dgvEmailItems
            AddressCell = 29
        End If

        ' Training database: the sample picture goes under everything else.
        If mdiValdavia.tsmDBStatus.Visible = True Then
            Try
                ' The draw is wrapped so that a missing sample picture does not stop the page. The
                ' picture spans 180 by 190 template units from the point 10,80.
                ev.Graphics.DrawImage(mdiValdavia.picSample.Image, 10 * MMF, 80 * MMF, 180 * MMF, 190 * MMF)
            Catch
            End Try
        End If

        ' The template is a run of command lines, and each command's parameter lines follow it.
        ' Every branch below reads its own parameter lines with ReadLine, so the next pass starts
        ' on the next command. Lines with no known command are passed over.
        While UCase(TemplateLine) <> "ENDF"
            fixedtext = ""
            texted = ""
            ' PenColor is set back to black before each command, so a colour chosen by GetPenColor
            ' for one LINE or BOX does not carry over to the next.
            PenColor = Color.Black
            TemplateLine = oRead.ReadLine
            ' A template without its ENDF line ends here instead of reading past the end.
            If TemplateLine Is Nothing Then Exit While

            FunctionNumber = 0
            ' The command is picked from the first four letters of the line, ignoring case, and
            ' the rest of the line is its argument. For example, "FixedText.Total" gives 2, and
            ' "Box(0.5)" gives 10 from its first three letters.
            If Mid(UCase(TemplateLine), 1, 4) = "TEXT" Then FunctionNumber = 1
            If Mid(UCase(TemplateLine), 1, 4) = "FIXE" Then FunctionNumber = 2
            If Mid(UCase(TemplateLine), 1, 4) = "LINE" Then FunctionNumber = 3
            If Mid(UCase(TemplateLine), 1, 4) = "PICT" Then FunctionNumber = 4
            If Mid(UCase(TemplateLine), 1, 4) = "FONT" Then FunctionNumber = 5
            If Mid(UCase(TemplateLine), 1, 4) = "LIST" Then FunctionNumber = 6
            If Mid(UCase(TemplateLine), 1, 4) = "RECO" Then FunctionNumber = 7
            If Mid(UCase(TemplateLine), 1, 4) = "ENDF" Then FunctionNumber = 9
            If Mid(UCase(TemplateLine), 1, 3) = "BOX" Then FunctionNumber = 10
            If Mid(UCase(TemplateLine), 1, 4) = "PARA" Then FunctionNumber = 11
            If Mid(UCase(TemplateLine), 1, 4) = "EMAI" Then FunctionNumber = 12
            If Mid(UCase(TemplateLine), 1, 4) = "WRAP" Then FunctionNumber = 13
            If Mid(UCase(TemplateLine), 1, 4) = "OPER" Then FunctionNumber = 14

            Select Case FunctionNumber

                Case 1, 13
                    ' The text of the key comes from the resolver of the mode being printed.
                    texted = Replace(UCase(TemplateLine), "WRAP", "")
                    ' Each resolver reduces the key and sets TextItem, which is then drawn. For
                    ' example, "WRAP.TOTAL" reaches the resolver as ".TOTAL", and GetInvoiceText
                    ' reduces it to "TOTAL".
                    If Jobcards Then GetJobText(texted)
                    If Certificates Then GetCertText(texted)
                    If DeliveryNotes Then GetDeliveryText(texted)
                    If Invoices Or EmailInvoices Then GetInvoiceText(texted)
                    TemplateLine = oRead.ReadLine
                    ' Coordinate lines are read by position: characters 2-4 give X and characters
                    ' 6-8 give Y, so "X020Y045" yields 20 and 45. Val gives 0 when those
                    ' characters are not digits.
                    X = Val(Mid(TemplateLine, 2, 3))
                    Y = Val(Mid(TemplateLine, 6, 3))
                    If FunctionNumber = 1 Then
                        ev.Graphics.DrawString(TextItem, PrintFont, TextBrush, X * MMF, Y * MMF)
                    Else
                        ' WRAP: the second coordinate line is the box width and height.
                        Dim sf As New StringFormat
                        ' Word trimming with LineLimit lays out only the whole lines that fit the
                        ' box height, breaking at words. Text that does not fit is cut off rather
                        ' than printed below the box.
                        sf.Trimming = StringTrimming.Word
                        sf.FormatFlags = StringFormatFlags.LineLimit
                        TemplateLine = oRead.ReadLine
                        W = Val(Mid(TemplateLine, 2, 3))
                        H = Val(Mid(TemplateLine, 6, 3))
                        Dim rf As New RectangleF(X * MMF, Y * MMF, W * MMF, H * MMF)
                        ev.Graphics.DrawString(TextItem, PrintFont, TextBrush, rf, sf)
                    End If

                Case 2
                    ' This Replace is case-sensitive, so the prefix is removed only when written
                    ' exactly as "FixedText.". Any "$" prints as a pound sign: "FixedText.Total $"
                    ' draws "Total £".
                    fixedtext = Replace(TemplateLine, "FixedText.", "")
                    fixedtext = Replace(fixedtext, "$", "£")
                    TemplateLine = oRead.ReadLine
                    X = Val(Mid(TemplateLine, 2, 3))
                    Y = Val(Mid(TemplateLine, 6, 3))
                    ev.Graphics.DrawString(fixedtext, PrintFont, TextBrush, X * MMF, Y * MMF)

                Case 3, 10
                    ' GetPenColor sets PenColor from the command line. The width comes from up to
                    ' five characters after the first "(" with the ")" dropped, so "Line(0.5)"
                    ' gives a width of 0.5.
                    GetPenColor(TemplateLine)
                    BracketPos = InStr(TemplateLine, "(")
                    TemplateLine = Mid(TemplateLine, BracketPos + 1, 5)
                    TemplateLine = Replace(TemplateLine, ")", "")
                    PenWidth = Val(TemplateLine)
                    GPen = New Pen(PenColor, PenWidth)
                    ' Two coordinate lines always follow a LINE or BOX command. Both are read
                    ' before the branch so the next pass starts on the next command.
                    TemplateLine = oRead.ReadLine
                    X = Val(Mid(TemplateLine, 2, 3))
                    Y = Val(Mid(TemplateLine, 6, 3))
                    TemplateLine = oRead.ReadLine
                    W = Val(Mid(TemplateLine, 2, 3))
                    H = Val(Mid(TemplateLine, 6, 3))
                    ' LINE runs to the second point; BOX takes it as width and height.
                    If FunctionNumber = 3 Then
                        ev.Graphics.DrawLine(GPen, X * MMF, Y * MMF, W * MMF, H * MMF)
                    Else
                        ev.Graphics.DrawRectangle(GPen, X * MMF, Y * MMF, W * MMF, H * MMF)
                    End If

                Case 4
                    ' ImagePath starts empty, so a PICT line that names no known picture draws
                    ' nothing. When several names match, the last test that matches wins.
                    ImagePath = ""
                    If InStr(UCase(TemplateLine), "LOGO(1)") <> 0 Then ImagePath = DPXOutputPath & L1
                    If InStr(UCase(TemplateLine), "LOGO(2)") <> 0 Then ImagePath = DPXOutputPath & L2
                    If InStr(UCase(TemplateLine), "LOGO(3)") <> 0 Then ImagePath = DPXOutputPath & L3
                    If InStr(UCase(TemplateLine), "LOGO(4)") <> 0 Then ImagePath = DPXOutputPath & L4
                    If InStr(UCase(TemplateLine), "LOGO(5)") <> 0 Then ImagePath = DPXOutputPath & L5
                    If InStr(UCase(TemplateLine), "LOGO(6)") <> 0 Then ImagePath = DPXOutputPath & L6
                    If InStr(UCase(TemplateLine), "LOGO(7)") <> 0 Then ImagePath = DPXOutputPath & L7
                    If InStr(UCase(TemplateLine), "LOGO(8)") <> 0 Then ImagePath = DPXOutputPath & L8
                    If InStr(UCase(TemplateLine), "LOGO(9)") <> 0 Then ImagePath = DPXOutputPath & L9
                    ' SIGN(n) and STAMP(n) map to Sign<n>.jpg and Stamp<n>.jpg in the output
                    ' folder, for n from 1 to 32. "SIGN(1)" does not match inside "SIGN(12)"
                    ' because the closing bracket is part of the search text.
                    For I As Integer = 1 To 32
                        If InStr(UCase(TemplateLine), "SIGN(" & I & ")") <> 0 Then ImagePath = DPXOutputPath & "Sign" & I & ".jpg"
                        If InStr(UCase(TemplateLine), "STAMP(" & I & ")") <> 0 Then ImagePath = DPXOutputPath & "Stamp" & I & ".jpg"
                    Next
                    ' A certificate carries the signature and stamp of the user who made it.
                    If Certificates Then
                        ' The file name in cell 18 or 19 of the certificate row is appended to
                        ' ServerPath and the shared output folder, and backslashes become the
                        ' platform's separator. An empty cell keeps whatever picture was chosen
                        ' above.
                        If InStr(UCase(TemplateLine), "USERSIGN") <> 0 And dgvCertificates.Rows(Row).Cells(18).Value & "" <> "" Then ImagePath = Replace(ServerPath & "Shared\ObmeRen\Output" & dgvCertificates.Rows(Row).Cells(18).Value, "\", IO.Path.DirectorySeparatorChar)
                        If InStr(UCase(TemplateLine), "USERSTAMP") <> 0 And dgvCertificates.Rows(Row).Cells(19).Value & "" <> "" Then ImagePath = Replace(ServerPath & "Shared\ObmeRen\Output" & dgvCertificates.Rows(Row).Cells(19).Value, "\", IO.Path.DirectorySeparatorChar)
                    End If
                    TemplateLine = oRead.ReadLine
                    X = Val(Mid(TemplateLine, 2, 3))
                    Y = Val(Mid(TemplateLine, 6, 3))
                    TemplateLine = oRead.ReadLine
                    W = Val(Mid(TemplateLine, 2, 3))
                    H = Val(Mid(TemplateLine, 6, 3))
                    ' A missing or unreadable picture is left out.
                    Try
                        If ImagePath <> "" Then
                            Dim image1 As Image = Image.FromFile(ImagePath)
                            ' With AspectRatio on, the template height is replaced by one derived
                            ' from the width and the picture's proportions. For example, a 400 by
                            ' 200 picture with W 60 gets H 30.
                            If AspectRatio = True Then H = W / (image1.Width / image1.Height)
                            ev.Graphics.DrawImage(image1, X * MMF, Y * MMF, W * MMF, H * MMF)
                        End If
                    Catch
                    End Try

                Case 5
                    ' GetTextBrush takes the text colour from the FONT line. The size comes from
                    ' up to five characters after "(", the font name from the next line, and bold
                    ' from whether the third line contains TRUE.
                    GetTextBrush(TemplateLine)
                    BracketPos = InStr(TemplateLine, "(")
                    TemplateLine = Mid(TemplateLine, BracketPos + 1, 5)
                    TemplateLine = Replace(TemplateLine, ")", "")
                    TextSize = Val(TemplateLine)
                    TemplateLine = oRead.ReadLine
                    TextFont = TemplateLine
                    TemplateLine = oRead.ReadLine
                    ' If the font cannot be created, the exception is swallowed and the previous
                    ' PrintFont stays in use.
                    Try
                        If InStr(UCase(TemplateLine), "TRUE") <> 0 Then
                            PrintFont = New Font(TextFont, TextSize, FontStyle.Bold, GraphicsUnit.Point)
                        Else
                            PrintFont = New Font(TextFont, TextSize, FontStyle.Regular, GraphicsUnit.Point)
                        End If
                    Catch ex As Exception
                    End Try

                Case 6
                    ' A line such as "LIST.QTY[5]" gives the key "QTY" and a row step of 5
                    ' template units. The bracketed text is cut out first, then "LIST" and the
                    ' dots are removed.
                    ListText = UCase(TemplateLine)
                    BracketPos = InStr(TemplateLine, "[")
                    TemplateLine = Mid(TemplateLine, BracketPos + 1, 5)
                    TemplateLine = Replace(TemplateLine, "]", "")
                    ListText = Replace(ListText, "[" & TemplateLine & "]", "")
                    NextRow = Val(TemplateLine)
                    ListText = Replace(ListText, "LIST", "")
                    ListText = Replace(ListText, ".", "")
                    ListText = Trim(ListText)

                    TemplateLine = oRead.ReadLine
                    X = Val(Mid(TemplateLine, 2, 3))
                    Y = Val(Mid(TemplateLine, 6, 3))

                    ' The array has one slot more than the grid has rows and is filled from index
                    ' 1, so it can hold every row even when all of them are ticked.
                    Dim ListArray(ListGrid.Rows.Count) As String
                    ListCount = 0
                    ' -1 means no column; up to three cells are joined with spaces.
                    ColumnNo = -1
                    ColumnNo2 = -1
                    ColumnNo3 = -1
                    ItemNo = False
                    DateList = False

                    Select Case ListText

                        Case "MYADDRESS"
                            ' Entries 1 to 7 of ThisCompany are drawn one per row. Blank entries
                            ' are skipped and Y advances only for drawn lines, so the block closes
                            ' up without gaps.
                            For I As Integer = 1 To 7
                                If ThisCompany(I) <> "" Then
                                    ev.Graphics.DrawString(ThisCompany(I), PrintFont, TextBrush, X * MMF, Y * MMF)
                                    Y = Y + NextRow
                                End If
                            Next

                        Case "COMPANYADDRESS"
                            ' The seven cells run from AddressCell; for delivery notes these are
                            ' cells 10 to 16. Empty cells are skipped the same way as above.
                            For I As Integer = AddressCell To AddressCell + 6
                                If DocGrid.Rows(Row).Cells(I).Value & "" <> "" Then
                                    ev.Graphics.DrawString(DocGrid.Rows(Row).Cells(I).Value & "", PrintFont, TextBrush, X * MMF, Y * MMF)
                                    Y = Y + NextRow
                                End If
                            Next

                        Case "ITEMNO"
                            ' ITEMNO reads no column. The loop below fills it with the running
                            ' number of each ticked row, as 1, 2, 3.
                            ItemNo = True

                        Case Else
                            ' Job card lists are drawn here straight from the dgvTreatments rows
                            ' with a non-empty cell 2, not from ticked ListGrid rows. They ignore
                            ' ListStart and ListFinish and leave ListCount at 0.
                            If Jobcards Then
                                ' Job card lists are the job's treatments, drawn in full.
                                Select Case ListText
                                    Case "TREATMENT", "PROCESSES"
                                        ColumnNo = 2
                                    Case "TREATMENTPROCESSNOTES", "PROCESSESNOTES"
                                        ColumnNo = 3
                                    Case "TREATMENTNOTES", "PRONOTES"
                                        ColumnNo = 4
                                    Case "TREATMENTTYPE", "PROCESSTYPE"
                                        ColumnNo = 5
                                End Select
                                If ColumnNo > -1 Then
                                    For r As Integer = 0 To dgvTreatments.Rows.Count - 1
                                        If dgvTreatments.Rows(r).Cells(2).Value & "" <> "" Then
                                            ev.Graphics.DrawString(dgvTreatments.Rows(r).Cells(ColumnNo).Value & "", PrintFont, TextBrush, X * MMF, Y * MMF)
                                            Y = Y + NextRow
                                        End If
                                    Next
                                End If
                                ' ColumnNo is cleared so the ticked-row loop below finds no column
                                ' in job card mode.
                                ColumnNo = -1
                            End If

                            If Certificates Then
                                ' Batch grid as GetBatches fills it for certificates.
                                Select Case ListText
                                    ' Certificates and delivery notes share cells 2 to 9 but
                                    ' differ from cell 10 on, so the same key can read a different
                                    ' cell in each mode. For example, BATCHNO is cell 10 here and
                                    ' cell 11 for delivery notes.
                                    Case "BATCHIDNO", "BATCH"
                                        ColumnNo = 2
                                    Case "BATCHDATE", "DATE"
                                        ColumnNo = 3
                                        ' DateList makes the loop below format the cell with SDF
                                        ' when it holds a date. A value that is not a date is
                                        ' printed as plain text.
                                        DateList = True
                                    Case "QTY"
                                        ColumnNo = 4
                                    Case "UNITS"
                                        ColumnNo = 5
                                    ' Two or three columns are joined in the order given,
                                    ' separated by single spaces. QTYUNITS on a row holding 12 and
                                    ' "pcs" prints "12 pcs".
                                    Case "QTYUNITS"
                                        ColumnNo = 4
                                        ColumnNo2 = 5
                                    Case "PARTNO"
                                        ColumnNo = 6
                                    Case "PARTNAME"
                                        ColumnNo = 7
                                    Case "PARTS"
                                        ColumnNo = 6
                                        ColumnNo2 = 7
                                    Case "FULLPARTS"
                                        ColumnNo = 6
                                        ColumnNo2 = 7
                                        ColumnNo3 = 25
                                    Case "PARTNOISSNAME"
                                        ColumnNo = 6
                                        ColumnNo2 = 25
                                        ColumnNo3 = 7
                                    Case "JOB_PART_ISS", "JOBPARTISS", "PARTISS", "PART_ISS"
                                        ColumnNo = 25
                                    Case "MJC"
                                        ColumnNo = 8
                                    Case "ORDERNO"
                                        ColumnNo = 9
                                    Case "BATCHNO"
                                        ColumnNo = 10
                                    Case "SERIALNO"
                                        ColumnNo = 11
                                    Case "RELEASENO"
                                        ColumnNo = 12
                                    Case "FINISHNAME"
                                        ColumnNo = 13
                                    Case "FINISHDESC"
                                        ColumnNo = 14
                                    Case "FINISH"
                                        ColumnNo = 13
                                        ColumnNo2 = 14
                                    Case "SPECIFICATION"
                                        ColumnNo = 15
                                    Case "BATCHINFO"
                                        ColumnNo = 16
                                    Case "BATCHNOTE"
                                        ColumnNo = 17
                                    Case "LINE1"
                                        ColumnNo = 18
                                    Case "LINE2"
                                        ColumnNo = 19
                                    Case "LINE3"
                                        ColumnNo = 20
                                    Case "LINE4"
                                        ColumnNo = 21
                                    Case "LINE5"
                                        ColumnNo = 22
                                    Case "LINE6"
                                        ColumnNo = 23
                                End Select
                            End If

                            If DeliveryNotes Then
                                ' Batch grid as GetBatches fills it for delivery notes.
                                Select Case ListText
                                    Case "BATCH", "BATCHIDNO"
                                        ColumnNo = 2
                                    Case "DATE", "BATCHDATE"
                                        ColumnNo = 3
                                        DateList = True
                                    Case "QTY"
                                        ColumnNo = 4
                                    Case "UNITS"
                                        ColumnNo = 5
                                    Case "QTYUNITS"
                                        ColumnNo = 4
                                        ColumnNo2 = 5
                                    Case "PARTNO"
                                        ColumnNo = 6
                                    Case "PARTNAME"
                                        ColumnNo = 7
                                    Case "PARTS"
                                        ColumnNo = 6
                                        ColumnNo2 = 7
                                    Case "FULLPARTS"
                                        ColumnNo = 6
                                        ColumnNo2 = 7
                                        ColumnNo3 = 25
                                    Case "PARTNOISSNAME"
                                        ColumnNo = 6
                                        ColumnNo2 = 25
                                        ColumnNo3 = 7
                                    Case "JOB_PART_ISS", "JOBPARTISS", "PARTISS", "PART_ISS"
                                        ColumnNo = 25
                                    Case "MJC"
                                        ColumnNo = 8
                                    Case "ORDERNO"
                                        ColumnNo = 9
                                    Case "ORDERDATE"
                                        ' For delivery notes, cell 10 is read as a date, whereas
                                        ' certificates read it as BATCHNO.
                                        ColumnNo = 10
                                        DateList = True
                                    Case "BATCHNO"
                                        ColumnNo = 11
                                    Case "FINISH"
                                        ColumnNo = 12
                                    Case "FINISHDESC"
                                        ColumnNo = 13
                                    Case "FINDESC"
                                        ColumnNo = 12
                                        ColumnNo2 = 13
                                    Case "SPECIFICATION"
                                        ColumnNo = 14
                                    Case "PACKED"
                                        ColumnNo = 15
                                    Case "TEXT1", "BATCHLINE1"
                                        ColumnNo = 16
                                    Case "TEXT2", "BATCHLINE2"
                                        ColumnNo = 17
                                    Case "JOBLINE1", "JT1"
                                        ColumnNo = 19
                                    Case "JOBLINE2", "JT2"
                                        ColumnNo = 20
                                    Case "JOBLINE3", "JT3"
                                        ColumnNo = 21
                                    Case "JOBLINE4", "JT4"
                                        ColumnNo = 22
                                    Case "JOBLINE5", "JT5"
                                        ColumnNo = 23
                                    Case "JOBLINE6", "JT6"
                                        ColumnNo = 24
                                End Select
                            End If

                            If Invoices Or EmailInvoices Then
                                ' Invoice item grid as GetInvoicedItems and GetEmailItems fill it.
                                Select Case ListText
                                    Case "JOBNO", "BATCHIDNO"
                                        ' On invoice items, JOBNO and BATCHIDNO are two names for
                                        ' the same cell.
                                        ColumnNo = 3
                                    Case "MJC"
                                        ColumnNo = 4
                                    Case "ORDERNO"
                                        ColumnNo = 5
                                    Case "PARTNO"
                                        ColumnNo = 6
                                    Case "PARTNAME"
                                        ColumnNo = 7
                                    Case "PART", "PARTS"
                                        ColumnNo = 6
                                        ColumnNo2 = 7
                                    Case "BATCHNO"
                                        ColumnNo = 8
                                    Case "PARTBATCHNO"
                                        ColumnNo = 6
                                        ColumnNo2 = 7
                                        ColumnNo3 = 8
                                    Case "QTY"
                                        ColumnNo = 9
                                    Case "UNIT"
                                        ColumnNo = 10
                                    Case "QTYUNIT"
                                        ColumnNo = 9
                                        ColumnNo2 = 10
                                    Case "PRICE", "ACTUALPRICE"
                                        ColumnNo = 11
                                    Case "PRICEUNIT"
                                        ' PRICEUNIT puts the price before the unit. Cell 11 "2.50"
                                        ' with cell 10 "each" prints "2.50 each".
                                        ColumnNo = 11
                                        ColumnNo2 = 10
                                    Case "PRICEPER"
                                        ColumnNo = 12
                                    Case "FINISH"
                                        ColumnNo = 14
                                        ColumnNo2 = 15
                                    Case "FINISHNAME"
                                        ColumnNo = 14
                                    Case "FINISHDESC"
                                        ColumnNo = 15
                                    Case "SPECIFICATION"
                                        ColumnNo = 16
                                    Case "FINISHSPECIFICATION"
                                        ColumnNo = 14
                                        ColumnNo2 = 15
                                        ColumnNo3 = 16
                                    Case "TOTAL", "LINETOTAL"
                                        ColumnNo = 17
                                    Case "DELIVERYNO", "DELNO", "DELIVERY_NOTE", "DELIVERY_NOTES"
                                        ColumnNo = 18
                                    Case "DEPT"
                                        ColumnNo = 19
                                    Case "JOB_PART_ISS", "JOBPARTISS", "PARTISS", "PART_ISS"
                                        ' Only the printed invoice grid carries the part issue.
                                        If Invoices Then ColumnNo = 27
                                End Select
                            End If
                    End Select

                    ' The ticked rows of the item grid; every list counts the same rows, so the
                    ' columns stay in line row for row.
                    If Not Jobcards And (ItemNo Or ColumnNo > -1) Then
                        ' Rows whose first cell equals 1 count as ticked. Each ticked row takes
                        ' the next index in ListArray, so row numbers, dates and joined columns
                        ' all share the same numbering.
                        For r As Integer = 0 To ListGrid.Rows.Count - 1
                            If ListGrid.Rows(r).Cells(0).Value = 1 Then
                                ListCount = ListCount + 1
                                If ItemNo Then
                                    ListArray(ListCount) = ListCount
                                ElseIf DateList And IsDate(ListGrid.Rows(r).Cells(ColumnNo).Value) Then
                                    ListArray(ListCount) = Format(CDate(ListGrid.Rows(r).Cells(ColumnNo).Value), SDF)
                                Else
                                    ListArray(ListCount) = ListGrid.Rows(r).Cells(ColumnNo).Value & ""
                                    ' The second and third cells are appended even when empty, so
                                    ' a blank cell leaves a trailing space rather than shifting
                                    ' the text.
                                    If ColumnNo2 > -1 Then ListArray(ListCount) = ListArray(ListCount) & " " & ListGrid.Rows(r).Cells(ColumnNo2).Value
                                    If ColumnNo3 > -1 Then ListArray(ListCount) = ListArray(ListCount) & " " & ListGrid.Rows(r).Cells(ColumnNo3).Value
                                End If
                            End If
                        Next
                    End If

                    ' Worked example with 23 ticked rows and RecordMax 20: page 1 draws rows 1 to
                    ' 20. On page 2, ListFinish of 40 is capped here to 23, and rows 21 to 23 are
                    ' drawn.
                    If ListCount > 0 Then
                        If ListFinish > ListCount Then ListFinish = ListCount
                        For z As Integer = ListStart To ListFinish
                            ev.Graphics.DrawString(ListArray(z), PrintFont, TextBrush, X * MMF, Y * MMF)
                            Y = Y + NextRow
                        Next
                    Else
                        ' This branch runs when the LIST drew nothing from the item grid:
                        ' addresses, job card lists, unknown keys, or no ticked rows. ListCount is
                        ' then set past ListFinish so the cap at the end of the page does not
                        ' shrink ListFinish; with ListFinish 20 and RecordMax 20 it becomes 40.
                        ListCount = ListFinish + RecordMax
                    End If

                Case 11
                    fixedtext = ""
                    ' Text lines are collected until a coordinate line, which has X in position 1
                    ' and Y in position 5. Each line is joined with CrLf, so DrawString prints
                    ' them as separate rows from X,Y.
                    While Not (Mid(UCase(TemplateLine), 1, 1) = "X" And Mid(UCase(TemplateLine), 5, 1) = "Y")
                        TemplateLine = oRead.ReadLine
                        If TemplateLine Is Nothing Then Exit While
                        If Mid(UCase(TemplateLine), 1, 1) = "X" And Mid(UCase(TemplateLine), 5, 1) = "Y" Then Exit While
                        fixedtext = fixedtext & TemplateLine & vbCrLf
                    End While
                    X = Val(Mid(TemplateLine, 2, 3))
                    Y = Val(Mid(TemplateLine, 6, 3))
                    ev.Graphics.DrawString(fixedtext, PrintFont, TextBrush, X * MMF, Y * MMF)

                Case 12
                    ' The e-mail body block is not printed; the invoice mail has its own text.
                    While Mid(UCase(TemplateLine), 1, 2) <> "/\"
                        TemplateLine = oRead.ReadLine
                        If TemplateLine Is Nothing Then Exit While
                    End While
                    ' The marker line is used up here. Clearing TemplateLine lets the outer loop
                    ' go straight on to read the next command.
                    TemplateLine = ""

                Case 14
                    ' OPER list of the job card's ticked treatments: the same layout as GetPages
                    ' reads. "OPER.FREEFORM[5]" steps 5 units per line; the next line is
                    ' X###Y### then the continuation Y (10-12), the bottom limit (14-16) and the
                    ' extra lines per item (18-20).
                    Dim ListLines(256) As String
                    Dim ListHeights(256) As Integer
                    Dim ListOP As Integer = 0
                    Dim ListStartY As Integer = 0
                    Dim BuildHeight As Integer = 275
                    Dim BorderSpec As String = ""
                    Dim BorderLeftX As Integer = 0
                    Dim BorderEndX As Integer = 0

                    ' The command is parsed as for LIST: "OPER.FREEFORM[5]" gives the key FREEFORM
                    ' and a NextRow of 5.
                    ListText = UCase(TemplateLine)
                    BracketPos = InStr(TemplateLine, "[")
                    TemplateLine = Mid(TemplateLine, BracketPos + 1, 5)
                    TemplateLine = Replace(TemplateLine, "]", "")
                    ListText = Replace(ListText, "[" & TemplateLine & "]", "")
                    NextRow = Val(TemplateLine)
                    ListText = Replace(ListText, "OPER", "")
                    ListText = Replace(ListText, ".", "")
                    ListText = Trim(ListText)

                    TemplateLine = oRead.ReadLine
                    X = Val(Mid(TemplateLine, 2, 3))
                    Y = Val(Mid(TemplateLine, 6, 3))
                    ' Example: "X015Y120 060 270 002" starts the list at 15,120 and continues at Y
                    ' 60 on later pages. Items must end above 270, and each item gets 2 extra
                    ' lines.
                    ListStartY = Val(Mid(TemplateLine, 10, 3))
                    BuildHeight = Val(Mid(TemplateLine, 14, 3))
                    ListOP = Val(Mid(TemplateLine, 18, 3))
                    ' A limit of 0, such as from a short coordinate line, falls back to 275.
                    If BuildHeight = 0 Then BuildHeight = 275
                    If Page > 1 Then Y = ListStartY
                    ' Page 1 always starts from the first treatment, whatever ListStart was left
                    ' at by list paging.
                    If Page = 1 Then ListStart = 1

                    OperCount = 0
                    FirstOverflow = 0
                    ' The ticked treatments are rebuilt on every page and numbered from 1 in grid
                    ' order. This keeps the ListStart carried from the previous page pointing at
                    ' the same treatment.
                    For r As Integer = 0 To dgvTreatments.Rows.Count - 1
                        If dgvTreatments.Rows(r).Cells(0).Value = 1 Then
                            OperCount = OperCount + 1
                            ' Cells 10 and 7 are handed to GetFreeform through FreeFormDGV and
                            ' ProcFFRecID. Afterwards, ProcOpLines and txtFF.Text are read as that
                            ' treatment's line count and free-form text.
                            FreeFormDGV = dgvTreatments.Rows(r).Cells(10).Value & ""
                            ProcFFRecID = Val(dgvTreatments.Rows(r).Cells(7).Value & "")
                            GetFreeform()
                            ' Height in rows is the free-form line count plus the template's extra
                            ' lines. For example, 3 lines plus 2 gives 5.
                            ListHeights(OperCount) = ProcOpLines + ListOP
                            Select Case ListText
                                Case "OPNO", "NO"
                                    ListLines(OperCount) = dgvTreatments.Rows(r).Cells(1).Value & ""
                                Case "OPPROCESS", "PROCESS"
                                    ListLines(OperCount) = dgvTreatments.Rows(r).Cells(2).Value & ""
                                Case "OPFREEFORM", "FREEFORM"
                                    ListLines(OperCount) = txtFF.Text
                                Case "OPCRITERIA", "CRITERIA", "TREATMENTPROCESSNOTES"
                                    ListLines(OperCount) = dgvTreatments.Rows(r).Cells(3).Value & ""
                                Case "OPPROCESSCRITERIA", "PROCESSCRITERIA", "TREATMENT"
                                    ListLines(OperCount) = dgvTreatments.Rows(r).Cells(2).Value & " " & dgvTreatments.Rows(r).Cells(3).Value
                                Case "OPNOTE", "NOTE", "TREATMENTNOTES"
                                    ListLines(OperCount) = dgvTreatments.Rows(r).Cells(4).Value & ""
                                Case "OPTYPE", "TYPE", "TREATMENTTYPE"
                                    ListLines(OperCount) = dgvTreatments.Rows(r).Cells(5).Value & ""
                                Case "OPREF", "REF"
                                    ' The reference is zero-padded to five digits, so 42 prints as
                                    ' "00042".
                                    ListLines(OperCount) = Format(Val(dgvTreatments.Rows(r).Cells(7).Value & ""), "00000")
                                Case "OPREFPROCESS", "REFPROCESS"
                                    ListLines(OperCount) = Format(Val(dgvTreatments.Rows(r).Cells(7).Value & ""), "00000") & " " & dgvTreatments.Rows(r).Cells(2).Value
                                Case Else
                                    ' An unknown key gives an empty line, but the item still takes
                                    ' its height, so the spacing matches other OPER lists of the
                                    ' same treatments.
                                    ListLines(OperCount) = ""
                            End Select
                        End If
                    Next

                    If OperCount > 0 Then
                        ' The style line: NONE or empty for no borders, otherwise LINE and/or BOX
                        ' with a pen, then the left X and the width (BOX) or end X (LINE).
                        TemplateLine = oRead.ReadLine
                        ' Appending "" turns a Nothing at the end of the file into an empty
                        ' string, so a missing style line means no borders.
                        BorderSpec = UCase(TemplateLine & "")
                        If BorderSpec <> "" And InStr(BorderSpec, "NONE") = 0 Then
                            GetPenColor(TemplateLine)
                            BracketPos = InStr(TemplateLine, "(")
                            TemplateLine = Mid(TemplateLine, BracketPos + 1, 5)
                            TemplateLine = Replace(TemplateLine, ")", "")
                            PenWidth = Val(TemplateLine)
                            TemplateLine = oRead.ReadLine
                            ' Only characters 2-4 of the two lines after the style line are used:
                            ' the left X, then the width (BOX) or end X (LINE).
                            BorderLeftX = Val(Mid(TemplateLine, 2, 3))
                            TemplateLine = oRead.ReadLine
                            BorderEndX = Val(Mid(TemplateLine, 2, 3))
                        End If

                        For LineLoop As Integer = ListStart To OperCount
                            ' Heights above 3 shrink by one before the fit test, so 5 becomes 4
                            ' while 3 stays 3. The arrays are rebuilt on each page, so this
                            ' happens once per item per page.
                            If ListHeights(LineLoop) > 3 Then ListHeights(LineLoop) = ListHeights(LineLoop) - 1
                            ' An item is drawn only when it ends above the limit; the first that
                            ' does not fit, and all after it, go to the next page.
                            If Y + NextRow * ListHeights(LineLoop) < BuildHeight And FirstOverflow = 0 Then
                                ev.Graphics.DrawString(ListLines(LineLoop), PrintFont, TextBrush, X * MMF, Y * MMF)
                                If InStr(BorderSpec, "LINE") Then
                                    GPen = New Pen(PenColor, PenWidth)
                                    ' The rule is drawn 2 units above the item's text, from
                                    ' BorderLeftX to BorderEndX. The box starts at the same point,
                                    ' with BorderEndX as its width and the item's full height.
                                    ev.Graphics.DrawLine(GPen, BorderLeftX * MMF, (Y - 2) * MMF, BorderEndX * MMF, (Y - 2) * MMF)
                                End If
                                If InStr(BorderSpec, "BOX") Then
                                    GPen = New Pen(PenColor, PenWidth)
                                    ev.Graphics.DrawRectangle(GPen, BorderLeftX * MMF, (Y - 2) * MMF, BorderEndX * MMF, NextRow * ListHeights(LineLoop) * MMF)
                                End If
                            Else
                                If FirstOverflow = 0 Then FirstOverflow = LineLoop
                            End If
                            ' Y advances for every item, drawn or not. Once FirstOverflow is set
                            ' nothing more is drawn, so later items that would fit still wait for
                            ' the next page and the order is kept.
                            Y = Y + NextRow * ListHeights(LineLoop)
                        Next
                    End If

                Case 9
                    Exit While

            End Select

        End While

        ' The reader is closed after every page, and the next PrintPage call opens the template
        ' again.
        oRead.Close()
        oRead.Dispose()

        ' Page, Pages, ListStart and ListFinish carry over between pages. Lists move on by
        ' RecordMax rows a page; job card treatments carry on from the first that did not fit.
        If Page >= Pages Then
            ' On the last page the state is reset, so the next print starts at page 1 with the
            ' first RecordMax rows.
            ev.HasMorePages = False
            Page = 1
            ListStart = 1
            ListFinish = RecordMax
        Else
            ev.HasMorePages = True
            Page = Page + 1
            If Jobcards Then
                If FirstOverflow > 0 Then
                    ' The next job card page resumes at the first treatment that did not fit. If
                    ' all fitted, ListStart moves past the last one, so that page draws no
                    ' treatments.
                    ListStart = FirstOverflow
                Else
                    ListStart = OperCount + 1
                End If
            Else
                ' The window moves by RecordMax rows, for example from 1-20 to 21-40, and is then
                ' capped to the rows counted on this page.
                ListStart = ListFinish + 1
                ListFinish = ListFinish + RecordMax
                If ListFinish > ListCount Then ListFinish = ListCount
            End If
        End If
    End Sub

    ''' <summary>
    ''' Text for one invoice template key, for the invoice in Row of dgvInvoices (or dgvEmails when
    ''' e-mailing). The cells follow the GetInvoices query: 1 number, 2 date, 3 customer, 4-5
    ''' additional charge, 6 net value, 7-10 discount/surcharge, 11 sub total, 12 VAT, 13 total, 15
    ''' invoice text, 19-22 account codes, 23 payment due, 24 notes, 25 account ref, 26 type, 36
    ''' credit terms. Totals print on the last page only. An unknown key leaves TextItem empty.
    ''' </summary>
    Private Sub GetInvoiceText(SentText As String)
        ' E-mailed invoices read dgvEmails with the same cell numbers as dgvInvoices.
        Dim InvGrid As DataGridView = dgvInvoices
        If EmailInvoices Then InvGrid = dgvEmails

        ' PrintStuff passes the key in upper case, so "TEXT.VAT" reaches this point as "TEXT.VAT"
        ' and is reduced to "VAT". Every Case below is written in upper case.
        SentText = Replace(SentText, "TEXT", "")
        SentText = Replace(SentText, "WRAP", "")
        SentText = Replace(SentText, ".", "")
        SentText = Trim(SentText)

        TextItem = ""

        Select Case SentText
            Case "DATE"
                ' The date is formatted with SDF only when the cell parses as a date; otherwise
                ' the item stays empty.
                If IsDate(InvGrid.Rows(Row).Cells(2).Value) Then TextItem = Format(CDate(InvGrid.Rows(Row).Cells(2).Value), SDF)
            Case "DATETIME"
                ' DATETIME prints the cell's own text, time included, without SDF.
                TextItem = InvGrid.Rows(Row).Cells(2).Value & ""
            Case "DOCUMENTNO", "INVOICENO"
                ' DocumentChar is put before the number, so a prefix "INV" and number 1045 give
                ' "INV1045".
                TextItem = DocumentChar & InvGrid.Rows(Row).Cells(1).Value
            Case "COMPANYNAME"
                TextItem = InvGrid.Rows(Row).Cells(3).Value & ""
            Case "ACCNO"
                TextItem = InvGrid.Rows(Row).Cells(25).Value & ""
            Case "TAXCODE"
                TextItem = InvGrid.Rows(Row).Cells(19).Value & ""
            Case "DEPTCODE"
                TextItem = InvGrid.Rows(Row).Cells(20).Value & ""
            Case "TRANSCODE"
                TextItem = InvGrid.Rows(Row).Cells(21).Value & ""
            Case "NOMINALCODE"
                TextItem = InvGrid.Rows(Row).Cells(22).Value & ""
            Case "INVOICECOMMENTS"
                TextItem = InvGrid.Rows(Row).Cells(15).Value & ""
            Case "INVOICENOTES"
                TextItem = InvGrid.Rows(Row).Cells(24).Value & ""
            Case "NOTESCOMMENTS"
                ' The two cells are joined by a line break, so an empty first cell leaves a blank
                ' first line.
                TextItem = InvGrid.Rows(Row).Cells(15).Value & vbNewLine & InvGrid.Rows(Row).Cells(24).Value
            Case "PAYMENTDUE"
                If IsDate(InvGrid.Rows(Row).Cells(23).Value) Then TextItem = Format(CDate(InvGrid.Rows(Row).Cells(23).Value), SDF)
            Case "INVOICETYPE"
                TextItem = InvGrid.Rows(Row).Cells(26).Value & ""
            Case "ACCOUNTTYPE"
                ' Both proforma types print "Proforma" instead of the credit terms in cell 36.
                If InvoiceType = "PROFORMA INVOICE" Or InvoiceType = "MINIMUM ORDER PROFORMA INVOICE" Then
                    TextItem = "Proforma"
                Else
                    TextItem = InvGrid.Rows(Row).Cells(36).Value & ""
                End If
            Case "ADDITIONALDESCRIPTION"
                If Page = Pages Then TextItem = InvGrid.Rows(Row).Cells(5).Value & ""
            Case "ADDITIONALVALUE"
                ' The value shows only when above zero and is formatted to two decimals, so 12.5
                ' prints "12.50". Zero or blank prints nothing.
                If Page = Pages And Val(InvGrid.Rows(Row).Cells(4).Value & "") > 0 Then TextItem = Format(Val(InvGrid.Rows(Row).Cells(4).Value & ""), "0.00")
            Case "SURCHARGEDESCRIPTION"
                If Page = Pages Then TextItem = InvGrid.Rows(Row).Cells(7).Value & ""
            Case "SURCHARGEVALUE"
                ' Unlike the additional charge, the surcharge value is printed as the cell holds
                ' it, without formatting.
                If Page = Pages And Val(InvGrid.Rows(Row).Cells(10).Value & "") > 0 Then TextItem = InvGrid.Rows(Row).Cells(10).Value & ""
            Case "CHARGETYPE"
                If Page = Pages Then
                    ' Cell 9 holds a code: 1 prints Discount, 2 prints Surcharge, and any other
                    ' value prints nothing.
                    If Val(InvGrid.Rows(Row).Cells(9).Value & "") = 1 Then TextItem = "Discount"
                    If Val(InvGrid.Rows(Row).Cells(9).Value & "") = 2 Then TextItem = "Surcharge"
                End If
            Case "CHARGEPERCENT"
                If Page = Pages And Val(InvGrid.Rows(Row).Cells(8).Value & "") > 0 Then TextItem = InvGrid.Rows(Row).Cells(8).Value & " %"
            Case "FULLCHARGEDESCRIPTION"
                If Page = Pages Then
                    ' Cell 8 of 5 with code 2 gives "5 % Surcharge". With no percentage the text
                    ' still gains the word, with a leading space.
                    If Val(InvGrid.Rows(Row).Cells(8).Value & "") > 0 Then TextItem = InvGrid.Rows(Row).Cells(8).Value & " %"
                    If Val(InvGrid.Rows(Row).Cells(9).Value & "") = 1 Then TextItem = TextItem & " Discount"
                    If Val(InvGrid.Rows(Row).Cells(9).Value & "") = 2 Then TextItem = TextItem & " Surcharge"
                End If
            Case "NETVALUE"
                If Page = Pages Then TextItem = InvGrid.Rows(Row).Cells(6).Value & ""
            Case "SUBTOTAL"
                If Page = Pages Then TextItem = InvGrid.Rows(Row).Cells(11).Value & ""
            Case "VAT"
                If Page = Pages Then TextItem = InvGrid.Rows(Row).Cells(12).Value & ""
            Case "TOTAL"
                If Page = Pages Then TextItem = InvGrid.Rows(Row).Cells(13).Value & ""
            Case "CURRENCY"
                TextItem = InvGrid.Rows(Row).Cells(16).Value & ""
            Case "MYCOMPANYNAME"
                ' ThisCompany is read by fixed index, so these indexes must match the order in
                ' which its entries are filled.
                TextItem = ThisCompany(0)
            Case "MYTEL"
                TextItem = ThisCompany(8)
            Case "MYTEL2"
                TextItem = ThisCompany(9)
            Case "MYFAX"
                TextItem = ThisCompany(10)
            Case "MYEMAIL"
                TextItem = ThisCompany(11)
            Case "MYWEBSITE"
                TextItem = ThisCompany(12)
            Case "MYVATNO"
                TextItem = ThisCompany(14)
            Case "MYREGNO"
                TextItem = ThisCompany(15)
            Case "MYBACSACCNO"
                TextItem = ThisCompany(16)
            Case "MYSORTCODE"
                TextItem = ThisCompany(17)
            Case "PAGE"
                ' Page and Pages are converted to text by the assignment, so page 2 prints "2".
                TextItem = Page
            Case "PAGES"
                TextItem = Pages
            Case "PAGEOFPAGES"
                TextItem = "Page " & Page & " of " & Pages
            Case "PRINTED"
                TextItem = "Printed " & Now
            Case "PRINTEDFULLDETAILS"
                ' Without a user name the "by user" part is left out; the workstation and printer
                ' are always included.
                If User = "" Then
                    TextItem = "Printed " & Now & " at " & WorkStation & " on printer: " & CurrentPrinter
                Else
                    TextItem = "Printed " & Now & " at " & WorkStation & " by user: " & User & " on printer: " & CurrentPrinter
                End If
        End Select
    End Sub

End Class
