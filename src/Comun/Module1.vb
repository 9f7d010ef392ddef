Namespace TelveNix
''' <summary>
''' The program's globals: connection strings and settings set at the start, the parameters
''' loaded from the databases, and the values the screens hand to one another (lookups,
''' reports, the security log).
''' </summary>
Public Module Module1
    ' Server, databases and connections.
    Public modSvrSql, modPswSql, modNomSvrSql, modPathBD, modPathImag, modPathDirZalvirio, modPathDirLog As String
    ''' <summary>
    ''' modClaveLicencia is part of every database name built in modInicio. modAno is the working
    ''' year: it comes from the settings and is replaced by Leer_Seguridad when the year vector
    ''' holds a year. modMesOpe is today's month as two digits.
    ''' </summary>
    Public modClaveLicencia, modClaveLicenciaAlt, modAno, modMesOpe As String
    ''' <summary>
    ''' modSistema picks this system's four-character slot of modVectorAnos: system n reads
    ''' characters 4(n-1)+1 to 4n, so system 2 reads characters 5 to 8.
    ''' </summary>
    Public modCnx, modSistema As Integer
    ''' <summary>
    ''' Set by Nombrar_BasesDatos: the Cxp and Cnt names carry the year, while the Ope and Dot names
    ''' carry only the licence.
    ''' </summary>
    Public modstrBDCxp, modstrBDCnt, modstrBDOpe, modstrBDDot As String
    Public modstrcnnBDCxp, modstrcnnBDCnt, modstrcnnBDOpe, modstrcnnBDDot, modstrCnnBDSEG As String
    ''' <summary>
    ''' Iniciar sets modStaCnxDot to "1" when the DIOT database exists after Verifica_Diot, and to
    ''' "0" otherwise.
    ''' </summary>
    Public modStaCnx, modStaCnxDot As String
    Public modIntCnx, mIntCnt As Integer
    ''' <summary>
    ''' Full paths that Leer_Configuracion builds under modPathImag; claseExhibeLogo and
    ''' claseLogoSierra load them.
    ''' </summary>
    Public modLogoChico, modLogoGrande, modLogoSolo, modLogoSierra As String
    ' User, permissions and parameters.
    Public modClaveUsuarioAcceso, modNombreUsuarioAcceso, modOpciones As String
    Public modVecCxp, modVecAud, modVecCom, modVectorAnos As String
    ''' <summary>
    ''' Leer_Parametros fills the numeric parameters through Val, so a NULL or empty CxpPrm column
    ''' leaves 0 in them.
    ''' </summary>
    Public modintDigDoc, modintSigno, modStaRep As Integer
    Public moddecImp, modTca, modPiva As Decimal
    Public modstrGpo, modstrSel, modBanco, modAlm, modNomAlm, modPolCar, modPolAbo As String
    ''' <summary>
    ''' The numbered pairs don't follow the column names: modCtaCnt3 is CtaIvaRet, modCtaCnt4 is
    ''' CtaIsrRet and modCtaCnt5 is CtaIvaGto.
    ''' </summary>
    Public modCtaIva, modNomCtaIva, modCtaIva2, modNomCtaIva2, modCtaCnt3, modNomCtaCnt3, modCtaCnt4, modNomCtaCnt4 As String
    Public modCtaCnt5, modNomCtaCnt5, modCtaCntIepsAcr, modNomCtaCntIepsAcr, modCtaCntIepsTra, modNomCtaCntIepsTra As String
    Public modCtaCntAlm, modNomCtaCntAlm, modCtaIeps, modNomIeps As String
    Public mCtaIvaRetOut, mNomCtaIvaRetOut As String
    Public mdecPisrR, mdecPivaR, mdecPorFle, mdecPorOut, mIva0, mIva1 As Decimal
    ' Values handed between screens.
    Public modClavePrv, modClaveNom, modNomPrv, modClaveDoc, modClaveNum, modClaveTip, modClaveAlm, modClaveBan As String
    ''' <summary>
    ''' frmCxp_AltaProv reads modClaveGpo after frmCxp_ConsultarGrupos closes and copies any
    ''' non-empty value into its group field.
    ''' </summary>
    Public modClaveGpo, modClaveSel, modClaveTipPol, modClaveCec, modClaveCnt, modNomCta, mDep As String
    Public modClaveAbo, modDecPagos, modDecFalta As Decimal
    Public modNat, modAc, mintDep, mGto, mStaGto, mRes, mCieAnu As Integer
    Public modDavDoc As DataView
    Public modDasDoc As DataSet
    Public modDatDoc As DataTable
    Public modClavePol, modConcepto, modErp, modTipo, modTipCxp, modConcContab As String
    Public mUuid, mRfc, mFile As String
    Public mdecTot, mdecImpTot, mdecSub, mdecIva, mdecPorIva, mPorcIva, mPorcIeps As Decimal
    Public mDavCdx As DataView
    Public mCtaGto, mNomCtaGto, mCtaIvaRet, mNomCtaIvaRet, mCtaIsrRet, mNomCtaIsrRet, mCtaFle, mNomCtaFle As String
    Public mRfcBenef, mNomBenef, mBanOri, mCtaBanOri, mBanDes, mCtaBanDes As String
    Public mPoliza, mEmp, mDom, mCol, mCiu, mCp, mFol, mCurp, modDom, modCol, modCiu, modRfc, modNomMes As String
    Public modBanDoc As Boolean
    ' Reports (frmCxp_ImpReportes).
    Public modRep, mTipRep, modBalRes As Integer
    Public modDataView As DataView
    Public modFiltros, modStrFiltro, modStrSort, mTit, modMsg, modAudCxp, modImptxt, modImptexto As String
    ' Screen layout.
    Public mWidht, mHeight As Integer
    ''' <summary>
    ''' The grid that claseResizeForm.ResizeGrid widens; when mGrd is Nothing, no grid is touched.
    ''' </summary>
    Public mGrd As DataGrid
    ' Security log.
    Public strTipo, strActividad As String
    ''' <summary>
    ''' A single shared instance; each call to Registra_seguridad overwrites all four of its
    ''' properties before inserting.
    ''' </summary>
    Public claRegSeg As New claseRegistraSeguridad
    ''' <summary>Writes strTipo/strActividad of the current user to the security log.</summary>
    Public Sub Registra_seguridad()
        ' Callers set strTipo and strActividad first. strActividad and modNombreUsuarioAcceso are
        ' trimmed, so Nothing in either throws a NullReferenceException.
        claRegSeg.NumeroUsuario = modClaveUsuarioAcceso
        claRegSeg.NombreUsuario = modNombreUsuarioAcceso.Trim
        claRegSeg.Tipo = strTipo
        claRegSeg.Actividad = strActividad.Trim
        ' Database errors of the insert are not caught here, so they reach the screen that asked
        ' for the log entry.
        claRegSeg.Registra_Seguridad()
    End Sub
End Module
End Namespace
