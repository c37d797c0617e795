Imports ADODB
Imports System.Math
Imports System.Drawing.Printing
Imports System.IO
Imports Newtonsoft.Json
Imports System.Net.Http
Imports Microsoft.VisualBasic.Logging
Imports System.Windows.Forms.VisualStyles.VisualStyleElement

Partial Public Class frmPurchase
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' PrintPage handler. It reads the layout template one command line at a time until ENDF and
    ''' draws each command on the page. Coordinates come from the lines that follow the command.
    ''' </summary>
    Private Sub PrintStuff(sender As Object, ev As PrintPageEventArgs)

        ' The template file comes from OutPutFile: entry 7 for PURCHASE, entry 12 for any other
        ' order type.
        Dim ItemIndex As Integer = 7
        If cboOrderType.Text = "PURCHASE" Then
            ItemIndex = 7
        Else
            ItemIndex = 12
        End If

        ' The template is reopened on every page, so all fixed content is redrawn on each page.
        ' Only the LIST row range moves from page to page.
        Dim oRead As StreamReader = New StreamReader(modValdavia.DPXOutputPath & modValdavia.OutPutFile(ItemIndex))
        Dim sText As String = ""
        Dim sFunction As Short = 0
        Dim FixedText As String = ""
        Dim TextToDraw As String = ""
        Dim VariableName As String = ""
        Dim ItemX As Integer = 0
        Dim ItemY As Integer = 0
        Dim Item2X As Integer = 0
        Dim Item2Y As Integer = 0
        Dim LinePen As Pen
        Dim BracketPos As Short
        Dim ContentIndex As Short
        Dim RowSpacing As Short
        Dim PrintIndex As Short
        ' Template units are multiplied by this before drawing. For example, X050 lands at 197.5.
        Dim ScaleFactor As Single = 3.95
        Dim FontSize As Short = 10
        Dim FontName As String = "Arial"
        ' This font is used until the first FONT command.
        Dim NewFont As Font = New Font(FontName, FontSize, FontStyle.Bold)
        Dim pixels As Single = 1
        Dim FilePath As String = ""

        Dim RecordIndex As Short

        ' A failure to draw the sample image is ignored so the page still prints. It lands at
        ' 39.5, 316 with size 711 x 750.5.
        If mdiValdavia.tsmDBStatus.Visible = True Then
            Try
                ev.Graphics.DrawImage(mdiValdavia.picSample.Image, 10 * ScaleFactor, 80 * ScaleFactor, 180 * ScaleFactor, 190 * ScaleFactor)
            Catch ex As Exception
            End Try
        End If

        'Start with the first page of items (up to the item list recordmax)
        Try
        Do While UCase(sText) <> "ENDF"
            FixedText = ""
            TextToDraw = ""
            ' The pen colour is reset for every command, so a colour set by GetPenColor never
            ' carries over to the next LINE or BOX.
            modValdavia.PenColor = Color.Black
            sText = oRead.ReadLine() 'Get a line of text from the file
            If sText Is Nothing Then Exit Do
            ' Commands are matched on their first four characters in any case; only BOX uses
            ' three. A line that matches no prefix is skipped.
            sFunction = 0
            'Build a statement that indicates the command to run for the line of instruction
            If Mid(UCase(sText), 1, 4) = "TEXT" Then sFunction = 1 'Draw Text with variable textbrush
            If Mid(UCase(sText), 1, 4) = "FIXE" Then sFunction = 2 'Draw fixed text with variable textbrush
            If Mid(UCase(sText), 1, 4) = "LINE" Then sFunction = 3 'Draw Lines with variable penstyle
            If Mid(UCase(sText), 1, 4) = "PICT" Then sFunction = 4 'Draw pictures with aspect ratio applied
            If Mid(UCase(sText), 1, 4) = "FONT" Then sFunction = 5 'Determine variable font to use
            If Mid(UCase(sText), 1, 4) = "LIST" Then sFunction = 6 'Draw a list of variables
            If Mid(UCase(sText), 1, 4) = "RECO" Then sFunction = 7 'Draw a tray of non repeatable variables
            If Mid(UCase(sText), 1, 4) = "ENDF" Then sFunction = 9 'Finish function list
            If Mid(UCase(sText), 1, 3) = "BOX" Then sFunction = 10 'Draw Box with variable penstyle
            If Mid(UCase(sText), 1, 4) = "PARA" Then sFunction = 11 'Draw Text with variable textbrush
            If Mid(UCase(sText), 1, 4) = "EMAI" Then sFunction = 12 'Draw emailbody text with variable textbrush
            If Mid(UCase(sText), 1, 4) = "WRAP" Then sFunction = 13 'Draw text wrapped in a box

            Select Case sFunction
                    'Draw Text with variable maximum length  textbrush
                Case 1
                    GetText(UCase(sText))
                    'Get the XY for the text line
                    sText = oRead.ReadLine() 'Get a line of text from the file
                    ' Coordinate lines have the form X050Y120: three digits after X in column 1
                    ' and three after Y in column 5. Val reads 50 and 120, and a missing number
                    ' reads as 0.
                    ItemX = Val(Mid(sText, 2, 3))
                    ItemY = Val(Mid(sText, 6, 3))
                    ev.Graphics.DrawString(TextItem, NewFont, TextBrush, ItemX * ScaleFactor, ItemY * ScaleFactor)
                    'Draw fixed text with variable maximum length and textbrush
                Case 2
                    ' Replace is case-sensitive, so the prefix must be written exactly as
                    ' FixedText. A "$" in the template prints as "£".
                    FixedText = Replace(sText, "FixedText.", "")
                    FixedText = Replace(FixedText, "$", "£")
                    'Get the XY for the text line
                    sText = oRead.ReadLine() 'Get a line of text fromy the file
                    ItemX = Val(Mid(sText, 2, 3))
                    ItemY = Val(Mid(sText, 6, 3))
                    ev.Graphics.DrawString(FixedText, NewFont, TextBrush, ItemX * ScaleFactor, ItemY * ScaleFactor)
                    'Draw straight lines with variable Penstyle 1mm with = 1 pixel.
                Case 3
                    GetPenColor(sText)

                    'Strip out the cm/mm setting
                    BracketPos = InStr(sText, "(")
                    ' The width is taken from up to five characters after the first "(" with ")"
                    ' removed. For example, LINE(0.5) gives 0.5.
                    sText = Mid(sText, BracketPos + 1, 5)
                    sText = Replace(sText, ")", "")
                    pixels = Val(sText)
                    LinePen = New Pen(PenColor, pixels)
                    sText = oRead.ReadLine() 'Get a line of text fromy the file

                    ItemX = Val(Mid(sText, 2, 3)) 'Start X
                    ItemY = Val(Mid(sText, 6, 3)) 'Start Y

                    sText = oRead.ReadLine() 'Get a line of text fromy the file
                    ' For LINE the second line is the end point. For BOX the same line holds width
                    ' and height, because DrawRectangle takes a size, not a corner.
                    Item2X = Val(Mid(sText, 2, 3)) 'End X
                    Item2Y = Val(Mid(sText, 6, 3)) 'End Y
                    ev.Graphics.DrawLine(LinePen, ItemX * ScaleFactor, ItemY * ScaleFactor, Item2X * ScaleFactor, Item2Y * ScaleFactor)
                    LinePen.Dispose()
                Case 4
                    Try

                        ' Later matches overwrite earlier ones. SIGN(n) and STAMP(n) for n from 1
                        ' to 32 map to Sign<n>.jpg and Stamp<n>.jpg in DPXOutputPath.
                        If InStr(UCase(sText), "LOGO(1)") <> 0 Then FilePath = DPXOutputPath & L1
                        If InStr(UCase(sText), "LOGO(2)") <> 0 Then FilePath = DPXOutputPath & L2
                        If InStr(UCase(sText), "LOGO(3)") <> 0 Then FilePath = DPXOutputPath & L3
                        If InStr(UCase(sText), "LOGO(4)") <> 0 Then FilePath = DPXOutputPath & L4
                        If InStr(UCase(sText), "LOGO(5)") <> 0 Then FilePath = DPXOutputPath & L5
                        If InStr(UCase(sText), "LOGO(6)") <> 0 Then FilePath = DPXOutputPath & L6
                        If InStr(UCase(sText), "LOGO(7)") <> 0 Then FilePath = DPXOutputPath & L7
                        If InStr(UCase(sText), "LOGO(8)") <> 0 Then FilePath = DPXOutputPath & L8
                        If InStr(UCase(sText), "LOGO(9)") <> 0 Then FilePath = DPXOutputPath & L9
                        For ContentIndex = 1 To 32
                            If InStr(UCase(sText), "SIGN(" & ContentIndex & ")") <> 0 Then FilePath = DPXOutputPath & "Sign" & ContentIndex & ".jpg"
                            If InStr(UCase(sText), "STAMP(" & ContentIndex & ")") <> 0 Then FilePath = DPXOutputPath & "Stamp" & ContentIndex & ".jpg"
                        Next

                        'Get the XY for the Image
                        sText = oRead.ReadLine() 'Get a line of text from the file
                        ItemX = Val(Mid(sText, 2, 3))
                        ItemY = Val(Mid(sText, 6, 3))

                        'Get the scale of the picture
                        sText = oRead.ReadLine() 'Get a line of text fromy the file
                        Item2X = Val(Mid(sText, 2, 3)) 'Width of image
                        Item2Y = Val(Mid(sText, 6, 3)) 'Height of Image

                        If modValdavia.AspectRatio = True Then
                            Dim ImageFile As Image = Image.FromFile(FilePath)
                            Dim ImageWidth As Integer = ImageFile.Width
                            Dim ImageHeight As Integer = ImageFile.Height
                            ImageFile.Dispose()
                            Dim NaturalRatio = ImageWidth / ImageHeight
                            'Item2x remains the same
                            'Adjust the vertical to apply the image ratio to the width given
                            Item2Y = Item2X / NaturalRatio
                        End If

                        Using DrawnImage As Image = Image.FromFile(FilePath)
                            ev.Graphics.DrawImage(DrawnImage, ItemX * ScaleFactor, ItemY * ScaleFactor, Item2X * ScaleFactor, Item2Y * ScaleFactor)
                        End Using
                    Catch ex As Exception

                    End Try

                    'Select font to use when printing text.
                Case 5
                    GetTextBrush(sText)
                    'Strip out the font size here
                    BracketPos = InStr(sText, "(")
                    ' For example, FONT(12) gives size 12. The next two lines hold the font name
                    ' and a style line; any line containing TRUE gives bold.
                    sText = Mid(sText, BracketPos + 1, 5)
                    sText = Replace(sText, ")", "")
                    FontSize = Val(sText)

                    sText = oRead.ReadLine() 'Read the Font name here
                    FontName = sText
                    sText = oRead.ReadLine() 'Read the Font Style here
                    Try
                        If InStr(UCase(sText), "TRUE") <> 0 Then
                            NewFont = New Font(FontName, FontSize, FontStyle.Bold)
                        Else
                            NewFont = New Font(FontName, FontSize, FontStyle.Regular)
                        End If
                    Catch ex As Exception

                    End Try

                    'Print a list in the current font
                Case 6
                    RecordIndex = 0
                    ' For example, LIST.QTY[6] gives VariableName QTY and a row spacing of 6
                    ' template units.
                    VariableName = UCase(sText)
                    BracketPos = InStr(sText, "[")
                    sText = Mid(sText, BracketPos + 1, 5)
                    sText = Replace(sText, "]", "")
                    VariableName = Replace(VariableName, "[" & sText & "]", "")
                    RowSpacing = Val(sText)
                    VariableName = Replace(VariableName, "LIST", "")
                    VariableName = Replace(VariableName, ".", "")
                    VariableName = Trim(VariableName)
                    'Get the XY for the text line
                    sText = oRead.ReadLine() 'Get a line of text from the file
                    ItemX = Val(Mid(sText, 2, 3))
                    ItemY = Val(Mid(sText, 6, 3))
                    ' Rows are stored from index 1, one for every grid row.
                    Dim ListString(dgvItemLines.Rows.Count) As String
                    Select Case VariableName

                        ' Address lines are not paged. All non-empty lines from 1 to 7 are printed
                        ' on every page, and blank ones are skipped without leaving a gap.
                        Case "MYADDRESS"
                            For PrintIndex = 1 To 7
                                If ThisCompany(PrintIndex) <> "" Then
                                    ev.Graphics.DrawString(ThisCompany(PrintIndex), NewFont, TextBrush, ItemX * ScaleFactor, ItemY * ScaleFactor)
                                    ItemY = ItemY + RowSpacing
                                End If
                            Next


                        Case "COMPANYADDRESS"
                            For PrintIndex = 1 To 7
                                If SupplierAddress(PrintIndex) <> "" Then
                                    ev.Graphics.DrawString(SupplierAddress(PrintIndex), NewFont, TextBrush, ItemX * ScaleFactor, ItemY * ScaleFactor)
                                    ItemY = ItemY + RowSpacing
                                End If
                            Next

                        Case "ITEMNO"
                            ' Only rows with text in column 1 are numbered. The other lists add
                            ' one entry for every grid row.
                            For PrintIndex = 0 To dgvItemLines.Rows.Count - 1
                                If dgvItemLines.Rows(PrintIndex).Cells(1).Value <> "" Then
                                    RecordIndex = RecordIndex + 1
                                    ListString(RecordIndex) = RecordIndex
                                End If
                            Next

                        Case "PRODUCTNAME"
                            ContentIndex = 1
                            For PrintIndex = 0 To dgvItemLines.Rows.Count - 1
                                RecordIndex = RecordIndex + 1
                                ListString(RecordIndex) = dgvItemLines.Rows(PrintIndex).Cells(ContentIndex).Value + ""
                            Next

                        Case "UNITQTY"
                            ContentIndex = 2
                            For PrintIndex = 0 To dgvItemLines.Rows.Count - 1
                                RecordIndex = RecordIndex + 1
                                ListString(RecordIndex) = dgvItemLines.Rows(PrintIndex).Cells(ContentIndex).Value
                            Next

                        Case "QTY"
                            ContentIndex = 3
                            For PrintIndex = 0 To dgvItemLines.Rows.Count - 1
                                RecordIndex = RecordIndex + 1
                                ListString(RecordIndex) = dgvItemLines.Rows(PrintIndex).Cells(ContentIndex).Value
                            Next

                        Case "PRICE"
                            ContentIndex = 4
                            For PrintIndex = 0 To dgvItemLines.Rows.Count - 1
                                RecordIndex = RecordIndex + 1
                                ListString(RecordIndex) = dgvItemLines.Rows(PrintIndex).Cells(ContentIndex).Value
                            Next

                        Case "PRICEPER"
                            ContentIndex = 5
                            For PrintIndex = 0 To dgvItemLines.Rows.Count - 1
                                RecordIndex = RecordIndex + 1
                                ListString(RecordIndex) = dgvItemLines.Rows(PrintIndex).Cells(ContentIndex).Value
                            Next

                        Case "TOTAL"
                            ContentIndex = 6
                            For PrintIndex = 0 To dgvItemLines.Rows.Count - 1
                                RecordIndex = RecordIndex + 1
                                ListString(RecordIndex) = dgvItemLines.Rows(PrintIndex).Cells(ContentIndex).Value
                            Next

                        Case "LINETOTAL"
                            ' LINETOTAL reads the same column 6 as TOTAL.
                            ContentIndex = 6
                            For PrintIndex = 0 To dgvItemLines.Rows.Count - 1
                                RecordIndex = RecordIndex + 1
                                ListString(RecordIndex) = dgvItemLines.Rows(PrintIndex).Cells(ContentIndex).Value
                            Next

                        Case "PRODUCTNOTE"
                            ContentIndex = 7
                            For PrintIndex = 0 To dgvItemLines.Rows.Count - 1
                                RecordIndex = RecordIndex + 1
                                ListString(RecordIndex) = dgvItemLines.Rows(PrintIndex).Cells(ContentIndex).Value + ""
                            Next

                        Case "NAME"
                            ContentIndex = 8
                            For PrintIndex = 0 To dgvItemLines.Rows.Count - 1
                                RecordIndex = RecordIndex + 1
                                ' Column 8 holds the stock item ID. When it is above 0,
                                ' GetSuppliedProduct runs for each row before StockName, StockCode
                                ' or StockPAX is read. Otherwise NAME falls back to column 1, and
                                ' CODE and PAX print blank.
                                StockItemID = dgvItemLines.Rows(PrintIndex).Cells(ContentIndex).Value
                                If StockItemID > 0 Then
                                    GetSuppliedProduct()
                                    ListString(RecordIndex) = StockName
                                Else
                                    ListString(RecordIndex) = dgvItemLines.Rows(PrintIndex).Cells(1).Value + ""
                                End If
                            Next

                        Case "CODE"
                            ContentIndex = 8
                            For PrintIndex = 0 To dgvItemLines.Rows.Count - 1
                                RecordIndex = RecordIndex + 1
                                StockItemID = dgvItemLines.Rows(PrintIndex).Cells(ContentIndex).Value
                                If StockItemID > 0 Then
                                    GetSuppliedProduct()
                                    ListString(RecordIndex) = StockCode
                                Else
                                    ListString(RecordIndex) = ""
                                End If
                            Next

                        Case "PAX"
                            ContentIndex = 8
                            For PrintIndex = 0 To dgvItemLines.Rows.Count - 1
                                RecordIndex = RecordIndex + 1
                                StockItemID = dgvItemLines.Rows(PrintIndex).Cells(ContentIndex).Value
                                If StockItemID > 0 Then
                                    GetSuppliedProduct()
                                    ListString(RecordIndex) = StockPAX
                                Else
                                    ListString(RecordIndex) = ""
                                End If
                            Next

                    End Select
                    'Output the correct number of records as there are multiple pages
                    If RecordIndex > 0 Then
                        ' Rows ListStart to ListFinish are drawn, with ListFinish cut back to the
                        ' rows this list actually has. Each row moves down by the bracket spacing.
                        If ListFinish > RecordIndex Then ListFinish = RecordIndex
                        For PrintIndex = ListStart To ListFinish
                            ev.Graphics.DrawString(ListString(PrintIndex), NewFont, TextBrush, ItemX * ScaleFactor, ItemY * ScaleFactor)
                            ItemY = ItemY + RowSpacing
                        Next
                    Else
                        ' Address lists and unknown names leave RecordIndex at 0. Setting it to
                        ' the grid row count stops such a list from pulling the end-of-page clamp
                        ' below the item rows.
                        RecordIndex = dgvItemLines.Rows.Count
                    End If

                Case 8
                    If InStr(UCase(sText), "TRAY") <> 0 Then
                        BracketPos = InStr(sText, "(")
                        sText = Mid(sText, BracketPos + 1, 5)
                        sText = Replace(sText, ")", "")
                        ContentIndex = Val(sText)
                        '.........Not used
                    End If

                    'Draw variable penstyle thick lines
                Case 10
                    GetPenColor(sText) 'Get the pen color
                    BracketPos = InStr(sText, "(")
                    sText = Mid(sText, BracketPos + 1, 5)
                    sText = Replace(sText, ")", "")
                    pixels = Val(sText) 'Get size of box lines here
                    LinePen = New Pen(PenColor, pixels)

                    sText = oRead.ReadLine() 'Get a line of text from the file
                    ItemX = Val(Mid(sText, 2, 3))
                    ItemY = Val(Mid(sText, 6, 3))
                    sText = oRead.ReadLine() 'Get a line of text fromy the file
                    Item2X = Val(Mid(sText, 2, 3))
                    Item2Y = Val(Mid(sText, 6, 3))

                    ev.Graphics.DrawRectangle(LinePen, ItemX * ScaleFactor, ItemY * ScaleFactor, Item2X * ScaleFactor, Item2Y * ScaleFactor)
                    LinePen.Dispose()

                    'paragraph text
                Case 11
                    FixedText = ""
                    ' Every line after PARA is part of the paragraph until a line with X in column
                    ' 1 and Y in column 5. That line gives the position, so a text line shaped
                    ' like this ends the paragraph early.
                    Do While Not (Mid(UCase(sText), 1, 1) = "X" And Mid(UCase(sText), 5, 1) = "Y")
                        sText = oRead.ReadLine() 'Get a line of text fromy the file
                        If sText Is Nothing Then Exit Do
                        'Exit loop here if the next text line is X..y from the file
                        If Mid(UCase(sText), 1, 1) = "X" And Mid(UCase(sText), 5, 1) = "Y" Then Exit Do
                        FixedText = FixedText & sText & vbCrLf 'Append next line of text to paragraph string
                    Loop
                    'Get the XY for the text line
                    ItemX = Val(Mid(sText, 2, 3))
                    ItemY = Val(Mid(sText, 6, 3))
                    ev.Graphics.DrawString(FixedText, NewFont, TextBrush, ItemX * ScaleFactor, ItemY * ScaleFactor)
                Case 12
                    EmailBody = ""
                    ' Lines up to one starting with "/\" are collected into EmailBody and nothing
                    ' is drawn.
                    Do While Not (Mid(UCase(sText), 1, 2) = "/\")
                        sText = oRead.ReadLine() 'Get a line of text fromy the file
                        If sText Is Nothing Then Exit Do
                        If Mid(UCase(sText), 1, 2) = "/\" Then Exit Do
                        EmailBody = EmailBody & sText & vbCrLf 'Append next line of text to paragraph string
                    Loop

                Case 13
                    Dim BoxHeight As Short = 0
                    Dim BoxWidth As Short = 0

                    'Create the stringformat as the draw string command does not take to boxshape when trimming is enabled
                    Dim drawFormat As New StringFormat
                    ' Word trimming with LineLimit keeps only whole lines that fit inside the box
                    ' height.
                    drawFormat.Trimming = StringTrimming.Word
                    drawFormat.FormatFlags = StringFormatFlags.LineLimit

                    GetText(UCase(sText))
                    'Get the XY for the text line
                    sText = oRead.ReadLine() 'Get a line of text from the file
                    ItemX = Val(Mid(sText, 2, 3))
                    ItemY = Val(Mid(sText, 6, 3))
                    sText = oRead.ReadLine() 'Get a line of text fromy the file
                    BoxWidth = Val(Mid(sText, 2, 3))
                    BoxHeight = Val(Mid(sText, 6, 3))
                    'Add the page offset
                    ItemX = ItemX + PDFOffset
                    Dim drawRectF As New RectangleF(ItemX * ScaleFactor, ItemY * ScaleFactor, BoxWidth * ScaleFactor, BoxHeight * ScaleFactor)
                    ev.Graphics.DrawString(TextItem, NewFont, TextBrush, drawRectF, drawFormat)
                Case 9
                    ' ENDF ends the page.
                    Exit Do
            End Select

        Loop
        Finally
        ' The file is closed before HasMorePages is set, so the next page reopens it from the
        ' start.
        oRead.Close()
        oRead.Dispose()
        End Try
        ' Page, ListStart and ListFinish carry over between calls. On the last page they are reset
        ' so the next print run starts again at page 1, rows 1 to RecordMax. Otherwise the next
        ' page continues after the last printed row. For example, with RecordMax 20, page 1 prints
        ' rows 1-20 and page 2 prints rows 21-40.
        If Page = Pages Then
            ev.HasMorePages = False
            Page = 1
            ListStart = 1
            ListFinish = RecordMax
        Else
            ev.HasMorePages = True
            Page += 1
            ListStart = ListFinish + 1
            ListFinish = ListFinish + RecordMax 'Output block of records here
            ' RecordIndex here still holds the value from the last LIST command on the page. When
            ' that command had no rows, RecordIndex was set to the grid row count, so the clamp
            ' uses the grid row count.
            If ListFinish > RecordIndex Then ListFinish = RecordIndex
        End If
    End Sub

End Class
