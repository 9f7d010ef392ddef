Namespace TelveNix.Pruebas
''' <summary>frmCxp_AltaDep: departments (CxpDep) listed, looked up, added, changed and deleted.</summary>
<Collection("BD")>
Public Class AltaDepTests
    Inherits Consultas

    ''' <summary>
    ''' xUnit supplies the BD collection's AmbienteBD; the body keeps nothing from it.
    ''' </summary>
    Public Sub New(a As AmbienteBD)
    End Sub

    ''' <summary>
    ''' Reads the stored description; the tests take Nothing as proof that the row is absent.
    ''' </summary>
    Private Shared Function Des(intDep As Integer) As Object
        Return Escalar(modstrcnnBDCxp, "SELECT CxpDep_Des FROM CxpDep WHERE CxpDep_Cve = @p0", intDep)
    End Function

    <Fact>
    Public Sub Nuevo_VuelveAListarLosDepartamentos()
        Using frm = Abrir(Of frmCxp_AltaDep)()
            ' Inserted straight into CxpDep after the form opened, so only the re-listing done by
            ' Nuevo can show 901.
            Ejecutar(modstrcnnBDCxp, "INSERT INTO CxpDep VALUES (@p0, @p1)", 901, "QDEP UNO")
            frm.txtCve.Text = "902"
            ' Nuevo is pressed with key 902 loaded; the asserts check that it clears the key,
            ' unlocks the key box and disables Guardar.
            frm.NuevoToolStripButton.PerformClick()
            Dim dav As DataView = Campo(frm, "davMot")
            Assert.Contains(dav.Cast(Of DataRowView), Function(r) r!aCve = 901)
            ' lblReg must equal the count of the view that davMot now holds.
            Assert.Equal(dav.Count.ToString, frm.lblReg.Text)
            Assert.True(frm.txtCve.Enabled And frm.txtCve.Text = "" And Not frm.GuardarToolStripButton.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub Numero_MuestraElDepartamentoYHabilitaGuardarYBorrar()
        Using frm = Abrir(Of frmCxp_AltaDep)()
            ' Setting the text alone runs the lookup, without Enter; a found key locks the key box
            ' and enables Guardar and Borrar.
            frm.txtCve.Text = "902"
            Assert.Equal("QDEP DOS", frm.txtDes.Text)
            Assert.True(frm.GuardarToolStripButton.Enabled And frm.BorrarToolStripButton.Enabled And Not frm.txtCve.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub Lista_ElRenglonElegidoSeModifica()
        Using frm = Abrir(Of frmCxp_AltaDep)()
            ' Makes the row with aCve 903 current in grdMot, then calls the click handler as a
            ' mouse click would.
            Fila(frm, frm.grdMot, "davMot", "aCve", "903")
            Invoca(frm, "grdTab_Click", frm.grdMot, EventArgs.Empty)
            Assert.Equal({"903", "QDEP TRES"}, {frm.txtCve.Text, frm.txtDes.Text})
            frm.txtDes.Text = "QDEP TRES B"
            frm.GuardarToolStripButton.PerformClick()
            Assert.Equal("QDEP TRES B", Des(903))
        End Using
    End Sub

    <Fact>
    Public Sub Guardar_AgregaYLuegoCambiaElDepartamento()
        Using frm = Abrir(Of frmCxp_AltaDep)()
            frm.txtCve.Text = "904"
            Assert.False(frm.BorrarToolStripButton.Enabled)
            frm.txtDes.Text = "QDEP CUATRO"
            frm.GuardarToolStripButton.PerformClick()
            Assert.Equal("QDEP CUATRO", Des(904))
            ' Typing the same key again reloads 904 from the table, so the second Guardar changes
            ' the row instead of adding one.
            frm.txtCve.Text = "904"
            Assert.Equal("QDEP CUATRO", frm.txtDes.Text)
            frm.txtDes.Text = "QDEP CUATRO B"
            frm.GuardarToolStripButton.PerformClick()
            Assert.Equal("QDEP CUATRO B", Des(904))
        End Using
    End Sub

    <Fact>
    Public Sub Borrar_ConfirmaYBorraElDepartamentoYSusCuentas()
        ' Mensajes records each message text in Textos and answers each one with Respuesta.
        Using frm = Abrir(Of frmCxp_AltaDep)(), msj As New Mensajes
            frm.txtCve.Text = "905"
            msj.Respuesta = DialogResult.No
            ' Answered No, so the row must still be there.
            frm.BorrarToolStripButton.PerformClick()
            Assert.Equal("QDEP CINCO", Des(905))
            frm.txtCve.Text = "905"
            msj.Respuesta = DialogResult.Yes
            frm.BorrarToolStripButton.PerformClick()
            Assert.Null(Des(905))
            ' The department's account rows in CxpDepCta go with it.
            Assert.Equal(0, CInt(Escalar(modstrcnnBDCxp, "SELECT COUNT(*) FROM CxpDepCta WHERE CxpDepCta_Cve = 905")))
            Assert.StartsWith("¿ Desea borrar el departamento 905 QDEP CINCO ?", msj.Textos(0))
        End Using
    End Sub

    <Fact>
    Public Sub Errores_NumeroCeroYDescripcionVacia()
        Using frm = Abrir(Of frmCxp_AltaDep)(), msj As New Mensajes
            ' A zero key gives its message as soon as the text changes.
            frm.txtCve.Text = "000"
            Assert.Equal({"El número de departamento debe ser > 0"}, msj.Textos)
            frm.txtCve.Text = "906"
            ' Guardar with no description marks txtDes and writes nothing, as Des(906) shows.
            frm.GuardarToolStripButton.PerformClick()
            Assert.Equal("Debe ingresar una descripción", frm.ErrorProv.GetError(frm.txtDes))
            Assert.Null(Des(906))
        End Using
    End Sub
End Class
End Namespace
