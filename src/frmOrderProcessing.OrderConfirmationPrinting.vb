' Prints one page of an order confirmation by reading a line-based template of drawing records and
' painting each record onto the print page. List records fill their entries from the rows of
' dgvConfOrd. PrintConf handles one page per call and reopens the template from its start each
' time. Shared fields Page, Pages, ListStart and ListFinish carry the paging state between calls,
' so each page repeats the fixed artwork but draws only its own slice of the rows. Most records
' are a keyword line followed by one or two coordinate lines, scaled by printScale. A FONT record
' changes the font used by every later text record on the same page.
Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports System.IO
Imports System.Data.SqlClient
Imports Newtonsoft.Json 'Installed in the NuGet Package Manager Console with the following command:
' PM> Install-Package Newtonsoft.Json
Imports System.Net.Http.Headers
Imports Newtonsoft.Json.Linq
Imports System.Math
Imports System.Security.Authentication.ExtendedProtection

Partial Public Class frmOrderProcessing
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs once per printed page. It redraws every template record, then advances ListStart and
    ''' ListFinish and sets HasMorePages, so the next call draws the next slice of list entries.
    ''' </summary>
    Private Sub PrintConf(ByVal sender As Object, ByVal ev As System.Drawing.Printing.PrintPageEventArgs)

        DocumentType = "OrderConfirmation.dXof"
        ' Joins the two strings directly with no separator added. If opening fails, the exception
        ' leaves the handler before the Try, so there is nothing to dispose.
        Dim sr As StreamReader = New StreamReader(DPXOutputPath & DocumentType)
        Try
        Dim thisLine As String = ""
        Dim lineType, listSpacing As Short

        Dim ItemValue As String = ""
        Dim TextValue As String = ""
        Dim ListValue As String = ""

        ' Positions and sizes are in template units and are multiplied by printScale only when
        ' drawn.
        Dim x As Integer = 0
        Dim y As Integer = 0
        Dim w As Integer = 0
        Dim h As Integer = 0
        Dim Pos As Short = 0
        ' Scales every template coordinate and size; a template x of 50 is drawn at 50 * 3.95 =
        ' 197.5.
        Dim printScale As Single = 3.95
        Dim fontSize As Short = 10
        Dim fontFace As String = "Arial"
        ' Text records use this starting font until a FONT record replaces it. The font in use at
        ' the end of the page is disposed after the loop.
        Dim BoldFont As System.Drawing.Font = New Drawing.Font(fontFace, fontSize, FontStyle.Bold, GraphicsUnit.Point)
        Dim p As Pen
        Dim Weight As Single = 1
        ' Declared outside the loop, so a PICT record that matches no known tag reuses the path of
        ' the previous picture.
        Dim imgFile As String = ""

        ' Each LIST record overwrites this count, and the paging step after the loop reads it.
        Dim LineCount As Short = 0

        ' Code for Valdavia

        If mdiValdavia.tsmDBStatus.Visible = True Then
            Try
                ' Draws at template position 10,80 with size 180 by 190, which is 39.5,316 with
                ' size 711 by 750.5 on the page. Any failure to draw is ignored so the rest of the
                ' page still prints.
                ev.Graphics.DrawImage(mdiValdavia.picSample.Image, 10 * printScale, 80 * printScale, 180 * printScale, 190 * printScale)
            Catch
            End Try
        End If

        ' Recomputed on every page from the current grid, so rows added between pages change the
        ' page count.
        SelectedRecords = dgvConfOrd.Rows.Count
        If SelectedRecords > 0 Then
            ' Rounds the page count up; for example, 25 rows with RecordMax 10 gives Int(2.5 +
            ' 0.999) = 3, and 20 rows gives Int(2.999) = 2.
            Pages = Int(SelectedRecords / RecordMax + 0.999)
        Else
            ' With no rows, one page is still printed so the fixed artwork appears.
            Pages = 1
        End If
        ' The loop ends at an ENDF line or at the end of the template file.
        Do Until UCase(thisLine) = "ENDF" '       read orderentry artwork file
            ItemValue = ""
            TextValue = ""
            ' Reset for each record so that a LINE or BOX record whose colour GetPenColor does not
            ' change draws in black rather than in the previous colour.
            PenColor = Color.Black
            ' ReadLine returns Nothing at the end of the file, which ends the loop even without an
            ' ENDF record.
            thisLine = sr.ReadLine
            If thisLine Is Nothing Then Exit Do
            ' Lines with none of the known prefixes keep lineType at 0 and are skipped. Prefixes are
            ' matched case-insensitively on their first four characters, or three for BOX.
            lineType = 0
            If Mid(UCase(thisLine), 1, 4) = "TEXT" Then lineType = 1
            If Mid(UCase(thisLine), 1, 4) = "FIXE" Then lineType = 2
            If Mid(UCase(thisLine), 1, 4) = "LINE" Then lineType = 3
            If Mid(UCase(thisLine), 1, 4) = "PICT" Then lineType = 4
            If Mid(UCase(thisLine), 1, 4) = "FONT" Then lineType = 5
            If Mid(UCase(thisLine), 1, 4) = "LIST" Then lineType = 6
            If Mid(UCase(thisLine), 1, 4) = "RECO" Then lineType = 7
            If Mid(UCase(thisLine), 1, 4) = "ENDF" Then lineType = 9
            If Mid(UCase(thisLine), 1, 3) = "BOX" Then lineType = 10
            If Mid(UCase(thisLine), 1, 4) = "PARA" Then lineType = 11
            If Mid(UCase(thisLine), 1, 4) = "EMAI" Then lineType = 12

            Select Case lineType
                Case 1 '      Set plate text item
                    ' The drawn string is the TextItem field, not TextValue, so what prints
                    ' depends on what GetText leaves in TextItem.
                    TextValue = UCase(thisLine)
                    GetText(TextValue)
                    thisLine = sr.ReadLine
                    ' The line after a record holds its position: characters 2-4 are x and 6-8 are
                    ' y, so "X050Y120" gives x=50 and y=120. Val reads leading digits and gives 0
                    ' when there are none.
                    x = Val(Mid(thisLine, 2, 3))  'X
                    y = Val(Mid(thisLine, 6, 3))  'Y
                    ev.Graphics.DrawString(TextItem, BoldFont, TextBrush, x * printScale, y * printScale)

                Case 2 'Fixed Text Item
                    ' Replace is case-sensitive here and removes every occurrence, not just the
                    ' leading one.
                    ItemValue = Replace(thisLine, "FixedText.", "")
                    ' Swaps dollar signs for the pound sign, so "FixedText.Total $" prints as
                    ' "Total £".
                    ItemValue = Replace(ItemValue, "$", ChrW(163))
                    thisLine = sr.ReadLine
                    x = Val(Mid(thisLine, 2, 3))  'X
                    y = Val(Mid(thisLine, 6, 3))  'Y
                    ev.Graphics.DrawString(ItemValue, BoldFont, TextBrush, x * printScale, y * printScale)
                Case 3 ' LINES
                    'Set Pen Color from dXof
                    GetPenColor(thisLine)

                    ' Reads up to five characters after the first "(" as the pen width;
                    ' "Line(2.5)" gives "2.5)", then "2.5", so Weight is 2.5.
                    Pos = InStr(thisLine, "(")
                    thisLine = Mid(thisLine, Pos + 1, 5)
                    thisLine = Replace(thisLine, ")", "")
                    Weight = Val(thisLine)
                    p = New Drawing.Pen(PenColor, Weight)
                    thisLine = sr.ReadLine
                    x = Val(Mid(thisLine, 2, 3))  'x
                    y = Val(Mid(thisLine, 6, 3))  'y
                    ' For a LINE record the second coordinate line is the end point, not a width
                    ' and height.
                    thisLine = sr.ReadLine
                    w = Val(Mid(thisLine, 2, 3))  'w
                    h = Val(Mid(thisLine, 6, 3))  'h
                    ev.Graphics.DrawLine(p, x * printScale, y * printScale, w * printScale, h * printScale)
                    ' Each record creates and disposes its own pen, so the colour and weight apply
                    ' to this line only.
                    p.Dispose()
                Case 4 ' PICTURE
                    ' An exception here, such as a missing or unreadable image or an empty
                    ' imgFile, skips only this picture. Both coordinate lines are read before any
                    ' image is opened, so the template stays in step.
                    Try
                        ' ONLY ADD CODE TO PROCESS AS WE GET PICTURE INFO
                        If InStr(UCase(thisLine), "LOGO(1)") <> 0 Then
                            imgFile = DPXOutputPath & L1
                        End If

                        If InStr(UCase(thisLine), "LOGO(2)") <> 0 Then imgFile = DPXOutputPath & L2
                        If InStr(UCase(thisLine), "LOGO(3)") <> 0 Then imgFile = DPXOutputPath & L3
                        If InStr(UCase(thisLine), "LOGO(4)") <> 0 Then imgFile = DPXOutputPath & L4
                        If InStr(UCase(thisLine), "LOGO(5)") <> 0 Then imgFile = DPXOutputPath & L5
                        If InStr(UCase(thisLine), "LOGO(6)") <> 0 Then imgFile = DPXOutputPath & L6
                        If InStr(UCase(thisLine), "LOGO(7)") <> 0 Then imgFile = DPXOutputPath & L7
                        If InStr(UCase(thisLine), "LOGO(8)") <> 0 Then imgFile = DPXOutputPath & L8
                        If InStr(UCase(thisLine), "LOGO(9)") <> 0 Then imgFile = DPXOutputPath & L9

                        ' SIGN(n) and STAMP(n) map to fixed JPEG names in the same folder; SIGN(3)
                        ' gives DPXOutputPath & "Sign3.jpg".
                        For i = 1 To 32 ' process all 32 possible signatures and stamps....
                            If InStr(UCase(thisLine), "SIGN(" & i & ")") <> 0 Then imgFile = DPXOutputPath & "Sign" & i & ".jpg"
                            If InStr(UCase(thisLine), "STAMP(" & i & ")") <> 0 Then imgFile = DPXOutputPath & "Stamp" & i & ".jpg"
                        Next

                        thisLine = sr.ReadLine
                        x = Val(Mid(thisLine, 2, 3))  'x
                        y = Val(Mid(thisLine, 6, 3))  'y
                        thisLine = sr.ReadLine
                        w = Val(Mid(thisLine, 2, 3))  'w
                        h = Val(Mid(thisLine, 6, 3))  'h
                        ' Keeps the image's proportions by recomputing the height from the width;
                        ' a 400 by 200 image with w=60 gives ratio 2 and h=30.
                        If AspectRatio = True Then
                            Using pImage As System.Drawing.Image = System.Drawing.Image.FromFile(imgFile)
                            Dim imgWidth As Integer = pImage.Width
                            Dim imgHeight As Integer = pImage.Height

                            Dim imgRatio As Double = imgWidth / imgHeight
                            h = CInt(w / imgRatio)
                            End Using
                        End If
                        ' The file is opened a second time for drawing, and each Using block
                        ' releases its image before the next step.
                        Using img As System.Drawing.Image = System.Drawing.Image.FromFile(imgFile)
                            ev.Graphics.DrawImage(img, x * printScale, y * printScale, w * printScale, h * printScale)
                        End Using

                    Catch ex As Exception


                    End Try


                Case 5 '       New font/size
                    ' Receives the whole FONT record before thisLine is cut down to the size
                    ' below.
                    GetTextBrush(thisLine)

                    ' Parses the size like a pen weight; "Font(12)" gives 12.
                    Pos = InStr(thisLine, "(")
                    thisLine = Mid(thisLine, Pos + 1, 5)
                    thisLine = Replace(thisLine, ")", "")
                    ' fontSize is a Short, so a fractional size is rounded to a whole number of points.
                    fontSize = Val(thisLine)
                    thisLine = sr.ReadLine
                    ' The next two lines give the face name and then the bold flag.
                    fontFace = thisLine
                    thisLine = sr.ReadLine
                    Try
                        ' The previous font is disposed only after its replacement has been built.
                        ' If the constructor throws, the Catch leaves the old font in use and
                        ' disposes nothing.
                        Dim oldFont As System.Drawing.Font = BoldFont
                        ' Any line containing TRUE anywhere, in any case, selects bold; anything
                        ' else selects regular.
                        If InStr(UCase(thisLine), "TRUE") <> 0 Then
                            BoldFont = New Drawing.Font(fontFace, fontSize, FontStyle.Bold, GraphicsUnit.Point)
                        Else
                            BoldFont = New Drawing.Font(fontFace, fontSize, FontStyle.Regular, GraphicsUnit.Point)
                        End If
                        oldFont.Dispose()
                    Catch ex As Exception

                    End Try

                Case 6 'List Items
                    ListValue = UCase(thisLine)

                    ' The bracketed number is the row spacing listSpacing, in template units, added to y
                    ' after each drawn entry. For "List.Qty[5]", thisLine becomes "5". Removing the
                    ' brackets, the word LIST and every dot then leaves ListValue as "QTY". A key
                    ' that itself contains LIST or a dot would be changed by these removals.
                    Pos = InStr(thisLine, "[")
                    thisLine = Mid(thisLine, Pos + 1, 5)
                    thisLine = Replace(thisLine, "]", "")

                    ListValue = Replace(ListValue, "[" & thisLine & "]", "") ' this removes extra elements.... hopefully
                    listSpacing = Val(thisLine)

                    ListValue = Replace(ListValue, "LIST", "") ' this removes extra elements.... hopefully
                    ListValue = Replace(ListValue, ".", "") ' this removes extra elements.... hopefully
                    ListValue = Trim(ListValue)

                    ' The coordinate line gives the position of the first entry; each later entry
                    ' is drawn listSpacing units lower.
                    thisLine = sr.ReadLine
                    x = Val(Mid(thisLine, 2, 3))  'x
                    y = Val(Mid(thisLine, 6, 3))  'y

                    ' Reset so that each list counts its own entries from 1.
                    LineCount = 0
                    ' Entries are stored from index 1, and index 0 stays unused. The array holds
                    ' one entry for every row of dgvConfOrd.
                    Dim ListItem(dgvConfOrd.Rows.Count) As String

                    ' A key that matches no case leaves LineCount at 0, so nothing is drawn from
                    ' ListItem and the dgvBatches count below runs instead.
                    Select Case ListValue
                        Case "ITEMNO"
                            For i As Integer = 0 To dgvConfOrd.Rows.Count - 1
                                LineCount = LineCount + 1
                                ' Running numbers across all rows, not per page, so page 2 with
                                ' RecordMax 10 shows 11 to 20.
                                ListItem(LineCount) = LineCount
                            Next
                        Case "JOBNO"
                            For i As Integer = 0 To dgvConfOrd.Rows.Count - 1
                                LineCount = LineCount + 1
                                ListItem(LineCount) = dgvConfOrd.Rows(i).Cells(0).Value + ""
                            Next
                        Case "QTY"
                            For i As Integer = 0 To dgvConfOrd.Rows.Count - 1
                                LineCount = LineCount + 1
                                ListItem(LineCount) = dgvConfOrd.Rows(i).Cells(14).Value
                            Next
                        Case "QTYUNITS"
                            For i As Integer = 0 To dgvConfOrd.Rows.Count - 1
                                LineCount = LineCount + 1
                                ListItem(LineCount) = dgvConfOrd.Rows(i).Cells(14).Value & " " & dgvConfOrd.Rows(i).Cells(16).Value + ""
                            Next
                        Case "UNITS"
                            For i As Integer = 0 To dgvConfOrd.Rows.Count - 1
                                LineCount = LineCount + 1
                                ListItem(LineCount) = dgvConfOrd.Rows(i).Cells(16).Value
                            Next
                        Case "PARTNO"
                            For i As Integer = 0 To dgvConfOrd.Rows.Count - 1
                                LineCount = LineCount + 1
                                ListItem(LineCount) = dgvConfOrd.Rows(i).Cells(1).Value + ""
                            Next
                        Case "PARTNAME"
                            For i As Integer = 0 To dgvConfOrd.Rows.Count - 1
                                LineCount = LineCount + 1
                                ListItem(LineCount) = dgvConfOrd.Rows(i).Cells(2).Value + ""
                            Next
                        ' Several keys share one case, so different templates can use any of these
                        ' spellings for the same column.
                        Case "PARTS", "PART"
                            For i As Integer = 0 To dgvConfOrd.Rows.Count - 1
                                LineCount = LineCount + 1
                                ListItem(LineCount) = dgvConfOrd.Rows(i).Cells(1).Value & " " & dgvConfOrd.Rows(i).Cells(2).Value + ""
                            Next
                        Case "FULLPARTS"
                            For i As Integer = 0 To dgvConfOrd.Rows.Count - 1
                                LineCount = LineCount + 1
                                ListItem(LineCount) = dgvConfOrd.Rows(i).Cells(1).Value & " " & dgvConfOrd.Rows(i).Cells(2).Value & " " & dgvConfOrd.Rows(i).Cells(6).Value + ""
                            Next
                        Case "PARTNOISSNAME"
                            For i As Integer = 0 To dgvConfOrd.Rows.Count - 1
                                LineCount = LineCount + 1
                                ListItem(LineCount) = dgvConfOrd.Rows(i).Cells(1).Value & " " & dgvConfOrd.Rows(i).Cells(6).Value & " " & dgvConfOrd.Rows(i).Cells(2).Value + ""
                            Next
                        Case "JOB_PART_ISS", "JOBPARTISS", "PARTISS", "PART_ISS"
                            For i As Integer = 0 To dgvConfOrd.Rows.Count - 1
                                LineCount = LineCount + 1
                                ListItem(LineCount) = dgvConfOrd.Rows(i).Cells(6).Value + ""
                            Next
                        Case "BATCHNO"
                            For i As Integer = 0 To dgvConfOrd.Rows.Count - 1
                                LineCount = LineCount + 1
                                ListItem(LineCount) = dgvConfOrd.Rows(i).Cells(3).Value + ""
                            Next
                        Case "FINISH"
                            For i As Integer = 0 To dgvConfOrd.Rows.Count - 1
                                LineCount = LineCount + 1
                                ListItem(LineCount) = dgvConfOrd.Rows(i).Cells(17).Value + ""
                            Next
                        Case "FINISHDESC", "FINDESC"
                            For i As Integer = 0 To dgvConfOrd.Rows.Count - 1
                                LineCount = LineCount + 1
                                ListItem(LineCount) = dgvConfOrd.Rows(i).Cells(18).Value + ""
                            Next
                        Case "SPECIFICATION"
                            For i As Integer = 0 To dgvConfOrd.Rows.Count - 1
                                LineCount = LineCount + 1
                                ListItem(LineCount) = dgvConfOrd.Rows(i).Cells(19).Value + ""
                            Next
                        Case "TEXT1", "BATCHLINE1", "SERIALNO"
                            For i As Integer = 0 To dgvConfOrd.Rows.Count - 1
                                LineCount = LineCount + 1
                                ListItem(LineCount) = dgvConfOrd.Rows(i).Cells(4).Value + ""
                            Next
                        Case "TEXT2", "BATCHLINE2", "RELEASENO"
                            For i As Integer = 0 To dgvConfOrd.Rows.Count - 1
                                LineCount = LineCount + 1
                                ListItem(LineCount) = dgvConfOrd.Rows(i).Cells(5).Value + ""
                            Next
                        Case "JOBLINE1", "JT1"
                            For i As Integer = 0 To dgvConfOrd.Rows.Count - 1
                                LineCount = LineCount + 1
                                ListItem(LineCount) = dgvConfOrd.Rows(i).Cells(8).Value + ""
                            Next
                        Case "JOBLINE2", "JT2"
                            For i As Integer = 0 To dgvConfOrd.Rows.Count - 1
                                LineCount = LineCount + 1
                                ListItem(LineCount) = dgvConfOrd.Rows(i).Cells(9).Value + ""
                            Next
                        Case "JOBLINE3", "JT3"
                            For i As Integer = 0 To dgvConfOrd.Rows.Count - 1
                                LineCount = LineCount + 1
                                ListItem(LineCount) = dgvConfOrd.Rows(i).Cells(10).Value + ""
                            Next
                        Case "JOBLINE4", "JT4"
                            For i As Integer = 0 To dgvConfOrd.Rows.Count - 1
                                LineCount = LineCount + 1
                                ListItem(LineCount) = dgvConfOrd.Rows(i).Cells(11).Value + ""
                            Next
                        Case "JOBLINE5", "JT5"
                            For i As Integer = 0 To dgvConfOrd.Rows.Count - 1
                                LineCount = LineCount + 1
                                ListItem(LineCount) = dgvConfOrd.Rows(i).Cells(12).Value + ""
                            Next
                        Case "JOBLINE6", "JT6"
                            For i As Integer = 0 To dgvConfOrd.Rows.Count - 1
                                LineCount = LineCount + 1
                                ListItem(LineCount) = dgvConfOrd.Rows(i).Cells(13).Value + ""
                            Next
                        Case "CERT", "COFC", "COC", "CERTIFICATE"
                            For i As Integer = 0 To dgvConfOrd.Rows.Count - 1
                                LineCount = LineCount + 1
                                ' Only a cell value equal to 1 prints the label; every other value
                                ' leaves a blank entry, which still takes up a row.
                                If dgvConfOrd.Rows(i).Cells(15).Value = 1 Then
                                    ListItem(LineCount) = "CofC Req"
                                Else
                                    ListItem(LineCount) = ""
                                End If

                            Next
                        ' Cell 20 also feeds the next four keys, which differ only in the label
                        ' put before the value.
                        Case "REQUIRED", "REQUIREDBY", "RETURNBY"
                            For i As Integer = 0 To dgvConfOrd.Rows.Count - 1
                                LineCount = LineCount + 1
                                ListItem(LineCount) = "Req.: " & dgvConfOrd.Rows(i).Cells(20).Value + ""
                            Next
                        Case "EXPECTEDCOMPLETION" ' expected completion date time
                            For i As Integer = 0 To dgvConfOrd.Rows.Count - 1
                                LineCount = LineCount + 1
                                ListItem(LineCount) = "Expected completion: " & dgvConfOrd.Rows(i).Cells(20).Value + ""
                            Next
                        Case "EXPECTEDCOMPLETIONDATE" ' expected completion date only
                            For i As Integer = 0 To dgvConfOrd.Rows.Count - 1
                                LineCount = LineCount + 1
                                ListItem(LineCount) = "Expected completion date: " & dgvConfOrd.Rows(i).Cells(20).Value + ""
                            Next
                        Case "DUEBY", "DUEDATE"
                            For i As Integer = 0 To dgvConfOrd.Rows.Count - 1
                                LineCount = LineCount + 1
                                ListItem(LineCount) = "Due: " & dgvConfOrd.Rows(i).Cells(20).Value + ""
                            Next
                        Case "EXPDATE"
                            For i As Integer = 0 To dgvConfOrd.Rows.Count - 1
                                LineCount = LineCount + 1
                                ListItem(LineCount) = "Exp: " & dgvConfOrd.Rows(i).Cells(20).Value + ""
                            Next
                        Case "JUSTDATE"
                            For i As Integer = 0 To dgvConfOrd.Rows.Count - 1
                                LineCount = LineCount + 1
                                ListItem(LineCount) = dgvConfOrd.Rows(i).Cells(20).Value + ""
                            Next
                        Case "TURNAROUND", "DELIVERY"
                            For i As Integer = 0 To dgvConfOrd.Rows.Count - 1
                                LineCount = LineCount + 1
                                ListItem(LineCount) = dgvConfOrd.Rows(i).Cells(25).Value + ""
                            Next
                        ' Address lists draw straight onto the page instead of filling ListItem.
                        ' Empty address lines are skipped with no gap, because y moves only after
                        ' a line is drawn.
                        Case "COMPANYADDRESS", "DELIVERYADDRESS"

                            If CustomerAddress(1) <> "" Then
                                ev.Graphics.DrawString(CustomerAddress(1), BoldFont, TextBrush, x * printScale, y * printScale)
                                y = y + listSpacing
                            End If
                            If CustomerAddress(2) <> "" Then
                                ev.Graphics.DrawString(CustomerAddress(2), BoldFont, TextBrush, x * printScale, y * printScale)
                                y = y + listSpacing
                            End If
                            If CustomerAddress(3) <> "" Then
                                ev.Graphics.DrawString(CustomerAddress(3), BoldFont, TextBrush, x * printScale, y * printScale)
                                y = y + listSpacing
                            End If
                            If CustomerAddress(4) <> "" Then
                                ev.Graphics.DrawString(CustomerAddress(4), BoldFont, TextBrush, x * printScale, y * printScale)
                                y = y + listSpacing
                            End If
                            If CustomerAddress(5) <> "" Then
                                ev.Graphics.DrawString(CustomerAddress(5), BoldFont, TextBrush, x * printScale, y * printScale)
                                y = y + listSpacing
                            End If
                            If CustomerAddress(6) <> "" Then
                                ev.Graphics.DrawString(CustomerAddress(6), BoldFont, TextBrush, x * printScale, y * printScale)
                                y = y + listSpacing
                            End If
                            If CustomerAddress(7) <> "" Then
                                ev.Graphics.DrawString(CustomerAddress(7), BoldFont, TextBrush, x * printScale, y * printScale)
                                y = y + listSpacing
                            End If

                        ' Rules are checked in order: cell 23 = 2 gives a blank, a cell 24 above 0
                        ' gives FOC, cell 23 = 1 gives "Min. " and the price, a zero price gives
                        ' TBC, and otherwise the price is shown with two decimals, so 12.5 prints
                        ' as "12.50".
                        Case "PRICE"
                            For i As Integer = 0 To dgvConfOrd.Rows.Count - 1
                                LineCount = LineCount + 1
                                If dgvConfOrd.Rows(i).Cells(23).Value = 2 Then
                                    ListItem(LineCount) = ""
                                Else
                                    If dgvConfOrd.Rows(i).Cells(24).Value > 0 Then
                                        ListItem(LineCount) = "FOC"
                                    Else
                                        If dgvConfOrd.Rows(i).Cells(23).Value = 1 Then
                                            ListItem(LineCount) = "Min. " & Format(dgvConfOrd.Rows(i).Cells(21).Value, "0.00")
                                        Else
                                            If dgvConfOrd.Rows(i).Cells(21).Value = 0 Then
                                                ListItem(LineCount) = "TBC"
                                            Else
                                                ListItem(LineCount) = Format(dgvConfOrd.Rows(i).Cells(21).Value, "0.00")
                                            End If
                                        End If
                                    End If
                                End If
                            Next

                        ' Follows the same rule order as PRICE, but shows two-line labels in place
                        ' of the blank and the minimum amount.
                        Case "PRICEMIN"
                            For i As Integer = 0 To dgvConfOrd.Rows.Count - 1
                                LineCount = LineCount + 1
                                If dgvConfOrd.Rows(i).Cells(23).Value = 2 Then
                                    ' vbCrLf makes this entry two lines high, while y still moves
                                    ' down by listSpacing only once.
                                    ListItem(LineCount) = "ORDER" & vbCrLf & "CHARGE"
                                Else
                                    If dgvConfOrd.Rows(i).Cells(24).Value > 0 Then
                                        ListItem(LineCount) = "FOC"
                                    Else
                                        If dgvConfOrd.Rows(i).Cells(23).Value = 1 Then
                                            ListItem(LineCount) = "MIN." & vbCrLf & "CHARGE"
                                        Else
                                            If dgvConfOrd.Rows(i).Cells(21).Value = 0 Then
                                                ListItem(LineCount) = "TBC"
                                            Else
                                                ListItem(LineCount) = Format(dgvConfOrd.Rows(i).Cells(21).Value, "0.00")
                                            End If
                                        End If
                                    End If
                                End If
                            Next

                        ' Uses the same rule order as PRICE, but the normal case computes (cell 21
                        ' / cell 22) * cell 14; for example 30 / 10 * 25 prints as "75.00".
                        Case "LINETOTAL"
                            For i As Integer = 0 To dgvConfOrd.Rows.Count - 1
                                LineCount = LineCount + 1
                                If dgvConfOrd.Rows(i).Cells(23).Value = 2 Then
                                    ListItem(LineCount) = ""
                                Else
                                    If dgvConfOrd.Rows(i).Cells(24).Value > 0 Then
                                        ListItem(LineCount) = "FOC"
                                    Else
                                        If dgvConfOrd.Rows(i).Cells(23).Value = 1 Then
                                            ' A row with cell 23 = 1 shows the cell 21 amount
                                            ' unchanged rather than multiplied by the quantity.
                                            ListItem(LineCount) = Format(dgvConfOrd.Rows(i).Cells(21).Value, "0.00")
                                        Else
                                            If dgvConfOrd.Rows(i).Cells(21).Value = 0 Then
                                                ListItem(LineCount) = "TBC"
                                            Else
                                                ListItem(LineCount) = Format((dgvConfOrd.Rows(i).Cells(21).Value / dgvConfOrd.Rows(i).Cells(22).Value) * dgvConfOrd.Rows(i).Cells(14).Value, "0.00")
                                            End If
                                        End If
                                    End If
                                End If
                            Next

                        ' Draws non-empty entries 1 to 7 of ThisCompany directly, like the
                        ' customer address lists.
                        Case "MYADDRESS"
                            For i As Integer = 1 To 7
                                If ThisCompany(i) <> "" Then
                                    ev.Graphics.DrawString(ThisCompany(i), BoldFont, TextBrush, x * printScale, y * printScale)
                                    y = y + listSpacing
                                End If
                            Next

                    End Select
                    If LineCount > 0 Then
                        ' ListFinish is a shared field, so lowering it here also lowers the end of
                        ' the slice for later lists on this page and the start of the next page's
                        ' slice.
                        If ListFinish > LineCount Then
                            ListFinish = LineCount
                        End If
                        ' Draws only this page's slice; with RecordMax 10, page 2 draws
                        ' ListItem(11) to ListItem(20). If ListStart is past ListFinish, nothing
                        ' is drawn.
                        For i As Short = ListStart To ListFinish
                            ev.Graphics.DrawString(ListItem(i), BoldFont, TextBrush, x * printScale, y * printScale)
                            y = y + listSpacing
                        Next
                    Else
                        ' for testing....
                        LineCount = 0
                        ' Lists that fill no ListItem entries, such as the address lists, end here
                        ' with LineCount set to the number of dgvBatches rows whose first cell is
                        ' 1. LineCount after the template loop comes from the last LIST record
                        ' read, while the next page is set up from the dgvConfOrd row count.
                        For i As Integer = 0 To dgvBatches.Rows.Count - 1
                            If dgvBatches.Rows(i).Cells(0).Value = 1 Then
                                LineCount = LineCount + 1
                            End If
                        Next
                    End If

                ' A BOX record is read like a LINE record, but here the second coordinate line is
                ' the width and height of the rectangle.
                Case 10
                    'Set Pen Color from dXof
                    GetPenColor(thisLine)

                    Pos = InStr(thisLine, "(")
                    thisLine = Mid(thisLine, Pos + 1, 5)
                    thisLine = Replace(thisLine, ")", "")
                    Weight = Val(thisLine)
                    p = New Drawing.Pen(PenColor, Weight)
                    thisLine = sr.ReadLine
                    x = Val(Mid(thisLine, 2, 3))  'x
                    y = Val(Mid(thisLine, 6, 3))  'y
                    thisLine = sr.ReadLine
                    w = Val(Mid(thisLine, 2, 3))  'w
                    h = Val(Mid(thisLine, 6, 3))  'h
                    ev.Graphics.DrawRectangle(p, x * printScale, y * printScale, w * printScale, h * printScale)
                    p.Dispose()

                Case 11 'Paragraph Text Item
                    ItemValue = ""

                    ' Collects text lines until the coordinate line, which is recognised by an X
                    ' in column 1 and a Y in column 5. The PARA record line itself fails that
                    ' test, so the loop always runs at least once.
                    Do While Not (Mid(UCase(thisLine), 1, 1) = "X" And Mid(UCase(thisLine), 5, 1) = "Y")  ' continue until X and Y coordinates so as not to store them in buffer....
                        thisLine = sr.ReadLine
                        If thisLine Is Nothing Then Exit Do

                        If Mid(UCase(thisLine), 1, 1) = "X" And Mid(UCase(thisLine), 5, 1) = "Y" Then
                            Exit Do
                        End If
                        ' Every collected line, including the last, ends with a line break, so the
                        ' block is drawn as separate lines.
                        ItemValue = ItemValue & thisLine & vbCrLf
                    Loop
                    ' The coordinate line that ended the loop gives the position of the paragraph.
                    x = Val(Mid(thisLine, 2, 3))  'X
                    y = Val(Mid(thisLine, 6, 3))  'Y
                    ev.Graphics.DrawString(ItemValue, BoldFont, TextBrush, x * printScale, y * printScale)

                Case 12 ' Email body
                    ' Collects the lines up to a line starting with "/\" into the EmailBody field
                    ' and draws nothing. The terminating line is read and dropped, and a later
                    ' EMAI record replaces the text.
                    EmailBody = ""
                    Do While Not Mid(UCase(thisLine), 1, 2) = "/\"

                        thisLine = sr.ReadLine
                        If thisLine Is Nothing Then Exit Do

                        If Mid(UCase(thisLine), 1, 2) = "/\" Then
                            Exit Do
                        End If

                        EmailBody = EmailBody & thisLine & vbCrLf

                    Loop

                Case 9
                    Exit Do

            End Select
        Loop

        ' Disposes whichever font the last FONT record left in use, or the starting font if there
        ' was none.
        BoldFont.Dispose()

        ' On the last page, paging is reset to page 1 and the first slice, so the next print job
        ' starts from the beginning.
        If Page = Pages Then
            ev.HasMorePages = False
            Page = 1
            ListStart = 1
            ListFinish = RecordMax
        Else
            ev.HasMorePages = True
            If LineCount = 0 Then
                ListValue = ListValue
            End If
            ' Moves to the next slice; with RecordMax 10 and 25 rows, the pages get 1-10, 11-20
            ' and then 21-30, which is cut back to 21-25.
            Page += 1
            ListStart = ListFinish + 1
            ListFinish += RecordMax
            If ListFinish > SelectedRecords And SelectedRecords > 0 Then
                ListFinish = SelectedRecords
            End If
        End If
        Finally
            ' Runs on every exit from the Try, including exceptions thrown while drawing, so the
            ' template file is always closed.
            sr.Dispose()
        End Try

    End Sub

End Class
