Imports System.Drawing.Printing

''' <summary>
''' The controller the forms print with. Under Mono, libgdiplus places and sizes text on a
''' printer's page in points whatever the page unit, while lines, boxes and pictures keep the unit
''' the layouts use (1/100 inch), so printed text landed 1.39 times too far right and down. Each
''' page is drawn in points scaled by 0.72, which is 1/100 inch for both. Elsewhere it is the
''' standard controller.
''' </summary>
Friend Class MonoPrintController
    Inherits StandardPrintController

    Public Overrides Function OnStartPage(ByVal document As PrintDocument, ByVal e As PrintPageEventArgs) As Graphics
        Dim PageGraphics As Graphics = MyBase.OnStartPage(document, e)
        If Type.GetType("Mono.Runtime") IsNot Nothing Then
            PageGraphics.PageUnit = GraphicsUnit.Point
            PageGraphics.Transform = New Drawing2D.Matrix(0.72F, 0, 0, 0.72F, 0, 0)
        End If
        Return PageGraphics
    End Function
End Class
