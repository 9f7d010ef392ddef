Imports System.Reflection
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
Namespace TelveNix.Pruebas
''' <summary>
''' Answers the message boxes the program shows while a test runs: a timer on the test's thread
''' records each one's text and closes it with Respuesta.
''' </summary>
Public Class Mensajes
    Implements IDisposable
    Public ReadOnly Textos As New List(Of String)
    Public Respuesta As DialogResult = DialogResult.OK
    Private WithEvents tmr As New Timer With {.Interval = 50, .Enabled = True}

    Private Sub tmr_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmr.Tick
        For Each frm As Form In Application.OpenForms.Cast(Of Form).ToList()
            If frm.GetType().Name <> "MessageBoxForm" Then Continue For
            Textos.Add(CStr(frm.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(frm)))
            frm.DialogResult = Respuesta
        Next
    End Sub

    ''' <summary>All the texts shown so far, one after another.</summary>
    Public Overrides Function ToString() As String
        Return String.Join(" | ", Textos)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        tmr.Dispose()
    End Sub
End Class
End Namespace
