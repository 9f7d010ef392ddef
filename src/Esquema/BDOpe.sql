-- BDOpe_<licence>: the operations catalogues this program reads (connection modstrcnnBDOpe).
-- Batches are separated by GO lines. Column order matters: the code reads SELECT * results by position.
-- Suppliers: SELECT * WHERE OpePrv_Cve, ordinals 1 RFC, 2 name, 3 street, 4 colonia, 5 city, 6 CP, 10 Fol, 11 CURP, 14/15 DIOT types, 16-19 accounts, 20 zone, 24 credit days (GetInt32), 25 credit limit (GetDecimal), 29 SAT bank, 30 bank account (frmCxp_Movimientos.Lecturas.vb:23-173, frmCxp_MovimientosMult.Lecturas.vb:108-169, frmCxp_ManModCdx.Rutinas.vb:48-111, ordinal 2 in the query forms); named columns frmCxp_ConsultarAntiguedad.vb:975. Ordinals 21-23 and 26-28 are not read: placeholders.
CREATE TABLE OpePrv (
    OpePrv_Cve char(5) PRIMARY KEY,
    OpePrv_Rfc varchar(20),
    OpePrv_Nom varchar(100),
    OpePrv_Dom varchar(100),
    OpePrv_Col varchar(60),
    OpePrv_Ciu varchar(5),
    OpePrv_Cp varchar(10),
    OpePrv_Tel varchar(30),
    OpePrv_Fax varchar(30),
    OpePrv_Ema varchar(60),
    OpePrv_Fol varchar(20),
    OpePrv_Cur varchar(18),
    OpePrv_Gpo char(3),
    OpePrv_Sel varchar(999),
    OpePrv_Tte char(2),
    OpePrv_Top char(2),
    OpePrv_Cta varchar(19),
    OpePrv_CtaNom varchar(100),
    OpePrv_Ct2 varchar(19),
    OpePrv_Ct2Nom varchar(100),
    OpePrv_Zon varchar(5),
    OpePrv_Res21 varchar(50),
    OpePrv_Res22 varchar(50),
    OpePrv_Res23 varchar(50),
    OpePrv_Dia int,
    OpePrv_Cre decimal(18,2),
    OpePrv_Res26 varchar(50),
    OpePrv_Res27 varchar(50),
    OpePrv_Res28 varchar(50),
    OpePrv_BanSat char(3),
    OpePrv_CtaBan varchar(20)
)
GO
-- Cities: SELECT * WHERE OpeCiu_Cve, ordinals 1 city, 2 state (frmCxp_Movimientos.Lecturas.vb:395-410, frmCxp_MovimientosMult.Lecturas.vb:314); joined by frmCxp_ConsultarAntiguedad.vb:982.
CREATE TABLE OpeCiu (
    OpeCiu_Cve varchar(5) PRIMARY KEY,
    OpeCiu_Ciu varchar(60),
    OpeCiu_Edo varchar(60)
)
GO
-- Supplier groups: SELECT * WHERE OpeGpo_Clave, ordinal 1 description (frmCxp_ConsultarAntiguedad.vb:1215, frmCxp_ManParametros.Eventos.vb:568).
CREATE TABLE OpeGpo (
    OpeGpo_Clave char(3) PRIMARY KEY,
    OpeGpo_Des varchar(60)
)
GO
-- Supplier selections: SELECT * WHERE OpeSel_Clave, ordinal 1 description (frmCxp_ConsultarAntiguedad.vb:1249, frmCxp_ManParametros.Eventos.vb:632).
CREATE TABLE OpeSel (
    OpeSel_Clave char(3) PRIMARY KEY,
    OpeSel_Des varchar(60)
)
GO
-- Warehouses: SELECT * WHERE OpeAlm_Clave, ordinals 1 name, 2 ledger account, 3 its name (frmCxp_Movimientos.Opciones.vb:325-345).
CREATE TABLE OpeAlm (
    OpeAlm_Clave char(3) PRIMARY KEY,
    OpeAlm_Nom varchar(60),
    OpeAlm_Cta varchar(19),
    OpeAlm_CtaNom varchar(100)
)
GO
-- IVA tables: SELECT * WHERE OpeIva_Clave, ordinal 1 rate % (GetDecimal, frmCxp_Movimientos.Lecturas.vb:244-254).
CREATE TABLE OpeIva (
    OpeIva_Clave varchar(5) PRIMARY KEY,
    OpeIva_Iva decimal(9,4)
)
GO
-- Zones: SELECT * WHERE OpeZon_Cve, ordinal 4 = its IVA table key (frmCxp_Movimientos.Lecturas.vb:205-217). Ordinals 2 and 3 are not read: placeholders.
CREATE TABLE OpeZon (
    OpeZon_Cve varchar(5) PRIMARY KEY,
    OpeZon_Nom varchar(60),
    OpeZon_Res2 varchar(50),
    OpeZon_Res3 varchar(50),
    OpeZon_Iva varchar(5)
)
GO
-- Operations parameters: SELECT * WHERE OpePrm_Cve = '0001', ordinal 7 operating month (frmCxp_Movimientos.Botones.vb:25-37; with no row today's month is used). Ordinals 1-6 are not read: placeholders.
CREATE TABLE OpePrm (
    OpePrm_Cve char(4) PRIMARY KEY,
    OpePrm_Res1 varchar(50),
    OpePrm_Res2 varchar(50),
    OpePrm_Res3 varchar(50),
    OpePrm_Res4 varchar(50),
    OpePrm_Res5 varchar(50),
    OpePrm_Res6 varchar(50),
    OpePrm_MesOpe char(2)
)
GO
-- Layout-only view (dead code): SELECT * WHERE aGpo frmCxp_Movimientos.Opciones.vb:102, frmCxp_MovimientosMult.Botones.vb:344; only aGpo is referenced.
CREATE VIEW vwStk AS
SELECT OpeGpo_Clave AS aGpo,
       OpeGpo_Des AS aDes
FROM OpeGpo
GO
