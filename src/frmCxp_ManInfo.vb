Namespace TelveNix
''' <summary>
''' Information window of the annual close (frmCxp_ManCieAnu, button Información): what the
''' process does, step by step, as frmCxp_ManCieAnu carries it out.
''' </summary>
Public Class frmCxp_ManInfo

    ''' <summary>The text shown in the window.</summary>
    Public Shared ReadOnly Property Informacion As String
        Get
            ' Each array entry becomes one line, joined with vbCrLf; empty entries give the blank
            ' lines between sections, and the doubled quotes print as literal quotation marks
            ' around the quoted messages. The property is Shared, so the text can be read without
            ' opening the window.
            Return String.Join(vbCrLf, New String() {
                "CIERRE ANUAL",
                "",
                "El cierre anual crea la base de datos de Cuentas por Pagar del año siguiente a partir de la del año en curso. " &
                "La base de datos del año que se cierra se conserva como está, para consultarla después.",
                "",
                "ANTES DE INICIAR",
                "- Se recomienda tener un respaldo de la base de datos.",
                "- Ningún otro usuario debe estar trabajando en el sistema. Al abrir esta ventana, y otra vez antes de separar " &
                "la base de datos, se revisan los usuarios conectados; si hay alguno se avisa ""No se debe hacer el cierre. " &
                "Hay N usuarios conectados"" y el cierre sólo continúa si usted lo confirma.",
                "- El proceso sólo se permite en conexión LOCAL o RED; no es válido en conexión INTERNET.",
                "",
                "LO QUE HACE EL BOTÓN INICIAR",
                "1. Pide confirmar: ""¿Desea hacer el Cierre Anual?"".",
                "2. Calcula el saldo de cada documento (importe menos pagos) para saber cuáles están pagados.",
                "3. Revisa que no exista la base de datos del año siguiente. Si ya existe, avisa ""El cierre ya fué realizado"" " &
                "y no hace nada más.",
                "4. Registra el cierre en la bitácora de seguridad.",
                "5. Separa del servidor SQL la base de datos del año actual.",
                "6. Copia sus archivos de datos (.MDF) y de registro (.LDF) con el nombre del año siguiente, en la carpeta Cxp " &
                "de las bases de datos.",
                "7. Adjunta la copia como base de datos del año siguiente. Desde ese momento el sistema trabaja con el año nuevo.",
                "8. Actualiza el vector de años en la base de datos de seguridad.",
                "9. En la base de datos nueva borra los documentos pagados (saldo cero) y sus movimientos, salvo que en " &
                "Parámetros esté marcada la opción ""No borrar documentos pagados, en el Cierre Anual"" (opción 7). " &
                "Los documentos con saldo pasan al año nuevo.",
                "10. Vacía la bitácora de seguridad de la base de datos nueva y anota en ella el cierre.",
                "11. Vuelve a adjuntar la base de datos del año anterior y compacta la nueva.",
                "12. Muestra ""Listo para trabajar con el año N"" y el programa se cierra. Al volver a entrar se trabaja en el año nuevo.",
                "",
                "Si algún paso falla se muestra el error y la ventana indica ""Proceso abortado."". Revise el mensaje; para " &
                "intentarlo de nuevo cierre esta ventana y vuelva a abrirla."})
        End Get
    End Property

    ''' <summary>
    ''' Fills the box when the window loads, taking the text from Informacion each time.
    ''' </summary>
    Private Sub frmCxp_ManInfo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtInfo.Text = Informacion
        ' Setting both values to 0 puts the caret at the start with nothing selected, so the
        ' window opens at the top of the text with none of it highlighted.
        txtInfo.SelectionStart = 0
        txtInfo.SelectionLength = 0
    End Sub

    ''' <summary>
    ''' Only closes this window; nothing else is read or changed.
    ''' </summary>
    Private Sub btnCerrar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCerrar.Click
        Me.Close()
    End Sub

End Class
End Namespace
