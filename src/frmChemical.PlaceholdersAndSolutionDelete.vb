' Fills report placeholders from the analysis form and company details, links the print button to
' the preview checkbox, deletes a process solution along with its chemistry rows, and opens two
' regulatory web pages from labels. GetText reduces a placeholder token to a key and leaves the
' matching value in the shared TextItem field for the caller to read. Deletion runs in a fixed
' order: first the PROCESS_SOLUTIONS row keyed by SRecID is removed and the list refreshed, then
' DeleteSolutionChemistry removes chemistry rows for the same SRecID and only afterwards sets it
' to 0.
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Tab
Imports System.Data.OleDb
Partial Public Class frmChemical
    Inherits System.Windows.Forms.Form

    Private Sub GetText(ByVal SentText As String)
        ' Worked case: "TEXT.TANKNAME" loses "TEXT" and then the dot, becoming "TANKNAME", so
        ' TextItem gets cboTank.Text. Replace removes every occurrence, so "DATE.TEXT" also ends
        ' up as DATE.
        SentText = Replace(SentText, "TEXT", "")
        SentText = Replace(SentText, ".", "")
        SentText = Trim(SentText)

        ' Cleared before the Select so that any key with no matching Case returns an empty string
        ' rather than the previous placeholder's value.
        TextItem = ""

        Select Case SentText

            Case "DATE"
                TextItem = txtAnalysisDate.Text
            Case "DOCUMENTNO"
                TextItem = txtAnalysisNo.Text
            Case "TANKNAME"
                TextItem = cboTank.Text
            Case "TANKVOLUME"
                TextItem = txtTankVolume.Text
            Case "DEPT"
                TextItem = txtTankDept.Text
            Case "SOLUTIONNAME"
                TextItem = txtTankSolution.Text
            Case "TANKNOTES"
                TextItem = txtAnTankNotes.Text
            Case "TANKTYPE"
                TextItem = txtTankType.Text
            Case "TANKPROCESS"
                TextItem = txtTankProcess.Text
            Case "SOLUTIONNOTES"
                TextItem = txtAnSolutionNotes.Text
            Case "ANALYST"
                TextItem = txtAnalyst.Text
            ' Company placeholders read fixed positions of ThisCompany (0, then 8 to 17 with 14 to
            ' 17 after a gap at 13), so these indices must stay aligned with how that array is
            ' filled.
            Case "MYCOMPANYNAME"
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

        End Select

    End Sub

    Private Sub chkPrintPreview_CheckedChanged(sender As Object, e As EventArgs) Handles chkPrintPreview.CheckedChanged
        ' Checking preview always enables printing. Unchecking it disables printing only while the
        ' save button is enabled, so if save is disabled the print button keeps its current state.
        If chkPrintPreview.Checked = True Then
            btnPrint.Enabled = True
        Else
            If btnSaveChemicalAnaysis.Enabled = True Then
                btnPrint.Enabled = False
            End If
        End If
    End Sub

    Private Sub dgvSolution_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvSolution.CellContentClick

    End Sub

    Private Sub cboTank_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboTank.SelectedIndexChanged


    End Sub

    Private Sub dgvProducts_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvProducts.CellContentClick

    End Sub

    Private Sub dgvChemicalsToAnalyse_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvChemicalsToAnalyse.CellContentClick

    End Sub

    Private Sub btnDeleteSolution_Click(sender As Object, e As EventArgs) Handles btnDeleteSolution.Click
        ' Nothing is deleted unless the user answers Yes.
        If MsgBox("Are you sure you want to delete this solution?", vbQuestion + vbYesNo, "Delete Solution") = vbYes Then
            Dim sSQLString As String = ""
            Dim Connection As New OleDbConnection
            Dim DataAdapter As New OleDbDataAdapter
            Dim dTable As New DataTable

            Connection.ConnectionString = ValdaviaDBCS
            ' Delete to SOLUTIONS file

            sSQLString = "DELETE FROM PROCESS_SOLUTIONS WHERE ID=" & SRecID
            DataAdapter = New OleDbDataAdapter(sSQLString, Connection)
            ' Fill executes the DELETE statement, opening and closing the connection itself.
            ' dTable stays empty, so Update has no rows to send.
            DataAdapter.Fill(dTable)
            DataAdapter.Update(dTable)
            Connection.Close()
            Connection.Dispose()

            Call RefreshSolutions()
            btnDeleteSolution.Enabled = False

            Call DeleteSolutionChemistry()
        End If
    End Sub
    Private Sub DeleteSolutionChemistry()
        Dim sSQLString As String = ""
        Dim Connection As New OleDbConnection
        Dim DataAdapter As New OleDbDataAdapter
        Dim dTable As New DataTable

        Connection.ConnectionString = ValdaviaDBCS

        sSQLString = "DELETE FROM PROCESS_CHEMISTRY WHERE SOLUTION_ID=" & SRecID
        DataAdapter = New OleDbDataAdapter(sSQLString, Connection)
        DataAdapter.Fill(dTable)
        DataAdapter.Update(dTable)
        Connection.Close()
        Connection.Dispose()
        ' Resets the selection IDs and clears the solution edit fields so the form no longer shows
        ' the deleted solution.
        CRecID = 0
        SRecID = 0
        txtSolutionName.Text = ""
        txtMinpH.Text = ""
        txtMaxpH.Text = ""
        txtMinTemp.Text = ""
        txtMaxTemp.Text = ""
        txtSolutionNotes.Text = ""
        PRecID = 0
        PCID = 0
        ' The chemistry grid is refreshed last, after the IDs have been zeroed.
        Call RefreshSolutionChemistry()
    End Sub
    Private Sub pnlProcessChemistry_Paint(sender As Object, e As PaintEventArgs) Handles pnlProcessChemistry.Paint

    End Sub

    Private Sub lblUKReach_Click(sender As Object, e As EventArgs) Handles lblUKReach.Click
        ' Any failure to launch the browser is caught and ignored, so clicking the label never
        ' shows an error.
        Try
            System.Diagnostics.Process.Start("https://www.hse.gov.uk/reach/about.htm")
        Catch ex As Exception

        End Try
    End Sub

    Private Sub lblReach_Click(sender As Object, e As EventArgs) Handles lblReach.Click
        Try
            System.Diagnostics.Process.Start("https://echa.europa.eu/")
        Catch ex As Exception

        End Try
    End Sub
End Class
