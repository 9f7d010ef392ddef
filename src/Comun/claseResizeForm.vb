Namespace TelveNix
''' <summary>
''' Fits a form designed for mWidht x mHeight to the screen's working area, and widens the
''' columns of the grid in mGrd by the same factor.
''' </summary>
Public Class claseResizeForm
    Dim sngFactor As Single = 1
    Public Sub ResizeForm(ByVal frm As Form, ByVal intAncho As Integer, ByVal intAlto As Integer)
        If intAncho <= 0 OrElse intAlto <= 0 Then Exit Sub
        Dim rec As Rectangle = Screen.PrimaryScreen.WorkingArea
        sngFactor = Math.Min(CSng(rec.Width / intAncho), CSng(rec.Height / intAlto))
        If sngFactor <> 1 Then frm.Scale(New SizeF(sngFactor, sngFactor))
    End Sub
    Public Sub ResizeGrid()
        If mGrd Is Nothing OrElse sngFactor = 1 Then Exit Sub
        For Each ts As DataGridTableStyle In mGrd.TableStyles
            For Each col As DataGridColumnStyle In ts.GridColumnStyles
                col.Width = CInt(col.Width * sngFactor)
            Next
        Next
    End Sub
End Class
End Namespace
