Public Class frmQuickBook

    ''' <summary>
    ''' Opens order processing on its book-in page, where the job is booked in with all its checks.
    ''' </summary>
    Private Sub btnBookIn_Click(sender As Object, e As EventArgs) Handles btnBookIn.Click
        frmOrderProcessing.MdiParent = mdiValdavia
        frmOrderProcessing.Show()
        frmOrderProcessing.tabBookInOut.SelectedTab = frmOrderProcessing.tabBookIn
        frmOrderProcessing.Activate()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
