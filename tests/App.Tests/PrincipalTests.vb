Namespace TelveNix.Pruebas
''' <summary>The main window: each menu item opens its screen, and none shows an error.</summary>
<Collection("BD")>
Public Class PrincipalTests
    Public Sub New(ByVal amb As AmbienteBD)
    End Sub

    <Fact>
    Public Sub Menu_AbreCadaPantallaSinMensajes()
        ' Failures are collected, so one run reports every broken menu item instead of stopping at
        ' the first.
        Dim lstFallas As New List(Of String)
        Using frmMenu As New frmCxp_Principal
            frmMenu.Show()
            ' Both casts assume that every top-level item and every drop-down item is a
            ' ToolStripMenuItem.
            For Each mnu As ToolStripMenuItem In frmMenu.mnuPrincipal.Items.Cast(Of ToolStripMenuItem).ToList()
                For Each mni As ToolStripMenuItem In mnu.DropDownItems.Cast(Of ToolStripMenuItem).ToList()
                    Dim lstAbiertas As New List(Of String)
                    ' Every 300 ms the timer closes any open form except the main window and
                    ' message boxes, so a modal screen opened by the click returns control. The
                    ' closed form's type name is recorded.
                    Using msj As New Mensajes, tmr As New Timer With {.Interval = 300, .Enabled = True}
                        AddHandler tmr.Tick, Sub()
                                                 For Each frm As Form In Application.OpenForms.Cast(Of Form).ToList()
                                                     If frm Is frmMenu OrElse frm.GetType().Name = "MessageBoxForm" Then Continue For
                                                     lstAbiertas.Add(frm.GetType().Name)
                                                     frm.Close()
                                                 Next
                                             End Sub
                        Try
                            mni.PerformClick()
                        Catch ex As Exception
                            lstFallas.Add(mni.Text & ": " & ex.Message)
                        End Try
                        If msj.Textos.Count > 0 Then lstFallas.Add(mni.Text & ": " & msj.ToString)
                    End Using
                    ' The first element of the item's Tag array carries the expected screen type.
                    ' Its Name must match the first form the timer closed.
                    If CType(mni.Tag, Object())(0).Name <> lstAbiertas.FirstOrDefault() Then lstFallas.Add(mni.Text & ": not opened")
                Next
            Next
        End Using
        ' The message lists every failure, one per line.
        Assert.True(lstFallas.Count = 0, String.Join(vbLf, lstFallas))
    End Sub
End Class
End Namespace
