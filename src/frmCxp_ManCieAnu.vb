Imports System.Data.SqlClient
Namespace TelveNix
Public Class frmCxp_ManCieAnu
    ' Objetivo: Realizar el cierre anual de la contabilidad
    '
    Dim claExhibeLogo As New claseExhibeLogo     'Objeto para leer tabla de logos
    Dim cnnBDSEG As New SqlConnection            'Conexión a la BD de seguridad
    Dim cnnBDCxp As New SqlConnection            'Conexión a la BD de subcontabilidades
    '
    Dim frmInformacion As New frmCxp_ManInfo        'Manual de información
    '
    Dim dapDoc As New SqlDataAdapter
    Dim dasDoc As New DataSet                   'DataSet local de los Operaciones
    Dim cmdDoc As New SqlCommand
    Dim strDoc As String                        'Instrucción SQL
    Dim davDoc As New DataView                  'DataView
    Dim datDoc As New DataTable                 'DataTable
    '
    Dim cmdCxp As New SqlCommand
    Dim dapCxp As New SqlDataAdapter
    Dim strCxp As String
    '
    Dim dapCdx As New SqlDataAdapter
    Dim dasCdx As New DataSet                   'DataSet local de los Operaciones
    Dim datCdx As New DataTable                 'DataTable
    Dim strCdx As String                        'Instrucción SQL
    '
    Dim dapTabla As New SqlDataAdapter
    Dim strTabla As String                      'Instrucción SQL
    Dim datTabla As DataTable                   'DataTable
    Dim strPathBDNueva As String                'Path
    '   
    Dim dapSeguridad As New SqlDataAdapter
    Dim cmdSeguridad As New SqlCommand
    Dim strSeguridad As String
    '
    Dim strAnos As String                               'Instrucción SQL
    Dim strVectorAnos As String                         'Para armar el vector de años
    Dim dapAnos As New SqlDataAdapter                   'Objeto para leer Dataset y actualizar
    '
    Dim strBD, strServer, strCnnBD, strCnnBDant, strCnnBDnva, strCnnBDm, _
    strConecBD, strConecBDant, strConecBDnva, strDesconecBD, _
    strDesconecBDant, strDesconecBDnva, strSistema, strPath As String        '
    Dim cnnBD As New SqlConnection
    Dim cmdDatos As New SqlCommand
    Dim strDatos As String                              'Instrucción SQL
    Dim dr1, dr2, dr3 As DataRow
    Dim intI, intJ As Integer
    Dim strCtaContab, strNom, strDes, strRef, strMay As String
    Dim decDeb, decHab As Decimal
    Dim Respuesta As Object
    Dim strClaveParametros As String = "0001"
    Dim strVector As String             'Vector de permisos
    Dim intMax As Integer               'Máximo de registros de la tabla a desplegar
    Dim intRep, strRep, intLoc, intBor, intDoc As Integer
    Dim strBDAnt, strBDNva, strNuevoAno, strRepLoc As String
    Dim bolCierreAnual As Boolean
    '
    Dim strVec, strClave As String
    Dim decSaldo, decCar, decAbo, decSal As Decimal
    Dim datFecVen As Date
    Dim strClavePol, strTip, strMes, strFolio, strFechaG As String
    Dim datFecha As Date
    Dim strClavePrv, strClaveDoc As String
    '
    Private Sub frmCxp_ManCieAnu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call Carga_ParametrosImagenes()
        '
        Call claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        '
        strVectorAnos = modVectorAnos
        lblFinProceso.Text = ""
        '
        bolCierreAnual = False
        strVec = StrDup(372, "0")    'Vector de permisos
        '
        Usuarios_conectados()   'Revisa que no haya usuarios
        '
        If bolCierreAnual = False Then
            Me.Close()
        End If
        '
        Dim frm As New claseResizeForm
        frm.ResizeForm(Me, mWidht, mHeight)
        Me.CenterToScreen()

        'Logo
        Dim logo1 As New claseLogoSierra
        Call logo1.clase_ExhibeLogo()
        Try
            ' Replaces the logo from claExhibeLogo whenever claseLogoSierra supplies one.
            PicLogo.Image = logo1.clase_picLogo1c
        Catch ex As Exception

        End Try

        Try
            Me.Icon = logo1.clase_icon
        Catch ex As Exception

        End Try
        ' Case 0 is local and case 1 is remote, as in Proceso_CierreAnual; 2 is refused.
        Select Case modCnx
            Case 2
                MessageBox.Show("No es válido en conexión INTERNET." & vbCr & _
                                "Este proceso sólo se permite en" & vbCr & _
                                "tipo de conexión LOCAL o RED.", "Cierre anual no autorizado", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                Me.Close()
        End Select

    End Sub
    Private Sub Proceso_CierreAnual()
        strSistema = "Cuentas por Pagar"
        strBD = "BDCxp"
        ' This path is placed inside sp_attach_db, where SQL Server resolves it on the server
        ' machine.
        strPath = modPathBD & "\Cxp"
        '
        pbar1.PerformStep()     'Avance
        ' Val("0041")+1 = 42, formatted as "0042". The four-digit form keeps database names the
        ' same length.
        strNuevoAno = Format(Val(modAno) + 1, "0000").ToString
        ' Keeps the first 13 characters of the current name and appends the new year, so
        ' "ABCDEFGHIJKLM0041" becomes "ABCDEFGHIJKLM0042".
        strBDNva = Mid(modstrBDCxp, 1, 13) & strNuevoAno
        Select Case modCnx
            Case 0 'Conexion local
                ChDir(modPathBD & "\Cxp")
                strPathBDNueva = strPath & "\" & strBDNva & "_Data.MDF"
            Case 1 'Conexion remota
                ChDir("\\" & modNomSvrSql & "\c\SierraBD\Cxp")
                strPathBDNueva = "\\" & modNomSvrSql & _
                                 "\c\SierraBD\Cxp\" & strBDNva & "_Data.MDF"
        End Select
        ' A new-year data file that already exists means the closing is not repeated.
        ' Copiar_BaseDatos checks again just before copying.
        If System.IO.File.Exists(strPathBDNueva) Then
            MessageBox.Show("El cierre ya fué realizado " & vbCr & _
                     "La Base de Datos " & strBDNva & _
                    ", ya existe", "Proceso no autorizado... ", _
                     MessageBoxButtons.OK, MessageBoxIcon.Error)
            bolCierreAnual = False
        Else
            pbar1.PerformStep()                 'Avance
            ' Builds attach/detach statements from the current modstrBDCxp, which is still the old
            ' year here; they are saved as the *ant values because Copiar_BaseDatos later switches
            ' modstrBDCxp to the new year.
            Call Asignar_conexion()             'Para separar, copiar y adjuntar
            strConecBDant = strConecBD
            strDesconecBDant = strDesconecBD
            strCnnBDant = strCnnBD
            ' Checked again right before the detach, since users may have connected after the form
            ' opened.
            Call Usuarios_conectados()          'Revisa que no haya usuarios
            If bolCierreAnual = True Then
                pbar1.PerformStep()                 'Avance
                strTipo = "P"
                strActividad = "Proceso automático: Cierre anual. Se creó el " & _
                                 strNuevoAno & "."
                Call Registra_seguridad()
                pbar1.PerformStep()                 'Avance
                ' Detach must come before the copy, because SQL Server holds the .MDF/.LDF files
                ' open while the database is attached.
                Call Separar_BD()                   'Separa la base de datos
                If bolCierreAnual = True Then
                    pbar1.PerformStep()                 'Avance
                    Call Copiar_BaseDatos()             'Copia la base de datos
                    If bolCierreAnual = True Then
                        pbar1.PerformStep()                 'Avance
                        ' Second call rebuilds the statements from the new-year name set by
                        ' Copiar_BaseDatos, so this Adjuntar_BD attaches the copied files.
                        Call Asignar_conexion()             'Para separar, copiar y adjuntar
                        Call Adjuntar_BD()                  'Aduntar la Base de Datos copiada
                        pbar1.PerformStep()                 'Avance
                        If bolCierreAnual = True Then   'False when the copy could not be attached: the year is not changed
                        '--------------------------------------------------------------------------
                        'Se actualiza la tabla de Seguridad con el año
                        '---------------------------------------------------------------------------       
                        Mid(strVectorAnos, 4 * (modSistema - 1) + 1, 4) = strNuevoAno.ToString
                        ' Also overwrites characters 5–8 whatever modSistema is.
                        Mid(strVectorAnos, 5, 4) = strNuevoAno.ToString     'Con el fin de que no se confunda
                        modAno = strNuevoAno
                        modVectorAnos = strVectorAnos
                        'Grabar nuevo año
                        Call Grabar_VectorAnos()
                        pbar1.PerformStep()                 'Avance
                        ' Actualiza_Datos and Borrar_DocumentosPagados connect through
                        ' modstrcnnBDCxp, which now names the new database, so only the new year
                        ' loses paid documents and the audit log.
                        Call Borrar_InfoBD()                'Borrar información No operativa
                        End If
                        pbar1.PerformStep()                 'Avance
                        strConecBDnva = strConecBD
                        ' Restores the old-year attach statement so the detached original is
                        ' attached again; without it the old year would stay detached.
                        strConecBD = strConecBDant  'Se asigna la conexión para adjuntar la Base de Datos anterior
                        strCnnBDnva = strCnnBD
                        Call Adjuntar_BD()                  'Para adjuntar la Base de Datos anterior
                        pbar1.PerformStep()                     'Avance
                        ' Target percentage 0 leaves no free space in the new database after the
                        ' deletions.
                        strDatos = "DBCC SHRINKDATABASE (" & _
                                    strBDNva & ", 0)"
                        Call Actualiza_Datos()                  'Actualizar datos
                        '
                        pbar1.PerformStep()                     'Avance
                        '--------------------------------------------------------------------------
                        '
                        Beep()
                        '
                        If bolCierreAnual = True Then   'False when a database could not be attached or the year vector saved
                        lblFinProceso.Text = "Fin de proceso..."
                        MessageBox.Show("Listo para trabajar con el año " & modAno & vbCr & _
                                         "Se cerrará la aplicación...", "Fin de proceso...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                    Else
                        Call Adjuntar_BD()                  'Reattaches the old database, which Separar_BD detached
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub Actualiza_Datos()
        Try
            ' Opens and closes its own connection on every call. Errors are shown but not
            ' rethrown, and bolCierreAnual is untouched.
            cnnBDCxp.ConnectionString = modstrcnnBDCxp
            cnnBDCxp.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDCxp)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Finally
            cmdDatos.Dispose()
            cnnBDCxp.Close()
            cnnBDCxp.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Expects cnnBDCxp to be open already, as Borrar_DocumentosPagados leaves it, so many deletes
    ''' share one connection.
    ''' </summary>
    Private Sub Actualiza_Datos2()
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDCxp)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub
    Private Sub Inicializar_consecutivo()
        Try
            dapTabla.DeleteCommand = New SqlCommand(strTabla, cnnBDCxp)
            strDatos = strTabla
            Call Actualiza_Datos()
        Catch ex As Exception 'Si hay error
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapTabla.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Counts sessions in sysprocesses whose database is the current accounts-payable database. It
    ''' runs from master, so this connection is not counted. Zero sessions leaves bolCierreAnual
    ''' True; any count needs a Yes; an error sets it False.
    ''' </summary>
    Private Sub Usuarios_conectados()
        Dim cnnBD As New SqlConnection
        Dim dapUse As New SqlDataAdapter
        Dim dasUse As New DataSet
        Dim strCnnBDm, strUse, strUsr As String
        '
        strCnnBDm = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=master"
        Try
            bolCierreAnual = True
            cnnBD.ConnectionString = strCnnBDm
            cnnBD.Open()
            strUse = "select spid, loginame, hostname, cmd from master..sysprocesses where db_name(dbid)=@BD"
            dapUse = New SqlDataAdapter(strUse, cnnBD)
            ' Concatenating with "" turns Nothing into an empty string.
            dapUse.SelectCommand.Parameters.AddWithValue("@BD", modstrBDCxp & "")
            dasUse = New DataSet()
            dapUse.Fill(dasUse, "tblUsuario")
            strUsr = dasUse.Tables(0).Rows.Count.ToString  'Si hay registros de usuarios conectados
            If CInt(strUsr) > 0 Then    'Si hay usuarios registrados
                Respuesta = MessageBox.Show("No se debe hacer el cierre " & vbCr & _
                                            "Hay " & strUsr & " usuarios conectados " & _
                                            "Confirmar cierre...", "Status", _
                                            MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
                ' DialogResult.Yes and MsgBoxResult.Yes share the value 6, so this late-bound
                ' comparison holds.
                If Respuesta = MsgBoxResult.Yes Then
                    bolCierreAnual = True
                Else
                    bolCierreAnual = False
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            bolCierreAnual = False
        Finally
            cmdDatos.Dispose()
        End Try
        dapUse.Dispose()
        dasUse.Dispose()
        cnnBD.Close()
        cnnBD.Dispose()
    End Sub
    ''' <summary>
    ''' Data and log files are expected as &lt;name&gt;_Data.mdf and &lt;name&gt;_Log.ldf under
    ''' strPath.
    ''' </summary>
    Private Sub Asignar_conexion()
        'Asignar la conexión y el path
        strConecBD = "EXEC sp_attach_db '" & modstrBDCxp & "', '" & strPath & "\" & modstrBDCxp & _
                          "_Data.mdf', '" & strPath & "\" & modstrBDCxp & "_Log.ldf'"
        ' 'true' skips the statistics update before detaching.
        strDesconecBD = "EXEC sp_detach_db '" & modstrBDCxp & "', 'true'"
        strServer = modSvrSql       'Server donde se trabajará
        ' POOLING=FALSE keeps closed connections from staying open on the server as pooled
        ' sessions, which would block detaching.
        strCnnBD = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & _
                  ";Initial Catalog=" & modstrBDCxp & _
                  ";POOLING=FALSE"
        ' Attach and detach run from master, since a connection inside the target database would
        ' keep it in use.
        strCnnBDm = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=master"
    End Sub
    ''' <summary>
    ''' A failure here is shown and sets bolCierreAnual False, so the closing is not reported as done.
    ''' </summary>
    Private Sub Adjuntar_BD()
        cnnBD.ConnectionString = strCnnBDm
        Try
            cnnBD.Open()
            cmdDatos.Connection = cnnBD   'Conexión activa
            cmdDatos.CommandText = strConecBD  'Adjuntar la BD
            cmdDatos.ExecuteNonQuery()           'Ejecuta la acción
        Catch ex As Exception
            MessageBox.Show("Error al adjuntar la Base de Datos: " & vbCr & ex.Message.ToString, _
                             strSistema, MessageBoxButtons.OK, MessageBoxIcon.Error)
            bolCierreAnual = False
        Finally
            cmdDatos.Dispose()
        End Try
        cmdDatos.Dispose()
        cnnBD.Close()
        cnnBD.Dispose()
    End Sub
    ''' <summary>
    ''' One of the steps whose failure stops the closing, through bolCierreAnual.
    ''' </summary>
    Private Sub Separar_BD()
        cnnBD.ConnectionString = strCnnBDm
        Try
            cnnBD.Open()
            'Conexión activa
            cmdDatos.Connection = cnnBD
            'PROCEDIMIENTO "exec sp_detach_db bdanterior, 'true'" Separar la BD        
            cmdDatos.CommandText = strDesconecBD
            cmdDatos.ExecuteNonQuery()           'Ejecuta la acción
            bolCierreAnual = True
        Catch ex As Exception
            MessageBox.Show("Error al separar la Base de Datos" & vbCr & ex.Message.ToString, _
                            strSistema, MessageBoxButtons.OK, MessageBoxIcon.Error)
            bolCierreAnual = False
        Finally
            cmdDatos.Dispose()
        End Try
        cmdDatos.Dispose()
        cnnBD.Close()
        cnnBD.Dispose()
    End Sub
    ''' <summary>
    ''' Copies the old files under the new name. FileCopy uses bare file names, so it depends on the
    ''' ChDir below pointing at the database folder. On success, modstrBDCxp, modAno and
    ''' modstrcnnBDCxp all switch to the new year, and every later step in Proceso_CierreAnual runs
    ''' against the copy.
    ''' </summary>
    Private Sub Copiar_BaseDatos()
        strBDAnt = modstrBDCxp    'Checa que exista la BD nueva
        strNuevoAno = Format(Val(modAno) + 1, "0000").ToString
        strBDNva = Mid(modstrBDCxp, 1, 13) & strNuevoAno
        Select Case modCnx
            Case 0
                'Local
                ChDir(modPathBD & "\Cxp")    'Posiciona el path en la nueva BD
                strPathBDNueva = strPath & "\" & strBDNva & "_Data.MDF"
            Case 1
                'Cambiar el nombre del cxp
                ChDir("\\" & modNomSvrSql & "\c\SierraBD\Cxp")    'Posiciona el path en la nueva BD
                strPathBDNueva = "\\" & modNomSvrSql & _
                                   "\c\SierraBD\Cxp\" & strBDNva & "_Data.MDF"
        End Select
        'Si ya existe el próximo año
        If Dir(strPathBDNueva) <> "" Then
            MessageBox.Show("El cierre ya fué realizado " & vbCr & _
                     "La Base de Datos " & strBDNva & _
                    ", ya existe", "Proceso no autorizado... ", _
                     MessageBoxButtons.OK, MessageBoxIcon.Error)
            bolCierreAnual = False
            Exit Sub
        End If

        ' If either copy fails, the new data file is removed, so that the closing can be repeated, and
        ' bolCierreAnual becomes False.
        Try
            'Primero sel archivo de datos
            FileCopy(strBDAnt & "_Data.MDF", strBDNva & "_Data.MDF")
            'Luego el archivo de log
            FileCopy(strBDAnt & "_Log.LDF", strBDNva & "_Log.LDF")
            'Cambia de base de datos
            modstrBDCxp = strBDNva
            modAno = strNuevoAno
            modstrcnnBDCxp = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & _
                              modPswSql & ";Initial Catalog=" & _
                              modstrBDCxp & _
                            ";POOLING=FALSE"
            bolCierreAnual = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            System.IO.File.Delete(strBDNva & "_Data.MDF")
            bolCierreAnual = False
        End Try
    End Sub
    ''' <summary>
    ''' The UPDATE has no WHERE, so every row of SegAnos receives the same vector.
    ''' </summary>
    Private Sub Grabar_VectorAnos()
        'Actualización de la tabla de seguridad
        cnnBDSEG.ConnectionString = modstrCnnBDSEG      'Conexión a la BD Seguridad
        cnnBDSEG.Open()
        'Actualización de la tabla de seguridad
        Try
            'Grabar el vector de años
            strAnos = "UPDATE SegAnos SET SegAnos_VectorAnos = " & PreparaStr(strVectorAnos.ToString)
            dapAnos.UpdateCommand = New SqlCommand(strAnos, cnnBDSEG)
            strDatos = strAnos
            Call Actualiza_DatosSeg()
        Catch ex As Exception 'Si hay error
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cnnBDSEG.Close()
            cnnBDSEG.Dispose()
            dapAnos.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' When character 7 of modVecCxp is "1", paid documents are kept.
    ''' </summary>
    Private Sub Borrar_InfoBD()
        'Primero los Operaciones        
        If Mid(modVecCxp, 7, 1) <> "1" Then
            Call Borrar_DocumentosPagados()
        End If
        'Luego las tablas universales del cxp
        Try
            strCxp = "TRUNCATE TABLE CxpSeguridad "
            dapCxp.DeleteCommand = New SqlCommand(strCxp, cnnBDCxp)
            strDatos = strCxp
            Call Actualiza_Datos()
            '
            strTabla = "DBCC CHECKIDENT(CxpSeguridad,RESEED,0)"
            Call Inicializar_consecutivo()
            ' Same activity text, now with the new modAno, written after the truncate.
            strTipo = "P"
            strActividad = "Proceso automático: Cierre anual. Se creó el " & modAno & "."
            Call Registra_seguridad()
        Catch ex As Exception 'Si hay error
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCxp.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Uses the rows and aSta values that Calcular_Saldo computed in memory before the closing
    ''' began, and deletes by key aCve in the new database. Each DELETE commits on its own; a
    ''' failing one is shown and the loop goes on.
    ''' </summary>
    Private Sub Borrar_DocumentosPagados()
        cnnBDCxp.ConnectionString = modstrcnnBDCxp
        cnnBDCxp.Open()
        intBor = 0
        For intDoc = 0 To davDoc.Count - 1 'Máximo de registros de operaciones
            dr1 = dasDoc.Tables("tabDoc").Rows(intDoc)
            strClave = CStr(dr1("aCve"))
            ' aSta is 1 only where Calcular_Saldo found a balance of exactly zero.
            If dr1("aSta") = 1 Then 'Borrar los documentos pagados y registros asociados
                'CxpDoc
                strCxp = "DELETE FROM CxpDoc WHERE CxpDoc_Cve = " & PreparaStr(strClave)
                dapCxp.DeleteCommand = New SqlCommand(strCxp, cnnBDCxp)
                strDatos = strCxp
                Call Actualiza_Datos2()
                'CxpCdx
                strCxp = "DELETE FROM CxpCdx WHERE CxpCdx_Cve = " & PreparaStr(strClave)
                dapCxp.DeleteCommand = New SqlCommand(strCxp, cnnBDCxp)
                strDatos = strCxp
                Call Actualiza_Datos2()
                intBor = intBor + 1
            End If
        Next
        dapCxp.Dispose()
        cnnBDCxp.Close()
        cnnBDCxp.Dispose()
        lblFinProceso.Text = "Fin de proceso..."
        Beep()
    End Sub
    Private Sub Actualiza_DatosSeg()
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDSEG)
            cmdDatos.ExecuteNonQuery()
            ' The only update helper that sets bolCierreAnual from its result.
            bolCierreAnual = True
        Catch ex As Exception 'Si hay error
            MessageBox.Show("Error al actualizar datos: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            bolCierreAnual = False
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Blank or whitespace-only input gives unquoted NULL. Otherwise single quotes are doubled and
    ''' the value is trimmed, so " a'b " becomes 'a''b'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        'Da formato a las cadenas
        If strValor.Trim = "" Then           'Si la cadena es vacia
            PreparaStr = "NULL"          'Devuelve un null
            Exit Function
        End If
        strValor = Replace(strValor, "'", "''")
        PreparaStr = "'" & strValor.Trim & "'"    'Esta instrucción pone separador y quita espacios
    End Function

    Private Sub Carga_ParametrosImagenes()
        modLogoChico = modPathImag & "\Sierra1x.png"
        modLogoGrande = modPathImag & "\Sierra1.png"
        modLogoSolo = modPathImag & "\Sierra6.jpg"
        modLogoSierra = modPathImag & "\Sierra4.jpg"
    End Sub

    Private Sub Parametros_ProgressBar()
        'Parámetros para el pbar1 Progress bar
        pbar1.Visible = True
        pbar1.Minimum = 0
        pbar1.Maximum = intMax
        pbar1.Value = 0
        pbar1.Step = 1
    End Sub

    ''' <summary>
    ''' Loads vwDoc into dasDoc/davDoc in memory; the connection closes afterwards and the rows are
    ''' reused by Calcular_Saldo and the deletions.
    ''' </summary>
    Private Sub Exhibe_grid()
        Try
            cnnBDCxp.ConnectionString = modstrcnnBDCxp
            cnnBDCxp.Open()
            dapDoc.SelectCommand = New SqlCommand(strDoc, cnnBDCxp)
            dasDoc = New DataSet
            dapDoc.Fill(dasDoc, "tabDoc")                        'Llena el Objeto DataSet con la tabla
            datDoc = dasDoc.Tables("tabDoc")                    'Asigna el datatable con el contenido del dataset
            If Not dasDoc Is Nothing Then                        'Si hay algo en la tabla se puede desplegar
                davDoc = New DataView
                davDoc = dasDoc.Tables("tabDoc").DefaultView 'Vista de la tabla doctos en el dataview local
            End If
        Catch ex As Exception 'Si hay error
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapDoc.Dispose()
            dasDoc.Dispose()
            cnnBDCxp.Close()
            cnnBDCxp.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' For each document: aSal = aImp minus the summed CxpCdx debits of the same installment key
    ''' (aCve), supplier and document. For example, aImp 1000 with debits 400 and 600 gives aSal 0
    ''' and aSta 1. With only 400 in debits, aSal is 600 and aSta is 0. An overpayment of 1200 gives
    ''' -200 and aSta 0.
    ''' </summary>
    Private Sub Calcular_Saldo()
        cnnBDCxp.ConnectionString = modstrcnnBDCxp
        cnnBDCxp.Open()
        'Checar las notas de credito por cada documento
        intMax = davDoc.Count
        Parametros_ProgressBar()
        For intI = 0 To davDoc.Count - 1 'Máximo de registros de operaciones
            pbar1.PerformStep()
            Try
                dr1 = dasDoc.Tables("tabDoc").Rows(intI)
                strClave = CStr(dr1("aCve"))
                Try
                    ' A missing supplier or document becomes "", which PreparaStr turns into NULL.
                    ' "= NULL" in the HAVING matches no group, so decCar falls to 0 and aSal
                    ' equals aImp.
                    strClavePrv = CStr(dr1("aPrv"))
                Catch ex As Exception
                    strClavePrv = ""
                End Try
                Try
                    strClaveDoc = CStr(dr1("aDoc"))
                Catch ex As Exception
                    strClaveDoc = ""
                End Try
                decAbo = CDec(dr1("aImp"))
                datFecVen = CDate(dr1("aVen"))
                Call Calcular_DebHab()  'Obtener los saldos
                Try
                    dr2 = dasCdx.Tables("tabCdx").Rows(0)  'Despliega los datos en la tabla
                Catch ex As Exception
                    dr2 = Nothing
                End Try
                Try
                    decCar = CDec(dr2("aDeb"))
                Catch ex As Exception
                    decCar = 0
                End Try
                decSal = decAbo - decCar
            Catch ex As Exception
                Continue For    'No amount or due date: the row keeps aSta 0 instead of the previous row's balance
            End Try
            'Actualiza datatable Saldo
            dr1("aAbo") = decCar
            dr1("aSal") = decSal
            'Actualiza estado
            If decSal = 0 Then
                dr1("aSta") = 1
            Else
                dr1("aSta") = 0
            End If
        Next
        pbar1.Visible = False

        cnnBDCxp.Close()
        cnnBDCxp.Dispose()
    End Sub
    ''' <summary>
    ''' Only the movements of the installment's key (strClave) are summed; GROUP BY plus HAVING on
    ''' both keys yields at most one row, which is read as Rows(0). Runs on the cnnBDCxp that
    ''' Calcular_Saldo left open.
    ''' </summary>
    Private Sub Calcular_DebHab()
        Try
            'Traer los abonos
            strCdx = "SELECT CxpCdx_Doc AS aDoc, CxpCdx_Prv AS aPrv, SUM(CxpCdx_Deb) AS aDeb, SUM(CxpCdx_Hab) AS aHab " & _
                     "FROM CxpCdx WHERE CxpCdx_Cve = @Cve " & _
                      "GROUP BY CxpCdx_Doc, CxpCdx_Prv " & _
                     "HAVING CxpCdx_Prv = " & PreparaStr(strClavePrv) & _
                      " AND CxpCdx_Doc = " & PreparaStr(strClaveDoc)

            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDCxp)
            dapCdx.SelectCommand.Parameters.AddWithValue("@Cve", strClave)
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tabCdx")                        'Llena el Objeto DataSet con la tabla
            datCdx = dasCdx.Tables("tabCdx")                    'Asigna el datatable con el contenido del dataset
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
        End Try
    End Sub

    Private Sub AyudaTodToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AyudaTodToolStripButton.Click
        Try
            frmInformacion.ShowDialog()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Balances are computed before the closing, on the database attached at that moment. On
    ''' success mCieAnu is 1 and the form closes. Otherwise the button stays disabled, so this form
    ''' cannot retry.
    ''' </summary>
    Private Sub IniciarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IniciarToolStripButton.Click
        Respuesta = MessageBox.Show("Desea hacer el Cierre Anual?" & vbCr & _
                                    "Se recomienda tener un respaldo.", _
                 "Confirmar proceso!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
        If Respuesta = MsgBoxResult.Yes Then
            strDoc = "SELECT * FROM vwDoc "
            Call Exhibe_grid()
            Call Calcular_Saldo()
            bolCierreAnual = True
            ' Eleven PerformStep calls in Proceso_CierreAnual on the full success path, so the bar
            ' reaches its maximum exactly at the end.
            intMax = 11
            Call Parametros_ProgressBar()
            Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor    'Cursor en forma de Clock de arena
            Call Proceso_CierreAnual()
            Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default         'Cursor en forma de Flecha
            pbar1.Dispose()

            IniciarToolStripButton.Enabled = False
            If bolCierreAnual = False Then
                lblFinProceso.Text = "Proceso abortado."
                mCieAnu = 0
            Else
                mCieAnu = 1
                Me.Close()
            End If
        End If
    End Sub

End Class
End Namespace
