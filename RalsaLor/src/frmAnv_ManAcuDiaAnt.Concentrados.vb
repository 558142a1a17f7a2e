' Builds a series of report rows, each named by a two-digit code in strRep and held as twelve
' monthly values in decVecVta until Graba_Registro is called for it. Queried rows build a SUM or
' COUNT statement in strAnv for each month and run Suma_Concentrados. Derived rows compute sums,
' ratios, averages or differences from arrays filled by earlier rows. intLoc picks the total
' tables (AnvTipTot, AnvVtaTot) when it is 0, or the location tables filtered by strLoc otherwise,
' with strRepLoc joining the row code and location. Derived rows read arrays filled earlier, and
' several reuse decVecVta as the row before them left it, so the order of the sections is part of
' the logic.
Partial Public Class frmAnv_ManAcuDiaAnt
    Inherits System.Windows.Forms.Form

#Region "FINALIZADAS LOS TOTALES 2005"

    ''' <summary>
    ''' Every query section branches on intLoc and strLoc, so both must be set before this runs.
    ''' Arrays such as decVSub, decVIva, decVTot and decVDia are filled by early rows and divided
    ''' into by later ones. A section moved ahead of the one that fills its inputs reads whatever
    ''' those arrays held before.
    ''' </summary>
    Private Sub Grabar_Concentrados()

        ' Iniciar_Vvta is called once for the whole run, while Iniciar_VecVta is called at the
        ' start of each queried row.
        Iniciar_Vvta()
        ' The progress bar steps once per row section, apart from row 52, so adding or removing a
        ' section changes the number of steps taken.
        PBar1.PerformStep()
        ' Row 34 is the first of three rows split by type letter (A, B, O); its monthly values are
        ' also cached in decVAli for the percentage in row 45.
        strRep = "34"
        '*** VENTAS EN PESOS, TIPO A
        Iniciar_VecVta()
        ' intMes indexes every monthly array from 1 to 12; Loop Until tests after the body, so
        ' month 12 is processed and the loop ends when intMes reaches 13.
        intMes = 1
        Do
            ' With intLoc = 0 there is no location filter; any other value restricts the query to
            ' strLoc.
            If intLoc = 0 Then
                ' The WHERE clause filters on Month() alone, so records from every year held for
                ' that month fall into the same sum.
                strAnv = "SELECT SUM(AnvTipTot_Venta) FROM AnvTipTot WHERE Month(AnvTipTot_Fecha) = " & PreparaStr(intMes) & " AND AnvTipTot_Tipo = " & PreparaStr("A")
            Else
                ' strRepLoc is rebuilt only in the location branch, so with intLoc = 0 it keeps
                ' the value it already held.
                strRepLoc = strRep & strLoc
                ' The month, type letter and location each pass through PreparaStr before being
                ' joined into the SQL text.
                strAnv = "SELECT SUM(AnvTipLoc_Venta) FROM AnvTipLoc WHERE Month(AnvTipLoc_Fecha) = " & PreparaStr(intMes) & " AND AnvTipLoc_Tipo = " & PreparaStr("A") & " AND AnvTipLoc_Loc = " & PreparaStr(strLoc)
            End If
            ' The month's figure is read from decVecVta(intMes) right after this call.
            Suma_Concentrados()
            ' The copy keeps type A sales in decVAli after decVecVta is reused by later rows; if
            ' it throws, that month is cached as 0 and the run goes on.
            Try
                decVAli(intMes) = decVecVta(intMes)
            Catch ex As Exception
                decVAli(intMes) = 0
            End Try
            intMes += 1
        Loop Until intMes > 12
        ' Graba_Registro runs once per row code, after all twelve months are in decVecVta.
        Graba_Registro()

        '*** VENTAS EN PESOS, TIPO B
        PBar1.PerformStep()
        strRep = "35"
        ' Row 35 repeats row 34 for type B and caches into decVBeb for row 46.
        Iniciar_VecVta()
        intMes = 1
        Do
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvTipTot_Venta) FROM AnvTipTot WHERE Month(AnvTipTot_Fecha) = " & PreparaStr(intMes) & " AND AnvTipTot_Tipo = " & PreparaStr("B")
            Else
                strRepLoc = strRep & strLoc
                strAnv = "SELECT SUM(AnvTipLoc_Venta) FROM AnvTipLoc WHERE Month(AnvTipLoc_Fecha) = " & PreparaStr(intMes) & " AND AnvTipLoc_Tipo = " & PreparaStr("B") & " AND AnvTipLoc_Loc = " & PreparaStr(strLoc)
            End If
            Suma_Concentrados()
            Try
                decVBeb(intMes) = decVecVta(intMes)
            Catch ex As Exception
                decVBeb(intMes) = 0
            End Try
            intMes += 1
        Loop Until intMes > 12
        Graba_Registro()

        '*** VENTAS EN PESOS, OTROS TIPOS
        PBar1.PerformStep()
        strRep = "36"
        ' Row 36 uses type letter O and caches into decVOtr for row 47.
        Iniciar_VecVta()
        intMes = 1
        Do
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvTipTot_Venta) FROM AnvTipTot WHERE Month(AnvTipTot_Fecha) = " & PreparaStr(intMes) & " AND AnvTipTot_Tipo = " & PreparaStr("O")
            Else
                strRepLoc = strRep & strLoc
                strAnv = "SELECT SUM(AnvTipLoc_Venta) FROM AnvTipLoc WHERE Month(AnvTipLoc_Fecha) = " & PreparaStr(intMes) & " AND AnvTipLoc_Tipo = " & PreparaStr("O") & " AND AnvTipLoc_Loc = " & PreparaStr(strLoc)
            End If
            Suma_Concentrados()
            Try
                decVOtr(intMes) = decVecVta(intMes)
            Catch ex As Exception
                decVOtr(intMes) = 0
            End Try
            intMes += 1
        Loop Until intMes > 12
        Graba_Registro()

        '*** No DE DIAS LABORADOS
        PBar1.PerformStep()
        strRep = "01"
        ' Row 01 counts rows with a non-null date in each month instead of summing. decVDia
        ' becomes the divisor for the daily averages in rows 05, 16, 19, 22 and 25.
        Iniciar_VecVta()
        intMes = 1
        Do
            If intLoc = 0 Then
                strAnv = "SELECT COUNT(AnvVtaTot_Fecha) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & PreparaStr(intMes)
            Else
                strRepLoc = strRep & strLoc
                strAnv = "SELECT COUNT(AnvVtaLoc_Fecha) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & PreparaStr(intMes) & " AND AnvVtaLoc_Loc = " & PreparaStr(strLoc)
            End If
            Suma_Concentrados()
            Try
                decVDia(intMes) = decVecVta(intMes)
            Catch ex As Exception
                decVDia(intMes) = 0
            End Try
            intMes += 1
        Loop Until intMes > 12
        Graba_Registro()

        '*** VENTA SIN IVA
        PBar1.PerformStep()
        strRep = "02"
        ' Row 02 caches sales without tax in decVSub, which is the base for rows 45 to 47 and one
        ' addend of row 04.
        Iniciar_VecVta()
        intMes = 1
        Do
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvVtaTot_Importe) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & PreparaStr(intMes)
            Else
                strRepLoc = strRep & strLoc
                strAnv = "SELECT SUM(AnvVtaLoc_Importe) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & PreparaStr(intMes) & " AND AnvVtaLoc_Loc = " & PreparaStr(strLoc)
            End If
            Suma_Concentrados()
            Try
                decVSub(intMes) = decVecVta(intMes)
            Catch ex As Exception
                decVSub(intMes) = 0
            End Try
            intMes += 1
        Loop Until intMes > 12
        Graba_Registro()

        '*** IVA
        PBar1.PerformStep()
        strRep = "03"
        ' Row 03 caches tax in decVIva; rows 02 and 03 must both run before row 04 adds them.
        Iniciar_VecVta()
        intMes = 1
        Do
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvVtaTot_Iva) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & PreparaStr(intMes)
            Else
                strRepLoc = strRep & strLoc
                strAnv = "SELECT SUM(AnvVtaLoc_Iva) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & PreparaStr(intMes) & " AND AnvVtaLoc_Loc = " & PreparaStr(strLoc)
            End If
            Suma_Concentrados()
            Try
                decVIva(intMes) = decVecVta(intMes)
            Catch ex As Exception
                decVIva(intMes) = 0
            End Try
            intMes += 1
        Loop Until intMes > 12
        Graba_Registro()

        '*** VENTA CON IVA
        PBar1.PerformStep()
        ' Row 04 runs no query and calls no Suma_Concentrados; every month is built from the two
        ' caches above.
        strRep = "04"
        Iniciar_VecVta()
        intMes = 1
        Do
            ' Here strRepLoc is set on every pass whatever intLoc is, unlike in the query rows.
            strRepLoc = strRep & strLoc
            Try
                ' For example, decVSub 80000 plus decVIva 12800 gives 92800, which is saved for
                ' this row and kept in decVTot. decVTot is the divisor for many later average and
                ' percentage rows.
                decVecVta(intMes) = decVSub(intMes) + decVIva(intMes)
                decVTot(intMes) = decVecVta(intMes)
            Catch ex As Exception
                decVecVta(intMes) = 0
                decVTot(intMes) = 0
            End Try
            intMes += 1
        Loop Until intMes > 12
        Graba_Registro()

        '*** PROMEDIO DE VENTA
        PBar1.PerformStep()
        ' Row 05 is the average sale per worked day. For example, decVTot 92800 over 25 days gives
        ' 3712.
        strRep = "05"
        Iniciar_VecVta()
        strRepLoc = strRep & strLoc
        intMes = 1
        Do
            Try
                ' A month with no worked days is written as 0 instead of being divided.
                If decVDia(intMes) = 0 Then
                    decVecVta(intMes) = 0
                Else
                    decVecVta(intMes) = decVTot(intMes) / decVDia(intMes)
                End If
            Catch ex As Exception
                decVecVta(intMes) = 0
            End Try
            intMes += 1
        Loop Until intMes > 12
        Graba_Registro()

        '*** % VENTAS EN PESOS TIPO A (ABRIL MAYO)
        PBar1.PerformStep()
        ' Rows 45 to 47 divide by decVSub, the amount without tax, and not by decVTot.
        strRep = "45"
        Iniciar_VecVta()
        strRepLoc = strRep & strLoc
        intMes = 1
        Do
            Try
                If decVSub(intMes) = 0 Then
                    decVecVta(intMes) = 0
                Else
                    ' For example, type A sales of 20000 over decVSub 80000 gives 25.
                    decVecVta(intMes) = (decVAli(intMes) / decVSub(intMes)) * 100
                End If
            Catch ex As Exception
                decVecVta(intMes) = 0
            End Try
            intMes += 1
        Loop Until intMes > 12
        Graba_Registro()

        '*** % VENTAS EN PESOS TIPO B (ABRIL MAYO)
        PBar1.PerformStep()
        strRep = "46"
        Iniciar_VecVta()
        strRepLoc = strRep & strLoc
        intMes = 1
        Do
            Try
                If decVSub(intMes) = 0 Then
                    decVecVta(intMes) = 0
                Else
                    decVecVta(intMes) = (decVBeb(intMes) / decVSub(intMes)) * 100
                End If
            Catch ex As Exception
                decVecVta(intMes) = 0
            End Try
            intMes += 1
        Loop Until intMes > 12
        Graba_Registro()

        '*** % VENTAS EN PESOS OTROS TIPOS (ABRIL MAYO)
        PBar1.PerformStep()
        strRep = "47"
        Iniciar_VecVta()
        strRepLoc = strRep & strLoc
        intMes = 1
        Do
            Try
                If decVSub(intMes) = 0 Then
                    decVecVta(intMes) = 0
                Else
                    decVecVta(intMes) = (decVOtr(intMes) / decVSub(intMes)) * 100
                End If
            Catch ex As Exception
                decVecVta(intMes) = 0
            End Try
            intMes += 1
        Loop Until intMes > 12
        Graba_Registro()

        '*** DESCUENTOS EN VENTA (Fin Ventas Febrero 2005 por qué no se toman en cuenta actualmente los sumadores)
        PBar1.PerformStep()
        ' Row 06 copies into no cache array; its sums survive only in decVecVta, which row 07
        ' reads next.
        strRep = "06"
        Iniciar_VecVta()
        intMes = 1
        Do
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvVtaTot_AjustesImporte) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & PreparaStr(intMes)
            Else
                strRepLoc = strRep & strLoc
                strAnv = "SELECT SUM(AnvVtaLoc_AjustesImporte) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & PreparaStr(intMes) & " AND AnvVtaLoc_Loc = " & PreparaStr(strLoc)
            End If
            ' This loop has no copy step, so after Graba_Registro the row 06 values exist nowhere
            ' but decVecVta.
            Suma_Concentrados()
            intMes += 1
        Loop Until intMes > 12
        Graba_Registro()

        '*** PORCENTAJE DE DESCUENTOS EN VENTA (Simple de vtas/imp)
        PBar1.PerformStep()
        ' Row 07 calls no Iniciar_VecVta, because it turns the row 06 values still in decVecVta
        ' into percentages in place. A reset call added here, or a section moved between rows 06
        ' and 07, would leave it dividing the wrong numbers.
        strRep = "07"
        strRepLoc = strRep & strLoc
        intMes = 1
        Do
            If decVTot(intMes) = 0 Then
                decVecVta(intMes) = 0
            Else
                ' For example, 1500 of adjustments over decVTot 92800 gives about 1.62.
                decVecVta(intMes) = (decVecVta(intMes) / decVTot(intMes)) * 100
            End If
            intMes += 1
        Loop Until intMes > 12
        Graba_Registro()

        '*** % DE DESCUENTOS EN VENTA 
        PBar1.PerformStep()
        ' Row 08 sums the adjustment-records column and is saved as queried; row 09 resets
        ' decVecVta before anything else reads it.
        strRep = "08"
        Iniciar_VecVta()
        intMes = 1
        Do
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvVtaTot_AjustesRegistros) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & PreparaStr(intMes)
            Else
                strRepLoc = strRep & strLoc
                strAnv = "SELECT SUM(AnvVtaLoc_AjustesRegistros) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & PreparaStr(intMes) & " AND AnvVtaLoc_Loc = " & PreparaStr(strLoc)
            End If
            Suma_Concentrados()
            intMes += 1
        Loop Until intMes > 12
        Graba_Registro()

        '*** Cancelaciones (Nú de facturas canceladas ó que se hayan cancelado en ese mes)  
        PBar1.PerformStep()
        ' Row 09 caches the cancelled amount in decVCai for rows 11 and 12.
        strRep = "09"
        Iniciar_VecVta()
        intMes = 1
        Do
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvVtaTot_CancImporte) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & PreparaStr(intMes)
            Else
                strRepLoc = strRep & strLoc
                strAnv = "SELECT SUM(AnvVtaLoc_CancImporte) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & PreparaStr(intMes) & " AND AnvVtaLoc_Loc = " & PreparaStr(strLoc)
            End If
            Suma_Concentrados()
            Try
                decVCai(intMes) = decVecVta(intMes)
            Catch ex As Exception
                decVCai(intMes) = 0
            End Try
            intMes += 1
        Loop Until intMes > 12
        Graba_Registro()

        '*** No DE FACTURAS CANCELADAS (Fin Ventas Febrero 2005 por qué no se toman en cuenta actualmente los sumadores?)
        PBar1.PerformStep()
        ' Row 10 caches cancelled units in decVCar, the divisor of row 11.
        strRep = "10"
        Iniciar_VecVta()
        intMes = 1
        Do
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvVtaTot_CancUnidades) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & PreparaStr(intMes)
            Else
                strRepLoc = strRep & strLoc
                strAnv = "SELECT SUM(AnvVtaLoc_CancUnidades) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & PreparaStr(intMes) & " AND AnvVtaLoc_Loc = " & PreparaStr(strLoc)
            End If
            Suma_Concentrados()
            Try
                decVCar(intMes) = decVecVta(intMes)
            Catch ex As Exception
                decVCar(intMes) = 0
            End Try
            intMes += 1
        Loop Until intMes > 12
        Graba_Registro()

        '*** CANCELACIONES PROMEDIO:
        PBar1.PerformStep()
        ' Row 11 overwrites decVecVta from row 10, and those values are still held in decVCar.
        strRep = "11"
        strRepLoc = strRep & strLoc
        intMes = 1
        Do
            If decVCar(intMes) = 0 Then
                decVecVta(intMes) = 0
            Else
                ' Cancelled amount per cancelled unit. For example, 6000 over 4 gives 1500, and a
                ' month with no cancelled units gives 0.
                decVecVta(intMes) = decVCai(intMes) / decVCar(intMes)
            End If
            intMes += 1
        Loop Until intMes > 12
        Graba_Registro()

        '*** % SOLO DE FACTURAS CANCELADAS 
        PBar1.PerformStep()
        strRep = "12"
        strRepLoc = strRep & strLoc
        intMes = 1
        Do
            If decVTot(intMes) = 0 Then
                decVecVta(intMes) = 0
            Else
                ' Cancelled amount as a percentage of decVTot. For example, 6000 over 92800 gives
                ' about 6.47.
                decVecVta(intMes) = (decVCai(intMes) / decVTot(intMes)) * 100
            End If
            intMes += 1
        Loop Until intMes > 12
        Graba_Registro()

        '*** No DE CUENTAS CANCELADAS 
        PBar1.PerformStep()
        ' Row 13 sums the cancelled-records column and is only saved; row 14 resets decVecVta
        ' before anything reads it.
        strRep = "13"
        Iniciar_VecVta()
        intMes = 1
        Do
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvVtaTot_CancRegistros) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & PreparaStr(intMes)
            Else
                strRepLoc = strRep & strLoc
                strAnv = "SELECT SUM(AnvVtaLoc_CancRegistros) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & PreparaStr(intMes) & " AND AnvVtaLoc_Loc = " & PreparaStr(strLoc)
            End If
            Suma_Concentrados()
            intMes += 1
        Loop Until intMes > 12
        Graba_Registro()

        '*** VENTA DE PLATILLOS TOTALES 
        PBar1.PerformStep()
        ' Row 14 caches units in decVPlu as well as leaving them in decVecVta for row 15.
        strRep = "14"
        Iniciar_VecVta()
        intMes = 1
        Do
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvVtaTot_Unidades) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & PreparaStr(intMes)
            Else
                strRepLoc = strRep & strLoc
                strAnv = "SELECT SUM(AnvVtaLoc_Unidades) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & PreparaStr(intMes) & " AND AnvVtaLoc_Loc = " & PreparaStr(strLoc)
            End If
            Suma_Concentrados()
            Try
                decVPlu(intMes) = decVecVta(intMes)
            Catch ex As Exception
                decVPlu(intMes) = 0
            End Try
            intMes += 1
        Loop Until intMes > 12
        Graba_Registro()

        '*** PROMEDIO DE VENTA DE PLATILLOS POR CUENTA
        PBar1.PerformStep()
        ' Row 15 reads the row 14 units straight from decVecVta and overwrites them with averages.
        strRep = "15"
        strRepLoc = strRep & strLoc
        intMes = 1
        Do
            ' The zero test is on the divisor, so a month without units stays at 0.
            If decVecVta(intMes) = 0 Then
                decVecVta(intMes) = 0
            Else
                ' For example, decVTot 92800 over 2320 units gives 40.
                decVecVta(intMes) = decVTot(intMes) / decVecVta(intMes)
            End If
            intMes += 1
        Loop Until intMes > 12
        Graba_Registro()

        '*** PROMEDIO DIARIO DE PLATILLOS
        PBar1.PerformStep()
        ' Row 16 reads decVPlu because row 15 has already replaced decVecVta with averages.
        strRep = "16"
        strRepLoc = strRep & strLoc
        intMes = 1
        Do
            If decVDia(intMes) = 0 Then
                decVecVta(intMes) = 0
            Else
                ' For example, 2320 units over 25 worked days gives 92.8.
                decVecVta(intMes) = decVPlu(intMes) / decVDia(intMes)
            End If
            intMes += 1
        Loop Until intMes > 12
        Graba_Registro()

        '*** VENTA DE PLATILLOS TIPO EN EL TIPO A
        PBar1.PerformStep()
        ' Rows 37 to 39 sum the Plus column for type letters A, B and O; each is saved as queried
        ' and nothing later reads them.
        strRep = "37"
        Iniciar_VecVta()
        intMes = 1
        Do
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvTipTot_Plus) FROM AnvTipTot WHERE Month(AnvTipTot_Fecha) = " & PreparaStr(intMes) & " AND AnvTipTot_Tipo = " & PreparaStr("A")
            Else
                strRepLoc = strRep & strLoc
                strAnv = "SELECT SUM(AnvTipLoc_Plus) FROM AnvTipLoc WHERE Month(AnvTipLoc_Fecha) = " & PreparaStr(intMes) & " AND AnvTipLoc_Tipo = " & PreparaStr("A") & " AND AnvTipLoc_Loc = " & PreparaStr(strLoc)
            End If
            Suma_Concentrados()
            intMes += 1
        Loop Until intMes > 12
        Graba_Registro()

        '*** VENTA DE PLATILLOS TIPO EN EL TIPO B
        PBar1.PerformStep()
        strRep = "38"
        Iniciar_VecVta()
        intMes = 1
        Do
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvTipTot_Plus) FROM AnvTipTot WHERE Month(AnvTipTot_Fecha) = " & PreparaStr(intMes) & " AND AnvTipTot_Tipo = " & PreparaStr("B")
            Else
                strRepLoc = strRep & strLoc
                strAnv = "SELECT SUM(AnvTipLoc_Plus) FROM AnvTipLoc WHERE Month(AnvTipLoc_Fecha) = " & PreparaStr(intMes) & " AND AnvTipLoc_Tipo = " & PreparaStr("B") & " AND AnvTipLoc_Loc = " & PreparaStr(strLoc)
            End If
            Suma_Concentrados()
            intMes += 1
        Loop Until intMes > 12
        Graba_Registro()

        '*** VENTA DE PLATILLOS TIPO EN EL TIPO OTROS
        PBar1.PerformStep()
        strRep = "39"
        Iniciar_VecVta()
        intMes = 1
        Do
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvTipTot_Plus) FROM AnvTipTot WHERE Month(AnvTipTot_Fecha) = " & PreparaStr(intMes) & " AND AnvTipTot_Tipo = " & PreparaStr("O")
            Else
                strRepLoc = strRep & strLoc
                strAnv = "SELECT SUM(AnvTipLoc_Plus) FROM AnvTipLoc WHERE Month(AnvTipLoc_Fecha) = " & PreparaStr(intMes) & " AND AnvTipLoc_Tipo = " & PreparaStr("O") & " AND AnvTipLoc_Loc = " & PreparaStr(strLoc)
            End If
            Suma_Concentrados()
            intMes += 1
        Loop Until intMes > 12
        Graba_Registro()

        '*** ROTACION DE MESAS 
        PBar1.PerformStep()
        ' Row 17 sums the Cuentas column and caches it in decVCta for row 19, while row 18 reads
        ' it from decVecVta.
        strRep = "17"
        Iniciar_VecVta()
        intMes = 1
        Do
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvVtaTot_Cuentas) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & PreparaStr(intMes)
            Else
                strRepLoc = strRep & strLoc
                strAnv = "SELECT SUM(AnvVtaLoc_Cuentas) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & PreparaStr(intMes) & " AND AnvVtaLoc_Loc = " & PreparaStr(strLoc)
            End If
            Suma_Concentrados()
            Try
                decVCta(intMes) = decVecVta(intMes)
            Catch ex As Exception
                decVCta(intMes) = 0
            End Try
            intMes += 1
        Loop Until intMes > 12
        Graba_Registro()

        '*** PROMEDIO DE VENTA DE MESAS POR CUENTA
        PBar1.PerformStep()
        ' Row 18 is decVTot per account, from the row 17 values still in decVecVta.
        strRep = "18"
        strRepLoc = strRep & strLoc
        intMes = 1
        Do
            If decVecVta(intMes) = 0 Then
                decVecVta(intMes) = 0
            Else
                ' Besides the zero test, the division is wrapped so that any exception writes 0
                ' for that month. For example, 92800 over 464 gives 200.
                Try
                    decVecVta(intMes) = decVTot(intMes) / decVecVta(intMes)
                Catch exc As Exception
                    decVecVta(intMes) = 0
                End Try
            End If
            intMes += 1
        Loop Until intMes > 12
        Graba_Registro()

        '*** PROMEDIO DIARIO DE MESAS 
        PBar1.PerformStep()
        ' Row 19 uses decVCta because decVecVta now holds the row 18 averages.
        strRep = "19"
        strRepLoc = strRep & strLoc
        intMes = 1
        Do
            If decVDia(intMes) = 0 Then
                decVecVta(intMes) = 0
            Else
                ' For example, 464 accounts over 25 days gives 18.56.
                decVecVta(intMes) = decVCta(intMes) / decVDia(intMes)
            End If
            intMes += 1
        Loop Until intMes > 12
        Graba_Registro()

        '*** No DE NOTAS
        PBar1.PerformStep()
        ' Row 20 sums notes per month and caches them in decVNot for row 22.
        strRep = "20"
        Iniciar_VecVta()
        intMes = 1
        Do
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvVtaTot_Notas) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & PreparaStr(intMes)
            Else
                strRepLoc = strRep & strLoc
                strAnv = "SELECT SUM(AnvVtaLoc_Notas) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & PreparaStr(intMes) & " AND AnvVtaLoc_Loc = " & PreparaStr(strLoc)
            End If
            Suma_Concentrados()
            Try
                decVNot(intMes) = decVecVta(intMes)
            Catch ex As Exception
                decVNot(intMes) = 0
            End Try
            intMes += 1
        Loop Until intMes > 12
        Graba_Registro()

        '*** INGRESO PROMEDIO POR NOTA
        PBar1.PerformStep()
        ' Row 21 divides decVTot by the row 20 notes still in decVecVta. For example, 92800 over
        ' 580 gives 160.
        strRep = "21"
        strRepLoc = strRep & strLoc
        intMes = 1
        Do
            If decVecVta(intMes) = 0 Then
                decVecVta(intMes) = 0
            Else
                decVecVta(intMes) = decVTot(intMes) / decVecVta(intMes)
            End If
            intMes += 1
        Loop Until intMes > 12
        Graba_Registro()

        '*** PROMEDIO DIARIO DE FACTURAS
        PBar1.PerformStep()
        ' Row 22 reads decVNot because row 21 has replaced decVecVta.
        strRep = "22"
        strRepLoc = strRep & strLoc
        intMes = 1
        Do
            If decVDia(intMes) = 0 Then
                decVecVta(intMes) = 0
            Else
                decVecVta(intMes) = decVNot(intMes) / decVDia(intMes)
            End If
            intMes += 1
        Loop Until intMes > 12
        Graba_Registro()

        '*** No DE PERSONAS
        PBar1.PerformStep()
        ' Row 23 caches the number of people in decVCli for row 25 and leaves them in decVecVta
        ' for row 24.
        strRep = "23"
        Iniciar_VecVta()
        intMes = 1
        Do
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvVtaTot_Personas) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & PreparaStr(intMes)
            Else
                strRepLoc = strRep & strLoc
                strAnv = "SELECT SUM(AnvVtaLoc_Personas) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & PreparaStr(intMes) & " AND AnvVtaLoc_Loc = " & PreparaStr(strLoc)
            End If
            Suma_Concentrados()
            Try
                decVCli(intMes) = decVecVta(intMes)
            Catch ex As Exception
                decVCli(intMes) = 0
            End Try
            intMes += 1
        Loop Until intMes > 12
        Graba_Registro()

        '*** GASTO PROMEDIO POR PERSONA
        PBar1.PerformStep()
        ' Row 24 is decVTot per person. For example, 92800 over 928 people gives 100.
        strRep = "24"
        strRepLoc = strRep & strLoc
        intMes = 1
        Do
            If decVecVta(intMes) = 0 Then
                decVecVta(intMes) = 0
            Else
                decVecVta(intMes) = decVTot(intMes) / decVecVta(intMes)
            End If
            intMes += 1
        Loop Until intMes > 12
        Graba_Registro()

        '*** PROMEDIO DIARIO DE PERSONAS
        PBar1.PerformStep()
        ' Row 25 uses decVCli because row 24 has overwritten decVecVta.
        strRep = "25"
        strRepLoc = strRep & strLoc
        intMes = 1
        Do
            If decVDia(intMes) = 0 Then
                decVecVta(intMes) = 0
            Else
                decVecVta(intMes) = decVCli(intMes) / decVDia(intMes)
            End If
            intMes += 1
        Loop Until intMes > 12
        Graba_Registro()

        '*** PAGOS CON TARJETA DE CREDITO 
        PBar1.PerformStep()
        ' Row 26 caches card payments in decVTar, the divisor of row 33, and leaves them in
        ' decVecVta for row 27.
        strRep = "26"
        Iniciar_VecVta()
        intMes = 1
        Do
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvVtaTot_Tarjetas) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & PreparaStr(intMes)
            Else
                strRepLoc = strRep & strLoc
                strAnv = "SELECT SUM(AnvVtaLoc_Tarjetas) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & PreparaStr(intMes) & " AND AnvVtaLoc_Loc = " & PreparaStr(strLoc)
            End If
            Suma_Concentrados()
            Try
                decVTar(intMes) = decVecVta(intMes)
            Catch ex As Exception
                decVTar(intMes) = 0
            End Try
            intMes += 1
        Loop Until intMes > 12
        Graba_Registro()

        '*** PORCENTAJE DE PAGOS CON TARJETA DE CREDITO
        PBar1.PerformStep()
        ' Row 27 turns the row 26 amounts into a percentage of decVTot in place. For example,
        ' 40000 over 92800 gives about 43.1.
        strRep = "27"
        strRepLoc = strRep & strLoc
        intMes = 1
        Do
            If decVTot(intMes) = 0 Then
                decVecVta(intMes) = 0
            Else
                decVecVta(intMes) = (decVecVta(intMes) / decVTot(intMes)) * 100
            End If
            intMes += 1
        Loop Until intMes > 12
        Graba_Registro()

        '*** TOTAL DE N° DE PAGOS CON TARJETA DE CREDITO 
        PBar1.PerformStep()
        ' Row 41 caches the number of card payments in decVTan, the divisor of row 48.
        strRep = "41"
        Iniciar_VecVta()
        intMes = 1
        Do
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvVtaTot_TarNum) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & PreparaStr(intMes)
            Else
                strRepLoc = strRep & strLoc
                strAnv = "SELECT SUM(AnvVtaLoc_TarNum) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & PreparaStr(intMes) & " AND AnvVtaLoc_Loc = " & PreparaStr(strLoc)
            End If
            Suma_Concentrados()
            Try
                decVTan(intMes) = decVecVta(intMes)
            Catch ex As Exception
                decVTan(intMes) = 0
            End Try
            intMes += 1
        Loop Until intMes > 12
        Graba_Registro()

        '*** PAGOS EN EFECTIVO 
        PBar1.PerformStep()
        strRep = "28"
        Iniciar_VecVta()
        ' decVecEfe is zeroed first and refilled from decVecVta once row 28 has been saved.
        For intI = 1 To 12
            decVecEfe(intI) = 0
        Next
        intMes = 1
        Do
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvVtaTot_Efectivo) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & PreparaStr(intMes)
            Else
                strRepLoc = strRep & strLoc
                strAnv = "SELECT SUM(AnvVtaLoc_Efectivo) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & PreparaStr(intMes) & " AND AnvVtaLoc_Loc = " & PreparaStr(strLoc)
            End If
            Suma_Concentrados()
            intMes += 1
        Loop Until intMes > 12
        Graba_Registro()
        ' The cash amounts are copied out because row 29 turns decVecVta into percentages in
        ' place, and row 52 needs the raw cash.
        For intI = 1 To 12
            decVecEfe(intI) = decVecVta(intI)
        Next

        '*** PORCENTAJE DE PAGOS EN EFECTIVO 
        PBar1.PerformStep()
        ' Row 29 is cash as a percentage of decVTot, taken from the row 28 values still in
        ' decVecVta.
        strRep = "29"
        strRepLoc = strRep & strLoc
        intMes = 1
        Do
            If decVTot(intMes) = 0 Then
                decVecVta(intMes) = 0
            Else
                decVecVta(intMes) = (decVecVta(intMes) / decVTot(intMes)) * 100
            End If
            intMes += 1
        Loop Until intMes > 12
        Graba_Registro()

        '*** TOTAL DE N° DE PAGOS EN EFECTIVO 
        PBar1.PerformStep()
        ' Row 42 sums the number of cash payments and is only saved.
        strRep = "42"
        Iniciar_VecVta()
        intMes = 1
        Do
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvVtaTot_EfeNum) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & PreparaStr(intMes)
            Else
                strRepLoc = strRep & strLoc
                strAnv = "SELECT SUM(AnvVtaLoc_EfeNum) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & PreparaStr(intMes) & " AND AnvVtaLoc_Loc = " & PreparaStr(strLoc)
            End If
            Suma_Concentrados()
            intMes += 1
        Loop Until intMes > 12
        Graba_Registro()

        '*** PAGOS EN OTROS CONCEPTOS PAGOS 
        PBar1.PerformStep()
        ' Row 30 sums other payments; its values stay in decVecVta for row 31.
        strRep = "30"
        Iniciar_VecVta()
        intMes = 1
        Do
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvVtaTot_Otros) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & PreparaStr(intMes)
            Else
                strRepLoc = strRep & strLoc
                strAnv = "SELECT SUM(AnvVtaLoc_Otros) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & PreparaStr(intMes) & " AND AnvVtaLoc_Loc = " & PreparaStr(strLoc)
            End If
            Suma_Concentrados()
            intMes += 1
        Loop Until intMes > 12
        Graba_Registro()

        '*** PORCENTAJE DE PAGOS EN CUALQUIER OTRO CONCEPTO
        PBar1.PerformStep()
        ' Row 31 is other payments as a percentage of decVTot, computed in place.
        strRep = "31"
        strRepLoc = strRep & strLoc
        intMes = 1
        Do
            If decVTot(intMes) = 0 Then
                decVecVta(intMes) = 0
            Else
                decVecVta(intMes) = (decVecVta(intMes) / decVTot(intMes)) * 100
            End If
            intMes += 1
        Loop Until intMes > 12
        Graba_Registro()

        '*** TOTAL DE N° DE PAGOS EN OTROS CONCEPTOS
        PBar1.PerformStep()
        ' Row 43 counts the other payments, as rows 41 and 42 count the card and cash ones.
        strRep = "43"
        Iniciar_VecVta()
        intMes = 1
        Do
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvVtaTot_OtrNum) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & PreparaStr(intMes)
            Else
                strRepLoc = strRep & strLoc
                strAnv = "SELECT SUM(AnvVtaLoc_OtrNum) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & PreparaStr(intMes) & " AND AnvVtaLoc_Loc = " & PreparaStr(strLoc)
            End If
            Suma_Concentrados()
            intMes += 1
        Loop Until intMes > 12
        Graba_Registro()

        '*** PROPINAS MONTOS 
        PBar1.PerformStep()
        ' Row 32 caches tips in decVPro, which rows 52 and 33 read.
        strRep = "32"
        Iniciar_VecVta()
        intMes = 1
        Do
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvVtaTot_Propina) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & PreparaStr(intMes)
            Else
                strRepLoc = strRep & strLoc
                strAnv = "SELECT SUM(AnvVtaLoc_Propina) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & PreparaStr(intMes) & " AND AnvVtaLoc_Loc = " & PreparaStr(strLoc)
            End If
            Suma_Concentrados()
            Try
                decVPro(intMes) = decVecVta(intMes)
            Catch ex As Exception
                decVPro(intMes) = 0
            End Try
            intMes += 1
        Loop Until intMes > 12
        Graba_Registro()

        '*** INGRESOS EN EFECTIVO SIN PROPINAS 
        For intI = 1 To 12
            ' Row 52 is cash minus tips for each month. For example, 80000 in cash and 5000 in
            ' tips gives 75000. It depends on decVecEfe from row 28 and decVPro from row 32. It
            ' does not advance PBar1.
            decVecVta(intI) = decVecEfe(intI) - decVPro(intI)
        Next
        ' Row 52 needs no month loop because the For loop above has already filled all twelve
        ' months.
        strRep = "52"
        strRepLoc = strRep & strLoc
        Graba_Registro()

        '*** PORCENTAJE DE PROPINAS 
        PBar1.PerformStep()
        ' Row 33 fully overwrites the row 52 values in decVecVta.
        strRep = "33"
        strRepLoc = strRep & strLoc
        intMes = 1
        Do
            If decVTar(intMes) = 0 Then
                decVecVta(intMes) = 0
            Else
                ' Tips are divided by card payments, not by the total. For example, 5000 over
                ' 40000 gives 12.5.
                decVecVta(intMes) = (decVPro(intMes) / decVTar(intMes)) * 100
            End If
            intMes += 1
        Loop Until intMes > 12
        Graba_Registro()

        '*** NUMERO DE EMPLEADOS PROPINAS 
        PBar1.PerformStep()
        ' Row 44 sums the ProNum column; its values stay in decVecVta for row 48.
        strRep = "44"
        Iniciar_VecVta()
        intMes = 1
        Do
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvVtaTot_ProNum) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & PreparaStr(intMes)
            Else
                strRepLoc = strRep & strLoc
                strAnv = "SELECT SUM(AnvVtaLoc_ProNum) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & PreparaStr(intMes) & " AND AnvVtaLoc_Loc = " & PreparaStr(strLoc)
            End If
            Suma_Concentrados()
            intMes += 1
        Loop Until intMes > 12
        Graba_Registro()

        '*** PROMEDIO IND EMPL PROPINAS
        PBar1.PerformStep()
        strRep = "48"
        strRepLoc = strRep & strLoc
        intMes = 1
        Do
            If decVTan(intMes) = 0 Then
                decVecVta(intMes) = 0
            Else
                ' Row 44 values over the card-payment count in decVTan, times 100. For example,
                ' 120 over 60 gives 200, and a month with no card payments gives 0.
                decVecVta(intMes) = (decVecVta(intMes) / decVTan(intMes)) * 100
            End If
            intMes += 1
        Loop Until intMes > 12
        Graba_Registro()

        '*** DINERO ABIERTO 
        PBar1.PerformStep()
        ' Row 40 sums the Abierto column and is the last row saved; nothing reads it afterwards.
        strRep = "40"
        Iniciar_VecVta()
        intMes = 1
        Do
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvVtaTot_Abierto) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & PreparaStr(intMes)
            Else
                strRepLoc = strRep & strLoc
                strAnv = "SELECT SUM(AnvVtaLoc_Abierto) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & PreparaStr(intMes) & " AND AnvVtaLoc_Loc = " & PreparaStr(strLoc)
            End If
            Suma_Concentrados()
            intMes += 1
        Loop Until intMes > 12
        Graba_Registro()

    End Sub

#End Region

End Class
