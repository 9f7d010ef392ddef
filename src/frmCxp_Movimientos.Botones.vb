' Handles the toolbar and menu actions of a movement-entry form: saving a movement after
' operating-month, budget and balance checks, printing it after a save, prorating an amount,
' starting a transfer, clearing the entry and choosing a retention account. The form's behaviour
' is switched by single characters of modVecCxp, read with Mid at fixed 1-based positions, where
' "1" turns a feature on. Saving compares against strMesOpe, which Leer_PrmOpe fills. Each budget
' check runs its debit sum, then Leer_Presupuestado, then Calcular_decIvaGto, and compares the
' results. Leer_Presupuestado hands its open reader darCuenta to Asignar_decAdiMes, which picks a
' column from the month in modMesOpe.
Imports System.Data.SqlClient

Namespace TelveNix
Partial Public Class frmCxp_Movimientos
    Inherits System.Windows.Forms.Form

    'Prorrateo
    'Presupuesto

    Private Sub Leer_PrmOpe()

        ' Default operating month, padded to two digits (3 gives "03", 11 gives "11"); it is kept
        ' when no parameter row is found or the query fails.
        strMesOpe = StrDup(2 - (Len(Today.Month.ToString.Trim)), "0") & Today.Month.ToString.Trim

        Try
            ' Reports to other code whether the parameter row was found; it stays False on any
            ' failure.
            bolExisteRegistro = False

            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            strPrm = "SELECT * FROM OpePrm " & _
                   "WHERE OpePrm_Cve = " & PreparaStr("0001")

            cmdOpe = New SqlCommand(strPrm, cnnBDOpe)
            dapOpe.SelectCommand = New SqlCommand(strPrm, cnnBDOpe)
            darOpe = cmdOpe.ExecuteReader

            If darOpe.HasRows = True Then

                If darOpe.Read() Then
                    Try
                        ' Column 7 holds the operating month and is padded like the default. A
                        ' null column, or a value over two characters (StrDup then gets a negative
                        ' count), throws, and the catch clears strMesOpe instead of keeping
                        ' today's month.
                        strMesOpe = CType(darOpe.GetString(7), String).Trim
                        strMesOpe = StrDup(2 - (Len(strMesOpe)), "0") & strMesOpe.Trim
                    Catch ex As Exception
                        strMesOpe = ""
                    End Try
                    bolExisteRegistro = True
                End If
            End If

        Catch ex As Exception
            ' Connection or query errors are only shown; strMesOpe then keeps today's month.
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs on every path, so the reader, commands and connection are released whether or
            ' not a row was read.
            cmdOpe.Dispose()
            dapOpe.Dispose()
            If darOpe IsNot Nothing Then darOpe.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Loads the budget of expense account mCtaGto: monthly amounts into decMes(1..12), the yearly
    ''' amount into decPreAnual, and the extra amounts from CntCatAdi into decAdiMes and decAdiAnu.
    ''' One connection serves both lookups; it is opened outside the Try blocks, so a failed Open
    ''' goes up to the caller.
    ''' </summary>
    Private Sub Leer_Presupuestado()
        cnnBDCnt.ConnectionString = modstrcnnBDCnt
        cnnBDCnt.Open()

        Try
            ' Zeroed first, so that an account with no CntCat row has no budget instead of the
            ' previous lookup's.
            ReDim decMes(12)
            decPreAnual = 0
            bolExisteCnt = False

            strCuenta = "SELECT * FROM CntCat " & _
                        "WHERE CntCat_Clave = " & PreparaStr(mCtaGto)

            cmdCuenta = New SqlCommand(strCuenta, cnnBDCnt)
            dapCuenta.SelectCommand = New SqlCommand(strCuenta, cnnBDCnt)
            darCuenta = cmdCuenta.ExecuteReader

            If darCuenta.HasRows = True Then

                If darCuenta.Read() Then
                    Try
                        ' Month 1 comes from column 5, months 2 to 12 from columns 15 to 25, and
                        ' the yearly amount from column 6. A null column makes GetDecimal throw,
                        ' so that month counts as zero. Index 0 of decMes stays unused.
                        decMes(1) = darCuenta.GetDecimal(5)
                    Catch ex As Exception
                        decMes(1) = 0
                    End Try
                    Try
                        decMes(2) = darCuenta.GetDecimal(15)
                    Catch ex As Exception
                        decMes(2) = 0
                    End Try
                    Try
                        decMes(3) = darCuenta.GetDecimal(16)
                    Catch ex As Exception
                        decMes(3) = 0
                    End Try
                    Try
                        decMes(4) = darCuenta.GetDecimal(17)
                    Catch ex As Exception
                        decMes(4) = 0
                    End Try
                    Try
                        decMes(5) = darCuenta.GetDecimal(18)
                    Catch ex As Exception
                        decMes(5) = 0
                    End Try
                    Try
                        decMes(6) = darCuenta.GetDecimal(19)
                    Catch ex As Exception
                        decMes(6) = 0
                    End Try
                    Try
                        decMes(7) = darCuenta.GetDecimal(20)
                    Catch ex As Exception
                        decMes(7) = 0
                    End Try
                    Try
                        decMes(8) = darCuenta.GetDecimal(21)
                    Catch ex As Exception
                        decMes(8) = 0
                    End Try
                    Try
                        decMes(9) = darCuenta.GetDecimal(22)
                    Catch ex As Exception
                        decMes(9) = 0
                    End Try
                    Try
                        decMes(10) = darCuenta.GetDecimal(23)
                    Catch ex As Exception
                        decMes(10) = 0
                    End Try
                    Try
                        decMes(11) = darCuenta.GetDecimal(24)
                    Catch ex As Exception
                        decMes(11) = 0
                    End Try
                    Try
                        decMes(12) = darCuenta.GetDecimal(25)
                    Catch ex As Exception
                        decMes(12) = 0
                    End Try
                    Try
                        decPreAnual = darCuenta.GetDecimal(6)
                    Catch ex As Exception
                        decPreAnual = 0
                    End Try

                    bolExisteCnt = True
                End If
            End If
        Catch ex As Exception
            ' An error here is shown, and the CntCatAdi lookup below still runs on the same
            ' connection.
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdCuenta.Dispose()
            dapCuenta.Dispose()
            If darCuenta IsNot Nothing Then darCuenta.Close()
        End Try


        Try
            ' Reset so that an account with no CntCatAdi row adds nothing to the monthly or yearly
            ' budget.
            decAdiMes = 0
            decAdiAnu = 0

            ' Reset again, so after the method returns bolExisteCnt reflects only whether a
            ' CntCatAdi row exists.
            bolExisteCnt = False

            strCuenta = "SELECT * FROM CntCatAdi " & _
                        "WHERE CntCatAdi_Cta = " & PreparaStr(mCtaGto)

            cmdCuenta = New SqlCommand(strCuenta, cnnBDCnt)
            dapCuenta.SelectCommand = New SqlCommand(strCuenta, cnnBDCnt)
            darCuenta = cmdCuenta.ExecuteReader

            If darCuenta.HasRows = True Then

                If darCuenta.Read() Then
                    ' Must run here, while darCuenta is positioned on the row that was just read.
                    Asignar_decAdiMes()

                    bolExisteCnt = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdCuenta.Dispose()
            dapCuenta.Dispose()
            If darCuenta IsNot Nothing Then darCuenta.Close()
        End Try

        ' Closed only after both lookups, since they share the connection.
        cnnBDCnt.Close()
        cnnBDCnt.Dispose()

    End Sub

    ''' <summary>
    ''' Picks this month's extra budget from the CntCatAdi row: Val("03") is 3, so column 3 is read.
    ''' Columns 1 to 12 are months and 13 is the year. A month outside 1 to 12 leaves decAdiMes at
    ''' the zero set by Leer_Presupuestado. It requires darCuenta to be on a read row.
    ''' </summary>
    Private Sub Asignar_decAdiMes()

        Select Case Val(modMesOpe)
            Case 1
                Try
                    decAdiMes = darCuenta.GetDecimal(1)
                Catch ex As Exception
                    decAdiMes = 0
                End Try
            Case 2
                Try
                    decAdiMes = darCuenta.GetDecimal(2)
                Catch ex As Exception
                    decAdiMes = 0
                End Try
            Case 3
                Try
                    decAdiMes = darCuenta.GetDecimal(3)
                Catch ex As Exception
                    decAdiMes = 0
                End Try
            Case 4
                Try
                    decAdiMes = darCuenta.GetDecimal(4)
                Catch ex As Exception
                    decAdiMes = 0
                End Try
            Case 5
                Try
                    decAdiMes = darCuenta.GetDecimal(5)
                Catch ex As Exception
                    decAdiMes = 0
                End Try
            Case 6
                Try
                    decAdiMes = darCuenta.GetDecimal(6)
                Catch ex As Exception
                    decAdiMes = 0
                End Try
            Case 7
                Try
                    decAdiMes = darCuenta.GetDecimal(7)
                Catch ex As Exception
                    decAdiMes = 0
                End Try
            Case 8
                Try
                    decAdiMes = darCuenta.GetDecimal(8)
                Catch ex As Exception
                    decAdiMes = 0
                End Try
            Case 9
                Try
                    decAdiMes = darCuenta.GetDecimal(9)
                Catch ex As Exception
                    decAdiMes = 0
                End Try
            Case 10
                Try
                    decAdiMes = darCuenta.GetDecimal(10)
                Catch ex As Exception
                    decAdiMes = 0
                End Try
            Case 11
                Try
                    decAdiMes = darCuenta.GetDecimal(11)
                Catch ex As Exception
                    decAdiMes = 0
                End Try
            Case 12
                Try
                    decAdiMes = darCuenta.GetDecimal(12)
                Catch ex As Exception
                    decAdiMes = 0
                End Try
        End Select
        Try
            ' The yearly extra is read whatever the month; a null column gives zero.
            decAdiAnu = darCuenta.GetDecimal(13)
        Catch ex As Exception
            decAdiAnu = 0
        End Try
    End Sub

    ''' <summary>
    ''' Prorates the amount net of VAT through the prorate screen, then builds the accounting
    ''' voucher if that screen returns 1.
    ''' </summary>
    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click

        Dim frmPro As frmCxp_Prorrateo

        Try
            ' Text that does not convert (blank or non-numeric) gives zero and ends at the amount
            ' error below.
            mdecImpTot = txtImp.Text
        Catch ex As Exception
            mdecImpTot = 0
        End Try

        ' Position 21 chooses the VAT rate: the one typed in txtIva, or the general modPiva. With
        ' 116.00 at 16, 116 / 1.16 gives 100.00.
        If Mid(modVecCxp, 21, 1) = "1" Then
            Try
                decPivaX = txtIva.Text
            Catch ex As Exception
                decPivaX = 0
            End Try
            Try
                mdecImpTot = mdecImpTot / (1 + (decPivaX / 100))
            Catch ex As Exception
                mdecImpTot = 0
            End Try
        Else
            Try
                mdecImpTot = mdecImpTot / (1 + (modPiva / 100))
            Catch ex As Exception
                mdecImpTot = 0
            End Try

        End If
        ' The net amount is rounded to cents. Any conversion or arithmetic failure above has
        ' already turned it into zero.
        mdecImpTot = Math.Round(mdecImpTot, 2)
        ErrorProv.SetError(txtImp, "")

        ' A zero net amount flags txtImp and never opens the prorate screen.
        If mdecImpTot = 0 Then
            Beep()
            ErrorProv.SetError(txtImp, "Debe indicar un importe")
            Exit Sub
        End If

        ' bolPro is set before the modal prorate screen opens.
        bolPro = True
        frmPro = New frmCxp_Prorrateo
        frmPro.ShowDialog()
        frmPro.Dispose()
        ' mRes is read after the modal screen closes. The voucher is built only when there are
        ' detail rows in davCdx2, staCnx is "1" and the accounts validate.
        Select Case mRes
            Case 1
                If davCdx2.Count > 0 Then
                    If staCnx = "1" Then
                        If ValidaCtaContab() = True Then
                            Crear_PolizaContab()
                        End If
                    End If
                End If
        End Select
    End Sub

    Private Sub Verificar_Prorrateo()
        ' Position 28 shows or hides the sixth item (index 5) of the cmnuAlm context menu.
        If Mid(modVecCxp, 28, 1) = "1" Then
            cmnuAlm.MenuItems(5).Visible = True
        Else
            cmnuAlm.MenuItems(5).Visible = False
        End If
    End Sub

    Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        ' The checks run in order: operating month, monthly budget, yearly budget, voucher
        ' balance, then the detail validation. Any failure exits before Grabar_Registro, leaving
        ' bolStaImp as the caller set it.
        Cursor.Current = Cursors.WaitCursor
        'Presupuesto
        If txtAlm.Text = strAlmGto Then
            ' The month check applies only when strNatu is "1". Otherwise modMesOpe is not
            ' recomputed here and keeps its earlier value.
            If strNatu = "1" Then
                ' A date in March gives "03", which must equal strMesOpe from the parameter row.
                modMesOpe = StrDup(2 - (Len(dtpFec.Value.Month.ToString.Trim)), "0") & dtpFec.Value.Month.ToString.Trim
                If Not strMesOpe = modMesOpe Then
                    Beep()
                    MessageBox.Show("Sólo puede registrar movimientos del mes " & modMesOpe & Chr(13), "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
            End If
            'Gasto Mensual
            If Mid(modVecCxp, 29, 1) = "1" Then
                'Leer del dAtaframe lo que lleva ejercido en el mes
                intMes = Val(modMesOpe)
                ' strMes is padded the same way, so it can be compared with characters 3 and 4 of
                ' the entry key.
                strMes = StrDup(2 - (Len(intMes.ToString)), "0") & intMes.ToString
                'Leer ejercido
                cnnBDSum.ConnectionString = modstrcnnBDCnt
                cnnBDSum.Open()

                ' SUBSTRING is 1-based: keys starting with "PA" are left out, and characters 3 and
                ' 4 of the key must equal the month.
                strSum = "SELECT SUM(CntCdx_Deb) " & _
                         "FROM CntCdx " & _
                         "WHERE CntCdx_Cta = " & PreparaStr(mCtaGto) & _
                         " AND NOT SUBSTRING(CntCdx_Clave,1,2) = " & PreparaStr("PA") & _
                         " AND SUBSTRING(CntCdx_Clave,3,2) = " & PreparaStr(strMes)

                cmdSum = New SqlCommand(strSum, cnnBDSum)
                Try
                    ' With no matching rows SUM returns NULL. Converting it throws, so the amount
                    ' already spent counts as zero.
                    decEjercido = cmdSum.ExecuteScalar
                Catch ex As Exception
                    decEjercido = 0
                End Try

                cnnBDSum.Close()
                cnnBDSum.Dispose()

                Leer_Presupuestado()
                ' Leer_Presupuestado must run first, because it refills decMes and decAdiMes for
                ' mCtaGto and this month.
                decPreMes = decMes(intMes) + decAdiMes
                Calcular_decIvaGto()

                ' The VAT is left out of the test but not out of the excess shown. For example,
                ' spent 800, decGto 348, decIvaGto 48 and budget 1000 give 1100 > 1000, which is
                ' refused, and the message shows 148.
                If (decEjercido + decGto - decIvaGto) > decPreMes Then
                    decExedente = (decEjercido + decGto) - decPreMes
                    Beep()
                    MessageBox.Show("El importe de la cuenta de gasto " & Chr(13) & _
                                    mCtaGto & " " & modNomCta & Chr(13) & _
                                    "excede el presupuesto mensual en " & Format(decExedente, "#,##0.00").ToString & Chr(13), _
                                    "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                Else
                End If

            End If

            ' Position 24 checks against the yearly budget. The sum has no month filter, so debits
            ' of every month count, again leaving out "PA" keys.
            If Mid(modVecCxp, 24, 1) = "1" Then
                'Leer del dAtaframe lo que lleva ejercido en el mes
                'Leer ejercido
                cnnBDSum.ConnectionString = modstrcnnBDCnt
                cnnBDSum.Open()

                strSum = "SELECT SUM(CntCdx_Deb) " & _
                         "FROM CntCdx " & _
                         "WHERE CntCdx_Cta = " & PreparaStr(mCtaGto) & _
                         " AND NOT SUBSTRING(CntCdx_Clave,1,2) = " & PreparaStr("PA")

                cmdSum = New SqlCommand(strSum, cnnBDSum)
                Try
                    decEjercido = cmdSum.ExecuteScalar
                Catch ex As Exception
                    decEjercido = 0
                End Try
                cnnBDSum.Close()
                cnnBDSum.Dispose()

                Leer_Presupuestado()
                ' The yearly budget is the CntCatAdi yearly extra plus the CntCat yearly amount.
                decPreTotal = decAdiAnu + decPreAnual
                Calcular_decIvaGto()

                ' Same test as the monthly one, against the yearly total.
                If (decEjercido + decGto - decIvaGto) > decPreTotal Then
                    decExedente = (decEjercido + decGto) - decPreTotal
                    Beep()
                    MessageBox.Show("El importe de la cuenta de gasto " & Chr(13) & _
                                    mCtaGto & " " & modNomCta & Chr(13) & _
                                    "excede el presupuesto mensual en " & Format(decExedente, "#,##0.00").ToString & Chr(13), _
                                    "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                Else
                End If
            End If
        End If

        'Separar
        If modStaCnx = "1" Then
            ' si está descuadrada no permitir  registro
            If CDec(lblDebe.Text) <> CDec(lblHaber.Text) Then
                ' Debit and credit totals must match before saving. Both labels must hold text
                ' that CDec can convert.
                ErrorProv.SetError(lblDebe, "La póliza está descuadrada.")
                MessageBox.Show("La póliza está descuadrada." & Chr(13) & _
                           "No se permite registrar.", _
                           "Proceso no autorizado...", _
                           MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
        End If
        'Grabar ----------------------------------------------------------------------------------
        If davCdx2.Count > 0 Then
            ' Detail validation runs only when there are detail rows and modStaCnx is "1".
            If modStaCnx = "1" Then
                If Not Validar_Info() Then Exit Sub
            End If
        End If
        If davCdx2.Count > 0 Then
            ' Runs before Grabar_Registro, and only when there are detail rows.
            Actualizar_Uuid()
        End If
        Grabar_Registro()
        ' bolStaImp stays True when Grabar_Registro stopped at a check: the entry stays on screen.
        If Not bolStaImp Then Finalizar_registro()
        '-----------------------------------------------------------------------------------------
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Saves the movement as Guardar does and, once saved, prints it as frmCxp_MovimientosMult
    ''' prints its own: report 15 of the vwCdx rows of its voucher, or of its supplier and document
    ''' when no voucher was posted.
    ''' </summary>
    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        ' Read before the save runs, so the query and the log use what was on screen when the
        ' button was pressed.
        Dim strPrvImp As String = txtPrv.Text.Trim
        Dim strDocImp As String = txtDoc.Text.Trim
        ' Set before calling the save. If it is still True afterwards, the save stopped at a check
        ' and nothing is printed.
        bolStaImp = True
        GuardarToolStripButton_Click(sender, e)
        If bolStaImp Then Exit Sub
        Dim dasImp As New DataSet
        Try
            cnnBDCxp.ConnectionString = modstrcnnBDCxp
            cnnBDCxp.Open()
            ' strClavePol chooses the filter. All three parameters are added each time, and only
            ' those named in the chosen text take part.
            strCdx = "SELECT * FROM vwCdx WHERE " & If(strClavePol = "", "aPrv = @Prv AND aDoc = @Doc", "aPol = @Pol") & " ORDER BY aDoc, aNat, aFec"
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDCxp)
            dapCdx.SelectCommand.Parameters.AddWithValue("@Prv", strPrvImp)
            dapCdx.SelectCommand.Parameters.AddWithValue("@Doc", strDocImp)
            dapCdx.SelectCommand.Parameters.AddWithValue("@Pol", strClavePol)
            dapCdx.Fill(dasImp, "tabImp")
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
            ' A query failure is shown and nothing is printed, although the movement is already
            ' saved.
            Exit Sub
        Finally
            dapCdx.Dispose()
            cnnBDCxp.Close()
            cnnBDCxp.Dispose()
        End Try
        modFiltros = "MOVIMIENTO " & strDocImp & " " & strClavePol
        modRep = 15
        ' The report screen reads modRep, modFiltros and modDataView, so all three are set before
        ' it opens.
        modDataView = dasImp.Tables("tabImp").DefaultView
        Dim f As New frmCxp_ImpReportes
        f.ShowDialog()
        f.Dispose()
        ' Logs the printed report as type "R" with its document, supplier and voucher.
        Module1.strTipo = "R"
        strActividad = "Reporte: Movimiento " & strDocImp & ", " & strPrvImp & ", " & strClavePol
        Registra_seguridad()
        txtPrv.Focus()
    End Sub

    ''' <summary>
    ''' Transferir, as its tooltip says: last year's documents and movements into this year's
    ''' database, through the year-transfer screen (also in the main menu).
    ''' </summary>
    Private Sub TransferirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TransferirToolStripButton.Click
        Dim frmTrf As New frmCxp_TrfMovs
        ' Modal: focus returns to the supplier box only after the transfer screen closes.
        frmTrf.ShowDialog()
        txtPrv.Focus()
    End Sub

    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        ' Clears the entry for a new movement. Multiple payment is switched off and locked, and
        ' Nuevo stays disabled until it is enabled again.
        Inicializar_Campos()
        chkPagMul.Checked = False
        chkPagMul.Enabled = False
        NuevoToolStripButton.Enabled = False
        txtPrv.Enabled = True
        txtPrv.Focus()
    End Sub

    Private Sub btnIsr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIsr.Click
        Dim frmCon1 As frmCxp_ConsultarDep
        Dim frmCon2 As frmCxp_ConsultarLoc
        Dim frm As frmCxp_CatCtaDesMay
        Dim frm2 As frmCxp_CatCtaDesMay2

        ' With position 22 on, a cost centre is chosen first and then the account. Position 26
        ' picks both screens: department screens with mStaGto and mGto at 0, or location screens
        ' with them at 1.
        If Mid(modVecCxp, 22, 1) = "1" Then
            If Mid(modVecCxp, 26, 1) = "1" Then
                mStaGto = 0
                mGto = 0
                frmCon1 = New frmCxp_ConsultarDep
                frmCon1.ShowDialog()
            Else
                mStaGto = 1
                mGto = 1
                frmCon2 = New frmCxp_ConsultarLoc
                frmCon2.ShowDialog()
            End If
            ' No cost centre chosen: the account screen is skipped and the retention account stays
            ' unchanged.
            If modClaveCec = "" Then
                Exit Sub
            End If

            If Mid(modVecCxp, 26, 1) = "1" Then
                mStaGto = 0
                mGto = 0
                frm = New frmCxp_CatCtaDesMay
                frm.ShowDialog()
            Else
                mStaGto = 1
                mGto = 1
                frm2 = New frmCxp_CatCtaDesMay2
                frm2.ShowDialog()
            End If
        Else
            ' Without position 22 only the account screen opens, and any error it raises is
            ' ignored.
            Try
                'Consultar
                If Mid(modVecCxp, 26, 1) = "1" Then
                    mStaGto = 0
                    mGto = 0
                    frm = New frmCxp_CatCtaDesMay
                    frm.ShowDialog()
                Else
                    mStaGto = 1
                    mGto = 1
                    frm2 = New frmCxp_CatCtaDesMay2
                    frm2.ShowDialog()
                End If
            Catch ex As Exception
            End Try
        End If
        ' Takes whatever modClaveCnt and modNomCta hold after the account screen closes.
        mCtaIsrRet = modClaveCnt
        mNomCtaIsrRet = modNomCta
    End Sub

End Class
End Namespace
