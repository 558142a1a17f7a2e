-- Base de datos BDAnv_<licencia>_<año>: lo que debe existir antes de que Verifica_Version
-- (frmAnv_MenuPrincipal.Versiones.vb) corra sus pasos; lo que esos pasos crean no está aquí.
-- Columnas en el orden que piden los INSERT sin lista de columnas y las lecturas por posición.
-- Vector de versión: un renglón de 100 ceros (Leer_TablaVersion, GetString(0)).
CREATE TABLE AnvVersion (AnvVersion_Vector char(100))
GO

-- Parámetros (Leer_Parametros): 0 clave, 1 vector de reportes, 2 vector de parámetros, 3 iva
-- (GetDecimal), 4 clave y 5 nombre de la localidad. Los pasos 1, 4 y 19 agregan las demás.
CREATE TABLE AnvPrm (AnvPrm_Clave char(4), AnvPrm_VecRep char(100), AnvPrm_VecPrm char(200), AnvPrm_Iva decimal(18, 2), AnvPrm_ClaveLoc char(1), AnvPrm_NombreLoc char(80))
GO

-- Venta del día (Grabar_Venta, frmAnv_ManAcuDiaAnt.GrabarVenta.vb). Los pasos 25 y 29 agregan Hom y los *Calc.
CREATE TABLE AnvVtaTot (AnvVtaTot_Fecha datetime, AnvVtaTot_Importe decimal(18,4), AnvVtaTot_Unidades decimal(18,4), AnvVtaTot_PlusDif int, AnvVtaTot_PlusTotal int, AnvVtaTot_CancImporte decimal(18,4), AnvVtaTot_CancUnidades decimal(18,4), AnvVtaTot_CancRegistros int, AnvVtaTot_Iva decimal(18,4), AnvVtaTot_AjustesImporte decimal(18,4), AnvVtaTot_AjustesRegistros int, AnvVtaTot_Propina decimal(18,4), AnvVtaTot_Cuentas int, AnvVtaTot_Notas int, AnvVtaTot_Personas int, AnvVtaTot_Abierto decimal(18,4), AnvVtaTot_Efectivo decimal(18,4), AnvVtaTot_EfeNum int, AnvVtaTot_Tarjetas decimal(18,4), AnvVtaTot_TarNum int, AnvVtaTot_ProNum int, AnvVtaTot_Otros decimal(18,4), AnvVtaTot_OtrNum int)
GO

-- Venta del día por localidad (Grabar_VentaLoc); llave LocFecha = localidad + aaaammdd.
CREATE TABLE AnvVtaLoc (AnvVtaLoc_LocFecha char(9), AnvVtaLoc_Fecha datetime, AnvVtaLoc_Loc char(1), AnvVtaLoc_Importe decimal(18,4), AnvVtaLoc_Unidades decimal(18,4), AnvVtaLoc_PlusDif int, AnvVtaLoc_PlusTotal int, AnvVtaLoc_CancImporte decimal(18,4), AnvVtaLoc_CancUnidades decimal(18,4), AnvVtaLoc_CancRegistros int, AnvVtaLoc_Iva decimal(18,4), AnvVtaLoc_AjustesImporte decimal(18,4), AnvVtaLoc_AjustesRegistros int, AnvVtaLoc_Propina decimal(18,4), AnvVtaLoc_Cuentas int, AnvVtaLoc_Notas int, AnvVtaLoc_Personas int, AnvVtaLoc_Abierto decimal(18,4), AnvVtaLoc_Efectivo decimal(18,4), AnvVtaLoc_EfeNum int, AnvVtaLoc_Tarjetas decimal(18,4), AnvVtaLoc_TarNum int, AnvVtaLoc_ProNum int, AnvVtaLoc_Otros decimal(18,4), AnvVtaLoc_OtrNum int)
GO

-- Venta por tipo (Grabar_VentaTipo, frmAnv_ManAcuDiaAnt.VentaTipoPlu.vb). El paso 29 agrega los *Calc.
CREATE TABLE AnvTipTot (AnvTipTot_TipFec char(9), AnvTipTot_Tipo char(1), AnvTipTot_Fecha datetime, AnvTipTot_Venta decimal(18,4), AnvTipTot_Iva decimal(18,4), AnvTipTot_Plus decimal(18,4), AnvTipTot_PlusDif int, AnvTipTot_Menu int)
GO

-- Venta por tipo y localidad (Grabar_VentaTipoLoc).
CREATE TABLE AnvTipLoc (AnvTipLoc_LTipFec char(10), AnvTipLoc_Loc char(1), AnvTipLoc_Tipo char(1), AnvTipLoc_Fecha datetime, AnvTipLoc_Venta decimal(18,4), AnvTipLoc_Iva decimal(18,4), AnvTipLoc_Plus decimal(18,4), AnvTipLoc_PlusDif int, AnvTipLoc_Menu int)
GO

-- Venta por plu y día (Grabar_VentaPlu). NcoSup, NcoCat y NcoSub (nombres cortos) no aparecen
-- escritos en el código; llevan el nombre de las variables strNco*g que los llenan.
CREATE TABLE AnvVtaPlu (AnvVtaPlu_PluFecha char(13), AnvVtaPlu_Fecha datetime, AnvVtaPlu_Plu char(5), AnvVtaPlu_Sup char(1), AnvVtaPlu_Cat char(2), AnvVtaPlu_Sub char(3), AnvVtaPlu_NombLar char(150), AnvVtaPlu_NombCor char(40), AnvVtaPlu_VtaImporte decimal(18,4), AnvVtaPlu_Iva decimal(18,4), AnvVtaPlu_VtaUnidades decimal(18,4), AnvVtaPlu_CancImporte decimal(18,4), AnvVtaPlu_CancUnidades decimal(18,4), AnvVtaPlu_CancRegs int, AnvVtaPlu_NomSup char(150), AnvVtaPlu_NomCat char(150), AnvVtaPlu_NomSub char(150), AnvVtaPlu_NcoSup char(40), AnvVtaPlu_NcoCat char(40), AnvVtaPlu_NcoSub char(40), AnvVtaPlu_Tipo char(1))
GO

-- Venta por plu, día y localidad (Grabar_VentaPluLoc); la última columna es plu + localidad.
CREATE TABLE AnvVtaPluLoc (AnvVtaPluLoc_PluFechaLoc char(14), AnvVtaPluLoc_Fecha datetime, AnvVtaPluLoc_Plu char(5), AnvVtaPluLoc_Sup char(1), AnvVtaPluLoc_Cat char(2), AnvVtaPluLoc_Sub char(3), AnvVtaPluLoc_NombLar char(150), AnvVtaPluLoc_NombCor char(40), AnvVtaPluLoc_VtaImporte decimal(18,4), AnvVtaPluLoc_Iva decimal(18,4), AnvVtaPluLoc_VtaUnidades decimal(18,4), AnvVtaPluLoc_CancImporte decimal(18,4), AnvVtaPluLoc_CancUnidades decimal(18,4), AnvVtaPluLoc_CancRegs int, AnvVtaPluLoc_NomSup char(150), AnvVtaPluLoc_NomCat char(150), AnvVtaPluLoc_NomSub char(150), AnvVtaPluLoc_NcoSup char(40), AnvVtaPluLoc_NcoCat char(40), AnvVtaPluLoc_NcoSub char(40), AnvVtaPluLoc_Tipo char(1), AnvVtaPluLoc_Loc char(1), AnvVtaPluLoc_PluLoc char(6))
GO

-- Venta por mesero y día (Grabar_VentaMro, frmAnv_ManAcuDiaAnt.Meseros.vb). Num, NomLar, NomCor y
-- Clasif llevan el nombre de las variables del INSERT.
CREATE TABLE AnvVtaMro (AnvVtaMro_NumFecha char(12), AnvVtaMro_Fecha datetime, AnvVtaMro_Num char(4), AnvVtaMro_NomLar char(80), AnvVtaMro_NomCor char(40), AnvVtaMro_Clasif char(1), AnvVtaMro_Importe decimal(18,4), AnvVtaMro_Iva decimal(18,4), AnvVtaMro_Unidades decimal(18,4), AnvVtaMro_PlusDif int, AnvVtaMro_PlusTotal decimal(18,4), AnvVtaMro_CancImporte decimal(18,4), AnvVtaMro_CancUnidades decimal(18,4), AnvVtaMro_CancRegistros int, AnvVtaMro_Propina decimal(18,4), AnvVtaMro_ProNum decimal(18,4), AnvVtaMro_TarImp decimal(18,4), AnvVtaMro_TarNum decimal(18,4), AnvVtaMro_Cuentas int, AnvVtaMro_Notas int, AnvVtaMro_Personas int)
GO

-- Venta por mesero, plu y día (Grabar_VentaMroPluFec); la leen sp_FecMroPlu y frmAnv_FecMroPlu.
CREATE TABLE AnvMroPluFec (AnvMroPluFec_Clave char(17), AnvMroPluFec_Mro char(4), AnvMroPluFec_Plu char(5), AnvMroPluFec_Fec datetime, AnvMroPluFec_NolMro char(80), AnvMroPluFec_NocMro char(40), AnvMroPluFec_NolPlu char(150), AnvMroPluFec_NocPlu char(40), AnvMroPluFec_Can decimal(18,4), AnvMroPluFec_Imp decimal(18,4), AnvMroPluFec_Iva decimal(18,4), AnvMroPluFec_NomSup char(150), AnvMroPluFec_NomCat char(150), AnvMroPluFec_NomSub char(150))
GO

-- Venta por hora, plu y día (Grabar_VentaHorPluFec).
CREATE TABLE AnvHorPluFec (AnvHorPluFec_Clave char(15), AnvHorPluFec_Hor char(2), AnvHorPluFec_Plu char(5), AnvHorPluFec_Fec datetime, AnvHorPluFec_Imp decimal(18,4), AnvHorPluFec_Iva decimal(18,4), AnvHorPluFec_Can decimal(18,4), AnvHorPluFec_NolPlu char(150), AnvHorPluFec_NocPlu char(40), AnvHorPluFec_NomSup char(150), AnvHorPluFec_NomCat char(150), AnvHorPluFec_NomSub char(150))
GO

-- Venta por hora y día (Leer_VentaHora: GetDecimal(3..5), GetInt32(6..8)).
CREATE TABLE AnvVtaHor (AnvVtaHor_HoraFecha char(10), AnvVtaHor_Hora char(2), AnvVtaHor_Fecha datetime, AnvVtaHor_Importe decimal(18,4), AnvVtaHor_Iva decimal(18,4), AnvVtaHor_Unidades decimal(18,4), AnvVtaHor_Cuentas int, AnvVtaHor_Notas int, AnvVtaHor_Personas int)
GO

-- Venta por hora, día y localidad (Grabar_VentaHoraLoc, frmAnv_ManAcuDiaAnt.VentaHora.vb).
CREATE TABLE AnvVtaHorLoc (AnvVtaHorLoc_HorFecLoc char(11), AnvVtaHorLoc_Hora char(2), AnvVtaHorLoc_Fecha datetime, AnvVtaHorLoc_Importe decimal(18,4), AnvVtaHorLoc_Iva decimal(18,4), AnvVtaHorLoc_Unidades decimal(18,4), AnvVtaHorLoc_Cuentas int, AnvVtaHorLoc_Notas int, AnvVtaHorLoc_Personas int, AnvVtaHorLoc_Loc char(1))
GO

-- Concentrado anual por reporte, día y mes (Grabar_Anual, frmAnv_ManAcuDiaAnt.VentaAnual.vb; GetDecimal(5..16)).
CREATE TABLE AnvVtaAnu (AnvVtaAnu_RepDiaMes char(6), AnvVtaAnu_Rep char(2), AnvVtaAnu_Dia char(2), AnvVtaAnu_Mes char(2), AnvVtaAnu_Fec datetime, AnvVtaAnu_01 decimal(18,4), AnvVtaAnu_02 decimal(18,4), AnvVtaAnu_03 decimal(18,4), AnvVtaAnu_04 decimal(18,4), AnvVtaAnu_05 decimal(18,4), AnvVtaAnu_06 decimal(18,4), AnvVtaAnu_07 decimal(18,4), AnvVtaAnu_08 decimal(18,4), AnvVtaAnu_09 decimal(18,4), AnvVtaAnu_10 decimal(18,4), AnvVtaAnu_11 decimal(18,4), AnvVtaAnu_12 decimal(18,4))
GO

-- Títulos del concentrado anual: 3 orden (tres dígitos, Grabar_Original de frmAnv_PerTit) y 4 selección
-- se leen con GetString; AnvTit_SinDec es entero porque sp_AcuTot lo compara con 1 y frmAnv_AnualConc
-- lo pasa a un Integer.
CREATE TABLE AnvTit (AnvTit_Rep char(2), AnvTit_Nom char(30), AnvTit_NomL char(80), AnvTit_Ord char(3), AnvTit_Sel char(1), AnvTit_01 decimal(18,4), AnvTit_02 decimal(18,4), AnvTit_03 decimal(18,4), AnvTit_04 decimal(18,4), AnvTit_05 decimal(18,4), AnvTit_06 decimal(18,4), AnvTit_07 decimal(18,4), AnvTit_08 decimal(18,4), AnvTit_09 decimal(18,4), AnvTit_10 decimal(18,4), AnvTit_11 decimal(18,4), AnvTit_12 decimal(18,4), AnvTit_SinDec int)
GO

-- Títulos del concentrado anual por localidad; llave RepLoc = reporte + localidad.
CREATE TABLE AnvTitConc (AnvTitConc_RepLoc char(3), AnvTitConc_Rep char(2), AnvTitConc_Loc char(1), AnvTitConc_Ord char(3), AnvTitConc_Sel char(1), AnvTitConc_01 decimal(18,4), AnvTitConc_02 decimal(18,4), AnvTitConc_03 decimal(18,4), AnvTitConc_04 decimal(18,4), AnvTitConc_05 decimal(18,4), AnvTitConc_06 decimal(18,4), AnvTitConc_07 decimal(18,4), AnvTitConc_08 decimal(18,4), AnvTitConc_09 decimal(18,4), AnvTitConc_10 decimal(18,4), AnvTitConc_11 decimal(18,4), AnvTitConc_12 decimal(18,4))
GO

-- Horas del concentrado anual (frmAnv_AnualConcHor, frmAnv_PerHor).
CREATE TABLE AnvHor (AnvHor_Hor char(2), AnvHor_Ord char(3), AnvHor_Sel char(1), AnvHor_01 decimal(18,4), AnvHor_02 decimal(18,4), AnvHor_03 decimal(18,4), AnvHor_04 decimal(18,4), AnvHor_05 decimal(18,4), AnvHor_06 decimal(18,4), AnvHor_07 decimal(18,4), AnvHor_08 decimal(18,4), AnvHor_09 decimal(18,4), AnvHor_10 decimal(18,4), AnvHor_11 decimal(18,4), AnvHor_12 decimal(18,4))
GO

-- Concentrado anual por hora y localidad, llave AnvHorC_RepLoc (hora y localidad): Graba_RegistroHora
-- inserta el renglón que Leer_TitConcHora no encuentra y actualiza el que sí.
CREATE TABLE AnvHorC (AnvHorC_RepLoc char(3), AnvHorC_Hor char(2), AnvHorC_Loc char(1), AnvHorC_01 decimal(18,4), AnvHorC_02 decimal(18,4), AnvHorC_03 decimal(18,4), AnvHorC_04 decimal(18,4), AnvHorC_05 decimal(18,4), AnvHorC_06 decimal(18,4), AnvHorC_07 decimal(18,4), AnvHorC_08 decimal(18,4), AnvHorC_09 decimal(18,4), AnvHorC_10 decimal(18,4), AnvHorC_11 decimal(18,4), AnvHorC_12 decimal(18,4))
GO

-- Concentrado anual por plu (Graba_RegistroPlu); ninguna columna aparece escrita en el código.
CREATE TABLE AnvPluC (AnvPluC_Plu char(5), AnvPluC_Nol char(150), AnvPluC_Noc char(40), AnvPluC_01 decimal(18,4), AnvPluC_02 decimal(18,4), AnvPluC_03 decimal(18,4), AnvPluC_04 decimal(18,4), AnvPluC_05 decimal(18,4), AnvPluC_06 decimal(18,4), AnvPluC_07 decimal(18,4), AnvPluC_08 decimal(18,4), AnvPluC_09 decimal(18,4), AnvPluC_10 decimal(18,4), AnvPluC_11 decimal(18,4), AnvPluC_12 decimal(18,4))
GO

-- Concentrados anuales por plu y localidad, en importe (C) y en unidades (UC).
CREATE TABLE AnvPluLocC (AnvPluLocC_PluLoc char(6), AnvPluLocC_Plu char(5), AnvPluLocC_Loc char(1), AnvPluLocC_Nol char(150), AnvPluLocC_Noc char(40), AnvPluLocC_01 decimal(18,4), AnvPluLocC_02 decimal(18,4), AnvPluLocC_03 decimal(18,4), AnvPluLocC_04 decimal(18,4), AnvPluLocC_05 decimal(18,4), AnvPluLocC_06 decimal(18,4), AnvPluLocC_07 decimal(18,4), AnvPluLocC_08 decimal(18,4), AnvPluLocC_09 decimal(18,4), AnvPluLocC_10 decimal(18,4), AnvPluLocC_11 decimal(18,4), AnvPluLocC_12 decimal(18,4))
GO

CREATE TABLE AnvPluLocUC (AnvPluLocUC_PluLoc char(6), AnvPluLocUC_Plu char(5), AnvPluLocUC_Loc char(1), AnvPluLocUC_Nol char(150), AnvPluLocUC_Noc char(40), AnvPluLocUC_01 decimal(18,4), AnvPluLocUC_02 decimal(18,4), AnvPluLocUC_03 decimal(18,4), AnvPluLocUC_04 decimal(18,4), AnvPluLocUC_05 decimal(18,4), AnvPluLocUC_06 decimal(18,4), AnvPluLocUC_07 decimal(18,4), AnvPluLocUC_08 decimal(18,4), AnvPluLocUC_09 decimal(18,4), AnvPluLocUC_10 decimal(18,4), AnvPluLocUC_11 decimal(18,4), AnvPluLocUC_12 decimal(18,4))
GO

-- Plus, plus por localidad y plus por mesero vendidos en el día (Calcular_PlusVendidos*); vwVcr usa AnvPlu_Nom.
CREATE TABLE AnvPlu (AnvPlu_Plu char(5), AnvPlu_Nom char(150), AnvPlu_Tip char(1))
GO

CREATE TABLE AnvPluLoc (AnvPluLoc_Plu char(5), AnvPluLoc_Loc char(1))
GO

CREATE TABLE AnvPluMro (AnvPluMro_Plu char(5), AnvPluMro_Mro char(4))
GO

-- Meseros del día (Leer_Mro: GetString(1..3)); vwVcr usa AnvMro_Num y AnvMro_Nol.
CREATE TABLE AnvMro (AnvMro_Num char(4), AnvMro_Nol char(80), AnvMro_Noc char(40), AnvMro_Cla char(1))
GO

-- ---- Vistas que el código lee y ningún paso crea
-- frmAnv_Anual2 y frmAnv_Anual3: un renglón por día del reporte, meses a01..a12 (Compute SUM).
CREATE VIEW vwAnual AS SELECT TOP 100 PERCENT AnvVtaAnu_Rep AS aRep, AnvVtaAnu_Dia AS aDia, SUM(AnvVtaAnu_01) AS a01, SUM(AnvVtaAnu_02) AS a02, SUM(AnvVtaAnu_03) AS a03, SUM(AnvVtaAnu_04) AS a04, SUM(AnvVtaAnu_05) AS a05, SUM(AnvVtaAnu_06) AS a06, SUM(AnvVtaAnu_07) AS a07, SUM(AnvVtaAnu_08) AS a08, SUM(AnvVtaAnu_09) AS a09, SUM(AnvVtaAnu_10) AS a10, SUM(AnvVtaAnu_11) AS a11, SUM(AnvVtaAnu_12) AS a12, SUM(AnvVtaAnu_01 + AnvVtaAnu_02 + AnvVtaAnu_03 + AnvVtaAnu_04 + AnvVtaAnu_05 + AnvVtaAnu_06 + AnvVtaAnu_07 + AnvVtaAnu_08 + AnvVtaAnu_09 + AnvVtaAnu_10 + AnvVtaAnu_11 + AnvVtaAnu_12) AS aTot FROM AnvVtaAnu GROUP BY AnvVtaAnu_Rep, AnvVtaAnu_Dia ORDER BY AnvVtaAnu_Dia
GO

-- Un renglón por plu (Grabar_ConcentradosPlu: GetString(0..2); frmAnv_AnualConcPlu la une a
-- vwM01..vwM12); las columnas 3 a 10 son las de frmAnv_FecPlu.
CREATE VIEW vwAnvFecPlu AS SELECT AnvVtaPlu_Plu AS aPlu, MIN(AnvVtaPlu_NombLar) AS aNol, MIN(AnvVtaPlu_NombCor) AS aNoc, SUM(AnvVtaPlu_VtaImporte) AS aImp, SUM(AnvVtaPlu_Iva) AS aIva, SUM(AnvVtaPlu_VtaImporte + AnvVtaPlu_Iva) AS aTot, SUM(AnvVtaPlu_VtaUnidades) AS aCan, AVG((AnvVtaPlu_VtaImporte + AnvVtaPlu_Iva) / (AnvVtaPlu_VtaUnidades + .0001)) AS aPrp, SUM(AnvVtaPlu_CancImporte) AS aCai, SUM(AnvVtaPlu_CancUnidades) AS aCau, SUM(AnvVtaPlu_CancRegs) AS aCar FROM AnvVtaPlu GROUP BY AnvVtaPlu_Plu
GO

-- Un renglón por plu y localidad; la localidad en la columna 11 (Grabar_ConcentradosPluLoc: GetString(11)).
CREATE VIEW vwAnvFecPluLoc AS SELECT AnvVtaPluLoc_Plu AS aPlu, MIN(AnvVtaPluLoc_NombLar) AS aNol, MIN(AnvVtaPluLoc_NombCor) AS aNoc, SUM(AnvVtaPluLoc_VtaImporte) AS aImp, SUM(AnvVtaPluLoc_Iva) AS aIva, SUM(AnvVtaPluLoc_VtaImporte + AnvVtaPluLoc_Iva) AS aTot, SUM(AnvVtaPluLoc_VtaUnidades) AS aCan, AVG((AnvVtaPluLoc_VtaImporte + AnvVtaPluLoc_Iva) / (AnvVtaPluLoc_VtaUnidades + .0001)) AS aPrp, SUM(AnvVtaPluLoc_CancImporte) AS aCai, SUM(AnvVtaPluLoc_CancUnidades) AS aCau, SUM(AnvVtaPluLoc_CancRegs) AS aCar, AnvVtaPluLoc_Loc AS aLoc FROM AnvVtaPluLoc GROUP BY AnvVtaPluLoc_Plu, AnvVtaPluLoc_Loc
GO

-- frmAnv_Plus y vwM01..vwM12: venta por plu y día.
CREATE VIEW vwAnvVtaPlu AS SELECT AnvVtaPlu_Fecha AS aplFec, AnvVtaPlu_Plu AS aplPlu, AnvVtaPlu_NombLar AS aplNol, AnvVtaPlu_NombCor AS aplNoc, AnvVtaPlu_VtaImporte AS aplVen, AnvVtaPlu_Iva AS aplIva, AnvVtaPlu_VtaImporte + AnvVtaPlu_Iva AS aplTot, AnvVtaPlu_VtaUnidades AS aplUni, AnvVtaPlu_VtaImporte / (AnvVtaPlu_VtaUnidades + .0001) AS aplPpl, AnvVtaPlu_CancImporte AS aplCai, AnvVtaPlu_CancUnidades AS aplCau, AnvVtaPlu_CancRegs AS aplCar FROM AnvVtaPlu
GO

-- frmAnv_PlusCat: venta por categoría y día.
CREATE VIEW vwAnvVtaPluCat AS SELECT AnvVtaPlu_Fecha AS acFec, AnvVtaPlu_Cat AS acCat, MIN(AnvVtaPlu_NomCat) AS acNoc, SUM(AnvVtaPlu_VtaImporte) AS acVen, SUM(AnvVtaPlu_Iva) AS acIva, SUM(AnvVtaPlu_VtaImporte + AnvVtaPlu_Iva) AS acTot, SUM(AnvVtaPlu_VtaUnidades) AS acUni, SUM(AnvVtaPlu_VtaImporte) / (SUM(AnvVtaPlu_VtaUnidades) + .0001) AS acPpl, SUM(AnvVtaPlu_CancImporte) AS acCai, SUM(AnvVtaPlu_CancUnidades) AS acCau, SUM(AnvVtaPlu_CancRegs) AS acCar FROM AnvVtaPlu GROUP BY AnvVtaPlu_Fecha, AnvVtaPlu_Cat
GO

-- frmAnv_PlusSub: venta por subcategoría y día.
CREATE VIEW vwAnvVtaPluSub AS SELECT AnvVtaPlu_Fecha AS abFec, AnvVtaPlu_Sub AS abSub, MIN(AnvVtaPlu_NomSub) AS abNob, SUM(AnvVtaPlu_VtaImporte) AS abVen, SUM(AnvVtaPlu_Iva) AS abIva, SUM(AnvVtaPlu_VtaImporte + AnvVtaPlu_Iva) AS abTot, SUM(AnvVtaPlu_VtaUnidades) AS abUni, SUM(AnvVtaPlu_VtaImporte) / (SUM(AnvVtaPlu_VtaUnidades) + .0001) AS abPpl, SUM(AnvVtaPlu_CancImporte) AS abCai, SUM(AnvVtaPlu_CancUnidades) AS abCau, SUM(AnvVtaPlu_CancRegs) AS abCar FROM AnvVtaPlu GROUP BY AnvVtaPlu_Fecha, AnvVtaPlu_Sub
GO

-- frmAnv_PlusSup: venta por supercategoría y día.
CREATE VIEW vwAnvVtaPluSup AS SELECT AnvVtaPlu_Fecha AS asFec, AnvVtaPlu_Sup AS asSup, MIN(AnvVtaPlu_NomSup) AS asNsp, SUM(AnvVtaPlu_VtaImporte) AS asVen, SUM(AnvVtaPlu_Iva) AS asIva, SUM(AnvVtaPlu_VtaImporte + AnvVtaPlu_Iva) AS asTot, SUM(AnvVtaPlu_VtaUnidades) AS asUni, SUM(AnvVtaPlu_VtaImporte) / (SUM(AnvVtaPlu_VtaUnidades) + .0001) AS asPpl, SUM(AnvVtaPlu_CancImporte) AS asCai, SUM(AnvVtaPlu_CancUnidades) AS asCau, SUM(AnvVtaPlu_CancRegs) AS asCar FROM AnvVtaPlu GROUP BY AnvVtaPlu_Fecha, AnvVtaPlu_Sup
GO

-- frmAnv_Mesero y frmAnv_MeseroCancPro: venta por mesero y día.
CREATE VIEW vwAnvVtaMro AS SELECT AnvVtaMro_Fecha AS aFec, AnvVtaMro_Num AS aMro, AnvVtaMro_NomLar AS aNol, AnvVtaMro_NomCor AS aNoc, AnvVtaMro_Clasif AS aCla, AnvVtaMro_Importe AS aImp, AnvVtaMro_Iva AS aIva, AnvVtaMro_Importe + AnvVtaMro_Iva AS aTot, AnvVtaMro_Unidades AS aUni, AnvVtaMro_Importe / (AnvVtaMro_Unidades + .0001) AS aPpl, AnvVtaMro_PlusDif AS aDif, AnvVtaMro_PlusTotal AS aPlu, AnvVtaMro_PlusDif / (AnvVtaMro_PlusTotal + .0001) AS aRot, AnvVtaMro_Cuentas AS aCta, AnvVtaMro_Notas AS aNot, AnvVtaMro_Personas AS aPer, AnvVtaMro_CancImporte AS aCai, AnvVtaMro_CancUnidades AS aCau, AnvVtaMro_CancRegistros AS aCar, AnvVtaMro_TarImp AS aTai, AnvVtaMro_Propina AS aPro, AnvVtaMro_Propina / (AnvVtaMro_TarImp + .0001) AS aPpr, AnvVtaMro_TarNum AS aTar, AnvVtaMro_ProNum AS aPrn, AnvVtaMro_ProNum / (AnvVtaMro_TarNum + .0001) AS aPpv FROM AnvVtaMro
GO

-- frmAnv_MroCat: venta por mesero, categoría (los primeros 2 caracteres del plu) y día.
CREATE VIEW vwAnvVtaMroCat AS SELECT AnvMroPluFec_Fec AS aFec, AnvMroPluFec_Mro AS aMro, MIN(AnvMroPluFec_NolMro) AS aNolm, SUBSTRING(AnvMroPluFec_Plu, 1, 2) AS aCat, MIN(AnvMroPluFec_NomCat) AS aNca, SUM(AnvMroPluFec_Imp) AS aImp, SUM(AnvMroPluFec_Iva) AS aIva, SUM(AnvMroPluFec_Imp + AnvMroPluFec_Iva) AS aTot, SUM(AnvMroPluFec_Can) AS aCan FROM AnvMroPluFec GROUP BY AnvMroPluFec_Fec, AnvMroPluFec_Mro, SUBSTRING(AnvMroPluFec_Plu, 1, 2)
GO

-- frmAnv_MroSub: venta por mesero, subcategoría (los primeros 3 caracteres del plu) y día.
CREATE VIEW vwAnvVtaMroSub AS SELECT AnvMroPluFec_Fec AS aFec, AnvMroPluFec_Mro AS aMro, MIN(AnvMroPluFec_NolMro) AS aNolm, SUBSTRING(AnvMroPluFec_Plu, 1, 3) AS aSub, MIN(AnvMroPluFec_NomSub) AS aNsb, SUM(AnvMroPluFec_Imp) AS aImp, SUM(AnvMroPluFec_Iva) AS aIva, SUM(AnvMroPluFec_Imp + AnvMroPluFec_Iva) AS aTot, SUM(AnvMroPluFec_Can) AS aCan FROM AnvMroPluFec GROUP BY AnvMroPluFec_Fec, AnvMroPluFec_Mro, SUBSTRING(AnvMroPluFec_Plu, 1, 3)
GO

-- frmAnv_MroSup: venta por mesero, supercategoría (los primeros 1 caracteres del plu) y día.
CREATE VIEW vwAnvVtaMroSup AS SELECT AnvMroPluFec_Fec AS aFec, AnvMroPluFec_Mro AS aMro, MIN(AnvMroPluFec_NolMro) AS aNolm, SUBSTRING(AnvMroPluFec_Plu, 1, 1) AS aSup, MIN(AnvMroPluFec_NomSup) AS aNsp, SUM(AnvMroPluFec_Imp) AS aImp, SUM(AnvMroPluFec_Iva) AS aIva, SUM(AnvMroPluFec_Imp + AnvMroPluFec_Iva) AS aTot, SUM(AnvMroPluFec_Can) AS aCan FROM AnvMroPluFec GROUP BY AnvMroPluFec_Fec, AnvMroPluFec_Mro, SUBSTRING(AnvMroPluFec_Plu, 1, 1)
GO

-- frmAnv_MroPlu: venta por mesero, plu y día.
CREATE VIEW vwAnvVtaMroPlu AS SELECT AnvMroPluFec_Fec AS aFec, AnvMroPluFec_Mro AS aMro, AnvMroPluFec_NolMro AS aNolm, AnvMroPluFec_NocMro AS aNocm, AnvMroPluFec_Plu AS aPlu, AnvMroPluFec_NolPlu AS aNolp, AnvMroPluFec_NocPlu AS aNocp, AnvMroPluFec_Imp AS aImp, AnvMroPluFec_Iva AS aIva, AnvMroPluFec_Imp + AnvMroPluFec_Iva AS aTot, AnvMroPluFec_Can AS aCan, (AnvMroPluFec_Imp + AnvMroPluFec_Iva) / (AnvMroPluFec_Can + .0001) AS aPrp FROM AnvMroPluFec
GO

-- frmAnv_VentasHora: venta por hora y día (las mismas columnas que frmAnv_VentasHoraLoc lee de AnvVtaHorLoc).
CREATE VIEW vwAnvVtaHor AS SELECT AnvVtaHor_Fecha AS aFec, AnvVtaHor_Hora AS aHor, AnvVtaHor_Importe AS aImp, AnvVtaHor_Iva AS aIva, AnvVtaHor_Importe + AnvVtaHor_Iva AS aTot, AnvVtaHor_Unidades AS aUni, (AnvVtaHor_Importe + AnvVtaHor_Iva) / (AnvVtaHor_Unidades + .0001) AS aPrp, AnvVtaHor_Cuentas AS aCta, AnvVtaHor_Notas AS aNot, AnvVtaHor_Personas AS aPer FROM AnvVtaHor
GO

-- Meseros (frmAnv_ConsultaMeseros y las búsquedas por número: GetString(1), GetString(2)).
CREATE VIEW vwMros AS SELECT AnvMro_Num AS aMro, AnvMro_Nol AS aNol, AnvMro_Noc AS aNoc, AnvMro_Cla AS aCla FROM AnvMro
GO

-- Plus vendidos (frmAnv_ConsultarPlus, frmAnv_ConsultarCatPlus).
CREATE VIEW vwPlus AS SELECT AnvVtaPlu_Plu AS aPlu, MIN(AnvVtaPlu_NombLar) AS aNol, MIN(AnvVtaPlu_NombCor) AS aNoc FROM AnvVtaPlu GROUP BY AnvVtaPlu_Plu
GO

-- Categorías vendidas (frmAnv_ConsultarCat).
CREATE VIEW vwCat AS SELECT AnvVtaPlu_Cat AS aPlu, MIN(AnvVtaPlu_NomCat) AS aNol FROM AnvVtaPlu GROUP BY AnvVtaPlu_Cat
GO

-- Supercategorías y subcategorías vendidas (frmAnv_ConsultarSup, frmAnv_ConsultarSub).
CREATE VIEW vwSup AS SELECT AnvVtaPlu_Sup AS aPlu, MIN(AnvVtaPlu_NomSup) AS aNol FROM AnvVtaPlu GROUP BY AnvVtaPlu_Sup
GO

CREATE VIEW vwSub AS SELECT AnvVtaPlu_Sub AS aPlu, MIN(AnvVtaPlu_NomSub) AS aNol FROM AnvVtaPlu GROUP BY AnvVtaPlu_Sub
GO

-- Tipos de venta. Su único lector (Carga_CatTip, frmAnv_FecPlu.Catalogos.vb) reemplaza la sentencia antes
-- de ejecutarla; lleva las columnas aNum y aDes de la consulta que la reemplaza.
CREATE VIEW vwTpo AS SELECT AnvTipTot_Tipo AS aNum, AnvTipTot_Tipo AS aDes FROM AnvTipTot GROUP BY AnvTipTot_Tipo
GO

-- Venta mensual por plu (frmAnv_AnualConcPlu); vwM12 la borra y la vuelve a crear el paso 13.
CREATE VIEW vwM01 AS SELECT aplPlu AS aPlu01, MONTH(aplFec) AS aMes01, SUM(aplVen) AS aImp01, SUM(aplIva) AS aIva01, SUM(aplTot) AS aTot01, SUM(aplUni) AS aCan01 FROM vwAnvVtaPlu GROUP BY aplPlu, MONTH(aplFec) HAVING (MONTH(aplFec) = 1)
GO

CREATE VIEW vwM02 AS SELECT aplPlu AS aPlu02, MONTH(aplFec) AS aMes02, SUM(aplVen) AS aImp02, SUM(aplIva) AS aIva02, SUM(aplTot) AS aTot02, SUM(aplUni) AS aCan02 FROM vwAnvVtaPlu GROUP BY aplPlu, MONTH(aplFec) HAVING (MONTH(aplFec) = 2)
GO

CREATE VIEW vwM03 AS SELECT aplPlu AS aPlu03, MONTH(aplFec) AS aMes03, SUM(aplVen) AS aImp03, SUM(aplIva) AS aIva03, SUM(aplTot) AS aTot03, SUM(aplUni) AS aCan03 FROM vwAnvVtaPlu GROUP BY aplPlu, MONTH(aplFec) HAVING (MONTH(aplFec) = 3)
GO

CREATE VIEW vwM04 AS SELECT aplPlu AS aPlu04, MONTH(aplFec) AS aMes04, SUM(aplVen) AS aImp04, SUM(aplIva) AS aIva04, SUM(aplTot) AS aTot04, SUM(aplUni) AS aCan04 FROM vwAnvVtaPlu GROUP BY aplPlu, MONTH(aplFec) HAVING (MONTH(aplFec) = 4)
GO

CREATE VIEW vwM05 AS SELECT aplPlu AS aPlu05, MONTH(aplFec) AS aMes05, SUM(aplVen) AS aImp05, SUM(aplIva) AS aIva05, SUM(aplTot) AS aTot05, SUM(aplUni) AS aCan05 FROM vwAnvVtaPlu GROUP BY aplPlu, MONTH(aplFec) HAVING (MONTH(aplFec) = 5)
GO

CREATE VIEW vwM06 AS SELECT aplPlu AS aPlu06, MONTH(aplFec) AS aMes06, SUM(aplVen) AS aImp06, SUM(aplIva) AS aIva06, SUM(aplTot) AS aTot06, SUM(aplUni) AS aCan06 FROM vwAnvVtaPlu GROUP BY aplPlu, MONTH(aplFec) HAVING (MONTH(aplFec) = 6)
GO

CREATE VIEW vwM07 AS SELECT aplPlu AS aPlu07, MONTH(aplFec) AS aMes07, SUM(aplVen) AS aImp07, SUM(aplIva) AS aIva07, SUM(aplTot) AS aTot07, SUM(aplUni) AS aCan07 FROM vwAnvVtaPlu GROUP BY aplPlu, MONTH(aplFec) HAVING (MONTH(aplFec) = 7)
GO

CREATE VIEW vwM08 AS SELECT aplPlu AS aPlu08, MONTH(aplFec) AS aMes08, SUM(aplVen) AS aImp08, SUM(aplIva) AS aIva08, SUM(aplTot) AS aTot08, SUM(aplUni) AS aCan08 FROM vwAnvVtaPlu GROUP BY aplPlu, MONTH(aplFec) HAVING (MONTH(aplFec) = 8)
GO

CREATE VIEW vwM09 AS SELECT aplPlu AS aPlu09, MONTH(aplFec) AS aMes09, SUM(aplVen) AS aImp09, SUM(aplIva) AS aIva09, SUM(aplTot) AS aTot09, SUM(aplUni) AS aCan09 FROM vwAnvVtaPlu GROUP BY aplPlu, MONTH(aplFec) HAVING (MONTH(aplFec) = 9)
GO

CREATE VIEW vwM10 AS SELECT aplPlu AS aPlu10, MONTH(aplFec) AS aMes10, SUM(aplVen) AS aImp10, SUM(aplIva) AS aIva10, SUM(aplTot) AS aTot10, SUM(aplUni) AS aCan10 FROM vwAnvVtaPlu GROUP BY aplPlu, MONTH(aplFec) HAVING (MONTH(aplFec) = 10)
GO

CREATE VIEW vwM11 AS SELECT aplPlu AS aPlu11, MONTH(aplFec) AS aMes11, SUM(aplVen) AS aImp11, SUM(aplIva) AS aIva11, SUM(aplTot) AS aTot11, SUM(aplUni) AS aCan11 FROM vwAnvVtaPlu GROUP BY aplPlu, MONTH(aplFec) HAVING (MONTH(aplFec) = 11)
GO

CREATE VIEW vwM12 AS SELECT aplPlu AS aPlu12, MONTH(aplFec) AS aMes12, SUM(aplVen) AS aImp12, SUM(aplIva) AS aIva12, SUM(aplTot) AS aTot12, SUM(aplUni) AS aCan12 FROM vwAnvVtaPlu GROUP BY aplPlu, MONTH(aplFec) HAVING (MONTH(aplFec) = 12)
GO

-- Vistas que el paso 18 borra antes de volver a crearlas (vwForPagTot la borra ya el paso 3); se
-- crean aquí con el texto del paso 18. Los pasos 25 y 29 vuelven a crear vwAnvVtaTot, vwAnvVtaLoc y
-- vwVtaTipTot.
CREATE VIEW vwForPagLoc AS SELECT AnvVtaLoc_LocFecha AS afplLocFec, AnvVtaLoc_Loc AS afplLoc, AnvVtaLoc_Fecha AS afplFec, AnvVtaLoc_Importe AS afplVta, AnvVtaLoc_Iva AS afplIva, AnvVtaLoc_Efectivo AS afplEfe, AnvVtaLoc_EfeNum AS afplEfn, AnvVtaLoc_Tarjetas AS afplTar, AnvVtaLoc_TarNum AS afplTan, AnvVtaLoc_Propina AS afplPro, AnvVtaLoc_ProNum AS afplPrn, AnvVtaLoc_AjustesImporte AS afplCor, AnvVtaLoc_AjustesRegistros AS afplCon, AnvVtaLoc_Otros AS afplOtr, AnvVtaLoc_OtrNum AS afplOtn, AnvVtaLoc_Abierto AS afplAbi, AnvVtaLoc_Importe + AnvVtaLoc_Iva AS afplTot, AnvVtaLoc_Efectivo / (AnvVtaLoc_Importe + AnvVtaLoc_Iva + .0001) AS afplEfp, AnvVtaLoc_Tarjetas / (AnvVtaLoc_Importe + AnvVtaLoc_Iva + .0001) AS afplTap, AnvVtaLoc_Propina / (AnvVtaLoc_Tarjetas + .0001) AS afplPrp, AnvVtaLoc_AjustesImporte / (AnvVtaLoc_Importe + AnvVtaLoc_Iva + .0001) AS afplCop, AnvVtaLoc_Otros / (AnvVtaLoc_Importe + AnvVtaLoc_Iva + .0001) AS afplOtp FROM AnvVtaLoc
GO

CREATE VIEW vwForPagTot AS SELECT AnvVtaTot_Fecha AS afpFec, AnvVtaTot_Importe AS afpVta, AnvVtaTot_Iva AS afpIva, AnvVtaTot_Efectivo AS afpEfe, AnvVtaTot_EfeNum AS afpEfn, AnvVtaTot_Tarjetas AS afpTar, AnvVtaTot_TarNum AS afpTan, AnvVtaTot_Propina AS afpPro, AnvVtaTot_ProNum AS afpPrn, AnvVtaTot_AjustesImporte AS afpCor, AnvVtaTot_AjustesRegistros AS afpCon, AnvVtaTot_Otros AS afpOtr, AnvVtaTot_OtrNum AS afpOtn, AnvVtaTot_Abierto AS afpAbi, AnvVtaTot_Importe + AnvVtaTot_Iva AS afpTot, AnvVtaTot_Efectivo / (AnvVtaTot_Importe + AnvVtaTot_Iva + .0001) AS afpEfp, AnvVtaTot_Tarjetas / (AnvVtaTot_Importe + AnvVtaTot_Iva + .0001) AS afpTap, AnvVtaTot_Propina / (AnvVtaTot_Tarjetas + .0001) AS afpPrp, AnvVtaTot_AjustesImporte / (AnvVtaTot_Importe + AnvVtaTot_Iva + .0001) AS afpCop, AnvVtaTot_Otros / (AnvVtaTot_Importe + AnvVtaTot_Iva + .0001) AS afpOtp, 0.00 AS aEfeNet, 0.00 AS aNetTot, AnvVtaTot_Personas AS aPer FROM AnvVtaTot
GO

CREATE VIEW vwAnvVtaLoc AS SELECT AnvVtaLoc_LocFecha AS avlLocFec, AnvVtaLoc_Loc AS avlLoc, AnvVtaLoc_Fecha AS avlFecha, AnvVtaLoc_Importe AS avlImp, AnvVtaLoc_Unidades AS avlUni, AnvVtaLoc_PlusDif AS avlDif, AnvVtaLoc_PlusTotal AS avlMen, AnvVtaLoc_AjustesImporte AS avlAju, AnvVtaLoc_AjustesRegistros AS avlAjr, AnvVtaLoc_Cuentas AS avlCue, AnvVtaLoc_Notas AS avlNot, AnvVtaLoc_Personas AS avlPer, AnvVtaLoc_CancImporte AS avlCai, AnvVtaLoc_CancUnidades AS avlCau, AnvVtaLoc_CancRegistros AS avlCar, AnvVtaLoc_Iva AS avlIva, AnvVtaLoc_Propina AS avlPro, AnvVtaLoc_Abierto AS avlAbi, AnvVtaLoc_PlusDif / (AnvVtaLoc_PlusTotal + .0001) AS avlPpd, AnvVtaLoc_AjustesImporte / (AnvVtaLoc_Importe + AnvVtaLoc_Iva + .0001) AS avlPaj, AnvVtaLoc_Importe / (AnvVtaLoc_Cuentas + .0001) AS avlPcu, AnvVtaLoc_Importe / (AnvVtaLoc_Notas + .0001) AS avlPno, AnvVtaLoc_Importe / (AnvVtaLoc_Personas + .0001) AS avlPpe, AnvVtaLoc_Importe + AnvVtaLoc_Iva AS avlBru, AnvVtaLoc_Importe / (AnvVtaLoc_Unidades + .0001) AS avlPpl FROM AnvVtaLoc
GO

CREATE VIEW vwAnvVtaTot AS SELECT AnvVtaTot_Fecha AS avtFecha, AnvVtaTot_Importe AS avtImp, AnvVtaTot_Unidades AS avtUni, AnvVtaTot_PlusDif AS avtDif, AnvVtaTot_PlusTotal AS avtMen, AnvVtaTot_AjustesImporte AS avtAju, AnvVtaTot_AjustesRegistros AS avtAjr, AnvVtaTot_Cuentas AS avtCue, AnvVtaTot_Notas AS avtNot, AnvVtaTot_Personas AS avtPer, AnvVtaTot_CancImporte AS avtCai, AnvVtaTot_CancUnidades AS avtCau, AnvVtaTot_CancRegistros AS avtCar, AnvVtaTot_Iva AS avtIva, AnvVtaTot_Propina AS avtPro, AnvVtaTot_Abierto AS avtAbi, AnvVtaTot_PlusDif / (AnvVtaTot_PlusTotal + .0001) AS avtPpd, AnvVtaTot_AjustesImporte / (AnvVtaTot_Importe + AnvVtaTot_Iva + .0001) AS avtPaj, AnvVtaTot_Importe / (AnvVtaTot_Cuentas + .0001) AS avtPcu, AnvVtaTot_Importe / (AnvVtaTot_Notas + .0001) AS avtPno, AnvVtaTot_Importe / (AnvVtaTot_Personas + .0001) AS avtPpe, AnvVtaTot_Importe + AnvVtaTot_Iva AS avtBru, AnvVtaTot_Importe / (AnvVtaTot_Unidades + .0001) AS avtPpl, DAY(AnvVtaTot_Fecha) AS avtDia FROM AnvVtaTot
GO

CREATE VIEW vwCorCanLoc AS SELECT AnvVtaLoc_LocFecha AS aclLocfec, AnvVtaLoc_Loc AS aclLoc, AnvVtaLoc_Fecha AS aclFec, AnvVtaLoc_Importe AS aclVta, AnvVtaLoc_Iva AS aclIva, AnvVtaLoc_Importe + AnvVtaLoc_Iva AS aclTot, AnvVtaLoc_AjustesImporte AS aclCor, AnvVtaLoc_AjustesRegistros AS aclCon, AnvVtaLoc_AjustesImporte / (AnvVtaLoc_Importe + AnvVtaLoc_Iva + .0001) AS aclCop, AnvVtaLoc_CancImporte AS aclCan, AnvVtaLoc_CancUnidades AS aclCap, AnvVtaLoc_CancRegistros AS aclCar FROM AnvVtaLoc
GO

CREATE VIEW vwCorCanTot AS SELECT AnvVtaTot_Fecha AS accFec, AnvVtaTot_Importe AS accVta, AnvVtaTot_Iva AS accIva, AnvVtaTot_Importe + AnvVtaTot_Iva AS accTot, AnvVtaTot_AjustesImporte AS accCor, AnvVtaTot_AjustesRegistros AS accCon, AnvVtaTot_AjustesImporte / (AnvVtaTot_Importe + AnvVtaTot_Iva + .0001) AS accCop, AnvVtaTot_CancImporte AS accCan, AnvVtaTot_CancUnidades AS accCap, AnvVtaTot_CancRegistros AS accCar FROM AnvVtaTot
GO

CREATE VIEW vwVtaTipLoc AS SELECT AnvTipLoc_Fecha AS atlFec, AnvTipLoc_Loc AS atlLoc, AnvTipLoc_Tipo AS atlTip, AnvTipLoc_Venta AS atlVen, AnvTipLoc_Iva AS atlIva, AnvTipLoc_Plus AS atlPlu, AnvTipLoc_PlusDif AS atlDif, AnvTipLoc_Menu AS atlMen, (AnvTipLoc_Venta + AnvTipLoc_Iva) / (AnvTipLoc_Plus + .0001) AS atlPrp, AnvTipLoc_PlusDif / (AnvTipLoc_Menu + .0001) AS atlPom, AnvTipLoc_Venta + AnvTipLoc_Iva AS atlTot FROM AnvTipLoc
GO

CREATE VIEW vwVtaTipTot AS SELECT AnvTipTot_Fecha AS atiFec, AnvTipTot_Tipo AS atiTip, AnvTipTot_Venta AS atiVen, AnvTipTot_Iva AS atiIva, AnvTipTot_Plus AS atiPlu, AnvTipTot_PlusDif AS atiDif, AnvTipTot_Menu AS atiMen, (AnvTipTot_Venta + AnvTipTot_Iva) / (AnvTipTot_Plus + .0001) AS atiPrp, AnvTipTot_PlusDif / (AnvTipTot_Menu + .0001) AS atiPom, AnvTipTot_Venta + AnvTipTot_Iva AS atiTot FROM AnvTipTot
GO

-- ---- Procedimientos
-- sp_AcuTot y sp_AcuTotLoc: el paso 8 los redefine con ALTER PROCEDURE; aquí basta un cuerpo
-- sencillo con el nombre y los parámetros que el paso espera.
CREATE PROCEDURE [dbo].[sp_AcuTot] AS SELECT AnvTit_Nom AS aNom, AnvTit_SinDec FROM AnvTit WHERE (AnvTit_Sel = '1') ORDER BY AnvTit_Ord
GO

CREATE PROCEDURE [dbo].[sp_AcuTotLoc] @vchAnvTitConc_Loc nvarchar(1) AS SELECT AnvTit_Nom AS aNom, AnvTit_SinDec FROM AnvTit WHERE (AnvTit_Sel = '1') ORDER BY AnvTit_Ord
GO

-- sp_FecMroPlu y sp_FecMroPlu2: el paso 31 los redefine con ALTER PROCEDURE.
CREATE PROCEDURE [dbo].[sp_FecMroPlu] @FechaInicio as varchar(8), @FechaFinal as varchar(8) AS SELECT AnvMroPluFec_Plu AS aPlu FROM AnvMroPluFec WHERE (AnvMroPluFec_Fec >= @FechaInicio) AND (AnvMroPluFec_Fec <= @FechaFinal)
GO

CREATE PROCEDURE [dbo].[sp_FecMroPlu2] @FechaInicio as varchar(8), @FechaFinal as varchar(8), @Mro as char(4), @lMro as int AS SELECT AnvMroPluFec_Plu AS aPlu FROM AnvMroPluFec WHERE (AnvMroPluFec_Fec >= @FechaInicio) AND (AnvMroPluFec_Fec <= @FechaFinal)
GO

-- sp_AnvFecSup y sp_AnvFecSub: venta por supercategoría y por subcategoría entre dos fechas
-- aaaammdd (frmAnv_FecSup y frmAnv_FecSub: "sp_AnvFecSup @FechaIni, @FechaFin").
CREATE PROCEDURE [dbo].[sp_AnvFecSup] @FechaInicio as varchar(8), @FechaFinal as varchar(8) AS SELECT AnvVtaPlu_Sup AS aPlu, MIN(AnvVtaPlu_NomSup) AS aNol, SUM(AnvVtaPlu_VtaImporte) AS aImp, SUM(AnvVtaPlu_Iva) AS aIva, SUM(AnvVtaPlu_VtaImporte + AnvVtaPlu_Iva) AS aTot, SUM(AnvVtaPlu_VtaUnidades) AS aCan, AVG((AnvVtaPlu_VtaImporte + AnvVtaPlu_Iva) / (AnvVtaPlu_VtaUnidades + .0001)) AS aPrp, SUM(AnvVtaPlu_CancImporte) AS aCai, SUM(AnvVtaPlu_CancUnidades) AS aCau, SUM(AnvVtaPlu_CancRegs) AS aCar FROM dbo.AnvVtaPlu WHERE (AnvVtaPlu_Fecha >= @FechaInicio) AND (AnvVtaPlu_Fecha <= @FechaFinal) GROUP BY AnvVtaPlu_Sup ORDER BY AnvVtaPlu_Sup
GO

CREATE PROCEDURE [dbo].[sp_AnvFecSub] @FechaInicio as varchar(8), @FechaFinal as varchar(8) AS SELECT AnvVtaPlu_Sub AS aPlu, MIN(AnvVtaPlu_NomSub) AS aNol, SUM(AnvVtaPlu_VtaImporte) AS aImp, SUM(AnvVtaPlu_Iva) AS aIva, SUM(AnvVtaPlu_VtaImporte + AnvVtaPlu_Iva) AS aTot, SUM(AnvVtaPlu_VtaUnidades) AS aCan, AVG((AnvVtaPlu_VtaImporte + AnvVtaPlu_Iva) / (AnvVtaPlu_VtaUnidades + .0001)) AS aPrp, SUM(AnvVtaPlu_CancImporte) AS aCai, SUM(AnvVtaPlu_CancUnidades) AS aCau, SUM(AnvVtaPlu_CancRegs) AS aCar FROM dbo.AnvVtaPlu WHERE (AnvVtaPlu_Fecha >= @FechaInicio) AND (AnvVtaPlu_Fecha <= @FechaFinal) GROUP BY AnvVtaPlu_Sub ORDER BY AnvVtaPlu_Sub
GO

-- sp_AnvFecPluMro y sp_FecPluMro: venta por mesero entre dos fechas, de todos los plus o de los
-- que empiezan con los @lPlu primeros caracteres de @Plu (frmAnv_FecPluMro), como sp_FecMroPlu2.
CREATE PROCEDURE [dbo].[sp_AnvFecPluMro] @FechaInicio as varchar(8), @FechaFinal as varchar(8) AS SELECT AnvMroPluFec_Mro AS aMro, AnvMroPluFec_NolMro AS aNol, AnvMroPluFec_NocMro AS aNoc, SUM(AnvMroPluFec_Imp) AS aImp, SUM(AnvMroPluFec_Iva) AS aIva, SUM(AnvMroPluFec_Imp + AnvMroPluFec_Iva) AS aTot, SUM(AnvMroPluFec_Can) AS aCan, AVG((AnvMroPluFec_Imp + AnvMroPluFec_Iva) / (AnvMroPluFec_Can + .0001)) AS aPrp FROM dbo.AnvMroPluFec WHERE (AnvMroPluFec_Fec >= @FechaInicio) AND (AnvMroPluFec_Fec <= @FechaFinal) GROUP BY AnvMroPluFec_Mro, AnvMroPluFec_NolMro, AnvMroPluFec_NocMro
GO

CREATE PROCEDURE [dbo].[sp_FecPluMro] @FechaInicio as varchar(8), @FechaFinal as varchar(8), @Plu as char(5), @lPlu as int AS SELECT AnvMroPluFec_Mro AS aMro, AnvMroPluFec_NolMro AS aNol, AnvMroPluFec_NocMro AS aNoc, SUM(AnvMroPluFec_Imp) AS aImp, SUM(AnvMroPluFec_Iva) AS aIva, SUM(AnvMroPluFec_Imp + AnvMroPluFec_Iva) AS aTot, SUM(AnvMroPluFec_Can) AS aCan, AVG((AnvMroPluFec_Imp + AnvMroPluFec_Iva) / (AnvMroPluFec_Can + .0001)) AS aPrp FROM dbo.AnvMroPluFec WHERE (AnvMroPluFec_Fec >= @FechaInicio) AND (AnvMroPluFec_Fec <= @FechaFinal) AND LEFT(AnvMroPluFec_Plu, @lPlu) = LEFT(@Plu, @lPlu) GROUP BY AnvMroPluFec_Mro, AnvMroPluFec_NolMro, AnvMroPluFec_NocMro
GO

-- Un renglón por concepto que escribe la acumulación (frmAnv_ManAcuDiaAnt.Concentrados.vb, Graba_Registro sólo
-- actualiza): nombres de sus comentarios y de Actualizar_AnvTit2, orden y selección del reporte
-- original de frmAnv_PerTit (Grabar_Original); AnvTit_SinDec 1 en los conteos, sin decimales.
INSERT INTO AnvTit (AnvTit_Rep, AnvTit_Nom, AnvTit_NomL, AnvTit_Ord, AnvTit_Sel, AnvTit_SinDec) VALUES
('01', '# Días de venta', 'Días de venta registrados', '014', '1', 1),
('02', '$ Ventas netas', 'Importe de ventas netas (incluye cortesías)', '010', '1', 0),
('03', '$ Iva', 'Importe del iva', '011', '1', 0),
('04', '$ Vta Neta c/iva', 'Importe de ventas netas con iva', '012', '1', 0),
('05', '$ Promedio de venta', 'Promedio de venta por día', '013', '1', 0),
('06', '$ Descuentos', 'Descuentos en venta', '025', '1', 0),
('07', '% Descuentos', 'Porcentaje de descuentos en venta', '027', '1', 0),
('08', '# Descuentos', 'Número de descuentos en venta', '026', '1', 1),
('09', '$ Cancelaciones', 'Importe de cancelaciones', '030', '1', 0),
('10', '# Facturas canceladas', 'Número de facturas canceladas', '031', '1', 1),
('11', '$ Cancelación promedio', 'Cancelaciones promedio', '032', '0', 0),
('12', '% Cancelaciones', 'Porcentaje de facturas canceladas', '033', '1', 0),
('13', '# Cuentas canceladas', 'Número de cuentas canceladas', '034', '1', 1),
('14', '# Platillos', 'Venta de platillos totales', '040', '1', 1),
('15', '$ Promedio por platillo', 'Promedio de venta de platillos por cuenta', '041', '1', 0),
('16', '# Plus x día', 'Número de plus vendidos por día', '042', '1', 0),
('17', '# Rotación de mesas', 'Rotación de mesas', '050', '1', 1),
('18', '$ Promedio por mesa', 'Promedio de venta de mesas por cuenta', '051', '1', 0),
('19', '# Cuentas x día', 'Número de cuentas atendidas por día', '052', '1', 0),
('20', '# Notas', 'Número de notas', '055', '0', 1),
('21', '$ Ingreso por nota', 'Ingreso promedio por nota', '056', '0', 0),
('22', '# Notas x día', 'Número de notas atendidas por día', '057', '0', 0),
('23', '# Personas', 'Número de personas', '060', '1', 1),
('24', '$ Gasto por persona', 'Gasto promedio por persona', '061', '1', 0),
('25', '# Clientes x día', 'Número de clientes por día', '062', '1', 0),
('26', '$ Pagos con tarjeta', 'Pagos con tarjeta de crédito', '070', '1', 0),
('27', '% Pagos con tarjeta', 'Porcentaje de pagos con tarjeta de crédito', '071', '1', 0),
('28', '$ Pagos en efectivo', 'Pagos en efectivo', '073', '1', 0),
('29', '% Pagos en efectivo', 'Porcentaje de pagos en efectivo', '074', '1', 0),
('30', '$ Otros pagos', 'Pagos en otros conceptos', '076', '0', 0),
('31', '% Otros pagos', 'Porcentaje de pagos en cualquier otro concepto', '077', '0', 0),
('32', '$ Propinas', 'Propinas, montos', '079', '1', 0),
('33', '% Propinas', 'Porcentaje de propinas', '080', '1', 0),
('34', '$ Ventas tipo A', 'Ventas en pesos, tipo A', '015', '1', 0),
('35', '$ Ventas tipo B', 'Ventas en pesos, tipo B', '017', '1', 0),
('36', '$ Ventas otros tipos', 'Ventas en pesos, otros tipos', '019', '0', 0),
('37', '# Platillos tipo A', 'Venta de platillos en el tipo A', '037', '1', 1),
('38', '# Platillos tipo B', 'Venta de platillos en el tipo B', '038', '1', 1),
('39', '# Platillos otros tipos', 'Venta de platillos en otros tipos', '039', '0', 1),
('40', '$ Dinero abierto', 'Dinero abierto', '078', '0', 0),
('41', '# Pagos con tarjeta', 'Total de número de pagos con tarjeta de crédito', '072', '1', 1),
('42', '# Pagos en efectivo', 'Total de número de pagos en efectivo', '075', '1', 1),
('43', '# Otros pagos', 'Total de número de pagos en otros conceptos', '078', '0', 1),
('44', '# Empleados propinas', 'Número de empleados propinas', '081', '0', 1),
('45', '% Ventas tipo A', 'Porcentaje de ventas en pesos, tipo A', '016', '1', 0),
('46', '% Ventas tipo B', 'Porcentaje de ventas en pesos, tipo B', '018', '1', 0),
('47', '% Ventas otros tipos', 'Porcentaje de ventas en pesos, otros tipos', '020', '0', 0),
('48', '% Promedio empleados propinas', 'Promedio individual de empleados propinas', '082', '0', 0),
('52', 'Efectivo Neto', 'Efectivo sin propina', '999', '0', 0)
GO

-- Cada concepto en cada localidad que actualiza la acumulación (1 a 9 y A a F), con su orden y selección.
INSERT INTO AnvTitConc (AnvTitConc_RepLoc, AnvTitConc_Rep, AnvTitConc_Loc, AnvTitConc_Ord, AnvTitConc_Sel)
SELECT CONCAT(AnvTit_Rep, aLoc), AnvTit_Rep, aLoc, AnvTit_Ord, AnvTit_Sel FROM AnvTit CROSS JOIN (SELECT '1' AS aLoc UNION ALL SELECT '2' UNION ALL
SELECT '3' UNION ALL SELECT '4' UNION ALL SELECT '5' UNION ALL SELECT '6' UNION ALL SELECT '7' UNION ALL SELECT '8' UNION ALL SELECT '9' UNION ALL
SELECT 'A' UNION ALL SELECT 'B' UNION ALL SELECT 'C' UNION ALL SELECT 'D' UNION ALL SELECT 'E' UNION ALL SELECT 'F') AS Loc
GO

-- Las 24 horas, como las deja el reporte original de frmAnv_PerHor (Grabar_Original).
INSERT INTO AnvHor (AnvHor_Hor, AnvHor_Ord, AnvHor_Sel) VALUES ('00', '00', '1'), ('01', '01', '1'), ('02', '02', '1'), ('03', '03', '1'),
('04', '04', '1'), ('05', '05', '1'), ('06', '06', '1'), ('07', '07', '1'), ('08', '08', '1'), ('09', '09', '1'), ('10', '10', '1'), ('11', '11', '1'),
('12', '12', '1'), ('13', '13', '1'), ('14', '14', '1'), ('15', '15', '1'), ('16', '16', '1'), ('17', '17', '1'), ('18', '18', '1'), ('19', '19', '1'),
('20', '20', '1'), ('21', '21', '1'), ('22', '22', '1'), ('23', '23', '1')
GO

-- El vector en ceros deja pendientes todos los pasos de Verifica_Version.
INSERT INTO AnvVersion VALUES ('0000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000')
GO

