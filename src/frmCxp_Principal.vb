Namespace TelveNix
''' <summary>
''' The main window: one menu item for each screen that no other screen opens.
''' </summary>
Public Class frmCxp_Principal
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Built empty here; the constructor fills it and, once it is in Controls, makes it the form's
    ''' MainMenuStrip.
    ''' </summary>
    Friend WithEvents mnuPrincipal As New MenuStrip

    Public Sub New()
        ' modstrBDCxp is read once, when the window is built, so the title does not follow later
        ' changes to it.
        Text = "Sistema de Cuentas por Pagar - " & modstrBDCxp
        ClientSize = New Size(640, 400)
        StartPosition = FormStartPosition.CenterScreen
        Dim mnuMov As New ToolStripMenuItem("&Movimientos")
        Dim mnuCon As New ToolStripMenuItem("&Consultas")
        Dim mnuCat As New ToolStripMenuItem("C&atálogos")
        Dim mnuPro As New ToolStripMenuItem("&Procesos")
        ' The four top menus in display order; each Agregar call below appends one item under one
        ' of them.
        mnuPrincipal.Items.AddRange({mnuMov, mnuCon, mnuCat, mnuPro})
        Agregar(mnuMov, "Registrar movimientos", GetType(frmCxp_Movimientos))
        Agregar(mnuMov, "Registrar abonos múltiples", GetType(frmCxp_MovimientosMult))
        Agregar(mnuMov, "Modificar movimientos", GetType(frmCxp_ManModCdx))
        Agregar(mnuMov, "Borrar movimientos", GetType(frmCxp_ManBorCdx))
        Agregar(mnuMov, "Borrar documentos pagados", GetType(frmCxp_ManBorDocPag))
        Agregar(mnuCon, "Movimientos", GetType(frmCxp_ConsultarCdx))
        ' The lambda is stored, not run: Abrir_Forma calls it on every click, so modClavePrv is
        ' cleared each time the documents query opens.
        Agregar(mnuCon, "Documentos", GetType(frmCxp_ConsultarDocs), Sub() modClavePrv = "")
        Agregar(mnuCon, "Antigüedad de saldos", GetType(frmCxp_ConsultarAntiguedad))
        Agregar(mnuCon, "Auditoría a contabilidad", GetType(frmCxp_ConsultarAudCnt))
        Agregar(mnuCat, "Alta de departamentos", GetType(frmCxp_AltaDep))
        Agregar(mnuCat, "Alta de localizaciones", GetType(frmCxp_AltaLoc))
        ' Both globals go back to zero on each opening of the account assignment screen, whatever
        ' an earlier screen left in them.
        Agregar(mnuCat, "Asignar cuentas contables", GetType(frmCxp_AsigCtaCnt), Sub()
                                                                                 mStaGto = 0
                                                                                 mGto = 0
                                                                             End Sub)
        Agregar(mnuPro, "Parámetros", GetType(frmCxp_ManParametros))
        Agregar(mnuPro, "Transferir movimientos del año anterior", GetType(frmCxp_TrfMovs))
        ' mCieAnu is cleared before each annual close; Abrir_Forma tests it after every dialog,
        ' whichever screen was opened.
        Agregar(mnuPro, "Cierre anual", GetType(frmCxp_ManCieAnu), Sub() mCieAnu = 0)
        Controls.Add(mnuPrincipal)
        MainMenuStrip = mnuPrincipal
    End Sub

    ''' <summary>An item that opens tipForma; antes sets the globals that screen reads first.</summary>
    Private Sub Agregar(ByVal mnu As ToolStripMenuItem, ByVal strTexto As String, ByVal tipForma As Type, Optional ByVal antes As Action = Nothing)
        Dim mni As New ToolStripMenuItem(strTexto)
        ' Abrir_Forma reads this pair by position: index 0 is the screen's Type, index 1 the
        ' Action or Nothing.
        mni.Tag = New Object() {tipForma, antes}
        ' Every item shares this handler, which tells the items apart only through the sender's
        ' Tag.
        AddHandler mni.Click, AddressOf Abrir_Forma
        mnu.DropDownItems.Add(mni)
    End Sub

    ''' <summary>
    ''' Opens the item's screen as a dialog, the way its code expects to be opened. After a
    ''' finished annual close (mCieAnu = 1) the program ends, as that screen's message says.
    ''' </summary>
    Private Sub Abrir_Forma(ByVal sender As Object, ByVal e As EventArgs)
        Dim objDatos() As Object = CType(sender, ToolStripMenuItem).Tag
        ' The Action runs before the screen is created, so its constructor and Load already see
        ' the reset globals.
        If objDatos(1) IsNot Nothing Then CType(objDatos(1), Action)()
        ' Each registered type needs a public parameterless constructor for
        ' Activator.CreateInstance; Using disposes the dialog, which ShowDialog leaves undisposed.
        Using frm As Form = CType(Activator.CreateInstance(CType(objDatos(0), Type)), Form)
            frm.ShowDialog(Me)
        End Using
        If mCieAnu = 1 Then Close()
    End Sub
End Class
End Namespace
