' Looks up the part typed into txtPart and loads it into the order form. The match is on
' lowercased part number, name and reference, limited to the current company or to universal parts
' (COY_ID 0). GetPartDetails copies the first matching row into form controls and into form-level
' variables such as PartRecID, PartDimensions, ReviewStr and PartSettings. It then calls
' GetPartDims to split the dimension string, loads the photo, and sets the attachment, ITAR, risk
' and contract-review indicators. Last, it decides whether to prompt for a price review.
' GetPriceBook uses the PartRecID set here to fill the price book grid, then calls QueryQuotation.
Imports System.Data.OleDb

Partial Public Class frmOrderProcessing
    Inherits System.Windows.Forms.Form

    Private Sub GetPartDetails()
        ' The three placeholders let the user type "number name", "numbername" or "ref number
        ' name", and each is compared in lower case. Only row 0 is used below, and there is no
        ' ORDER BY, so when several parts match, the database decides which one wins.
        SQL = "SELECT REC_ID, PART_REF, PART_NO, PART_NAME, PRICE, PRICE_PER, UNITS, SUBSTRATE, JIGGING, DIMENSIONS, PROCESS_NOTES, " &
            " PHOTO_FILE, LAST_PROCESSED, NOTES, COY_ID, FREEFORM, ITAR, JIG_DETAIL, SETTINGS, ID, " &
            " JIG_QTY, JIG_LOAD, LOAD_TIME, ISS, POC, REV_STR, REV_BY, REV_DATE, REV_REP, " &
            "REVIEW_DAYS, PRICE_CHANGED, " &
            " A_VSA, A_ISA, A_MSA, M_SAL, M_FAL, M_MAL, M_SAD, M_FAD, M_MAD, M_JAL, M_JAD, " &
            " M_DAL, M_DAD, M_RAL, M_RAD, M_TAL, M_TAD, COST, SUBCOST, COST_NOTE, SUB_NOTE, M_WAL, M_WAD, " &
            " PRETREAT, PACKING " &
            " FROM PARTS WHERE (LCASE(PART_NO) & ' ' & LCASE(PART_NAME)=? " &
            "OR LCASE(PART_NO) & LCASE(PART_NAME)=? " &
            "OR LCASE(PART_REF) & ' ' & LCASE(PART_NO) & ' ' & LCASE(PART_NAME)=?) " &
            "AND (COY_ID=" & CoyRecID & " OR COY_ID=0)"
        Dim DBConn As New OleDbConnection
        Dim DBDA As New OleDbDataAdapter
        Dim DBDS As New DataTable
        DBConn.ConnectionString = ValdaviaDBCS
        DBDA = New OleDbDataAdapter(SQL, DBConn)
        ' OleDb binds "?" placeholders by position and ignores the parameter names, so these three
        ' must stay in the same order as the placeholders.
        DBDA.SelectCommand.Parameters.AddWithValue("@Part1", LCase(txtPart.Text))
        DBDA.SelectCommand.Parameters.AddWithValue("@Part2", LCase(txtPart.Text))
        DBDA.SelectCommand.Parameters.AddWithValue("@Part3", LCase(txtPart.Text))
        DBDA.Fill(DBDS)

        ' When nothing matches, the fields keep their previous values, yet the code after End If
        ' still runs with whatever UniPartCoyID, ITAR, ReviewStr and PartSettings already hold.
        If DBDS.Rows.Count > 0 Then
            PartRecID = DBDS.Rows(0)(0)
            txtPart.BackColor = Color.Honeydew
            ' Appending "" turns a DBNull column into an empty string. Columns read without it,
            ' such as PRICE_PER and the jig fields, assume the database always fills them.
            txtPartRef.Text = DBDS.Rows(0)(1) + ""
            txtPartNo.Text = DBDS.Rows(0)(2) + ""
            txtPartName.Text = DBDS.Rows(0)(3) + ""

            ' A nonzero MinOrder keeps the price already in the box, but OriginalPartPrice is
            ' always refreshed. With the "0.00##" format, a price of 1.5 shows as "1.50" and
            ' 1.23456 shows as "1.2346".
            If MinOrder = 0 Then txtPrice.Text = DBDS.Rows(0)(4)

            OriginalPartPrice = DBDS.Rows(0)(4)
            txtOriginalPrice.Text = Format(OriginalPartPrice, "0.00##")
            txtPartInfoPrice.Text = txtOriginalPrice.Text

            txtPricePer.Text = DBDS.Rows(0)(5)
            cboUnits.Text = DBDS.Rows(0)(6) + ""
            cboSubstrate.Text = DBDS.Rows(0)(7) + ""
            cboJigging.Text = DBDS.Rows(0)(8) + ""
            PartDimensions = DBDS.Rows(0)(9) + ""
            txtPartProcessNotes.Text = DBDS.Rows(0)(10) + ""
            txtPhotoFile.Text = DBDS.Rows(0)(11) + ""
            Dim LastProcessed As Date = Now

            Try
                ' An empty LAST_PROCESSED shows "Never" and counts as 0 days. Otherwise the text
                ' is converted to a Date and compared with now in whole days, so a part processed
                ' ten days ago shows "(10 days ago)".
                If (DBDS.Rows(0)(12) + "") = "" Then
                    txtLastProcessed.Text = "Never"
                    DaysSinceLastProcessed = 0
                Else
                    txtLastProcessed.Text = DBDS.Rows(0)(12) + ""
                    LastProcessed = (DBDS.Rows(0)(12) + "")
                    DaysSinceLastProcessed = DateDiff(DateInterval.Day, LastProcessed, Now)
                End If
                lblProcessedDaysAgo.Text = "(" & DaysSinceLastProcessed & " days ago)"
            Catch ex As Exception
                lblProcessedDaysAgo.Text = "(? days ago)"
                txtLastProcessed.Text = "Error"
            End Try

            txtPartNotes.Text = DBDS.Rows(0)(13) + ""
            ' A value of 0 marks a universal part, and this drives the attachment defaults after
            ' the query.
            UniPartCoyID = DBDS.Rows(0)(14)
            txtFreeForm.Text = DBDS.Rows(0)(15) + ""
            ITAR = DBDS.Rows(0)(16) + ""
            txtJigging.Text = DBDS.Rows(0)(17) + ""
            PartSettings = DBDS.Rows(0)(18) + ""
            PartID = DBDS.Rows(0)(19)
            txtJigQty.Text = DBDS.Rows(0)(20)
            txtJigLoad.Text = DBDS.Rows(0)(21)
            txtLoadTime.Text = DBDS.Rows(0)(22)
            txtPIss.Text = DBDS.Rows(0)(23) + ""
            txtPartIss.Text = DBDS.Rows(0)(23) + ""
            cboPOC.Text = DBDS.Rows(0)(24) + ""
            ReviewStr = DBDS.Rows(0)(25) + ""
            ReviewBy = DBDS.Rows(0)(26) + ""

            ' A null or non-date REV_DATE falls back to the current time.
            If IsDate(DBDS.Rows(0)(27)) Then
                ReviewDate = DBDS.Rows(0)(27)
            Else
                ReviewDate = Now
            End If

            ReviewRep = DBDS.Rows(0)(28)
            PartReviewDays = (DBDS.Rows(0)(29))

            ' Column 30 (PRICE_CHANGED) is skipped here and read in the price-review block. All of
            ' these reads go by position, so adding a column to the SELECT shifts every later
            ' index.
            VSA = (DBDS.Rows(0)(31))
            ISA = (DBDS.Rows(0)(32))
            MSA = (DBDS.Rows(0)(33))
            SAlm = (DBDS.Rows(0)(34))
            FAlm = (DBDS.Rows(0)(35))
            MAlm = (DBDS.Rows(0)(36))
            SAdm = (DBDS.Rows(0)(37))
            FAdm = (DBDS.Rows(0)(38))
            MAdm = (DBDS.Rows(0)(39))
            JAlm = (DBDS.Rows(0)(40))
            JAdm = (DBDS.Rows(0)(41))
            DAlm = (DBDS.Rows(0)(42))
            DAdm = (DBDS.Rows(0)(43))
            RAlm = (DBDS.Rows(0)(44))
            RAdm = (DBDS.Rows(0)(45))
            TAlm = (DBDS.Rows(0)(46))
            TAdm = (DBDS.Rows(0)(47))
            Cost = (DBDS.Rows(0)(48))
            SubCost = (DBDS.Rows(0)(49))
            CostNote = (DBDS.Rows(0)(50) + "")
            SubNote = (DBDS.Rows(0)(51) + "")
            WAlm = (DBDS.Rows(0)(52))
            WAdm = (DBDS.Rows(0)(53))
            cboPretreat.Text = (DBDS.Rows(0)(54) + "")
            txtPacking.Text = (DBDS.Rows(0)(55) + "")
            lblReviewDays.Text = "Review every " & PartReviewDays & " days"
            txtPartDimensions.Text = PartDimensions

            ' This call must come after PartDimensions is set, because GetPartDims parses only
            ' that variable.
            GetPartDims()

            ' The old image is disposed before it is replaced so that its resources are released.
            ' Image.FromFile keeps its file locked until the image is disposed.
            Dim OldPhoto As Image = picPartPhoto.Image
            picPartPhoto.Image = Nothing
            If OldPhoto IsNot Nothing Then OldPhoto.Dispose()

            If txtPhotoFile.Text <> "" Then
                ' The stored file name is relative to PicturePath, so after this the box shows the
                ' full path, and the "not found" message uses that full path too.
                txtPhotoFile.Text = PicturePath & txtPhotoFile.Text
                Try
                    picPartPhoto.Image = Image.FromFile(txtPhotoFile.Text)
                Catch ex As Exception
                    picPartPhoto.Image = Nothing
                    lblNoPicture.Visible = True
                    lblNoPicture.Text = txtPhotoFile.Text & " not found"
                End Try
            Else
                picPartPhoto.Image = Nothing
                lblNoPicture.Visible = False
            End If

            Dim LastPriceReview As Date = Now

            Try
                ' This follows the same pattern as the last-processed date, but here the catch
                ' also sets the day count to 0.
                If (DBDS.Rows(0)(30) + "") = "" Then
                    txtLastPriceReview.Text = "Never"
                    DaysSinceLastPriceChange = 0
                Else
                    txtLastPriceReview.Text = DBDS.Rows(0)(30) + ""
                    LastPriceReview = (DBDS.Rows(0)(30) + "")
                    DaysSinceLastPriceChange = DateDiff(DateInterval.Day, LastPriceReview, Now)
                End If
                lblPriceReviewDaysAgo.Text = "(" & DaysSinceLastPriceChange & " days ago)"
            Catch ex As Exception
                ' Only the price-change day count is zeroed. The days since last processed are
                ' kept.
                DaysSinceLastPriceChange = 0
                txtLastPriceReview.Text = "Error"
                lblPriceReviewDaysAgo.Text = "(? days ago)"
            End Try
        End If

        DBConn.Close()
        DBConn.Dispose()

        ' A universal part cannot take part attachments, so attachments default to the job. A
        ' company part defaults to the part.
        If UniPartCoyID = 0 Then
            lblUniversalPart.Text = "UNIVERSAL PART"
            pnlAttachedDocuments.Enabled = True
            radAttJob.Enabled = True
            radAttPart.Checked = False
            radAttPart.Enabled = False
            radPO.Checked = False
            radAttJob.Checked = True
        Else
            lblUniversalPart.Text = "" ' Not universal so don't show text
            pnlAttachedDocuments.Enabled = True
            radAttJob.Checked = False
            radAttJob.Enabled = True
            radAttPart.Checked = True
            radPO.Checked = False
            radAttPart.Enabled = True
        End If

        ' Any non-empty ITAR value shows the ITAR panel.
        If ITAR = "" Then
            lblITAR.Visible = False
            pnlITAR.Visible = False
        Else
            lblITAR.Visible = True
            pnlITAR.Visible = True
        End If

        ' The risk level is the 23rd character of ReviewStr. Val returns 0 for a missing or
        ' non-digit character, which shows "Not evaluated". Digits 8 and 9 match no branch, so the
        ' label keeps its old text.
        Dim RiskVal As Double = Val(Mid(ReviewStr, 23, 1))

        If RiskVal = 0 Then
            lblRiskValue.Text = "0 - Not evaluated"
            lblRiskValue.ForeColor = Color.Black
        ElseIf RiskVal = 1 Then
            lblRiskValue.Text = "1 - None / minimal risk"
            lblRiskValue.ForeColor = Color.DarkGreen
        ElseIf RiskVal = 2 Then
            lblRiskValue.Text = "2 - Low risk"
            lblRiskValue.ForeColor = Color.Green
        ElseIf RiskVal = 3 Then
            lblRiskValue.Text = "3 - Low to medium risk"
            lblRiskValue.ForeColor = Color.LightGreen
        ElseIf RiskVal = 4 Then
            lblRiskValue.Text = "4 - Medium risk"
            lblRiskValue.ForeColor = Color.Yellow
        ElseIf RiskVal = 5 Then
            lblRiskValue.Text = "5 - Medium to high risk"
            lblRiskValue.ForeColor = Color.Orange
        ElseIf RiskVal = 6 Then
            lblRiskValue.Text = "6 - High risk"
            lblRiskValue.ForeColor = Color.Red
        ElseIf RiskVal = 7 Then
            lblRiskValue.Text = "7 - Excessive risk"
            lblRiskValue.ForeColor = Color.DarkRed
        End If

        lblCR.Enabled = True
        ' Only a "1" in the 51st character counts as complete. A shorter ReviewStr gives an empty
        ' Mid result and so shows "not complete".
        If Mid(ReviewStr, 51, 1) = "1" Then
            lblCR.ForeColor = Color.DarkGreen
            ttpToolTip.SetToolTip(lblCR, "Contract Review complete")
        Else
            lblCR.ForeColor = Color.DarkRed
            ttpToolTip.SetToolTip(lblCR, "Contract Review not complete")
        End If

        ' The message embeds the box texts, so it can read "Never" or "Error" where a date would
        ' be.
        Dim PromptPriceDayMsgStr As String = "This part was last processed " & txtLastProcessed.Text & " (" & DaysSinceLastProcessed &
                                             " days ago)." & vbCrLf & "A price review occured " & txtLastPriceReview.Text & " (" & DaysSinceLastPriceChange & " days ago)." & vbCrLf

        ' Turn off the Price Review Required until know for sure if it is a part setting or not
        lblReviewPrice.Visible = False
        lblReviewDays.Visible = False

        'Part Settings (Char) - Prompt Days for Price Review
        If Mid(PartSettings, 1, 1) = "0" And PromptPriceDays > 0 Then
            ' This path applies when the setting character is "0" and PromptPriceDays is positive.
            ' With 90 days, a price change 120 days ago prompts, and so does a price never
            ' reviewed on a part processed 100 days ago. A price change made today also gives 0
            ' and is treated like "never".
            If DaysSinceLastPriceChange > PromptPriceDays Or (DaysSinceLastPriceChange = 0 And DaysSinceLastProcessed > PromptPriceDays) Then
                Call MsgBox(PromptPriceDayMsgStr, vbInformation, PromptPriceDays & " Day Price Review Required?")
            End If
        End If

        'Part Settings (Char) - Review Days
        If Mid(PartSettings, 1, 1) = "1" Then
            lblReviewDays.Visible = True
            ' A PartReviewDays of zero or less sends the part to the Else branch, which prompts on
            ' every load.
            If PartReviewDays > 0 Then 'Only (potentially) show price review if part settings indicate that a price review is needed
                ' A valid price-review date takes precedence, and the processed date is consulted
                ' only when it shows "Never" or "Error". With 30 review days, a review 45 days ago
                ' prompts, while a part never reviewed and processed 10 days ago does not. This
                ' path uses >=, where the PromptPriceDays path uses >.
                If txtLastPriceReview.Text <> "Never" And txtLastPriceReview.Text <> "Error" Then
                    If DaysSinceLastPriceChange >= PartReviewDays Then 'Show that a review is required
                        lblReviewPrice.Visible = True
                        Call MsgBox(PromptPriceDayMsgStr + "This part requires a price review every " & PartReviewDays & " days.", vbInformation, "Part Price Review")
                    End If
                ElseIf txtLastProcessed.Text <> "Never" And txtLastProcessed.Text <> "Error" Then
                    If DaysSinceLastProcessed >= PartReviewDays Then 'Show that a review is required
                        lblReviewPrice.Visible = True
                        Call MsgBox(PromptPriceDayMsgStr + "This part requires a price review every " & PartReviewDays & " days.", vbInformation, "Part Price Review")
                    End If
                End If
            Else  'Always show price review
                lblReviewPrice.Visible = True
                Call MsgBox(PromptPriceDayMsgStr + "This part always requires a price review", vbInformation, "Part Price Review")
            End If
        End If

        ' This runs last, even when no part row matched.
        GetPartAtts()

    End Sub

    ''' <summary>
    ''' Expects "L:&lt;len&gt;xW:&lt;wid&gt;xH:&lt;ht&gt; AREA:&lt;area&gt; WEIGHT:&lt;wt&gt;". For
    ''' example, "L:10xW:5xH:2 AREA:130 WEIGHT:1.2" gives 10, 5, 2, 130 and 1.2. A missing marker
    ''' makes InStr return 0, so the length goes negative and Mid throws. The remaining boxes are
    ''' then left at 0.
    ''' </summary>
    Private Sub GetPartDims()
        txtLength.Text = "0"
        txtWidth.Text = "0"
        txtHeight.Text = "0"
        txtSurfaceArea.Text = "0"
        txtWeight.Text = "0"
        Try
            ' Each value is the text between its marker and the next one. The offsets 2, 3, 3 and
            ' 6 are the marker lengths, so StartPt lands on the first character of the value.
            Dim StartPt As Short = InStr(PartDimensions, "L:") + 2
            Dim TextLen As Short = InStr(PartDimensions, "xW:") - StartPt
            txtLength.Text = Mid(PartDimensions, StartPt, TextLen)
            StartPt = InStr(PartDimensions, "xW:") + 3
            TextLen = InStr(PartDimensions, "xH:") - StartPt
            txtWidth.Text = Mid(PartDimensions, StartPt, TextLen)
            StartPt = InStr(PartDimensions, "xH:") + 3
            TextLen = InStr(PartDimensions, " AREA:") - StartPt
            txtHeight.Text = Mid(PartDimensions, StartPt, TextLen)
            StartPt = InStr(PartDimensions, " AREA:") + 6
            TextLen = InStr(PartDimensions, " WEIGHT:") - StartPt
            txtSurfaceArea.Text = Mid(PartDimensions, StartPt, TextLen)
            ' " WEIGHT:" is 8 characters, so adding 7 lands on the colon and Mid starts one place
            ' later. For "L:10xW:5xH:2 AREA:130 WEIGHT:1.2" (32 characters) the marker is at 22,
            ' StartPt is 29, and Mid(…, 30, 3) gives "1.2".
            StartPt = InStr(PartDimensions, " WEIGHT:") + 7
            TextLen = Len(PartDimensions) - StartPt
            txtWeight.Text = Mid(PartDimensions, StartPt + 1, TextLen)
        Catch
        End Try

    End Sub

    Private Sub GetPriceBook()
        Q2O = 0
        ' The comma-separated tables with WHERE equalities act as inner joins, so only price
        ' entries whose finish, specification and quote rows all exist are listed, newest ID
        ' first. PartRecID must already be set by GetPartDetails.
        SQL = "SELECT P.ID, FORMAT(Q.QUOTE_NO,'00000') AS 'QNO', " &
            "Q.QUOTE_DATE AS 'DATE', " &
            "Q.QUOTE_BY AS 'BY', P.PRICE_TYPE, " &
            "P.QTY, FORMAT(P.PRICE,'0.00##') AS 'PRICE', " &
            "P.PRICE_PER, P.UNITS, " &
            "IIF(P.MIN_CHARGE>0,'MIN','EACH') AS 'CHARGE', P.NOTES AS 'NOTE', " &
            "F.FINISH, F.FINISH_DESC, S.SPECIFICATION, Q.QUOTE_TEXT, Q.NOTES, F.REC_ID, S.REC_ID, Q.ID FROM " &
            "PRICE_BOOK P, FINISH F, QUOTATIONS Q, SPECIFICATIONS S " &
            "WHERE P.FINISH_ID=F.REC_ID AND P.SPECIFICATION_ID=S.REC_ID " &
            "AND P.QUOTE_ID=Q.REC_ID " &
            "AND P.PART_ID=" & PartRecID & " ORDER BY P.ID DESC "
        Dim DBConn As New OleDbConnection
        Dim DBAx As New OleDbDataAdapter
        Dim DBDS As New DataTable
        DBConn.ConnectionString = ValdaviaDBCS
        DBAx = New OleDbDataAdapter(SQL, DBConn)
        ' Fill opens and closes the connection itself, and the grid binds to the filled DataTable,
        ' which stays usable after the connection is disposed.
        DBAx.Fill(DBDS)
        dgvPriceBook.DataSource = DBDS
        DBConn.Close()
        DBConn.Dispose()
        dgvPriceBook.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        ' Column indexes follow the SELECT order, so 0 is P.ID, 3 is BY and 4 is PRICE_TYPE.
        ' Hidden columns stay in the bound table, so their cell values can still be read by index.
        dgvPriceBook.Columns(0).Visible = False
        dgvPriceBook.Columns(1).Width = 50
        dgvPriceBook.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgvPriceBook.Columns(2).Width = 80
        dgvPriceBook.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgvPriceBook.Columns(3).Visible = False
        dgvPriceBook.Columns(4).Visible = False
        dgvPriceBook.Columns(5).Width = 50
        dgvPriceBook.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgvPriceBook.Columns(6).Width = 50
        dgvPriceBook.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgvPriceBook.Columns(7).Visible = False
        dgvPriceBook.Columns(8).Visible = False
        dgvPriceBook.Columns(9).Width = 60
        dgvPriceBook.Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgvPriceBook.Columns(10).Width = 150
        dgvPriceBook.Columns(11).Visible = False
        dgvPriceBook.Columns(12).Visible = False
        dgvPriceBook.Columns(13).Visible = False
        dgvPriceBook.Columns(14).Visible = False
        dgvPriceBook.Columns(15).Visible = False
        dgvPriceBook.Columns(16).Visible = False
        dgvPriceBook.Columns(17).Visible = False
        dgvPriceBook.Columns(18).Visible = False
        ' This runs only after the grid is bound and laid out.
        QueryQuotation()
    End Sub

End Class
