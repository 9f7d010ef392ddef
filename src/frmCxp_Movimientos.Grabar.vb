Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

Namespace TelveNix
Partial Public Class frmCxp_Movimientos
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#Region "variables"
#End Region

#End Region

#Region "Rutinas de cuentas por pagar"
    ''' <summary>
    ''' Saves a movement in a fixed order. The accounting policy comes first when staCnx is "1".
    ''' Then Grabar_Doc writes the document and its movement. Last come the DIOT rows, when
    ''' modStaCnxDot is "1" and position 15 of modVecCxp is "1". strClavePol is cleared here and
    ''' later written into the CxpDoc, CxpCdx and DotDoc rows, so running Grabar_poliza first lets
    ''' any key it sets reach them.
    ''' </summary>
    Private Sub Proceso_Grabar()
        strClavePol = ""
        mPoliza = ""
        If staCnx = "1" Then
            Grabar_poliza()
            'Asigna la ruta del Fuente y el Destino
            Try
                ' Moves mFile into the Xml subfolder of strPathCfdCom by copying it and then
                ' deleting the source; strFue and strArchX name the same path. If the copy throws,
                ' the delete is skipped. Any failure is ignored and the save goes on.
                strFue = strPathCfdCom & "\" & mFile
                strDes = strPathCfdCom & "\Xml\" & mFile
                strArchX = strPathCfdCom & "\" & mFile
                FileCopy(strFue, strDes)
                Kill(strArchX)
            Catch ex As Exception
            End Try
        Else
            strClavePol = ""
        End If
        Grabar_Doc()
        If modStaCnxDot = "1" Then
            If Mid(modVecCxp, 15, 1) = "1" Then Grabar_Diot()
        End If
        Beep()
    End Sub
    ''' <summary>
    ''' strClave is provider &amp; document &amp; selected number, and a missing selection adds
    ''' nothing to the key. Both natures end by logging an "Alta" entry through Registra_seguridad.
    ''' </summary>
    Private Sub Grabar_Doc()
        strFechaG = Format(CDate(dtpFec.Text), "yyyyMMdd").ToString
        strFechaG2 = Format(CDate(dtpVen.Text), "yyyyMMdd").ToString
        strClave = txtPrv.Text.Trim & txtDoc.Text.Trim & cmbNum.SelectedItem
        Select Case strNatu
            Case "0"
                ' For a payment, option 13 sends the save through Grabar_Cxp; otherwise a single
                ' CxpCdx movement is written. An invoice (case "1") writes the CxpDoc header and
                ' then a movement.
                If Mid(modVecCxp, 13, 1) = "1" Then
                    Grabar_Cxp()
                Else
                    Grabar_Cdx()
                End If
            Case "1"
                Try
                    ' The insert has thirteen positional values and no column list, so their order
                    ' must match CxpDoc's columns.
                    strDoc = "INSERT INTO CxpDoc VALUES (" & _
                    PreparaStr(strClave) & "," & _
                    PreparaStr(txtDoc.Text.Trim) & "," & _
                    PreparaStr(strNum) & "," & _
                    PreparaStr(txtPrv.Text.Trim) & "," & _
                    PreparaStr(lblPrv.Text.Trim) & "," & _
                    PreparaStr(decImp) & "," & _
                    PreparaStr(decLimCre) & "," & _
                    PreparaStr(strFechaG) & "," & _
                    PreparaStr(strFechaG2) & "," & _
                    PreparaStr(decTca) & "," & _
                    PreparaStr(txtTip.Text.Trim) & "," & _
                    PreparaStr(strClavePol) & "," & _
                    PreparaStr("CXP") & ")"
                    dapDoc.InsertCommand = New SqlCommand(strDoc, cnnBDCxp)
                    strDatos = strDoc
                    Actualiza_datosCxp()
                    ' If the header insert failed, Exit Sub skips both the movement and the
                    ' security log. Finally still disposes dapDoc.
                    If bolErrorCxp Then Exit Sub
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Error", _
                        MessageBoxButtons.OK, MessageBoxIcon.Error)
                Finally
                    dapDoc.Dispose()
                End Try
                Grabar_Cdx()
        End Select
        ' strTipo "A" and strActividad describe the registration that Registra_seguridad records.
        Module1.strTipo = "A"
        strActividad = "Alta: " & lblNat.Text & ":  " & txtDoc.Text.Trim & ", " & dtpFec.Value.ToShortDateString & ", " & txtImp.Text & ", " & txtPrv.Text.Trim & "  " & lblPrv.Text.Trim & ", " & strClavePol
        Registra_seguridad()
    End Sub
    ''' <summary>
    ''' A payment (strNatu "0") goes to the debit column with movement nature "1", and an invoice
    ''' goes to the credit column with nature "0". For example, an invoice of 1160 gives Deb 0 and
    ''' Hab 1160. For any other strNatu, decDeb, decHab and strNatX keep their previous values.
    ''' bolErrorCxp is set by Actualiza_datosCxp but is not checked here.
    ''' </summary>
    Private Sub Grabar_Cdx()
        Select Case strNatu
            Case "0"
                decDeb = decImp
                decHab = 0
                strNatX = "1"
            Case "1"
                decDeb = 0
                decHab = decImp
                strNatX = "0"
        End Select
        Try

            strCdx = "INSERT INTO CxpCdx VALUES (" & _
            PreparaStr(strClave) & "," & _
            PreparaStr(txtDoc.Text.Trim) & "," & _
            PreparaStr(strNum) & "," & _
            PreparaStr(txtPrv.Text.Trim) & "," & _
            PreparaStr(lblPrv.Text.Trim) & "," & _
            PreparaStr(strNatX) & "," & _
            PreparaStr(decDeb) & "," & _
            PreparaStr(decHab) & "," & _
            PreparaStr(strFechaG) & "," & _
            PreparaStr(strFechaG2) & "," & _
            PreparaStr(txtDes.Text.Trim) & "," & _
            PreparaStr(decTca) & "," & _
            PreparaStr(txtTip.Text.Trim) & "," & _
            PreparaStr(strClavePol) & "," & _
            PreparaStr(txtBan.Text.Trim) & ")"
            dapCdx.InsertCommand = New SqlCommand(strCdx, cnnBDCxp)
            strDatos = strCdx
            Actualiza_datosCxp()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Runs strDatos on the operations database (modstrcnnBDOpe), opening and closing cnnBDOpe on
    ''' each call. Errors are shown, not rethrown.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos:" & _
                Err.Number & " " & Err.Description, "Error", _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Works like Actualiza_datos but against the Cxp database. bolErrorCxp is cleared on entry and
    ''' set on failure, so callers such as Grabar_Doc test it right after the call.
    ''' </summary>
    Private Sub Actualiza_datosCxp()
        Try
            bolErrorCxp = False
            cnnBDCxp.ConnectionString = modstrcnnBDCxp
            cnnBDCxp.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDCxp)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            bolErrorCxp = True
            MessageBox.Show("Error al actualizar datos:" & _
                Err.Number & " " & Err.Description, "Error", _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDCxp.Close()
            cnnBDCxp.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Runs strDatos on cnnBDOpe as it stands, without opening or closing it. The caller must open
    ''' the connection first and close it afterwards, which lets several statements share one open
    ''' connection.
    ''' </summary>
    Private Sub Actualiza_datos2()
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos:" & _
                Err.Number & " " & Err.Description, "Error", _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Works the same way on cnnBDCxp, and it does not set bolErrorCxp.
    ''' </summary>
    Private Sub Actualiza_datosCxp2()
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDCxp)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos:" & _
                Err.Number & " " & Err.Description, "Error", _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub
    Private Sub Cargar_Doc()
        Try
            cnnBDCxp.ConnectionString = modstrcnnBDCxp
            cnnBDCxp.Open()
            ' Loads into datCdx the vwCdx rows for the form's provider, document and selected
            ' number.
            strCdx = "SELECT * FROM vwCdx WHERE aPrv = " & PreparaStr(txtPrv.Text.Trim) & " AND aDoc = " & PreparaStr(txtDoc.Text.Trim) & " AND aNum = " & PreparaStr(cmbNum.SelectedItem)
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDCxp)
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tabCdx")
            datCdx = dasCdx.Tables("tabCdx")
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDCxp.Close()
            cnnBDCxp.Dispose()
        End Try
    End Sub
    Private Sub Exhibe_Cdx2()
        Try
            cnnBDCxp.ConnectionString = modstrcnnBDCxp
            cnnBDCxp.Open()
            ' Totals debit and credit over all CxpCdx rows of the form's provider. The HAVING
            ' filter is on the grouped column, so at most one row reaches datCdx.
            strCdx = "SELECT CxpCdx_Prv AS aPrv, SUM(CxpCdx_Deb) AS aDeb, SUM(CxpCdx_Hab) AS aHab " & _
                        "FROM CxpCdx " & _
                        "GROUP BY CxpCdx_Prv " & _
                        "HAVING CxpCdx_Prv = " & PreparaStr(txtPrv.Text.Trim)
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDCxp)
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tabCdx")
            datCdx = dasCdx.Tables("tabCdx")
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDCxp.Close()
            cnnBDCxp.Dispose()
        End Try
    End Sub
    Private Sub Exhibe_Doc()
        ' Fills tblCdx from vwMov for a key of eighteen "0" characters and exposes it through
        ' davCdx. strClave is overwritten, so a caller that needs its own key must set it after
        ' this call.
        strClave = StrDup(18, "0")
        Try
            cnnBDCxp.ConnectionString = modstrcnnBDCxp
            cnnBDCxp.Open()
            strCdx = "SELECT * FROM vwMov WHERE aCve = " & PreparaStr(strClave)
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDCxp)
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tblCdx")
            datCdx = dasCdx.Tables("tblCdx")
            If Not dasCdx Is Nothing Then
                davCdx = New DataView
                davCdx = dasCdx.Tables("tblCdx").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDCxp.Close()
            cnnBDCxp.Dispose()
        End Try
    End Sub
    Private Sub Carga_FormatoCdx()
        ' Refills the existing dasCdx with vwMov rows for the same eighteen-zero key, using the
        ' operations database rather than the Cxp one. Clear requires dasCdx to exist already;
        ' otherwise the exception is shown and nothing loads. Unlike Exhibe_Doc, this method does
        ' not dispose the DataSet.
        strClave = StrDup(18, "0")
        Try
            dasCdx.Clear()
            cnnBDOpeCdx.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdx.Open()
            strCdx = "SELECT * FROM vwMov WHERE aCve  = " & PreparaStr(strClave)
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDOpeCdx)
            dapCdx.Fill(dasCdx, "tblCdx")
            davCdx = New DataView
            davCdx = dasCdx.Tables("tblCdx").DefaultView

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx.Dispose()
            cnnBDOpeCdx.Close()
            cnnBDOpeCdx.Dispose()
        End Try
    End Sub
    Private Function ValidaCampos() As Boolean
        'Valida la fecha de alta del documento (dtpFec), el número del documento (txtDoc), y el proveedor (txtPrv)
        'y los pasa a la rutina Busca_Documento
        Select Case strNatu
            ' Checking stops at the first failure. The field is marked in ErrorProv and focused,
            ' and False is returned.
            Case "0" 'Nota de Crédito
                'Verifica si la cuenta de Cxc ó Cxp lleva referencia
                If Mid(modVecCxp, 13, 1) <> "1" Then
                    'Valida la captura de la referencia o número del documento
                    If Len(txtDoc.Text) = 0 Then
                        Beep()
                        ErrorProv.SetError(Me.txtDoc, "Este campo requiere información")
                        txtDoc.Focus()
                        Return False
                    Else
                        ErrorProv.SetError(Me.txtDoc, "")
                    End If
                End If

            Case "1" 'Factura
                'Valida la captura de la referencia o número del documento
                If Len(txtDoc.Text) = 0 Then
                    Beep()
                    ErrorProv.SetError(Me.txtDoc, "Este campo requiere información")
                    txtDoc.Focus()
                    Return False
                Else
                    ErrorProv.SetError(Me.txtDoc, "")
                End If
        End Select
        'Valida si se capturó el proveedor
        'Busca el proveedor en la tabla correspondiente
        Leer_Prv()
        ' The result comes from bolExistePrv as left by Leer_Prv for the provider in txtPrv.
        If Not bolExistePrv Then
            Beep()
            ErrorProv.SetError(Me.txtPrv, "No existe el proveedor")
            txtPrv.Focus()
            Return False
        Else
            ErrorProv.SetError(Me.txtPrv, "")
        End If
        'Valida que el importe sea diferente de cero
        If Val(txtImp.Text) = 0 Then
            Beep()
            ErrorProv.SetError(Me.txtImp, "Este campo debe ser diferente de cero")
            txtImp.Focus()
            Return False
        Else
            ErrorProv.SetError(Me.txtImp, "")
        End If
        Return True
    End Function
    Private Function ValidaCuentas() As Boolean
        'Busca la cuenta contable asiganda al Iva retenido en la tabla de cuentas
        Leer_CtaContab()
        ' The flag comes from Leer_CtaContab. The error is shown on txtPrv even though it concerns
        ' the retained-VAT account.
        If Not bolExisteCnt Then
            Beep()
            ErrorProv.SetError(Me.txtPrv, "No existe la cuenta contablle de Iva retenido")
            txtPrv.Focus()
            Return False
        Else
            ErrorProv.SetError(Me.txtPrv, "")
        End If
        'Valida que el importe sea diferente de cero
        If Val(txtImp.Text) = 0 Then
            Beep()
            ErrorProv.SetError(Me.txtImp, "Este campo debe ser diferente de cero")
            txtImp.Focus()
            Return False
        Else
            ErrorProv.SetError(Me.txtImp, "")
        End If
        Return True
    End Function
    ''' <summary>
    ''' Runs the query the caller has already placed in strDoc, against the Cxp database. It reads
    ''' ordinal 14 as text into strPolX, 7 as a decimal into decImpX and 5 as a date, so that query
    ''' must return those columns in those positions. When no row is found, bolExisteDoc is False
    ''' and the other values keep their previous contents.
    ''' </summary>
    Private Sub Leer_Doc()
        Try
            bolExisteDoc = False
            cnnBDCxpDoc.ConnectionString = modstrcnnBDCxp
            cnnBDCxpDoc.Open()
            cmdDoc = New SqlCommand(strDoc, cnnBDCxpDoc)
            dapDoc.SelectCommand = New SqlCommand(strDoc, cnnBDCxpDoc)
            darDoc = cmdDoc.ExecuteReader
            If darDoc.HasRows AndAlso darDoc.Read Then
                Try
                    strPolX = darDoc.GetString(14).Trim
                Catch ex As Exception
                    strPolX = ""
                End Try
                Try
                    decImpX = darDoc.GetDecimal(7)
                Catch ex As Exception
                    decImpX = 0
                End Try
                Try
                    ' A missing or null date falls back to today, so strAnoDoc then holds the
                    ' current year.
                    datAnoDoc = darDoc.GetDateTime(5)
                Catch ex As Exception
                    datAnoDoc = Today.Date
                End Try
                Try
                    strAnoDoc = datAnoDoc.Year.ToString
                Catch ex As Exception
                    strAnoDoc = Today.Year.ToString
                End Try
                bolExisteDoc = True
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
#End Region

#Region " Windows Form Designer generated code "

#End Region

End Class
End Namespace
