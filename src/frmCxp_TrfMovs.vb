Imports System.Data.SqlClient
Imports System.IO

Namespace TelveNix
    ''' <summary>
    ''' Form that copies last year's supplier documents and movements into the current year's
    ''' database after checking that last year's database file exists and can be reached, then logs
    ''' the action and reports the count.
    ''' </summary>
    Public Class frmCxp_TrfMovs

        Private claExhibeLogo As New claseExhibeLogo

        Private cnnBDCxp As New SqlConnection
        Private cnnBDCxpAct As New SqlConnection
        Private cnnBDCxpDoc As New SqlConnection
        Private cnnBDSca As New SqlConnection

        Private cnnBDCxpIni As New SqlConnection
        Private cnnBDCxpIfi As New SqlConnection
        Private cnnBDCxpIns As New SqlConnection
        Private cnnBDCxpAlm As New SqlConnection
        Private cnnBDCxpAnt As New SqlConnection
        Private cnnBDSEG As New SqlConnection

        Private cmdSca As New SqlCommand
        Private strSca As String
        Private decSca As Decimal

        Private dapCxpAnt As New SqlDataAdapter
        Private dasCxpAnt As New DataSet
        Private strCxpAnt As String
        Private datCxpAnt As DataTable
        Private davCxpAnt As New DataView

        Private dapAlm As New SqlDataAdapter
        Private cmdAlm As New SqlCommand
        Private darAlm As SqlDataReader
        Private dasAlm As New DataSet
        Private davAlm As New DataView
        Private datAlm As New DataTable
        Private strAlm As String

        Private dapDoc As New SqlDataAdapter
        Private cmdDoc As New SqlCommand
        Private darDoc As SqlDataReader
        Private strDoc As String

        Private dapIni As New SqlDataAdapter
        Private dasIni As New DataSet
        Private cmdIni As New SqlCommand
        Private strIni As String
        Private davIni As New DataView
        Private datIni As New DataTable
        Private darIni As SqlDataReader

        Private dapIfi As New SqlDataAdapter
        Private dasIfi As New DataSet
        Private cmdIfi As New SqlCommand
        Private strIfi As String
        Private davIfi As New DataView
        Private datIfi As New DataTable
        Private darIfi As SqlDataReader


        Private dapIns As New SqlDataAdapter
        Private dasIns As New DataSet
        Private cmdIns As New SqlCommand
        Private strIns As String
        Private davIns As New DataView
        Private datIns As New DataTable
        Private darIns As SqlDataReader

        Private dapInv As New SqlDataAdapter
        Private dasInv As New DataSet
        Private strInv As String

        Private dapTabla As New SqlDataAdapter
        Private strTabla As String
        Private datTabla As DataTable

        Private dapLocLoc As New SqlDataAdapter
        Private dapLoc As New SqlDataAdapter
        Private darLoc As SqlDataReader
        Private cmdLoc As New SqlCommand
        Private strLoc As String

        Private dapSeguridad As New SqlDataAdapter
        Private cmdSeguridad As New SqlCommand
        Private strSeguridad As String

        Private dapParametros As New SqlDataAdapter
        Private strParametros As String

        Private dapCardex As New SqlDataAdapter
        Private strCardex As String
        Private strAnos As String

        Private strVectorAnos As String

        Private dapAnos As New SqlDataAdapter

        Private strBD As String
        Private strServer As String
        Private strCnnBD As String
        Private strCnnBDactual As String
        Private strCnnBDanoPasado As String
        Private strCnnBDant As String
        Private strCnnBDnva As String
        Private strCnnBDm As String
        Private strConecBD As String
        Private strConecBDactual As String
        Private strConecBDanoPasado As String

        Private strDesconecBD As String
        Private strDesconecBDactual As String
        Private strDesconecBDanoPasado As String
        Private strSistema As String
        Private strPath As String
        Private cnnBD As New SqlConnection
        Private cmdDatos As New SqlCommand
        Private strDatos As String

        Private dr1 As DataRow
        Private dr2 As DataRow
        Private dr3 As DataRow
        Private intI As Integer
        Private intJ As Integer
        Private intAlm As Integer
        Private strCtaContab As String
        Private strNom As String
        Private strDes As String
        Private strRef As String
        Private strMay As String
        Private decDeb As Decimal
        Private decHab As Decimal
        Private decCanInvFisicoInicial As Decimal

        Private decIniI As Decimal
        Private decExi As Decimal
        Private decSubTot(100) As Decimal
        Private decRub(3) As Decimal
        Private decRubro As Decimal
        Private decDebe As Decimal
        Private decHaber As Decimal
        Private decRes As Decimal
        Private Respuesta
        Private strClaveParametros As String = "0001"

        Private strVector As String
        Private intMax As Integer
        Private intRep As Integer
        Private strRep As Integer
        Private intLoc As Integer

        Private intKont As Integer
        Private strBDactual As String
        Private strBDAnoPasado As String
        Private strAnoPasado As String
        Private strRepLoc As String

        Private bolCierreAnual As Boolean
        Private strVec As String
        Private strClave As String
        Private decSaldo As Decimal
        Private strClavePol As String
        Private strTip As String
        Private strMes As String
        Private strFolio As String
        Private strFechaG As String
        Private datFecha As Date

        Private bolExisteCtaContab As Boolean
        Private bolBD As Boolean
        Private bolExisteDoc As Boolean
        Private strContra As String
        Private strPathBDanoPasado As String
        Private strModStrBDCxp As String
        Private strFiltro As String
        Private strFilNombre As String
        Private strFilTip As String
        Private strFilSel As String
        Private strFilIns As String
        Private strFilAlo As String
        Private strAlmRep As String
        Private strFilGpo As String
        Private strPolX As String
        Private decImpX As String
        Private strcnnBDbak As String
        Private decIfi As Decimal
        Private decCif As Decimal
        Private decEnt As Decimal
        Private decSal As Decimal
        Private strDocA As String
        Private strNumA As String
        Private strPrvA As String
        Private strNomA As String
        Private strTipA As String
        Private strPolA As String
        Private strErpA As String
        Private strFecDoc As String
        Private strFecVen As String
        Private strNatA As String
        Private strDesA As String
        Private strBanA As String
        Private decImpA As Decimal
        Private decLimA As Decimal
        Private decTcaA As Decimal
        Private decDebA As Decimal
        Private decHabA As Decimal
        Private datFecA As Date
        Private datVenA As Date
        Private datFec As Date

        Public Sub New()
            MyBase.New()

            'This call is required by the Windows Form Designer.
            InitializeComponent()

        End Sub

        Private Sub frmCxp_TrfMovs_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

            Carga_ParametrosImagenes()
            claExhibeLogo.clase_ExhibeLogo()
            PicLogo.Image = claExhibeLogo.clase_imgLogo

            strVectorAnos = modVectorAnos
            lblFinProceso.Text = ""
            strVec = StrDup(372, "0")
            bolCierreAnual = False

            Dim clase_dimension As New claseResizeForm

            'Cambiar tamaño de forma
            clase_dimension.ResizeForm(Me, mWidht, mHeight)
            'Centrar formulario en la pantalla
            Me.CenterToScreen()

            Dim obj As New claseLogoSierra
            obj.clase_ExhibeLogo()
            Try
                ' Replaces the logo set above when claseLogoSierra supplies one; a failure is
                ' ignored and the earlier image stays.
                PicLogo.Image = obj.clase_picLogo1c
            Catch ex As Exception

            End Try

            Try
                Me.Icon = obj.clase_icon
            Catch ex As Exception

            End Try

        End Sub

        Private Sub Proceso_TransfMovimientos()

            strSistema = "Cuentas por Pagar"
            strBD = "BDCxp"
            strPath = modPathBD + "\Cxp"

            'Obtiene el nombre de la base de datos del año pasado
            strAnoPasado = Format(Val(modAno) - 1, "0000").ToString
            ' Keeps the first 13 characters of the current name and appends last year, e.g. modAno
            ' "2024" gives strAnoPasado "2023" on that prefix; Val of a non-numeric year is 0,
            ' which formats as "-0001".
            strBDAnoPasado = Mid(modstrBDCxp, 1, 13) + strAnoPasado

            'Compruebe la existencia de base de datos del año pasado para transferir saldos finales
            Select Case modCnx
                Case 0
                    ' ChDir changes the process-wide current directory, which relative file names
                    ' elsewhere in this form depend on.
                    ChDir(modPathBD + "\Cxp")
                    strPathBDanoPasado = strPath + "\" + strBDAnoPasado + "_Data.MDF"
                Case 1
                    ChDir("\\" + modNomSvrSql + "\c\SierraBD\Cxp")
                    strPathBDanoPasado = "\\" + modNomSvrSql + "\c\SierraBD\Cxp\" + strBDAnoPasado + "_Data.MDF"
            End Select

            'Verifique que exista la Base de Datos del año pasado
            If Not File.Exists(strPathBDanoPasado) Then
                MessageBox.Show("No existe la Base de Datos del año pasado " + vbCr + "La Base de Datos " + strBDAnoPasado + ", no existe", _
                "No hay conexión... ", MessageBoxButtons.OK, MessageBoxIcon.Error)
                bolCierreAnual = False
                Exit Sub
            End If

            'Verifique que este adjunta la Base de Datos del año pasado
            If PruebaConexion_BDCxp() <> "" Then
                MessageBox.Show("No hay conexión con la Base de Datos del año pasado " + vbCr + "La Base de Datos " + strBDAnoPasado + ", no está adjuntada.", _
                "No hay conexión... ", MessageBoxButtons.OK, MessageBoxIcon.Error)
                bolCierreAnual = False
                Exit Sub
            End If

            'Guarda las cadenas de conexión a la Base de Datos del año actual
            Asignar_conexion()
            strCnnBDnva = strCnnBD
            strConecBDactual = strConecBD
            strDesconecBDactual = strDesconecBD
            strCnnBDactual = strCnnBD

            strCnnBD = strConecBDactual

            'Genera las las cadenas de conexion a la Base de Datos del año pasado
            modstrBDCxp = strBDAnoPasado
            Asignar_conexion()
            strCnnBDant = strCnnBD
            strConecBDanoPasado = strConecBD
            strDesconecBDanoPasado = strDesconecBD
            strCnnBDanoPasado = strCnnBD

            'Adjunta la Base de Datos del año pasado
            Adjuntar_BD()


            Actualizar_Movimientos()
            modstrBDCxp = strModStrBDCxp

            ' The security log entry is written whether or not individual inserts failed.
            strTipo = "P"
            strActividad = "Proceso automático: Se transfirió Movimientos del año anterior. "
            Registra_seguridad()
            Beep()


            lblFinProceso.Text = "Fin de proceso..."
            ' intKont is reset to zero by the click handler before each run.
            If intKont > 0 Then
                MessageBox.Show("Transferencia de Movimientos finalizada. " + vbCr + intKont.ToString + " movimientos actualizados.", _
                "Fin de proceso...", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("Transferencia de Movimientos finalizada. " + vbCr + "No se encontraron registros nuevos.", "Fin de proceso...", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            ' This overrides any False left by a failed insert, so "Proceso abortado." is only
            ' shown when one of the early checks exits first.
            bolCierreAnual = True
        End Sub

        ''' <summary>
        ''' Copies into this year (strCnnBDnva) the documents of last year (strCnnBDant) that this
        ''' year lacks, then the movements it lacks; Actualizar_Docs and Actualizar_Movs count them in
        ''' intKont.
        ''' </summary>
        Private Sub Actualizar_Movimientos()
            strCxpAnt = "SELECT * FROM CxpDoc"
            Carga_DocsAnt()
            cnnBDCxpAct.ConnectionString = strCnnBDnva
            cnnBDCxpAct.Open()
            For Each drDoc As DataRow In datCxpAnt.Select()
                strClave = drDoc("CxpDoc_Cve").ToString.Trim
                Leer_Mov()
                If bolExisteDoc Then datCxpAnt.Rows.Remove(drDoc)
            Next
            cnnBDCxpAct.Close()
            Actualizar_Docs()

            strCxpAnt = "SELECT * FROM CxpCdx"
            Carga_DocsAnt()
            Using cnn As New SqlConnection(strCnnBDnva), cmd As New SqlCommand("SELECT COUNT(*) FROM CxpCdx WHERE CxpCdx_Cve = @Cve AND CxpCdx_Nat = @Nat AND CxpCdx_Fec = @Fec AND CxpCdx_Deb = @Deb AND CxpCdx_Hab = @Hab", cnn)
                cnn.Open()
                For Each drMov As DataRow In datCxpAnt.Select()
                    cmd.Parameters.Clear()
                    For Each strCol As String In New String() {"Cve", "Nat", "Fec", "Deb", "Hab"}
                        cmd.Parameters.AddWithValue("@" & strCol, drMov("CxpCdx_" & strCol))
                    Next
                    If CInt(cmd.ExecuteScalar()) > 0 Then datCxpAnt.Rows.Remove(drMov)
                Next
            End Using
            Actualizar_Movs()
        End Sub

        ''' <summary>
        ''' strCxpAnt must hold the SELECT to run before calling. Fill loads every row into memory,
        ''' so the view stays readable after the connection is closed in Finally.
        ''' </summary>
        Private Sub Carga_DocsAnt()
            Try
                'Borra los datos actuales del dataset antes de cargar nuevos datos
                dasCxpAnt.Clear()

                cnnBDCxpAnt.ConnectionString = strCnnBDant
                cnnBDCxpAnt.Open()

                dapCxpAnt.SelectCommand = New SqlCommand(strCxpAnt, cnnBDCxpAnt)

                dasCxpAnt = New DataSet
                dapCxpAnt.Fill(dasCxpAnt, "tabMovAnt")

                datCxpAnt = dasCxpAnt.Tables("tabMovAnt")

                If Not dasCxpAnt Is Nothing Then
                    davCxpAnt = New DataView
                    davCxpAnt = dasCxpAnt.Tables("tabMovAnt").DefaultView
                End If
            Catch ex As Exception
                MessageBox.Show("Error al exhibir grid: " + Err.Number.ToString + " " + Err.Description, _
                "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                dapCxpAnt.Dispose()
                dasCxpAnt.Dispose()
                cnnBDCxpAnt.Close()
                cnnBDCxpAnt.Dispose()
            End Try
        End Sub

        Private Sub Actualizar_Docs()

            ' Nothing is inserted and the connection is never opened when last year's view is
            ' empty.
            If davCxpAnt.Count > 0 Then
                cnnBDCxpAct.ConnectionString = strCnnBDnva
                cnnBDCxpAct.Open()
                intMax = davCxpAnt.Count
                Parametros_ProgressBar()
                For intJ = 0 To davCxpAnt.Count - 1
                    pbar1.PerformStep()
                    ' Rows are read from the table by index while the count comes from its default
                    ' view, so the view must stay unfiltered and unsorted or the two will not line
                    ' up.
                    dr3 = dasCxpAnt.Tables("tabMovAnt").Rows(intJ)
                    strClave = dr3("CxpDoc_Cve")
                    strClave = strClave.Trim
                    Try
                        strDocA = dr3("CxpDoc_Doc")
                    Catch ex As Exception
                        strDocA = ""
                    End Try

                    Try
                        strNumA = dr3("CxpDoc_Num")
                    Catch ex As Exception
                        strNumA = "01"
                    End Try

                    Try
                        strPrvA = dr3("CxpDoc_Prv")
                    Catch ex As Exception
                        strPrvA = ""
                    End Try

                    Try
                        strNomA = dr3("CxpDoc_Nom")
                    Catch ex As Exception
                        strNomA = ""
                    End Try

                    ' A DBNull value cannot be cast, so each Catch supplies the default used for
                    ' missing data: "" for text, "01" for the number, 0 for amounts and today for
                    ' dates.
                    Try
                        decImpA = dr3("CxpDoc_Imp")
                    Catch ex As Exception
                        decImpA = "0"
                    End Try

                    Try
                        decLimA = dr3("CxpDoc_Lim")
                    Catch ex As Exception
                        decLimA = "0"
                    End Try

                    Try
                        datFecA = dr3("CxpDoc_Fec")
                    Catch ex As Exception
                        datFecA = Today
                    End Try
                    ' yyyyMMdd is read the same way by SQL Server whatever its language setting,
                    ' e.g. 5 March 2023 gives "20230305".
                    strFecDoc = Format(datFecA.Date, "yyyyMMdd")

                    Try
                        datVenA = dr3("CxpDoc_Ven")
                    Catch ex As Exception
                        datVenA = Today
                    End Try
                    strFecVen = Format(datVenA.Date, "yyyyMMdd")

                    Try
                        decTcaA = dr3("CxpDoc_Tca")
                    Catch ex As Exception
                        decTcaA = "0"
                    End Try

                    Try
                        strTipA = dr3("CxpDoc_Tip")
                    Catch ex As Exception
                        strTipA = ""
                    End Try

                    Try
                        strPolA = dr3("CxpDoc_Pol")
                    Catch ex As Exception
                        strPolA = ""
                    End Try

                    Try
                        strErpA = dr3("CxpDoc_Erp")
                    Catch ex As Exception
                        strErpA = ""
                    End Try
                    ' The INSERT has no column list, so these 13 values must stay in the exact
                    ' column order of CxpDoc; adding or reordering a column there breaks every
                    ' row.
                    strDoc = "INSERT INTO CxpDoc VALUES (" + _
                        PreparaStr(strClave.Trim) + "," + _
                        PreparaStr(strDocA.Trim) + "," + _
                        PreparaStr(strNumA.Trim) + "," + _
                        PreparaStr(strPrvA.Trim) + "," + _
                        PreparaStr(strNomA.Trim) + "," + _
                        PreparaStr(decImpA) + "," + _
                        PreparaStr(decLimA) + "," + _
                        PreparaStr(strFecDoc) + "," + _
                        PreparaStr(strFecVen) + "," + _
                        PreparaStr(decTcaA) + "," + _
                        PreparaStr(strTipA.Trim) + "," + _
                        PreparaStr(strPolA.Trim) + "," + _
                        PreparaStr(strErpA.Trim) + ")"
                    dapDoc.InsertCommand = New SqlCommand(strDoc, cnnBDCxpAct)
                    strDatos = strDoc
                    Actualiza_DatosCxp()
                    ' The counter goes up only when the insert succeeded, so the final total counts
                    ' stored rows.
                    If bolCierreAnual Then intKont += 1
                Next
                cnnBDCxpAct.Close()
                cnnBDCxpAct.Dispose()
                pbar1.Visible = False
            End If
        End Sub

        ''' <summary>
        ''' strDoc must already hold a SELECT and cnnBDCxpAct must be open; bolExisteDoc ends True
        ''' only when at least one row comes back.
        ''' </summary>
        Private Sub Leer_Doc()
            Try
                bolExisteDoc = False
                cmdDoc = New SqlCommand(strDoc, cnnBDCxpAct)
                dapDoc.SelectCommand = New SqlCommand(strDoc, cnnBDCxpAct)
                darDoc = cmdDoc.ExecuteReader
                If darDoc.HasRows Then
                    If darDoc.Read Then
                        bolExisteDoc = True
                    End If
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString())
            Finally
                cmdDoc.Dispose()
                dapDoc.Dispose()
                If darDoc IsNot Nothing Then darDoc.Close()
            End Try
        End Sub

        Private Sub Actualizar_Movs()
            If davCxpAnt.Count > 0 Then
                cnnBDCxpAct.ConnectionString = strCnnBDnva
                cnnBDCxpAct.Open()
                intMax = davCxpAnt.Count
                Parametros_ProgressBar()
                For intJ = 0 To davCxpAnt.Count - 1
                    pbar1.PerformStep()
                    dr3 = dasCxpAnt.Tables("tabMovAnt").Rows(intJ)
                    strClave = dr3("CxpCdx_Cve")
                    strClave = strClave.Trim

                    Try
                        strDocA = dr3("CxpCdx_Doc")
                    Catch ex As Exception
                        strDocA = ""
                    End Try

                    Try
                        strNumA = dr3("CxpCdx_Num")
                    Catch ex As Exception
                        strNumA = "01"
                    End Try

                    Try
                        strPrvA = dr3("CxpCdx_Prv")
                    Catch ex As Exception
                        strPrvA = ""
                    End Try

                    Try
                        strNomA = dr3("CxpCdx_Nom")
                    Catch ex As Exception
                        strNomA = ""
                    End Try

                    Try
                        strNatA = dr3("CxpCdx_Nat")
                    Catch ex As Exception
                        strNatA = ""
                    End Try

                    Try
                        decDebA = dr3("CxpCdx_Deb")
                    Catch ex As Exception
                        decDebA = "0"
                    End Try

                    Try
                        decHabA = dr3("CxpCdx_Hab")
                    Catch ex As Exception
                        decHabA = "0"
                    End Try

                    Try
                        datFecA = dr3("CxpCdx_Fec")
                    Catch ex As Exception
                        datFecA = Today
                    End Try
                    strFecDoc = Format(datFecA.Date, "yyyyMMdd")

                    Try
                        datVenA = dr3("CxpCdx_Ven")
                    Catch ex As Exception
                        datVenA = Today
                    End Try
                    strFecVen = Format(datVenA.Date, "yyyyMMdd")

                    Try
                        strDesA = dr3("CxpCdx_Des")
                    Catch ex As Exception
                        strDesA = ""
                    End Try

                    Try
                        decTcaA = dr3("CxpCdx_Tca")
                    Catch ex As Exception
                        decTcaA = "0"
                    End Try

                    Try
                        strTipA = dr3("CxpCdx_Tip")
                    Catch ex As Exception
                        strTipA = ""
                    End Try

                    Try
                        strPolA = dr3("CxpCdx_Pol")
                    Catch ex As Exception
                        strPolA = ""
                    End Try

                    Try
                        strBanA = dr3("CxpCdx_Ban")
                    Catch ex As Exception
                        strBanA = ""
                    End Try

                    ' Positional INSERT of 15 values; the order must match the columns of CxpCdx
                    ' exactly.
                    strDoc = "INSERT INTO CxpCdx VALUES (" + _
                        PreparaStr(strClave.Trim) + "," + _
                        PreparaStr(strDocA.Trim) + "," + _
                        PreparaStr(strNumA.Trim) + "," + _
                        PreparaStr(strPrvA.Trim) + "," + _
                        PreparaStr(strNomA.Trim) + "," + _
                        PreparaStr(strNatA.Trim) + "," + _
                        PreparaStr(decDebA) + "," + _
                        PreparaStr(decHabA) + "," + _
                        PreparaStr(strFecDoc) + "," + _
                        PreparaStr(strFecVen) + "," + _
                        PreparaStr(strDesA.Trim) + "," + _
                        PreparaStr(decTcaA) + "," + _
                        PreparaStr(strTipA.Trim) + "," + _
                        PreparaStr(strPolA.Trim) + "," + _
                        PreparaStr(strBanA.Trim) + ")"
                    dapDoc.InsertCommand = New SqlCommand(strDoc, cnnBDCxpAct)
                    strDatos = strDoc
                    Actualiza_DatosCxp()
                    If bolCierreAnual Then intKont += 1
                Next
                cnnBDCxpAct.Close()
                cnnBDCxpAct.Dispose()
                pbar1.Visible = False
            End If
        End Sub

        ''' <summary>
        ''' Looks up vwDoc by the current strClave on the open cnnBDCxpAct.
        ''' </summary>
        Private Sub Leer_Mov()
            Try
                bolExisteDoc = False
                strDoc = "SELECT * FROM vwDoc WHERE aCve = " + PreparaStr(strClave)
                cmdDoc = New SqlCommand(strDoc, cnnBDCxpAct)
                dapDoc.SelectCommand = New SqlCommand(strDoc, cnnBDCxpAct)
                darDoc = cmdDoc.ExecuteReader
                If darDoc.HasRows Then
                    If darDoc.Read Then
                        bolExisteDoc = True
                    End If
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString())
            Finally
                cmdDoc.Dispose()
                dapDoc.Dispose()
                If darDoc IsNot Nothing Then darDoc.Close()
            End Try

        End Sub

        ''' <summary>
        ''' Runs strDatos on cnnBDCxpAct, which the caller must have opened; a key violation is
        ''' reported as a duplicate document, any other failure with its message, and the
        ''' caller's loop continues.
        ''' </summary>
        Private Sub Actualiza_DatosCxp()
            Try
                cmdDatos = New SqlCommand(strDatos, cnnBDCxpAct)
                cmdDatos.ExecuteNonQuery()
                bolCierreAnual = True
            Catch ex As Exception
                If TypeOf ex Is SqlException AndAlso (CType(ex, SqlException).Number = 2627 OrElse CType(ex, SqlException).Number = 2601) Then
                    MessageBox.Show("DOCUMENTO " + strDocA + " DUPLICADO " + strPrvA + " " + strNomA.Trim)
                Else
                    MessageBox.Show("Error al actualizar datos: " + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                bolCierreAnual = False
            Finally
                cmdDatos.Dispose()
            End Try
        End Sub

        ''' <summary>
        ''' The statement goes through Actualiza_DatosCxp, so it runs on cnnBDCxpAct, which must be
        ''' open.
        ''' </summary>
        Private Sub Inicializar_consecutivo()
            Try
                dapTabla.DeleteCommand = New SqlCommand(strTabla, cnnBDCxp)
                strDatos = strTabla
                Actualiza_DatosCxp()
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                dapTabla.Dispose()
            End Try
        End Sub

        Private Sub Usuarios_conectados()
            Dim cnnBD As New SqlConnection
            Dim dapBD As New SqlDataAdapter
            Dim dasBD As New DataSet
            Dim strSelBD As String
            Dim strResBD As String
            Dim Ex As System.Exception
            Dim strcnlMs As String = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=master"

            'Antes de iniciar el borrado de datos, checa que no haya usuarios conectados a la base de datos
            Try

                bolCierreAnual = True
                cnnBD.ConnectionString = strcnlMs
                cnnBD.Open()
                strSelBD = "select spid, loginame, hostname, cmd " & _
                        "from master..sysprocesses where db_name(dbid)=@BD"
                dapBD = New SqlDataAdapter(strSelBD, cnnBD)
                ' Appending "" turns Nothing into an empty string, since AddWithValue with Nothing
                ' leaves the parameter without a value and the query fails.
                dapBD.SelectCommand.Parameters.AddWithValue("@BD", modstrBDOpe & "")
                dasBD = New DataSet
                dapBD.Fill(dasBD, "tblUsuario")

                strResBD = dasBD.Tables(0).Rows.Count.ToString
                ' Any session on the database asks for confirmation; answering No, or any error,
                ' leaves bolCierreAnual False for the caller to stop.
                If CInt(strResBD) > 0 Then
                    Respuesta = MessageBox.Show("No se puede generar la póliza de saldos iniciales " + vbCr + _
                        "Hay " + strResBD + " usuarios conectados Confirmar cierre...", _
                        "Status", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
                    If Respuesta = vbYes Then
                        bolCierreAnual = True
                    Else
                        bolCierreAnual = False
                    End If
                End If
            Catch Ex
                MsgBox(Ex.Message)
                bolCierreAnual = False
            Finally
                cmdDatos.Dispose()
            End Try

            dapBD.Dispose()
            dasBD.Dispose()
            cnnBD.Close()
            cnnBD.Dispose()
        End Sub

        Private Sub Asignar_conexion()
            ' The attach expects the data and log files as <name>_Data.mdf and <name>_Log.ldf
            ' under strPath; strPath and modstrBDCxp must be set before calling.
            strConecBD = "EXEC sp_attach_db '" + modstrBDCxp + "', '" + strPath + "\" + modstrBDCxp + "_Data.mdf', '" + strPath + "\" + modstrBDCxp + "_Log.ldf'"
            strDesconecBD = "EXEC sp_detach_db '" + modstrBDCxp + "', 'true'"
            strServer = modSvrSql
            ' POOLING=FALSE makes Close end the server session instead of returning it to a pool,
            ' where it would keep the database in use for a detach.
            strCnnBD = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDCxp & ";POOLING=FALSE"
            strCnnBDm = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=master"
        End Sub

        Private Sub Adjuntar_BD()
            cnnBD.ConnectionString = strCnnBDm
            Try
                cnnBD.Open()
                cmdDatos.Connection = cnnBD
                cmdDatos.CommandText = strConecBD
                cmdDatos.ExecuteNonQuery()
                bolBD = True
            Catch ex As Exception
                bolBD = False
            Finally
                cmdDatos.Dispose()
            End Try

            cmdDatos.Dispose()
            cnnBD.Close()
            cnnBD.Dispose()
        End Sub

        Private Sub Separar_BD()
            If bolBD Then
                cnnBD.ConnectionString = strCnnBDm
                Try
                    cnnBD.Open()
                    cmdDatos.Connection = cnnBD
                    cmdDatos.CommandText = strDesconecBD
                    cmdDatos.ExecuteNonQuery()
                    bolCierreAnual = True
                Catch ex As Exception
                    MessageBox.Show("Error al separar la Base de Datos" + vbCr + ex.Message.ToString(), strSistema, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    bolCierreAnual = False
                Finally
                    cmdDatos.Dispose()
                End Try
                cmdDatos.Dispose()
                cnnBD.Close()
                cnnBD.Dispose()
            End If
        End Sub

        Private Sub Copiar_BaseDatos()
            strBDactual = modstrBDCxp
            strAnoPasado = Format(Val(modAno) - 1, "0000").ToString
            strBDAnoPasado = Mid(modstrBDCxp, 1, 13) + strAnoPasado

            ChDir(modPathBD + "\Cxp")

            ' Relative names rely on the ChDir above; an existing last-year data file is taken to
            ' mean the closing was already done.
            If Dir(strBDAnoPasado + "_Data.MDF") <> "" Then
                MessageBox.Show("El cierre ya fué realizado" + vbCr + "La Base de Datos " + strBDAnoPasado + ", ya existe", "Error ", MessageBoxButtons.OK, MessageBoxIcon.Error)
                bolCierreAnual = False
            Else
                Try
                    ' If the log copy throws after the data copy succeeded, the data file stays
                    ' behind and the check above will then report the closing as done.
                    FileCopy(strBDactual + "_Data.MDF", strBDAnoPasado + "_Data.MDF")
                    FileCopy(strBDactual + "_Log.LDF", strBDAnoPasado + "_Log.LDF")
                    ' Only after both copies succeed does the module state switch to last year's
                    ' database and year.
                    modstrBDCxp = strBDAnoPasado
                    modAno = strAnoPasado
                    modstrcnnBDCxp = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDCxp & ";POOLING=FALSE"
                    bolCierreAnual = True
                Catch ex As System.Exception
                    MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    bolCierreAnual = False
                End Try
            End If
        End Sub

        Private Sub Grabar_VectorAnos()

            cnnBDSEG.ConnectionString = modstrCnnBDSEG
            ' Opened outside the Try, so an open failure reaches the caller without the message
            ' below.
            cnnBDSEG.Open()
            Try
                ' The UPDATE has no WHERE, so every row of SegAnos receives the same vector.
                strAnos = "UPDATE SegAnos SET SegAnos_VectorAnos = " + PreparaStr(strVectorAnos.ToString)

                dapAnos.UpdateCommand = New SqlCommand(strAnos, cnnBDSEG)
                strDatos = strAnos
                Actualiza_DatosSeg()
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                cnnBDSEG.Close()
                cnnBDSEG.Dispose()
                dapAnos.Dispose()
            End Try
        End Sub

        Private Sub Actualiza_DatosSeg()
            Try
                cmdDatos = New SqlCommand(strDatos, cnnBDSEG)
                cmdDatos.ExecuteNonQuery()
                bolCierreAnual = True
            Catch ex As Exception
                MessageBox.Show("Error al actualizar datos: " + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                bolCierreAnual = False
            Finally
                cmdDatos.Dispose()
            End Try
        End Sub

        ''' <summary>
        ''' Blank or all-space input becomes an unquoted NULL; anything else has each single quote
        ''' doubled and is wrapped in quotes, e.g. " it's " gives 'it''s'. Nothing throws on Trim,
        ''' which is why callers default every field to "" first.
        ''' </summary>
        Private Function PreparaStr(ByVal strValor As String) As String
            If strValor.Trim = "" Then
                Return "NULL"
            End If
            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim & "'"
        End Function

        Private Sub Carga_ParametrosImagenes()
            modLogoChico = modPathImag + "\Sierra1x.png"
            modLogoGrande = modPathImag + "\Sierra1.png"
            modLogoSolo = modPathImag + "\Sierra6.jpg"
            modLogoSierra = modPathImag + "\Sierra4.jpg"
        End Sub

        Private Sub Parametros_ProgressBar()
            'Parámetros para la barra de progreso
            pbar1.Visible = True
            pbar1.Minimum = 0
            pbar1.Maximum = intMax
            pbar1.Value = 0
            pbar1.Step = 1
        End Sub

        Public Function PruebaConexion_BDCxp(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
            strCnnBD = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & strBDAnoPasado & ";POOLING=FALSE"
            If cnnBDCxp.State <> ConnectionState.Open Then
                Try
                    cnnBDCxp.ConnectionString = strCnnBD  'Cambia las cadena de conexion a una BD local
                    cnnBDCxp.Open()
                    Return ""
                Catch ex As Exception
                    Return ex.Message
                Finally
                    cnnBDCxp.Close()
                    cnnBDCxp.Dispose()
                End Try
            Else
                Return ""
            End If
        End Function

        Private Sub IniciarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IniciarToolStripButton.Click
            Respuesta = MessageBox.Show("Desea transferir movimientos ?" + vbCr + vbCr + _
                "Este proceso verifica documentos y movimientos registrados" + vbCr + _
                "en la Base de Datos del año pasado, y los registra en la " + vbCr + _
                "Base de Datos actual. " + vbCr + "Se recomienda tener un respaldo.", _
                     "Confirmar proceso!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)

            ' The dialog defaults to No, so pressing Enter does not start the transfer.
            If Respuesta = MsgBoxResult.Yes Then

                bolCierreAnual = True

                Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                ' Saved before the run and restored afterwards, so early exits inside
                ' Proceso_TransfMovimientos still leave modstrBDCxp on the current year.
                strModStrBDCxp = modstrBDCxp
                intKont = 0
                Proceso_TransfMovimientos()
                modstrBDCxp = strModStrBDCxp
                Cursor.Current = System.Windows.Forms.Cursors.Default
                ' The button stays disabled and the progress bar is disposed, so each opening of
                ' the form runs the transfer at most once.
                IniciarToolStripButton.Enabled = False
                pbar1.Dispose()
                If bolCierreAnual = False Then
                    lblFinProceso.Text = "Proceso abortado."
                End If
            End If
        End Sub


    End Class
End Namespace
