' Brings the application's SQL Server schema up to date by running a fixed sequence of numbered
' steps inside Verifica_Version. Each step is tied to one character of the flag string strVector,
' which is read from AnvVersion. A step runs when its character is not yet set. It issues its DDL
' or data changes by placing each statement in the shared field strVersion and calling
' Actualiza_BDAnv, then sets its character to "1" and writes the whole vector back, so a step
' whose flag was saved is skipped on later starts. Report titles are changed the same way, through
' strRep, strNom and strNomL handed to Actualizar_AnvTit2. The steps must run in order, since
' later ones alter, drop or join objects that earlier ones create, and Validar_Version is called
' once all of them have been tested.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Convert
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Net.Mail


Partial Public Class frmAnv_MenuPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works only through form-level state rather than arguments or a return value: strVector holds
    ''' the flags, strVersion holds the statement to execute, and bolError is read after each
    ''' re-read of the version table. Its visible results are the schema changes and the stored
    ''' vector, so the order of assignments and calls below is part of its contract.
    ''' </summary>
    Private Sub Verifica_Version()

        ' The opening read fills strVector from AnvVersion. When it leaves bolError set,
        ' Crear_VectorVersion is called and bolError is cleared straight away, so the Not bolError
        ' checks used from step fourteen on do not inherit the state of this first read.
        Leer_TablaVersion()
        If bolError Then
            ' Crear_VectorVersion runs only on that branch, and whatever vector it leaves in
            ' strVector is what step one tests, because there is no re-read between them.
            Crear_VectorVersion()
            bolError = False
        End If

        '---- Cambio de la version 1 a la 2 del vector de control de cambios de version de la bd
        If Mid(strVector, 1, 1) <> "1" Then
            ' Step one tests with <> "1" rather than = "0", so any other character in position 1
            ' runs it, including the empty string Mid returns when the vector is shorter than one
            ' character. It adds two char(1) columns to AnvPrm and relies on the vector from the
            ' opening read.
            strVersion = "ALTER TABLE AnvPrm ADD AnvPrm_Tab char(1)" : Actualiza_BDAnv()
            strVersion = "ALTER TABLE AnvPrm ADD AnvPrm_Tip char(1)" : Actualiza_BDAnv()
            ' The Mid statement overwrites characters in place and never lengthens the string, so
            ' the flag is recorded only if strVector already reaches that position; the same holds
            ' for every position up to 31 below.
            Mid(strVector, 1, 1) = "1"
            ' The UPDATE has no WHERE clause, so it writes the vector into every row of
            ' AnvVersion, with PreparaStr producing the text appended to the statement. Because
            ' the save comes after the step's own statements, a step that stops part way leaves
            ' its flag unset and is run again in full on the next start.
            strVersion = "UPDATE AnvVersion SET AnvVersion_Vector = " & PreparaStr(strVector) : Actualiza_BDAnv()
        End If
        '---- Cambio de la version 2 a la 3 del vector de control de cambios de version de la bd
        Leer_TablaVersion()
        ' From step two on, each block re-reads the vector first and tests = "0". Only an explicit
        ' "0" runs the step; a vector too short to reach the position yields an empty string from
        ' Mid, and the step is skipped.
        If Mid(strVector, 2, 1) = "0" Then
            '----Cambia el reporte 52
            strRep = "52"
            strNom = "Efectivo Neto"
            strNomL = "Efectivo sin propina"
            ' Actualizar_AnvTit2 takes its inputs from the fields strRep, strNom and strNomL, so
            ' all three must be assigned before the call. Here report "52" receives a short name
            ' and a long name.
            Actualizar_AnvTit2()

            Mid(strVector, 2, 1) = "1"
            ' Each block ends this way, setting its own position and then saving the whole string.
            ' The saved text therefore also carries any other position already changed in memory
            ' since the last read.
            strVersion = "UPDATE AnvVersion SET AnvVersion_Vector = " & PreparaStr(strVector) : Actualiza_BDAnv()
        End If
        '---- Cambio de la version 3 a la 4 del vector de control de cambios de version de la bd
        Leer_TablaVersion()
        If Mid(strVector, 3, 1) = "0" Then

            ' Step three replaces vwForPagTot by dropping it first, because CREATE VIEW does not
            ' accept a name that already exists.
            strVersion = "DROP VIEW vwForPagTot" : Actualiza_BDAnv()
            ' The ratios afpEfp, afpTap, afpCop and afpOtp divide cash, cards, adjustments and
            ' other payments by the gross total Importe + Iva. afpPrp divides Propina by Tarjetas,
            ' and aEfeNet and aNetTot are the constant 0.00 in every row. Step eighteen later
            ' recreates this view with guarded divisors.
            strVersion = "CREATE VIEW vwForPagTot AS SELECT AnvVtaTot_Fecha AS afpFec, AnvVtaTot_Importe AS afpVta, AnvVtaTot_Iva AS afpIva, " & _
                         "AnvVtaTot_Efectivo AS afpEfe, AnvVtaTot_EfeNum AS afpEfn, AnvVtaTot_Tarjetas AS afpTar, AnvVtaTot_TarNum AS afpTan, " & _
                         "AnvVtaTot_Propina AS afpPro, AnvVtaTot_ProNum AS afpPrn, AnvVtaTot_AjustesImporte AS afpCor, AnvVtaTot_AjustesRegistros AS afpCon, " & _
                         "AnvVtaTot_Otros AS afpOtr, AnvVtaTot_OtrNum AS afpOtn, AnvVtaTot_Abierto AS afpAbi, AnvVtaTot_Importe + AnvVtaTot_Iva AS afpTot, " & _
                         "AnvVtaTot_Efectivo / (AnvVtaTot_Importe + AnvVtaTot_Iva) AS afpEfp, AnvVtaTot_Tarjetas / (AnvVtaTot_Importe + AnvVtaTot_Iva) AS afpTap, " & _
                         "AnvVtaTot_Propina / AnvVtaTot_Tarjetas AS afpPrp, AnvVtaTot_AjustesImporte / (AnvVtaTot_Importe + AnvVtaTot_Iva) AS afpCop, " & _
                         "AnvVtaTot_Otros / (AnvVtaTot_Importe + AnvVtaTot_Iva) AS afpOtp, 0.00 AS aEfeNet, 0.00 AS aNetTot, AnvVtaTot_Personas AS aPer " & _
                         "FROM AnvVtaTot"
            Actualiza_BDAnv()

            Mid(strVector, 3, 1) = "1"
            strVersion = "UPDATE AnvVersion SET AnvVersion_Vector = " & PreparaStr(strVector) : Actualiza_BDAnv()
        End If
        '---- Cambio de la version 4 a la 5 del vector de control de cambios de version de la bd
        Leer_TablaVersion()
        If Mid(strVector, 4, 1) = "0" Then

            ' Step four adds two AnvPrm columns, then builds the AnvRps catalogue keyed by a
            ' five-character code, followed by the tables and views that refer to it.
            strVersion = "ALTER TABLE AnvPrm ADD AnvPrm_RpPlu char(5)" : Actualiza_BDAnv()
            strVersion = "ALTER TABLE AnvPrm ADD AnvPrm_Id char(1)" : Actualiza_BDAnv()

            strVersion = "CREATE TABLE AnvRps (AnvRps_Cve char(5) NOT NULL, AnvRps_Nom char(80), PRIMARY KEY (AnvRps_Cve))"
            Actualiza_BDAnv()
            ' vwRps returns each AnvRps code and name with twelve monthly columns, aEne to aDic,
            ' plus aTot, all fixed at 0.00. The view itself computes no amounts.
            strVersion = "CREATE VIEW vwRps AS SELECT AnvRps_Cve AS aCve, AnvRps_Nom AS aNom, " & _
                         "0.00 AS aEne, 0.00 AS aFeb, 0.00 AS aMar, 0.00 AS aAbr,  0.00 AS aMay, 0.00 AS aJun, " & _
                         "0.00 AS aJul, 0.00 AS aAgo, 0.00 AS aSep, 0.00 AS aOct, 0.00 AS aNov, 0.00 AS aDic, 0.00 as aTot " & _
                         "FROM AnvRps "
            ' AnvRps must exist before vwRps and vwCta, since both select from it.
            Actualiza_BDAnv()

            ' AnvCta numbers its rows with an IDENTITY key, so inserts leave AnvCta_Con to the
            ' server.
            strVersion = "CREATE TABLE AnvCta (AnvCta_Con int PRIMARY KEY IDENTITY, " & _
                         "AnvCta_Cve char(5), AnvCta_Fec datetime, AnvCta_Hor char(5), AnvCta_Fol char(6), AnvCta_Cta char(6), AnvCta_Per int, " & _
                         "AnvCta_Vta decimal (18,2), AnvCta_Loc char(1))" : Actualiza_BDAnv()
            ' vwCta uses a LEFT OUTER JOIN, so an AnvCta row whose code has no AnvRps entry still
            ' appears, with aNom NULL.
            strVersion = "CREATE VIEW vwCta AS SELECT AnvCta.AnvCta_Cve AS aCve, AnvRps.AnvRps_Nom AS aNom, AnvCta.AnvCta_Fec AS aFec, " & _
                         "AnvCta.AnvCta_Hor AS aHor, AnvCta.AnvCta_Fol AS aFol, AnvCta.AnvCta_Cta AS aCta, AnvCta.AnvCta_Per AS aPer, " & _
                         "AnvCta.AnvCta_Vta AS aVta, AnvCta.AnvCta_Loc AS aLoc " & _
                         "FROM AnvCta LEFT OUTER JOIN AnvRps ON AnvCta.AnvCta_Cve = AnvRps.AnvRps_Cve"
            Actualiza_BDAnv()

            ' AnvCtaRp and AnvPluRp have no primary key, so duplicate rows are accepted. Both
            ' carry a Ptr column, and the views vwCtaRp and vwPluRp below only rename their
            ' columns.
            strVersion = "CREATE TABLE AnvCtaRp (AnvCtaRp_Ptr char(5), AnvCtaRp_Fec datetime, AnvCtaRp_Hor char(5), AnvCtaRp_Fol char(6), AnvCtaRp_Cta char(6), AnvCtaRp_Per int, " & _
                         "AnvCtaRp_Vta decimal (18,2), AnvCtaRp_Loc char(1))" : Actualiza_BDAnv()
            ' AnvPluRp pairs a Plu with an AnvRps code in AnvPluRp_CveRp. No constraint requires
            ' that code to exist in AnvRps.
            strVersion = "CREATE TABLE AnvPluRp (AnvPluRp_Ptr char(5), AnvPluRp_Plu char(5), " & _
                         "AnvPluRp_CveRp char(5))" : Actualiza_BDAnv()

            strVersion = "CREATE VIEW vwCtaRp AS SELECT AnvCtaRp_Ptr AS aPtr, AnvCtaRp_Fec AS aFec, " & _
                         "AnvCtaRp_Hor AS aHor, AnvCtaRp_Fol AS aFol, AnvCtaRp_Cta AS aCta, AnvCtaRp_Per AS aPer, " & _
                         "AnvCtaRp_Vta AS aVta, AnvCtaRp_Loc AS aLoc " & _
                         "FROM AnvCtaRp" : Actualiza_BDAnv()
            strVersion = "CREATE VIEW vwPluRp AS SELECT AnvPluRp_Ptr AS aPtr, AnvPluRp_Plu AS aPlu, " & _
                         "AnvPluRp_CveRp AS aCveRp " & _
                         "FROM AnvPluRp" : Actualiza_BDAnv()

            Mid(strVector, 4, 1) = "1"
            strVersion = "UPDATE AnvVersion SET AnvVersion_Vector = " & PreparaStr(strVector) : Actualiza_BDAnv()
        End If
        '---- Cambio de la version 5 a la 6 del vector de control de cambios de version de la bd
        Leer_TablaVersion()
        If Mid(strVector, 5, 1) = "0" Then

            ' Step five builds AnvPer with three groups of columns per row, suffixes 1 to 3. Each
            ' group holds a type, Plu, description, group, and day, month and year amounts, and
            ' vwPer renames them one to one.
            strVersion = "CREATE TABLE AnvPer (AnvPer_Con int PRIMARY KEY IDENTITY, AnvPer_Pos char(3), " & _
                         "AnvPer_Tip1 char(1), AnvPer_Plu1 char(5), AnvPer_Des1 char(80), AnvPer_Gpo1 char(3), AnvPer_Dia1 decimal (18,2), AnvPer_Mes1 decimal (18,2), AnvPer_Ano1 decimal (18,2), " & _
                         "AnvPer_Tip2 char(1), AnvPer_Plu2 char(5), AnvPer_Des2 char(80), AnvPer_Gpo2 char(3), AnvPer_Dia2 decimal (18,2), AnvPer_Mes2 decimal (18,2), AnvPer_Ano2 decimal (18,2), " & _
                         "AnvPer_Tip3 char(1), AnvPer_Plu3 char(5), AnvPer_Des3 char(80), AnvPer_Gpo3 char(3), AnvPer_Dia3 decimal (18,2), AnvPer_Mes3 decimal (18,2), AnvPer_Ano3 decimal (18,2))" : Actualiza_BDAnv()
            strVersion = "CREATE VIEW vwPer AS SELECT AnvPer_Con AS aCon, AnvPer_Pos AS aPos, " & _
                         "AnvPer_Tip1 AS aTip1, AnvPer_Plu1 AS aPlu1, AnvPer_Des1 AS aDes1, AnvPer_Gpo1 AS aGpo1, AnvPer_Dia1 AS aDia1, AnvPer_Mes1 AS aMes1, AnvPer_Ano1 AS aAno1, " & _
                         "AnvPer_Tip2 AS aTip2, AnvPer_Plu2 AS aPlu2, AnvPer_Des2 AS aDes2, AnvPer_Gpo2 AS aGpo2, AnvPer_Dia2 AS aDia2, AnvPer_Mes2 AS aMes2, AnvPer_Ano2 AS aAno2, " & _
                         "AnvPer_Tip3 AS aTip3, AnvPer_Plu3 AS aPlu3, AnvPer_Des3 AS aDes3, AnvPer_Gpo3 AS aGpo3, AnvPer_Dia3 AS aDia3, AnvPer_Mes3 AS aMes3, AnvPer_Ano3 AS aAno3 " & _
                         "FROM AnvPer" : Actualiza_BDAnv()

            ' AnvCatPlu is keyed by Plu and holds a long name and a short name of 30 and 15
            ' characters; step twenty-two widens them to 150 and 40.
            strVersion = "CREATE TABLE AnvCatPlu (AnvCat_Plu char(5) NOT NULL, AnvCat_Nol char(30), AnvCat_Noc char(15), PRIMARY KEY (AnvCat_Plu))"
            Actualiza_BDAnv()
            strVersion = "CREATE VIEW vwCatPlu AS SELECT AnvCat_Plu AS aPlu, AnvCat_Nol AS aNol, AnvCat_Noc AS aNoc FROM AnvCatPlu"
            Actualiza_BDAnv()

            ' AnvPei repeats the AnvPer layout with two groups instead of three. vwPei appends six
            ' constant 0.00 columns, aPd1 to aPa2, after the table's own fields.
            strVersion = "CREATE TABLE AnvPei (AnvPei_Con int PRIMARY KEY IDENTITY, AnvPei_Pos char(3), " & _
                         "AnvPei_Tip1 char(1), AnvPei_Plu1 char(5), AnvPei_Des1 char(80), AnvPei_Gpo1 char(3), AnvPei_Dia1 decimal (18,2), AnvPei_Mes1 decimal (18,2), AnvPei_Ano1 decimal (18,2), " & _
                         "AnvPei_Tip2 char(1), AnvPei_Plu2 char(5), AnvPei_Des2 char(80), AnvPei_Gpo2 char(3), AnvPei_Dia2 decimal (18,2), AnvPei_Mes2 decimal (18,2), AnvPei_Ano2 decimal (18,2))" : Actualiza_BDAnv()
            strVersion = "CREATE VIEW vwPei AS SELECT AnvPei_Con AS aCon, AnvPei_Pos AS aPos, " & _
                         "AnvPei_Tip1 AS aTip1, AnvPei_Plu1 AS aPlu1, AnvPei_Des1 AS aDes1, AnvPei_Gpo1 AS aGpo1, AnvPei_Dia1 AS aDia1, AnvPei_Mes1 AS aMes1, AnvPei_Ano1 AS aAno1, " & _
                         "AnvPei_Tip2 AS aTip2, AnvPei_Plu2 AS aPlu2, AnvPei_Des2 AS aDes2, AnvPei_Gpo2 AS aGpo2, AnvPei_Dia2 AS aDia2, AnvPei_Mes2 AS aMes2, AnvPei_Ano2 AS aAno2, " & _
                         "0.00 AS aPd1, 0.00 AS aPd2, 0.00 AS aPm1, 0.00 AS aPm2, 0.00 AS aPa1, 0.00 AS aPa2 " & _
                         "FROM AnvPei" : Actualiza_BDAnv()

            ' AnvSalon is keyed by a two-character code. vwSalon adds nine constant columns: six
            ' decimal 0.00 and three integer 0 (aPed, aPem, aPea).
            strVersion = "CREATE TABLE AnvSalon (AnvSal_Cve char(2) NOT NULL, AnvSal_Des char(30), " & _
                         "AnvSal_Ct1 char(6), AnvSal_Ct2 char(6), PRIMARY KEY (AnvSal_Cve))" : Actualiza_BDAnv()
            strVersion = "CREATE VIEW vwSalon AS SELECT AnvSal_Cve AS aCve, AnvSal_Des AS aDes, " & _
                         "AnvSal_Ct1 AS aCt1, AnvSal_Ct2 AS aCt2, 0.00 AS aDia, 0.00 AS aMes, 0.00 AS aAno, 0.00 AS aPod, 0.00 AS aPom, 0.00 AS aPoa, 0 AS aPed, 0 AS aPem, 0 AS aPea " & _
                         "FROM AnvSalon" : Actualiza_BDAnv()

            strVersion = "CREATE TABLE AnvVtaSalon (AnvVsa_Cve char(10) NOT NULL, AnvVsa_Fec datetime, AnvVsa_Sal char(2), " & _
                         "AnvVsa_Vta decimal (18,2), AnvVsa_Iva decimal (18,2), AnvVsa_Cta int, AnvVsa_Per int, PRIMARY KEY (AnvVsa_Cve))" : Actualiza_BDAnv()
            ' vwVtaSalon computes aTot as Vta + Iva, so 100.00 + 16.00 gives 116.00. It uses an
            ' INNER JOIN, so a sale whose AnvVsa_Sal has no AnvSalon row does not appear in the
            ' view.
            strVersion = "CREATE VIEW vwVtaSalon AS SELECT AnvVtaSalon.AnvVsa_Cve AS aCve, " & _
                         "AnvVtaSalon.AnvVsa_Fec AS aFec, AnvVtaSalon.AnvVsa_Sal AS aSal, " & _
                         "AnvSalon.AnvSal_Des AS aDes, AnvVtaSalon.AnvVsa_Vta AS aVta, AnvVtaSalon.AnvVsa_Iva AS aIva, " & _
                         "AnvVtaSalon.AnvVsa_Vta + AnvVtaSalon.AnvVsa_Iva AS aTot, " & _
                         "AnvVtaSalon.AnvVsa_Cta AS aCta, AnvVtaSalon.AnvVsa_Per AS aPer " & _
                         "FROM AnvVtaSalon INNER JOIN AnvSalon ON AnvVtaSalon.AnvVsa_Sal = AnvSalon.AnvSal_Cve" : Actualiza_BDAnv()

            ' AnvCtas is created here without a view; step nine adds three columns to it and only
            ' then creates vwCtas.
            strVersion = "CREATE TABLE AnvCtas (AnvCta_Ptr char(5), AnvCta_Fec datetime, AnvCta_Cta char(6), AnvCta_Per int, AnvCta_Vta decimal (18,2), AnvCta_Iva decimal (18,2))" : Actualiza_BDAnv()

            Mid(strVector, 5, 1) = "1"
            strVersion = "UPDATE AnvVersion SET AnvVersion_Vector = " & PreparaStr(strVector) : Actualiza_BDAnv()
        End If
        '---- Cambio de la version 6 a la 7 del vector de control de cambios de version de la bd
        Leer_TablaVersion()
        If Mid(strVector, 6, 1) = "0" Then
            ' Step six creates the group catalogue AnvGpo before AnvRef, since vwRef joins the
            ' two.
            strVersion = "CREATE TABLE AnvGpo (AnvGpo_Cve char(3) NOT NULL, AnvGpo_Des char(30), PRIMARY KEY (AnvGpo_Cve))" : Actualiza_BDAnv()
            strVersion = "CREATE VIEW vwGpo AS SELECT AnvGpo_Cve AS aCve, AnvGpo_Des AS aDes FROM AnvGpo" : Actualiza_BDAnv()

            strVersion = "CREATE TABLE AnvRef (AnvRef_Con int PRIMARY KEY IDENTITY, AnvRef_Cve char(3), AnvRef_Plu char(5), AnvRef_Des char(30))" : Actualiza_BDAnv()
            ' vwRef uses an INNER JOIN, so a reference row whose AnvRef_Cve has no AnvGpo entry is
            ' left out. aDes is the group's description and aDesPlu is the row's own.
            strVersion = "CREATE VIEW vwRef AS SELECT AnvRef.AnvRef_Con AS aCon, AnvRef.AnvRef_Cve AS aCve, AnvGpo.AnvGpo_Des AS aDes, AnvRef.AnvRef_Plu AS aPlu, AnvRef.AnvRef_Des AS aDesPlu FROM AnvRef INNER JOIN AnvGpo ON AnvRef.AnvRef_Cve = AnvGpo.AnvGpo_Cve" : Actualiza_BDAnv()

            Mid(strVector, 6, 1) = "1"
            strVersion = "UPDATE AnvVersion SET AnvVersion_Vector = " & PreparaStr(strVector) : Actualiza_BDAnv()
        End If
        '---- Cambio de la version 7 a la 8 del vector de control de cambios de version de la bd
        Leer_TablaVersion()
        If Mid(strVector, 7, 1) = "0" Then
            ' Step seven's vwGarvaZo reads AnvVtaTot. aVta is Importe + Iva; aCor, aEfe and aTar
            ' come straight from the table; and the remaining seven amount columns are the
            ' constant 0.00.
            strVersion = "CREATE VIEW vwGarvaZo AS SELECT AnvVtaTot_Fecha AS aFec, " & _
                         "AnvVtaTot_Importe + AnvVtaTot_Iva AS aVta, 0.00 AS aSobFal, AnvVtaTot_AjustesImporte AS aCor, AnvVtaTot_Efectivo AS aEfe, 0.00 AS aCxcTor, " & _
                         "AnvVtaTot_Tarjetas AS aTar, 0.00 AS aAnt, 0.00 AS aVtaBol, 0.00 AS aPorBol, 0.00 AS aVtaAyB, 0.00 AS aPorAyB FROM AnvVtaTot" : Actualiza_BDAnv()

            Mid(strVector, 7, 1) = "1"
            strVersion = "UPDATE AnvVersion SET AnvVersion_Vector = " & PreparaStr(strVector) : Actualiza_BDAnv()
        End If
        '---- Cambio de la version 8 a la 9 del vector de control de cambios de version de la bd
        Leer_TablaVersion()
        ' Step eight sends each procedure text as its own call to Actualiza_BDAnv, since SQL
        ' Server requires ALTER PROCEDURE to be the only statement in its batch.
        If Mid(strVector, 8, 1) = "0" Then

            ' ALTER PROCEDURE fails unless sp_AcuTot already exists; this step only redefines it.
            ' Each month is returned as text. When AnvTit_SinDec = 1 the value is cast to int,
            ' which drops the fraction (1234.56 gives "1234"). Otherwise it is cast to
            ' decimal(18,2) (1234.567 gives "1234.57"). A NULL month reads '0'. aTot adds all
            ' twelve months before casting, a NULL month counting as 0. Only rows with
            ' AnvTit_Sel = '1' are returned, in AnvTit_Ord order.
            strVersion = "ALTER PROCEDURE [dbo].[sp_AcuTot] AS SELECT      " & _
                         "dbo.AnvTit.AnvTit_Nom as aNom,    dbo.AnvTit.AnvTit_SinDec, " & _
                         "Ene = isnull(case when AnvTit_SinDec = 1 then cast(cast(AnvTit_01 as int) as varchar(26)) else cast(cast(AnvTit_01 as decimal (18,2)) as varchar(26)) end,'0'), " & _
                         "Feb = isnull(case when AnvTit_SinDec = 1 then cast(cast(AnvTit_02 as int) as varchar(26)) else cast(cast(AnvTit_02 as decimal (18,2)) as varchar(26)) end,'0'), " & _
                         "Mar = isnull(case when AnvTit_SinDec = 1 then cast(cast(AnvTit_03 as int) as varchar(26)) else cast(cast(AnvTit_03 as decimal (18,2)) as varchar(26))	end,'0'), " & _
                         "Abr = isnull(case when AnvTit_SinDec = 1 then cast(cast(AnvTit_04 as int) as varchar(26)) else cast(cast(AnvTit_04 as decimal (18,2)) as varchar(26))	end,'0'), " & _
                         "May = isnull(case when AnvTit_SinDec = 1 then cast(cast(AnvTit_05 as int) as varchar(26)) else cast(cast(AnvTit_05 as decimal (18,2)) as varchar(26)) end,'0'), " & _
                         "Jun = isnull(case when AnvTit_SinDec = 1 then cast(cast(AnvTit_06 as int) as varchar(26)) else cast(cast(AnvTit_06 as decimal (18,2)) as varchar(26)) end,'0'), " & _
                         "Jul = isnull(case when AnvTit_SinDec = 1  then cast(cast(AnvTit_07 as int) as varchar(26)) else cast(cast(AnvTit_07 as decimal (18,2)) as varchar(26)) end,'0'), " & _
                         "Ago = isnull(case when AnvTit_SinDec = 1 then cast(cast(AnvTit_08 as int) as varchar(26)) else cast(cast(AnvTit_08 as decimal (18,2)) as varchar(26)) end,'0'), " & _
                         "Sep = isnull(case when AnvTit_SinDec = 1 then cast(cast(AnvTit_09 as int) as varchar(26)) else cast(cast(AnvTit_09 as decimal (18,2)) as varchar(26))	end,'0'), " & _
                         "Oct = isnull(case when AnvTit_SinDec = 1 then cast(cast(AnvTit_10 as int) as varchar(26)) else cast(cast(AnvTit_10 as decimal (18,2)) as varchar(26)) end,'0'), " & _
                         "Nov = isnull(case when AnvTit_SinDec = 1 then cast(cast(AnvTit_11 as int) as varchar(26)) else cast(cast(AnvTit_11 as decimal (18,2)) as varchar(26)) end,'0'), " & _
                         "Dic = isnull(case when AnvTit_SinDec = 1 then cast(cast(AnvTit_12 as int) as varchar(26)) else cast(cast(AnvTit_12 as decimal (18,2)) as varchar(26)) end,'0'), " & _
                         "aTot = isnull(case when AnvTit_SinDec = 1 then cast(cast(isnull(AnvTit_01,0)+isnull(AnvTit_02,0)+isnull(AnvTit_03,0)+isnull(AnvTit_04,0)+isnull(AnvTit_05,0)+isnull(AnvTit_06,0)+isnull(AnvTit_07,0)+isnull(AnvTit_08,0)+isnull(AnvTit_09,0)+isnull(AnvTit_10,0)+isnull(AnvTit_11,0)+isnull(AnvTit_12,0) as int) as varchar(26)) else cast(cast(isnull(AnvTit_01,0)+isnull(AnvTit_02,0)+isnull(AnvTit_03,0)+isnull(AnvTit_04,0)+isnull(AnvTit_05,0)+isnull(AnvTit_06,0)+isnull(AnvTit_07,0)+isnull(AnvTit_08,0)+isnull(AnvTit_09,0)+isnull(AnvTit_10,0)+isnull(AnvTit_11,0)+isnull(AnvTit_12,0) as decimal (18,2)) as varchar(26)) end,'0') " & _
                         "FROM AnvTit " & _
                         "WHERE (AnvTit_Sel = '1') " & _
                         "ORDER BY dbo.AnvTit.AnvTit_Ord" : Actualiza_BDAnv()

            ' sp_AcuTotLoc copies the AnvTitConc rows for the requested Loc into #TEMPORAL, which
            ' SQL Server drops when the procedure ends. It then LEFT JOINs AnvTit to that table on
            ' the report code, so every selected AnvTit row appears, and one with no row for that
            ' Loc shows '0' in each month. aTot adds the months without isnull, so a single NULL
            ' month makes the sum NULL and aTot reads '0'.
            strVersion = "ALTER PROCEDURE [dbo].[sp_AcuTotLoc] @vchAnvTitConc_Loc nvarchar(1) AS SELECT " & _
                         "    dbo.AnvTitConc.* INTO #TEMPORAL FROM dbo.AnvTitConc WHERE   (AnvTitConc_Loc = @vchAnvTitConc_Loc) SELECT " & _
                         " dbo.AnvTit.AnvTit_Nom as aNom,    dbo.AnvTit.AnvTit_SinDec, " & _
                         "Ene = isnull(case when AnvTit_SinDec = 1 then cast(cast(#TEMPORAL.AnvTitConc_01 as int) as varchar(26)) else cast(cast(#TEMPORAL.AnvTitConc_01 as decimal (18,2)) as varchar(26)) end,'0'), " & _
                         "Feb = isnull(case when AnvTit_SinDec = 1 then cast(cast(#TEMPORAL.AnvTitConc_02 as int) as varchar(26)) else cast(cast(#TEMPORAL.AnvTitConc_02 as decimal (18,2)) as varchar(26)) end,'0'), " & _
                         "Mar = isnull(case when AnvTit_SinDec = 1 then cast(cast(#TEMPORAL.AnvTitConc_03 as int) as varchar(26)) else cast(cast(#TEMPORAL.AnvTitConc_03 as decimal (18,2)) as varchar(26)) end,'0'), " & _
                         "Abr = isnull(case when AnvTit_SinDec = 1 then cast(cast(#TEMPORAL.AnvTitConc_04 as int) as varchar(26)) else cast(cast(#TEMPORAL.AnvTitConc_04 as decimal (18,2)) as varchar(26)) end,'0'), " & _
                         "May = isnull(case when AnvTit_SinDec = 1 then cast(cast(#TEMPORAL.AnvTitConc_05 as int) as varchar(26)) else cast(cast(#TEMPORAL.AnvTitConc_05 as decimal (18,2)) as varchar(26)) end,'0'), " & _
                         "Jun = isnull(case when AnvTit_SinDec = 1 then cast(cast(#TEMPORAL.AnvTitConc_06 as int) as varchar(26)) else cast(cast(#TEMPORAL.AnvTitConc_06 as decimal (18,2)) as varchar(26)) end,'0'), " & _
                         "Jul = isnull(case when AnvTit_SinDec = 1 then cast(cast(#TEMPORAL.AnvTitConc_07 as int) as varchar(26)) else cast(cast(#TEMPORAL.AnvTitConc_07 as decimal (18,2)) as varchar(26)) end,'0'), " & _
                         "Ago = isnull(case when AnvTit_SinDec = 1 then cast(cast(#TEMPORAL.AnvTitConc_08 as int) as varchar(26)) else cast(cast(#TEMPORAL.AnvTitConc_08 as decimal (18,2)) as varchar(26)) end,'0'), " & _
                         "Sep = isnull(case when AnvTit_SinDec = 1 then cast(cast(#TEMPORAL.AnvTitConc_09 as int) as varchar(26)) else cast(cast(#TEMPORAL.AnvTitConc_09 as decimal (18,2)) as varchar(26)) end,'0'), " & _
                         "Oct = isnull(case when AnvTit_SinDec = 1 then cast(cast(#TEMPORAL.AnvTitConc_10 as int) as varchar(26)) else cast(cast(#TEMPORAL.AnvTitConc_10 as decimal (18,2)) as varchar(26)) end,'0'), " & _
                         "Nov = isnull(case when AnvTit_SinDec = 1 then cast(cast(#TEMPORAL.AnvTitConc_11 as int) as varchar(26)) else cast(cast(#TEMPORAL.AnvTitConc_11 as decimal (18,2)) as varchar(26)) end,'0'), " & _
                         "Dic = isnull(case when AnvTit_SinDec = 1 then cast(cast(#TEMPORAL.AnvTitConc_12 as int) as varchar(26)) else cast(cast(#TEMPORAL.AnvTitConc_12 as decimal (18,2)) as varchar(26)) end,'0'), " & _
                         "aTot = isnull(case when AnvTit_SinDec = 1 then cast(cast(#TEMPORAL.AnvTitConc_01+#TEMPORAL.AnvTitConc_02+#TEMPORAL.AnvTitConc_03+#TEMPORAL.AnvTitConc_04+ #TEMPORAL.AnvTitConc_05+#TEMPORAL.AnvTitConc_06+#TEMPORAL.AnvTitConc_07+#TEMPORAL.AnvTitConc_08+#TEMPORAL.AnvTitConc_09+ #TEMPORAL.AnvTitConc_10+#TEMPORAL.AnvTitConc_11+#TEMPORAL.AnvTitConc_12 as int) " & _
                         "as varchar(26)) else cast(cast(#TEMPORAL.AnvTitConc_01+#TEMPORAL.AnvTitConc_02+#TEMPORAL.AnvTitConc_03+#TEMPORAL.AnvTitConc_04+ " & _
                         "#TEMPORAL.AnvTitConc_05+#TEMPORAL.AnvTitConc_06+#TEMPORAL.AnvTitConc_07+#TEMPORAL.AnvTitConc_08+#TEMPORAL.AnvTitConc_09+ " & _
                         "#TEMPORAL.AnvTitConc_10+#TEMPORAL.AnvTitConc_11+#TEMPORAL.AnvTitConc_12 as decimal (18,2)) as varchar(26)) end,'0') " & _
                         "FROM dbo.AnvTit LEFT OUTER JOIN " & _
                         "#TEMPORAL ON dbo.AnvTit.AnvTit_Rep = #TEMPORAL.AnvTitConc_Rep " & _
                         "WHERE (AnvTit_Sel = '1') " & _
                         "ORDER BY dbo.AnvTit.AnvTit_Ord" : Actualiza_BDAnv()

            ' Position 8 is saved only after both procedures have been redefined, so the two are
            ' always reapplied together if the step repeats.
            Mid(strVector, 8, 1) = "1"
            strVersion = "UPDATE AnvVersion SET AnvVersion_Vector = " & PreparaStr(strVector) : Actualiza_BDAnv()
        End If
        '---- Cambio de la version 9 a la 10 del vector de control de cambios de version de la bd
        If Mid(strVector, 9, 1) = "0" Then

            ' Unlike the other steps, this re-read sits inside the block, after the test. Position
            ' 9 is therefore tested against the vector already in memory from step eight.
            Leer_TablaVersion()
            ' The three AnvCtas columns are added before vwCtas is created, because the view
            ' selects them as aMro, aNot and aCob.
            strVersion = "ALTER TABLE AnvCtas ADD AnvCta_Mro char(4)" : Actualiza_BDAnv()
            strVersion = "ALTER TABLE AnvCtas ADD AnvCta_Not int" : Actualiza_BDAnv()
            strVersion = "ALTER TABLE AnvCtas ADD AnvCta_Cob decimal (18,2)" : Actualiza_BDAnv()
            strVersion = "CREATE VIEW vwCtas AS SELECT AnvCta_Ptr AS aPtr, AnvCta_Fec AS aFec, AnvCta_Cta AS aCta, AnvCta_Per AS aPer, " & _
                         "AnvCta_Vta AS aVta, AnvCta_Iva AS aIva, AnvCta_Mro AS aMro, AnvCta_Not AS aNot, AnvCta_Cob AS aCob " & _
                         "FROM AnvCtas" : Actualiza_BDAnv()

            Mid(strVector, 9, 1) = "1"
            strVersion = "UPDATE AnvVersion SET AnvVersion_Vector = " & PreparaStr(strVector) : Actualiza_BDAnv()
        End If
        '---- Cambio de la version 10 a la 11 del vector de control de cambios de version de la bd
        Leer_TablaVersion()
        If Mid(strVector, 10, 1) = "0" Then
            ' Step ten builds the AnvRpe catalogue with a three-character code, and AnvRpx rows
            ' that refer to it through AnvRpx_Rpe. No key or constraint ties the two tables.
            strVersion = "CREATE TABLE AnvRpe (AnvRpe_Cve char(3) NOT NULL, AnvRpe_Des char(80), PRIMARY KEY (AnvRpe_Cve))" : Actualiza_BDAnv()
            strVersion = "CREATE VIEW vwRpe AS SELECT AnvRpe_Cve AS aCve, AnvRpe_Des AS aDes FROM AnvRpe" : Actualiza_BDAnv()

            strVersion = "CREATE TABLE AnvRpx (AnvRpx_Con int PRIMARY KEY IDENTITY, AnvRpx_Rpe char(3), AnvRpx_Pos char(3), " & _
                         "AnvRpx_Tip char(1), AnvRpx_Plu char(5), AnvRpx_Des char(80), AnvRpx_Gpo char(3))" : Actualiza_BDAnv()
            ' vwRpx appends thirteen constant 0.00 columns, a01 to a13, after the row's own
            ' fields.
            strVersion = "CREATE VIEW vwRpx AS SELECT AnvRpx_Con AS aCon, AnvRpx_Rpe AS aRpe, AnvRpx_Pos AS aPos, " & _
                         "AnvRpx_Tip AS aTip, AnvRpx_Plu AS aPlu, AnvRpx_Des AS aDes, AnvRpx_Gpo AS aGpo, " & _
                         "0.00 AS a01, 0.00 AS a02, 0.00 AS a03, 0.00 AS a04, 0.00 AS a05, 0.00 AS a06, 0.00 AS a07, " & _
                         "0.00 AS a08, 0.00 AS a09, 0.00 AS a10, 0.00 AS a11, 0.00 AS a12, 0.00 AS a13 " & _
                         "FROM AnvRpx" : Actualiza_BDAnv()

            Mid(strVector, 10, 1) = "1"
            strVersion = "UPDATE AnvVersion SET AnvVersion_Vector = " & PreparaStr(strVector) : Actualiza_BDAnv()
        End If
        '---- Cambio de la version 11 a la 12 del vector de control de cambios de version de la bd
        Leer_TablaVersion()
        If Mid(strVector, 11, 1) = "0" Then

            ' Step eleven creates only the AnvOr9 table, with no key and no view. AnvOr9_Imp is
            ' its one decimal column; the rest are fixed-width text.
            strVersion = "CREATE TABLE AnvOr9 (AnvOr9_Cta char(6), AnvOr9_Hor char(4), AnvOr9_Plu char(5), AnvOr9_Noc char(8), AnvOr9_Imp decimal (18,2), " & _
                         "AnvOr9_Mea char(4), AnvOr9_Meo char(4), AnvOr9_Ptr char(5), AnvOr9_Rcd char(5), AnvOr9_Loc char(1), AnvOr9_Cua char(5))" : Actualiza_BDAnv()

            Mid(strVector, 11, 1) = "1"
            strVersion = "UPDATE AnvVersion SET AnvVersion_Vector = " & PreparaStr(strVector) : Actualiza_BDAnv()
        End If
        '---- Cambio de la version 12 a la 13 del vector de control de cambios de version de la bd
        Leer_TablaVersion()
        If Mid(strVector, 12, 1) = "0" Then

            ' Step twelve renames seven report titles, codes "01", "02", "04", "16", "19", "22"
            ' and "25", with one Actualizar_AnvTit2 call per code. Each call sees the three fields
            ' as set on its own line, so moving an assignment below its call would send the
            ' previous code's values.
            strRep = "01" : strNom = "# Días de venta" : strNomL = "Días de venta registrados"
            Actualizar_AnvTit2()
            strRep = "02" : strNom = "$ Ventas netas" : strNomL = "Importe de ventas netas (incluye cortesías)"
            Actualizar_AnvTit2()
            strRep = "04" : strNom = "$ Vta Neta c/iva" : strNomL = "Importe de ventas netas con iva                             "
            Actualizar_AnvTit2()
            strRep = "16" : strNom = "# Plus x día" : strNomL = "Número de plus vendidos por día"
            Actualizar_AnvTit2()
            strRep = "19" : strNom = "# Cuentas x día" : strNomL = "Número de cuentas atendidas por día"
            Actualizar_AnvTit2()
            strRep = "22" : strNom = "# Notas x día" : strNomL = "Número de notas atendidas por día"
            Actualizar_AnvTit2()
            strRep = "25" : strNom = "# Clientes x día" : strNomL = "Número de clientes por día"
            Actualizar_AnvTit2()

            Mid(strVector, 12, 1) = "1"
            strVersion = "UPDATE AnvVersion SET AnvVersion_Vector = " & PreparaStr(strVector) : Actualiza_BDAnv()
        End If
        '---- Cambio de la version 13 a la 14 del vector de control de cambios de version de la bd
        Leer_TablaVersion()
        If Mid(strVector, 13, 1) = "0" Then

            ' Step thirteen drops and recreates vwM12 over vwAnvVtaPlu. Grouping by Plu and
            ' MONTH(aplFec) with HAVING month = 12 keeps one row per Plu for month 12, summing
            ' across every year present: a Plu sold in month 12 of two years yields a single row
            ' holding both.
            strVersion = "DROP VIEW vwM12" : Actualiza_BDAnv()
            strVersion = "CREATE VIEW vwM12 AS SELECT aplPlu AS aPlu12, MONTH(aplFec) AS aMes12, SUM(aplVen) AS aImp12, " & _
                         "SUM(aplIva) AS aIva12, SUM(aplTot) AS aTot12, SUM(aplUni) AS aCan12 " & _
                         "FROM vwAnvVtaPlu " & _
                         "GROUP BY aplPlu, MONTH(aplFec) " & _
                         "HAVING (MONTH(aplFec) = 12)" : Actualiza_BDAnv()

            Mid(strVector, 13, 1) = "1"
            strVersion = "UPDATE AnvVersion SET AnvVersion_Vector = " & PreparaStr(strVector) : Actualiza_BDAnv()
        End If
        '---- Cambio de la version 14 a la 15 del vector de control de cambios de version de la bd
        Leer_TablaVersion()
        ' From step fourteen to step twenty-five, each block also needs bolError to be clear after
        ' the re-read, and it tests <> "1". Any other character, or a vector too short to reach
        ' the position, runs the step.
        If Not bolError Then
            If Mid(strVector, 14, 1) <> "1" Then

                ' AnvPos and AnvLocPos have no primary key, so repeated codes are accepted; their
                ' views only rename columns.
                strVersion = "CREATE TABLE AnvPos (AnvPos_Cve char(2), AnvPos_Des char(80), AnvPos_Loc char(1), AnvPos_LocDes char(80))" : Actualiza_BDAnv()
                strVersion = "CREATE VIEW vwPos AS SELECT AnvPos_Cve AS aCve, AnvPos_Des AS aDes, AnvPos_Loc AS aLoc, AnvPos_LocDes AS aLocDes " & _
                             "FROM AnvPos" : Actualiza_BDAnv()

                strVersion = "CREATE TABLE AnvLocPos (AnvLocPos_Cve char(1), AnvLocPos_Des char(80))" : Actualiza_BDAnv()
                strVersion = "CREATE VIEW vwLocPos AS SELECT AnvLocPos_Cve AS aCve, AnvLocPos_Des AS aDes " & _
                             "FROM AnvLocPos" : Actualiza_BDAnv()

                Mid(strVector, 14, 1) = "1"
                strVersion = "UPDATE AnvVersion SET AnvVersion_Vector = " & PreparaStr(strVector) : Actualiza_BDAnv()
            End If
        End If
        '---- Cambio de la version 15 a la 16 del vector de control de cambios de version de la bd
        Leer_TablaVersion()
        If Not bolError Then
            If Mid(strVector, 15, 1) <> "1" Then
                ' Step fifteen creates AnvMoc and vwMoc, then calls Alta_Motivos, and only
                ' afterwards creates AnvVod and vwVod. Alta_Motivos therefore runs once AnvMoc
                ' exists, and before the view that joins to it.
                strVersion = "CREATE TABLE AnvMoc (AnvMoc_Cve char(1), AnvMoc_Des char(30))" : Actualiza_BDAnv()
                strVersion = "CREATE VIEW vwMoc AS SELECT AnvMoc_Cve AS aCve, AnvMoc_Des AS aDes FROM AnvMoc" : Actualiza_BDAnv()

                Alta_Motivos()

                ' AnvVod stores quantity and amount at four decimals, decimal(18,4), whereas the
                ' earlier sales tables use two.
                strVersion = "CREATE TABLE AnvVod (AnvVod_Plu char(5), AnvVod_Hor char(4), AnvVod_Fec datetime, " & _
                             "AnvVod_Pos char(2), AnvVod_Cta char(6), AnvVod_Not char(1), AnvVod_Qty char(1), " & _
                             "AnvVod_Noc char(12), AnvVod_Can decimal(18, 4), AnvVod_Imp decimal(18, 4), " & _
                             "AnvVod_Mea char(4), AnvVod_Meo char(4), AnvVod_Loc char(1), AnvVod_Ger char(4), " & _
                             "AnvVod_Moc char(1))" : Actualiza_BDAnv()

                ' vwVod left-joins AnvMoc, so a row whose motive code is missing there keeps
                ' aDesMoc NULL. aNomMea, aNomMeo and aNomGte are the constant text '-' in every
                ' row, because the view looks up no names for them.
                strVersion = "CREATE VIEW vwVod AS SELECT AnvVod.AnvVod_Plu AS aPlu, " & _
                             "AnvVod.AnvVod_Hor AS aHor, AnvVod.AnvVod_Fec AS aFec, " & _
                             "AnvVod.AnvVod_Pos AS aPos, AnvVod.AnvVod_Cta AS aCta, " & _
                             "AnvVod.AnvVod_Not AS aNot, AnvVod.AnvVod_Qty AS aQty, " & _
                             "AnvVod.AnvVod_Noc AS aNoc, AnvVod.AnvVod_Can AS aCan, " & _
                             "AnvVod.AnvVod_Imp AS aImp, AnvVod.AnvVod_Mea AS aMea, " & _
                             "'-' AS aNomMea, AnvVod.AnvVod_Meo AS aMeo, '-' AS aNomMeo, " & _
                             "AnvVod.AnvVod_Loc AS aLoc, AnvVod.AnvVod_Ger AS aGer, " & _
                             "'-' AS aNomGte, AnvVod.AnvVod_Moc AS aMoc, " & _
                             "AnvMoc.AnvMoc_Des AS aDesMoc " & _
                             "FROM   AnvVod LEFT OUTER JOIN " & _
                             "AnvMoc ON AnvVod.AnvVod_Moc = AnvMoc.AnvMoc_Cve"
                Actualiza_BDAnv()

                Mid(strVector, 15, 1) = "1"
                strVersion = "UPDATE AnvVersion SET AnvVersion_Vector = " & PreparaStr(strVector) : Actualiza_BDAnv()
            End If
        End If
        '---- Cambio de la version 16 a la 17 del vector de control de cambios de version de la bd
        Leer_TablaVersion()
        If Not bolError Then
            If Mid(strVector, 16, 1) <> "1" Then

                ' Step sixteen drops vwVod through Actualiza_BDAnv_ne rather than Actualiza_BDAnv,
                ' then recreates it with the same columns and join as step fifteen.
                strVersion = "DROP VIEW vwVod" : Actualiza_BDAnv_ne()
                strVersion = "CREATE VIEW vwVod AS SELECT AnvVod.AnvVod_Plu AS aPlu, " & _
                             "AnvVod.AnvVod_Hor AS aHor, AnvVod.AnvVod_Fec AS aFec, " & _
                             "AnvVod.AnvVod_Pos AS aPos, AnvVod.AnvVod_Cta AS aCta, " & _
                             "AnvVod.AnvVod_Not AS aNot, AnvVod.AnvVod_Qty AS aQty, " & _
                             "AnvVod.AnvVod_Noc AS aNoc, AnvVod.AnvVod_Can AS aCan, " & _
                             "AnvVod.AnvVod_Imp AS aImp, AnvVod.AnvVod_Mea AS aMea, '-' AS aNomMea, " & _
                             "AnvVod.AnvVod_Meo AS aMeo, '-' AS aNomMeo, AnvVod.AnvVod_Loc AS aLoc, " & _
                             "AnvVod.AnvVod_Ger AS aGer, '-' AS aNomGte, AnvVod.AnvVod_Moc AS aMoc, " & _
                             "AnvMoc.AnvMoc_Des AS aDesMoc FROM   AnvVod LEFT OUTER JOIN " & _
                             "AnvMoc ON AnvVod.AnvVod_Moc = AnvMoc.AnvMoc_Cve"
                Actualiza_BDAnv()

                Mid(strVector, 16, 1) = "1"
                strVersion = "UPDATE AnvVersion SET AnvVersion_Vector = " & PreparaStr(strVector) : Actualiza_BDAnv()
            End If
        End If
        '---- Cambio de la version 17 a la 18 del vector de control de cambios de version de la bd
        Leer_TablaVersion()
        If Not bolError Then
            If Mid(strVector, 17, 1) <> "1" Then

                ' Step seventeen's AnvVcr has the same columns and types as AnvVod had when step
                ' fifteen created it.
                strVersion = "CREATE TABLE AnvVcr (AnvVcr_Plu char(5), AnvVcr_Hor char(4), AnvVcr_Fec datetime, " & _
                             "AnvVcr_Pos char(2), AnvVcr_Cta char(6), AnvVcr_Not char(1), AnvVcr_Qty char(1), " & _
                             "AnvVcr_Noc char(12), AnvVcr_Can decimal (18,4), AnvVcr_Imp decimal (18,4), " & _
                             "AnvVcr_Mea char(4), AnvVcr_Meo char(4), AnvVcr_Loc char(1), AnvVcr_Ger char(4), " & _
                             "AnvVcr_Moc char(1))" : Actualiza_BDAnv()

                ' vwVcr makes three LEFT OUTER JOINs: the Plu name from AnvPlu, aNol from AnvMro
                ' matched on AnvVcr_Ger, and the motive description from AnvMoc. A missing match
                ' leaves that column NULL and keeps the row, while a key matching several rows
                ' repeats the AnvVcr row once per match.
                strVersion = "CREATE VIEW vwVcr AS SELECT AnvVcr.AnvVcr_Plu AS aPlu, " & _
                             "AnvPlu.AnvPlu_Nom AS aNomPlu, AnvVcr.AnvVcr_Hor AS aHor, " & _
                             "AnvVcr.AnvVcr_Fec AS aFec, AnvVcr.AnvVcr_Pos AS aPos, " & _
                             "AnvVcr.AnvVcr_Cta AS aCta, AnvVcr.AnvVcr_Not AS aNot, " & _
                             "AnvVcr.AnvVcr_Qty AS aQty, AnvVcr.AnvVcr_Noc AS aNoc, " & _
                             "AnvVcr.AnvVcr_Can AS aCan, AnvVcr.AnvVcr_Imp AS aImp, " & _
                             "AnvVcr.AnvVcr_Mea AS aMea, '-' AS aNomMea, AnvVcr.AnvVcr_Meo AS aMeo, " & _
                             "'-' AS aNomMeo, AnvVcr.AnvVcr_Loc AS aLoc, AnvVcr.AnvVcr_Ger AS aGer, " & _
                             "'-' AS aNomGte, AnvMro.AnvMro_Nol AS aNol, AnvVcr.AnvVcr_Moc AS aMoc, " & _
                             "AnvMoc.AnvMoc_Des AS aDesMoc FROM AnvVcr LEFT OUTER JOIN " & _
                             "AnvPlu ON AnvVcr.AnvVcr_Plu = AnvPlu.AnvPlu_Plu LEFT OUTER JOIN " & _
                             "AnvMro ON AnvVcr.AnvVcr_Ger = AnvMro.AnvMro_Num LEFT OUTER JOIN " & _
                             "AnvMoc ON AnvVcr.AnvVcr_Moc = AnvMoc.AnvMoc_Cve"
                Actualiza_BDAnv()

                Mid(strVector, 17, 1) = "1"
                strVersion = "UPDATE AnvVersion SET AnvVersion_Vector = " & PreparaStr(strVector) : Actualiza_BDAnv()
            End If
        End If
        '---- Cambio de la version 18 a la 19 del vector de control de cambios de version de la bd
        Leer_TablaVersion()
        If Not bolError Then
            If Mid(strVector, 18, 1) <> "1" Then

                ' Step eighteen drops and recreates seven views so that each ratio adds .0001 to
                ' its divisor. A zero denominator then yields 0 rather than a division by zero,
                ' and normal values move only slightly: Efectivo 500 over Importe + Iva of 1000
                ' gives 500 / 1000.0001, about 0.49999995.
                strVersion = "DROP VIEW vwForPagloc" : Actualiza_BDAnv()
                strVersion = "CREATE VIEW vwForPagLoc AS SELECT AnvVtaLoc_LocFecha AS afplLocFec, " & _
                             "AnvVtaLoc_Loc AS afplLoc, AnvVtaLoc_Fecha AS afplFec, " & _
                             "AnvVtaLoc_Importe AS afplVta, AnvVtaLoc_Iva AS afplIva, AnvVtaLoc_Efectivo AS afplEfe, " & _
                             "AnvVtaLoc_EfeNum AS afplEfn, AnvVtaLoc_Tarjetas AS afplTar, AnvVtaLoc_TarNum AS afplTan, " & _
                             "AnvVtaLoc_Propina AS afplPro, AnvVtaLoc_ProNum AS afplPrn, AnvVtaLoc_AjustesImporte AS afplCor, " & _
                             "AnvVtaLoc_AjustesRegistros AS afplCon, AnvVtaLoc_Otros AS afplOtr, AnvVtaLoc_OtrNum AS afplOtn, " & _
                             "AnvVtaLoc_Abierto AS afplAbi, AnvVtaLoc_Importe + AnvVtaLoc_Iva AS afplTot, " & _
                             "AnvVtaLoc_Efectivo / (AnvVtaLoc_Importe + AnvVtaLoc_Iva + .0001) AS afplEfp, " & _
                             "AnvVtaLoc_Tarjetas / (AnvVtaLoc_Importe + AnvVtaLoc_Iva + .0001) AS afplTap, " & _
                             "AnvVtaLoc_Propina / (AnvVtaLoc_Tarjetas + .0001) AS afplPrp, " & _
                             "AnvVtaLoc_AjustesImporte / (AnvVtaLoc_Importe + AnvVtaLoc_Iva + .0001) AS afplCop, " & _
                             "AnvVtaLoc_Otros / (AnvVtaLoc_Importe + AnvVtaLoc_Iva + .0001) AS afplOtp " & _
                             "FROM AnvVtaLoc"
                ' vwForPagLoc carries afplLocFec and afplLoc ahead of the same amounts and guarded
                ' ratios that vwForPagTot computes for the totals table.
                Actualiza_BDAnv()

                strVersion = "DROP VIEW vwForPagTot" : Actualiza_BDAnv()
                ' vwForPagTot keeps the column list and order from step three; only the divisors
                ' gain the .0001 guard.
                strVersion = "CREATE VIEW vwForPagTot AS SELECT AnvVtaTot_Fecha AS afpFec, AnvVtaTot_Importe AS afpVta, AnvVtaTot_Iva AS afpIva, AnvVtaTot_Efectivo AS afpEfe, AnvVtaTot_EfeNum AS afpEfn, AnvVtaTot_Tarjetas AS afpTar, AnvVtaTot_TarNum AS afpTan, " & _
                             "AnvVtaTot_Propina AS afpPro, AnvVtaTot_ProNum AS afpPrn, AnvVtaTot_AjustesImporte AS afpCor, AnvVtaTot_AjustesRegistros AS afpCon, " & _
                             "AnvVtaTot_Otros AS afpOtr, AnvVtaTot_OtrNum AS afpOtn, AnvVtaTot_Abierto AS afpAbi, AnvVtaTot_Importe + AnvVtaTot_Iva AS afpTot, " & _
                             "AnvVtaTot_Efectivo / (AnvVtaTot_Importe + AnvVtaTot_Iva + .0001) AS afpEfp, AnvVtaTot_Tarjetas / (AnvVtaTot_Importe + AnvVtaTot_Iva + .0001) AS afpTap, " & _
                             "AnvVtaTot_Propina / (AnvVtaTot_Tarjetas + .0001) AS afpPrp, AnvVtaTot_AjustesImporte / (AnvVtaTot_Importe + AnvVtaTot_Iva + .0001) AS afpCop, " & _
                             "AnvVtaTot_Otros / (AnvVtaTot_Importe + AnvVtaTot_Iva + .0001) AS afpOtp, 0.00 AS aEfeNet, 0.00 AS aNetTot, AnvVtaTot_Personas AS aPer " & _
                             "FROM AnvVtaTot"
                Actualiza_BDAnv()

                strVersion = "DROP VIEW vwAnvVtaLoc" : Actualiza_BDAnv()
                ' vwAnvVtaLoc derives averages per account, note, person and unit by dividing
                ' Importe by each count plus .0001. With Importe 1200 and 3 Cuentas, avlPcu is
                ' 1200 / 3.0001, about 399.99, and avlBru is Importe + Iva.
                strVersion = "CREATE VIEW vwAnvVtaLoc AS SELECT AnvVtaLoc_LocFecha AS avlLocFec, AnvVtaLoc_Loc AS avlLoc, " & _
                             "AnvVtaLoc_Fecha AS avlFecha, AnvVtaLoc_Importe AS avlImp, AnvVtaLoc_Unidades AS avlUni, " & _
                             "AnvVtaLoc_PlusDif AS avlDif, AnvVtaLoc_PlusTotal AS avlMen, AnvVtaLoc_AjustesImporte AS avlAju, " & _
                             "AnvVtaLoc_AjustesRegistros AS avlAjr, AnvVtaLoc_Cuentas AS avlCue, AnvVtaLoc_Notas AS avlNot, " & _
                             "AnvVtaLoc_Personas AS avlPer, AnvVtaLoc_CancImporte AS avlCai, AnvVtaLoc_CancUnidades AS avlCau, " & _
                             "AnvVtaLoc_CancRegistros AS avlCar, AnvVtaLoc_Iva AS avlIva, AnvVtaLoc_Propina AS avlPro, " & _
                             "AnvVtaLoc_Abierto AS avlAbi, AnvVtaLoc_PlusDif / (AnvVtaLoc_PlusTotal + .0001) AS avlPpd, " & _
                             "AnvVtaLoc_AjustesImporte / (AnvVtaLoc_Importe + AnvVtaLoc_Iva + .0001) AS avlPaj, " & _
                             "AnvVtaLoc_Importe / (AnvVtaLoc_Cuentas + .0001) AS avlPcu, " & _
                             "AnvVtaLoc_Importe / (AnvVtaLoc_Notas + .0001) AS avlPno, " & _
                             "AnvVtaLoc_Importe / (AnvVtaLoc_Personas + .0001) AS avlPpe, " & _
                             "AnvVtaLoc_Importe + AnvVtaLoc_Iva AS avlBru, " & _
                             "AnvVtaLoc_Importe / (AnvVtaLoc_Unidades + .0001) AS avlPpl " & _
                             "FROM AnvVtaLoc"
                Actualiza_BDAnv()

                strVersion = "DROP VIEW vwAnvVtaTot" : Actualiza_BDAnv()
                ' vwAnvVtaTot has the same derived columns for the totals table, plus avtDia, the
                ' day of the month taken from AnvVtaTot_Fecha.
                strVersion = "CREATE VIEW vwAnvVtaTot AS SELECT AnvVtaTot_Fecha AS avtFecha, AnvVtaTot_Importe AS avtImp, AnvVtaTot_Unidades AS avtUni, AnvVtaTot_PlusDif AS avtDif, AnvVtaTot_PlusTotal AS avtMen, " & _
                             "AnvVtaTot_AjustesImporte AS avtAju, AnvVtaTot_AjustesRegistros AS avtAjr, AnvVtaTot_Cuentas AS avtCue, " & _
                             "AnvVtaTot_Notas AS avtNot, AnvVtaTot_Personas AS avtPer, AnvVtaTot_CancImporte AS avtCai, AnvVtaTot_CancUnidades AS avtCau, " & _
                             "AnvVtaTot_CancRegistros AS avtCar, AnvVtaTot_Iva AS avtIva, AnvVtaTot_Propina AS avtPro, AnvVtaTot_Abierto AS avtAbi, AnvVtaTot_PlusDif / (AnvVtaTot_PlusTotal + .0001) AS avtPpd, " & _
                             "AnvVtaTot_AjustesImporte / (AnvVtaTot_Importe + AnvVtaTot_Iva + .0001) AS avtPaj, AnvVtaTot_Importe / (AnvVtaTot_Cuentas + .0001) AS avtPcu, AnvVtaTot_Importe / (AnvVtaTot_Notas + .0001) AS avtPno, AnvVtaTot_Importe / (AnvVtaTot_Personas + .0001) AS avtPpe, AnvVtaTot_Importe + AnvVtaTot_Iva AS avtBru, " & _
                             "AnvVtaTot_Importe / (AnvVtaTot_Unidades + .0001) AS avtPpl, DAY(AnvVtaTot_Fecha) AS avtDia FROM AnvVtaTot"
                Actualiza_BDAnv()

                strVersion = "DROP VIEW vwCorCanLoc" : Actualiza_BDAnv()
                ' vwCorCanLoc and vwCorCanTot relate adjustments to the gross total: aclCop and
                ' accCop are AjustesImporte / (Importe + Iva + .0001), so 50 of adjustments on
                ' 1000 gross gives about 0.05.
                strVersion = "CREATE VIEW vwCorCanLoc AS SELECT AnvVtaLoc_LocFecha AS aclLocfec, AnvVtaLoc_Loc AS aclLoc, AnvVtaLoc_Fecha AS aclFec, AnvVtaLoc_Importe AS aclVta, AnvVtaLoc_Iva AS aclIva, " & _
                             "AnvVtaLoc_Importe + AnvVtaLoc_Iva AS aclTot, AnvVtaLoc_AjustesImporte AS aclCor, AnvVtaLoc_AjustesRegistros AS aclCon, " & _
                             "AnvVtaLoc_AjustesImporte / (AnvVtaLoc_Importe + AnvVtaLoc_Iva + .0001) AS aclCop, AnvVtaLoc_CancImporte AS aclCan, AnvVtaLoc_CancUnidades AS aclCap, AnvVtaLoc_CancRegistros AS aclCar " & _
                             "FROM AnvVtaLoc"
                Actualiza_BDAnv()

                strVersion = "DROP VIEW vwCorCanTot" : Actualiza_BDAnv()
                strVersion = "CREATE VIEW vwCorCanTot AS SELECT AnvVtaTot_Fecha AS accFec, AnvVtaTot_Importe AS accVta, AnvVtaTot_Iva AS accIva, AnvVtaTot_Importe + AnvVtaTot_Iva AS accTot, " & _
                             "AnvVtaTot_AjustesImporte AS accCor, AnvVtaTot_AjustesRegistros AS accCon, AnvVtaTot_AjustesImporte / (AnvVtaTot_Importe + AnvVtaTot_Iva + .0001) AS accCop, " & _
                             "AnvVtaTot_CancImporte AS accCan, AnvVtaTot_CancUnidades AS accCap, AnvVtaTot_CancRegistros AS accCar " & _
                             "FROM AnvVtaTot"
                Actualiza_BDAnv()

                strVersion = "DROP VIEW vwVtaTipLoc" : Actualiza_BDAnv()
                ' vwVtaTipLoc and vwVtaTipTot give the gross amount per Plu as (Venta + Iva) /
                ' (Plus + .0001) and the share PlusDif / (Menu + .0001). With Venta 900, Iva 100
                ' and Plus 40, atlPrp is about 25.
                strVersion = "CREATE VIEW vwVtaTipLoc AS SELECT AnvTipLoc_Fecha AS atlFec, AnvTipLoc_Loc AS atlLoc, AnvTipLoc_Tipo AS atlTip, AnvTipLoc_Venta AS atlVen, AnvTipLoc_Iva AS atlIva, AnvTipLoc_Plus AS atlPlu, AnvTipLoc_PlusDif AS atlDif, " & _
                             "AnvTipLoc_Menu AS atlMen, (AnvTipLoc_Venta + AnvTipLoc_Iva) / (AnvTipLoc_Plus + .0001) AS atlPrp, " & _
                             "AnvTipLoc_PlusDif / (AnvTipLoc_Menu + .0001) AS atlPom, AnvTipLoc_Venta + AnvTipLoc_Iva AS atlTot " & _
                             "FROM AnvTipLoc"
                Actualiza_BDAnv()

                strVersion = "DROP VIEW vwVtaTipTot" : Actualiza_BDAnv()
                strVersion = "CREATE VIEW vwVtaTipTot AS SELECT AnvTipTot_Fecha AS atiFec, AnvTipTot_Tipo AS atiTip, AnvTipTot_Venta AS atiVen, AnvTipTot_Iva AS atiIva, AnvTipTot_Plus AS atiPlu, AnvTipTot_PlusDif AS atiDif, " & _
                             "AnvTipTot_Menu AS atiMen, (AnvTipTot_Venta + AnvTipTot_Iva) / (AnvTipTot_Plus + .0001) AS atiPrp, " & _
                             "AnvTipTot_PlusDif / (AnvTipTot_Menu + .0001) AS atiPom, AnvTipTot_Venta + AnvTipTot_Iva AS atiTot " & _
                             "FROM AnvTipTot"
                Actualiza_BDAnv()

                Mid(strVector, 18, 1) = "1"
                strVersion = "UPDATE AnvVersion SET AnvVersion_Vector = " & PreparaStr(strVector) : Actualiza_BDAnv()
            End If
        End If
        '---- Cambio de la version 19 a la 20 del vector de control de cambios de version de la bd
        Leer_TablaVersion()
        If Not bolError Then
            If Mid(strVector, 19, 1) <> "1" Then

                ' Step nineteen adds eight parameter columns to AnvPrm: seven fixed-width char
                ' columns, plus AnvPrm_MsgEmi as text. Being nullable with no default, they hold
                ' NULL in rows that already exist.
                strVersion = "ALTER TABLE AnvPrm ADD AnvPrm_SvrSmtp char(40)" : Actualiza_BDAnv()
                strVersion = "ALTER TABLE AnvPrm ADD AnvPrm_CveSmtp char(1)" : Actualiza_BDAnv()
                strVersion = "ALTER TABLE AnvPrm ADD AnvPrm_SegSmtp char(1)" : Actualiza_BDAnv()
                strVersion = "ALTER TABLE AnvPrm ADD AnvPrm_PtoSmtp char(5)" : Actualiza_BDAnv()
                strVersion = "ALTER TABLE AnvPrm ADD AnvPrm_DeEmi char(80)" : Actualiza_BDAnv()
                strVersion = "ALTER TABLE AnvPrm ADD AnvPrm_PswEmi char(20)" : Actualiza_BDAnv()
                strVersion = "ALTER TABLE AnvPrm ADD AnvPrm_AsuEmi char(80)" : Actualiza_BDAnv()
                strVersion = "ALTER TABLE AnvPrm ADD AnvPrm_MsgEmi text" : Actualiza_BDAnv()

                Mid(strVector, 19, 1) = "1"
                strVersion = "UPDATE AnvVersion SET AnvVersion_Vector = " & PreparaStr(strVector) : Actualiza_BDAnv()
            End If
        End If
        '---- Cambio de la version 20 a la 21 del vector de control de cambios de version de la bd
        Leer_TablaVersion()
        If Not bolError Then
            If Mid(strVector, 20, 1) <> "1" Then

                ' Step twenty creates AnvClaTot and AnvClaLoc with the same amount columns, the
                ' latter adding AnvClaLoc_Loc. Neither table has a key.
                strVersion = "CREATE TABLE AnvClaTot (AnvClaTot_Cve int, AnvClaTot_Des char(20), AnvClaTot_Fec datetime, " & _
                             "AnvClaTot_Vta decimal (18,4), AnvClaTot_Iva decimal (18,4), AnvClaTot_Plus decimal (18,4), " & _
                             "AnvClaTot_Dia int)" : Actualiza_BDAnv()
                ' vwClaTot adds aTot as Vta + Iva; with Vta 86.2069 and Iva 13.7931 it gives
                ' 100.0000.
                strVersion = "CREATE VIEW vwClaTot AS SELECT AnvClaTot_Cve AS aCve, AnvClaTot_Des AS aDes, " & _
                             "AnvClaTot_Fec AS aFec, AnvClaTot_Vta AS aVta, AnvClaTot_Iva AS aIva, " & _
                             "AnvClaTot_Vta + AnvClaTot_Iva AS aTot, AnvClaTot_Plus AS aPlus, " & _
                             "AnvClaTot_Dia AS aDia " & _
                             "FROM   AnvClaTot" : Actualiza_BDAnv()

                strVersion = "CREATE TABLE AnvClaLoc (AnvClaLoc_Loc char(1), AnvClaLoc_Cve int, " & _
                             "AnvClaLoc_Des char(20), AnvClaLoc_Fec datetime, AnvClaLoc_Vta decimal (18,4), " & _
                             "AnvClaLoc_Iva decimal (18,4), AnvClaLoc_Plus decimal (18,4), AnvClaLoc_Dia int)" : Actualiza_BDAnv()
                ' vwClaLoc selects the same columns as vwClaTot and does not include
                ' AnvClaLoc_Loc, so its rows carry no Loc value.
                strVersion = "CREATE VIEW vwClaLoc AS SELECT AnvClaLoc_Cve AS aCve, AnvClaLoc_Des AS aDes, " & _
                             "AnvClaLoc_Fec AS aFec, AnvClaLoc_Vta AS aVta, AnvClaLoc_Iva AS aIva, " & _
                             "AnvClaLoc_Vta + AnvClaLoc_Iva AS aTot, AnvClaLoc_Plus AS aPlus, " & _
                             " AnvClaLoc_Dia AS aDia " & _
                             "FROM   AnvClaLoc" : Actualiza_BDAnv()

                ' AnvPag keeps both the payment amount, AnvPag_ImpPag, and the account amount,
                ' AnvPag_ImpCta, on each row. vwPag exposes every column except AnvPag_Loc.
                strVersion = "CREATE TABLE AnvPag (AnvPag_Plu char(5), AnvPag_Fec datetime, AnvPag_Hor char(5), " & _
                             "AnvPag_Fol int, AnvPag_Pos int, AnvPag_Not int, AnvPag_Per int, AnvPag_Loc int, " & _
                             "AnvPag_Abr char(4), AnvPag_NomAbr char(40), AnvPag_Caj char(4), " & _
                             "AnvPag_NomCaj char(40), AnvPag_ImpPag decimal (18,4), AnvPag_ImpCta decimal (18,4), " & _
                             "AnvPag_Dia int)" : Actualiza_BDAnv()
                strVersion = "CREATE VIEW vwPag AS SELECT AnvPag_Plu AS aPlu, AnvPag_Fec AS aFec, AnvPag_Hor AS aHor, " & _
                             "AnvPag_Fol AS aFol, AnvPag_Pos AS aPos, AnvPag_Not AS aNot, AnvPag_Per AS aPer, " & _
                             "AnvPag_Abr AS aAbr, AnvPag_NomAbr AS aNomAbr, AnvPag_Caj AS aCaj, AnvPag_NomCaj AS aNomCaj, " & _
                             "AnvPag_ImpPag AS aImpPag, AnvPag_ImpCta AS aImpCta, AnvPag_Dia AS aDia " & _
                             "FROM   AnvPag" : Actualiza_BDAnv()

                ' sp_AnvFecTipVta takes two varchar(8) values that SQL Server converts to datetime
                ' when comparing them with AnvClaTot_Fec, and both bounds are inclusive. It sums
                ' Vta, Iva and Plus per Cve and Des, so one Cve stored with two different Des
                ' texts yields two rows. aTot, aPrm and aPorc are returned as zero.
                strVersion = "CREATE PROCEDURE [dbo].[sp_AnvFecTipVta] @FechaInicio as varchar(8), @FechaFinal as varchar(8) " & _
                             " AS SELECT  AnvClaTot_Cve AS aCve, AnvClaTot_Des AS aDes, SUM(AnvClaTot_Vta) AS aVta, " & _
                             "SUM(AnvClaTot_Iva) AS aIva, 0.0000 AS aTot, SUM(AnvClaTot_Plus) AS aPlus, SUM(0.0000) AS aPrm, " & _
                             "0.0000 AS aPorc " & _
                             "FROM   dbo.AnvClaTot " & _
                             "WHERE (dbo.AnvClaTot.AnvClaTot_Fec >= @FechaInicio) and (dbo.AnvClaTot.AnvClaTot_Fec <= @FechaFinal) " & _
                             "GROUP BY AnvClaTot_Cve, AnvClaTot_Des" : Actualiza_BDAnv()

                Mid(strVector, 20, 1) = "1"
                strVersion = "UPDATE AnvVersion SET AnvVersion_Vector = " & PreparaStr(strVector) : Actualiza_BDAnv()
            End If
        End If
        '---- Cambio de la version 21 a la 22 del vector de control de cambios de version de la bd
        Leer_TablaVersion()
        If Not bolError Then
            If Mid(strVector, 21, 1) <> "1" Then

                ' Step twenty-one creates AnvTve, keyed by a four-character code, and AnvOr1,
                ' which has no key; their views only rename columns.
                strVersion = "CREATE TABLE AnvTve (AnvTve_Cve char(4) NOT NULL, AnvTve_Loc char(3), AnvTve_Cla char(1), " & _
                             "AnvTve_Des char(20), AnvTve_Plu char(5), PRIMARY KEY (AnvTve_Cve))" : Actualiza_BDAnv()
                strVersion = "CREATE VIEW vwTve AS SELECT AnvTve_Cve AS aCve, AnvTve_Loc AS aLoc, " & _
                             "AnvTve_Cla AS aCla, AnvTve_Des AS aDes, AnvTve_Plu AS aPlu " & _
                             "FROM   AnvTve" : Actualiza_BDAnv()

                strVersion = "CREATE TABLE AnvOr1 (AnvOr1_Ptr char(5), AnvOr1_Plu char(5), AnvOr1_Loc char(1), " & _
                             "AnvOr1_Can decimal(18, 2), AnvOr1_Sub decimal(18, 2), AnvOr1_Iva decimal(18, 2))" : Actualiza_BDAnv()
                strVersion = "CREATE VIEW vwOr1 AS SELECT AnvOr1_Ptr AS aPtr, AnvOr1_Plu AS aPlu, " & _
                             "AnvOr1_Loc AS aLoc, AnvOr1_Can AS aCan, AnvOr1_Sub AS aSub, AnvOr1_Iva AS aIva " & _
                             "FROM   AnvOr1" : Actualiza_BDAnv()

                Mid(strVector, 21, 1) = "1"
                strVersion = "UPDATE AnvVersion SET AnvVersion_Vector = " & PreparaStr(strVector) : Actualiza_BDAnv()
            End If
        End If
        '---- Cambio de la version 22 a la 23 del vector de control de cambios de version de la bd
        Leer_TablaVersion()
        If Not bolError Then
            If Mid(strVector, 22, 1) <> "1" Then

                ' Step twenty-two's AnvVtaPluTip numbers its rows with an IDENTITY key and stores
                ' quantities and amounts at four decimals.
                strVersion = "CREATE TABLE AnvVtaPluTip (AnvVtaPluTip_Con int PRIMARY KEY IDENTITY, " & _
                             "AnvVtaPluTip_Plu char(5), AnvVtaPluTip_NomL char(150), AnvVtaPluTip_Loc char(1), AnvVtaPluTip_NomLoc char(40), " & _
                             "AnvVtaPluTip_Tip int, AnvVtaPluTip_NomTip char(40), AnvVtaPluTip_Cla int, AnvVtaPluTip_NomCla char(40), " & _
                             "AnvVtaPluTip_Fec datetime, AnvVtaPluTip_Can decimal (18, 4), AnvVtaPluTip_Sub decimal (18, 4), " & _
                             "AnvVtaPluTip_Iva decimal (18, 4), AnvVtaPluTip_Tot decimal (18, 4), AnvVtaPluTip_Dsc decimal (18, 4), " & _
                             "AnvVtaPluTip_Dia int)" : Actualiza_BDAnv()

                ' Widening AnvCat_Nol from char(30) to char(150), and AnvCat_Noc from char(15) to
                ' char(40), cuts no existing text.
                strVersion = "ALTER TABLE AnvCatPlu ALTER COLUMN AnvCat_Nol char(150)" : Actualiza_BDAnv()
                strVersion = "ALTER TABLE AnvCatPlu ALTER COLUMN AnvCat_Noc char(40)" : Actualiza_BDAnv()

                ' sp_AnvVtaPluTip first groups the rows in the date range by Plu, Tip and Fec into
                ' #vwVtaPluTip, then groups that result again by Plu alone. The output has one row
                ' per Plu, ordered by Plu, with quantities and amounts summed across all types and
                ' dates; a Plu sold under two types returns their combined totals.
                strVersion = "CREATE PROCEDURE [dbo].[sp_AnvVtaPluTip] @FechaInicio as varchar(8), @FechaFinal as varchar(8) AS " & _
                             "SELECT   dbo.AnvVtaPluTip.AnvVtaPluTip_Plu AS aPlu, " & _
                             "dbo.AnvVtaPluTip.AnvVtaPluTip_Tip AS aTip, SUM(dbo.AnvVtaPluTip.AnvVtaPluTip_Can) AS aCan, " & _
                             "SUM(dbo.AnvVtaPluTip.AnvVtaPluTip_Sub) AS aSub, SUM(dbo.AnvVtaPluTip.AnvVtaPluTip_Iva) AS aIva, " & _
                             "SUM(dbo.AnvVtaPluTip.AnvVtaPluTip_Tot) AS aTot, SUM(dbo.AnvVtaPluTip.AnvVtaPluTip_Dsc) AS aDsc, " & _
                             "dbo.AnvVtaPluTip.AnvVtaPluTip_Fec AS aFec " & _
                             "INTO     #vwVtaPluTip " & _
                             "FROM     dbo.AnvVtaPluTip " & _
                             "WHERE    (dbo.AnvVtaPluTip.AnvVtaPluTip_Fec >= @FechaInicio) AND (dbo.AnvVtaPluTip.AnvVtaPluTip_Fec <= @FechaFinal) " & _
                             "GROUP BY dbo.AnvVtaPluTip.AnvVtaPluTip_Plu, dbo.AnvVtaPluTip.AnvVtaPluTip_Tip, dbo.AnvVtaPluTip.AnvVtaPluTip_Fec " & _
                             "SELECT   #vwVtaPluTip.aPlu, SUM(#vwVtaPluTip.aCan) AS aCan, SUM(#vwVtaPluTip.aSub) AS aSub, " & _
                             "SUM(#vwVtaPluTip.aIva) AS aIva, SUM(#vwVtaPluTip.aTot) AS aTot, SUM(#vwVtaPluTip.aDsc) AS aDsc " & _
                             "FROM     #vwVtaPluTip " & _
                             "GROUP BY #vwVtaPluTip.aPlu " & _
                             "ORDER BY #vwVtaPluTip.aPlu" : Actualiza_BDAnv()

                Mid(strVector, 22, 1) = "1"
                strVersion = "UPDATE AnvVersion SET AnvVersion_Vector = " & PreparaStr(strVector) : Actualiza_BDAnv()
            End If
        End If
        '---- Cambio de la version 23 a la 24 del vector de control de cambios de version de la bd
        Leer_TablaVersion()
        If Not bolError Then
            If Mid(strVector, 23, 1) <> "1" Then

                ' Step twenty-three creates AnvVtaPag with one amount column per code from 91 to
                ' 99, next to the sale, tip, change and collected amounts.
                strVersion = "CREATE TABLE AnvVtaPag (AnvVtaPag_Dia int, AnvVtaPag_Loc char(1), AnvVtaPag_Fec date, " & _
                             "AnvVtaPag_Vta decimal (18,4), AnvVtaPag_91 decimal (18,4), AnvVtaPag_92 decimal (18,4), " & _
                             "AnvVtaPag_93 decimal (18,4), AnvVtaPag_94 decimal (18,4), AnvVtaPag_95 decimal (18,4), " & _
                             "AnvVtaPag_96 decimal (18,4), AnvVtaPag_97 decimal (18,4), AnvVtaPag_98 decimal (18,4), " & _
                             "AnvVtaPag_99 decimal (18,4), AnvVtaPag_Ent decimal (18,4), AnvVtaPag_Sal decimal (18,4), " & _
                             "AnvVtaPag_Pro decimal (18,4), AnvVtaPag_Cam decimal (18,4), AnvVtaPag_Cob decimal (18,4))" : Actualiza_BDAnv()

                ' vwAnvVtaPag derives aVtaNetNet = Vta - 94, aComNet = Cob - Cam - Pro, aComp =
                ' Cob + Cam - Pro + 94 and aAbi = (Vta + 97) - aComp. With Vta 1000, 97 at 50, Cob
                ' 900, Cam 20, Pro 30 and 94 at 40, these give 960, 850, 930 and 120. A NULL
                ' operand makes that result NULL.
                strVersion = "CREATE VIEW vwAnvVtaPag AS SELECT AnvVtaPag_Dia AS aDia, AnvVtaPag_Loc AS aLoc, AnvVtaPag_Fec AS aFec, " & _
                         "AnvVtaPag_Vta AS aVtaTot, AnvVtaPag_Vta - AnvVtaPag_94 AS aVtaNetNet, " & _
                         "AnvVtaPag_91 AS a91, AnvVtaPag_92 AS a92, AnvVtaPag_93 AS a93, AnvVtaPag_94 AS a94, " & _
                         "AnvVtaPag_95 AS a95, AnvVtaPag_96 AS a96, AnvVtaPag_97 AS a97, AnvVtaPag_98 AS a98, " & _
                         "AnvVtaPag_99 AS a99, AnvVtaPag_Ent AS aEnt, AnvVtaPag_Sal AS aSal, AnvVtaPag_Pro AS aPro, " & _
                         "AnvVtaPag_Cam AS aCam, AnvVtaPag_Cob AS aCob, " & _
                         "AnvVtaPag_Cob - AnvVtaPag_Cam - AnvVtaPag_Pro AS aComNet, " & _
                         "AnvVtaPag_Cob + AnvVtaPag_Cam - AnvVtaPag_Pro + AnvVtaPag_94 AS aComp, " & _
                         "(AnvVtaPag_Vta + AnvVtaPag_97) - (AnvVtaPag_Cob + AnvVtaPag_Cam - AnvVtaPag_Pro + AnvVtaPag_94) AS aAbi " & _
                         "FROM AnvVtaPag" : Actualiza_BDAnv()

                Mid(strVector, 23, 1) = "1"
                strVersion = "UPDATE AnvVersion SET AnvVersion_Vector = " & PreparaStr(strVector) : Actualiza_BDAnv()
            End If
        End If
        '---- Cambio de la version 24 a la 25 del vector de control de cambios de version de la bd 
        Leer_TablaVersion()
        If Not bolError Then
            If Mid(strVector, 24, 1) <> "1" Then

                ' Step twenty-four widens AnvVod_Moc from char(1) to char(2) and AnvVod_Noc from
                ' char(12) to char(24). vwVod still joins AnvVod_Moc to the char(1) AnvMoc_Cve;
                ' SQL Server ignores trailing spaces when comparing char values, so 'A ' still
                ' matches 'A'.
                strVersion = "ALTER TABLE AnvVod ALTER COLUMN AnvVod_Moc char(2)" : Actualiza_BDAnv()
                strVersion = "ALTER TABLE AnvVod ALTER COLUMN AnvVod_Noc char(24)" : Actualiza_BDAnv()

                Mid(strVector, 24, 1) = "1"
                strVersion = "UPDATE AnvVersion SET AnvVersion_Vector = " & PreparaStr(strVector) : Actualiza_BDAnv()
            End If
        End If
        '---- Cambio de la version 25 a la 26 del vector de control de cambios de version de la bd
        Leer_TablaVersion()
        If Not bolError Then
            If Mid(strVector, 25, 1) <> "1" Then
                '----- AnvVtaTot
                strVersion = "ALTER TABLE AnvVtaTot ADD AnvVtaTot_Hom int" : Actualiza_BDAnv()
                ' Step twenty-five adds AnvVtaTot_Hom before recreating vwAnvVtaTot, because the
                ' new view selects it as avtHom; AnvVtaLoc_Hom and vwAnvVtaLoc follow the same
                ' order below. Apart from that column, each view matches its step-eighteen
                ' definition.
                strVersion = "DROP VIEW vwAnvVtaTot" : Actualiza_BDAnv()
                strVersion = "CREATE VIEW vwAnvVtaTot AS SELECT AnvVtaTot_Fecha AS avtFecha, AnvVtaTot_Importe AS avtImp, AnvVtaTot_Unidades AS avtUni, AnvVtaTot_PlusDif AS avtDif, AnvVtaTot_PlusTotal AS avtMen, " & _
                             "AnvVtaTot_AjustesImporte AS avtAju, AnvVtaTot_AjustesRegistros AS avtAjr, AnvVtaTot_Cuentas AS avtCue, " & _
                             "AnvVtaTot_Notas AS avtNot, AnvVtaTot_Personas AS avtPer, AnvVtaTot_CancImporte AS avtCai, AnvVtaTot_CancUnidades AS avtCau, " & _
                             "AnvVtaTot_CancRegistros AS avtCar, AnvVtaTot_Iva AS avtIva, AnvVtaTot_Propina AS avtPro, AnvVtaTot_Abierto AS avtAbi, AnvVtaTot_PlusDif / (AnvVtaTot_PlusTotal + .0001) AS avtPpd, " & _
                             "AnvVtaTot_AjustesImporte / (AnvVtaTot_Importe + AnvVtaTot_Iva + .0001) AS avtPaj, AnvVtaTot_Importe / (AnvVtaTot_Cuentas + .0001) AS avtPcu, AnvVtaTot_Importe / (AnvVtaTot_Notas + .0001) AS avtPno, AnvVtaTot_Importe / (AnvVtaTot_Personas + .0001) AS avtPpe, AnvVtaTot_Importe + AnvVtaTot_Iva AS avtBru, " & _
                             "AnvVtaTot_Importe / (AnvVtaTot_Unidades + .0001) AS avtPpl, DAY(AnvVtaTot_Fecha) AS avtDia, AnvVTaTot_Hom AS avtHom FROM AnvVtaTot"
                Actualiza_BDAnv()

                '----- AnvVtaLoc
                strVersion = "ALTER TABLE AnvVtaLoc ADD AnvVtaLoc_Hom int" : Actualiza_BDAnv()
                strVersion = "DROP VIEW vwAnvVtaLoc" : Actualiza_BDAnv()
                strVersion = "CREATE VIEW vwAnvVtaLoc AS SELECT AnvVtaLoc_LocFecha AS avlLocFec, AnvVtaLoc_Loc AS avlLoc, " & _
                             "AnvVtaLoc_Fecha AS avlFecha, AnvVtaLoc_Importe AS avlImp, AnvVtaLoc_Unidades AS avlUni, " & _
                             "AnvVtaLoc_PlusDif AS avlDif, AnvVtaLoc_PlusTotal AS avlMen, AnvVtaLoc_AjustesImporte AS avlAju, " & _
                             "AnvVtaLoc_AjustesRegistros AS avlAjr, AnvVtaLoc_Cuentas AS avlCue, AnvVtaLoc_Notas AS avlNot, " & _
                             "AnvVtaLoc_Personas AS avlPer, AnvVtaLoc_CancImporte AS avlCai, AnvVtaLoc_CancUnidades AS avlCau, " & _
                             "AnvVtaLoc_CancRegistros AS avlCar, AnvVtaLoc_Iva AS avlIva, AnvVtaLoc_Propina AS avlPro, " & _
                             "AnvVtaLoc_Abierto AS avlAbi, AnvVtaLoc_PlusDif / (AnvVtaLoc_PlusTotal + .0001) AS avlPpd, " & _
                             "AnvVtaLoc_AjustesImporte / (AnvVtaLoc_Importe + AnvVtaLoc_Iva + .0001) AS avlPaj, " & _
                             "AnvVtaLoc_Importe / (AnvVtaLoc_Cuentas + .0001) AS avlPcu, " & _
                             "AnvVtaLoc_Importe / (AnvVtaLoc_Notas + .0001) AS avlPno, " & _
                             "AnvVtaLoc_Importe / (AnvVtaLoc_Personas + .0001) AS avlPpe, " & _
                             "AnvVtaLoc_Importe + AnvVtaLoc_Iva AS avlBru, " & _
                             "AnvVtaLoc_Importe / (AnvVtaLoc_Unidades + .0001) AS avlPpl, " & _
                             "AnvVtaLoc_Hom AS avlHom FROM AnvVtaLoc"
                Actualiza_BDAnv()

                Mid(strVector, 25, 1) = "1"
                strVersion = "UPDATE AnvVersion SET AnvVersion_Vector = " & PreparaStr(strVector) : Actualiza_BDAnv()
            End If
        End If

        '---- Cambio de la version 26 a la 27 del vector de control de cambios de version de la bd
        Leer_TablaVersion()
        ' Steps twenty-six to twenty-nine, and thirty-one, go back to testing = "0" without
        ' checking bolError. They run whenever the position reads "0", whatever the re-read left
        ' in bolError.
        If Mid(strVector, 26, 1) = "0" Then

            '-----PosCat
            strVersion = "CREATE TABLE AnvPosCat (AnvPosCat_Cve char(2) NOT NULL, " & _
                         "AnvPosCat_Des char(40), PRIMARY KEY (AnvPosCat_Cve))"
            ' AnvPosCat and AnvEmpCat are created before AnvVtaMroPos, because its view joins
            ' both.
            Actualiza_BDAnv()
            strVersion = "CREATE VIEW vwAnvPosCat AS SELECT AnvPosCat_Cve AS aCve, " & _
                         "AnvPosCat_Des AS aDes FROM AnvPosCat"
            Actualiza_BDAnv()

            '-----EmpCat
            strVersion = "CREATE TABLE AnvEmpCat (AnvEmpCat_Cve char(4) NOT NULL, " & _
                         "AnvEmpCat_Nom char(80), AnvEmpCat_Aut char(1), " & _
                         "PRIMARY KEY (AnvEmpCat_Cve))"
            Actualiza_BDAnv()
            strVersion = "CREATE VIEW vwAnvEmpCat AS SELECT AnvEmpCat_Cve AS aCve, " & _
                         "AnvEmpCat_Nom AS aNom, AnvEmpCat_Aut AS aAut FROM AnvEmpCat"
            Actualiza_BDAnv()

            '------VtaMroPos
            strVersion = "CREATE TABLE AnvVtaMroPos (AnvVtaMroPos_Con int PRIMARY KEY IDENTITY, " & _
                         "AnvVtaMroPos_Pos char(2), AnvVtaMroPos_Mro char(4), " & _
                         "AnvVtaMroPos_Fec date, AnvVtaMroPos_Can decimal (18,4), " & _
                         "AnvVtaMroPos_Imp decimal (18,4), AnvVtaMroPos_Dia int)"
            Actualiza_BDAnv()
            ' vwAnvVtaMroPos uses two INNER JOINs, so a row appears only when its Pos code exists
            ' in AnvPosCat and its Mro code exists in AnvEmpCat. aPor is the constant 0.00.
            strVersion = "CREATE VIEW vwAnvVtaMroPos AS SELECT AnvVtaMroPos.AnvVtaMroPos_Con AS aCon, " & _
                         "AnvVtaMroPos.AnvVtaMroPos_Pos AS aPos, AnvPosCat.AnvPosCat_Des AS aNomPos, " & _
                         "AnvVtaMroPos.AnvVtaMroPos_Mro AS aMro, AnvEmpCat.AnvEmpCat_Nom AS aNomMro, " & _
                         "AnvEmpCat.AnvEmpCat_Aut AS aAut, AnvVtaMroPos.AnvVtaMroPos_Fec AS aFec, " & _
                         "AnvVtaMroPos.AnvVtaMroPos_Can AS aCan, AnvVtaMroPos.AnvVtaMroPos_Imp AS aImp, " & _
                         "AnvVtaMroPos.AnvVtaMroPos_Dia AS aDia, 0.00 AS aPor " & _
                         "FROM    AnvVtaMroPos INNER JOIN " & _
                         "AnvPosCat ON AnvVtaMroPos.AnvVtaMroPos_Pos = AnvPosCat.AnvPosCat_Cve INNER JOIN " & _
                         "AnvEmpCat ON AnvVtaMroPos.AnvVtaMroPos_Mro = AnvEmpCat.AnvEmpCat_Cve"
            Actualiza_BDAnv()

            Mid(strVector, 26, 1) = "1"
            strVersion = "UPDATE AnvVersion SET AnvVersion_Vector = " & PreparaStr(strVector)
            Actualiza_BDAnv()

        End If

        '---- Cambio de la version 27 a la 28 del vector de control de cambios de version de la bd
        Leer_TablaVersion()
        If Mid(strVector, 27, 1) = "0" Then

            '-----Loc
            strVersion = "CREATE TABLE AnvLoc (AnvLoc_Loc char(1), AnvLoc_Pos char(2), " & _
                         "AnvLoc_Des char(40))"
            ' Step twenty-seven creates AnvLoc with no key, pairing a one-character Loc with a
            ' two-character Pos and a description.
            Actualiza_BDAnv()
            strVersion = "CREATE VIEW vwLoc AS SELECT AnvLoc_Loc AS aLoc, " & _
                         "AnvLoc_Pos AS aPos, AnvLoc_Des AS aDes " & _
                         "FROM       AnvLoc "
            Actualiza_BDAnv()

            Mid(strVector, 27, 1) = "1"
            strVersion = "UPDATE AnvVersion SET AnvVersion_Vector = " & PreparaStr(strVector)
            Actualiza_BDAnv()

        End If

        '---- Cambio de la version 28 a la 29 del vector de control de cambios de version de la bd
        Leer_TablaVersion()
        If Mid(strVector, 28, 1) = "0" Then

            '-----VtaSku
            strVersion = "CREATE TABLE AnvVtaSku (AnvVtaSku_Cve char(28) NOT NULL, " & _
                         "AnvVtaSku_Fec datetime, AnvVtaSku_Sku char(20), " & _
                         "AnvVtaSku_NomL char(150), AnvVtaSku_NomC char(40), " & _
                         "AnvVtaSku_Can decimal (18, 4), AnvVtaSku_Sub decimal (18, 4), " & _
                         "AnvVtaSku_Imp decimal (18, 4), AnvVtaSku_Iva decimal (18, 4), " & _
                         "AnvVtaSku_CtoU decimal (18, 4), AnvVtaSku_CtoP decimal (18, 4), " & _
                         "AnvVtaSku_Plu char(5), AnvVtaSku_Dia int, " & _
                         "PRIMARY KEY (AnvVtaSku_Cve))"
            ' Step twenty-eight keys AnvVtaSku by a 28-character AnvVtaSku_Cve and AnvVtaPluPag by
            ' a 13-character one, so a second row with an existing key is rejected.
            Actualiza_BDAnv()
            ' vwVtaSku adds aTot as Imp + Iva; Sub is exposed on its own and is not part of that
            ' sum.
            strVersion = "CREATE VIEW vwVtaSku AS SELECT AnvVtaSku_Cve AS aCve, " & _
                         "AnvVtaSku_Fec AS aFec, AnvVtaSku_Sku AS aSku, AnvVtaSku_NomL AS aNomL, " & _
                         "AnvVtaSku_NomC AS aNomC, AnvVtaSku_Can AS aCan, AnvVtaSku_Sub AS aSub, " & _
                         "AnvVtaSku_Imp AS aImp, AnvVtaSku_Iva AS aIva, AnvVtaSku_CtoU AS aCtoU, " & _
                         "AnvVtaSku_CtoP AS aCtP, AnvVtaSku_Plu AS aPlu, " & _
                         "AnvVtaSku_Imp + AnvVtaSku_Iva AS aTot, AnvVtaSku_Dia as aDia " & _
                         "FROM AnvVtaSku"
            Actualiza_BDAnv()

            '-----VtaPluPag
            strVersion = "CREATE TABLE AnvVtaPluPag (AnvVtaPluPag_Cve char(13) NOT NULL, " & _
                         "AnvVtaPluPag_Fec datetime, AnvVtaPluPag_Plu char(5), " & _
                         "AnvVtaPluPag_NomL char(150), AnvVtaPluPag_Can int, " & _
                         "AnvVtaPluPag_Imp decimal (18, 4), AnvVtaPluPag_Pro decimal (18, 4), " & _
                         "AnvVtaPluPag_Cam decimal (18, 4), AnvVtaPluPag_Dia int, " & _
                         "PRIMARY KEY (AnvVtaPluPag_Cve))"
            Actualiza_BDAnv()
            ' vwVtaPluPag only renames columns. Its aCan comes from an int column, whereas
            ' AnvVtaSku_Can is decimal(18,4).
            strVersion = "CREATE VIEW vwVtaPluPag AS SELECT AnvVtaPluPag_Cve AS aCve, " & _
                         "AnvVtaPluPag_Fec AS aFec, AnvVtaPluPag_Plu AS aPlu, " & _
                         "AnvVtaPluPag_NomL AS aNomL, " & _
                         "AnvVtaPluPag_Can AS aCan, AnvVtaPluPag_Imp AS aImp, " & _
                         "AnvVtaPluPag_Pro AS aPro, AnvVtaPluPag_Cam AS aCam, " & _
                         "AnvVtaPluPag_Dia AS aDia " & _
                         "FROM AnvVtaPluPag"
            Actualiza_BDAnv()

            Mid(strVector, 28, 1) = "1"
            strVersion = "UPDATE AnvVersion SET AnvVersion_Vector = " & PreparaStr(strVector)
            Actualiza_BDAnv()

        End If

        '---- Cambio de la version 29 a la 30 del vector de control de cambios de version de la bd
        Leer_TablaVersion()
        If Mid(strVector, 29, 1) = "0" Then

            '-----Campos calculados
            strVersion = "ALTER TABLE AnvVtaTot ADD AnvVtaTot_SubCalc decimal(18, 4)"
            ' Step twenty-nine adds four decimal(18,4) columns to each of AnvVtaTot, AnvTipTot and
            ' AnvVtaLoc. Rows that already exist hold NULL in them until written.
            Actualiza_BDAnv()
            strVersion = "ALTER TABLE AnvVtaTot ADD AnvVtaTot_IvaCalc decimal(18, 4)"
            Actualiza_BDAnv()
            strVersion = "ALTER TABLE AnvVtaTot ADD AnvVtaTot_IepsCalc decimal(18, 4)"
            Actualiza_BDAnv()
            strVersion = "ALTER TABLE AnvVtaTot ADD AnvVtaTot_DscCalc decimal(18, 4)"
            Actualiza_BDAnv()

            '-----Vistas
            strVersion = "DROP VIEW vwAnvVtaTot"
            ' Each view is dropped and recreated only after its table's new columns exist, since
            ' the new definition selects them. It keeps its previous columns and appends the four,
            ' the last aliased aDscCac in vwAnvVtaTot and aDscCalc in the other two.
            Actualiza_BDAnv()
            strVersion = "CREATE VIEW vwAnvVtaTot AS SELECT AnvVtaTot_Fecha AS avtFecha, " & _
                         "AnvVtaTot_Importe AS avtImp, AnvVtaTot_Unidades AS avtUni, " & _
                         "AnvVtaTot_PlusDif AS avtDif, AnvVtaTot_PlusTotal AS avtMen, " & _
                         "AnvVtaTot_AjustesImporte AS avtAju, AnvVtaTot_AjustesRegistros AS avtAjr, " & _
                         "AnvVtaTot_Cuentas AS avtCue, AnvVtaTot_Notas AS avtNot, " & _
                         "AnvVtaTot_Personas AS avtPer, AnvVtaTot_CancImporte AS avtCai, " & _
                         "AnvVtaTot_CancUnidades AS avtCau, AnvVtaTot_CancRegistros AS avtCar, " & _
                         "AnvVtaTot_Iva AS avtIva, AnvVtaTot_Propina AS avtPro, " & _
                         "AnvVtaTot_Abierto AS avtAbi, AnvVtaTot_PlusDif / (AnvVtaTot_PlusTotal + .0001) AS avtPpd, " & _
                         "AnvVtaTot_AjustesImporte / (AnvVtaTot_Importe + AnvVtaTot_Iva + .0001) AS avtPaj, " & _
                         "AnvVtaTot_Importe / (AnvVtaTot_Cuentas + .0001) AS avtPcu, " & _
                         "AnvVtaTot_Importe / (AnvVtaTot_Notas + .0001) AS avtPno, " & _
                         "AnvVtaTot_Importe / (AnvVtaTot_Personas + .0001) AS avtPpe, " & _
                         "AnvVtaTot_Importe + AnvVtaTot_Iva AS avtBru, " & _
                         "AnvVtaTot_Importe / (AnvVtaTot_Unidades + .0001) AS avtPpl, " & _
                         "DAY(AnvVtaTot_Fecha) AS avtDia, AnvVtaTot_Hom AS avtHom, " & _
                         "AnvVtaTot_SubCalc AS aSubCalc, AnvVtaTot_IvaCalc AS aIvaCalc, " & _
                         "AnvVtaTot_IepsCalc AS aIepsCalc, AnvVtaTot_DscCalc AS aDscCac " & _
                         "FROM AnvVtaTot"
            Actualiza_BDAnv()
            '------
            strVersion = "ALTER TABLE AnvTipTot ADD AnvTipTot_SubCalc decimal(18, 4)"
            Actualiza_BDAnv()
            strVersion = "ALTER TABLE AnvTipTot ADD AnvTipTot_IvaCalc decimal(18, 4)"
            Actualiza_BDAnv()
            strVersion = "ALTER TABLE AnvTipTot ADD AnvTipTot_IepsCalc decimal(18, 4)"
            Actualiza_BDAnv()
            strVersion = "ALTER TABLE AnvTipTot ADD AnvTipTot_DscCalc decimal(18, 4)"
            Actualiza_BDAnv()

            strVersion = "DROP VIEW vwVtaTipTot"
            Actualiza_BDAnv()
            strVersion = "CREATE VIEW vwVtaTipTot AS SELECT AnvTipTot_Fecha AS atiFec, " & _
                         "AnvTipTot_Tipo AS atiTip, AnvTipTot_Venta AS atiVen, " & _
                         "AnvTipTot_Iva AS atiIva, AnvTipTot_Plus AS atiPlu, " & _
                         "AnvTipTot_PlusDif AS atiDif, AnvTipTot_Menu AS atiMen, " & _
                         "(AnvTipTot_Venta + AnvTipTot_Iva) / (AnvTipTot_Plus + .0001) AS atiPrp, " & _
                         "AnvTipTot_PlusDif / (AnvTipTot_Menu + .0001) AS atiPom, " & _
                         "AnvTipTot_Venta + AnvTipTot_Iva AS atiTot, " & _
                         "AnvTipTot_SubCalc AS aSubCalc, AnvTipTot_IvaCalc AS aIvaCalc, " & _
                         "AnvTipTot_IepsCalc AS aIepscalc, AnvTipTot_DscCalc AS aDscCalc " & _
                         "FROM AnvTipTot"
            Actualiza_BDAnv()
            '------
            strVersion = "ALTER TABLE AnvVtaLoc ADD AnvVtaLoc_SubCalc decimal(18, 4)"
            Actualiza_BDAnv()
            strVersion = "ALTER TABLE AnvVtaLoc ADD AnvVtaLoc_IvaCalc decimal(18, 4)"
            Actualiza_BDAnv()
            strVersion = "ALTER TABLE AnvVtaLoc ADD AnvVtaLoc_IepsCalc decimal(18, 4)"
            Actualiza_BDAnv()
            strVersion = "ALTER TABLE AnvVtaLoc ADD AnvVtaLoc_DscCalc decimal(18, 4)"
            Actualiza_BDAnv()

            strVersion = "DROP VIEW vwAnvVtaLoc"
            Actualiza_BDAnv()
            strVersion = "CREATE VIEW vwAnvVtaLoc AS SELECT AnvVtaLoc_LocFecha AS avlLocFec, " & _
                         "AnvVtaLoc_Loc AS avlLoc, AnvVtaLoc_Fecha AS avlFecha, " & _
                         "AnvVtaLoc_Importe AS avlImp, AnvVtaLoc_Unidades AS avlUni, " & _
                         "AnvVtaLoc_PlusDif AS avlDif, AnvVtaLoc_PlusTotal AS avlMen, " & _
                         "AnvVtaLoc_AjustesImporte AS avlAju, AnvVtaLoc_AjustesRegistros AS avlAjr, " & _
                         "AnvVtaLoc_Cuentas AS avlCue, AnvVtaLoc_Notas AS avlNot, " & _
                         "AnvVtaLoc_Personas AS avlPer, AnvVtaLoc_CancImporte AS avlCai, " & _
                         "AnvVtaLoc_CancUnidades AS avlCau, AnvVtaLoc_CancRegistros AS avlCar, " & _
                         "AnvVtaLoc_Iva AS avlIva, AnvVtaLoc_Propina AS avlPro, " & _
                         "AnvVtaLoc_Abierto AS avlAbi, AnvVtaLoc_PlusDif / (AnvVtaLoc_PlusTotal + .0001) AS avlPpd, " & _
                         "AnvVtaLoc_AjustesImporte / (AnvVtaLoc_Importe + AnvVtaLoc_Iva + .0001) AS avlPaj, " & _
                         "AnvVtaLoc_Importe / (AnvVtaLoc_Cuentas + .0001) AS avlPcu, " & _
                         "AnvVtaLoc_Importe / (AnvVtaLoc_Notas + .0001) AS avlPno, " & _
                         "AnvVtaLoc_Importe / (AnvVtaLoc_Personas + .0001) AS avlPpe, " & _
                         "AnvVtaLoc_Importe + AnvVtaLoc_Iva AS avlBru, " & _
                         "AnvVtaLoc_Importe / (AnvVtaLoc_Unidades + .0001) AS avlPpl, " & _
                         "AnvVtaLoc_Hom AS avlHom, AnvVtaLoc_SubCalc AS aSubCalc, " & _
                         "AnvVtaLoc_IvaCalc AS aIvaCalc, AnvVtaLoc_IepsCalc AS aIepsCalc, " & _
                         "AnvVtaLoc_DscCalc AS aDscCalc " & _
                         "FROM AnvVtaLoc"
            Actualiza_BDAnv()

            Mid(strVector, 29, 1) = "1"
            strVersion = "UPDATE AnvVersion SET AnvVersion_Vector = " & PreparaStr(strVector)
            Actualiza_BDAnv()

        End If

        '---- Cambio de la version 30 a la 31 del vector de control de cambios de version de la bd
        Leer_TablaVersion()
        ' Step thirty returns to the bolError guard and the <> "1" test. It creates AnvGpoPdv,
        ' keyed by group code, and AnvGplPdv, which has no key and pairs group codes with Plu
        ' codes; no views are made.
        If Not bolError Then
            If Mid(strVector, 30, 1) <> "1" Then

                '-----GpoPdv
                strVersion = "CREATE TABLE AnvGpoPdv (AnvGpoPdv_Cve char(3) NOT NULL, " & _
                             "AnvGpoPdv_Des char(40), PRIMARY KEY (AnvGpoPdv_Cve))"
                Actualiza_BDAnv()

                '-----GplPdv
                strVersion = "CREATE TABLE AnvGplPdv (AnvGplPdv_Gpo char(3), " & _
                             "AnvGplPdv_Plu char(5))"
                Actualiza_BDAnv()

                Mid(strVector, 30, 1) = "1"
                strVersion = "UPDATE AnvVersion SET AnvVersion_Vector = " & PreparaStr(strVector)
                Actualiza_BDAnv()

            End If
        End If

        '---- Cambio de la version 31 a la 32 del vector de control de cambios de version de la bd
        Leer_TablaVersion()
        If Mid(strVector, 31, 1) = "0" Then

            ' Step thirty-one redefines sp_FecMroPlu. Within the inclusive date range it sums
            ' amount, tax, quantity and total per Plu and its names, and aPrp averages each row's
            ' (Imp + Iva) / (Can + .0001). A row of 100 with 16 tax and 2 units contributes about
            ' 57.997.
            strVersion = "ALTER PROCEDURE [dbo].[sp_FecMroPlu] @FechaInicio as varchar(8), @FechaFinal as varchar(8) AS " & _
                         "SELECT AnvMroPluFec_Plu AS aPlu, SUM(AnvMroPluFec_Imp) AS aImp, " & _
                         "SUM(AnvMroPluFec_Iva) AS aIva, SUM(AnvMroPluFec_Can) AS aCan, " & _
                         "SUM(AnvMroPluFec_Imp + AnvMroPluFec_Iva) AS aTot, " & _
                         "AnvMroPluFec_NolPlu AS aNol, AnvMroPluFec_NocPlu AS aNoc, " & _
                         "AVG((AnvMroPluFec_Imp + AnvMroPluFec_Iva) / (AnvMroPluFec_Can + .0001)) " & _
                         "AS aPrp, 0 AS aSta " & _
                         "FROM      dbo.AnvMroPluFec " & _
                         "WHERE    (dbo.AnvMroPluFec.AnvMroPluFec_Fec >= @FechaInicio) and " & _
                         "(dbo.AnvMroPluFec.AnvMroPluFec_Fec <= @FechaFinal) " & _
                         "GROUP BY AnvMroPluFec_Plu, AnvMroPluFec_NolPlu, AnvMroPluFec_NocPlu"
            Actualiza_BDAnv()

            ' sp_FecMroPlu2 adds a prefix filter on AnvMroPluFec_Mro that compares only the first
            ' @lMro characters. @Mro '1234' with @lMro 2 keeps every Mro starting with '12'; @lMro
            ' 0 compares two empty strings and keeps every non-NULL Mro.
            strVersion = "ALTER PROCEDURE [dbo].[sp_FecMroPlu2] @FechaInicio as varchar(8), @FechaFinal as varchar(8), " & _
                         "@Mro as char(4), @lMro as int AS " & _
                         "SELECT AnvMroPluFec_Plu AS aPlu, SUM(AnvMroPluFec_Imp) AS aImp, " & _
                         "SUM(AnvMroPluFec_Iva) AS aIva, SUM(AnvMroPluFec_Can) AS aCan, " & _
                         "SUM(AnvMroPluFec_Imp + AnvMroPluFec_Iva) AS aTot, " & _
                         "AnvMroPluFec_NolPlu AS aNol, AnvMroPluFec_NocPlu AS aNoc, " & _
                         "AVG((AnvMroPluFec_Imp + AnvMroPluFec_Iva) / (AnvMroPluFec_Can + .0001)) " & _
                         "AS aPrp, 0 AS aSta " & _
                         "FROM      dbo.AnvMroPluFec " & _
                         "WHERE    (dbo.AnvMroPluFec.AnvMroPluFec_Fec >= @FechaInicio) and " & _
                         "(dbo.AnvMroPluFec.AnvMroPluFec_Fec <= @FechaFinal) and " & _
                         "LEFT(dbo.AnvMroPluFec.AnvMroPluFec_Mro,@lMro) = LEFT(@Mro,@lMro) " & _
                         "GROUP BY AnvMroPluFec_Plu, AnvMroPluFec_NolPlu, AnvMroPluFec_NocPlu"
            Actualiza_BDAnv()

            Mid(strVector, 31, 1) = "1"
            strVersion = "UPDATE AnvVersion SET AnvVersion_Vector = " & PreparaStr(strVector)
            Actualiza_BDAnv()

        End If

        ' Validar_Version is called last, once all thirty-one positions have been tested, whether
        ' or not any step ran.
        Validar_Version()

    End Sub

End Class
