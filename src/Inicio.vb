Imports System.Data.SqlClient
Namespace TelveNix
''' <summary>
''' The program's start: the settings into the globals, the databases (created from the shipped
''' schema when missing), the DIOT database, the parameters and the user's data, then the main
''' window.
''' </summary>
Public Module modInicio
    ''' <summary>
    ''' Visual styles are enabled before any form is created. The main window runs only when Iniciar
    ''' returns True, so a failed start ends the program without a window.
    ''' </summary>
    Public Sub Main()
        Application.EnableVisualStyles()
        If Iniciar() Then Application.Run(New frmCxp_Principal)
    End Sub

    ''' <summary>Returns False, after showing why, when the SQL server can't be used.</summary>
    Public Function Iniciar() As Boolean
        ' The settings must come first: every connection string below depends on modSvrSql,
        ' modPswSql and modClaveLicencia.
        Leer_Configuracion()
        Dim frmMsg As New frmCxp_MsgConecSql
        ' The wait message is shown before the first server call, and Finally closes it whether
        ' the start succeeds or fails.
        frmMsg.Show("Conectando a servidor SQL")
        Try
            ' This order must hold: the security database must exist for Leer_Seguridad, which may
            ' change modAno, and Nombrar_BasesDatos then puts that year into the Cxp and Cnt
            ' names.
            Crear_BaseDatos("BDSeg_" & modClaveLicencia, "Seg", "BDSeg.sql")
            Leer_Seguridad()
            Nombrar_BasesDatos()
            ' Each missing database is created and scripted, so the first start in a new working
            ' year builds that year's Cxp and Cnt databases.
            Crear_BaseDatos(modstrBDCxp, "Cxp", "BDCxp.sql")
            Crear_BaseDatos(modstrBDCnt, "Cnt", "BDCnt.sql")
            Crear_BaseDatos(modstrBDOpe, "Ope", "BDOpe.sql")
            Dim claDiot As New clase_CrearBDdiot
            claDiot.Verifica_Diot()
            ' This is checked after Verifica_Diot, so it is also "1" when that call has just
            ' created the DIOT database.
            modStaCnxDot = If(Existe_BaseDatos(modstrBDDot), "1", "0")
            ' The parameters are read last because Leer_Parametros reads both the Cxp and the Ope
            ' databases.
            Leer_Parametros()
        Catch ex As Exception
            ' Any exception of the sequence lands here, including a missing script file, not only
            ' connection failures, and the start stops.
            MessageBox.Show(ex.Message, "No hay conexión al servidor SQL", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            frmMsg.Close()
        End Try
        Return True
    End Function

    Private Sub Leer_Configuracion()
        With My.Settings
            modSvrSql = .modSvrSql
            modPswSql = .modPswSql
            modNomSvrSql = .modNomSvrSql
            modClaveLicencia = .modClaveLicencia
            modAno = .modAno
            modCnx = CInt(.modCnx)
            modSistema = CInt(.modSistema)
            modPathBD = .modPathBD
            ' A relative image folder resolves against the executable's folder; Path.Combine keeps
            ' the setting unchanged when it is already rooted.
            modPathImag = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, .modPathImag)
            modPathDirZalvirio = .modPathDirZalvirio
            modPathDirLog = .modPathDirLog
            modClaveUsuarioAcceso = .modClaveUsuarioAcceso
            modNombreUsuarioAcceso = .modNombreUsuarioAcceso
            modStaRep = CInt(.modStaRep)
            mWidht = CInt(.mWidht)
            mHeight = CInt(.mHeight)
        End With
        ' Formats the month with two digits, so March gives "03".
        modMesOpe = Format(Today.Month, "00")
        ' The "\" separators are converted to the platform's separator by CargaImagen.
        modLogoChico = modPathImag & "\Sierra1x.png"
        modLogoGrande = modPathImag & "\Sierra1.png"
        modLogoSolo = modPathImag & "\Sierra6.jpg"
        modLogoSierra = modPathImag & "\Sierra4.jpg"
        ' The security connection string is built here because it does not depend on the year, and
        ' Leer_Seguridad needs it first.
        modstrCnnBDSEG = Cadena_Conexion("BDSeg_" & modClaveLicencia)
    End Sub

    ''' <summary>The names and connection strings of the databases of the working year modAno, and the DIOT database's name (Verifica_Diot builds its connection string).</summary>
    Private Sub Nombrar_BasesDatos()
        ' Only the Cxp and Cnt names include modAno, so a change of working year switches to other
        ' databases while Ope and Dot stay shared.
        modstrBDCxp = "BDCxp_" & modClaveLicencia & "_" & modAno
        modstrBDCnt = "BDCnt_" & modClaveLicencia & "_" & modAno
        modstrBDOpe = "BDOpe_" & modClaveLicencia
        modstrBDDot = "BDDot_" & modClaveLicencia
        modstrcnnBDCxp = Cadena_Conexion(modstrBDCxp)
        modstrcnnBDCnt = Cadena_Conexion(modstrBDCnt)
        modstrcnnBDOpe = Cadena_Conexion(modstrBDOpe)
    End Sub

    Private Function Cadena_Conexion(ByVal strBD As String) As String
        ' Connects as sa with modPswSql. POOLING=FALSE makes each Close end the server connection
        ' instead of returning it to a pool.
        Return "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & strBD & ";POOLING=FALSE"
    End Function

    Private Function Existe_BaseDatos(ByVal strBD As String) As Boolean
        ' Queries the master catalogue; a count above zero means a database of that name exists.
        Using cnn As New SqlConnection(Cadena_Conexion("master")), cmd As New SqlCommand("SELECT COUNT(*) FROM master..sysdatabases WHERE name = @BD", cnn)
            cmd.Parameters.AddWithValue("@BD", strBD)
            cnn.Open()
            Return CInt(cmd.ExecuteScalar()) > 0
        End Using
    End Function

    ''' <summary>
    ''' Creates the database strBD in modPathBD\strCarpeta and runs its script of the Esquema
    ''' folder (batches separated by GO lines), unless it exists already.
    ''' </summary>
    Friend Sub Crear_BaseDatos(ByVal strBD As String, ByVal strCarpeta As String, ByVal strScript As String)
        ' The existence check makes repeated starts harmless: an existing database is never
        ' scripted again, so later script changes do not reach it.
        If Existe_BaseDatos(strBD) Then Exit Sub
        Dim strPath As String = modPathBD & "\" & strCarpeta
        IO.Directory.CreateDirectory(strPath)
        ' CREATE DATABASE takes no parameters, so the name and path are joined into the text. The
        ' data and log files go to modPathBD\strCarpeta as strBD_Data.MDF and strBD_Log.LDF.
        Ejecutar(Cadena_Conexion("master"), "CREATE DATABASE " & strBD & " ON (NAME = " & strBD & "_Data, FILENAME = '" & strPath & "\" & strBD & "_Data.MDF') LOG ON (NAME = " & strBD & "_Log, FILENAME = '" & strPath & "\" & strBD & "_Log.LDF')")
        ' The script is read from the Esquema folder beside the executable; a missing file throws,
        ' and Iniciar shows the error.
        Dim strTexto As String = IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Esquema", strScript))
        ' GO is a client batch separator, not T-SQL, so the text is split on lines holding only
        ' GO, in any case and with blanks around it. "CREATE TABLE A…", a GO line and "CREATE
        ' TABLE B…" therefore run as two batches.
        For Each strLote As String In Text.RegularExpressions.Regex.Split(strTexto, "^\s*GO\s*$", Text.RegularExpressions.RegexOptions.Multiline Or Text.RegularExpressions.RegexOptions.IgnoreCase)
            ' Blank pieces, such as the text after a final GO, are skipped; each batch runs on a
            ' fresh connection to the new database.
            If strLote.Trim <> "" Then Ejecutar(Cadena_Conexion(strBD), strLote)
        Next
    End Sub

    Private Sub Ejecutar(ByVal strCnn As String, ByVal strSql As String)
        Using cnn As New SqlConnection(strCnn), cmd As New SqlCommand(strSql, cnn)
            cnn.Open()
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>The parameter row '0001' of CxpPrm into the globals the screens read.</summary>
    Public Sub Leer_Parametros()
        ' Only row '0001' is read. When it is missing, every parameter keeps its previous value
        ' and the warehouse name is not looked up.
        Using cnn As New SqlConnection(modstrcnnBDCxp), cmd As New SqlCommand("SELECT * FROM CxpPrm WHERE CxpPrm_Cve = @Cve", cnn)
            cmd.Parameters.AddWithValue("@Cve", "0001")
            cnn.Open()
            Using dr As SqlDataReader = cmd.ExecuteReader()
                If Not dr.Read() Then Exit Sub
                ' Campo gives "" for NULL and the raw column value otherwise; the numeric fields
                ' pass through Val, which turns "" into 0.
                Dim Campo = Function(strCol As String) If(IsDBNull(dr("CxpPrm_" & strCol)), "", dr("CxpPrm_" & strCol))
                modVecCxp = Campo("VecCxp")
                modintDigDoc = Val(Campo("DigDoc"))
                modTca = Val(Campo("Tca"))
                modPiva = Val(Campo("Iva"))
                modstrGpo = Campo("Gpo")
                modstrSel = Campo("Sel")
                modBanco = Campo("Ban")
                modPolCar = Campo("PolCar")
                modPolAbo = Campo("PolAbo")
                modAlm = Campo("Alm")
                ' Each line holding two assignments stores an account key and its name.
                modCtaIva = Campo("CtaIva") : modNomCtaIva = Campo("NomIva")
                modCtaIva2 = Campo("CtaIva2") : modNomCtaIva2 = Campo("NomIva2")
                modCtaCnt5 = Campo("CtaIvaGto") : modNomCtaCnt5 = Campo("NomIvaGto")
                modCtaCnt3 = Campo("CtaIvaRet") : modNomCtaCnt3 = Campo("NomIvaRet")
                modCtaCnt4 = Campo("CtaIsrRet") : modNomCtaCnt4 = Campo("NomIsrRet")
                modCtaCntIepsAcr = Campo("CtaIepsAcr") : modNomCtaCntIepsAcr = Campo("NomIepsAcr")
                modCtaCntIepsTra = Campo("CtaIepsTra") : modNomCtaCntIepsTra = Campo("NomIepsTra")
                modClaveLicenciaAlt = Campo("LicAlt")
                modintSigno = Val(Campo("Signo"))
                moddecImp = Val(Campo("Imp"))
                mdecPisrR = Val(Campo("PorIsrRet"))
                mdecPivaR = Val(Campo("PorIvaRet"))
                mdecPorFle = Val(Campo("PorFle"))
                mdecPorOut = Val(Campo("PorOut"))
                mCtaIvaRetOut = Campo("CtaIvaRetOut") : mNomCtaIvaRetOut = Campo("NomIvaRetOut")
                mIva0 = Val(Campo("Iva0"))
                mIva1 = Val(Campo("Iva1"))
            End Using
            ' The same connection object is closed, pointed at the operations database and
            ' reopened to look up the warehouse name.
            cnn.Close()
            cnn.ConnectionString = modstrcnnBDOpe
            cnn.Open()
            Using cmd2 As New SqlCommand("SELECT OpeAlm_Nom FROM OpeAlm WHERE OpeAlm_Clave = @Alm", cnn)
                cmd2.Parameters.AddWithValue("@Alm", modAlm)
                ' ExecuteScalar returns Nothing when no warehouse has the key modAlm, which leaves
                ' modNomAlm as "".
                modNomAlm = CStr(If(cmd2.ExecuteScalar(), "")).Trim
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' The year vector of SegAnos and the options of the session's user. This system's slot of the
    ''' vector (modSistema), once an annual close has written it, is the working year; until then
    ''' the setting modAno is.
    ''' </summary>
    Private Sub Leer_Seguridad()
        Using cnn As New SqlConnection(modstrCnnBDSEG)
            cnn.Open()
            Using cmd As New SqlCommand("SELECT SegAnos_VectorAnos FROM SegAnos", cnn)
                ' ExecuteScalar takes the vector from the first row of SegAnos only.
                modVectorAnos = CStr(cmd.ExecuteScalar())
            End Using
            ' Reads this system's four-character slot, so modSistema 3 reads characters 9 to 12. A
            ' vector too short for the slot gives "", which Val turns into 0.
            Dim strAno As String = Mid(modVectorAnos, 4 * (modSistema - 1) + 1, 4)
            ' Only a slot above zero replaces the year from the settings; a blank or all-zero slot
            ' keeps modAno.
            If Val(strAno) > 0 Then modAno = strAno
            Using cmd As New SqlCommand("SELECT SegUsu_Opciones FROM SegUsu WHERE SegUsu_Cve = @Cve", cnn)
                cmd.Parameters.AddWithValue("@Cve", modClaveUsuarioAcceso)
                ' An unknown user key gives Nothing, which becomes "" options.
                modOpciones = CStr(If(cmd.ExecuteScalar(), ""))
            End Using
        End Using
    End Sub
End Module
End Namespace
