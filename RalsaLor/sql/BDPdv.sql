-- Base de datos del punto de venta, BDPdv. El código no le da nombre (strCnnBd nunca se asigna); se
-- llama como sus variables, modstrBDPdv y cnnBDPdv, igual que modstrBDSEG = "BDSeg" y
-- modstrBDCNR = "BDCnr". La lee y actualiza la acumulación diaria (frmAnv_ManAcuDiaAntPdv*.vb).
-- Las columnas _Cnn no aparecen en el código; sólo fijan la posición de las que sí se leen.
-- Parámetros: 0 clave ('0001'), 18 vector de clasificación (Leer_VecSup), 70 versión (Leer_Version).
CREATE TABLE PdvPrm (PdvPrm_Cve char(4), PdvPrm_C01 varchar(40), PdvPrm_C02 varchar(40), PdvPrm_C03 varchar(40), PdvPrm_C04 varchar(40), PdvPrm_C05 varchar(40), PdvPrm_C06 varchar(40), PdvPrm_C07 varchar(40), PdvPrm_C08 varchar(40), PdvPrm_C09 varchar(40), PdvPrm_C10 varchar(40), PdvPrm_C11 varchar(40), PdvPrm_C12 varchar(40), PdvPrm_C13 varchar(40), PdvPrm_C14 varchar(40), PdvPrm_C15 varchar(40), PdvPrm_C16 varchar(40), PdvPrm_C17 varchar(40), PdvPrm_VecSup char(8), PdvPrm_C19 varchar(40), PdvPrm_C20 varchar(40), PdvPrm_C21 varchar(40), PdvPrm_C22 varchar(40), PdvPrm_C23 varchar(40), PdvPrm_C24 varchar(40), PdvPrm_C25 varchar(40), PdvPrm_C26 varchar(40), PdvPrm_C27 varchar(40), PdvPrm_C28 varchar(40), PdvPrm_C29 varchar(40), PdvPrm_C30 varchar(40), PdvPrm_C31 varchar(40), PdvPrm_C32 varchar(40), PdvPrm_C33 varchar(40), PdvPrm_C34 varchar(40), PdvPrm_C35 varchar(40), PdvPrm_C36 varchar(40), PdvPrm_C37 varchar(40), PdvPrm_C38 varchar(40), PdvPrm_C39 varchar(40), PdvPrm_C40 varchar(40), PdvPrm_C41 varchar(40), PdvPrm_C42 varchar(40), PdvPrm_C43 varchar(40), PdvPrm_C44 varchar(40), PdvPrm_C45 varchar(40), PdvPrm_C46 varchar(40), PdvPrm_C47 varchar(40), PdvPrm_C48 varchar(40), PdvPrm_C49 varchar(40), PdvPrm_C50 varchar(40), PdvPrm_C51 varchar(40), PdvPrm_C52 varchar(40), PdvPrm_C53 varchar(40), PdvPrm_C54 varchar(40), PdvPrm_C55 varchar(40), PdvPrm_C56 varchar(40), PdvPrm_C57 varchar(40), PdvPrm_C58 varchar(40), PdvPrm_C59 varchar(40), PdvPrm_C60 varchar(40), PdvPrm_C61 varchar(40), PdvPrm_C62 varchar(40), PdvPrm_C63 varchar(40), PdvPrm_C64 varchar(40), PdvPrm_C65 varchar(40), PdvPrm_C66 varchar(40), PdvPrm_C67 varchar(40), PdvPrm_C68 varchar(40), PdvPrm_C69 varchar(40), PdvPrm_Ver char(20))
GO

-- Cuentas: 10 subtotal y 28 descuento (Calcular_PorDsc, GetDecimal). Los *Calc empiezan en 0:
-- Revisar_SubCalc recalcula las cuentas con aSubCalc = '0' y Actualizar_CtaCalc los reescribe.
CREATE TABLE PdvCta (PdvCta_Con int, PdvCta_Loc char(1), PdvCta_Tip int, PdvCta_Fwd char(1), PdvCta_FolTxt char(6), PdvCta_StaAbi char(1), PdvCta_Cam decimal(18,4), PdvCta_94 decimal(18,4), PdvCta_C08 decimal(18,4), PdvCta_C09 decimal(18,4), PdvCta_Sub decimal(18,4), PdvCta_C11 decimal(18,4), PdvCta_C12 decimal(18,4), PdvCta_C13 decimal(18,4), PdvCta_C14 decimal(18,4), PdvCta_C15 decimal(18,4), PdvCta_C16 decimal(18,4), PdvCta_C17 decimal(18,4), PdvCta_C18 decimal(18,4), PdvCta_C19 decimal(18,4), PdvCta_C20 decimal(18,4), PdvCta_C21 decimal(18,4), PdvCta_C22 decimal(18,4), PdvCta_C23 decimal(18,4), PdvCta_C24 decimal(18,4), PdvCta_C25 decimal(18,4), PdvCta_C26 decimal(18,4), PdvCta_C27 decimal(18,4), PdvCta_Dsc decimal(18,4), PdvCta_SubCalc decimal(18,4) DEFAULT 0, PdvCta_IvaCalc decimal(18,4) DEFAULT 0, PdvCta_DscCalc decimal(18,4) DEFAULT 0, PdvCta_IepsCalc decimal(18,4) DEFAULT 0)
GO

-- Renglones de cuenta (consumos y pagos): Ptr apunta a PdvCta_Con. Los pagos son los plus que
-- empiezan con 9 (vwPag). Los *Calc empiezan en 0 (Revisar_SubCalc busca aSubCalc = '0').
CREATE TABLE PdvCdx (PdvCdx_Cve int, PdvCdx_Ptr int, PdvCdx_Pos char(2), PdvCdx_Abr char(4), PdvCdx_Loc char(1), PdvCdx_Plu char(5), PdvCdx_Sku char(20), PdvCdx_Can decimal(18,4), PdvCdx_Sub decimal(18,4), PdvCdx_Pro decimal(18,4), PdvCdx_Vod char(1), PdvCdx_Fwd char(1), PdvCdx_SubCalc decimal(18,4) DEFAULT 0, PdvCdx_IvaCalc decimal(18,4) DEFAULT 0, PdvCdx_DscCalc decimal(18,4) DEFAULT 0, PdvCdx_IepsCalc decimal(18,4) DEFAULT 0)
GO

-- Artículos por SKU: 1 nombre, 2 nombre corto, 11 vector, 13 plu (Leer_VecSku, GetString).
CREATE TABLE PdvSku (PdvSku_Cve char(20), PdvSku_NomL char(150), PdvSku_NomC char(40), PdvSku_C03 varchar(40), PdvSku_C04 varchar(40), PdvSku_C05 varchar(40), PdvSku_C06 varchar(40), PdvSku_C07 varchar(40), PdvSku_C08 varchar(40), PdvSku_C09 varchar(40), PdvSku_C10 varchar(40), PdvSku_Vec char(100), PdvSku_C12 varchar(40), PdvSku_Plu char(5))
GO

-- Plus (Exhibe_TipVta: NomL, NomC, Mod, Vec con banderas en las posiciones 22, 40 y 47).
CREATE TABLE PdvPlu (PdvPlu_Cve char(5), PdvPlu_NomL char(150), PdvPlu_NomC char(40), PdvPlu_Mod char(1), PdvPlu_Vec char(100))
GO

-- Empleados y terminales (Exhibe_Ctas); localidades, tipos de negocio y tipos de venta (Exhibe_Cat, Leer_Des).
CREATE TABLE PdvEmp (PdvEmp_Cve char(4), PdvEmp_NomL char(80))
GO

CREATE TABLE PdvPos (PdvPos_Cve char(2), PdvPos_Des char(40))
GO

CREATE TABLE PdvLoc (PdvLoc_Cve char(1), PdvLoc_Des char(40))
GO

CREATE TABLE PdvTip (PdvTip_Cve char(1), PdvTip_Des char(40))
GO

CREATE TABLE PdvTpo (PdvTpo_Cve char(1), PdvTpo_Des char(20))
GO

-- Cuentas (Revisar_SubCalc, Cargar_Ctas, Grabar_VtaPag; Compute SUM(aSub), SUM(a94) por aLoc).
CREATE VIEW vwCta AS SELECT PdvCta_Con AS aCon, PdvCta_Loc AS aLoc, PdvCta_Tip AS aTip, PdvCta_Fwd AS aFwd, PdvCta_FolTxt AS aFolTxt, PdvCta_StaAbi AS aStaAbi, PdvCta_Sub AS aSub, PdvCta_Dsc AS aDsc, PdvCta_94 AS a94, PdvCta_Cam AS aCam, PdvCta_SubCalc AS aSubCalc, PdvCta_IvaCalc AS aIvaCalc, PdvCta_DscCalc AS aDscCalc, PdvCta_IepsCalc AS aIepsCalc FROM PdvCta
GO

-- Renglones con el tipo de su cuenta y el modo y vector de su plu (Revisar_SubCalc, Grabar_VtaSkus, sumas *Calc).
CREATE VIEW vwCdx AS SELECT PdvCdx.PdvCdx_Cve AS aCve, PdvCdx.PdvCdx_Ptr AS aPtr, PdvCdx.PdvCdx_Pos AS aPos, PdvCdx.PdvCdx_Abr AS aAbr, PdvCdx.PdvCdx_Loc AS aLoc, PdvCdx.PdvCdx_Plu AS aPlu, PdvCdx.PdvCdx_Sku AS aSku, PdvCdx.PdvCdx_Can AS aCan, PdvCdx.PdvCdx_Sub AS aSub, PdvCdx.PdvCdx_Vod AS aVod, PdvCdx.PdvCdx_Fwd AS aFwd, PdvCta.PdvCta_Tip AS aTip, PdvPlu.PdvPlu_Mod AS aMod, PdvPlu.PdvPlu_Vec AS aVecPlu, PdvCdx.PdvCdx_SubCalc AS aSubCalc, PdvCdx.PdvCdx_IvaCalc AS aIvaCalc, PdvCdx.PdvCdx_DscCalc AS aDscCalc, PdvCdx.PdvCdx_IepsCalc AS aIepsCalc FROM PdvCdx LEFT OUTER JOIN PdvCta ON PdvCdx.PdvCdx_Ptr = PdvCta.PdvCta_Con LEFT OUTER JOIN PdvPlu ON PdvCdx.PdvCdx_Plu = PdvPlu.PdvPlu_Cve
GO

-- Pagos: renglones cuyo plu empieza con 9 (Exhibe_Pagos, Grabar_VtaPag).
CREATE VIEW vwPag AS SELECT PdvCdx.PdvCdx_Plu AS aPlu, PdvCdx.PdvCdx_Ptr AS aPtr, PdvCta.PdvCta_FolTxt AS aFolTxt, PdvCdx.PdvCdx_Sub AS aImp, PdvCdx.PdvCdx_Pro AS aPro FROM PdvCdx INNER JOIN PdvCta ON PdvCdx.PdvCdx_Ptr = PdvCta.PdvCta_Con WHERE (SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 1) = '9')
GO

-- Plus (Grabar_VtaPag).
CREATE VIEW vwPlu AS SELECT PdvPlu_Cve AS aCve, PdvPlu_NomL AS aNomL, PdvPlu_NomC AS aNomC FROM PdvPlu
GO
