' Creates, on first run, the SQL Server database for the DIOT working data under SierraBD\Dot on
' the drive of the current directory, and publishes its connection string in modstrcnnBDDot.
' Verifica_Diot drives the work: it makes sure the folders exist, and only when the data file is
' missing does it run a fixed sequence of CREATE and INSERT statements. Each statement is put in
' the shared field strVersion and then run by Actualiza_BDDot, which opens and closes its own
' connection, or by Actualiza_BDDot2, which reuses the connection that Alta_Paises keeps open for
' the country rows. Results come back through the bolError field, not return values, and bolDot
' chooses which connection string a statement runs on.
Option Explicit On
Imports System.Data.SqlClient

Namespace TelveNix
''' <summary>
''' All working state lives in instance fields that the methods share, so each step depends on
''' fields the previous step left set, chiefly strVersion, bolDot and cnnBDDot.
''' </summary>
Public Class clase_CrearBDdiot
    ''' <summary>
    ''' One connection object is reused by every statement. Actualiza_BDDot closes and disposes it
    ''' after each statement, so its ConnectionString is assigned again before every Open.
    ''' </summary>
    Dim cnnBDDot As New SqlConnection
    ''' <summary>
    ''' Receives an InsertCommand built from each statement and is disposed after each one; the
    ''' statements themselves run through cmdVersion.
    ''' </summary>
    Dim dapVersion As New SqlDataAdapter
    Dim dasVersion As New DataSet
    ''' <summary>
    ''' Rebuilt from strVersion on every execution and disposed right after it.
    ''' </summary>
    Dim cmdVersion As New SqlCommand
    Dim darVersion As SqlDataReader
    ''' <summary>
    ''' strVersion carries the SQL text from the caller to Actualiza_BDDot and Actualiza_BDDot2,
    ''' which take no parameters, so it must be assigned just before each call.
    ''' </summary>
    Dim strVersion, strLinea As String
    ''' <summary>
    ''' strCarp is the folder being checked or created, strPath the folder used in the CREATE
    ''' DATABASE file names, and strVec the 100-character seed for the vector columns.
    ''' </summary>
    Dim strPath, strCarp, strVec As String
    Dim ExisteCarpeta As Boolean
    ''' <summary>
    ''' bolError is set by every execution, True after an exception and False after success, so it
    ''' reflects only the latest statement. bolDot True makes Actualiza_BDDot connect with
    ''' modstrcnnBDOpe instead of modstrcnnBDDot.
    ''' </summary>
    Dim bolError, bolDot As Boolean
    ''' <summary>
    ''' Parallel arrays: entry i of strCvePais is a two-letter key and entry i of strNomPais is its
    ''' name. A bound of 241 gives indexes 0 to 241; index 0 is never filled or inserted.
    ''' </summary>
    Dim strCvePais(241), strNomPais(241) As String
    ''' <summary>
    ''' intMax is the last index Alta_Paises inserts and must equal the last filled index of both
    ''' arrays; intI is the loop counter, kept as a field.
    ''' </summary>
    Dim intMax As Integer = 241, intI As Integer

    ''' <summary>
    ''' On every path that reaches Exit Sub or End Sub, modstrcnnBDDot is assigned, including the
    ''' early exit after a failed CREATE DATABASE. An exception from the Open in Alta_Paises is not
    ''' caught here and leaves the method before the final assignment.
    ''' </summary>
    Sub Verifica_Diot()
        'Verificamos la existencia del Directorio SierraBD
        strCarp = Mid(CurDir(), 1, 2) & "\SierraBD"
        ' Mid(CurDir(), 1, 2) keeps the drive letter and colon, so with a current directory of
        ' C:\Programa the folder checked is C:\SierraBD, at the root of that drive.
        ExisteCarpeta = System.IO.Directory.Exists(strCarp)
        If Not ExisteCarpeta = True Then
            Try
                ' Any error creating the folder is swallowed and execution goes on to the next
                ' check.
                MkDir(strCarp)           'Creamos el directorio SierraBD
            Catch ex As Exception
            End Try
        End If

        ' strCarp is left pointing at the Dot folder, and the ChDir below uses it as the working
        ' directory.
        strCarp = Mid(CurDir(), 1, 2) & "\SierraBD\Dot"
        ExisteCarpeta = System.IO.Directory.Exists(strCarp)
        If Not ExisteCarpeta = True Then
            Try
                MkDir(strCarp)           'Creamos el directorio Dot
            Catch ex As Exception
            End Try
        End If
        'Verificamos la existencia de la Base de Datos.
        If Not System.IO.File.Exists(Mid(CurDir(), 1, 2) & "\SierraBD\Dot\BDDot_" & modClaveLicencia & "_Data.MDF") Then
            'Si no esta la Base de Datos en el disco entonces creamos la Base de Datos
            Call ChDir(strCarp)
            ' The database name and the file name tested above are built from the same key: for
            ' key K the database is BDDot_K and its data file is BDDot_K_Data.MDF, so the
            ' existence test matches what is created here.
            modstrBDDot = "BDDot_" & modClaveLicencia
            ' strPath is rebuilt from CurDir() after ChDir; the drive is unchanged, so it names
            ' the same Dot folder.
            strPath = Mid(CurDir(), 1, 2) & "\SierraBD\Dot"
            ' Only the logical names and file paths go through PreparaStr and become quoted
            ' literals. The database name is concatenated as it is, so it must be a valid unquoted
            ' identifier. The log file sits beside the data file as BDDot_K_Log.LDF.
            strVersion = "CREATE DATABASE " & modstrBDDot & " ON ( NAME = " & PreparaStr(modstrBDDot & "_Data") & ", FILENAME = " & PreparaStr(strPath & "\" & modstrBDDot & "_Data.MDF") & " ) LOG ON ( NAME = " & PreparaStr(modstrBDDot & "_Log") & ", FILENAME = " & PreparaStr(strPath & "\" & modstrBDDot & "_Log.LDF") & " )"
            ' CREATE DATABASE cannot connect to the database it is about to create, so this flag
            ' makes Actualiza_BDDot use modstrcnnBDOpe for this one statement.
            bolDot = True
            ' bolError is read once modstrcnnBDDot is set below. If CREATE DATABASE fails, the
            ' message is shown and the CREATE TABLE statements below do not run.
            Call Actualiza_BDDot()
            'Inicializamos los tablas de la Base de Datos.
            modstrcnnBDDot = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDDot & ";POOLING=FALSE"
            ' Every later statement runs inside the new database through modstrcnnBDDot, which is
            ' assigned just above.
            bolDot = False
            If bolError = True Then Exit Sub
            'Tabla para almacenar cada una de las lineas del reporte que se va generar para la aclaracion de la DIOT
            strVersion = "CREATE TABLE DotDiot (DotDiot_TipTer char(2), " & _
                                               "DotDiot_TipOpe char(2), " & _
                                               "DotDiot_Rfc char(20), " & _
                                               "DotDiot_IdFis char(20), " & _
                                               "DotDiot_NomExt char(80), " & _
                                               "DotDiot_Pai char(2), " & _
                                               "DotDiot_Nac char(8), " & _
                                               "DotDiot_VaAc15 decimal (18,0), " & _
                                               "DotDiot_IvPgNoAc15 decimal (18,0), " & _
                                               "DotDiot_VaAc10 decimal (18,0), " & _
                                               "DotDiot_IvPgNoAc10 decimal (18,0), " & _
                                               "DotDiot_VaAcImp15 decimal (18,0), " & _
                                               "DotDiot_IvPgNoAcImp15 decimal (18,0), " & _
                                               "DotDiot_VaAcImp10 decimal (18,0), " & _
                                               "DotDiot_IvPgNoAcImp10 decimal (18,0), " & _
                                               "DotDiot_VaAcImpExe decimal (18,0), " & _
                                               "DotDiot_VaAcZro decimal (18,0), " & _
                                               "DotDiot_VaAcExe decimal (18,0), " & _
                                               "DotDiot_IvaRet decimal (18,0), " & _
                                               "DotDiot_IvaDev decimal (18,0))"
            ' From here on bolError is not checked again: a failing statement shows its message
            ' and the remaining statements still run. DotDiot amounts are decimal(18,0), whole
            ' units, while DotDoc below keeps two decimals.
            Call Actualiza_BDDot()
            'Vista de la Tabla: DotDiot: vwDiot
            strVersion = "CREATE VIEW vwDiot AS " & _
                         "SELECT DotDiot_TipTer AS aTte, " & _
                                "DotDiot_TipOpe AS aTop, " & _
                                "DotDiot_Rfc AS aRfc, " & _
                                "DotDiot_IdFis AS aIdf, " & _
                                "DotDiot_NomExt AS aNoe, " & _
                                "DotDiot_Pai AS aPai, " & _
                                "DotDiot_Nac AS aNac, " & _
                                "DotDiot_VaAc15 AS aA15, " & _
                                "DotDiot_IvPgNoAc15 AS aI15, " & _
                                "DotDiot_VaAc10 AS aA10, " & _
                                "DotDiot_IvPgNoAc10 AS aI10, " & _
                                "DotDiot_VaAcImp15 AS aAI15, " & _
                                "DotDiot_IvPgNoAcImp15 AS aII15, " & _
                                "DotDiot_VaAcImp10 AS aAI10, " & _
                                "DotDiot_IvPgNoAcImp10 AS aII10, " & _
                                "DotDiot_VaAcImpExe AS aAIex, " & _
                                "DotDiot_VaAcZro AS aAzr, " & _
                                "DotDiot_VaAcExe AS aAex, " & _
                                "DotDiot_IvaRet AS aIre, " & _
                                "DotDiot_IvaDev AS aIdv " & _
                        "FROM DotDiot"
            ' vwDiot only renames each DotDiot column to a short alias, in the same order. A
            ' column added to DotDiot does not appear in the view unless it is added to this
            ' SELECT too.
            Call Actualiza_BDDot()

            'Tabla para almacenar los documentos que se incluiran en la aclaracion de la DIOT
            ' The 41 columns frmCxp_Movimientos.Diot.vb writes (Grabar_Diot2, INSERT without a column
            ' list) and reads by position (Leer_Fac): key tip+prv+doc, tip '0' purchase / '1'
            ' payment, the amounts by VAT group (national, then imported) and the voucher key that
            ' frmCxp_ManBorCdx deletes by.
            strVersion = "CREATE TABLE DotDoc (DotDoc_Cve char(18), DotDoc_Tip char(1), DotDoc_Prv char(5), DotDoc_Doc varchar(12), DotDoc_Fec datetime, DotDoc_Ded decimal (18,2), " & _
                                           "DotDoc_Va15 decimal (18,2), DotDoc_Iva15 decimal (18,2), DotDoc_IvaNa15 decimal (18,2), DotDoc_Va10 decimal (18,2), DotDoc_Iva10 decimal (18,2), DotDoc_IvaNa10 decimal (18,2), " & _
                                           "DotDoc_Va0 decimal (18,2), DotDoc_Iva0 decimal (18,2), DotDoc_IvaNa0 decimal (18,2), DotDoc_VaEx decimal (18,2), DotDoc_IvaEx decimal (18,2), DotDoc_IvaNaEx decimal (18,2), " & _
                                           "DotDoc_VaTot decimal (18,2), DotDoc_IvaTot decimal (18,2), DotDoc_IvaNaTot decimal (18,2), DotDoc_IvaRet decimal (18,2), DotDoc_OtrRet decimal (18,2), " & _
                                           "DotDoc_VaIm15 decimal (18,2), DotDoc_IvaIm15 decimal (18,2), DotDoc_IvaNaIm15 decimal (18,2), DotDoc_VaIm10 decimal (18,2), DotDoc_IvaIm10 decimal (18,2), DotDoc_IvaNaIm10 decimal (18,2), " & _
                                           "DotDoc_VaIm0 decimal (18,2), DotDoc_IvaIm0 decimal (18,2), DotDoc_IvaNaIm0 decimal (18,2), DotDoc_VaImEx decimal (18,2), DotDoc_IvaImEx decimal (18,2), DotDoc_IvaNaImEx decimal (18,2), " & _
                                           "DotDoc_VaImTot decimal (18,2), DotDoc_IvaImTot decimal (18,2), DotDoc_IvaNaImTot decimal (18,2), DotDoc_IvaDevDsc decimal (18,2), DotDoc_Erp char(3), DotDoc_Pol char(10))"
            ' DotDoc has no primary key or index, so the schema does not stop two rows from having
            ' the same DotDoc_Cve. All amounts are decimal(18,2).
            Call Actualiza_BDDot()
            'Creamos la tabla de la Version
            strVersion = "CREATE TABLE DotVersion (DotVersion_Vector char(100))"
            ' The table gets exactly one row here, the one inserted next.
            Call Actualiza_BDDot()
            ' StrDup(100, "0") yields 100 zero characters, which fill the char(100) column exactly
            ' with no padding.
            strVec = StrDup(100, "0")
            ' PreparaStr wraps the vector in quotes; it is never blank, so it is never turned into
            ' NULL.
            strVersion = "INSERT INTO DotVersion VALUES (" & PreparaStr(strVec) & ")"
            Call Actualiza_BDDot()
            ' DotPrm_Cve carries no constraint; the only row created here has key 0001 and an
            ' all-zero vector.
            strVersion = "CREATE TABLE DotPrm (DotPrm_Cve char(4), DotPrm_VecDot char(100))"
            Call Actualiza_BDDot()
            ' strVec still holds the same 100 zeros; rebuilding it keeps this insert independent
            ' of the one above.
            strVec = StrDup(100, "0")
            strVersion = "INSERT INTO DotPrm VALUES (" & PreparaStr("0001") & "," & PreparaStr(strVec) & ")"
            Call Actualiza_BDDot()

            ' DotPai_Cve is NOT NULL and the primary key, so each two-letter code can be inserted
            ' once. A repeated code fails only its own insert, and a blank one would fail because
            ' PreparaStr turns it into NULL. The longest name in Asigna_Pais is well under the 150
            ' characters of DotPai_Nom.
            strVersion = "CREATE TABLE DotPai (DotPai_Cve char(2) NOT NULL, DotPai_Nom char(150), PRIMARY KEY (DotPai_Cve))"
            Call Actualiza_BDDot()
            'Vista de la Tabla: DotPai: vwPai
            strVersion = "CREATE VIEW vwPai AS " & _
                         "SELECT DotPai_Cve AS aCve, " & _
                         "       DotPai_Nom AS aNom " & _
                         "FROM DotPai"
            ' vwPai exposes the key as aCve and the name as aNom.
            Call Actualiza_BDDot()


            ' Country rows are loaded last, once DotPai exists; Alta_Paises opens its own
            ' connection on modstrcnnBDDot.
            Call Alta_Paises()
        End If

        ' Runs on both paths. When the data file already existed, modstrBDDot is not set in this
        ' method, so the string uses whatever value it already holds. POOLING=FALSE makes every
        ' Open create a new physical connection.
        modstrcnnBDDot = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDDot & ";POOLING=FALSE"

    End Sub
    ''' <summary>
    ''' Runs the statement in strVersion on a fresh open of cnnBDDot, then closes and disposes the
    ''' connection, command and adapter, so each call stands alone. Errors are not passed to the
    ''' caller: the message is shown in a MessageBox and bolError is set True.
    ''' </summary>
    Private Sub Actualiza_BDDot()
        Try
            ' True only for CREATE DATABASE, which must run through modstrcnnBDOpe because the
            ' target database does not exist yet.
            If bolDot = True Then
                cnnBDDot.ConnectionString = modstrcnnBDOpe
            Else
                cnnBDDot.ConnectionString = modstrcnnBDDot
            End If
            ' If Open fails, the Catch still shows the message, sets bolError, and Finally
            ' releases the objects.
            cnnBDDot.Open()             'Abrimos la conexión con la Base de Datos.
            cmdVersion = New SqlCommand(strVersion, cnnBDDot)
            dapVersion.InsertCommand = New SqlCommand(strVersion, cnnBDDot)
            cmdVersion.ExecuteNonQuery()
            ' Reset on success so a failure from an earlier statement does not carry over to this
            ' one.
            bolError = False
        Catch ex As Exception
            bolError = True
            MessageBox.Show(ex.Message.ToString)
        Finally
            ' Finally runs on success and on failure, so the connection never stays open between
            ' statements.
            dapVersion.Dispose()        'Liberamos recursos.
            cmdVersion.Dispose()        'Liberamos recursos.
            cnnBDDot.Close()            'Cerramos la conexión
            cnnBDDot.Dispose()          'Liberamoa recursos
        End Try
    End Sub
    ''' <summary>
    ''' Executes and reports errors just like Actualiza_BDDot, but it neither opens nor closes
    ''' cnnBDDot: the caller must open it first and close it afterwards. This lets Alta_Paises run
    ''' all its inserts on one connection.
    ''' </summary>
    Private Sub Actualiza_BDDot2()
        Try
            cmdVersion = New SqlCommand(strVersion, cnnBDDot)
            dapVersion.InsertCommand = New SqlCommand(strVersion, cnnBDDot)
            cmdVersion.ExecuteNonQuery()
            bolError = False
        Catch ex As Exception
            bolError = True
            MessageBox.Show(ex.Message.ToString)
        Finally
            ' Only the command and adapter are released here; the connection stays open for the
            ' next insert.
            dapVersion.Dispose()        'Liberamos recursos.
            cmdVersion.Dispose()        'Liberamos recursos.
        End Try
    End Sub

    ''' <summary>
    ''' Fills the arrays, opens one connection to the new database and inserts rows 1 to intMax in
    ''' array order, then closes and disposes that connection.
    ''' </summary>
    Private Sub Alta_Paises()
        Asigna_Pais()
        ' Assigned again because the last Actualiza_BDDot call left cnnBDDot closed and disposed.
        cnnBDDot.ConnectionString = modstrcnnBDDot
        ' This Open is outside any Try, so a failure here propagates out through Verifica_Diot to
        ' its caller.
        cnnBDDot.Open()
        ' Starts at 1 because index 0 of both arrays is never filled; with intMax at 241 this
        ' inserts 241 rows, MX first.
        For intI = 1 To intMax
            'Agregamos el pais a la tabla DotPai
            strVersion = "INSERT INTO DotPai VALUES (" & PreparaStr(strCvePais(intI)) & "," & _
                                                          PreparaStr(strNomPais(intI)) & ")"
            ' A failed insert shows its message and the loop goes on with the next country.
            Call Actualiza_BDDot2()
        Next

        cnnBDDot.Close()            'Cerramos la conexión
        cnnBDDot.Dispose()          'Liberamoa recursos
    End Sub

    ''' <summary>
    ''' Index i of both arrays must describe the same country: index 1 is MX with Estados Unidos
    ''' Mexicanos, and index 222 is US with Estados Unidos de América. All codes are filled first,
    ''' then all names, in the same index order.
    ''' </summary>
    Private Sub Asigna_Pais()
        strCvePais(1) = "MX"
        strCvePais(2) = "AD"
        strCvePais(3) = "AE"
        strCvePais(4) = "AF"
        strCvePais(5) = "AG"
        strCvePais(6) = "AI"
        strCvePais(7) = "AL"
        strCvePais(8) = "AN"

        strCvePais(9) = "AO"
        strCvePais(10) = "AQ"
        strCvePais(11) = "AR"
        strCvePais(12) = "AS"
        strCvePais(13) = "AT"
        strCvePais(14) = "AU"
        strCvePais(15) = "AW"
        strCvePais(16) = "AX"

        strCvePais(17) = "AZ"
        strCvePais(18) = "BB"
        strCvePais(19) = "BD"
        strCvePais(20) = "BE"
        strCvePais(21) = "BF"
        strCvePais(22) = "BG"
        strCvePais(23) = "BH"
        strCvePais(24) = "BI"

        strCvePais(25) = "BJ"
        strCvePais(26) = "BL"
        strCvePais(27) = "BM"
        strCvePais(28) = "BN"
        strCvePais(29) = "BO"
        strCvePais(30) = "BR"
        strCvePais(31) = "BS"
        strCvePais(32) = "BT"

        strCvePais(33) = "BU"
        strCvePais(34) = "BV"
        strCvePais(35) = "BW"
        strCvePais(36) = "BY"
        strCvePais(37) = "CA"
        strCvePais(38) = "CC"
        strCvePais(39) = "CD"
        strCvePais(40) = "CE"

        strCvePais(41) = "CF"
        strCvePais(42) = "CG"
        strCvePais(43) = "CH"
        strCvePais(44) = "CI"
        strCvePais(45) = "CK"
        strCvePais(46) = "CL"
        strCvePais(47) = "CM"
        strCvePais(48) = "CN"

        strCvePais(49) = "CO"
        strCvePais(50) = "CP"
        strCvePais(51) = "CR"
        strCvePais(52) = "CS"
        strCvePais(53) = "CU"
        strCvePais(54) = "CV"
        strCvePais(55) = "CX"
        strCvePais(56) = "CY"

        strCvePais(57) = "DD"
        strCvePais(58) = "DJ"
        strCvePais(59) = "DK"
        strCvePais(60) = "DM"
        strCvePais(61) = "DN"
        strCvePais(62) = "DZ"
        strCvePais(63) = "EC"
        strCvePais(64) = "EG"

        strCvePais(65) = "EH"
        strCvePais(66) = "EO"
        strCvePais(67) = "ES"
        strCvePais(68) = "ET"
        strCvePais(69) = "FI"
        strCvePais(70) = "FJ"
        strCvePais(71) = "FK"
        strCvePais(72) = "FM"

        strCvePais(73) = "FO"
        strCvePais(74) = "FR"
        strCvePais(75) = "GA"
        strCvePais(76) = "GB"
        strCvePais(77) = "GD"
        strCvePais(78) = "GF"
        strCvePais(79) = "GH"
        strCvePais(80) = "GI"

        strCvePais(81) = "GJ"
        strCvePais(82) = "GM"
        strCvePais(83) = "GN"
        strCvePais(84) = "GP"
        strCvePais(85) = "GQ"
        strCvePais(86) = "GR"
        strCvePais(87) = "GT"
        strCvePais(88) = "GU" 'GUAM

        strCvePais(89) = "GW"
        strCvePais(90) = "GY"
        strCvePais(91) = "GZ"
        strCvePais(92) = "HK"
        strCvePais(93) = "HM"
        strCvePais(94) = "HN"
        strCvePais(95) = "HT"
        strCvePais(96) = "HU"

        strCvePais(97) = "ID" 'INDONESIA
        strCvePais(98) = "IE" 'IRLANDA
        strCvePais(99) = "IH" 'ISLA DEL MAN
        strCvePais(100) = "IL" 'ISRAEL
        strCvePais(101) = "IN" 'India
        strCvePais(102) = "IO" 'Territorio Britanico en el Oceano Indico
        strCvePais(103) = "IP" 'Des Ilas Pacifico
        strCvePais(104) = "IQ" 'Irak
        strCvePais(105) = "IR" 'Iran
        strCvePais(106) = "IS" 'Islandia
        strCvePais(107) = "IT" 'Italia
        strCvePais(108) = "JM" 'Jamaica
        strCvePais(109) = "JO" 'Jordania
        strCvePais(110) = "JP" 'Japón 
        strCvePais(111) = "KE" 'Kenia
        strCvePais(112) = "KH" 'Kampuchea 
        strCvePais(113) = "KI" 'Kiribati
        strCvePais(114) = "KM" 'Komoros
        strCvePais(115) = "KN" 'San Kitts
        strCvePais(116) = "KP" 'República Democrática de Corea
        strCvePais(117) = "KR" 'República de Corea
        strCvePais(118) = "KW" 'Kuwait
        strCvePais(119) = "KY" 'Islas Caimán
        strCvePais(120) = "LA" 'República Democrática de Laos
        strCvePais(121) = "LB" 'Líbano
        strCvePais(122) = "LC" 'Santa Lácia
        strCvePais(123) = "LI" 'Liechtenstein
        strCvePais(124) = "LK" 'República Democrática Socialista de Sri Lanka
        strCvePais(125) = "LN" 'Islas Labuán
        strCvePais(126) = "LR" 'Liberia
        strCvePais(127) = "LS" 'Leshoto
        strCvePais(128) = "LU" 'Luxemburgo
        strCvePais(129) = "LY" 'Libia
        strCvePais(130) = "MA" 'Marruecos
        strCvePais(131) = "MC" 'Monaco
        strCvePais(132) = "MD" 'Islas de Madeira
        strCvePais(133) = "MG" 'Madagascar
        strCvePais(134) = "MH" 'Islas Marshall
        strCvePais(135) = "ML" 'Malí
        strCvePais(136) = "MN" 'Mongolia
        strCvePais(137) = "MO" 'Macao
        strCvePais(138) = "MP" 'Islas Maianas del Noreste
        strCvePais(139) = "MQ" 'Martinica
        strCvePais(140) = "MR" 'Mauritania
        strCvePais(141) = "MS" 'Montserrat
        strCvePais(142) = "MT" 'Malta

        strCvePais(143) = "MU" 'República de Mauricio
        strCvePais(144) = "MV" 'República de Maldivas
        strCvePais(145) = "MW" 'Malawi
        strCvePais(146) = "MY" 'Malasia
        strCvePais(147) = "MZ" 'Mozambique
        strCvePais(148) = "NA" 'Rep?blica de Namibia
        strCvePais(149) = "NC" 'Nueva Caledonia
        strCvePais(150) = "NE" 'Niger

        strCvePais(151) = "NF" 'Isla de Norfolk
        strCvePais(152) = "NG" 'Nigeria
        strCvePais(153) = "NI" 'Nicaragua
        strCvePais(154) = "NL" 'Holanda
        strCvePais(155) = "NO" 'Noruega
        strCvePais(156) = "NP" 'Nepal
        strCvePais(157) = "NR" 'Nauru
        strCvePais(158) = "NT" 'Zona neutral

        strCvePais(159) = "NU" 'Niue
        strCvePais(160) = "NV" 'Nevis
        strCvePais(161) = "NZ" 'Nueva Zelanda
        strCvePais(162) = "OM" 'Oman
        strCvePais(163) = "PA" 'Panamá
        strCvePais(164) = "PE" 'Perú
        strCvePais(165) = "PF" 'Polinesia Francesa
        strCvePais(166) = "PG" 'Papua Nueva Guinea

        strCvePais(167) = "PH" 'Filipinas
        strCvePais(168) = "PK" 'Pakistan
        strCvePais(169) = "PL" 'Polonia
        strCvePais(170) = "PM" 'Isla de San Pedro y Miquelon
        strCvePais(171) = "PN" 'Pitcairn
        strCvePais(172) = "PR" 'Puerto Rico
        strCvePais(173) = "PT" 'Portugal
        strCvePais(174) = "PU" 'Patau

        strCvePais(175) = "PW" 'Palaos
        strCvePais(176) = "PY" 'Paraguay
        strCvePais(177) = "QA" 'Qatar
        strCvePais(178) = "QB" 'Qeshm Isla
        strCvePais(179) = "RE" 'Reunión
        strCvePais(180) = "RO" 'Rumania
        strCvePais(181) = "RW" 'Ruanda
        strCvePais(182) = "SA" 'Arabia Saudita

        strCvePais(183) = "SB" 'Salomón Islas
        strCvePais(184) = "SC" 'Seychelles Islas
        strCvePais(185) = "SD" 'Sudan
        strCvePais(186) = "SE" 'Suecia
        strCvePais(187) = "SG" 'Singapur
        strCvePais(188) = "SH" 'Santa Elena
        strCvePais(189) = "SI" 'Svalbard Archipiélago
        strCvePais(190) = "SJ" 'Svalbard Islas y Jan Mayen Svalbard

        strCvePais(191) = "SK" 'Isla de Sark
        strCvePais(192) = "SL" 'Sierra Leona
        strCvePais(193) = "SM" 'San Marino
        strCvePais(194) = "SN" 'Senegal
        strCvePais(195) = "SO" 'Somalia
        strCvePais(196) = "SR" 'Rep?blica de Suriname
        strCvePais(197) = "ST" 'Sao Tome and Príncipe
        strCvePais(198) = "SU" 'Países de la Ex-U.R.S.S, excepto Ucrania y Bielorussia

        strCvePais(199) = "SV" 'Salvador
        strCvePais(200) = "SW" 'Rep?blica de Seychelles
        strCvePais(201) = "SY" 'Syria
        strCvePais(202) = "SZ" 'Swazilandia
        strCvePais(203) = "TC" 'Islas Turcas y Caicos
        strCvePais(204) = "TD" 'Chad
        strCvePais(205) = "TF" 'Territorios Franceses del Sur
        strCvePais(206) = "TG" 'Togo

        strCvePais(207) = "TH" 'Tailandia
        strCvePais(208) = "TK" 'Tokelau
        strCvePais(209) = "TN" 'Rep?blica de Túnez
        strCvePais(210) = "TO" 'Tonga Reino de
        strCvePais(211) = "TP" 'Timor Este
        strCvePais(212) = "TR" 'Trieste
        strCvePais(213) = "TS" 'Tristán de Cunha
        strCvePais(214) = "TT" 'Rep?blica de Trinidad y Tobago

        strCvePais(215) = "TU" 'Turquía
        strCvePais(216) = "TV" 'Tuvalu
        strCvePais(217) = "TW" 'Taiwan
        strCvePais(218) = "TZ" 'Tanzanía
        strCvePais(219) = "UA" 'Ucrania
        strCvePais(220) = "UG" 'Uganda
        strCvePais(221) = "UM" 'Ilas que se encuentran alejadas de Estado Unidos
        strCvePais(222) = "US" 'Estados Unidos de América

        strCvePais(223) = "UY" 'Rep?blica de Uruguay
        strCvePais(224) = "VA" 'El Vaticano
        strCvePais(225) = "VC" 'San Vicente y las Granadinas
        strCvePais(226) = "VE" 'Venezuela
        strCvePais(227) = "VG" 'Islas Vírgenes Británicas
        strCvePais(228) = "VI" 'Islas Vírgenes de Estados Unidos de América
        strCvePais(229) = "VN" 'Vietnam
        strCvePais(230) = "VU" 'Rep?blica de Vanuatu

        strCvePais(231) = "WF" 'Islas de Wallis y Futuna
        strCvePais(232) = "XX" 'Otro
        strCvePais(233) = "YD" 'Yemen Democrática
        strCvePais(234) = "YE" 'Rep?blica de Yemen
        strCvePais(235) = "YU" 'Países de la Ex-Yugoslavia
        strCvePais(236) = "ZA" 'Sudáfrica
        strCvePais(237) = "ZC" 'Zona Canaria Especial
        strCvePais(238) = "ZM" 'Zambia

        strCvePais(239) = "ZO" 'Zonas Libres Ostrava
        strCvePais(240) = "ZR" 'Rep?blica de Zaire
        ' 241 is the last index and matches intMax. A new country needs a code here, a name below
        ' at the same index, larger array bounds and a larger intMax.
        strCvePais(241) = "ZW" 'Rep?blica de Zimbawe

        ' The trailing space in this name is removed by Trim in PreparaStr before the insert.
        strNomPais(1) = "Estados Unidos Mexicanos "
        strNomPais(2) = "Principado de Andorra"
        strNomPais(3) = "Emiratos Arabes Unidos"
        strNomPais(4) = "Afganistán"
        strNomPais(5) = "Antigua y Bermuda"
        strNomPais(6) = "Isla Anguilla"
        strNomPais(7) = "República de Albania"
        strNomPais(8) = "Antillas Neerlandesas"

        strNomPais(9) = "República de Angola"
        strNomPais(10) = "Antártica"
        strNomPais(11) = "Argentina"
        strNomPais(12) = "Samoa Americana"
        strNomPais(13) = "Austria"
        strNomPais(14) = "Australia"
        strNomPais(15) = "Aruba"
        strNomPais(16) = "Ascensión"

        strNomPais(17) = "Islas Azores"
        strNomPais(18) = "Barbados"
        strNomPais(19) = "Bangladesh"
        strNomPais(20) = "Bélgica"
        strNomPais(21) = "Burkina faso"
        strNomPais(22) = "Bulgaria"
        strNomPais(23) = "Estado de Bahrein"
        strNomPais(24) = "Burindi"

        strNomPais(25) = "Benin"
        strNomPais(26) = "Belice"
        strNomPais(27) = "Bermudas"
        strNomPais(28) = "Brunei Darussalam"
        strNomPais(29) = "Bolivia"
        strNomPais(30) = "Brasil"
        strNomPais(31) = "Commonwealth de las Bahamas"
        strNomPais(32) = "Buthan"


        strNomPais(33) = "Burma"
        strNomPais(34) = "Isla Bouvet"
        strNomPais(35) = "Botswana"
        strNomPais(36) = "Bielorrusia"
        strNomPais(37) = "Canada"
        strNomPais(38) = "Isla de Cocos o Kelling"
        strNomPais(39) = "Islas Canarias"
        strNomPais(40) = "Isla de Christmas"


        strNomPais(41) = "República Centro Africana"
        strNomPais(42) = "Congo"
        strNomPais(43) = "Suiza"
        strNomPais(44) = "Costa de Marfil"
        strNomPais(45) = "Islas Cook"
        strNomPais(46) = "Chile"
        strNomPais(47) = "Camerún"
        strNomPais(48) = "China"

        strNomPais(49) = "Colombia"
        strNomPais(50) = "Campione DItalia"
        strNomPais(51) = "República de Costa Rica"
        strNomPais(52) = "República Checa y República Eslovaca"
        strNomPais(53) = "Cuba"
        strNomPais(54) = "República de Cabo Verde"
        strNomPais(55) = "Isla de Navidad"
        strNomPais(56) = "República de Chipre"


        strNomPais(57) = "Alemania"
        strNomPais(58) = "República de Djibouti"
        strNomPais(59) = "Dinamarca"
        strNomPais(60) = "República Dominicana"
        strNomPais(61) = "Commonwealth de Dominica"
        strNomPais(62) = "Argelia"
        strNomPais(63) = "Ecuador"
        strNomPais(64) = "Egipto"

        strNomPais(65) = "Sahara del Oeste"
        strNomPais(66) = "Estado Independiente de Samoa Occidental"
        strNomPais(67) = "España"
        strNomPais(68) = "Etipía"
        strNomPais(69) = "Finlandia"
        strNomPais(70) = "Fiji"
        strNomPais(71) = "Islas Malvinas"
        strNomPais(72) = "Micronesia"

        strNomPais(73) = "Islas Faroe"
        strNomPais(74) = "Francia"
        strNomPais(75) = "Gabón"
        strNomPais(76) = "Gran Bretaña (Reino Unido)"
        strNomPais(77) = "Granada"
        strNomPais(78) = "Guyana Francesa"
        strNomPais(79) = "Ghana"
        strNomPais(80) = "Gibraltar"

        strNomPais(81) = "Groenlandia"
        strNomPais(82) = "Gambia"
        strNomPais(83) = "Guinea"
        strNomPais(84) = "Guadalupe"
        strNomPais(85) = "Guinea Ecuatorial"
        strNomPais(86) = "Frecia"
        strNomPais(87) = "Guatemala"
        strNomPais(88) = "Guam"

        strNomPais(89) = "Guinea Bissau"
        strNomPais(90) = "República de Guyana"
        ' The longest name in the list, still within the 150 characters of DotPai_Nom.
        strNomPais(91) = "Islas de Guernesey, Jersey, Alderney, Isla Great Sark,Herm, Little Sark, Berchou, Jethou, Lihou (Isla del Canal)"
        strNomPais(92) = "Hong Kong"
        strNomPais(93) = "Islas Heard and mc Donald"
        strNomPais(94) = "República de Honduras"
        strNomPais(95) = "Haití"
        strNomPais(96) = "Hungría"

        strNomPais(97) = "Indonesia"
        strNomPais(98) = "Irlanda"
        strNomPais(99) = "Isla del Hombre"
        strNomPais(100) = "Israel"
        strNomPais(101) = "India"
        strNomPais(102) = "Territorio Británico en el Oceano Indico"
        strNomPais(103) = "Islas Pacífico"
        strNomPais(104) = "Iraq"

        strNomPais(105) = "Iran"
        strNomPais(106) = "Islandia"
        strNomPais(107) = "Italia"
        strNomPais(108) = "Jamaica"
        strNomPais(109) = "Reino Hachemita de Jordania"
        strNomPais(110) = "Japón"
        strNomPais(111) = "Kenia"
        strNomPais(112) = "Kampuchea Democrática"

        strNomPais(113) = "Kiribati"
        strNomPais(114) = "Komoros"
        strNomPais(115) = "San Kitts"
        strNomPais(116) = "República Democrática de Corea"
        strNomPais(117) = "República de Corea"
        strNomPais(118) = "Estado de Kuwait"
        strNomPais(119) = "Islas Caimán"
        strNomPais(120) = "República Democrática de Laos"

        strNomPais(121) = "Líbano"
        strNomPais(122) = "Santa Lucía"
        strNomPais(123) = "Principado de Liechtenstein"
        strNomPais(124) = "República Socialista Democrática de Sri Lanka"
        strNomPais(125) = "Labuán"
        strNomPais(126) = "República de Liberia"
        strNomPais(127) = "Leshoto"
        strNomPais(128) = "Gran Ducado de Luxemburgo"

        strNomPais(129) = "Libia"
        strNomPais(130) = "Marruecos"
        strNomPais(131) = "Principado de Mónaco"
        strNomPais(132) = "Madeira"
        strNomPais(133) = "Madagascar"
        strNomPais(134) = "República de las Islas Marshall"
        strNomPais(135) = "Malí"
        strNomPais(136) = "Mongolia"

        strNomPais(137) = "Macao"
        strNomPais(138) = "Islas Maianas del Noreste"
        strNomPais(139) = "Martinica"
        strNomPais(140) = "Mauritania"
        strNomPais(141) = "Monserrat"
        strNomPais(142) = "Malta"

        strNomPais(143) = "República de Mauricio"
        strNomPais(144) = "República de Maldivas"
        strNomPais(145) = "Malawi"
        strNomPais(146) = "malasia"
        strNomPais(147) = "Mozambique"
        strNomPais(148) = "Rep?blica de Namibia"
        strNomPais(149) = "Nueva Caledonia"
        strNomPais(150) = "Niger"

        strNomPais(151) = "Isla de Norfolk"
        strNomPais(152) = "Nigeria"
        strNomPais(153) = "Nicaragua"
        strNomPais(154) = "Holanda"
        strNomPais(155) = "Noruega"
        strNomPais(156) = "Nepal"
        strNomPais(157) = "República de Nauru"
        strNomPais(158) = "Zona Neutral"

        strNomPais(159) = "Niue"
        strNomPais(160) = "Nevia"
        strNomPais(161) = "Nueva Zelandia"
        strNomPais(162) = "Sultana de Omán"
        strNomPais(163) = "República de Panamá"
        strNomPais(164) = "Perú"
        strNomPais(165) = "Polinesia Francesa"
        strNomPais(166) = "Papúa Nueva Guinea"

        strNomPais(167) = "Filipinas"
        strNomPais(168) = "Pakistán"
        strNomPais(169) = "Polonia"
        strNomPais(170) = "Isla de San Pedro y Miguelón"
        strNomPais(171) = "Pitcairn"
        strNomPais(172) = "Estado Libre Asociado de Puerto Rico"
        strNomPais(173) = "Portugal"
        strNomPais(174) = "Patau"

        strNomPais(175) = "Palau"
        strNomPais(176) = "Paraguay"
        strNomPais(177) = "Estado de Quatar"
        strNomPais(178) = "Isla Qeshm"
        strNomPais(179) = "Reunión"
        strNomPais(180) = "Rumania"
        strNomPais(181) = "Rhuanda"
        strNomPais(182) = "Arabia Saudita"

        strNomPais(183) = "Islas Salomón"
        strNomPais(184) = "Seychelles Islas"
        strNomPais(185) = "Sudán"
        strNomPais(186) = "Suecia"
        strNomPais(187) = "Singapur"
        strNomPais(188) = "Santa Elena"
        strNomPais(189) = "Archipiélago de Svalbard"
        strNomPais(190) = "Islas Svalbard and Jan Mayen"

        strNomPais(191) = "Sark"
        strNomPais(192) = "Sierra Leona"
        strNomPais(193) = "Serenísima República de San Marino"
        strNomPais(194) = "Senegal"
        strNomPais(195) = "Somalia"
        strNomPais(196) = "Surinam"
        strNomPais(197) = "Sao Tome and Príncipe"
        strNomPais(198) = "Paises de la Ex-U.R.S.S., excepto Ucrania y Bielorusia"

        strNomPais(199) = "El Salvador"
        strNomPais(200) = "República de Seychelles"
        strNomPais(201) = "Siria"
        strNomPais(202) = "Reino de Swazilandia"
        strNomPais(203) = "Islas Turcas y Caicos"
        strNomPais(204) = "Chad"
        strNomPais(205) = "Territorios Franceses del Sureste"
        strNomPais(206) = "Togo"

        strNomPais(207) = "Thailandia"
        strNomPais(208) = "Tokelau"
        strNomPais(209) = "República de Túnez"
        strNomPais(210) = "Reino de Tonga"
        strNomPais(211) = "Timor Este"
        strNomPais(212) = "Trieste"
        strNomPais(213) = "Tristán de Cunha"
        strNomPais(214) = "República de Trinidad y Tobago"

        strNomPais(215) = "Turquía"
        strNomPais(216) = "Tuvalu"
        strNomPais(217) = "Taiwán"
        strNomPais(218) = "Tanzania"
        strNomPais(219) = "Ucrania"
        strNomPais(220) = "Uganda"
        strNomPais(221) = "Islas menores alejadas de los Estados Unidos"
        strNomPais(222) = "Estados Unidos de América"

        strNomPais(223) = "República Oriental de Uruguay"
        strNomPais(224) = "El Vaticano"
        strNomPais(225) = "San Vicente y Las Granadinas"
        strNomPais(226) = "Venezuela"
        strNomPais(227) = "Islas Vírgenes Británicas"
        strNomPais(228) = "Islas Vírgenes de Estados Unidos de América"
        strNomPais(229) = "Vietnam"
        strNomPais(230) = "República de Vanuatu"

        strNomPais(231) = "Islas Wallis y Funtuna"
        strNomPais(232) = "Otro"
        strNomPais(233) = "Yemen Democrática"
        strNomPais(234) = "República de Yemen"
        strNomPais(235) = "Paises de la Ex-Yugoeslavia"
        strNomPais(236) = "Sudáfrica"
        strNomPais(237) = "Zona Especial Canaria"
        strNomPais(238) = "Zambia"

        strNomPais(239) = "Zona Libre Ostrava"
        strNomPais(240) = "Zaire"
        ' Last name; it pairs with ZW at index 241 in the code list.
        strNomPais(241) = "Zimbawe"
    End Sub

    ''' <summary>
    ''' Turns a value into a T-SQL literal. Blank or whitespace-only input becomes the unquoted word
    ''' NULL; anything else has its single quotes doubled, is trimmed and is wrapped in quotes. A
    ''' Nothing argument is not accepted, because strValor.Trim raises NullReferenceException before
    ''' any check.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return ("NULL")
        End If
        ' Doubling quotes keeps a name with an apostrophe from ending the literal early.
        strValor = Replace(strValor, "'", "''")
        ' Example: O'Higgins with a trailing space becomes 'O''Higgins', trimmed and quoted.
        Return ("'" & strValor.Trim & "'")
    End Function
End Class
End Namespace
