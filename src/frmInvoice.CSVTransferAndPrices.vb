' Exports selected invoices from dgvCSVTransfer to a CSV file in the column layout that the
' AccsPackage value calls for. Each exported invoice is then marked through InvoiceTransfered, and
' the user can back up and delete the file after importing it. The file also saves edited prices
' of unpriced jobs to JOBS, refreshes the grid that DBookView names, ticks or clears every
' customer or finish row, and applies a bulk price change to PARTS by company and finish. Grids
' are read by fixed cell index, so any change to their column order must be matched here. Database
' writes go through OleDb, with SQL text built by concatenation and ValdaviaDBCS as the connection
' string.
Imports System.IO

Partial Public Class frmInvoice
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A row is exported only when cell 1 is nonzero. Each exported row becomes one CSV line, then
    ''' is flagged through InvoiceTransfered using the record ID in cell 0 and counted in
    ''' SuccessCount.
    ''' </summary>
    Private Sub btnCSVTransfer_Click(sender As Object, e As EventArgs) Handles btnCSVTransfer.Click
        Dim TransferRecID As Long
        Dim strHeader As String = ""
        ' Declining this warning refreshes the invoice list before leaving, while the later
        ' cancellations leave without refreshing.
        If CSVRedo Then
            If MsgBox("You are about to send the selected invoices to CSV file output again. This could create duplicate entries. Are you sure you want to continue?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Redo CSV File Output") = MsgBoxResult.No Then
                RefreshCSVInvoices()
                Exit Sub
            End If
        End If

        Dim SaveDateTime As Date
        SaveDateTime = Now
        If AccsPackage = "XeroMP" Then
            ' A CSVPath ending in trans.csv becomes one ending in an eight-digit yyyyMMdd stamp
            ' followed by _trans.csv, so each day's runs append to their own file. Replace changes
            ' nothing if CSVPath lacks trans.csv. The delete button is hidden because it acts on
            ' CSVPath, not on this stamped name.
            txtCSVPath.Text = Replace(CSVPath, "trans.csv", Format(SaveDateTime, "yyyyMMdd") & "_trans.csv")
            btnDeleteCSVFile.Visible = False
        End If


        ' The training-mode check comes after the path change, so the text box keeps the stamped
        ' name even when the run stops here.
        If mdiValdavia.tsmDBStatus.Visible = True Then
            MsgBox("Not available in training mode", vbInformation, "Training Database")
            Exit Sub
        End If
        If AccsPackage = "XeroMP" Then
            If MsgBox("This csv filename is date stamped " & txtCSVPath.Text & " A new csv file will be generated each day the transfer to csv is run. Are you sure you want to continue?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Transfer Invoices To CSV File") = MsgBoxResult.No Then
                Exit Sub
            End If
        Else
            If MsgBox("Please ensure that after importing CSV files into " & AccsPackage & " you delete the CSV file before transfering further invoices from ObmeRen. Are you sure you want to continue?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Transfer Invoices To CSV File") = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        Dim SuccessCount As Long
        SuccessCount = 0

        btnCSVTransfer.Enabled = False

        ' Maximum is the row count and Value is set to i + 1 for every row, selected or not, so
        ' the bar reaches Maximum on the last row.
        pbrCSVTransfer.Maximum = dgvCSVTransfer.Rows.Count
        pbrCSVTransfer.Value = 0

        ' Existence must be checked before the StreamWriter below opens the file, because opening
        ' it creates it. A header is prepared only for a new file and only for the three
        ' Xero-style values; "Sage" files get no header.
        If Not My.Computer.FileSystem.FileExists(txtCSVPath.Text) Then
            'write header
            If AccsPackage = "Xero" Then
                strHeader = "*ContactName,EmailAddress,POAddressLine1,POAddressLine2,POAddressLine3,POAddressLine4,POCity,PORegion,POPostalCode,POCountry,*InvoiceNumber,Reference,*InvoiceDate,*DueDate,Total,InventoryItemCode,*Description,*Quantity,*UnitAmount,Discount,*AccountCode,*TaxType,TaxAmount,TrackingName1,TrackingOption1,TrackingName2,TrackingOption2,Currency,BrandingTheme"
            End If
            If AccsPackage = "XeroX" Then
                strHeader = "*ContactName,*InvoiceNumber,*InvoiceDate,*DueDate,Total,*Description,*Quantity,*UnitAmount,*AccountCode,*TaxType,TaxAmount"
            End If
            If AccsPackage = "XeroMP" Then
                strHeader = "*ContactName,*InvoiceNumber,*InvoiceDate,*DueDate,Total,*Description,*Quantity,*UnitAmount,*AccountCode,*TaxType,TaxAmount"
            End If
        End If

        ' Append mode keeps lines already in the file and adds new ones at the end.
        Dim csvWriter As StreamWriter = New StreamWriter(txtCSVPath.Text, True)

        Try

            ' strHeader is non-empty only for these three packages and only for a new file, so the
            ' header is written at most once per file.
            If strHeader <> "" And AccsPackage = "Xero" Then csvWriter.WriteLine(strHeader)
            If strHeader <> "" And AccsPackage = "XeroX" Then csvWriter.WriteLine(strHeader)
            If strHeader <> "" And AccsPackage = "XeroMP" Then csvWriter.WriteLine(strHeader)
            For i = 0 To dgvCSVTransfer.Rows.Count - 1
                pbrCSVTransfer.Value = i + 1
                ' DoEvents lets the progress bar repaint and lets other UI events run while the
                ' writer is still open.
                Application.DoEvents()
                If dgvCSVTransfer.Rows(i).Cells(1).Value <> 0 Then

                    Select Case AccsPackage
                        ' "Sage" lines hold ten fields taken from cells 7, 4, 6, 9, 3, 2, 13, 10,
                        ' 8 and 11, in that order.
                        Case "Sage"
                            'Sage Accounts
                            'Customer reference,invoicedate,item description,Delivery details,item (Goods),VAT rate,Job order number,account
                            '1,13/06/2017,"No.7 Small carding machine",""	""	""	""	""	""	7,45, 20.0,7,40100
                            csvWriter.WriteLine(dgvCSVTransfer.Rows(i).Cells(7).Value & "," & dgvCSVTransfer.Rows(i).Cells(4).Value & "," & dgvCSVTransfer.Rows(i).Cells(6).Value & "," & dgvCSVTransfer.Rows(i).Cells(9).Value & "," & dgvCSVTransfer.Rows(i).Cells(3).Value & "," & dgvCSVTransfer.Rows(i).Cells(2).Value & "," & dgvCSVTransfer.Rows(i).Cells(13).Value & "," & dgvCSVTransfer.Rows(i).Cells(10).Value & "," & dgvCSVTransfer.Rows(i).Cells(8).Value & "," & dgvCSVTransfer.Rows(i).Cells(11).Value)
                        ' This line matches the 29-column header: cells 14 to 21 fill the email
                        ' and postal fields, with POAddressLine4 blank. Quantity is the constant
                        ' 1, Discount and the four tracking columns are blank, AccountCode comes
                        ' from cell 4, and Currency takes the first three characters of cell 24.
                        Case "Xero"
                            'Xero
                            '*ContactName,EmailAddress,POAddressLine1,POAddressLine2,POAddressLine3,POAddressLine4,POCity,PORegion,POPostalCode,POCountry,*InvoiceNumber,Reference,*InvoiceDate,*DueDate,Total,InventoryItemCode,*Description,*Quantity,*UnitAmount,Discount,*AccountCode,*TaxType,TaxAmount,TrackingName1,TrackingOption1,TrackingName2,TrackingOption2,Currency,BrandingTheme
                            csvWriter.WriteLine(dgvCSVTransfer.Rows(i).Cells(5).Value & "," & dgvCSVTransfer.Rows(i).Cells(14).Value & "," & dgvCSVTransfer.Rows(i).Cells(15).Value & "," & dgvCSVTransfer.Rows(i).Cells(16).Value & "," & dgvCSVTransfer.Rows(i).Cells(17).Value & "," & "" & "," & dgvCSVTransfer.Rows(i).Cells(18).Value & "," & dgvCSVTransfer.Rows(i).Cells(19).Value & "," & dgvCSVTransfer.Rows(i).Cells(20).Value & "," & dgvCSVTransfer.Rows(i).Cells(21).Value & "," & dgvCSVTransfer.Rows(i).Cells(2).Value & "," & dgvCSVTransfer.Rows(i).Cells(25).Value & "," & dgvCSVTransfer.Rows(i).Cells(3).Value & "," & dgvCSVTransfer.Rows(i).Cells(22).Value & "," & dgvCSVTransfer.Rows(i).Cells(12).Value & "," & "" & "," & dgvCSVTransfer.Rows(i).Cells(23).Value & "," & "1" & "," & dgvCSVTransfer.Rows(i).Cells(10).Value & "," & "" & "," & dgvCSVTransfer.Rows(i).Cells(4).Value & "," & dgvCSVTransfer.Rows(i).Cells(8).Value & "," & dgvCSVTransfer.Rows(i).Cells(11).Value & "," & "" & "," & "" & "," & "" & "," & "" & "," & Mid(dgvCSVTransfer.Rows(i).Cells(24).Value, 1, 3) & "," & "")
                        Case "XeroX"
                            'NB No email address
                            '*ContactName,*InvoiceNumber,*InvoiceDate,*DueDate,Total,*Description,*Quantity,*UnitAmount,*AccountCode,*TaxType,TaxAmount
                            Dim strModifer As String = ""
                            ' When cell 7 is "SC", a minus sign is put before Total, UnitAmount
                            ' and TaxAmount, so a Total of 12.50 is written as -12.50 while
                            ' Quantity stays 1.
                            If dgvCSVTransfer.Rows(i).Cells(7).Value + "" = "SC" Then strModifer = "-" Else strModifer = ""

                            ' Here AccountCode comes from cell 6, not cell 4 as in "Xero", and
                            ' DueDate comes from cell 22.
                            csvWriter.WriteLine(dgvCSVTransfer.Rows(i).Cells(5).Value & "," & dgvCSVTransfer.Rows(i).Cells(2).Value & "," & dgvCSVTransfer.Rows(i).Cells(3).Value & "," & dgvCSVTransfer.Rows(i).Cells(22).Value & "," & strModifer & dgvCSVTransfer.Rows(i).Cells(12).Value & "," & dgvCSVTransfer.Rows(i).Cells(23).Value & "," & "1" & "," & strModifer & dgvCSVTransfer.Rows(i).Cells(10).Value & "," & dgvCSVTransfer.Rows(i).Cells(6).Value & "," & dgvCSVTransfer.Rows(i).Cells(8).Value & "," & strModifer & dgvCSVTransfer.Rows(i).Cells(11).Value & "")

                        Case "XeroMP"
                            'NB No email address
                            '*ContactName,*InvoiceNumber,*InvoiceDate,*DueDate,Total,*Description,*Quantity,*UnitAmount,*AccountCode,*TaxType,TaxAmount
                            Dim strModifer As String = ""
                            If dgvCSVTransfer.Rows(i).Cells(7).Value + "" = "SC" Then strModifer = "-" Else strModifer = ""

                            ' Same fields as "XeroX" except DueDate, which is left empty.
                            csvWriter.WriteLine(dgvCSVTransfer.Rows(i).Cells(5).Value & "," & dgvCSVTransfer.Rows(i).Cells(2).Value & "," & dgvCSVTransfer.Rows(i).Cells(3).Value & "," & "" & "," & strModifer & dgvCSVTransfer.Rows(i).Cells(12).Value & "," & dgvCSVTransfer.Rows(i).Cells(23).Value & "," & "1" & "," & strModifer & dgvCSVTransfer.Rows(i).Cells(10).Value & "," & dgvCSVTransfer.Rows(i).Cells(6).Value & "," & dgvCSVTransfer.Rows(i).Cells(8).Value & "," & strModifer & dgvCSVTransfer.Rows(i).Cells(11).Value & "")

                    End Select
                    ' Rows are flagged one at a time as they are written, so an exception part-way
                    ' through leaves earlier rows flagged and later ones not.
                    TransferRecID = dgvCSVTransfer.Rows(i).Cells(0).Value
                    'update the flag to show that it has been invoiced through the Windows application
                    InvoiceTransfered(TransferRecID)

                    SuccessCount = SuccessCount + 1
                End If
            Next i 'End of transfers loop
            csvWriter.Close()
            csvWriter.Dispose()

            RefreshCSVInvoices()
            ' The count is appended to the label text after RefreshCSVInvoices has run, for
            ' example " (3 invoices transfered sucessfully.)".
            lblInvoicesListed.Text &= " (" & SuccessCount & " invoices transfered sucessfully.)"
            chkSelectAll.Checked = False
        Catch ex As Exception
            ' Any exception while writing, flagging or refreshing shows this same message.
            MsgBox("Unable to write to CSV file. File may be locked or file path not available", vbCritical, "CSV File")
        End Try
    End Sub


    ''' <summary>
    ''' After confirmation, CSVPath is copied into BackUpPath under a time-stamped name and then
    ''' deleted.
    ''' </summary>
    Private Sub btnDeleteCSVFile_Click(sender As Object, e As EventArgs) Handles btnDeleteCSVFile.Click
        Dim strMessage As String = ""
        If MsgBox("Are you sure you have imported the invoices contained in this CSV file to the accounts system?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Delete " & CSVPath) = MsgBoxResult.No Then Exit Sub
        Dim MySaveNow As Date
        Dim MyArchiveFileName As String
        MySaveNow = Now
        ' The name is "csv" plus a twelve-digit yyMMddHHmmss stamp plus ".bak". It is joined onto
        ' BackUpPath with no separator added, so BackUpPath must end with one.
        MyArchiveFileName = "csv" & Format(MySaveNow, "yyMMddHHmmss") & ".bak"
        Try
            FileCopy(CSVPath, BackUpPath & MyArchiveFileName)
            strMessage = "The CSV file has been backed up to " & BackUpPath & MyArchiveFileName & " and deleted."
        Catch
            ' A failed copy only changes the message; Kill still runs, and Kill raises an error if
            ' CSVPath does not exist.
            strMessage = "The CSV file has been deleted."
        End Try
        Kill(CSVPath)

        btnDeleteCSVFile.Enabled = False

        MsgBox(strMessage, MsgBoxStyle.Information, "CSV file deleted")
    End Sub
    ''' <summary>
    ''' Sets one job's PRICE and MIN_CHARGE by REC_ID. The invariant culture keeps "." as the
    ''' decimal separator in the SQL text, so 12.5 is written as 12.5 even where the system uses
    ''' commas. Fill runs the UPDATE, opening and closing the connection itself; the table receives
    ''' no rows, so Update has nothing to send.
    ''' </summary>
    Private Sub SavePrice(ByVal UJRecID As Long, ByVal UPrice As Single, ByVal UMin As Short)
        Dim strSQLStatement As String = ""
        strSQLStatement = "UPDATE JOBS SET PRICE=" & UPrice.ToString(Globalization.CultureInfo.InvariantCulture) & ", MIN_CHARGE=" & UMin & " WHERE REC_ID=" & UJRecID
        Dim AppHTSOleDbConnection As New OleDb.OleDbConnection
        Dim AppHTSOleDbDataAdapter As New OleDb.OleDbDataAdapter
        Dim AppHTSDataTable As New DataTable
        AppHTSOleDbConnection.ConnectionString = ValdaviaDBCS
        AppHTSOleDbDataAdapter = New OleDb.OleDbDataAdapter(strSQLStatement, AppHTSOleDbConnection)
        AppHTSOleDbDataAdapter.Fill(AppHTSDataTable)
        AppHTSOleDbDataAdapter.Update(AppHTSDataTable)
        AppHTSOleDbConnection.Close()
        AppHTSOleDbConnection.Dispose()

    End Sub
    Private Sub btnSavePrices_Click(sender As Object, e As EventArgs) Handles btnSavePrices.Click
        ' A user is refused only when Login is True and the 19th character of LoginAuth is "0";
        ' when Login is False, saving goes ahead.
        If Login = True And Mid(LoginAuth, 19, 1) = "0" Then
            MsgBox("You do not have permission to change prices!" & vbCrLf & "Contact your system administrator.", MsgBoxStyle.Critical, "Access Denied")
            Exit Sub
        Else
            For i As Integer = 0 To dgvUnpricedJobs.Rows.Count - 1
                Dim PriceText As String
                PriceText = dgvUnpricedJobs.Rows(i).Cells(13).Value
                ' The pound sign and thousands commas are stripped: "£12.50" gives 12.5, "£1,200"
                ' gives 1200. The cell is rewritten with that number.
                PriceText = Replace(PriceText, "£", "")
                PriceText = Replace(PriceText, ",", "")
                ' Val reads up to the first character it cannot parse, so "12.50abc" gives 12.5
                ' and "abc" gives 0. A zero or negative result is written back to the cell but not
                ' saved.
                dgvUnpricedJobs.Rows(i).Cells(13).Value = Val(PriceText)
                If Val(dgvUnpricedJobs.Rows(i).Cells(13).Value) > 0 Then
                    ' Cell 0 is passed as the job record ID and cell 12 as the minimum charge,
                    ' made positive so that -5 is saved as 5. After each save, cell 15 sets
                    ' PriceChangedJobOrderID and CalculatePriceChangeOrderValue runs, so one order
                    ' can be recalculated once per saved row.
                    SavePrice(Val(dgvUnpricedJobs.Rows(i).Cells(0).Value), Val(PriceText), Math.Abs(Val(dgvUnpricedJobs.Rows(i).Cells(12).Value)))
                    PriceChangedJobOrderID = dgvUnpricedJobs.Rows(i).Cells(15).Value
                    CalculatePriceChangeOrderValue()
                End If

            Next i
            ' The grid is reloaded only after every row has been processed.
            RefreshUnpricedJobs()
        End If


    End Sub
    Private Sub chkCompleteJobs_Click(sender As Object, e As EventArgs) Handles chkCompleteJobs.Click
        ' DBookView 1 and 2 reload the day-book views and 0 reloads the unpriced jobs; any other
        ' value leaves the grids unchanged.
        If DBookView = 1 Then
            RefreshDayBook1()
        End If
        If DBookView = 2 Then
            RefreshDayBook2()
        End If
        If DBookView = 0 Then
            RefreshUnpricedJobs()
        End If
    End Sub


    Private Sub chkSelectAllCustomers_Click(sender As Object, e As EventArgs) Handles chkSelectAllCustomers.Click
        ' Every customer row's selection cell is set to 1 or 0 to match the box, and
        ' btnChangePrices is enabled whether the box was ticked or cleared.
        For i As Integer = 0 To dgvCustomer.Rows.Count - 1
            If chkSelectAllCustomers.Checked = True Then
                dgvCustomer.Rows(i).Cells(1).Value = 1
            Else
                dgvCustomer.Rows(i).Cells(1).Value = 0
            End If
        Next i
        btnChangePrices.Enabled = True
    End Sub

    Private Sub chkSelectAllFinishes_Click(sender As Object, e As EventArgs) Handles chkSelectAllFinishes.Click
        ' Works the same way as the customer version, applied to dgvFinish.
        For i As Integer = 0 To dgvFinish.Rows.Count - 1
            If chkSelectAllFinishes.Checked = True Then
                dgvFinish.Rows(i).Cells(1).Value = 1
            Else
                dgvFinish.Rows(i).Cells(1).Value = 0
            End If
        Next i
        btnChangePrices.Enabled = True

    End Sub

    Private Sub ChangePartPrice(ByVal PRecID As Long, ByVal PPrice As Single)

    End Sub
    ''' <summary>
    ''' Changes the price of every part with a non-null PRICE that has at least one job matching
    ''' both the given finish ID and company ID. The prior price goes to OLD_PRICE, and
    ''' PRICE_CHANGED is set to PriceChangeDateStamp.
    ''' </summary>
    Private Sub GetPartsToChangePrices(ByVal PCRecID As Long, ByVal PFRecID As Long)

        Dim strSQLStatement As String = ""
        ' A day count of 30 gives a cut-off 30 days before now. Val returns 0 for blank or
        ' non-numeric text, which selects the branch with no age filter. In the filtered branch,
        ' parts never changed (PRICE_CHANGED NULL) are updated too.
        Dim ageDate As Date = DateTime.Now.AddDays(-Val(txtDayAgo.Text))
        If Val(txtDayAgo.Text) > 0 Then
            ' Dates are written as #...# literals. The escaped "\/" forces a literal slash, so the
            ' literal stays month/day/year whatever the culture's date separator is.
            strSQLStatement =
          "UPDATE PARTS P " &
          "SET P.OLD_PRICE = P.PRICE, " &
          "    P.PRICE_CHANGED = #" & Format(PriceChangeDateStamp, "MM\/dd\/yyyy HH:mm:ss") & "#, " &
          "    P.PRICE = ROUND(P.PRICE * " & pv & ", " & Rn & ") " &
          "WHERE P.PRICE IS NOT NULL " &
          "  AND (P.PRICE_CHANGED IS NULL OR P.PRICE_CHANGED <= #" & Format(ageDate, "MM\/dd\/yyyy HH:mm:ss") & "#) " &
          "  AND EXISTS ( " &
          "      SELECT 1 " &
          "      FROM JOBS J " &
          "      WHERE J.PART_ID = P.REC_ID " &
          "        AND J.FINISH_ID = " & PFRecID &
          "         AND J.COY_ID = " & PCRecID & ")"
        Else
            ' With a day count of zero, a negative number or blank text, every matching part is
            ' changed regardless of when it was last changed.
            strSQLStatement =
          "UPDATE PARTS P " &
          "SET P.OLD_PRICE = P.PRICE, " &
          "    P.PRICE_CHANGED = #" & Format(PriceChangeDateStamp, "MM\/dd\/yyyy HH:mm:ss") & "#, " &
          "    P.PRICE = ROUND(P.PRICE * " & pv & ", " & Rn & ") " &
          "WHERE P.PRICE IS NOT NULL " &
          "  AND EXISTS ( " &
          "      SELECT 1 " &
          "      FROM JOBS J " &
          "      WHERE J.PART_ID = P.REC_ID " &
          "        AND J.FINISH_ID = " & PFRecID &
          "         AND J.COY_ID = " & PCRecID & ")"
        End If


        Dim AppHTSOleDbConnection As New OleDb.OleDbConnection
        Dim AppHTSOleDbDataAdapter As New OleDb.OleDbDataAdapter
        Dim AppHTSDataTable As New DataTable
        AppHTSOleDbConnection.ConnectionString = ValdaviaDBCS
        AppHTSOleDbDataAdapter = New OleDb.OleDbDataAdapter(strSQLStatement, AppHTSOleDbConnection)
        ' Same execution pattern as SavePrice: Fill runs the UPDATE, and Update has no rows to
        ' send.
        AppHTSOleDbDataAdapter.Fill(AppHTSDataTable)
        AppHTSOleDbDataAdapter.Update(AppHTSDataTable)
        AppHTSOleDbConnection.Close()
        AppHTSOleDbConnection.Dispose()
    End Sub
End Class
