' Splits the amount in mdecImpTot among expense accounts. The user types an amount, picks a
' department or locality and then an expense account in dialogs. Each amount is checked against
' the remaining balance and, when flags in modVecCxp ask for it, against the account's monthly or
' annual budget from the accounting database. It is then added as a row to the in-memory view
' davCdx shown in grdCdx. Double-clicking a row removes it and gives its amount back. Save turns
' on only when the rows add up to the total exactly; it passes the view out through mDavCdx and
' sets mRes to 1.
#Region "Imports"

Imports System.Data.SqlClient
Imports System.Convert
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

#End Region

Namespace TelveNix
Public Class frmCxp_Prorrateo

#Region "Declaraciones"

    'Conexion con la base de datos

    Private cnnBDCxp As New System.Data.SqlClient.SqlConnection
    ''' <summary>
    ''' Each connection is closed and disposed after every use, so each use sets its
    ''' ConnectionString again before Open. cnnBDSum serves the expense sums, cnnBDCdx the grid
    ''' schema and Actualiza_datos, and cnnBDCnt the budget catalog.
    ''' </summary>
    Private cnnBDCdx As New System.Data.SqlClient.SqlConnection
    Private cnnBDSum As New System.Data.SqlClient.SqlConnection
    Private cnnBDCnt As New System.Data.SqlClient.SqlConnection

    'PDV

    Private dapPdv As New System.Data.SqlClient.SqlDataAdapter
    Private cmdPdv As New System.Data.SqlClient.SqlCommand
    Private darPdv As System.Data.SqlClient.SqlDataReader
    Private dasPdv As New System.Data.DataSet
    Private davPdv As New System.Data.DataView
    Private datPdv As New System.Data.DataTable
    Private strPdv As String

    'SUMAS
    Private cmdSum As New System.Data.SqlClient.SqlCommand
    Private strSum As String

    'Cdx
    Private dapCdx As New System.Data.SqlClient.SqlDataAdapter
    Private cmdCdx As New System.Data.SqlClient.SqlCommand
    Private darCdx As System.Data.SqlClient.SqlDataReader
    Private dasCdx As New System.Data.DataSet
    Private davCdx As New System.Data.DataView
    Private datCdx As New System.Data.DataTable
    Private strCdx As String

    'Cuenta contable
    Private dapCuenta As New System.Data.SqlClient.SqlDataAdapter
    Private cmdCuenta As New System.Data.SqlClient.SqlCommand
    Private darCuenta As System.Data.SqlClient.SqlDataReader
    Private strCuenta As String

    ''' <summary>
    ''' SQL text that Actualiza_datos runs; callers must set it immediately before calling.
    ''' </summary>
    Private strDatos As String
    Private cmdDatos As New System.Data.SqlClient.SqlCommand
    ''' <summary>
    ''' Holds the MessageBox result in Proceso_Borrar and is compared with vbYes.
    ''' </summary>
    Private Respuesta As Object

    ''' <summary>
    ''' Set by Leer_Dep and read by Proceso_grabar to choose between UPDATE and INSERT; bolExisteCnt
    ''' reports whether the last budget lookup found a row.
    ''' </summary>
    Dim bolExiste As Boolean
    Dim bolExisteCnt As Boolean
    ''' <summary>
    ''' Shared loop counter used by the annual budget sum and by Calcular_decImpReg.
    ''' </summary>
    Private intI As Integer
    Private intK As Integer
    Private intSum As Integer
    Private strCveBtn As String
    Private strPanX As String
    Private strCdxX As String
    Private strBtnX As String
    Private strPluX As String
    Private strImgX As String
    Private strTxtX As String
    Private strMsg As String

    Dim strDes As String
    Private strCta As String
    Private strNom As String
    Private strMes As String
    Private strCtaGto As String
    Private strNomCtaGto As String
    Private intNegBlaX As Integer
    Private intNorNegX As Integer
    Private intTamLetX As Integer
    Private intCRI As Integer
    Private intDep As Integer
    Private intMes As Integer
    ''' <summary>
    ''' True until the Load handler finishes.
    ''' </summary>
    Private bLoad As Boolean = True

    ''' <summary>
    ''' decImp is the amount being entered and decGto its copy used by the budget checks. decImpReg
    ''' is the sum of rows in the grid, and decImpPorReg is mdecImpTot minus that sum.
    ''' </summary>
    Dim decImp As Decimal
    Dim decGto As Decimal
    Dim decImpReg As Decimal
    Dim decImpPorReg As Decimal
    Dim decEjercido As Decimal
    Dim decPreTotal As Decimal
    Dim decPreAnual As Decimal
    Dim decPreAdicional As Decimal
    Dim decIvaGto As Decimal
    Dim decExedente As Decimal
    Dim decPreMes As Decimal
    Dim decPorIva As Decimal
    Dim decNeto As Decimal
    Dim decAdiMes As Decimal
    Dim decAdiAnu As Decimal

    ''' <summary>
    ''' Indices 0 to 12; months use 1 to 12 so intMes can index directly, and index 0 stays 0.
    ''' </summary>
    Dim decMes(12) As Decimal

#End Region

    ''' <summary>
    ''' The order matters. Exhibe_grid builds the empty view before Exhibir_Saldos shows the
    ''' balances. Save is then forced off, so even a zero total starts with Save disabled until a
    ''' row is added or deleted.
    ''' </summary>
    Private Sub frmCxp_Prorrateo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Inicializar_Campos()
        Exhibe_grid()

        decImpReg = 0

        Exhibir_Saldos()

        GuardarToolStripButton.Enabled = False
        bLoad = False

        ' Default result, so closing the window any other way reports that nothing was
        ' distributed.
        mRes = 0

        'redimensionar el form
        Dim res As New claseResizeForm
        res.ResizeForm(Me, mWidht, mHeight)
        mGrd = grdCdx
        res.ResizeGrid()
        Me.CenterToScreen()

        'Colocar logo y el ícono
        Dim ClsLogo As New claseLogoSierra
        ClsLogo.clase_ExhibeLogo()
        ' Logo and icon failures are ignored so the form still opens without them.
        Try
            Me.PicLogo.Image = ClsLogo.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = ClsLogo.clase_icon
        Catch ex As Exception
        End Try

        txtImp.Focus()
    End Sub

    ''' <summary>
    ''' Enter or Down arrow runs the whole flow. It validates the amount, checks the balance, picks
    ''' the department or locality and the account, and runs the optional budget checks. Only then
    ''' does it add the row. Any early Exit Sub leaves the text in the box and adds nothing.
    ''' </summary>
    Private Sub txtImp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtImp.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' Val returns 0 for empty or non-numeric text, so a blank box stops here; the real
            ' value comes from the conversion below.
            If Val(txtImp.Text) = 0 Then
                Beep()
                ErrorProv.SetError(txtImp, "Debe ser diferente de cero")
                txtImp.Focus()
                Exit Sub
            End If

            Try
                ' Implicit String-to-Decimal conversion using the current culture; text it cannot
                ' parse lands in the Catch.
                decImp = txtImp.Text
            Catch ex As Exception
                decImp = 0
                Beep()
                ErrorProv.SetError(txtImp, "Importe no valido")
                txtImp.Focus()
                Exit Sub
            End Try
            decGto = decImp
            txtImp.Text = Format(decImp, "#,##0.00")

            ErrorProv.SetError(txtImp, "")

            'Verificar que el importe no sea mayor que el saldo por registrar
            If mdecImpTot - decImpReg - decImp < 0 Then
                Beep()
                ErrorProv.SetError(txtImp, "Excede el importe")
                Exit Sub
            Else
                ErrorProv.SetError(txtImp, "")
            End If

            Cursor.Current = Cursors.WaitCursor
            'Encontrar la clave del departamento
            If (Mid(modVecCxp, 26, 1) = "1") Then  'Pedir departamento
                mStaGto = 0
                mGto = 0
                Dim Frm As New frmCxp_ConsultarDep
                Frm.ShowDialog()
            Else                                    'Pedir localidad
                mGto = 1
                mStaGto = 1
                Dim Frm As New frmCxp_ConsultarLoc
                Frm.ShowDialog()
            End If
            Cursor.Current = Cursors.Default

            'Si no hubo una selección, terminar
            If modClaveCec = "" Then Exit Sub

            'Encontrar la cuenta de gasto
            Cursor.Current = Cursors.WaitCursor
            If (Mid(modVecCxp, 26, 1) = "1") Then  'Pedir cuenta de gasto de departamento
                mStaGto = 0
                mGto = 0
                Dim Frm As New frmCxp_CatCtaDesMay
                Frm.ShowDialog()
                Frm.Dispose()
                ' The chosen account comes back in modClaveCnt. Registra_EnGrid also stores
                ' modClaveCnt, so an empty account still runs the budget checks and is then
                ' rejected there.
                strCtaGto = modClaveCnt
                strNomCtaGto = modNomCta
            Else                                    'Pedir cuenta de gasto entre todas
                mGto = 1
                mStaGto = 1

                Dim Frm As New frmCxp_CatCtaDesMay2
                Frm.ShowDialog()
                Frm.Dispose()
                strCtaGto = modClaveCnt
                strNomCtaGto = modNomCta
            End If
            Cursor.Current = Cursors.Default

            'Verificar las restricciones en sistema de contabilidad por mes
            '     1 - Autorizar al departamento que exceda su limite de presupuesto por mes
            '     2 - Autorizar al departamento que exceda su limite de presupuesto anual

            If (Mid(modVecCxp, 29, 1) = "1") Then
                intMes = Val(modMesOpe)
                ' Zero-pads the month to two characters: 3 becomes "03" and 11 stays "11".
                strMes = StrDup(2 - Len(intMes.ToString), "0") + intMes.ToString
                'Verificar si la partida recibe presupuesto. Si se tiene presupuesto,
                'verificar si la suma de estos gastos mas el que va a pagar, no rebasa
                'el importe del presupuesto del mes de pago

                'Calcular el ejercido acumulado del mes de pago
                cnnBDSum.ConnectionString = modstrcnnBDCnt
                cnnBDSum.Open()

                'Encontrar la suma de los gastos para saber que se haya ejercido
                'hasta el mes en que se aprobaran gastos solo del mes de pago
                strSum = "SELECT SUM(CntCdx_Deb) FROM CntCdx" & _
                            " WHERE CntCdx_Cta = " & PreparaStr(strCtaGto) & _
                            " AND NOT SUBSTRING(CntCdx_Clave,1,2) = " & PreparaStr("PA") & _
                            " AND SUBSTRING(CntCdx_Clave,3,2) = " & PreparaStr(strMes)

                cmdSum = New System.Data.SqlClient.SqlCommand(strSum, cnnBDSum)
                Try
                    'Encontrar la suma de los cargos para saber el ejercido
                    decEjercido = cmdSum.ExecuteScalar
                Catch ex As Exception
                    'Se considera que se ejerce iniciarmente a cero
                    decEjercido = 0
                End Try

                cnnBDSum.Close()
                cnnBDSum.Dispose()

                'Verificar si la cuenta de gasto tiene presupuesto mensual
                Leer_Presupuestado()
                ' decMes must already be filled by Leer_Presupuestado for strCtaGto, which is why
                ' it is called just before.
                decPreMes = decMes(intMes)

                'Revisar el iva por el gasto y obtener el neto
                Calcular_decIvaGto()

                ' Compares spent plus the net of this expense against the month's budget plus its
                ' monthly extension. Example: spent 8000, amount 1160 at 16% IVA with the IVA flag
                ' on gives net 1000. 9000 exceeds 8500, so the entry is refused. The reported
                ' excess uses decGto without removing IVA, so here it shows 660.
                If decEjercido + decGto - decIvaGto > decPreMes + decAdiMes Then
                    decExedente = decEjercido + decGto - (decPreMes + decAdiMes)
                    Beep()
                    MessageBox.Show("El importe de la cuenta de gasto " & vbCr & strCtaGto & " " & strNomCtaGto & vbCr & "excede el presupuesto mensual en " & Format(decExedente, "#,##0.00").ToString & vbCr, _
                                    "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
            End If

            'Verificar contra el presupuesto anual

            If (Mid(modVecCxp, 24, 1) = "1") Then
                cnnBDSum.ConnectionString = modstrcnnBDCnt
                cnnBDSum.Open()

                'Encontrar la suma de los gastos para saber que se haya ejercido
                strSum = "SELECT SUM(CntCdx_Deb) FROM CntCdx" & _
                            " WHERE CntCdx_Cta = " & PreparaStr(strCtaGto) & _
                            " AND NOT SUBSTRING(CntCdx_Clave,1,2) = " & PreparaStr("PA")
                cmdSum = New System.Data.SqlClient.SqlCommand(strSum, cnnBDSum)
                Try
                    'Encontrar la suma de los cargos para saber el ejercido
                    decEjercido = cmdSum.ExecuteScalar
                Catch ex As Exception
                    'Se considera que se ejerce inicialmente a cero
                    decEjercido = 0
                End Try

                cnnBDSum.Close()
                cnnBDSum.Dispose()

                'Verificar si la cuenta de gasto tiene presupuesto anual
                Leer_Presupuestado()

                'Sumar el presupuesto mensual
                decPreAdicional = 0
                ' Adds the twelve monthly budgets. Example: 1000 each month plus an annual figure
                ' of 5000 gives a decPreTotal of 17000.
                For intI = 1 To 12
                    decPreAdicional = decPreAdicional + decMes(intI)
                Next

                'Sumar el presupuesto anual mas el mensual
                decPreTotal = decPreAdicional + decPreAnual

                'Revisar el Iva y obtener el gasto neto
                Calcular_decIvaGto()

                ' Same test as the monthly one, but against decPreTotal plus the annual extension
                ' decAdiAnu read from CntCatAdi.
                If decEjercido + decGto - decIvaGto > decPreTotal + decAdiAnu Then
                    decExedente = decEjercido + decGto - (decPreTotal + decAdiAnu)
                    Beep()
                    MessageBox.Show("El importe de la cuenta de gasto " & vbCr & strCtaGto & " " & strNomCtaGto & vbCr & "excede el presupuesto anual en " & Format(decExedente, "#,##0.00").ToString & vbCr, _
                                    "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
            End If

            'Grabar a la tabla
            Registra_EnGrid()

            'Incrementar el importe registrado (only when Registra_EnGrid added the row)
            If modClaveCnt <> "" Then decImpReg = decImpReg + decImp
            ' Refreshes the labels; Save turns on once the remaining balance reaches exactly zero.
            Exhibir_Saldos()

            'Limpiar el texto del importe
            txtImp.Text = ""

            Beep()
            txtImp.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Selects the whole current row so the user sees which row a double-click would remove.
    ''' </summary>
    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.Click
        If grdCdx.CurrentRowIndex = -1 Then Exit Sub

        grdCdx.Select(grdCdx.CurrentRowIndex)
    End Sub

    ''' <summary>
    ''' Removes the clicked row and returns its amount to the balance. If aImp cannot be read,
    ''' decImp becomes 0: the row is still deleted but the registered sum does not change.
    ''' </summary>
    Private Sub grdCdx_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.DoubleClick
        If grdCdx.CurrentRowIndex = -1 Then Exit Sub
        grdCdx.Select(grdCdx.CurrentRowIndex)

        'Encontrar el importe seleccionado
        Try
            decImp = davCdx.Item(grdCdx.CurrentRowIndex).Item("aImp")
        Catch ex As Exception
            decImp = 0
        End Try
        decImpReg = decImpReg - decImp

        'Borrar el renglón
        Try
            davCdx.Delete(grdCdx.CurrentRowIndex)
        Catch ex As Exception
        End Try
        Exhibir_Saldos()
    End Sub

    ''' <summary>
    ''' Rebuilds decImpReg from scratch by adding aImp over the visible rows of the view, skipping
    ''' rows whose value cannot be read.
    ''' </summary>
    Private Sub Calcular_decImpReg()
        decImpReg = 0

        For intI = 0 To davCdx.Count - 1
            Try
                decImpReg = decImpReg + (davCdx.Item(intI).Item("aImp"))
            Catch ex As Exception
            End Try
        Next
    End Sub

    ''' <summary>
    ''' AddNew followed by EndEdit commits the new row to the table behind davCdx. modNomCta
    ''' supplies the name shown next to the account.
    ''' </summary>
    Private Sub Registra_EnGrid()
        If modClaveCnt <> "" Then
            ' Unbound while the row is added: Mono's DataGrid locks its current row for good when
            ' a row is added to the list it shows, and the double-click would remove another row.
            grdCdx.DataSource = Nothing
            Dim drw As DataRowView = davCdx.AddNew()
            drw.BeginEdit()
            drw("aCta") = modClaveCnt
            drw("aNom") = modNomCta
            drw("aImp") = decImp
            drw.EndEdit()
            grdCdx.DataSource = davCdx
        Else
            Beep()
            MessageBox.Show("No existe la cuenta contable", "No autorizado.", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    ''' <summary>
    ''' Enter, Tab and Esc are swallowed so they insert nothing, while KeyDown still sees Enter.
    ''' Otherwise only digits, control keys, "." and "-" get through; letters and "," are dropped.
    ''' </summary>
    Private Sub txtImp_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtImp.KeyPress
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub grdTab_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If grdCdx.CurrentRowIndex = -1 Then Exit Sub

        grdCdx.Select(grdCdx.CurrentRowIndex)
        txtImp.Text = davCdx.Item(grdCdx.CurrentRowIndex).Item("aCve").ToString.Trim
        txtImp.Enabled = False
        GuardarToolStripButton.Enabled = True
    End Sub

    ''' <summary>
    ''' Runs a constant SELECT only to get a table with the right columns. aCta and aNom come out as
    ''' text and aImp as Decimal, from the literals.
    ''' </summary>
    Private Sub Exhibe_grid()
        'Insert de renglón
        Try
            cnnBDCdx.ConnectionString = modstrcnnBDCxp
            cnnBDCdx.Open()

            strCdx = "SELECT '-' AS aCta, '-' AS aNom, 0.00 AS aImp"

            dapCdx.SelectCommand = New System.Data.SqlClient.SqlCommand(strCdx, cnnBDCdx)
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tabCdx")

            datCdx = dasCdx.Tables("tabCdx")

            If Not (dasCdx Is Nothing) Then
                davCdx = New DataView
                davCdx = dasCdx.Tables("tabCdx").DefaultView
                grdCdx.DataSource = davCdx
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDCdx.Close()
            cnnBDCdx.Dispose()
        End Try

        'Borrar primer renglón
        Try
            ' The filled row is Unchanged, so Delete marks it Deleted. The default view hides
            ' Deleted rows, so the grid starts with no visible rows while the row stays in the
            ' table.
            davCdx.Delete(0)
        Catch ex As Exception
        End Try

        ' Set only here, so it shows the count right after the placeholder is removed.
        lblReg.Text = davCdx.Count.ToString
    End Sub

    ''' <summary>
    ''' Looks up CxpDep by intDep and sets bolExiste when a row is read. The reader is closed in
    ''' Finally before the connection is closed.
    ''' </summary>
    Private Sub Leer_Dep()
        Try
            bolExiste = False

            cnnBDCxp.ConnectionString = modstrcnnBDCxp
            cnnBDCxp.Open()

            strPdv = "SELECT * FROM CxpDep" & _
                        " WHERE CxpDep_Cve = " & PreparaStr(intDep)

            cmdPdv = New System.Data.SqlClient.SqlCommand(strPdv, cnnBDCxp)
            dapPdv.SelectCommand = New System.Data.SqlClient.SqlCommand(strPdv, cnnBDCxp)

            darPdv = cmdPdv.ExecuteReader()
            If darPdv.HasRows Then
                If darPdv.Read Then
                    bolExiste = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdPdv.Dispose()
            dapPdv.Dispose()
            If darPdv IsNot Nothing Then darPdv.Close()
            cnnBDCxp.Close()
            cnnBDCxp.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Writes the department with UPDATE when bolExiste is True, otherwise with INSERT. It then
    ''' logs an audit entry of type "M" or "A". The statement actually run is the text put in
    ''' strDatos, on the connection Actualiza_datos opens.
    ''' </summary>
    Private Sub Proceso_grabar()
        Try
            Try
                'Grabar en la BD
                If bolExiste = True Then
                    strCdx = "UPDATE CxpDep SET " & _
                                "CxpDep_Des = " & PreparaStr(strDes) & _
                            " WHERE CxpDep_Cve = " & PreparaStr(intDep)

                    dapCdx.UpdateCommand = New System.Data.SqlClient.SqlCommand(strCdx, cnnBDCxp)

                    strDatos = strCdx

                    Actualiza_datos()

                    strMsg = ""
                    strTipo = "M"
                    strActividad = "Modificación departamento:  " & strMsg
                    Registra_seguridad()

                    Beep()
                Else
                    ' Set before the insert so a second save of the same key becomes an UPDATE.
                    bolExiste = True

                    strCdx = "INSERT INTO CxpDep VALUES (" & _
                                        PreparaStr(intDep) & "," & _
                                        PreparaStr(strDes) & ")"

                    dapCdx.InsertCommand = New System.Data.SqlClient.SqlCommand(strCdx, cnnBDCxp)

                    strDatos = strCdx

                    Actualiza_datos()

                    strMsg = ""
                    strTipo = "A"
                    strActividad = "Alta departamento:  " & strMsg
                    Registra_seguridad()

                    Beep()
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Finally
            dapCdx.Dispose()
        End Try

        Inicializar_Campos()
    End Sub

    ''' <summary>
    ''' After confirmation, deletes the department and then its CxpDepCta rows in two separate
    ''' Actualiza_datos calls. Each opens its own connection and shows its own error, so the second
    ''' delete and the audit entry still run if the first fails.
    ''' </summary>
    Private Sub Proceso_Borrar()
        Beep()

        Respuesta = MessageBox.Show("¿ Desea borrar el departamento " & txtImp.Text & " ?" & vbCr & _
                                    "Serán borrardas todas las cuentas contables asociadas" & vbCr & vbCr & _
                                    "Confirmar...", _
                                    "Borrar departamento...", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)

        ' MessageBox returns DialogResult.Yes, whose value equals vbYes; the dialog defaults to No
        ' through Button2.
        If Respuesta = vbYes Then
            strCdx = "DELETE CxpDep" & _
                        " WHERE CxpDep_Cve = " & PreparaStr(intDep)

            dapCdx.DeleteCommand = New System.Data.SqlClient.SqlCommand(strCdx, cnnBDCdx)

            strDatos = strCdx

            Actualiza_datos()

            strCdx = "DELETE CxpDepCta" & _
                        " WHERE CxpDepCta_Cve = " & PreparaStr(intDep)

            dapCdx.DeleteCommand = New System.Data.SqlClient.SqlCommand(strCdx, cnnBDCdx)

            strDatos = strCdx

            Actualiza_datos()

            strMsg = ""
            strTipo = "B"
            strActividad = "Borra departamento:  " & strMsg
            Registra_seguridad()

            Beep()
        End If

        Inicializar_Campos()
    End Sub

    ''' <summary>
    ''' Runs strDatos with ExecuteNonQuery on a fresh connection. Errors are shown and swallowed, so
    ''' the caller carries on as if it succeeded.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            cnnBDCdx.ConnectionString = modstrcnnBDCxp
            cnnBDCdx.Open()

            cmdDatos = New System.Data.SqlClient.SqlCommand(strDatos, cnnBDCdx)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDCdx.Close()
            cnnBDCdx.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Clears and re-enables the amount box, removes its error mark and turns Save off.
    ''' </summary>
    Private Sub Inicializar_Campos()
        txtImp.Text = ""
        txtImp.Enabled = True
        ErrorProv.SetError(txtImp, "")

        GuardarToolStripButton.Enabled = False
        txtImp.Focus()
    End Sub

    ''' <summary>
    ''' Builds a SQL literal. Blank or all-space text becomes unquoted NULL, and anything else is
    ''' trimmed, has its single quotes doubled and is wrapped in quotes. For example, "it's "
    ''' becomes 'it''s'. Integer arguments convert implicitly, so 5 becomes '5'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim & "'"
        End If
    End Function

    ''' <summary>
    ''' Copies the current user and the strTipo and strActividad set by the caller into claRegSeg,
    ''' then records the entry. strActividad is trimmed because strMsg is empty and would leave
    ''' trailing spaces.
    ''' </summary>
    Public Sub Registra_seguridad()
        claRegSeg.NumeroUsuario = modClaveUsuarioAcceso
        claRegSeg.NombreUsuario = modNombreUsuarioAcceso.Trim
        claRegSeg.Tipo = strTipo
        claRegSeg.Actividad = strActividad.Trim

        claRegSeg.Registra_Seguridad()
    End Sub

    ''' <summary>
    ''' Save depends on an exact match. With a total of 1000, 1000 registered enables it, while
    ''' 999.99 leaves it disabled.
    ''' </summary>
    Private Sub Exhibir_Saldos()
        lblTot.Text = Format(mdecImpTot, "#,##0.00").ToString
        lblTotReg.Text = Format(decImpReg, "#,##0.00").ToString
        decImpPorReg = mdecImpTot - decImpReg
        lblTotPorReg.Text = Format(decImpPorReg, "#,##0.00").ToString

        If decImpPorReg = 0 Then
            GuardarToolStripButton.Enabled = True
        Else
            GuardarToolStripButton.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Loads the budget for strCtaGto from CntCat by column position. Month 1 is ordinal 5, months
    ''' 2 to 12 are ordinals 15 to 25, and the annual figure is ordinal 6. Each read has its own
    ''' Try, so a NULL or non-decimal column counts as 0. A second query then reads the extensions
    ''' from CntCatAdi on the same connection.
    ''' </summary>
    Private Sub Leer_Presupuestado()

        Try
            ' Zeroed first, so that an account with no CntCat row has no budget instead of the
            ' previous lookup's.
            ReDim decMes(12)
            decPreAnual = 0
            bolExisteCnt = False

            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()

            strCuenta = "SELECT * FROM CntCat" & _
                        " WHERE CntCat_Clave = " & PreparaStr(strCtaGto)

            cmdCuenta = New System.Data.SqlClient.SqlCommand(strCuenta, cnnBDCnt)
            dapCuenta.SelectCommand = New System.Data.SqlClient.SqlCommand(strCuenta, cnnBDCnt)

            darCuenta = cmdCuenta.ExecuteReader()
            If darCuenta.HasRows Then
                If darCuenta.Read Then
                    'Presupuestado en el mes y año
                    Try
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
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdCuenta.Dispose()
            dapCuenta.Dispose()
            ' The first reader must be closed here before the second ExecuteReader on the same
            ' connection, which allows only one open reader at a time.
            If darCuenta IsNot Nothing Then darCuenta.Close()
        End Try

        'Encontrar el ampliado mensual
        Try
            decAdiMes = 0
            decAdiAnu = 0

            ' Reset again, so on exit bolExisteCnt reflects only whether a CntCatAdi row was
            ' found.
            bolExisteCnt = False
            strCuenta = "SELECT * FROM CntCatAdi" & _
                        " WHERE CntCatAdi_Cta = " & PreparaStr(strCtaGto)

            cmdCuenta = New System.Data.SqlClient.SqlCommand(strCuenta, cnnBDCnt)
            dapCuenta.SelectCommand = New System.Data.SqlClient.SqlCommand(strCuenta, cnnBDCnt)

            darCuenta = cmdCuenta.ExecuteReader()
            If darCuenta.HasRows Then
                If darCuenta.Read Then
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

        ' Closed outside both Try blocks, after both readers are done.
        cnnBDCnt.Close()
        cnnBDCnt.Dispose()
    End Sub

    ''' <summary>
    ''' Reads from the CntCatAdi row darCuenta is positioned on, so it must only be called after a
    ''' successful Read. Month n is at ordinal n and the annual extension at ordinal 13. A modMesOpe
    ''' outside 1 to 12 matches no Case and leaves decAdiMes at the 0 set by the caller.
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

        'Encontrar el ampliado anual
        Try
            decAdiAnu = darCuenta.GetDecimal(13)
        Catch ex As Exception
            decAdiAnu = 0
        End Try
    End Sub

    ''' <summary>
    ''' Backs the IVA out of the gross amount. For example, 1160 at 16% gives a net of 1000 and IVA
    ''' of 160. When character 25 of modVecCxp is not "1" the IVA is set to 0, so the budget checks
    ''' compare the gross amount.
    ''' </summary>
    Private Sub Calcular_decIvaGto()
        Try
            decPorIva = mdecPorIva
        Catch ex As Exception
            decPorIva = 0
        End Try
        Try
            ' Only a rate of -100 makes the divisor zero. That lands in the Catch, which makes
            ' decNeto 0 and decIvaGto the whole amount.
            decNeto = decGto / (1 + decPorIva / 100)
        Catch ex As Exception
            decNeto = 0
        End Try

        decIvaGto = decGto - decNeto

        If Mid(modVecCxp, 25, 1) <> "1" Then
            decIvaGto = 0
        End If
    End Sub

    ''' <summary>
    ''' Closes with mRes 0 and discards the rows entered.
    ''' </summary>
    Private Sub NuevoToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        mRes = 0
        Me.Close()
    End Sub

    ''' <summary>
    ''' Reachable only when the balance is exactly zero. It hands the view with the distributed rows
    ''' to mDavCdx and closes with mRes 1.
    ''' </summary>
    Private Sub GuardarToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        mDavCdx = davCdx
        mRes = 1
        Me.Close()
    End Sub

    Private Sub BorrarToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BorrarToolStripButton.Click
    End Sub

End Class
End Namespace
