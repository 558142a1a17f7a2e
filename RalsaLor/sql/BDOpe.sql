-- Base de datos de Operación (recetas y costos), BDOpe_<licencia>_<año> (modstrcnnBDOpe; el menú
-- muestra "BDOpe_000999_2008 sin conexión"). La leen frmAnv_FecPag, frmAnv_FecPlu y la acumulación
-- diaria (frmAnv_ManAcuDiaAntPdv) por posición con SELECT *.
-- Las columnas _Cnn no aparecen en el código; sólo fijan la posición de las que sí se leen.
-- Recetas: 0 clave ('5' + plu), 11 precio y 12 porcentaje ideal de costo (Leer_Rec, GetDecimal).
CREATE TABLE OpeRec (OpeRec_Cve char(6), OpeRec_C01 varchar(40), OpeRec_C02 varchar(40), OpeRec_C03 varchar(40), OpeRec_C04 varchar(40), OpeRec_C05 varchar(40), OpeRec_C06 varchar(40), OpeRec_C07 varchar(40), OpeRec_C08 varchar(40), OpeRec_C09 varchar(40), OpeRec_C10 varchar(40), OpeRec_Pre decimal(18,4), OpeRec_Ide decimal(18,4))
GO

-- Renglones de receta; vwCdx los presenta con el costo del insumo.
CREATE TABLE OpeCdx (OpeCdx_Cve char(6), OpeCdx_Ins char(6), OpeCdx_Vol decimal(18,4), OpeCdx_Pde decimal(18,4))
GO

-- Recetas básicas: 0 clave, 9 factor de rendimiento (Leer_decFr, GetDecimal(9)).
CREATE TABLE OpeBas (OpeBas_Cve char(6), OpeBas_C01 varchar(40), OpeBas_C02 varchar(40), OpeBas_C03 varchar(40), OpeBas_C04 varchar(40), OpeBas_C05 varchar(40), OpeBas_C06 varchar(40), OpeBas_C07 varchar(40), OpeBas_C08 varchar(40), OpeBas_Fr decimal(18,4))
GO

-- Parámetros (Leer_Parametros de frmAnv_FecPag y frmAnv_FecPlu): 1 uso de herramienta, 2 indirectos,
-- 3 iva, 4 iva incluido, 5 y 6 porcentajes mínimo y máximo, 13 tipo de cambio, 26 y 32 vectores.
CREATE TABLE OpePrm (OpePrm_Cve char(4), OpePrm_UsoHer decimal(18,4), OpePrm_Ind decimal(18,4), OpePrm_Iva decimal(18,4), OpePrm_IvaInc char(1), OpePrm_PctoMin decimal(18,4), OpePrm_PctoMax decimal(18,4), OpePrm_C07 varchar(40), OpePrm_C08 varchar(40), OpePrm_C09 varchar(40), OpePrm_C10 varchar(40), OpePrm_C11 varchar(40), OpePrm_C12 varchar(40), OpePrm_Tca decimal(18,4), OpePrm_C14 varchar(40), OpePrm_C15 varchar(40), OpePrm_C16 varchar(40), OpePrm_C17 varchar(40), OpePrm_C18 varchar(40), OpePrm_C19 varchar(40), OpePrm_C20 varchar(40), OpePrm_C21 varchar(40), OpePrm_C22 varchar(40), OpePrm_C23 varchar(40), OpePrm_C24 varchar(40), OpePrm_C25 varchar(40), OpePrm_VecCom char(30), OpePrm_C27 varchar(40), OpePrm_C28 varchar(40), OpePrm_C29 varchar(40), OpePrm_C30 varchar(40), OpePrm_C31 varchar(40), OpePrm_VecFac char(30))
GO

-- Insumos: 0 clave, 1 código de barras (OpeIns_Upc), 4 costo unitario (Leer_Ins, GetDecimal(4)).
CREATE TABLE OpeIns (OpeIns_Cve char(6), OpeIns_Upc char(20), OpeIns_C02 varchar(40), OpeIns_C03 varchar(40), OpeIns_CtoUni decimal(18,4))
GO

-- Receta con el costo de cada insumo (Calcular_CostoUnitarioReceta: aCve, aIns, aPan, aPde, aVol).
CREATE VIEW vwCdx AS SELECT OpeCdx.OpeCdx_Cve AS aCve, OpeCdx.OpeCdx_Ins AS aIns, OpeIns.OpeIns_CtoUni AS aPan, OpeCdx.OpeCdx_Pde AS aPde, OpeCdx.OpeCdx_Vol AS aVol FROM OpeCdx LEFT OUTER JOIN OpeIns ON OpeCdx.OpeCdx_Ins = OpeIns.OpeIns_Cve
GO
