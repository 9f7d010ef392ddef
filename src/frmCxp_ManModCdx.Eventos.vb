Namespace TelveNix
Partial Public Class frmCxp_ManModCdx
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    '///////////////////////////////////////////////////
    '// Selecciona para evitar modificar con el diseñador de windows forms
    Private Sub frmCxp_ManModCdx_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        modClaveDoc = ""
        Inicializar_filtros()
        Exhibe_grid()

        '// Este proc se ejecuta si se manda llamar la ventana de proveedores para elegir un proveedor
        modClavePrv = 0
        If modClavePrv <> 0 Then
            txtPrv.Text = modClavePrv
        Else
            '// Obtine los totales cuando la ventana principal se ha invocado sin filtros
            Exhibe_Totales()
        End If

        '// Cargar los documentos en el grid
        Procesa_grid()

        '/////////////////////////////////////////////////////////////////////////////
        Tool_tips()
        modStrSort = ""

        '// Si el reporte es solo un reporte de impresión no contiene la ventana de modificación _
        '// para que no puedan cambiar registros de la tabla
        If modStaRep = 1 Then
            InsertarToolStripButton.Enabled = False
        End If
        grdCdx2.CaptionBackColor = Color.Orange

        Conexion_a_Contabilidad()

        InsertarToolStripButton.Enabled = False

        '///////////////////////////////////////////////////
        '// Redimensiona controles del formulario
        '// 28 Mayo 2005
        Dim clase1 As New claseResizeForm
        ' ResizeGrid takes no grid argument, and mGrd is reassigned just before each call. Keep
        ' each assignment directly above its call.
        clase1.ResizeForm(Me, mWidht, mHeight)
        mGrd = grdDoc
        clase1.ResizeGrid()
        mGrd = grdCdx2
        clase1.ResizeGrid()

        CenterToScreen()

        '-------------------------------------
        '-- Colocar un logo
        Dim logo As New claseLogoSierra
        logo.clase_ExhibeLogo()
        ' If this logo fails, the image set from claExhibeLogo at the start of the load stays in
        ' place.
        Try
            PicLogo.Image = logo.clase_picLogo1c
        Catch ex As Exception
        End Try

        '-- Colocar un icono
        Try
            Me.Icon = logo.clase_icon
        Catch ex As Exception
        End Try
        '///////////////////////////////////////////////////
        txtNombre.Focus()
    End Sub

    '///////////////////////////////////////////////////
    '// Selecciona para evitar modificar con el diseñador de windows forms
    Private Sub txtImp_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtImp.LostFocus
        If Not IsNumeric(txtImp.Text) Then
            Exit Sub
        End If
        ' The grid is filtered by amount only when there is an amount and a sign other than the
        ' first entry. Without both, the text is left as typed and the grid is not refreshed.
        If cmbSigno.SelectedIndex = 0 Then
            Exit Sub
        End If

        ' For example, 1234.5 becomes 1,234.50, using the current culture's separators.
        txtImp.Text = Format(CDec(txtImp.Text), "#,##0.00")

        Procesa_grid()
    End Sub

    '///////////////////////////////////////////////////
    '// Selecciona para evitar modificar con el diseñador de windows forms
    Private Sub txtImp_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtImp.KeyDown
        If e.KeyCode <> Keys.Return And e.KeyCode <> Keys.Down Then
            Exit Sub
        End If
        If Not IsNumeric(txtImp.Text) Then
            Exit Sub
        End If
        If cmbSigno.SelectedIndex = 0 Then
            Exit Sub
        End If

        txtImp.Text = Format(CDec(txtImp.Text), "#,##0.00")

        Procesa_grid()
    End Sub

    '///////////////////////////////////////////////////
    '// Selecciona para evitar modificar con el diseñador de windows forms
    Private Sub txtImp_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtImp.KeyPress
        ' Enter, Tab and Escape are marked handled so the box does not take them as input. Enter
        ' and Down are acted on in KeyDown.
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
            Exit Sub
        End If

        ' Digits, control keys (so Backspace works), the point and the minus sign pass; every
        ' other key is dropped.
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
        Else
            e.Handled = True
        End If
    End Sub

    '///////////////////////////////////////////////////
    '// Selecciona para evitar modificar con el diseñador de windows forms
    Private Sub txtPrv_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPrv.TextChanged
        '// Esta condicion se ejecuta en el evento change para eliminar el re-pintado del grid
        '// para que no presente parpadeos en el grid principal al cambiar el filtro de la caja proveedor
        If Len(txtPrv.Text) <> txtPrv.MaxLength Then
            Exit Sub
        End If

        If bLoad = True Then
            Exit Sub
        End If

        '// Al cambiar el filtro de proveedor se valida la clave con la funcion leer proveedor
        Leer_Prv()
        If bolExistePrv = True Then
            ErrorProv.SetError(Me.txtPrv, "")
            Procesa_grid()
            txtNombre.Focus()
        Else
            Beep()
            ErrorProv.SetError(Me.txtPrv, "El proveedor no existe")
            txtPrv.Focus()
        End If
    End Sub

    '///////////////////////////////////////////////////
    '// Selecciona para evitar modificar con el diseñador de windows forms
    Private Sub txtPrv_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPrv.KeyDown
        If e.KeyCode <> Keys.Return And e.KeyCode <> Keys.Down Then
            Exit Sub
        End If

        '// Se procede a eliminar blancos presentados por la rutina de MouseDoubleClick
        If Len(txtPrv.Text) <> 0 Then
            ' The key is left-padded with zeros to five characters, for example "42" becomes
            ' "00042". Setting Text raises TextChanged again, and that handler validates only when
            ' the new length equals MaxLength.
            txtPrv.Text = StrDup(5 - Len(txtPrv.Text), "0") + txtPrv.Text
        Else
            txtPrv.Focus()
        End If

    End Sub

    '///////////////////////////////////////////////////
    '// Selecciona para evitar modificar con el diseñador de windows forms
    Private Sub txtPrv_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPrv.KeyPress
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
            Exit Sub
        End If
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    '///////////////////////////////////////////////////
    '// Selecciona para evitar modificar con el diseñador de windows forms
    Private Sub txtDoc_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDoc.TextChanged
        '//Esta condicion se ejecuta en el evento change para eliminar el re-pintado del grid
        '// para que no presente parpadeos en el grid principal al cambiar el filtro de la caja folio
        If Len(txtDoc.Text) <> modintDigDoc Then
            ' The lookup waits until the number has exactly modintDigDoc characters.
            Exit Sub
        End If

        '// Al cambiar el filtro de folio se valida la clave con la funcion leer folio (leer_Doc)
        strDoc = "SELECT * FROM vwCdx WHERE aDoc = " & PreparaStr(txtDoc.Text)
        Leer_Doc()
        If bolExisteDoc = True Then
            ' When the index actually changes, cmbRep_SelectedIndexChanged runs. It shows the
            ' ordering group and turns grid sorting off before the refresh.
            cmbRep.SelectedIndex = 1
            Procesa_grid()
            ErrorProv.SetError(txtDoc, "")
            txtDoc.Focus()
        Else
            Beep()
            ErrorProv.SetError(txtDoc, "El documento no existe")
            txtDoc.Focus()
        End If
    End Sub

    '///////////////////////////////////////////////////
    '// Selecciona para evitar modificar con el diseñador de windows forms
    Private Sub txtDoc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDoc.KeyDown
        If e.KeyCode <> Keys.Return And e.KeyCode <> Keys.Down Then
            Exit Sub
        End If

        '// Al dar enter se valida el documento
        If Len(txtDoc.Text) Then
            strDoc = "SELECT * FROM vwCdx WHERE aDoc = " & PreparaStr(txtDoc.Text)
            Leer_Doc()
            If bolExisteDoc = True Then
                cmbRep.SelectedIndex = 1
                Procesa_grid()
                ErrorProv.SetError(txtDoc, "")
                txtDoc.Focus()
            Else
                Beep()
                ErrorProv.SetError(txtDoc, "El documento no existe")
                txtDoc.Focus()
            End If

        Else
            txtImp.Focus()
        End If

    End Sub

    '///////////////////////////////////////////////////
    '// Selecciona para evitar modificar con el diseñador de windows forms
    Private Sub txtDoc_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDoc.KeyPress
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
            Exit Sub
        End If
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    '///////////////////////////////////////////////////
    '// Selecciona para evitar modificar con el diseñador de windows forms
    Private Sub txtDoc_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDoc.KeyUp
        If e.KeyCode <> Keys.Up And e.KeyCode <> Keys.Escape Then
            Exit Sub
        End If
        txtNombre.Focus()
    End Sub

    '///////////////////////////////////////////////////
    '// Selecciona para evitar modificar con el diseñador de windows forms
    Private Sub mniConPrv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mniConPrv.Click
        Dim Consulta As New frmCxp_ConsultaProveedores
        With Consulta
            ' ShowDialog returns only when the selection form closes, so modClavePrv is read after
            ' that form has had the chance to set it. Assigning txtPrv.Text then runs the
            ' validation in txtPrv_TextChanged.
            .ShowDialog()

            If modClavePrv = "" Then
                txtPrv.Focus()
            Else
                txtPrv.Text = modClavePrv
            End If
        End With


    End Sub

    '///////////////////////////////////////////////////
    '// Selecciona para evitar modificar con el diseñador de windows forms
    Private Sub mnuConDoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConDoc.Click
        Dim Consulta As New frmCxp_ConsultarDocs
        With Consulta
            .ShowDialog()
        End With

        ' Assigning txtDoc.Text runs the lookup in txtDoc_TextChanged when its length matches
        ' modintDigDoc.
        If Len(modClaveDoc) Then
            txtDoc.Text = modClaveDoc
        Else
            txtDoc.Focus()
        End If
    End Sub

    '///////////////////////////////////////////////////
    '// Selecciona para evitar modificar con el diseñador de windows forms
    Private Sub dtpFechaIni_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFechaIni.ValueChanged

        ' This is skipped while bLoad is True, so setting the pickers during loading does not
        ' query repeatedly.
        If bLoad = True Then
            Exit Sub
        End If
        Procesa_grid()

    End Sub

    '///////////////////////////////////////////////////
    '// Selecciona para evitar modificar con el diseñador de windows forms
    Private Sub dtpFechaFin_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFechaFin.ValueChanged
        'procesa el cambio de los filtros
        If bLoad = True Then
            Exit Sub
        End If
        Procesa_grid()
    End Sub

    '///////////////////////////////////////////////////
    '// Selecciona para evitar modificar con el diseñador de windows forms
    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        'procesa el cambio de los filtros
        If bLoad = True Then
            Exit Sub
        End If
        Procesa_grid()
    End Sub

    '///////////////////////////////////////////////////
    '// Selecciona para evitar modificar con el diseñador de windows forms
    Private Sub cmbSigno_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSigno.SelectedIndexChanged
        'procesa el cambio de los filtros
        If bLoad = True Then
            Exit Sub
        End If

        ' A refresh needs both a sign other than the first entry and an amount.
        If cmbSigno.SelectedIndex = 0 Then
            Exit Sub
        End If

        If Len(txtImp.Text) = 0 Then
            Exit Sub
        End If

        Procesa_grid()

    End Sub
    '///////////////////////////////////////////////////
    '// Selecciona para evitar modificar con el diseñador de windows forms
    Private Sub cmbRep_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbRep.SelectedIndexChanged
        '//Selección del ordenamiento del reporte de donde muestra la opción de
        '//ordenamiento si el reporte lo pide
        Select Case cmbRep.SelectedIndex
            ' Index 3 is the only choice that lets the grid sort by column. Indexes 1 and 2 show
            ' the ordering group instead, and 0 shows neither. When a table style is in use, its
            ' own AllowSorting is the setting that applies, so both are set; TableStyles(0) must
            ' therefore exist.
            Case 0
                Me.grdDoc.AllowSorting = False
                Me.grdDoc.TableStyles(0).AllowSorting = False
                Me.gbOrd.Visible = False
            Case 1
                Me.grdDoc.AllowSorting = False
                Me.grdDoc.TableStyles(0).AllowSorting = False
                Me.gbOrd.Visible = True
            Case 2
                Me.grdDoc.AllowSorting = False
                Me.grdDoc.TableStyles(0).AllowSorting = False
                Me.gbOrd.Visible = True
            Case 3
                Me.grdDoc.AllowSorting = True
                Me.grdDoc.TableStyles(0).AllowSorting = True
                Me.gbOrd.Visible = False
        End Select

    End Sub
    '///////////////////////////////////////////////////
    '// Selecciona para evitar modificar con el diseñador de windows forms
    Private Sub txtCarX_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCarX.KeyDown
        If e.KeyCode <> Keys.Return And e.KeyCode <> Keys.Down Then
            Exit Sub
        End If

        ' Empty or unparsable text becomes 0.00, so after Enter the box always holds a number that
        ' the entry code can convert.
        Try
            txtCarX.Text = Format(CDec(txtCarX.Text), "#,##0.00")
        Catch ex As Exception
            txtCarX.Text = Format(0, "#,##0.00")
        End Try

        txtDesX.Focus()

    End Sub

    '///////////////////////////////////////////////////
    '// Selecciona para evitar modificar con el diseñador de windows forms'
    'Valida que solo se pueda escribir en el campo Debe Números enteros y decimales e incluye el -
    Private Sub txtCarX_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCarX.KeyPress
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
            Exit Sub
        End If

        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
        Else
            e.Handled = True
        End If
    End Sub

    '///////////////////////////////////////////////////
    '// Selecciona para evitar modificar con el diseñador de windows forms
    Private Sub txtAboX_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAboX.KeyDown
        If e.KeyCode <> Keys.Return And e.KeyCode <> Keys.Down Then
            Exit Sub
        End If

        Try
            txtAboX.Text = Format(CDec(txtAboX.Text), "#,##0.00")
        Catch ex As Exception
            txtAboX.Text = Format(0, "#,##0.00")
        End Try

        txtDesX.Focus()
    End Sub
    '///////////////////////////////////////////////////
    '// Selecciona para evitar modificar con el diseñador de windows forms
    'Valida que solo se pueda escribir en el campo Debe Números enteros y decimales e incluye el -
    Private Sub txtAboX_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAboX.KeyPress
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
            Exit Sub
        End If

        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
        Else
            e.Handled = True
        End If
    End Sub

    '///////////////////////////////////////////////////
    '// Selecciona para evitar modificar con el diseñador de windows forms
    Private Sub txtAboX_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAboX.KeyUp
        If e.KeyCode <> Keys.Up And e.KeyCode <> Keys.Escape Then
            Exit Sub
        End If
        txtCarX.Focus()
    End Sub

    '///////////////////////////////////////////////////
    '// Selecciona para evitar modificar con el diseñador de windows forms
    Private Sub dtpFecX_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFecX.ValueChanged
        Try
            ' This counts the days from the document date to the due date, negative when the due
            ' date is earlier. For example, from the 1st to the 31st of a month gives 30. Any
            ' change to either picker, including one made in code, recalculates this and moves
            ' focus.
            intDias = DateDiff(DateInterval.Day, dtpFecX.Value, dtpVenX.Value)
        Catch ex As Exception
            intDias = 0
        End Try

        lblDiasX.Text = intDias.ToString
        dtpVenX.Focus()

    End Sub

    '///////////////////////////////////////////////////
    '// Selecciona para evitar modificar con el diseñador de windows forms
    Private Sub dtpVenX_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpVenX.ValueChanged
        Try
            intDias = DateDiff(DateInterval.Day, dtpFecX.Value, dtpVenX.Value)
        Catch ex As Exception
            intDias = 0
        End Try
        lblDiasX.Text = intDias.ToString
        txtDesX.Focus()

    End Sub

    '///////////////////////////////////////////////////
    '// Selecciona para evitar modificar con el diseñador de windows forms
    Private Sub txtDesX_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDesX.KeyDown
        If e.KeyCode <> Keys.Return And e.KeyCode <> Keys.Down Then
            Exit Sub
        End If
        txtCarX.Focus()
    End Sub

    '///////////////////////////////////////////////////
    '// Selecciona para evitar modificar con el diseñador de windows forms
    Private Sub txtDesX_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDesX.KeyUp
        If e.KeyCode <> Keys.Up And e.KeyCode <> Keys.Escape Then
            Exit Sub
        End If
        txtAboX.Focus()
    End Sub

    Private Sub Crear_PolizaContab()
        '///////////////////////////////////////////////////////////////
        '// Genera el formato del Grid Detalle con las columnas necesarias
        Carga_FormatoGrid2()
        '///////////////////////////////////////////////////////////////

        strCtaIva = modCtaIva
        strNomIva = modNomCtaIva

        ' True makes every Registra_EnGrid2 call below append a new row.
        bolNuevoCdx = True
        modConcContab = ""

        '// En una poliza contable los cargos y abonos van en lineas separadas
        '// por eso se exigue en el grid detalle que los valores vayan en _
        '// diferentes columnas. 

        '// Cargo base la compra facturada. En este caso el debe
        strCon = txtDesX.Text.Trim
        ' The concept is cut to its first 150 characters. The same text goes into the description
        ' of every line of this entry.
        If Len(strCon) > 150 Then
            strCon = Mid(strCon, 1, 150)
        End If
        strRef = ""
        decDif = 0

        '///////////////////////////////////////////////////////////////
        '// Leer el Proveedor definido en el encabezado de la poliza
        Leer_Proveedor()

        '///////////////////////////////////////////////////////////////
        '// Lee el tipo Con la clave registrada en la tabla de documentos. (Naturalea y Cuenta Contable)
        Leer_Tip()

        '///////////////////////////////////////////////////////////////
        '// Registra la contrapartida con base a la naturaleza que se está capturando
        Select Case strNatu
            Case "0"
                '//////////////////////////////////////////////////////////////
                '// El proveedor se cargará con el Importe Total del Documento
                '//////////////////////////////////////////////////////////////
                '// Leer la cuenta de cheques que ocupara en el abono
                Leer_Banco()

                '// Cuenta a cargar (Gasto, activo fijo)
                strCta = strCtaPrv
                strNom = strNomPrv
                decDeb = txtCarX.Text
                decHab = 0
                Registra_EnGrid2()

                '// Abonar el total del documento al banco que se está afectando
                strCta = strCtaContab
                ' The line name is the bank name followed by ", CTA " and the bank account number,
                ' all taken from Leer_Banco.
                strNom = strNombreBanco + ", CTA " + strCuentaBanco
                decDeb = 0
                decHab = txtCarX.Text
                Registra_EnGrid2()

                ' Mid is 1-based. The eighth character of modVecCxp turns the IVA split on when it
                ' is "1".
                If Mid(modVecCxp, 8, 1) = "1" Then
                    '// Desglose del Iva
                    '// Consultar si el documento tiene Iva
                    Leer_Iva()
                    ' decIvaX comes from Leer_Iva, which looks up the entry key held in strPolX.
                    ' strPolX and decImpX must already hold the current document's values
                    ' (Leer_DocX sets both), because nothing in this method reads the document.
                    If decIvaX <> 0 Then
                        '// Como se cargaron los gastos con el importe total se procede a restar el iva del total
                        '// para obtener el importe antes de iva y la variable de porcentaje de iva
                        decImpNet = decImpX - decIvaX
                        If decImpNet <> 0 Then
                            decIvaPor = decIvaX / decImpNet
                        Else
                            decIvaPor = 0
                        End If

                        '// Cargo de iva (Si es que se capturó el total del documento)
                        '// Depende si fue incluido o no
                        '// Procedimiento habitual

                        '// Caso 2:  Si el documento no tiene el Iva incluido
                        decIvaX = decHab - (decHab / (1 + decIvaPor))

                        ' These two IVA lines debit modCtaIva2 and credit modCtaIva with the same
                        ' amount, so together they leave the entry's debit and credit totals
                        ' unchanged.
                        strCta = modCtaIva2
                        strNom = modNomCtaIva2
                        decDeb = decIvaX
                        decHab = 0
                        Registra_EnGrid2()

                        '// El gasto o activo se contrapartida por la cantidad antes de iva que se obtiene
                        '// dividiendo el importe incluido el iva entre (1 + porcentaje de iva)
                        '// Los pasos anteriores es sólo para cumplir con el cuadre de la póliza
                        strCta = modCtaIva
                        strNom = modNomCtaIva
                        decDeb = 0
                        decHab = decIvaX
                        Registra_EnGrid2()
                    End If
                    '////////////////////////////////////////////////////////////////////////////////
                End If
                decDif = 0
            Case "1"
                '//////////////////////////////////////////////////////////////////////
                'El proveedor se abonará con el importe total del documento
                '// Cargo las facturas y facturas globales
                strCta = strCtaAlm
                strNom = strNomCtaAlm

                '// Si el proveedor grava con Iva se colocará el calculo respectivo en el debe del iva
                If modPiva <> 0 Then
                    ' modPiva is a percentage, not a fraction. With 1,160.00 and modPiva = 16 the
                    ' warehouse debit is 1,160.00 / 1.16 = 1,000.00.
                    decDeb = CDec(txtAboX.Text) / (1 + (modPiva / 100))
                Else
                    decDeb = txtAboX.Text
                End If
                ' decVta keeps the net amount, because decDeb is overwritten with the IVA a few
                ' lines below.
                decVta = decDeb
                decHab = 0
                Registra_EnGrid2()

                '// Importe del iva calculado sobre el total
                strCta = modCtaIva
                strNom = modNomCtaIva
                ' The IVA is computed from the net debit, not from the total: 1,000.00 * 0.16 =
                ' 160.00. When modPiva is 0 this line is still added, with zero amounts.
                decIva = decDeb * (modPiva / 100)
                decDeb = decIva
                decHab = 0
                Registra_EnGrid2()

                '// Abonar el total del documento al proveedor
                strCta = strCtaPrv
                strNom = strNomPrv
                decDeb = 0
                ' The supplier credit is the sum of the two debit lines (1,000.00 + 160.00 =
                ' 1,160.00), so the entry balances by construction.
                decHab = decVta + decIva
                Registra_EnGrid2()
                decDif = 0
        End Select
        '////////////////////////////////////////////////////////////////////////
        '// Actualiza los importes de los grids
        Calcula_total2()


    End Sub

    ''' <summary>
    ''' decIvaX is zeroed first, so a missing row, a null column or a failed query all leave 0. The
    ''' caller then writes no IVA lines.
    ''' </summary>
    Private Sub Leer_Iva()
        decIvaX = 0
        Try
            '// Primero se buscará en el grid de ingresos (Información ya concentrada de los ingresos)
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()

            strPrm = "SELECT * FROM CntCdx WHERE CntCdx_Clave = " + PreparaStr(strPolX) _
            + " AND CntCdx_Cta = " + PreparaStr(modCtaIva)

            cmdCnt = New SqlClient.SqlCommand(strPrm, cnnBDCnt)
            dapCnt.SelectCommand = New SqlClient.SqlCommand(strPrm, cnnBDCnt)
            darCnt = cmdCnt.ExecuteReader()
            If darCnt.HasRows = True Then
                If darCnt.Read = True Then
                    Try
                        ' Columns are read by position from SELECT *, so changing the column order
                        ' of CntCdx changes which value is read. GetDecimal fails on NULL or on a
                        ' non-decimal column, and that failure becomes 0.
                        decIvaX = darCnt.GetDecimal(6)
                    Catch ex As Exception
                        decIvaX = 0
                    End Try
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdCnt.Dispose()
            dapCnt.Dispose()
            If darCnt IsNot Nothing Then darCnt.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' strDoc must hold the query before this is called. bolExisteDoc becomes True only when a row
    ''' is read. strPolX and decImpX are set only in that case; otherwise they keep earlier values.
    ''' </summary>
    Private Sub Leer_DocX()
        Try
            '///////////////////////////////////////////////////////////////
            '// Leer los datos del Documento
            bolExisteDoc = False
            cnnBDCxpDoc.ConnectionString = modstrcnnBDCxp
            cnnBDCxpDoc.Open()

            cmdDoc = New SqlClient.SqlCommand(strDoc, cnnBDCxpDoc)
            dapDoc.SelectCommand = New SqlClient.SqlCommand(strDoc, cnnBDCxpDoc)
            darDoc = cmdDoc.ExecuteReader
            If darDoc.HasRows = True Then
                If darDoc.Read = True Then
                    Try
                        ' Column 14 is the entry key that Leer_Iva uses, and column 7 is the
                        ' document amount. Both are read by position from whatever strDoc selects.
                        strPolX = darDoc.GetString(14).Trim
                    Catch ex As Exception
                        strPolX = ""
                    End Try
                    Try
                        decImpX = darDoc.GetDecimal(7)
                    Catch ex As Exception
                        decImpX = 0
                    End Try

                    bolExisteDoc = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdDoc.Dispose()
            dapDoc.Dispose()
            If darDoc IsNot Nothing Then darDoc.Close()
            cnnBDCxpDoc.Close()
            cnnBDCxpDoc.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' When bolNuevoCdx is True this appends a row to davCdx2. Otherwise it overwrites the row at
    ''' grdCdx2's current row index, using that index as a position in davCdx2. Both paths write
    ''' strCta, strNom, strCon, decDeb, decHab and strRef, so all of them must be set before each
    ''' call.
    ''' </summary>
    Private Sub Registra_EnGrid2()
        If bolNuevoCdx = True Then
            Try
                With davCdx2.AddNew
                    .BeginEdit()
                    .Item("aCta") = strCta.Trim
                    .Item("aNom") = strNom.Trim
                    .Item("aDes") = strCon.Trim
                    .Item("aDeb") = decDeb
                    .Item("aHab") = decHab
                    .Item("aRef") = strRef.Trim
                    .EndEdit()
                End With
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
        Else
            Try
                With davCdx2
                    .Item(grdCdx2.CurrentRowIndex()).Item("aCta") = strCta.Trim
                    .Item(grdCdx2.CurrentRowIndex()).Item("aNom") = strNom.Trim
                    .Item(grdCdx2.CurrentRowIndex()).Item("aDes") = strCon.Trim
                    .Item(grdCdx2.CurrentRowIndex()).Item("aDeb") = decDeb
                    .Item(grdCdx2.CurrentRowIndex()).Item("aHab") = decHab
                    .Item(grdCdx2.CurrentRowIndex()).Item("aRef") = strRef.Trim
                End With
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
        End If
        ' Resetting the flag to True means an overwrite applies to one call only. The next call
        ' appends unless the flag is cleared again.
        bolNuevoCdx = True
    End Sub

    ''' <summary>
    ''' strTipMov must be set first. Null columns fall back to the text "0". When no type matches,
    ''' every output keeps its value from the previous call and bolExisteTip stays False.
    ''' </summary>
    Private Sub Leer_Tip()
        Try
            '///////////////////////////////////////////////////////////////
            '// Leer los datos del Estado
            bolExisteTip = False
            cnnBDCxpTip.ConnectionString = modstrcnnBDCxp
            cnnBDCxpTip.Open()

            strTip = "SELECT * FROM CxpTip WHERE CxpTip_Tip = " + PreparaStr(strTipMov)

            cmdTip = New SqlClient.SqlCommand(strTip, cnnBDCxpTip)
            dapTip.SelectCommand = New SqlClient.SqlCommand(strTip, cnnBDCxpTip)
            darTip = cmdTip.ExecuteReader
            If darTip.HasRows = True Then
                If darTip.Read = True Then
                    Try
                        strNatu = darTip.GetString(2).Trim
                    Catch ex As Exception
                        strNatu = "0"
                    End Try
                    Try
                        strCtaContabTip = darTip.GetString(6).Trim
                    Catch ex As Exception
                        strCtaContabTip = "0"
                    End Try
                    Try
                        strNomCtaContabTip = darTip.GetString(7).Trim
                    Catch ex As Exception
                        strNomCtaContabTip = "0"
                    End Try
                    Try
                        strCtaCompTip = darTip.GetString(8).Trim
                    Catch ex As Exception
                        strCtaCompTip = "0"
                    End Try
                    Try
                        strNomCtaCompTip = darTip.GetString(9).Trim
                    Catch ex As Exception
                        strNomCtaCompTip = "0"
                    End Try
                    bolExisteTip = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdTip.Dispose()
            dapTip.Dispose()
            If darTip IsNot Nothing Then darTip.Close()
            cnnBDCxpTip.Close()
            cnnBDCxpTip.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' strNatu is both the lookup key and the result. After a match it holds column 1 of CxpNat, so
    ''' a second call looks up that new value.
    ''' </summary>
    Private Sub Leer_Nat()
        Try
            '///////////////////////////////////////////////////////////////
            '// Leer los datos del Estado
            bolExisteNat = False
            cnnBDCxpNat.ConnectionString = modstrcnnBDCxp
            cnnBDCxpNat.Open()

            strNat = "SELECT * FROM CxpNat WHERE CxpNat_Nat = " + PreparaStr(strNatu)

            cmdNat = New SqlClient.SqlCommand(strNat, cnnBDCxpNat)
            dapNat.SelectCommand = New SqlClient.SqlCommand(strNat, cnnBDCxpNat)
            darNat = cmdNat.ExecuteReader
            If darNat.HasRows = True Then
                If darNat.Read = True Then
                    Try
                        strNatu = darNat.GetString(1).Trim
                    Catch ex As Exception
                        strNatu = ""
                    End Try
                    bolExisteNat = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdNat.Dispose()
            dapNat.Dispose()
            If darNat IsNot Nothing Then darNat.Close()
            cnnBDCxpNat.Close()
            cnnBDCxpNat.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' strBanco must be set first. The outputs are not cleared beforehand, so when no bank matches
    ''' they keep the previous bank's values and bolExisteBan stays False.
    ''' </summary>
    Private Sub Leer_Banco()
        Try
            '///////////////////////////////////////////////////////////////
            '// Leer los datos del banco
            bolExisteBan = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()

            strBan = "SELECT * FROM ChpBan WHERE ChpBan_Num = " + PreparaStr(strBanco)

            cmdBan = New SqlClient.SqlCommand(strBan, cnnBDCnt)
            dapBan.SelectCommand = New SqlClient.SqlCommand(strBan, cnnBDCnt)
            darBan = cmdBan.ExecuteReader
            If darBan.HasRows = True Then
                If darBan.Read = True Then
                    Try
                        strNombreBanco = darBan.GetString(1).Trim
                    Catch ex As Exception
                        strNombreBanco = ""
                    End Try
                    Try
                        strCuentaBanco = darBan.GetString(3).Trim
                    Catch ex As Exception
                        strCuentaBanco = ""
                    End Try
                    Try
                        ' Column 4 is the ledger account that Crear_PolizaContab credits with the
                        ' document total. Columns 1 and 3 give the name and account number shown
                        ' on that line.
                        strCtaContab = darBan.GetString(4).Trim
                    Catch ex As Exception
                        strCtaContab = ""
                    End Try
                    bolExisteBan = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdBan.Dispose()
            dapBan.Dispose()
            If darBan IsNot Nothing Then darBan.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

#End Region


End Class
End Namespace
