-- BDCxp_<licence>_<year>: accounts payable of one working year (connection modstrcnnBDCxp).
-- Batches are separated by GO lines. Column order matters: the code inserts with
-- INSERT ... VALUES without a column list and reads SELECT * results by position.
-- Parameters: kept by frmCxp_ManParametros (Guardar and Leer_Parametros missing from src) and the start; one row, key '0001'.
CREATE TABLE CxpPrm (
    CxpPrm_Cve char(4) PRIMARY KEY,
    CxpPrm_VecCxp char(100),
    CxpPrm_DigDoc int,
    CxpPrm_Tca decimal(18,4),
    CxpPrm_Iva decimal(9,4),
    CxpPrm_Gpo varchar(3),
    CxpPrm_Sel varchar(3),
    CxpPrm_ForEdo varchar(3),
    CxpPrm_ForRec varchar(3),
    CxpPrm_Ban varchar(2),
    CxpPrm_PolCar varchar(2),
    CxpPrm_PolAbo varchar(2),
    CxpPrm_Alm varchar(3),
    CxpPrm_CtaIva varchar(19),
    CxpPrm_NomIva varchar(100),
    CxpPrm_CtaIva2 varchar(19),
    CxpPrm_NomIva2 varchar(100),
    CxpPrm_CtaIvaGto varchar(19),
    CxpPrm_NomIvaGto varchar(100),
    CxpPrm_CtaIvaRet varchar(19),
    CxpPrm_NomIvaRet varchar(100),
    CxpPrm_CtaIsrRet varchar(19),
    CxpPrm_NomIsrRet varchar(100),
    CxpPrm_CtaIepsAcr varchar(19),
    CxpPrm_NomIepsAcr varchar(100),
    CxpPrm_CtaIepsTra varchar(19),
    CxpPrm_NomIepsTra varchar(100),
    CxpPrm_LicAlt varchar(6),
    CxpPrm_Signo int,
    CxpPrm_Imp decimal(18,2),
    CxpPrm_PorIsrRet decimal(9,6),
    CxpPrm_PorIvaRet decimal(9,6),
    CxpPrm_PorFle decimal(9,4),
    CxpPrm_PorOut decimal(9,4),
    CxpPrm_CtaIvaRetOut varchar(19),
    CxpPrm_NomIvaRetOut varchar(100),
    CxpPrm_Iva0 decimal(9,4),
    CxpPrm_Iva1 decimal(9,4)
)
GO
-- Document headers: INSERT (13 values) frmCxp_Movimientos.Grabar.vb:54, frmCxp_MovimientosMult.Grabar.vb:281/328, frmCxp_TrfMovs.vb:476; SELECT * ordinal 12 = Erp frmCxp_ManBorCdx.Poliza.vb:264, frmCxp_ManModCdx.Botones.vb:81; UPDATE frmCxp_ManModCdx.Procesos.vb:238; DELETE frmCxp_ManBorCdx.Procesos.vb:69, frmCxp_ManBorDocPag.vb:355, frmCxp_ManCieAnu.vb:487.
CREATE TABLE CxpDoc (
    CxpDoc_Cve varchar(19) PRIMARY KEY,
    CxpDoc_Doc varchar(12),
    CxpDoc_Num char(2),
    CxpDoc_Prv char(5),
    CxpDoc_Nom varchar(100),
    CxpDoc_Imp decimal(18,2),
    CxpDoc_Lim decimal(18,2),
    CxpDoc_Fec datetime,
    CxpDoc_Ven datetime,
    CxpDoc_Tca decimal(18,4),
    CxpDoc_Tip char(3),
    CxpDoc_Pol char(10),
    CxpDoc_Erp char(3)
)
GO
-- Movements (cardex): INSERT (15 values, the identity CxpCdx_Con skipped) frmCxp_Movimientos.Grabar.vb:96 and .Opciones.vb:503, frmCxp_MovimientosMult.Grabar.vb:307/356, frmCxp_TrfMovs.vb:628; UPDATE frmCxp_ManModCdx.Procesos.vb:247; DELETE frmCxp_ManBorCdx.Procesos.vb:88/90, frmCxp_ManBorDocPag.vb:363, frmCxp_ManCieAnu.vb:492; sums and MIN/MAX(CxpCdx_Fec) in the query forms.
CREATE TABLE CxpCdx (
    CxpCdx_Con int IDENTITY(1,1) PRIMARY KEY,
    CxpCdx_Cve varchar(19),
    CxpCdx_Doc varchar(12),
    CxpCdx_Num char(2),
    CxpCdx_Prv char(5),
    CxpCdx_Nom varchar(100),
    CxpCdx_Nat char(1),
    CxpCdx_Deb decimal(18,2),
    CxpCdx_Hab decimal(18,2),
    CxpCdx_Fec datetime,
    CxpCdx_Ven datetime,
    CxpCdx_Des varchar(200),
    CxpCdx_Tca decimal(18,4),
    CxpCdx_Tip char(3),
    CxpCdx_Pol char(10),
    CxpCdx_Ban char(2)
)
GO
-- Taxes of a multi-document payment: INSERT (6 values) frmCxp_Movimientos.Opciones.vb:535; read through vwImp (frmCxp_ConsultarCdx.vb:753).
CREATE TABLE CxpImp (
    CxpImp_Cve varchar(19),
    CxpImp_Con int,
    CxpImp_Sub decimal(18,2),
    CxpImp_Iva decimal(18,2),
    CxpImp_Ieps decimal(18,2),
    CxpImp_Tot decimal(18,2)
)
GO
-- Movement types: SELECT * ordinals 1 Des, 2 Nat, 6-9 accounts frmCxp_Movimientos.Lecturas.vb:280, frmCxp_MovimientosMult.Lecturas.vb:201, frmCxp_ManModCdx.Eventos.vb:803; joined by vwDoc/vwCdx and frmCxp_ConsultarAudCnt.vb:496, frmCxp_ConsultarDocs.vb:676 (CxpTip_Gpo). Ordinals 4 and 5 are not read: placeholders.
CREATE TABLE CxpTip (
    CxpTip_Tip char(3) PRIMARY KEY,
    CxpTip_Des varchar(50),
    CxpTip_Nat char(1),
    CxpTip_Gpo char(3),
    CxpTip_Res4 varchar(50),
    CxpTip_Res5 varchar(50),
    CxpTip_Cta varchar(19),
    CxpTip_CtaNom varchar(100),
    CxpTip_Ct2 varchar(19),
    CxpTip_Ct2Nom varchar(100)
)
GO
-- Natures ('0' cargo, '1' abono): SELECT * ordinal 1 = name frmCxp_Movimientos.Lecturas.vb:360, frmCxp_MovimientosMult.Lecturas.vb:273, frmCxp_ManModCdx.Eventos.vb:862.
CREATE TABLE CxpNat (
    CxpNat_Nat char(1) PRIMARY KEY,
    CxpNat_Des varchar(30)
)
GO
-- Departments: INSERT (2 values), UPDATE, DELETE, SELECT * ordinal 1 frmCxp_AltaDep.vb:204-287, frmCxp_AsigCtaCnt.vb:447, frmCxp_Prorrateo.vb:469-552.
CREATE TABLE CxpDep (
    CxpDep_Cve int PRIMARY KEY,
    CxpDep_Des varchar(80)
)
GO
-- Accounts assigned to a department: INSERT (3 values), UPDATE, DELETE, SELECT * frmCxp_AsigCtaCnt.vb:186-282/474; DELETE frmCxp_AltaDep.vb:287, frmCxp_Prorrateo.vb:561.
CREATE TABLE CxpDepCta (
    CxpDepCta_Cve int,
    CxpDepCta_Cta varchar(19),
    CxpDepCta_Des varchar(100),
    PRIMARY KEY (CxpDepCta_Cve, CxpDepCta_Cta)
)
GO
-- Security log: INSERT by name Comun/claseRegistraSeguridad.vb:12 (Registra_seguridad); TRUNCATE + DBCC CHECKIDENT frmCxp_ManCieAnu.vb:455-460.
CREATE TABLE CxpSeguridad (
    CxpSeguridad_Con int IDENTITY(1,1) PRIMARY KEY,
    CxpSeguridad_Usu varchar(10),
    CxpSeguridad_Nom varchar(60),
    CxpSeguridad_Tip char(1),
    CxpSeguridad_Act varchar(500),
    CxpSeguridad_Fec datetime
)
GO
-- Documents with balance placeholders (one row per CxpDoc row): SELECT * in frmCxp_ConsultarDocs, frmCxp_ConsultarAntiguedad, frmCxp_ConsultarPagosMult, frmCxp_ManBorDocPag, frmCxp_ManCieAnu, frmCxp_Movimientos.Registro.vb, .Captura.vb, .PolizaContable.vb, frmCxp_MovimientosMult.Eventos.vb, .Grabar.vb, frmCxp_ManModCdx.Procesos.vb:115.
-- Ordinals read: 5 aFec (GetDateTime, Movimientos.Grabar.vb:354), 7 aImp (GetDecimal), 14 aPol (GetString) (Movimientos.Grabar.vb:344-349, ManModCdx.Rutinas.vb:151-155).
-- aAbo, aSal, aPago, aPv, aV1..aV5 are written with amounts in memory (decimal); aSta and aDia with whole numbers (int).
CREATE VIEW vwDoc AS
SELECT CxpDoc.CxpDoc_Cve AS aCve,
       CxpDoc.CxpDoc_Doc AS aDoc,
       CxpDoc.CxpDoc_Num AS aNum,
       CxpDoc.CxpDoc_Prv AS aPrv,
       CxpDoc.CxpDoc_Nom AS aNom,
       CxpDoc.CxpDoc_Fec AS aFec,
       CxpDoc.CxpDoc_Ven AS aVen,
       CxpDoc.CxpDoc_Imp AS aImp,
       CxpDoc.CxpDoc_Lim AS aLim,
       CxpDoc.CxpDoc_Tca AS aTca,
       CxpDoc.CxpDoc_Tip AS aTip,
       CxpTip.CxpTip_Des AS aDti,
       CxpTip.CxpTip_Gpo AS aGpo,
       CxpDoc.CxpDoc_Erp AS aErp,
       CxpDoc.CxpDoc_Pol AS aPol,
       CxpDoc.CxpDoc_Imp AS aDeb,
       CAST(0 AS decimal(18,2)) AS aAbo,
       CAST(0 AS decimal(18,2)) AS aSal,
       0 AS aSta,
       0 AS aDia,
       CAST(0 AS decimal(18,2)) AS aPago,
       CAST(0 AS decimal(18,2)) AS aPv,
       CAST(0 AS decimal(18,2)) AS aV1,
       CAST(0 AS decimal(18,2)) AS aV2,
       CAST(0 AS decimal(18,2)) AS aV3,
       CAST(0 AS decimal(18,2)) AS aV4,
       CAST(0 AS decimal(18,2)) AS aV5,
       '-' AS aGpoCorp,
       '-' AS aNomCom,
       '-' AS aDes,
       0 AS aDiaVen,
       0 AS aDiaPorVen,
       CAST(0 AS decimal(18,2)) AS aTotVen,
       CAST(0 AS decimal(18,2)) AS aTotPorVen
FROM CxpDoc LEFT OUTER JOIN CxpTip ON CxpDoc.CxpDoc_Tip = CxpTip.CxpTip_Tip
GO
-- Movements: SELECT * in frmCxp_ConsultarCdx, frmCxp_ManBorCdx, frmCxp_ManModCdx, frmCxp_MovimientosMult.Botones.vb:439, frmCxp_ConsultarAudCnt.vb:462, frmCxp_Movimientos.Grabar.vb:183 and .Opciones.vb:558; sums in frmCxp_ConsultarAntiguedad and frmCxp_ConsultarDocs.vb:505.
-- Ordinal 0 aCon is read with GetInt32 (Movimientos.Opciones.vb:573); the order follows the inline copy in frmCxp_ConsultarAudCnt.vb:496. aSta is written 1 (ConsultarCdx.vb:443).
CREATE VIEW vwCdx AS
SELECT CxpCdx.CxpCdx_Con AS aCon,
       CxpCdx.CxpCdx_Cve AS aCve,
       CxpCdx.CxpCdx_Doc AS aDoc,
       CxpCdx.CxpCdx_Num AS aNum,
       CxpCdx.CxpCdx_Prv AS aPrv,
       CxpCdx.CxpCdx_Nom AS aNom,
       CxpCdx.CxpCdx_Nat AS aNat,
       CxpCdx.CxpCdx_Deb AS aDeb,
       CxpCdx.CxpCdx_Hab AS aHab,
       CxpCdx.CxpCdx_Fec AS aFec,
       CxpCdx.CxpCdx_Ven AS aVen,
       CxpCdx.CxpCdx_Des AS aDes,
       CxpCdx.CxpCdx_Tca AS aTca,
       CxpCdx.CxpCdx_Tip AS aTip,
       CxpTip.CxpTip_Des AS aDti,
       0 AS aSta,
       CxpCdx.CxpCdx_Pol AS aPol,
       CxpCdx.CxpCdx_Ban AS aBan,
       CxpCdx.CxpCdx_Hab - CxpCdx.CxpCdx_Deb AS aSal
FROM CxpCdx LEFT OUTER JOIN CxpTip ON CxpCdx.CxpCdx_Tip = CxpTip.CxpTip_Tip
GO
-- Tax detail of payments: SELECT * ORDER BY aFec frmCxp_ConsultarCdx.vb:753, filtered in memory with modStrFiltro (aNom, aPrv, aFec, aDoc, aDeb, aHab).
CREATE VIEW vwImp AS
SELECT CxpCdx.CxpCdx_Con AS aCon,
       CxpCdx.CxpCdx_Cve AS aCve,
       CxpCdx.CxpCdx_Doc AS aDoc,
       CxpCdx.CxpCdx_Num AS aNum,
       CxpCdx.CxpCdx_Prv AS aPrv,
       CxpCdx.CxpCdx_Nom AS aNom,
       CxpCdx.CxpCdx_Fec AS aFec,
       CxpCdx.CxpCdx_Deb AS aDeb,
       CxpCdx.CxpCdx_Hab AS aHab,
       CxpCdx.CxpCdx_Tip AS aTip,
       CxpCdx.CxpCdx_Pol AS aPol,
       CxpImp.CxpImp_Sub AS aSub,
       CxpImp.CxpImp_Iva AS aIva,
       CxpImp.CxpImp_Ieps AS aIeps,
       CxpImp.CxpImp_Tot AS aTot
FROM CxpImp INNER JOIN CxpCdx ON CxpImp.CxpImp_Con = CxpCdx.CxpCdx_Con
GO
-- Departments list: SELECT * frmCxp_AltaDep.vb:173 (grid aCve, aDes).
CREATE VIEW vwDep AS
SELECT CxpDep_Cve AS aCve,
       CxpDep_Des AS aDes
FROM CxpDep
GO
-- Accounts of a department: SELECT * WHERE aCve ORDER BY aCta frmCxp_AsigCtaCnt.vb:422 (grid aCta, aDes).
CREATE VIEW vwDepCta AS
SELECT CxpDepCta_Cve AS aCve,
       CxpDepCta_Cta AS aCta,
       CxpDepCta_Des AS aDes
FROM CxpDepCta
GO
-- Layout-only view (all uses are dead code): SELECT * WHERE aCve frmCxp_Movimientos.Grabar.vb:223, frmCxp_MovimientosMult.Grabar.vb:450, frmCxp_ConsultarPagosMult.vb:801 (aPes written, aCan and aUni read).
CREATE VIEW vwMov AS
SELECT CxpCdx_Cve AS aCve,
       CAST(0 AS decimal(18,2)) AS aCan,
       CAST(0 AS decimal(18,2)) AS aUni,
       CAST(0 AS decimal(18,2)) AS aPes
FROM CxpCdx
GO
-- Supplier debits (payments) in a date range: EXEC sp_CxpCarPrv 'yyyyMMdd','yyyyMMdd','ppppp' frmCxp_ConsultarAntiguedad.vb:492/542, result column aDeb.
CREATE PROCEDURE sp_CxpCarPrv @FecIni datetime, @FecFin datetime, @Prv char(5) AS
SELECT SUM(CxpCdx_Deb) AS aDeb FROM CxpCdx WHERE CxpCdx_Prv = @Prv AND CxpCdx_Fec >= @FecIni AND CxpCdx_Fec <= @FecFin;
GO
-- Supplier credits (documents) in a date range: EXEC sp_CxpAboPrv frmCxp_ConsultarAntiguedad.vb:514/559, result column aHab.
CREATE PROCEDURE sp_CxpAboPrv @FecIni datetime, @FecFin datetime, @Prv char(5) AS
SELECT SUM(CxpCdx_Hab) AS aHab FROM CxpCdx WHERE CxpCdx_Prv = @Prv AND CxpCdx_Fec >= @FecIni AND CxpCdx_Fec <= @FecFin;
GO
-- Supplier debits, credits and balance in a date range: EXEC sp_CxpSaldoPrv frmCxp_ConsultarAntiguedad.vb:807 (never called; result not read).
CREATE PROCEDURE sp_CxpSaldoPrv @FecIni datetime, @FecFin datetime, @Prv char(5) AS
SELECT SUM(CxpCdx_Deb) AS aDeb, SUM(CxpCdx_Hab) AS aHab, SUM(CxpCdx_Hab) - SUM(CxpCdx_Deb) AS aSal FROM CxpCdx WHERE CxpCdx_Prv = @Prv AND CxpCdx_Fec >= @FecIni AND CxpCdx_Fec <= @FecFin;
GO
-- The parameter row the start loads: modVecCxp positions 1 (accounting interface on) and 6 (cancel the voucher when a movement is deleted) set; 8 document digits, exchange rate 1, IVA 16, vouchers PC/PE, retentions ISR 10 %, IVA 2/3, freight 4 %, outsourcing 6 %, DIOT rates 16/8.
INSERT INTO CxpPrm VALUES ('0001', '1000010000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000', 8, 1.0000, 16.0000, '', '', '001', '001', '', 'PC', 'PE', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', 0, 0.00, 0.100000, 0.666667, 4.0000, 6.0000, '', '', 16.0000, 8.0000)
GO
-- The two natures of a movement type (CxpTip_Nat), whose names frmCxp_Movimientos and frmCxp_MovimientosMult show (Leer_Nat, lblNat) and frmCxp_AltaTipos offers: '0' cargo = payment, '1' abono = purchase or document.
INSERT INTO CxpNat VALUES ('0', 'CARGO')
GO
INSERT INTO CxpNat VALUES ('1', 'ABONO')
GO
