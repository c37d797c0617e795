Imports System.Data.OleDb

''' <summary>
''' The contract review of part ContractReviewID (PARTS.ID). The checklist is kept in
''' PARTS.REV_STR in the layout frmParts reads and writes: characters 1 to 22 the check boxes,
''' 23 the risk (0 to 7), 24 to 50 zeros, 51 "1" when the review is complete and 52 "1" when the
''' customer's quality terms are agreed. REV_BY and REV_DATE record who reviewed it and when.
''' </summary>
Public Class frmContractReview

    ''' <summary>
    ''' The check boxes in the order of their characters in REV_STR.
    ''' </summary>
    Private Function CheckList() As CheckBox()
        ' The array order is the REV_STR layout, with box i stored at character i+1. Adding,
        ' removing or reordering boxes shifts every stored flag. The 22 entries are why the risk
        ' sits at character 23.
        Return New CheckBox() {chkApprovalsReq, chkAppHeld, chkSpecReq, chkSpecHeld, chkPartDrg, chkDrwgHeld,
                               chkDimTol, chkDimTolCanDo, chkAccepCrit, chkAccCanDo, chkTestReq, chkTestCanDo,
                               chkNDT, chkNDTCanDo, chkMask, chkMaskCD, chkHT, chkHTCD, chkSubCon, chkSCCD,
                               chkDelTime, chkDelCanDo}
    End Function

    Private Sub frmContractReview_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim cn As New OleDbConnection(ValdaviaDBCS)
        Dim da As New OleDbDataAdapter("SELECT PART_NO, PART_NAME, REV_STR, REV_BY, REV_DATE FROM PARTS WHERE ID=?", cn)
        Dim dt As New DataTable
        da.SelectCommand.Parameters.AddWithValue("?", ContractReviewID)
        da.Fill(dt)
        cn.Close()
        cn.Dispose()

        If dt.Rows.Count = 0 Then
            lblPart.Text = "Part not found"
            ' With no matching row, Save is disabled, so nothing can be written for an unknown ID.
            btnSave.Enabled = False
            Exit Sub
        End If
        btnSave.Enabled = True
        Dim Row As DataRow = dt.Rows(0)
        lblPart.Text = "Part: " & Row.Item("PART_NO") & "  " & Row.Item("PART_NAME")

        ' Mid past the end of the string returns "", so a short or empty REV_STR leaves the
        ' missing boxes unchecked.
        Dim RevStr As String = Row.Item("REV_STR") & ""
        Dim Boxes() As CheckBox = CheckList()
        For i As Integer = 0 To Boxes.Length - 1
            Boxes(i).Checked = (Mid(RevStr, i + 1, 1) = "1")
        Next
        ' Val of a non-digit gives 0, and Math.Min caps a stored digit above the track bar's
        ' maximum. For example, "9" with a maximum of 7 shows 7.
        trkRisk.Value = Math.Min(CInt(Val(Mid(RevStr, 23, 1))), trkRisk.Maximum)
        ' Setting Value from code does not raise Scroll, so the label is refreshed here.
        ShowRisk()
        chkCR.Checked = (Mid(RevStr, 51, 1) = "1")
        chkTerms.Checked = (Mid(RevStr, 52, 1) = "1")

        txtReviewBy.Text = Row.Item("REV_BY") & ""
        ' An unreviewed part defaults to the current User and to today's date, so saving stamps
        ' both.
        If txtReviewBy.Text = "" Then txtReviewBy.Text = User
        If IsDate(Row.Item("REV_DATE")) Then dtpReviewDate.Value = Row.Item("REV_DATE") Else dtpReviewDate.Value = Now
    End Sub

    Private Sub ShowRisk()
        ' A value outside 0 to 7 matches no case and leaves the label as it was.
        Select Case trkRisk.Value
            Case 0
                lblRiskValue.Text = "0 - Risk not evaluated"
                lblRiskValue.ForeColor = Color.Black
            Case 1
                lblRiskValue.Text = "1 - None / minimal risk"
                lblRiskValue.ForeColor = Color.DarkGreen
            Case 2
                lblRiskValue.Text = "2 - Low risk"
                lblRiskValue.ForeColor = Color.Green
            Case 3
                lblRiskValue.Text = "3 - Low to medium risk"
                lblRiskValue.ForeColor = Color.LightGreen
            Case 4
                lblRiskValue.Text = "4 - Medium risk"
                lblRiskValue.ForeColor = Color.Yellow
            Case 5
                lblRiskValue.Text = "5 - Medium to high risk"
                lblRiskValue.ForeColor = Color.Orange
            Case 6
                lblRiskValue.Text = "6 - High risk"
                lblRiskValue.ForeColor = Color.Red
            Case 7
                lblRiskValue.Text = "7 - Excessive risk"
                lblRiskValue.ForeColor = Color.DarkRed
        End Select
    End Sub

    Private Sub trkRisk_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles trkRisk.Scroll
        ShowRisk()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim RevStr As String = ""
        For Each Box As CheckBox In CheckList()
            If Box.Checked Then RevStr &= "1" Else RevStr &= "0"
        Next
        ' The risk is one character only while the track bar maximum stays below 10. A two-digit
        ' value would push the flags off characters 51 and 52.
        RevStr &= CStr(trkRisk.Value)
        ' The 22 boxes plus the risk digit make 23 characters, and 27 zeros fill 24 to 50, so the
        ' two flags land on 51 and 52.
        RevStr &= New String("0"c, 27)
        If chkCR.Checked Then RevStr &= "1" Else RevStr &= "0"
        If chkTerms.Checked Then RevStr &= "1" Else RevStr &= "0"

        Dim cn As New OleDbConnection(ValdaviaDBCS)
        Dim da As New OleDbDataAdapter("UPDATE PARTS SET REV_STR=?, REV_BY=?, REV_DATE=? WHERE ID=?", cn)
        Dim dt As New DataTable
        da.SelectCommand.Parameters.AddWithValue("?", RevStr)
        da.SelectCommand.Parameters.AddWithValue("?", txtReviewBy.Text)
        da.SelectCommand.Parameters.AddWithValue("?", dtpReviewDate.Value)
        da.SelectCommand.Parameters.AddWithValue("?", ContractReviewID)
        ' Fill executes the UPDATE held in the select command; it returns no rows, so the table
        ' stays empty.
        da.Fill(dt)
        da.Update(dt)
        cn.Close()
        cn.Dispose()
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

End Class
