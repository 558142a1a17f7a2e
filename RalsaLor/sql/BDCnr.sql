-- Base de datos BDCnr: catálogo de localidades (frmCnr_ConsultarLoc, reporte 85 de frmAnv_ImpReportes).
CREATE TABLE CnrLoc (CnrLoc_Clave char(1), CnrLoc_Nom char(80))
GO
