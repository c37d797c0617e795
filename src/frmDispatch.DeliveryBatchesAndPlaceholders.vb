' Fills the dispatch form's delivery address, lists the batches that can go on the current
' delivery, and turns template placeholder tokens into text for printed delivery documents. Both
' data loaders build an Access-style SQL string in the shared SQL variable, fill a DataTable
' through a fresh OleDb connection that is closed in Finally, then copy the rows into form
' controls. GetText writes its result to the TextItem field, so a caller reads TextItem after each
' call; Page and Pages must be set before page tokens are resolved.
Imports System.Data.OleDb
Partial Public Class frmDispatch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Output of GetText; reset to empty on every call, so a token that no case matches yields "".
    ''' </summary>
    Dim TextItem As String
    ''' <summary>
    ''' Total page count, shown by the PAGES and PAGEOFPAGES tokens.
    ''' </summary>
    Dim Pages As Int16
    ''' <summary>
    ''' Current page number, shown by the PAGE and PAGEOFPAGES tokens.
    ''' </summary>
    Dim Page As Int16

    Friend WithEvents btnEdit As System.Windows.Forms.Button

    ''' <summary>
    ''' GetAddresses runs first, then the address row matching both the company and DispatchAddID is
    ''' read; only the first returned row is used.
    ''' </summary>
    Private Sub GetDispatchAddress()
        GetAddresses()
        SQL = "SELECT COMPANY, ADD_L1,  ADD_L2, ADD_L3, TOWN, COUNTY, POST_CODE, COUNTRY, NOTES "
        SQL = SQL & " FROM ADDRESSES WHERE COY_ID=" & CoyRecID & " AND ID=" & DispatchAddID

        Dim myConnection As New System.Data.OleDb.OleDbConnection()
        Dim myDataTable As New DataTable

        myConnection.ConnectionString = ValdaviaDBCS
        myConnection.Open()


        Dim myDatasetadapter As New OleDbDataAdapter(SQL, myConnection)
        Try
        myDatasetadapter.Fill(myDataTable)
        If myDataTable.Rows.Count > 0 Then
            txtCompany.Text = myDataTable.Rows(0).Item(0) + ""
            txtAddLine1.Text = myDataTable.Rows(0).Item(1) + ""
            txtAddLine2.Text = myDataTable.Rows(0).Item(2) + ""
            txtAddLine3.Text = myDataTable.Rows(0).Item(3) + ""
            txtTown.Text = myDataTable.Rows(0).Item(4) + ""
            txtCounty.Text = myDataTable.Rows(0).Item(5) + ""
            txtPostCode.Text = myDataTable.Rows(0).Item(6) + ""
            txtCountry.Text = myDataTable.Rows(0).Item(7) + ""
        End If

        ' Runs whether or not a row was found, so a missing address or one with a blank company
        ' name falls back to DefaultAddress(1).
        If txtCompany.Text = "" Then
            txtCompany.Text = DefaultAddress(1)
        End If

        Finally
        myConnection.Close()
        myConnection.Dispose()
        End Try

    End Sub

    Private Sub GetDispatchBatches()
        ' Cleared first so that toggling the include-all option rebuilds the grid rather than
        ' appending duplicates.
        dgvBatches.Rows.Clear()

        If chkIncludeAllBatches.Checked Then
            ' Lists batches on no delivery yet (DISPATCH_ID=0) plus those already on this
            ' delivery. Only delivery batches (JOB_BATCH=0) with quantity above zero, on sales
            ' orders, for this customer are included, as in GetBatches.
            SQL = "SELECT B.REC_ID, B.BATCH_NO, B.BATCH_DATE, B.BATCH_QTY, J.UNITS, " _
              & " P.PART_NO, P.PART_NAME, J.MJC, O.ORDER_NO, O.ORDER_DATE, J.BATCH_NO, " _
              & " F.FINISH, F.FINISH_DESC, " _
              & " S.SPECIFICATION, B.PACKED, B.BATCH_TEXT1, B.BATCH_TEXT2, B.DISPATCH_ID, " _
              & " J.TEXT_LINE1, J.TEXT_LINE2, J.TEXT_LINE3, J.TEXT_LINE4, J.TEXT_LINE5, J.TEXT_LINE6, " _
              & " IIF(J.COFC>0,IIF(B.CERT_ID>0,FORMAT(B.CERT_ID,'00000'),'NO'),'NA'), format(B.EXP_DATE,'" & SDF & "'), J.PART_ISS, J.ON_HOLD, J.PRIORITY_TEXT, J.DELAYED " _
              & " FROM SPECIFICATIONS S, PARTS P, JOBS J, BATCH B, FINISH F, ORDERS O " _
              & " WHERE B.JOB_ID=J.REC_ID AND J.PART_ID=P.REC_ID AND J.FINISH_ID=F.REC_ID " _
              & " AND J.SPECIFICATION_ID=S.REC_ID  " _
              & " AND B.BATCH_QTY>0 AND B.JOB_BATCH=0 AND (B.DISPATCH_ID=0 OR B.DISPATCH_ID=" & DispatchRecID & ") AND J.COY_ID=" & CoyRecID _
              & " AND J.ORDER_ID=O.REC_ID AND O.ORDER_TYPE='SALES' "
        Else
            ' Same columns and joins as the include-all query, but it keeps only batches already
            ' on this delivery and returns B.EXP_DATE without SDF formatting.
            SQL = "SELECT B.REC_ID, B.BATCH_NO, B.BATCH_DATE, B.BATCH_QTY, J.UNITS, " _
              & " P.PART_NO, P.PART_NAME, J.MJC, O.ORDER_NO, O.ORDER_DATE, J.BATCH_NO, " _
              & " F.FINISH, F.FINISH_DESC, " _
              & " S.SPECIFICATION, B.PACKED, B.BATCH_TEXT1, B.BATCH_TEXT2, B.DISPATCH_ID, " _
              & " J.TEXT_LINE1, J.TEXT_LINE2, J.TEXT_LINE3, J.TEXT_LINE4, J.TEXT_LINE5, J.TEXT_LINE6, " _
              & " IIF(J.COFC>0,IIF(B.CERT_ID>0,FORMAT(B.CERT_ID,'00000'),'NO'),'NA'), B.EXP_DATE, J.PART_ISS, J.ON_HOLD, J.PRIORITY_TEXT, J.DELAYED " _
              & " FROM SPECIFICATIONS S, PARTS P, JOBS J, BATCH B, FINISH F, ORDERS O " _
              & " WHERE B.JOB_ID=J.REC_ID AND J.PART_ID=P.REC_ID AND J.FINISH_ID=F.REC_ID " _
              & " AND J.SPECIFICATION_ID=S.REC_ID  " _
              & " AND B.BATCH_QTY>0 AND B.JOB_BATCH=0 AND B.DISPATCH_ID=" & DispatchRecID & " AND J.COY_ID=" & CoyRecID _
              & " AND J.ORDER_ID=O.REC_ID AND O.ORDER_TYPE='SALES' "
        End If

        Dim myConnection As New System.Data.OleDb.OleDbConnection()
        Dim myDataTable As New DataTable

        myConnection.ConnectionString = ValdaviaDBCS
        myConnection.Open()


        Dim myDatasetadapter As New OleDbDataAdapter(SQL, myConnection)
        Try
        myDatasetadapter.Fill(myDataTable)

        ' Grid column 0 is a flag and each query column n lands in grid column n+1. Query column
        ' 17 is DISPATCH_ID: "0" (not yet on a delivery) gives flag "0", anything else gives "1".
        ' For example, with DispatchRecID 42, a free batch gets "0" and a batch on delivery 42
        ' gets "1".
        For N As Integer = 0 To myDataTable.Rows.Count - 1 Step 1
            If myDataTable.Rows(N).Item(17) = "0" Then
                dgvBatches.Rows.Add("0", myDataTable.Rows(N).Item(0), myDataTable.Rows(N).Item(1), myDataTable.Rows(N).Item(2), myDataTable.Rows(N).Item(3), myDataTable.Rows(N).Item(4), _
                                myDataTable.Rows(N).Item(5), myDataTable.Rows(N).Item(6), myDataTable.Rows(N).Item(7), myDataTable.Rows(N).Item(8), myDataTable.Rows(N).Item(9), myDataTable.Rows(N).Item(10), _
                                myDataTable.Rows(N).Item(11), myDataTable.Rows(N).Item(12), myDataTable.Rows(N).Item(13), myDataTable.Rows(N).Item(14), myDataTable.Rows(N).Item(15), myDataTable.Rows(N).Item(16), _
                                myDataTable.Rows(N).Item(17), myDataTable.Rows(N).Item(18), myDataTable.Rows(N).Item(19), myDataTable.Rows(N).Item(20), myDataTable.Rows(N).Item(21), myDataTable.Rows(N).Item(22), _
                                myDataTable.Rows(N).Item(23), myDataTable.Rows(N).Item(24), myDataTable.Rows(N).Item(25), myDataTable.Rows(N).Item(26), myDataTable.Rows(N).Item(27), myDataTable.Rows(N).Item(28), myDataTable.Rows(N).Item(29))
            Else
                dgvBatches.Rows.Add("1", myDataTable.Rows(N).Item(0), myDataTable.Rows(N).Item(1), myDataTable.Rows(N).Item(2), myDataTable.Rows(N).Item(3), myDataTable.Rows(N).Item(4), _
                                            myDataTable.Rows(N).Item(5), myDataTable.Rows(N).Item(6), myDataTable.Rows(N).Item(7), myDataTable.Rows(N).Item(8), myDataTable.Rows(N).Item(9), myDataTable.Rows(N).Item(10), _
                                            myDataTable.Rows(N).Item(11), myDataTable.Rows(N).Item(12), myDataTable.Rows(N).Item(13), myDataTable.Rows(N).Item(14), myDataTable.Rows(N).Item(15), myDataTable.Rows(N).Item(16), _
                                            myDataTable.Rows(N).Item(17), myDataTable.Rows(N).Item(18), myDataTable.Rows(N).Item(19), myDataTable.Rows(N).Item(20), myDataTable.Rows(N).Item(21), myDataTable.Rows(N).Item(22), _
                                            myDataTable.Rows(N).Item(23), myDataTable.Rows(N).Item(24), myDataTable.Rows(N).Item(25), myDataTable.Rows(N).Item(26), myDataTable.Rows(N).Item(27), myDataTable.Rows(N).Item(28), myDataTable.Rows(N).Item(29))
            End If
        Next

        Finally
        myConnection.Close()
        myConnection.Dispose()
        End Try
        ' Layout is applied after each refill; grid column 1 holds B.REC_ID, kept for lookups but
        ' hidden.
        dgvBatches.Columns(1).Visible = False
        dgvBatches.Columns(2).Width = 90
        dgvBatches.Columns(3).Width = 80
        dgvBatches.Columns(4).Width = 40
        dgvBatches.Columns(5).Width = 80
        dgvBatches.Columns(6).Width = 100
        dgvBatches.Columns(8).Width = 60
        dgvBatches.Columns(9).Width = 70
        dgvBatches.Columns(10).Width = 80
        ' Grid column 8 holds J.MJC and is shown only when MJCMode is 1.
        If MJCMode = 1 Then
            dgvBatches.Columns(8).Visible = True
        Else
            dgvBatches.Columns(8).Visible = False
        End If
        ' Called last so the count reflects the rebuilt grid.
        GetSelectedCount()

    End Sub

    Private Sub btnEdit_Click(sender As System.Object, e As System.EventArgs) Handles btnEdit.Click
        DispatchSelected()
        ' Taken after DispatchSelected, so OriginalDate holds whatever the delivery date box
        ' contains once that call returns.
        OriginalDate = txtDeliveryDate.Text
        ' PDF emailing is switched on only when CanPDFAttach is 1; otherwise the button keeps its
        ' current state.
        If CanPDFAttach = 1 Then btnEmailPDF.Enabled = True
    End Sub

    Private Sub chkIncludeAllBatches_Click(sender As Object, e As EventArgs) Handles chkIncludeAllBatches.Click
        ' Re-runs the batch query, which reads chkIncludeAllBatches.Checked to choose between the
        ' two filters.
        GetDispatchBatches()
    End Sub

    Private Sub dtpDispatchedSinceDate_ValueChanged(sender As Object, e As EventArgs) Handles dtpDispatchedSinceDate.ValueChanged
        RefreshDispatched()
    End Sub

    Private Sub dgvDispatched_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvDispatched.CellContentClick
        ' Edit is allowed only while the dispatched grid has rows; dgvDispatched_Click applies the
        ' same rule.
        If dgvDispatched.Rows.Count > 0 Then
            btnEdit.Enabled = True
        Else
            btnEdit.Enabled = False
        End If
    End Sub

    Private Sub dgvDispatched_Click(sender As Object, e As EventArgs) Handles dgvDispatched.Click
        If dgvDispatched.Rows.Count > 0 Then
            btnEdit.Enabled = True
        Else
            btnEdit.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Strips "TEXT", "WRAP" and "." and trims, in that order, then maps the remaining keyword to a
    ''' value in TextItem. For example, "TEXT.PAGEOFPAGES" becomes "PAGEOFPAGES", which gives "Page
    ''' 2 of 5" when Page is 2 and Pages is 5. The parameter is ByVal, so the caller's string is
    ''' unchanged.
    ''' </summary>
    Private Sub GetText(SentText As String)
        SentText = Replace(SentText, "TEXT", "")
        SentText = Replace(SentText, "WRAP", "")
        SentText = Replace(SentText, ".", "")
        SentText = Trim(SentText)

        TextItem = ""

        Select Case SentText

            Case "DATE"
                Dim D As Date
                ' CDate throws if the delivery date box does not hold a parseable date; DATETIME
                ' below returns the raw text instead.
                D = CDate(txtDeliveryDate.Text)
                TextItem = Format(D, SDF)

            Case "DATETIME"
                TextItem = txtDeliveryDate.Text

            Case "DOCUMENTNO"
                ' DelRef chooses whether the document number uses the delivery reference or the
                ' delivery number; DELNO and DELREF force one or the other.
                If DelRef = True Then
                    TextItem = DocumentChar & txtDelRef.Text
                Else
                    TextItem = DocumentChar & txtDeliveryNo.Text
                End If

            Case "DELNO"
                TextItem = DocumentChar & txtDeliveryNo.Text

            Case "DELREF"
                TextItem = DocumentChar & txtDelRef.Text


            Case "COMPANYNAME"
                TextItem = txtCustomer.Text

            Case "DISPATCHCOMPANY"
                TextItem = txtCompany.Text

            Case "ACCNO"
                TextItem = txtAccNo.Text


            Case "DISPATCHMETHOD"
                TextItem = cboMethod.Text

            Case "NOTES"
                TextItem = txtNotes.Text

            Case "MYCOMPANYNAME"
                ' Each MY* case copies one fixed element of ThisCompany, so the index order of
                ' that array must not change.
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

                'FINANCE
            Case "MYBACSACCNO"
                TextItem = ThisCompany(16)

            Case "MYSORTCODE"
                TextItem = ThisCompany(17)

            Case "PAGE"
                ' The Int16 is converted implicitly to its digit string.
                TextItem = Page

            Case "PAGES"
                TextItem = Pages

            Case "PAGEOFPAGES"
                TextItem = "Page " & Page & " of " & Pages


            Case "PRINTED"
                TextItem = "Printed " & Now


            Case "PRINTEDFULLDETAILS"
                ' With an empty User the "by user" part is left out, e.g. "Printed <now> at WS1 on
                ' printer: P1".
                If User = "" Then
                    TextItem = "Printed " & Now & " at " & WorkStation & " on printer: " & CurrentPrinter
                Else
                    TextItem = "Printed " & Now & " at " & WorkStation & " by user: " & User & " on printer: " & CurrentPrinter
                End If

            ' Both tokens share the strapline text and resolve to empty while chkStrapline is
            ' unticked.
            Case "STRAPLINE", "CFOOTNOTE"
                If chkStrapline.Checked Then
                    TextItem = txtStrapline.Text
                Else
                    TextItem = ""
                End If

            ' ACCTYPE gives the bare value; ACCOUNTTYPE adds the "Acc. Type: " label.
            Case "ACCTYPE"
                TextItem = txtAccType.Text
            Case "ACCOUNTTYPE"
                TextItem = "Acc. Type: " & txtAccType.Text

        End Select

    End Sub


End Class
