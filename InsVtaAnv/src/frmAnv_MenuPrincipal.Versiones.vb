' Brings the Anv database schema up to date one step at a time, using a character string kept in
' AnvVersion as a row of flags, one position per step. Verifica_Version reads that vector, builds
' it if the read reports an error, and then works through positions 1 to 17 in order. Each step
' that is still unmarked sends its SQL statements one by one by placing each in the shared field
' strVersion and calling Actualiza_BDAnv. It then sets its position to "1" and writes the whole
' vector back. Later steps depend on objects made by earlier ones, such as the AnvCtas table from
' step 5 that step 9 alters, so the order of the blocks must be kept.
Option Strict Off
Option Explicit On

Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports Microsoft.Win32

Partial Public Class frmAnv_MenuPrincipal
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs the seventeen upgrade steps in vector-position order and then calls Validar_Version. A
    ''' new step belongs at the end with the next free position, its own flag test, and the same
    ''' closing UPDATE, so that existing databases run only that step.
    ''' </summary>
    Private Sub Verifica_Version()

        ' The vector that this read leaves in strVector drives the first test below, and bolError
        ' set to True means the read gave nothing usable, so a vector is built before any position
        ' is tested.
        Leer_TablaVersion() 'Lee la tabla de versiones
        If bolError Then
            ' bolError is cleared right after the vector is built so that it does not linger into
            ' the later steps; steps 14 to 17 run only while it is False after their own fresh
            ' read.
            Crear_VectorVersion() 'Crea un vector de versiones
            bolError = False
        End If
        ' Step 1 tests <> "1" rather than = "0", so it runs for a blank, for a vector too short to
        ' reach position 1, or for any character other than "1". It adds two one-character columns
        ' to AnvPrm.
        If Mid(strVector, 1, 1) <> "1" Then '14-11-2008
            strVersion = "ALTER TABLE AnvPrm ADD AnvPrm_Tab char(1)"
            Actualiza_BDAnv()
            strVersion = "ALTER TABLE AnvPrm ADD AnvPrm_Tip char(1)"
            Actualiza_BDAnv()

            ' The Mid statement overwrites one character in place and does not change the string's
            ' length, so only position 1 changes and every other flag stays as it was read.
            Mid(strVector, 1, 1) = "1"
            ' Every step ends with this same UPDATE. It has no WHERE clause, so every row of
            ' AnvVersion receives the vector. The flag is saved only after the step's statements
            ' have been sent, so a step stopped before this point is attempted again on the next
            ' run. The vector is passed through PreparaStr before it is joined into the SQL text.
            strVersion = "UPDATE AnvVersion SET AnvVersion_Vector = " & PreparaStr(strVector)
            Actualiza_BDAnv()
        End If


        ' The vector is read again before each step, so each test sees the stored state rather
        ' than only the copy the previous step changed in memory.
        Leer_TablaVersion() 'Lee la tabla de versiones
        ' When the stored vector is shorter than the position, it reads as a blank there and the
        ' = "0" test is false. Steps 2 to 13 are then skipped on a short vector.
        If Mid(strVector, 2, 1) = "0" Then '07-07-2009
            ' Actualizar_AnvTit2 takes no arguments, so strRep, strNom and strNomL are how the
            ' report code, the short name and the long name reach it. All three must be set before
            ' the call.
            strRep = "52"
            strNom = "Efectivo Neto"
            strNomL = "Efectivo sin propina"
            Actualizar_AnvTit2()

            Mid(strVector, 2, 1) = "1"
            strVersion = "UPDATE AnvVersion SET AnvVersion_Vector = " & PreparaStr(strVector)
            Actualiza_BDAnv()
        End If

        Leer_TablaVersion() 'Lee la tabla de versiones
        If Mid(strVector, 3, 1) = "0" Then '22-08-2009
            ' The old vwForPagTot is dropped first because CREATE VIEW fails when a view of that
            ' name already exists. It is then rebuilt from AnvVtaTot with the definition below.
            strVersion = "DROP VIEW vwForPagTot"
            Actualiza_BDAnv()

            ' afpTot is Importe + Iva, for example 100 + 16 = 116. The afp...p columns divide by
            ' that total, and afpPrp divides by Tarjetas; each divisor carries .0001 so a day with
            ' no sales or no card payments reads 0 instead of failing. aEfeNet and aNetTot are
            ' always 0.00 as the view returns them.
            strVersion = "CREATE VIEW vwForPagTot AS " _
                & "SELECT AnvVtaTot_Fecha AS afpFec, AnvVtaTot_Importe AS afpVta, AnvVtaTot_Iva AS afpIva, AnvVtaTot_Efectivo AS afpEfe, AnvVtaTot_EfeNum AS afpEfn, AnvVtaTot_Tarjetas AS afpTar, AnvVtaTot_TarNum AS afpTan, AnvVtaTot_Propina AS afpPro, AnvVtaTot_ProNum AS afpPrn, AnvVtaTot_AjustesImporte AS afpCor, AnvVtaTot_AjustesRegistros AS afpCon, AnvVtaTot_Otros AS afpOtr, AnvVtaTot_OtrNum AS afpOtn, AnvVtaTot_Abierto AS afpAbi, AnvVtaTot_Importe + AnvVtaTot_Iva AS afpTot, AnvVtaTot_Efectivo / (AnvVtaTot_Importe + AnvVtaTot_Iva + .0001) AS afpEfp, AnvVtaTot_Tarjetas / (AnvVtaTot_Importe + AnvVtaTot_Iva + .0001) AS afpTap, AnvVtaTot_Propina / (AnvVtaTot_Tarjetas + .0001) AS afpPrp, AnvVtaTot_AjustesImporte / (AnvVtaTot_Importe + AnvVtaTot_Iva + .0001) AS afpCop, AnvVtaTot_Otros / (AnvVtaTot_Importe + AnvVtaTot_Iva + .0001) AS afpOtp, 0.00 AS aEfeNet, 0.00 AS aNetTot, AnvVtaTot_Personas AS aPer " _
                & "FROM AnvVtaTot"
            ' Worked example: with Efectivo 58, Importe 100 and Iva 16, afpEfp is 58 / 116.0001,
            ' which is about 0.5. With Propina 5 and Tarjetas 50, afpPrp is 5 / 50.0001, which is
            ' about 0.1.
            Actualiza_BDAnv()

            Mid(strVector, 3, 1) = "1"
            strVersion = "UPDATE AnvVersion SET AnvVersion_Vector = " & PreparaStr(strVector)
            Actualiza_BDAnv()
        End If

        Leer_TablaVersion() 'Lee la tabla de versiones
        If Mid(strVector, 4, 1) = "0" Then '03-02-2010
            ' Step 4 adds two AnvPrm columns and then builds the AnvRps, AnvCta, AnvCtaRp and
            ' AnvPluRp tables with their views. Each table is created before any view that reads
            ' it.
            strVersion = "ALTER TABLE AnvPrm ADD AnvPrm_RpPlu char(5)"
            Actualiza_BDAnv()

            strVersion = "ALTER TABLE AnvPrm ADD AnvPrm_Id char(1)"
            Actualiza_BDAnv()

            strVersion = "CREATE TABLE AnvRps (AnvRps_Cve char(5) NOT NULL, AnvRps_Nom char(80), PRIMARY KEY (AnvRps_Cve))"
            Actualiza_BDAnv()

            ' vwRps returns each AnvRps key and name plus thirteen 0.00 columns, one for each
            ' month and aTot, as fixed placeholders. The view itself never fills them.
            strVersion = "CREATE VIEW vwRps AS SELECT AnvRps_Cve AS aCve, AnvRps_Nom AS aNom, " _
                & "0.00 AS aEne, 0.00 AS aFeb, 0.00 AS aMar, 0.00 AS aAbr, " _
                & " 0.00 AS aMay, 0.00 AS aJun, 0.00 AS aJul, 0.00 AS aAgo, " _
                & "0.00 AS aSep, 0.00 AS aOct, 0.00 AS aNov, 0.00 AS aDic, 0.00 as aTot FROM AnvRps "
            Actualiza_BDAnv()

            ' AnvCta_Con is an IDENTITY key, so the server numbers the rows and inserts must leave
            ' that column out.
            strVersion = "CREATE TABLE AnvCta (AnvCta_Con int PRIMARY KEY IDENTITY, AnvCta_Cve char(5), AnvCta_Fec datetime, AnvCta_Hor char(5), AnvCta_Fol char(6), AnvCta_Cta char(6), AnvCta_Per int, AnvCta_Vta decimal (18,2), AnvCta_Loc char(1))"
            Actualiza_BDAnv()

            ' The LEFT OUTER JOIN keeps every AnvCta row. Because AnvRps_Cve is the primary key,
            ' each row matches at most once, so the view has exactly as many rows as AnvCta, and
            ' aNom is NULL when AnvCta_Cve has no AnvRps row.
            strVersion = "CREATE VIEW vwCta AS SELECT AnvCta.AnvCta_Cve AS aCve, AnvRps.AnvRps_Nom AS aNom, AnvCta.AnvCta_Fec AS aFec, AnvCta.AnvCta_Hor AS aHor, AnvCta.AnvCta_Fol AS aFol, AnvCta.AnvCta_Cta AS aCta, AnvCta.AnvCta_Per AS aPer, AnvCta.AnvCta_Vta AS aVta, AnvCta.AnvCta_Loc AS aLoc FROM AnvCta LEFT OUTER JOIN AnvRps ON AnvCta.AnvCta_Cve = AnvRps.AnvRps_Cve"
            Actualiza_BDAnv()

            ' AnvCtaRp and the AnvPluRp table below have no primary key, so duplicate rows are
            ' accepted.
            strVersion = "CREATE TABLE AnvCtaRp (AnvCtaRp_Ptr char(5), AnvCtaRp_Fec datetime, AnvCtaRp_Hor char(5), AnvCtaRp_Fol char(6), AnvCtaRp_Cta char(6), AnvCtaRp_Per int, AnvCtaRp_Vta decimal (18,2), AnvCtaRp_Loc char(1))"
            Actualiza_BDAnv()

            strVersion = "CREATE TABLE AnvPluRp (AnvPluRp_Ptr char(5), AnvPluRp_Plu char(5), AnvPluRp_CveRp char(5))"
            Actualiza_BDAnv()

            strVersion = "CREATE VIEW vwCtaRp AS SELECT AnvCtaRp_Ptr AS aPtr, AnvCtaRp_Fec AS aFec, AnvCtaRp_Hor AS aHor, AnvCtaRp_Fol AS aFol, AnvCtaRp_Cta AS aCta, AnvCtaRp_Per AS aPer, AnvCtaRp_Vta AS aVta, AnvCtaRp_Loc AS aLoc FROM AnvCtaRp"
            Actualiza_BDAnv()

            strVersion = "CREATE VIEW vwPluRp AS SELECT AnvPluRp_Ptr AS aPtr, AnvPluRp_Plu AS aPlu, AnvPluRp_CveRp AS aCveRp FROM AnvPluRp"
            Actualiza_BDAnv()

            Mid(strVector, 4, 1) = "1"
            strVersion = "UPDATE AnvVersion SET AnvVersion_Vector = " & PreparaStr(strVector)
            Actualiza_BDAnv()
        End If

        Leer_TablaVersion() 'Lee la tabla de versiones
        If Mid(strVector, 5, 1) = "0" Then '10-10-2011
            ' AnvPer repeats the same seven columns (Tip, Plu, Des, Gpo, Dia, Mes, Ano) for slots
            ' 1 to 3. AnvPei below repeats them for slots 1 and 2, and both are keyed by an
            ' IDENTITY counter.
            strVersion = "CREATE TABLE AnvPer (AnvPer_Con int PRIMARY KEY IDENTITY, AnvPer_Pos char(3), AnvPer_Tip1 char(1), AnvPer_Plu1 char(5), AnvPer_Des1 char(80), AnvPer_Gpo1 char(3), AnvPer_Dia1 decimal (18,2), AnvPer_Mes1 decimal (18,2), AnvPer_Ano1 decimal (18,2), AnvPer_Tip2 char(1), AnvPer_Plu2 char(5), AnvPer_Des2 char(80), AnvPer_Gpo2 char(3), AnvPer_Dia2 decimal (18,2), AnvPer_Mes2 decimal (18,2), AnvPer_Ano2 decimal (18,2), AnvPer_Tip3 char(1), AnvPer_Plu3 char(5), AnvPer_Des3 char(80), AnvPer_Gpo3 char(3), AnvPer_Dia3 decimal (18,2), AnvPer_Mes3 decimal (18,2), AnvPer_Ano3 decimal (18,2))"
            Actualiza_BDAnv()

            strVersion = "CREATE VIEW vwPer AS SELECT AnvPer_Con AS aCon, AnvPer_Pos AS aPos, AnvPer_Tip1 AS aTip1, AnvPer_Plu1 AS aPlu1, AnvPer_Des1 AS aDes1, AnvPer_Gpo1 AS aGpo1, AnvPer_Dia1 AS aDia1, AnvPer_Mes1 AS aMes1, AnvPer_Ano1 AS aAno1, AnvPer_Tip2 AS aTip2, AnvPer_Plu2 AS aPlu2, AnvPer_Des2 AS aDes2, AnvPer_Gpo2 AS aGpo2, AnvPer_Dia2 AS aDia2, AnvPer_Mes2 AS aMes2, AnvPer_Ano2 AS aAno2, AnvPer_Tip3 AS aTip3, AnvPer_Plu3 AS aPlu3, AnvPer_Des3 AS aDes3, AnvPer_Gpo3 AS aGpo3, AnvPer_Dia3 AS aDia3, AnvPer_Mes3 AS aMes3, AnvPer_Ano3 AS aAno3 FROM AnvPer"
            Actualiza_BDAnv()

            strVersion = "CREATE TABLE AnvCatPlu (AnvCat_Plu char(5) NOT NULL, AnvCat_Nol char(30), AnvCat_Noc char(15), PRIMARY KEY (AnvCat_Plu))"
            Actualiza_BDAnv()

            strVersion = "CREATE VIEW vwCatPlu AS SELECT AnvCat_Plu AS aPlu, AnvCat_Nol AS aNol, AnvCat_Noc AS aNoc FROM AnvCatPlu"
            Actualiza_BDAnv()

            strVersion = "CREATE TABLE AnvPei (AnvPei_Con int PRIMARY KEY IDENTITY, AnvPei_Pos char(3), AnvPei_Tip1 char(1), AnvPei_Plu1 char(5), AnvPei_Des1 char(80), AnvPei_Gpo1 char(3), AnvPei_Dia1 decimal (18,2), AnvPei_Mes1 decimal (18,2), AnvPei_Ano1 decimal (18,2), AnvPei_Tip2 char(1), AnvPei_Plu2 char(5), AnvPei_Des2 char(80), AnvPei_Gpo2 char(3), AnvPei_Dia2 decimal (18,2), AnvPei_Mes2 decimal (18,2), AnvPei_Ano2 decimal (18,2))"
            Actualiza_BDAnv()

            ' vwPei passes the two slots through and adds six 0.00 placeholders, aPd1 to aPa2,
            ' that the view never fills.
            strVersion = "CREATE VIEW vwPei AS SELECT AnvPei_Con AS aCon, AnvPei_Pos AS aPos, AnvPei_Tip1 AS aTip1, AnvPei_Plu1 AS aPlu1, AnvPei_Des1 AS aDes1, AnvPei_Gpo1 AS aGpo1, AnvPei_Dia1 AS aDia1, AnvPei_Mes1 AS aMes1, AnvPei_Ano1 AS aAno1, AnvPei_Tip2 AS aTip2, AnvPei_Plu2 AS aPlu2, AnvPei_Des2 AS aDes2, AnvPei_Gpo2 AS aGpo2, AnvPei_Dia2 AS aDia2, AnvPei_Mes2 AS aMes2, AnvPei_Ano2 AS aAno2, 0.00 AS aPd1, 0.00 AS aPd2, 0.00 AS aPm1, 0.00 AS aPm2, 0.00 AS aPa1, 0.00 AS aPa2 FROM AnvPei"
            Actualiza_BDAnv()


            strVersion = "CREATE TABLE AnvSalon (AnvSal_Cve char(2) NOT NULL, AnvSal_Des char(30), AnvSal_Ct1 char(6), AnvSal_Ct2 char(6), PRIMARY KEY (AnvSal_Cve))"
            Actualiza_BDAnv()

            ' In vwSalon the aDia to aPoa columns are 0.00 decimals, while aPed, aPem and aPea are
            ' plain integer 0s.
            strVersion = "CREATE VIEW vwSalon AS SELECT AnvSal_Cve AS aCve, AnvSal_Des AS aDes, AnvSal_Ct1 AS aCt1, AnvSal_Ct2 AS aCt2, 0.00 AS aDia, 0.00 AS aMes, 0.00 AS aAno, 0.00 AS aPod, 0.00 AS aPom, 0.00 AS aPoa, 0 AS aPed, 0 AS aPem, 0 AS aPea FROM AnvSalon"
            Actualiza_BDAnv()


            strVersion = "CREATE TABLE AnvVtaSalon (AnvVsa_Cve char(10) NOT NULL, AnvVsa_Fec datetime, AnvVsa_Sal char(2), AnvVsa_Vta decimal (18,2), AnvVsa_Iva decimal (18,2), AnvVsa_Cta int, AnvVsa_Per int, PRIMARY KEY (AnvVsa_Cve))"
            Actualiza_BDAnv()

            ' AnvSalon must already exist for this INNER JOIN. Sales rows whose AnvVsa_Sal has no
            ' AnvSalon row do not appear in the view. aTot adds sale and tax, so 250 + 40 gives
            ' 290.
            strVersion = "CREATE VIEW vwVtaSalon AS SELECT AnvVtaSalon.AnvVsa_Cve AS aCve, AnvVtaSalon.AnvVsa_Fec AS aFec, AnvVtaSalon.AnvVsa_Sal AS aSal, AnvSalon.AnvSal_Des AS aDes, AnvVtaSalon.AnvVsa_Vta AS aVta, AnvVtaSalon.AnvVsa_Iva AS aIva, AnvVtaSalon.AnvVsa_Vta + AnvVtaSalon.AnvVsa_Iva AS aTot, AnvVtaSalon.AnvVsa_Cta AS aCta, AnvVtaSalon.AnvVsa_Per AS aPer FROM AnvVtaSalon INNER JOIN AnvSalon ON AnvVtaSalon.AnvVsa_Sal = AnvSalon.AnvSal_Cve"
            Actualiza_BDAnv()

            'Agregado 25 de octubre de 2011
            strVersion = "CREATE TABLE AnvCtas (AnvCta_Ptr char(5), AnvCta_Fec datetime, AnvCta_Cta char(6), AnvCta_Per int, AnvCta_Vta decimal (18,2), AnvCta_Iva decimal (18,2))"
            ' AnvCtas starts here with six columns. Step 9 adds AnvCta_Mro, AnvCta_Not and
            ' AnvCta_Cob and only then creates vwCtas over all nine.
            Actualiza_BDAnv()
            'Fin de cambio

            Mid(strVector, 5, 1) = "1"
            strVersion = "UPDATE AnvVersion SET AnvVersion_Vector = " & PreparaStr(strVector)
            Actualiza_BDAnv()
        End If


        Leer_TablaVersion() 'Lee la tabla de versiones
        If Mid(strVector, 6, 1) = "0" Then '21-12-2011

            ' Step 6 creates AnvGpo before vwRef, because vwRef joins AnvRef to AnvGpo.
            strVersion = "CREATE TABLE AnvGpo (AnvGpo_Cve char(3) NOT NULL, AnvGpo_Des char(30), PRIMARY KEY (AnvGpo_Cve))"
            Actualiza_BDAnv()

            strVersion = "CREATE VIEW vwGpo AS SELECT AnvGpo_Cve AS aCve, AnvGpo_Des AS aDes FROM AnvGpo"
            Actualiza_BDAnv()


            strVersion = "CREATE TABLE AnvRef (AnvRef_Con int PRIMARY KEY IDENTITY, AnvRef_Cve char(3), AnvRef_Plu char(5), AnvRef_Des char(30))"
            Actualiza_BDAnv()

            ' The INNER JOIN on AnvGpo's primary key shows each AnvRef row at most once, and only
            ' when its AnvRef_Cve group exists in AnvGpo. aDes is the group description and
            ' aDesPlu is the reference's own description.
            strVersion = "CREATE VIEW vwRef AS SELECT AnvRef.AnvRef_Con AS aCon, AnvRef.AnvRef_Cve AS aCve, AnvGpo.AnvGpo_Des AS aDes, AnvRef.AnvRef_Plu AS aPlu, AnvRef.AnvRef_Des AS aDesPlu FROM AnvRef INNER JOIN AnvGpo ON AnvRef.AnvRef_Cve = AnvGpo.AnvGpo_Cve"
            Actualiza_BDAnv()

            Mid(strVector, 6, 1) = "1"
            strVersion = "UPDATE AnvVersion SET AnvVersion_Vector = " & PreparaStr(strVector)
            Actualiza_BDAnv()

        End If

        Leer_TablaVersion() 'Lee la tabla de versiones
        If Mid(strVector, 7, 1) = "0" Then '23-07-2012
            ' vwGarvaZo reads AnvVtaTot and sets aVta to Importe plus Iva. aSobFal, aCxcTor, aAnt
            ' and the four aVta/aPor columns are 0.00 placeholders.
            strVersion = "CREATE VIEW vwGarvaZo AS SELECT AnvVtaTot_Fecha AS aFec, AnvVtaTot_Importe + AnvVtaTot_Iva AS aVta, 0.00 AS aSobFal, AnvVtaTot_AjustesImporte AS aCor, AnvVtaTot_Efectivo AS aEfe, 0.00 AS aCxcTor, AnvVtaTot_Tarjetas AS aTar, 0.00 AS aAnt, 0.00 AS aVtaBol, 0.00 AS aPorBol, 0.00 AS aVtaAyB, 0.00 AS aPorAyB FROM AnvVtaTot"
            Actualiza_BDAnv()

            Mid(strVector, 7, 1) = "1"
            strVersion = "UPDATE AnvVersion SET AnvVersion_Vector = " & PreparaStr(strVector)
            Actualiza_BDAnv()
        End If

        Leer_TablaVersion() 'Lee la tabla de versiones
        ' Step 8 uses ALTER PROCEDURE, which replaces the body of an existing procedure. sp_AcuTot
        ' and sp_AcuTotLoc must already exist in the database, because this step does not create
        ' them.
        If Mid(strVector, 8, 1) = "0" Then '27-07-2012


            'Acumula Total Anual
            strVersion = _
                "ALTER PROCEDURE [dbo].[sp_AcuTot] " & _
            "AS " & _
            "SELECT " & _
            "     dbo.AnvTit.AnvTit_Nom as aNom, " & _
            "   dbo.AnvTit.AnvTit_SinDec, " & _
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
            "ORDER BY dbo.AnvTit.AnvTit_Ord"
            ' With AnvTit_SinDec = 1 each value is cast to int, which truncates (12.7 becomes 12).
            ' Otherwise values are shown as decimal(18,2). A NULL month shows as '0' and counts as
            ' 0 in aTot, so the other months still add up.
            Actualiza_BDAnv()

            'Acumula Total Anual por Local gpo

            strVersion = _
            "ALTER PROCEDURE [dbo].[sp_AcuTotLoc] " & _
                "@vchAnvTitConc_Loc nvarchar(1) " & _
            "AS " & _
            "SELECT     dbo.AnvTitConc.* INTO #TEMPORAL FROM dbo.AnvTitConc WHERE   (AnvTitConc_Loc = @vchAnvTitConc_Loc) " & _
            "SELECT  " & _
            "dbo.AnvTit.AnvTit_Nom as aNom, " & _
            "   dbo.AnvTit.AnvTit_SinDec, " & _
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
            "aTot = isnull(case when AnvTit_SinDec = 1 then cast(cast(#TEMPORAL.AnvTitConc_01+#TEMPORAL.AnvTitConc_02+#TEMPORAL.AnvTitConc_03+#TEMPORAL.AnvTitConc_04+ #TEMPORAL.AnvTitConc_05+#TEMPORAL.AnvTitConc_06+#TEMPORAL.AnvTitConc_07+#TEMPORAL.AnvTitConc_08+#TEMPORAL.AnvTitConc_09+ #TEMPORAL.AnvTitConc_10+#TEMPORAL.AnvTitConc_11+#TEMPORAL.AnvTitConc_12 as int) as varchar(26)) else cast(cast(#TEMPORAL.AnvTitConc_01+#TEMPORAL.AnvTitConc_02+#TEMPORAL.AnvTitConc_03+#TEMPORAL.AnvTitConc_04+ #TEMPORAL.AnvTitConc_05+#TEMPORAL.AnvTitConc_06+#TEMPORAL.AnvTitConc_07+#TEMPORAL.AnvTitConc_08+#TEMPORAL.AnvTitConc_09+ #TEMPORAL.AnvTitConc_10+#TEMPORAL.AnvTitConc_11+#TEMPORAL.AnvTitConc_12 as decimal (18,2)) as varchar(26)) end,'0') " & _
            "FROM dbo.AnvTit LEFT OUTER JOIN #TEMPORAL ON " & _
            "dbo.AnvTit.AnvTit_Rep = #TEMPORAL.AnvTitConc_Rep WHERE (AnvTit_Sel = '1') ORDER BY dbo.AnvTit.AnvTit_Ord"
            ' sp_AcuTotLoc copies the rows of AnvTitConc for the given local into #TEMPORAL. It
            ' then left-joins every selected AnvTit row (AnvTit_Sel = '1') to them by report code.
            ' A title with no row for that local still appears, and each of its months and its
            ' aTot read '0'. Rows come out in AnvTit_Ord order.
            Actualiza_BDAnv()

            Mid(strVector, 8, 1) = "1"
            strVersion = "UPDATE AnvVersion SET AnvVersion_Vector = " & PreparaStr(strVector)
            Actualiza_BDAnv()

        End If


        ' Here the flag is tested before the vector is read again. The test therefore sees
        ' strVector as step 8 left it in memory, and the read on the next line refreshes it before
        ' the statements run.
        If Mid(strVector, 9, 1) = "0" Then '15-12-2012
            Leer_TablaVersion() 'Lee la tabla de versiones
            ' These three ALTERs must run before the CREATE VIEW below, because vwCtas names the
            ' new columns AnvCta_Mro, AnvCta_Not and AnvCta_Cob.
            strVersion = "ALTER TABLE AnvCtas ADD AnvCta_Mro char(4)"
            Actualiza_BDAnv()

            strVersion = "ALTER TABLE AnvCtas ADD AnvCta_Not int"
            Actualiza_BDAnv()
            strVersion = "ALTER TABLE AnvCtas ADD AnvCta_Cob decimal (18,2)"
            Actualiza_BDAnv()
            strVersion = "CREATE VIEW vwCtas AS SELECT AnvCta_Ptr AS aPtr, AnvCta_Fec AS aFec, AnvCta_Cta AS aCta, AnvCta_Per AS aPer, AnvCta_Vta AS aVta, AnvCta_Iva AS aIva, AnvCta_Mro AS aMro, AnvCta_Not AS aNot, AnvCta_Cob AS aCob FROM AnvCtas"
            Actualiza_BDAnv()

            Mid(strVector, 9, 1) = "1"
            strVersion = "UPDATE AnvVersion SET AnvVersion_Vector = " & PreparaStr(strVector)
            Actualiza_BDAnv()
        End If


        Leer_TablaVersion() 'Lee la tabla de versiones
        If Mid(strVector, 10, 1) = "0" Then '27-11-2013
            ' Step 10 creates AnvRpe with a three-character key, and AnvRpx, whose AnvRpx_Rpe
            ' column holds an AnvRpe key.
            strVersion = "CREATE TABLE AnvRpe (AnvRpe_Cve char(3) NOT NULL, AnvRpe_Des char(80), PRIMARY KEY (AnvRpe_Cve))"
            Actualiza_BDAnv()

            strVersion = "CREATE VIEW vwRpe AS SELECT AnvRpe_Cve AS aCve, AnvRpe_Des AS aDes FROM AnvRpe"
            Actualiza_BDAnv()

            strVersion = "CREATE TABLE AnvRpx (AnvRpx_Con int PRIMARY KEY IDENTITY, AnvRpx_Rpe char(3), AnvRpx_Pos char(3), AnvRpx_Tip char(1), AnvRpx_Plu char(5), AnvRpx_Des char(80), AnvRpx_Gpo char(3))"
            Actualiza_BDAnv()

            ' vwRpx adds thirteen 0.00 placeholders, a01 to a13, after the stored columns. The
            ' view has no join to AnvRpe.
            strVersion = "CREATE VIEW vwRpx AS SELECT AnvRpx_Con AS aCon, AnvRpx_Rpe AS aRpe, AnvRpx_Pos AS aPos, AnvRpx_Tip AS aTip, AnvRpx_Plu AS aPlu, AnvRpx_Des AS aDes, AnvRpx_Gpo AS aGpo, 0.00 AS a01, 0.00 AS a02, 0.00 AS a03, 0.00 AS a04, 0.00 AS a05, 0.00 AS a06, 0.00 AS a07, 0.00 AS a08, 0.00 AS a09, 0.00 AS a10, 0.00 AS a11, 0.00 AS a12, 0.00 AS a13 FROM AnvRpx"
            Actualiza_BDAnv()

            Mid(strVector, 10, 1) = "1"
            strVersion = "UPDATE AnvVersion SET AnvVersion_Vector = " & PreparaStr(strVector)
            Actualiza_BDAnv()
        End If

        Leer_TablaVersion() 'Lee la tabla de versiones
        If Mid(strVector, 11, 1) = "0" Then '13-12-2013
            ' Step 11 creates only the AnvOr9 table, with no key and no view.
            strVersion = "CREATE TABLE AnvOr9 (AnvOr9_Cta char(6), AnvOr9_Hor char(4), AnvOr9_Plu char(5), AnvOr9_Noc char(8), AnvOr9_Imp decimal (18,2), AnvOr9_Mea char(4), AnvOr9_Meo char(4), AnvOr9_Ptr char(5), AnvOr9_Rcd char(5), AnvOr9_Loc char(1), AnvOr9_Cua char(5))"
            Actualiza_BDAnv()
            Mid(strVector, 11, 1) = "1"
            strVersion = "UPDATE AnvVersion SET AnvVersion_Vector = " & PreparaStr(strVector)
            Actualiza_BDAnv()
        End If

        Leer_TablaVersion() 'Lee la tabla de versiones
        If Mid(strVector, 12, 1) = "0" Then '27-05-2014
            ' Step 12 makes seven Actualizar_AnvTit2 calls. Each call uses whatever the three
            ' shared fields hold at that moment, so within each block the three assignments must
            ' come before the call.
            strRep = "01"
            strNom = "# Días de venta"
            strNomL = "Días de venta registrados"

            Actualizar_AnvTit2()

            strRep = "02"
            strNom = "$ Ventas netas"
            strNomL = "Importe de ventas netas (incluye cortesías)"

            Actualizar_AnvTit2()

            strRep = "04"
            strNom = "$ Vta Neta c/iva"
            ' The long name for report 04 carries trailing spaces, and they are passed as written.
            strNomL = "Importe de ventas netas con iva                             "

            Actualizar_AnvTit2()

            strRep = "16"
            strNom = "# Plus x día"
            strNomL = "Número de plus vendidos por día"

            Actualizar_AnvTit2()

            strRep = "19"
            strNom = "# Cuentas x día"
            strNomL = "Número de cuentas atendidas por día"

            Actualizar_AnvTit2()

            strRep = "22"
            strNom = "# Notas x día"
            strNomL = "Número de notas atendidas por día"

            Actualizar_AnvTit2()

            strRep = "25"
            strNom = "# Clientes x día"
            strNomL = "Número de clientes por día"

            Actualizar_AnvTit2()

            Mid(strVector, 12, 1) = "1"
            strVersion = "UPDATE AnvVersion SET AnvVersion_Vector = " & PreparaStr(strVector)
            Actualiza_BDAnv()
        End If

        Leer_TablaVersion() 'Lee la tabla de versiones
        If Mid(strVector, 13, 1) = "0" Then '27-02-2015

            ' Step 13 drops vwM12 before recreating it, since CREATE VIEW cannot replace an
            ' existing view.
            strVersion = "DROP VIEW vwM12"
            Actualiza_BDAnv()

            ' vwM12 groups vwAnvVtaPlu by PLU and month, and the HAVING clause keeps only month
            ' 12. For example, two December rows for one PLU with aplVen 10 and 15 give one row
            ' with aMes12 = 12 and aImp12 = 25. Tax, total and units are summed the same way.
            strVersion = "CREATE VIEW vwM12 AS SELECT aplPlu AS aPlu12, MONTH(aplFec) AS aMes12, SUM(aplVen) AS aImp12, SUM(aplIva) AS aIva12, " _
            & "SUM(aplTot) AS aTot12, SUM(aplUni) AS aCan12 FROM vwAnvVtaPlu GROUP BY aplPlu, MONTH(aplFec) HAVING (MONTH(aplFec) = 12)"
            Actualiza_BDAnv()
            Mid(strVector, 13, 1) = "1"
            strVersion = "UPDATE AnvVersion SET AnvVersion_Vector = " & PreparaStr(strVector)
            Actualiza_BDAnv()



        End If

        Leer_TablaVersion()

        ' From here on, each step also requires bolError to be False after its own read. When a
        ' read fails, that step is skipped on this run and its flag stays unset.
        If bolError = False Then
            ' Steps 14 to 17 test <> "1". A stored vector too short to reach the position reads as a
            ' blank, so these steps still run, unlike steps 2 to 13.
            If Mid(strVector, 14, 1) <> "1" Then '04-06-2015

                ' Step 14 creates AnvPos and AnvLocPos, neither with a primary key, each followed
                ' by a view that renames its columns.
                strVersion = "CREATE TABLE AnvPos (AnvPos_Cve char(2), AnvPos_Des char(80), AnvPos_Loc char(1), AnvPos_LocDes char(80))"
                Actualiza_BDAnv()

                strVersion = "CREATE VIEW vwPos AS SELECT AnvPos_Cve AS aCve, AnvPos_Des AS aDes, AnvPos_Loc AS aLoc, AnvPos_LocDes AS aLocDes FROM AnvPos"
                Actualiza_BDAnv()

                strVersion = "CREATE TABLE AnvLocPos (AnvLocPos_Cve char(1), AnvLocPos_Des char(80))"
                Actualiza_BDAnv()

                strVersion = "CREATE VIEW vwLocPos AS SELECT AnvLocPos_Cve AS aCve, AnvLocPos_Des AS aDes FROM AnvLocPos"
                Actualiza_BDAnv()

                Mid(strVector, 14, 1) = "1"
                strVersion = "UPDATE AnvVersion SET AnvVersion_Vector = " & PreparaStr(strVector)
                Actualiza_BDAnv()
            End If
        End If

        Leer_TablaVersion()
        If bolError = False Then
            If Mid(strVector, 15, 1) <> "1" Then '17-09-2016

                ' AnvMoc and vwMoc are created before Alta_Motivos is called. The vwVod definition
                ' below also joins AnvMoc, so the table must exist before that view.
                strVersion = "CREATE TABLE AnvMoc (AnvMoc_Cve char(1) NOT NULL, AnvMoc_Des char(30), PRIMARY KEY (AnvMoc_Cve))"
                Actualiza_BDAnv()
                strVersion = "CREATE VIEW vwMoc AS SELECT AnvMoc_Cve AS aCve, AnvMoc_Des AS aDes FROM AnvMoc"
                Actualiza_BDAnv()
                Alta_Motivos()

                ' AnvVod stores quantity and amount as decimal(18,4), with four decimal places
                ' rather than the two used by the older tables.
                strVersion = "CREATE TABLE AnvVod (AnvVod_Plu char(5), AnvVod_Hor char(4), AnvVod_Fec datetime, AnvVod_Pos char(2), AnvVod_Cta char(6), AnvVod_Not char(1), AnvVod_Qty char(1), AnvVod_Noc char(12), AnvVod_Can decimal(18, 4), AnvVod_Imp decimal(18, 4), AnvVod_Mea char(4), AnvVod_Meo char(4), AnvVod_Loc char(1), AnvVod_Ger char(4), AnvVod_Moc char(1))"
                Actualiza_BDAnv()


                ' The LEFT OUTER JOIN keeps every AnvVod row. AnvMoc_Cve is the primary key, so
                ' each row matches at most once, and aDesMoc is NULL when the reason code is not
                ' in AnvMoc. aNomMea, aNomMeo and aNomGte are the constant '-'.
                strVersion = "CREATE VIEW vwVod AS SELECT AnvVod.AnvVod_Plu AS aPlu, AnvVod.AnvVod_Hor AS aHor, AnvVod.AnvVod_Fec AS aFec, AnvVod.AnvVod_Pos AS aPos, AnvVod.AnvVod_Cta AS aCta, AnvVod.AnvVod_Not AS aNot, " _
                        & "AnvVod.AnvVod_Qty AS aQty, AnvVod.AnvVod_Noc AS aNoc, AnvVod.AnvVod_Can AS aCan, AnvVod.AnvVod_Imp AS aImp, AnvVod.AnvVod_Mea AS aMea, '-' AS aNomMea, AnvVod.AnvVod_Meo AS aMeo, '-' AS aNomMeo, AnvVod.AnvVod_Loc AS aLoc, " _
                        & "AnvVod.AnvVod_Ger AS aGer, '-' AS aNomGte, AnvVod.AnvVod_Moc AS aMoc, AnvMoc.AnvMoc_Des AS aDesMoc FROM   AnvVod LEFT OUTER JOIN AnvMoc ON AnvVod.AnvVod_Moc = AnvMoc.AnvMoc_Cve"
                Actualiza_BDAnv()


                Mid(strVector, 15, 1) = "1"
                strVersion = "UPDATE AnvVersion SET AnvVersion_Vector = " & PreparaStr(strVector)
                Actualiza_BDAnv()

            End If
        End If
        Leer_TablaVersion()
        If bolError = False Then
            If Mid(strVector, 16, 1) <> "1" Then '20-11-2016

                ' Step 16 drops vwVod through Actualiza_BDAnv_ne instead of Actualiza_BDAnv. It
                ' then recreates the view with the same definition text that step 15 used.
                strVersion = "DROP VIEW vwVod"
                Actualiza_BDAnv_ne()

                strVersion = "CREATE VIEW vwVod AS SELECT AnvVod.AnvVod_Plu AS aPlu, AnvVod.AnvVod_Hor AS aHor, AnvVod.AnvVod_Fec AS aFec, AnvVod.AnvVod_Pos AS aPos, AnvVod.AnvVod_Cta AS aCta, AnvVod.AnvVod_Not AS aNot, " _
                        & "AnvVod.AnvVod_Qty AS aQty, AnvVod.AnvVod_Noc AS aNoc, AnvVod.AnvVod_Can AS aCan, AnvVod.AnvVod_Imp AS aImp, AnvVod.AnvVod_Mea AS aMea, '-' AS aNomMea, AnvVod.AnvVod_Meo AS aMeo, '-' AS aNomMeo, AnvVod.AnvVod_Loc AS aLoc, " _
                        & "AnvVod.AnvVod_Ger AS aGer, '-' AS aNomGte, AnvVod.AnvVod_Moc AS aMoc, AnvMoc.AnvMoc_Des AS aDesMoc FROM   AnvVod LEFT OUTER JOIN AnvMoc ON AnvVod.AnvVod_Moc = AnvMoc.AnvMoc_Cve"
                Actualiza_BDAnv()

                Mid(strVector, 16, 1) = "1"
                strVersion = "UPDATE AnvVersion SET AnvVersion_Vector = " & PreparaStr(strVector)
                Actualiza_BDAnv()

            End If
        End If

        Leer_TablaVersion()
        If bolError = False Then
            If Mid(strVector, 17, 1) <> "1" Then '28-11-2016

                ' AnvVcr has the same fifteen columns and types as AnvVod, with AnvVcr instead of
                ' AnvVod in each name.
                strVersion = "CREATE TABLE AnvVcr (AnvVcr_Plu char(5), AnvVcr_Hor char(4), AnvVcr_Fec datetime, AnvVcr_Pos char(2), AnvVcr_Cta char(6), AnvVcr_Not char(1), AnvVcr_Qty char(1), AnvVcr_Noc char(12), AnvVcr_Can decimal (18,4), AnvVcr_Imp decimal (18,4), AnvVcr_Mea char(4), AnvVcr_Meo char(4), AnvVcr_Loc char(1), AnvVcr_Ger char(4), AnvVcr_Moc char(1))"
                Actualiza_BDAnv()

                ' vwVcr left-joins AnvPlu by PLU for aNomPlu, AnvMro by AnvVcr_Ger = AnvMro_Num
                ' for aNol, and AnvMoc for aDesMoc. Each AnvVcr row is kept, with NULL in any
                ' column whose lookup finds no row.
                strVersion = "CREATE VIEW vwVcr AS SELECT AnvVcr.AnvVcr_Plu AS aPlu, AnvPlu.AnvPlu_Nom AS aNomPlu, AnvVcr.AnvVcr_Hor AS aHor, AnvVcr.AnvVcr_Fec AS aFec, AnvVcr.AnvVcr_Pos AS aPos, AnvVcr.AnvVcr_Cta AS aCta, AnvVcr.AnvVcr_Not AS aNot, AnvVcr.AnvVcr_Qty AS aQty, AnvVcr.AnvVcr_Noc AS aNoc, AnvVcr.AnvVcr_Can AS aCan, AnvVcr.AnvVcr_Imp AS aImp, AnvVcr.AnvVcr_Mea AS aMea, '-' AS aNomMea, AnvVcr.AnvVcr_Meo AS aMeo, '-' AS aNomMeo, AnvVcr.AnvVcr_Loc AS aLoc, AnvVcr.AnvVcr_Ger AS aGer, '-' AS aNomGte, AnvMro.AnvMro_Nol AS aNol, AnvVcr.AnvVcr_Moc AS aMoc, AnvMoc.AnvMoc_Des AS aDesMoc FROM AnvVcr LEFT OUTER JOIN AnvPlu ON AnvVcr.AnvVcr_Plu = AnvPlu.AnvPlu_Plu LEFT OUTER JOIN AnvMro ON AnvVcr.AnvVcr_Ger = AnvMro.AnvMro_Num LEFT OUTER JOIN AnvMoc ON AnvVcr.AnvVcr_Moc = AnvMoc.AnvMoc_Cve"
                Actualiza_BDAnv()

                ' Position 17 is the last flag this routine sets. After this step, control falls
                ' through to Validar_Version.
                Mid(strVector, 17, 1) = "1"
                strVersion = "UPDATE AnvVersion SET AnvVersion_Vector = " & PreparaStr(strVector)
                Actualiza_BDAnv()

            End If
        End If
        'fin de actualizaciones

        Validar_Version()

    End Sub


End Class
