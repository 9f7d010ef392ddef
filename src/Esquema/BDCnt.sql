-- BDCnt_<licence>_<year>: the accounting tables this program reads and writes (connection modstrcnnBDCnt).
-- Batches are separated by GO lines. Column order matters: the code inserts with
-- INSERT ... VALUES without a column list and reads SELECT * results by position.
-- Chart of accounts: SELECT * ordinals 1 name (frmCxp_Movimientos.Impuestos.vb:219), 5 and 15-25 monthly budgets, 6 annual budget (frmCxp_Movimientos.Botones.vb:83-144, frmCxp_Prorrateo.vb:666-726), 14 'S'/'N' UUID flag (frmCxp_Movimientos.Registro.vb:221); CntCat_Cen read and updated by name (frmCxp_AsigCtaCnt.vb:393, frmCxp_CatCtaDesMay2.vb:174/298). Ordinals 3, 4 and 7-13 are not read: placeholders.
CREATE TABLE CntCat (
    CntCat_Clave varchar(19) PRIMARY KEY,
    CntCat_Nombre varchar(100),
    CntCat_Cen char(100),
    CntCat_Res3 varchar(50),
    CntCat_Res4 varchar(50),
    CntCat_Pre01 decimal(18,2),
    CntCat_PreAnu decimal(18,2),
    CntCat_Res7 varchar(50),
    CntCat_Res8 varchar(50),
    CntCat_Res9 varchar(50),
    CntCat_Res10 varchar(50),
    CntCat_Res11 varchar(50),
    CntCat_Res12 varchar(50),
    CntCat_Res13 varchar(50),
    CntCat_Uuid char(1),
    CntCat_Pre02 decimal(18,2),
    CntCat_Pre03 decimal(18,2),
    CntCat_Pre04 decimal(18,2),
    CntCat_Pre05 decimal(18,2),
    CntCat_Pre06 decimal(18,2),
    CntCat_Pre07 decimal(18,2),
    CntCat_Pre08 decimal(18,2),
    CntCat_Pre09 decimal(18,2),
    CntCat_Pre10 decimal(18,2),
    CntCat_Pre11 decimal(18,2),
    CntCat_Pre12 decimal(18,2)
)
GO
-- Additional budget per account: SELECT * ordinals 1-12 months, 13 year (frmCxp_Movimientos.Botones.vb:168-276, frmCxp_Prorrateo.vb:749-855).
CREATE TABLE CntCatAdi (
    CntCatAdi_Cta varchar(19) PRIMARY KEY,
    CntCatAdi_Adi01 decimal(18,2),
    CntCatAdi_Adi02 decimal(18,2),
    CntCatAdi_Adi03 decimal(18,2),
    CntCatAdi_Adi04 decimal(18,2),
    CntCatAdi_Adi05 decimal(18,2),
    CntCatAdi_Adi06 decimal(18,2),
    CntCatAdi_Adi07 decimal(18,2),
    CntCatAdi_Adi08 decimal(18,2),
    CntCatAdi_Adi09 decimal(18,2),
    CntCatAdi_Adi10 decimal(18,2),
    CntCatAdi_Adi11 decimal(18,2),
    CntCatAdi_Adi12 decimal(18,2),
    CntCatAdi_AdiAnu decimal(18,2)
)
GO
-- Locations (cost centres '050'-'100'): INSERT VALUES (@Clave,@Nombre), UPDATE, DELETE, SELECT * ordinal 1 (frmCxp_AltaLoc.vb:182-274, frmCxp_CatCtaDesMay2.vb:460).
CREATE TABLE CntCec (
    CntCec_Clave char(3) PRIMARY KEY,
    CntCec_Nombre varchar(80)
)
GO
-- Voucher headers: INSERT (17 values) frmCxp_Movimientos.GrabarPoliza.vb:363 (and dead frmCxp_MovimientosMult.Botones.vb:74); UPDATE frmCxp_ManModCdx.Rutinas.vb:329, frmCxp_ManBorCdx.Procesos.vb:174; DELETE frmCxp_ManBorCdx.Procesos.vb:190; SELECT * WHERE CntPol_Clave frmCxp_ConsultarAudCnt.vb:240.
CREATE TABLE CntPol (
    CntPol_Clave char(10) PRIMARY KEY,
    CntPol_Tipo char(2),
    CntPol_Mes char(2),
    CntPol_Folio char(6),
    CntPol_Fec datetime,
    CntPol_Ori char(3),
    CntPol_BanOri varchar(3),
    CntPol_CtaOri varchar(30),
    CntPol_BanDes varchar(3),
    CntPol_CtaDes varchar(30),
    CntPol_Rfc varchar(13),
    CntPol_Ben varchar(150),
    CntPol_Uuid char(36),
    CntPol_Des varchar(150),
    CntPol_Tc decimal(18,4),
    CntPol_MetPag char(2),
    CntPol_NalExt char(1)
)
GO
-- Voucher lines: INSERT by name frmCxp_Movimientos.GrabarPoliza.vb:429, frmCxp_ManModCdx.Rutinas.vb:389; SELECT * ordinals 1 Clave (frmCxp_Movimientos.Impuestos.vb:464) and 6 Deb (frmCxp_Movimientos.PolizaContable.vb:490, frmCxp_ManModCdx.Eventos.vb:687); UPDATE/DELETE frmCxp_ManBorCdx.Procesos.vb:163/196, frmCxp_ManModCdx.Rutinas.vb:349; sums frmCxp_Movimientos.Opciones.vb:253 and .Botones.vb:378, frmCxp_Prorrateo.vb:239.
CREATE TABLE CntCdx (
    CntCdx_Con int IDENTITY(1,1) PRIMARY KEY,
    CntCdx_Clave char(10),
    CntCdx_Cta varchar(19),
    CntCdx_Nom varchar(100),
    CntCdx_Des varchar(150),
    CntCdx_Ref varchar(8),
    CntCdx_Deb decimal(18,2),
    CntCdx_Hab decimal(18,2),
    CntCdx_Uuid char(36),
    CntCdx_Rfc varchar(20),
    CntCdx_Tc decimal(18,4)
)
GO
-- Accounting parameters: SELECT * WHERE CntPrm_Cve = '0001', ordinal 2 audited-months vector (frmCxp_Movimientos.Opciones.vb:50, frmCxp_ManModCdx.Botones.vb:29, frmCxp_ManBorCdx.Poliza.vb:121, frmCxp_MovimientosMult.Botones.vb:281), 6-9 company address and RFC (frmCxp_Movimientos.Opciones.vb:26-44). Ordinals 1 and 3-5 are not read: placeholders.
CREATE TABLE CntPrm (
    CntPrm_Cve char(4) PRIMARY KEY,
    CntPrm_Res1 varchar(100),
    CntPrm_VecAud char(12),
    CntPrm_Res3 varchar(50),
    CntPrm_Res4 varchar(50),
    CntPrm_Res5 varchar(50),
    CntPrm_Dom varchar(100),
    CntPrm_Col varchar(60),
    CntPrm_Ciu varchar(60),
    CntPrm_Rfc varchar(13)
)
GO
-- Voucher types: SELECT * WHERE CntTipPol_Clave, ordinal 1 description (frmCxp_Movimientos.Opciones.vb:395, frmCxp_MovimientosMult.Botones.vb:467); the folio counters are kept by FolioCnt (year) and sp_Folio01Cnt..sp_Folio12Cnt (month) and must start at 0.
CREATE TABLE CntTipPol (
    CntTipPol_Clave char(2) PRIMARY KEY,
    CntTipPol_Nombre varchar(50),
    CntTipPol_Fol int,
    CntTipPol_Fol01 int,
    CntTipPol_Fol02 int,
    CntTipPol_Fol03 int,
    CntTipPol_Fol04 int,
    CntTipPol_Fol05 int,
    CntTipPol_Fol06 int,
    CntTipPol_Fol07 int,
    CntTipPol_Fol08 int,
    CntTipPol_Fol09 int,
    CntTipPol_Fol10 int,
    CntTipPol_Fol11 int,
    CntTipPol_Fol12 int
)
GO
-- Banks: SELECT * WHERE ChpBan_Num, ordinals 1 name, 2 branch, 3 account, 4 ledger account, 6 currency, 9 logo file, 12 SAT bank (frmCxp_Movimientos.Opciones.vb:136-191, frmCxp_ManModCdx.Eventos.vb:901-922); 5, 7, 8, 10, 11 hold the other settings of frmCxp_ALtaBancos (not read).
CREATE TABLE ChpBan (
    ChpBan_Num char(2) PRIMARY KEY,
    ChpBan_Nom varchar(60),
    ChpBan_Suc varchar(60),
    ChpBan_Cta varchar(30),
    ChpBan_CtaCnt varchar(19),
    ChpBan_CtaCom varchar(19),
    ChpBan_Mon char(1),
    ChpBan_Fol int,
    ChpBan_Dig int,
    ChpBan_Logo varchar(100),
    ChpBan_ForChe varchar(3),
    ChpBan_MaxMov int,
    ChpBan_BanSat char(3)
)
GO
-- Chart of accounts for the picker: SELECT * frmCxp_CatCtaDesMay.vb:208 (aCta, aNom, aRub, aCec; same shape as its inline query at :199).
CREATE VIEW vwCatCtaM123 AS
SELECT CntCat_Clave AS aCta,
       CntCat_Nombre AS aNom,
       LEFT(CntCat_Clave, 1) AS aRub,
       CntCat_Cen AS aCec
FROM CntCat
GO
-- Voucher lines by voucher key: SELECT * WHERE aCve frmCxp_Movimientos.PolizaContable.vb:463 and .GrabarPoliza.vb:99, frmCxp_ManModCdx.Rutinas.vb:276/433, frmCxp_ManBorCdx.Poliza.vb:156/185; the filled table gets new rows (aCta..aTcCdx) that the adapter inserts into CntCdx.
CREATE VIEW vwPolCdx AS
SELECT CntCdx_Con AS aCon,
       CntCdx_Clave AS aCve,
       CntCdx_Cta AS aCta,
       CntCdx_Nom AS aNom,
       CntCdx_Des AS aDes,
       CntCdx_Ref AS aRef,
       CntCdx_Deb AS aDeb,
       CntCdx_Hab AS aHab,
       CntCdx_Uuid AS aUuidCdx,
       CntCdx_Rfc AS aRfcCdx,
       CntCdx_Tc AS aTcCdx
FROM CntCdx
GO
-- Next folio of a voucher type for the year: EXEC dbo.FolioCnt (default text of strIncFolio, frmCxp_Movimientos.Declaraciones.vb:125, frmCxp_MovimientosMult.vb:178); ExecuteScalar reads the new folio.
CREATE PROCEDURE FolioCnt @Tip char(2) AS
UPDATE CntTipPol SET CntTipPol_Fol = CntTipPol_Fol + 1 WHERE CntTipPol_Clave = @Tip;
SELECT CntTipPol_Fol FROM CntTipPol WHERE CntTipPol_Clave = @Tip;
GO
-- Next folio of a voucher type in month NN: EXEC dbo.sp_FolioNNCnt '<type>' frmCxp_Movimientos.GrabarPoliza.vb:460-482 (Genera_folio :402, ExecuteScalar), frmCxp_MovimientosMult.Botones.vb:164-186.
CREATE PROCEDURE sp_Folio01Cnt @Tip char(2) AS
UPDATE CntTipPol SET CntTipPol_Fol01 = CntTipPol_Fol01 + 1 WHERE CntTipPol_Clave = @Tip;
SELECT CntTipPol_Fol01 FROM CntTipPol WHERE CntTipPol_Clave = @Tip;
GO
CREATE PROCEDURE sp_Folio02Cnt @Tip char(2) AS
UPDATE CntTipPol SET CntTipPol_Fol02 = CntTipPol_Fol02 + 1 WHERE CntTipPol_Clave = @Tip;
SELECT CntTipPol_Fol02 FROM CntTipPol WHERE CntTipPol_Clave = @Tip;
GO
CREATE PROCEDURE sp_Folio03Cnt @Tip char(2) AS
UPDATE CntTipPol SET CntTipPol_Fol03 = CntTipPol_Fol03 + 1 WHERE CntTipPol_Clave = @Tip;
SELECT CntTipPol_Fol03 FROM CntTipPol WHERE CntTipPol_Clave = @Tip;
GO
CREATE PROCEDURE sp_Folio04Cnt @Tip char(2) AS
UPDATE CntTipPol SET CntTipPol_Fol04 = CntTipPol_Fol04 + 1 WHERE CntTipPol_Clave = @Tip;
SELECT CntTipPol_Fol04 FROM CntTipPol WHERE CntTipPol_Clave = @Tip;
GO
CREATE PROCEDURE sp_Folio05Cnt @Tip char(2) AS
UPDATE CntTipPol SET CntTipPol_Fol05 = CntTipPol_Fol05 + 1 WHERE CntTipPol_Clave = @Tip;
SELECT CntTipPol_Fol05 FROM CntTipPol WHERE CntTipPol_Clave = @Tip;
GO
CREATE PROCEDURE sp_Folio06Cnt @Tip char(2) AS
UPDATE CntTipPol SET CntTipPol_Fol06 = CntTipPol_Fol06 + 1 WHERE CntTipPol_Clave = @Tip;
SELECT CntTipPol_Fol06 FROM CntTipPol WHERE CntTipPol_Clave = @Tip;
GO
CREATE PROCEDURE sp_Folio07Cnt @Tip char(2) AS
UPDATE CntTipPol SET CntTipPol_Fol07 = CntTipPol_Fol07 + 1 WHERE CntTipPol_Clave = @Tip;
SELECT CntTipPol_Fol07 FROM CntTipPol WHERE CntTipPol_Clave = @Tip;
GO
CREATE PROCEDURE sp_Folio08Cnt @Tip char(2) AS
UPDATE CntTipPol SET CntTipPol_Fol08 = CntTipPol_Fol08 + 1 WHERE CntTipPol_Clave = @Tip;
SELECT CntTipPol_Fol08 FROM CntTipPol WHERE CntTipPol_Clave = @Tip;
GO
CREATE PROCEDURE sp_Folio09Cnt @Tip char(2) AS
UPDATE CntTipPol SET CntTipPol_Fol09 = CntTipPol_Fol09 + 1 WHERE CntTipPol_Clave = @Tip;
SELECT CntTipPol_Fol09 FROM CntTipPol WHERE CntTipPol_Clave = @Tip;
GO
CREATE PROCEDURE sp_Folio10Cnt @Tip char(2) AS
UPDATE CntTipPol SET CntTipPol_Fol10 = CntTipPol_Fol10 + 1 WHERE CntTipPol_Clave = @Tip;
SELECT CntTipPol_Fol10 FROM CntTipPol WHERE CntTipPol_Clave = @Tip;
GO
CREATE PROCEDURE sp_Folio11Cnt @Tip char(2) AS
UPDATE CntTipPol SET CntTipPol_Fol11 = CntTipPol_Fol11 + 1 WHERE CntTipPol_Clave = @Tip;
SELECT CntTipPol_Fol11 FROM CntTipPol WHERE CntTipPol_Clave = @Tip;
GO
CREATE PROCEDURE sp_Folio12Cnt @Tip char(2) AS
UPDATE CntTipPol SET CntTipPol_Fol12 = CntTipPol_Fol12 + 1 WHERE CntTipPol_Clave = @Tip;
SELECT CntTipPol_Fol12 FROM CntTipPol WHERE CntTipPol_Clave = @Tip;
GO
-- The accounting parameter row: no month audited (12 '0'), blank address fields (read with GetString, so not NULL).
INSERT INTO CntPrm VALUES ('0001', '', '000000000000', '', '', '', '', '', '', '')
GO
-- The voucher types the program names and cannot open frmCxp_Movimientos without (frmCxp_Movimientos.Opciones.vb:284-316).
INSERT INTO CntTipPol VALUES ('PC', 'POLIZA DE COMPRAS', 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0)
GO
INSERT INTO CntTipPol VALUES ('PE', 'POLIZA DE EGRESOS', 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0)
GO
INSERT INTO CntTipPol VALUES ('TF', 'POLIZA DE TRANSFERENCIA', 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0)
GO
