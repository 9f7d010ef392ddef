Imports System.Data.SqlClient
Namespace TelveNix
''' <summary>
''' What the registration screens (frmCxp_AltaProv, frmCxp_AltaTipos, frmCxp_AltaAlmacen) do
''' alike: the key box (digits only, zero padding, key &gt; 0), the grid pick, the list, the
''' ledger-account lookup and check (claseCuentaContable), and the writes. Each screen passes
''' its own controls, connection, SQL and messages. Rellena_ceros, Ajusta_pantalla and
''' Exhibe_logo_sierra also serve the lookup dialogs (frmCxp_ConsultaCatalogo); Escapa_like serves
''' every screen that filters a grid by typed text.
''' </summary>
Friend Module modAltas

    ''' <summary>Left-pads a key with zeros: ("21", 3) gives "021"; an empty key stays empty.</summary>
    Friend Function Rellena_ceros(ByVal strValor As String, ByVal intDig As Integer) As String
        strValor = strValor.Trim
        If strValor = "" Or Len(strValor) >= intDig Then Return strValor
        Return StrDup(intDig - Len(strValor), "0") & strValor
    End Function

    ''' <summary>Makes typed text literal inside a RowFilter LIKE: * % [ ] go in brackets.</summary>
    Friend Function Escapa_like(ByVal strValor As String) As String
        Dim sb As New System.Text.StringBuilder
        For Each c As Char In strValor
            Select Case c
                Case "*"c, "%"c, "["c, "]"c : sb.Append("[").Append(c).Append("]")
                Case Else : sb.Append(c)
            End Select
        Next
        Return sb.ToString
    End Function

    ''' <summary>Blank text becomes DBNull (a NULL column); any other text goes trimmed.</summary>
    Friend Function PreparaParam(ByVal strValor As String) As Object
        If strValor.Trim = "" Then Return DBNull.Value
        Return strValor.Trim
    End Function

    ''' <summary>Only digits and control keys such as Backspace reach the box; Enter is swallowed.</summary>
    Friend Sub Filtra_digitos(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            If e.KeyChar = ChrW(Keys.Enter) Then e.Handled = True
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>An empty or zero key gives strMensaje and returns False.</summary>
    Friend Function Valida_clave(ByVal txtClave As TextBox, ByVal strMensaje As String) As Boolean
        If Val(txtClave.Text) = 0 Then
            Beep()
            MessageBox.Show(strMensaje, "No autorizado..", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtClave.Focus()
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Enter or Down in the key box: an empty key gets the screen's Valida_clave message; any
    ''' other is padded with zeros, and the new text raises TextChanged, which runs the lookup.
    ''' </summary>
    Friend Sub Pide_clave(ByVal txtClave As TextBox, ByVal e As System.Windows.Forms.KeyEventArgs, ByVal fncValida_clave As Func(Of Boolean))
        If e.KeyCode <> Keys.Enter And e.KeyCode <> Keys.Down Then Return
        If Len(txtClave.Text) = 0 Then
            fncValida_clave()
            Return
        End If
        txtClave.Text = Rellena_ceros(txtClave.Text, txtClave.MaxLength)
    End Sub

    ''' <summary>
    ''' The key (column strColumna) of the grid's current row, which is selected; Nothing when
    ''' there is no current row.
    ''' </summary>
    Friend Function Clave_renglon(ByVal grd As DataGrid, ByVal dav As DataView, ByVal strColumna As String) As String
        If grd.DataSource Is Nothing Or grd.CurrentRowIndex < 0 Or grd.CurrentRowIndex >= dav.Count Then Return Nothing
        grd.Select(grd.CurrentRowIndex)
        Return dav(grd.CurrentRowIndex).Item(strColumna).ToString.Trim
    End Function

    ''' <summary>
    ''' Lists strSql in grd (table strTabla, which must match DataGridTableStyle1.MappingName) and
    ''' counts it in lblReg. On an error dav keeps the list it had.
    ''' </summary>
    Friend Sub Exhibe_tabla(ByVal strCnn As String, ByVal strSql As String, ByVal strTabla As String, _
                            ByRef dav As DataView, ByVal grd As DataGrid, ByVal lblReg As Label)
        Dim cnnBD As New SqlConnection
        Dim dapTabla As New SqlDataAdapter
        Try
            cnnBD.ConnectionString = strCnn
            cnnBD.Open()
            dapTabla.SelectCommand = New SqlCommand(strSql, cnnBD)
            Dim dasTabla As New DataSet
            dapTabla.Fill(dasTabla, strTabla)
            dav = dasTabla.Tables(strTabla).DefaultView
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapTabla.Dispose()
            cnnBD.Close()
            cnnBD.Dispose()
        End Try
        ' Under Mono a read-only DataGrid bound to an empty list can no longer move its current
        ' row, so an empty list is not bound.
        If dav.Count > 0 Then
            grd.DataSource = dav
        Else
            grd.DataSource = Nothing
        End If
        lblReg.Text = dav.Count.ToString
    End Sub

    Friend Function Campo(ByVal dr As SqlDataReader, ByVal intOrd As Integer) As String
        If dr.IsDBNull(intOrd) Then Return ""
        Return dr.GetValue(intOrd).ToString.Trim
    End Function

    Friend Function Campo(ByVal dr As SqlDataReader, ByVal strColumna As String) As String
        Return Campo(dr, dr.GetOrdinal(strColumna))
    End Function

    ''' <summary>Shows the name of the account in txtCuenta, or the reason it can't be used.</summary>
    Friend Function Exhibe_cuenta(ByVal ErrorProv As ErrorProvider, ByVal txtCuenta As TextBox, ByVal lblNombre As Label) As Boolean
        lblNombre.Text = ""
        ErrorProv.SetError(txtCuenta, "")
        If txtCuenta.Text.Trim = "" Then Return True
        Dim claCta As New claseCuentaContable
        Try
            claCta.Leer(txtCuenta.Text)
        Catch ex As Exception
            ErrorProv.SetError(txtCuenta, ex.Message)
            Return False
        End Try
        lblNombre.Text = claCta.Nombre
        If claCta.Mensaje(txtCuenta.Text) <> "" Then
            Beep()
            ErrorProv.SetError(txtCuenta, claCta.Mensaje(txtCuenta.Text))
            Return False
        End If
        Return True
    End Function

    ''' <summary>The account picker frmCxp_CatCtaDesMay (every account: mGto 0) → modClaveCnt.</summary>
    Friend Sub Consulta_cuenta(ByVal ErrorProv As ErrorProvider, ByVal txtCuenta As TextBox, ByVal lblNombre As Label)
        mGto = 0
        modClaveCnt = ""
        modNomCta = ""
        Dim frmCat As New frmCxp_CatCtaDesMay
        frmCat.ShowDialog()
        If modClaveCnt IsNot Nothing AndAlso modClaveCnt.Trim <> "" Then
            txtCuenta.Text = modClaveCnt.Trim
            Exhibe_cuenta(ErrorProv, txtCuenta, lblNombre)
        End If
        txtCuenta.Focus()
    End Sub

    ''' <summary>Runs a COUNT(*) on strCnn whose only parameter, strParametro, is the key.</summary>
    Friend Function Cuenta_registros(ByVal strCnn As String, ByVal strSql As String, ByVal strParametro As String, ByVal strClave As String) As Integer
        Using cnn As New SqlConnection(strCnn), cmd As New SqlCommand(strSql, cnn)
            cmd.Parameters.AddWithValue(strParametro, strClave)
            cnn.Open()
            Return CInt(cmd.ExecuteScalar())
        End Using
    End Function

    ''' <summary>Runs strSql on strCnn with its parameters; an error is shown and gives False.</summary>
    Friend Function Actualiza_datos(ByVal strCnn As String, ByVal strSql As String, ByVal ParamArray parametros() As SqlParameter) As Boolean
        Try
            Using cnn As New SqlConnection(strCnn), cmd As New SqlCommand(strSql, cnn)
                cmd.Parameters.AddRange(parametros)
                cnn.Open()
                cmd.ExecuteNonQuery()
            End Using
            Return True
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>Enables or disables the edit fields, in the order given.</summary>
    Friend Sub Habilita_controles(ByVal bolValor As Boolean, ByVal ParamArray controles() As Control)
        For Each ctl As Control In controles
            ctl.Enabled = bolValor
        Next
    End Sub

    ''' <summary>Fits the form and its grid to the screen size (mWidht, mHeight).</summary>
    Friend Sub Ajusta_pantalla(ByVal frm As Form, ByVal grd As DataGrid)
        Dim objResizeForm As New claseResizeForm
        objResizeForm.ResizeForm(frm, mWidht, mHeight)
        ' ResizeGrid takes no argument, so mGrd must point to the grid before the call.
        mGrd = grd
        objResizeForm.ResizeGrid()
    End Sub

    ''' <summary>The company logo and icon; a missing one is ignored, so the form keeps its own and still opens.</summary>
    Friend Sub Exhibe_logo_sierra(ByVal frm As Form, ByVal PicLogo As PictureBox)
        Dim objLogoSierra As New claseLogoSierra
        objLogoSierra.clase_ExhibeLogo()
        Try
            If objLogoSierra.clase_picLogo1c IsNot Nothing Then PicLogo.Image = objLogoSierra.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            If objLogoSierra.clase_icon IsNot Nothing Then frm.Icon = objLogoSierra.clase_icon
        Catch ex As Exception
        End Try
    End Sub
End Module
End Namespace
