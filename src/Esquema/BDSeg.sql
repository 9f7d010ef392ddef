-- BDSeg_<licence>: security (connection modstrCnnBDSEG).
-- Batches are separated by GO lines.
-- Working year of each system, 4 characters per system (Cxp is modSistema 2): SELECT by the start (Inicio.vb Leer_Seguridad), UPDATE without WHERE frmCxp_ManCieAnu.vb:433, frmCxp_TrfMovs.vb:854.
CREATE TABLE SegAnos (
    SegAnos_VectorAnos char(100)
)
GO
-- Users: the start loads modOpciones from SegUsu_Opciones by SegUsu_Cve (Inicio.vb Leer_Seguridad); positions read in frmCxp_Movimientos.Opciones.vb:90 (3, 4, 30), .Impuestos.vb:264 (29), .Registro.vb:508/518 (33, 34 deny), frmCxp_MovimientosMult.Botones.vb:333 (3, 4).
CREATE TABLE SegUsu (
    SegUsu_Cve char(3) PRIMARY KEY,
    SegUsu_Nom varchar(60),
    SegUsu_Opciones char(100)
)
GO
-- One year vector row, '0000' (no year yet) in every slot: the start takes the working year from
-- the setting modAno until an annual close writes the next year into this system's slot.
INSERT INTO SegAnos VALUES ('0000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000')
GO
-- The administrator: every option '1' except 33 and 34, which deny charges and credits.
INSERT INTO SegUsu VALUES ('001', 'ADMINISTRADOR', '1111111111111111111111111111111100111111111111111111111111111111111111111111111111111111111111111111')
GO
