Namespace TelveNix.Pruebas
''' <summary>frmCxp_AltaLoc: locations (CntCec; typed 000-050, stored 050-100) looked up, added, changed, deleted.</summary>
<Collection("BD")>
Public Class AltaLocTests
    Inherits Consultas

    ''' <summary>
    ''' Same BD collection fixture; nothing is kept from it.
    ''' </summary>
    Public Sub New(a As AmbienteBD)
    End Sub

    ''' <summary>
    ''' Looks up by stored key in CntCec of the accounting database, so callers pass the shifted
    ''' key.
    ''' </summary>
    Private Shared Function Nombre(strClave As String) As Object
        Return Escalar(modstrcnnBDCnt, "SELECT CntCec_Nombre FROM CntCec WHERE CntCec_Clave = @p0", strClave)
    End Function

    <Fact>
    Public Sub Codigo_MuestraLaLocalizacionDeSuClave()
        Using frm = Abrir(Of frmCxp_AltaLoc)()
            ' Typed 041 loads the row stored as 091, the typed number plus 50.
            frm.txtCc.Text = "041"
            Assert.Equal("QLOC 41", frm.txtDesc.Text)
            Assert.True(frm.GuardarToolStripButton.Enabled And frm.BorrarToolStripButton.Enabled And Not frm.txtCc.Enabled)
        End Using
    End Sub


    <Fact>
    Public Sub Guardar_AgregaYLuegoCambiaLaLocalizacion()
        Using frm = Abrir(Of frmCxp_AltaLoc)()
            frm.txtCc.Text = "042"
            frm.txtDesc.Text = "QLOC 42"
            frm.GuardarToolStripButton.PerformClick()
            ' Typed 042 is saved under 092, just as 041 maps to 091.
            Assert.Equal("QLOC 42", Nombre("092"))
            ' After saving, the form is ready for a new key.
            Assert.True(frm.txtCc.Enabled And frm.txtCc.Text = "")
            frm.txtCc.Text = "042"
            frm.txtDesc.Text = "QLOC 42 B"
            frm.GuardarToolStripButton.PerformClick()
            Assert.Equal("QLOC 42 B", Nombre("092"))
        End Using
    End Sub

    <Fact>
    Public Sub Borrar_ConfirmaYBorraLaLocalizacion()
        Using frm = Abrir(Of frmCxp_AltaLoc)(), msj As New Mensajes
            frm.txtCc.Text = "043"
            msj.Respuesta = DialogResult.Yes
            frm.BorrarToolStripButton.PerformClick()
            ' Comparing the whole list proves the confirmation was the only message.
            Assert.Equal({"Desea borrar el registro?"}, msj.Textos)
            Assert.Null(Nombre("093"))
        End Using
    End Sub

    <Fact>
    Public Sub Escape_CancelaLaCaptura()
        Using frm = Abrir(Of frmCxp_AltaLoc)()
            frm.txtCc.Text = "044"
            ' Escape in the description box, passed straight to its KeyUp handler, drops the
            ' loaded record.
            Invoca(frm, "txtDesc_KeyUp", frm.txtDesc, New KeyEventArgs(Keys.Escape))
            Assert.True(frm.txtCc.Enabled And frm.txtCc.Text = "" And frm.txtDesc.Text = "" And Not frm.GuardarToolStripButton.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub Errores_CodigoMayorA50YNombreVacio()
        Using frm = Abrir(Of frmCxp_AltaLoc)()
            frm.txtCc.Text = "051"
            ' 51 is past the limit of 50, so txtCc gets this mark.
            Assert.Equal("Sólo se permiten 50 departamentos", frm.ErrorProv.GetError(frm.txtCc))
            frm.txtCc.Text = "048"
            frm.GuardarToolStripButton.PerformClick()
            Assert.Equal("Este campo requiere información", frm.ErrorProv.GetError(frm.txtDesc))
            ' 048 would be stored as 098, and nothing was written there.
            Assert.Null(Nombre("098"))
        End Using
    End Sub
End Class
End Namespace
