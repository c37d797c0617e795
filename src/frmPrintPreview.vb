''' <summary>
''' Previews the global PrintPreviewDocument, whose PrintPage handler the caller has added, as an
''' MDI child, and prints it. The caller sets the page orientation on docToPrint before Show.
''' </summary>
Public Class frmPrintPreview

    Friend docToPrint As New System.Drawing.Printing.PrintDocument

    Private Sub frmPrintPreview_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PrintPreviewDocument.DefaultPageSettings.Landscape = docToPrint.DefaultPageSettings.Landscape
        ppcPreview.Document = PrintPreviewDocument
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        pdgPrint.Document = ppcPreview.Document
        If pdgPrint.ShowDialog() = DialogResult.OK Then
            Try
                ppcPreview.Document.PrintController = New MonoPrintController
                ppcPreview.Document.Print()
            Catch ex As Exception
                MsgBox("The document could not be printed." & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, "Print")
            End Try
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
