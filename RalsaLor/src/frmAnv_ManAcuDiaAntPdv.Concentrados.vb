' Builds one year of monthly summary rows, one for each report code in strRep, and writes each
' with Graba_Registro. Query sections set strAnv to a SUM or COUNT for month intMes. They read the
' all-location tables when intLoc = 0 and the per-location tables filtered by strLoc otherwise,
' then call Suma_Concentrados once per month, January to December. Derived sections compute ratios
' from arrays filled by earlier sections. Code 04 needs decVSub and decVIva, percentage-of-total
' rows need decVTot, and per-day rows need decVDia. Several sections skip Iniciar_VecVta and
' divide whatever the section just above left in decVecVta, so reordering or splitting sections
' changes what they read.
Partial Public Class frmAnv_ManAcuDiaAntPdv
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs every section in a fixed order. Each section ends with Graba_Registro while strRep
    ''' holds its code and decVecVta(1..12) holds its monthly figures, and PBar1 advances once per
    ''' section. Codes 32 and 52 share one step, and code 40 takes none.
    ''' </summary>
    Private Sub Grabar_Concentrados()
        ' Runs once, before any section starts.
        Iniciar_Vvta()
        ' ProgressBar.PerformStep advances PBar1 by its Step value.
        PBar1.PerformStep()

        'Empezar Total por Tipo
        strRep = "34"
        ' Code 34 queries rows of type A. Its monthly figures are also kept in decVAli, which code
        ' 45 later divides by decVSub.
        Iniciar_VecVta() 'Venta Anterior por Dia
        ' intMes is both the month number in the SQL filter and the array index, so every array
        ' here is read and written only at indexes 1 to 12.
        intMes = 1 'Enero
        ' Do ... Loop While tests after the body, so starting at 1 and stopping past 12 gives
        ' exactly twelve passes, one per month.
        Do
            ' intLoc = 0 selects the all-location table AnvTipTot. Any other value selects
            ' AnvTipLoc and adds a filter on strLoc.
            If intLoc = 0 Then
                ' The filter compares only the month number, so rows from every year in the table
                ' that fall in this month are summed together. No year condition appears in the
                ' text.
                strAnv = "SELECT SUM(AnvTipTot_Venta) FROM AnvTipTot WHERE Month(AnvTipTot_Fecha) = " & _
                         PreparaStr(intMes) & " AND AnvTipTot_Tipo = " & PreparaStr("A")
            Else
                ' strRepLoc is the section code followed by the location text, for example "34"
                ' followed by strLoc.
                strRepLoc = strRep & strLoc
                ' Same query as the all-location branch, restricted to AnvTipLoc_Loc equal to
                ' strLoc.
                strAnv = "SELECT SUM(AnvTipLoc_Venta) FROM AnvTipLoc WHERE Month(AnvTipLoc_Fecha) = " & _
                         PreparaStr(intMes) & " AND AnvTipLoc_Tipo = " & PreparaStr("A") & " AND AnvTipLoc_Loc = " & _
                         PreparaStr(strLoc)
            End If
            ' Called after strAnv is set for this month. The copy that follows reads decVecVta at
            ' the same month index right after this call.
            Suma_Concentrados()
            Try
                ' Keeps the type A figure for code 45. If the copy throws, the month is stored as
                ' 0, so code 45 shows 0 for that month instead of stopping the run.
                decVAli(intMes) = decVecVta(intMes)
            Catch ex As Exception
                decVAli(intMes) = 0
            End Try
            intMes = intMes + 1
        Loop While intMes <= 12
        ' Written only after all twelve months are filled.
        Graba_Registro()
        PBar1.PerformStep()
        '-----------------------------------------------------------------------------------------------------------
        strRep = "35"
        ' Code 35 repeats code 34 for type B, keeping the result in decVBeb for code 46.
        Iniciar_VecVta() 'Venta Anterior por Dia
        intMes = 1 'Enero
        Do
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvTipTot_Venta) FROM AnvTipTot WHERE Month(AnvTipTot_Fecha) = " & _
                         PreparaStr(intMes) & " AND AnvTipTot_Tipo = " & PreparaStr("B")
            Else
                strRepLoc = strRep & strLoc
                strAnv = "SELECT SUM(AnvTipLoc_Venta) FROM AnvTipLoc WHERE Month(AnvTipLoc_Fecha) = " & _
                         PreparaStr(intMes) & " AND AnvTipLoc_Tipo = " & PreparaStr("B") & " AND AnvTipLoc_Loc = " & _
                         PreparaStr(strLoc)
            End If
            Suma_Concentrados()
            Try
                ' Any exception in the copy leaves 0 for this month in decVBeb.
                decVBeb(intMes) = decVecVta(intMes)
            Catch ex As Exception
                decVBeb(intMes) = 0
            End Try
            intMes = intMes + 1
        Loop While intMes <= 12
        Graba_Registro()
        PBar1.PerformStep()
        '-----------------------------------------------------------------------------------------------------------
        strRep = "36"
        ' Code 36 repeats the pattern for type O, keeping the result in decVOtr for code 47.
        Iniciar_VecVta() 'Venta Anterior por Dia
        intMes = 1 'Enero
        Do
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvTipTot_Venta) FROM AnvTipTot WHERE Month(AnvTipTot_Fecha) = " & _
                         PreparaStr(intMes) & " AND AnvTipTot_Tipo = " & PreparaStr("O")
            Else
                strRepLoc = strRep & strLoc
                strAnv = "SELECT SUM(AnvTipLoc_Venta) FROM AnvTipLoc WHERE Month(AnvTipLoc_Fecha) = " & _
                         PreparaStr(intMes) & " AND AnvTipLoc_Tipo = " & PreparaStr("O") & " AND AnvTipLoc_Loc = " & _
                         PreparaStr(strLoc)
            End If
            Suma_Concentrados()
            Try
                ' Any exception in the copy leaves 0 for this month in decVOtr.
                decVOtr(intMes) = decVecVta(intMes)
            Catch ex As Exception
                decVOtr(intMes) = 0
            End Try
            intMes = intMes + 1
        Loop While intMes <= 12
        Graba_Registro()
        PBar1.PerformStep()
        '-----------------------------------------------------------------------------------------------------------
        strRep = "01"
        ' Code 01 counts rows rather than summing a column. decVDia becomes the divisor for the
        ' per-day figures in codes 05, 16, 19, 22 and 25.
        Iniciar_VecVta() 'DíasActivo
        intMes = 1 'Enero
        Do
            If intLoc = 0 Then
                ' COUNT of the date column gives the number of rows whose date falls in the month,
                ' for example 29 rows gives 29.
                strAnv = "SELECT COUNT(AnvVtaTot_Fecha) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & _
                         PreparaStr(intMes)
            Else
                strRepLoc = strRep & strLoc
                strAnv = "SELECT COUNT(AnvVtaLoc_Fecha) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & _
                         PreparaStr(intMes) & " AND AnvVtaLoc_Loc = " & PreparaStr(strLoc)
            End If
            Suma_Concentrados()
            Try
                ' A month with no rows gives 0 here, and every per-day division later checks
                ' decVDia for 0 and writes 0 instead of dividing.
                decVDia(intMes) = decVecVta(intMes)
            Catch ex As Exception
                decVDia(intMes) = 0
            End Try
            intMes = intMes + 1
        Loop While intMes <= 12
        Graba_Registro()
        PBar1.PerformStep()
        '-----------------------------------------------------------------------------------------------------------
        strRep = "02"
        ' Code 02 sums Importe into decVSub. Code 04 adds it to IVA, and codes 45 to 47 use it as
        ' the base of their percentages.
        Iniciar_VecVta() 'Subtotal
        intMes = 1 'Enero
        Do
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvVtaTot_Importe) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & _
                         PreparaStr(intMes)
            Else
                strRepLoc = strRep & strLoc
                strAnv = "SELECT SUM(AnvVtaLoc_Importe) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & _
                         PreparaStr(intMes) & " AND AnvVtaLoc_Loc = " & PreparaStr(strLoc)
            End If
            Suma_Concentrados()
            Try
                ' decVSub must be filled before code 04 and codes 45 to 47 run, which the section
                ' order guarantees.
                decVSub(intMes) = decVecVta(intMes)
            Catch ex As Exception
                decVSub(intMes) = 0
            End Try
            intMes = intMes + 1
        Loop While intMes <= 12
        Graba_Registro()
        PBar1.PerformStep()
        '-----------------------------------------------------------------------------------------------------------
        strRep = "03"
        ' Code 03 sums the Iva column into decVIva, used only by code 04.
        Iniciar_VecVta() 'Iva
        intMes = 1 'Enero
        Do
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvVtaTot_Iva) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & _
                         PreparaStr(intMes)
            Else
                strRepLoc = strRep & strLoc
                strAnv = "SELECT SUM(AnvVtaLoc_Iva) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & _
                         PreparaStr(intMes) & " AND AnvVtaLoc_Loc = " & PreparaStr(strLoc)
            End If
            Suma_Concentrados()
            Try
                decVIva(intMes) = decVecVta(intMes)
            Catch ex As Exception
                decVIva(intMes) = 0
            End Try
            intMes = intMes + 1
        Loop While intMes <= 12
        Graba_Registro()
        PBar1.PerformStep()
        '-----------------------------------------------------------------------------------------------------------
        strRep = "04"
        ' Code 04 runs no query. Each month adds decVSub and decVIva and stores the result both in
        ' decVecVta for writing and in decVTot. decVTot is the base for codes 05, 07, 12, 15, 18,
        ' 21, 24, 27, 29 and 31.
        Iniciar_VecVta() 'VentaMenosIva
        intMes = 1 'Enero
        Do
            ' Here strRepLoc is set on every pass, whatever intLoc is, because no query branch
            ' exists in this section.
            strRepLoc = strRep & strLoc
            Try
                ' For example, a subtotal of 10000 and IVA of 1600 give 11600 in both decVecVta
                ' and decVTot.
                decVecVta(intMes) = decVSub(intMes) + decVIva(intMes)
                decVTot(intMes) = decVecVta(intMes)
            Catch ex As Exception
                ' On any exception both arrays get 0 for the month, so later divisions by decVTot
                ' take their zero branch.
                decVecVta(intMes) = 0
                decVTot(intMes) = 0
            End Try
            intMes = intMes + 1
        Loop While intMes <= 12
        Graba_Registro()
        PBar1.PerformStep()
        '-----------------------------------------------------------------------------------------------------------
        strRep = "05"
        ' Code 05 divides decVTot by decVDia per month. For example, 11600 over 29 counted rows
        ' gives 400.
        Iniciar_VecVta() 'VentaPromdio
        strRepLoc = strRep & strLoc
        intMes = 1 'Enero
        Do
            Try
                ' The zero check avoids dividing by zero. The Catch turns any other failure into 0
                ' for that month.
                If decVDia(intMes) = 0 Then
                    decVecVta(intMes) = 0
                Else
                    decVecVta(intMes) = decVTot(intMes) / decVDia(intMes)
                End If
            Catch ex As Exception
                decVecVta(intMes) = 0
            End Try
            intMes = intMes + 1
        Loop While intMes <= 12
        Graba_Registro()
        PBar1.PerformStep()
        '-----------------------------------------------------------------------------------------------------------
        strRep = "45"
        ' Code 45 expresses the type A amount as a percentage of decVSub. For example, 6000 over
        ' 10000 gives 60.
        Iniciar_VecVta() '%RAli
        strRepLoc = strRep & strLoc
        intMes = 1 'Enero
        Do
            Try
                ' With no subtotal, the percentage is written as 0.
                If decVSub(intMes) = 0 Then
                    decVecVta(intMes) = 0
                Else
                    decVecVta(intMes) = (decVAli(intMes) / decVSub(intMes)) * 100
                End If
            Catch ex As Exception
                decVecVta(intMes) = 0
            End Try
            intMes = intMes + 1
        Loop While intMes <= 12
        Graba_Registro()
        PBar1.PerformStep()
        '-----------------------------------------------------------------------------------------------------------
        strRep = "46"
        ' Code 46 does the same with decVBeb. For example, 3000 over 10000 gives 30.
        Iniciar_VecVta() '%RBeb
        strRepLoc = strRep & strLoc
        intMes = 1 'Enero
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
            intMes = intMes + 1
        Loop While intMes <= 12
        Graba_Registro()
        PBar1.PerformStep()
        '-----------------------------------------------------------------------------------------------------------
        strRep = "47"
        ' Code 47 does the same with decVOtr. For example, 1000 over 10000 gives 10.
        Iniciar_VecVta() '%ROtr
        strRepLoc = strRep & strLoc
        intMes = 1 'Enero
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
            intMes = intMes + 1
        Loop While intMes <= 12
        Graba_Registro()
        PBar1.PerformStep()
        '-----------------------------------------------------------------------------------------------------------
        strRep = "06"
        ' Code 06 sums AjustesImporte. The result is not copied to another array, so it lives only
        ' in decVecVta until code 07 rewrites it.
        Iniciar_VecVta() 'VentasConc
        intMes = 1 'Enero
        Do
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvVtaTot_AjustesImporte) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & _
                          PreparaStr(intMes)
            Else
                strRepLoc = strRep & strLoc
                strAnv = "SELECT SUM(AnvVtaLoc_AjustesImporte) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & _
                         PreparaStr(intMes) & " AND AnvVtaLoc_Loc = " & PreparaStr(strLoc)
            End If
            Suma_Concentrados()
            intMes = intMes + 1
        Loop While intMes <= 12
        Graba_Registro()
        PBar1.PerformStep()
        '-----------------------------------------------------------------------------------------------------------
        strRep = "07"
        ' Code 07 skips Iniciar_VecVta and turns the code 06 amounts still in decVecVta into a
        ' percentage of decVTot in place. For example, 580 over 11600 gives 5.
        strRepLoc = strRep & strLoc
        intMes = 1 'Enero
        Do
            ' A zero decVTot gives 0. There is no Try in this loop, so any other exception leaves
            ' Grabar_Concentrados.
            If decVTot(intMes) = 0 Then
                decVecVta(intMes) = 0
            Else
                decVecVta(intMes) = (decVecVta(intMes) / decVTot(intMes)) * 100
            End If
            intMes = intMes + 1
        Loop While intMes <= 12
        Graba_Registro()
        PBar1.PerformStep()
        '-----------------------------------------------------------------------------------------------------------
        strRep = "08"
        ' Code 08 sums AjustesRegistros and writes the sums unchanged.
        Iniciar_VecVta() 'RegAjustes
        intMes = 1 'Enero
        Do
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvVtaTot_AjustesRegistros) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & _
                         PreparaStr(intMes)
            Else
                strRepLoc = strRep & strLoc
                strAnv = "SELECT SUM(AnvVtaLoc_AjustesRegistros) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & _
                          PreparaStr(intMes) & " AND AnvVtaLoc_Loc = " & PreparaStr(strLoc)
            End If
            Suma_Concentrados()
            intMes = intMes + 1
        Loop While intMes <= 12
        Graba_Registro()
        PBar1.PerformStep()
        '-----------------------------------------------------------------------------------------------------------
        strRep = "09"
        ' Code 09 sums CancImporte into decVCai, the numerator of codes 11 and 12.
        Iniciar_VecVta() 'CancImporte
        intMes = 1 'Enero
        Do
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvVtaTot_CancImporte) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & _
                         PreparaStr(intMes)
            Else
                strRepLoc = strRep & strLoc
                strAnv = "SELECT SUM(AnvVtaLoc_CancImporte) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & _
                         PreparaStr(intMes) & " AND AnvVtaLoc_Loc = " & PreparaStr(strLoc)
            End If
            Suma_Concentrados()
            Try
                decVCai(intMes) = decVecVta(intMes)
            Catch ex As Exception
                decVCai(intMes) = 0
            End Try
            intMes = intMes + 1
        Loop While intMes <= 12
        Graba_Registro()
        PBar1.PerformStep()
        '-----------------------------------------------------------------------------------------------------------
        strRep = "10"
        ' Code 10 sums the CancUnidades column into decVCar, the divisor of code 11.
        Iniciar_VecVta() 'CancRegistros
        intMes = 1 'Enero
        Do
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvVtaTot_CancUnidades) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & _
                         PreparaStr(intMes)
            Else
                strRepLoc = strRep & strLoc
                strAnv = "SELECT SUM(AnvVtaLoc_CancUnidades) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & _
                         PreparaStr(intMes) & " AND AnvVtaLoc_Loc = " & PreparaStr(strLoc)
            End If
            Suma_Concentrados()
            Try
                decVCar(intMes) = decVecVta(intMes)
            Catch ex As Exception
                decVCar(intMes) = 0
            End Try
            intMes = intMes + 1
        Loop While intMes <= 12
        Graba_Registro()
        PBar1.PerformStep()
        '-----------------------------------------------------------------------------------------------------------
        strRep = "11"
        ' Code 11 divides decVCai by decVCar per month. For example, 600 over 12 gives 50.
        strRepLoc = strRep & strLoc
        intMes = 1 'Enero
        Do
            If decVCar(intMes) = 0 Then
                decVecVta(intMes) = 0
            Else
                decVecVta(intMes) = decVCai(intMes) / decVCar(intMes)
            End If
            intMes = intMes + 1
        Loop While intMes <= 12
        Graba_Registro()
        PBar1.PerformStep()
        '-----------------------------------------------------------------------------------------------------------
        strRep = "12"
        ' Code 12 gives decVCai as a percentage of decVTot. For example, 600 over 11600 gives
        ' about 5.17.
        strRepLoc = strRep & strLoc
        intMes = 1 'Enero
        Do
            If decVTot(intMes) = 0 Then
                decVecVta(intMes) = 0
            Else
                decVecVta(intMes) = (decVCai(intMes) / decVTot(intMes)) * 100
            End If
            intMes = intMes + 1
        Loop While intMes <= 12
        Graba_Registro()
        PBar1.PerformStep()
        '-----------------------------------------------------------------------------------------------------------
        strRep = "13"
        ' Code 13 sums the CancRegistros column and writes the sums unchanged.
        Iniciar_VecVta() 'CancajaCanUni
        intMes = 1 'Enero
        Do
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvVtaTot_CancRegistros) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & _
                         PreparaStr(intMes)
            Else
                strRepLoc = strRep & strLoc
                strAnv = "SELECT SUM(AnvVtaLoc_CancRegistros) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & _
                         PreparaStr(intMes) & " AND AnvVtaLoc_Loc = " & PreparaStr(strLoc)
            End If
            Suma_Concentrados()
            intMes = intMes + 1
        Loop While intMes <= 12
        Graba_Registro()
        PBar1.PerformStep()
        '-----------------------------------------------------------------------------------------------------------
        strRep = "14"
        ' Code 14 sums Unidades. The figures stay in decVecVta for code 15 and are also saved in
        ' decVPlu for code 16.
        Iniciar_VecVta() 'SumaRegistros
        intMes = 1 'Enero
        Do
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvVtaTot_Unidades) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & _
                         PreparaStr(intMes)
            Else
                strRepLoc = strRep & strLoc
                strAnv = "SELECT SUM(AnvVtaLoc_Unidades) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & _
                         PreparaStr(intMes) & " AND AnvVtaLoc_Loc = " & PreparaStr(strLoc)
            End If
            Suma_Concentrados()
            Try
                decVPlu(intMes) = decVecVta(intMes)
            Catch ex As Exception
                decVPlu(intMes) = 0
            End Try
            intMes = intMes + 1
        Loop While intMes <= 12
        Graba_Registro()
        PBar1.PerformStep()
        '-----------------------------------------------------------------------------------------------------------
        strRep = "15"
        ' Code 15 reuses the code 14 figures left in decVecVta and replaces each with decVTot
        ' divided by it. For example, 11600 over 290 gives 40.
        strRepLoc = strRep & strLoc
        intMes = 1 'Enero
        Do
            ' A month with 0 is left at 0, which also protects the division below.
            If decVecVta(intMes) = 0 Then
                decVecVta(intMes) = 0
            Else
                decVecVta(intMes) = decVTot(intMes) / decVecVta(intMes)
            End If
            intMes = intMes + 1
        Loop While intMes <= 12
        Graba_Registro()
        PBar1.PerformStep()
        '-----------------------------------------------------------------------------------------------------------
        strRep = "16"
        ' Code 15 has overwritten decVecVta, so code 16 reads the saved decVPlu and divides it by
        ' decVDia. For example, 290 over 29 gives 10.
        strRepLoc = strRep & strLoc
        intMes = 1 'Enero
        Do
            If decVDia(intMes) = 0 Then
                decVecVta(intMes) = 0
            Else
                decVecVta(intMes) = decVPlu(intMes) / decVDia(intMes)
            End If
            intMes = intMes + 1
        Loop While intMes <= 12
        Graba_Registro()
        PBar1.PerformStep()
        '-----------------------------------------------------------------------------------------------------------
        strRep = "37"
        ' Code 37 sums Plus for type A and writes the sums without any derived row.
        Iniciar_VecVta() 'Plus
        intMes = 1 'Enero
        Do
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvTipTot_Plus) FROM AnvTipTot WHERE Month(AnvTipTot_Fecha) = " & _
                         PreparaStr(intMes) & " AND AnvTipTot_Tipo = " & PreparaStr("A")
            Else
                strRepLoc = strRep & strLoc
                strAnv = "SELECT SUM(AnvTipLoc_Plus) FROM AnvTipLoc WHERE Month(AnvTipLoc_Fecha) = " & _
                         PreparaStr(intMes) & " AND AnvTipLoc_Tipo = " & PreparaStr("A") & " AND AnvTipLoc_Loc = " & _
                         PreparaStr(strLoc)
            End If
            Suma_Concentrados()
            intMes = intMes + 1
        Loop While intMes <= 12
        Graba_Registro()
        PBar1.PerformStep()
        '-----------------------------------------------------------------------------------------------------------
        strRep = "38"
        ' Code 38 sums Plus for type B, with the same query shape as code 37.
        Iniciar_VecVta() 'Plus
        intMes = 1 'Enero
        Do
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvTipTot_Plus) FROM AnvTipTot WHERE Month(AnvTipTot_Fecha) = " & _
                         PreparaStr(intMes) & " AND AnvTipTot_Tipo = " & PreparaStr("B")
            Else
                strRepLoc = strRep & strLoc
                strAnv = "SELECT SUM(AnvTipLoc_Plus) FROM AnvTipLoc WHERE Month(AnvTipLoc_Fecha) = " & _
                         PreparaStr(intMes) & " AND AnvTipLoc_Tipo = " & PreparaStr("B") & " AND AnvTipLoc_Loc = " & _
                         PreparaStr(strLoc)
            End If
            Suma_Concentrados()
            intMes = intMes + 1
        Loop While intMes <= 12
        Graba_Registro()
        PBar1.PerformStep()
        '-----------------------------------------------------------------------------------------------------------
        strRep = "39"
        ' Code 39 sums Plus for type O, with the same query shape as code 37.
        Iniciar_VecVta() 'Plus
        intMes = 1 'Enero
        Do
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvTipTot_Plus) FROM AnvTipTot WHERE Month(AnvTipTot_Fecha) = " & _
                         PreparaStr(intMes) & " AND AnvTipTot_Tipo = " & PreparaStr("O")
            Else
                strRepLoc = strRep & strLoc
                strAnv = "SELECT SUM(AnvTipLoc_Plus) FROM AnvTipLoc WHERE Month(AnvTipLoc_Fecha) = " & _
                         PreparaStr(intMes) & " AND AnvTipLoc_Tipo = " & PreparaStr("O") & " AND AnvTipLoc_Loc = " & _
                         PreparaStr(strLoc)
            End If
            Suma_Concentrados()
            intMes = intMes + 1
        Loop While intMes <= 12
        Graba_Registro()
        PBar1.PerformStep()
        '-----------------------------------------------------------------------------------------------------------
        strRep = "17"
        ' Code 17 sums Cuentas. The figures stay in decVecVta for code 18 and are saved in decVCta
        ' for code 19.
        Iniciar_VecVta() 'Cuentas
        intMes = 1 'Enero
        Do
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvVtaTot_Cuentas) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & _
                         PreparaStr(intMes)
            Else
                strRepLoc = strRep & strLoc
                strAnv = "SELECT SUM(AnvVtaLoc_Cuentas) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & _
                         PreparaStr(intMes) & " AND AnvVtaLoc_Loc = " & PreparaStr(strLoc)
            End If
            Suma_Concentrados()
            Try
                decVCta(intMes) = decVecVta(intMes)
            Catch ex As Exception
                decVCta(intMes) = 0
            End Try
            intMes = intMes + 1
        Loop While intMes <= 12
        Graba_Registro()
        PBar1.PerformStep()
        '-----------------------------------------------------------------------------------------------------------
        strRep = "18"
        ' Code 18 divides decVTot by the code 17 figure still in decVecVta. For example, 11600
        ' over 145 gives 80.
        strRepLoc = strRep & strLoc
        intMes = 1 'Enero
        Do
            If decVecVta(intMes) = 0 Then
                decVecVta(intMes) = 0
            Else
                ' Besides the zero check, any exception from the division writes 0 for the month.
                Try
                    decVecVta(intMes) = decVTot(intMes) / decVecVta(intMes)
                Catch ex As Exception
                    decVecVta(intMes) = 0
                End Try
            End If
            intMes = intMes + 1
        Loop While intMes <= 12
        Graba_Registro()
        PBar1.PerformStep()
        '-----------------------------------------------------------------------------------------------------------
        strRep = "19"
        ' Code 19 divides the saved decVCta by decVDia. For example, 145 over 29 gives 5.
        strRepLoc = strRep & strLoc
        intMes = 1 'Enero
        Do
            If decVDia(intMes) = 0 Then
                decVecVta(intMes) = 0
            Else
                decVecVta(intMes) = decVCta(intMes) / decVDia(intMes)
            End If
            intMes = intMes + 1
        Loop While intMes <= 12
        Graba_Registro()
        PBar1.PerformStep()
        '-----------------------------------------------------------------------------------------------------------
        strRep = "20"
        ' Code 20 sums Notas. The figures stay in decVecVta for code 21 and are saved in decVNot
        ' for code 22.
        Iniciar_VecVta() 'Notas
        intMes = 1 'Enero
        Do
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvVtaTot_Notas) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & _
                         PreparaStr(intMes)
            Else
                strRepLoc = strRep & strLoc
                strAnv = "SELECT SUM(AnvVtaLoc_Notas) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & _
                         PreparaStr(intMes) & " AND AnvVtaLoc_Loc = " & PreparaStr(strLoc)
            End If
            Suma_Concentrados()
            Try
                decVNot(intMes) = decVecVta(intMes)
            Catch ex As Exception
                decVNot(intMes) = 0
            End Try
            intMes = intMes + 1
        Loop While intMes <= 12
        Graba_Registro()
        PBar1.PerformStep()
        '-----------------------------------------------------------------------------------------------------------
        strRep = "21"
        ' Code 21 replaces each code 20 figure with decVTot divided by it, following the same
        ' pattern as codes 15 and 18.
        strRepLoc = strRep & strLoc
        intMes = 1 'Enero
        Do
            If decVecVta(intMes) = 0 Then
                decVecVta(intMes) = 0
            Else
                decVecVta(intMes) = decVTot(intMes) / decVecVta(intMes)
            End If
            intMes = intMes + 1
        Loop While intMes <= 12
        Graba_Registro()
        PBar1.PerformStep()
        '-----------------------------------------------------------------------------------------------------------
        strRep = "22"
        ' Code 22 divides decVNot by decVDia, giving a per-day figure.
        strRepLoc = strRep & strLoc
        intMes = 1 'Enero
        Do
            If decVDia(intMes) = 0 Then
                decVecVta(intMes) = 0
            Else
                decVecVta(intMes) = decVNot(intMes) / decVDia(intMes)
            End If
            intMes = intMes + 1
        Loop While intMes <= 12
        Graba_Registro()
        PBar1.PerformStep()
        '-----------------------------------------------------------------------------------------------------------
        strRep = "23"
        ' Code 23 sums Personas. The figures stay in decVecVta for code 24 and are saved in
        ' decVCli for code 25.
        Iniciar_VecVta() 'Clientes
        intMes = 1 'Enero
        Do
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvVtaTot_Personas) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & _
                         PreparaStr(intMes)
            Else
                strRepLoc = strRep & strLoc
                strAnv = "SELECT SUM(AnvVtaLoc_Personas) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & _
                         PreparaStr(intMes) & " AND AnvVtaLoc_Loc = " & PreparaStr(strLoc)
            End If
            Suma_Concentrados()
            Try
                decVCli(intMes) = decVecVta(intMes)
            Catch ex As Exception
                decVCli(intMes) = 0
            End Try
            intMes = intMes + 1
        Loop While intMes <= 12
        Graba_Registro()
        PBar1.PerformStep()
        '-----------------------------------------------------------------------------------------------------------
        strRep = "24"
        ' Code 24 divides decVTot by the code 23 figure. For example, 11600 over 232 gives 50.
        strRepLoc = strRep & strLoc
        intMes = 1 'Enero
        Do
            If decVecVta(intMes) = 0 Then
                decVecVta(intMes) = 0
            Else
                decVecVta(intMes) = decVTot(intMes) / decVecVta(intMes)
            End If
            intMes = intMes + 1
        Loop While intMes <= 12
        Graba_Registro()
        PBar1.PerformStep()
        '-----------------------------------------------------------------------------------------------------------
        strRep = "25"
        ' Code 25 divides decVCli by decVDia. For example, 232 over 29 gives 8.
        strRepLoc = strRep & strLoc
        intMes = 1 'Enero
        Do
            If decVDia(intMes) = 0 Then
                decVecVta(intMes) = 0
            Else
                decVecVta(intMes) = decVCli(intMes) / decVDia(intMes)
            End If
            intMes = intMes + 1
        Loop While intMes <= 12
        Graba_Registro()
        PBar1.PerformStep()
        '-----------------------------------------------------------------------------------------------------------
        strRep = "26"
        ' Code 26 sums Tarjetas into decVTar, used by code 27 in place and by code 33 as a
        ' divisor.
        Iniciar_VecVta() 'Tarjetas
        intMes = 1 'Enero
        Do
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvVtaTot_Tarjetas) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & _
                         PreparaStr(intMes)
            Else
                strRepLoc = strRep & strLoc
                strAnv = "SELECT SUM(AnvVtaLoc_Tarjetas) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & _
                         PreparaStr(intMes) & " AND AnvVtaLoc_Loc = " & PreparaStr(strLoc)
            End If
            Suma_Concentrados()
            Try
                decVTar(intMes) = decVecVta(intMes)
            Catch ex As Exception
                decVTar(intMes) = 0
            End Try
            intMes = intMes + 1
        Loop While intMes <= 12
        Graba_Registro()
        PBar1.PerformStep()
        '-----------------------------------------------------------------------------------------------------------
        strRep = "27"
        ' Code 27 turns the code 26 amounts into a percentage of decVTot in place. For example,
        ' 6000 over 11600 gives about 51.7.
        strRepLoc = strRep & strLoc
        intMes = 1 'Enero
        Do
            If decVTot(intMes) = 0 Then
                decVecVta(intMes) = 0
            Else
                decVecVta(intMes) = (decVecVta(intMes) / decVTot(intMes)) * 100
            End If
            intMes = intMes + 1
        Loop While intMes <= 12
        Graba_Registro()
        PBar1.PerformStep()
        '-----------------------------------------------------------------------------------------------------------
        strRep = "41"
        ' Code 41 sums TarNum into decVTan, the divisor of code 48.
        Iniciar_VecVta() 'INumTar
        intMes = 1 'Enero
        Do
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvVtaTot_TarNum) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & _
                         PreparaStr(intMes)
            Else
                strRepLoc = strRep & strLoc
                strAnv = "SELECT SUM(AnvVtaLoc_TarNum) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & _
                         PreparaStr(intMes) & " AND AnvVtaLoc_Loc = " & PreparaStr(strLoc)
            End If
            Suma_Concentrados()
            Try
                decVTan(intMes) = decVecVta(intMes)
            Catch ex As Exception
                decVTan(intMes) = 0
            End Try
            intMes = intMes + 1
        Loop While intMes <= 12
        Graba_Registro()
        PBar1.PerformStep()
        '-----------------------------------------------------------------------------------------------------------
        strRep = "28"
        ' Code 28 sums Efectivo. decVecEfe is cleared first, so a month that is never copied into
        ' it below stays 0.
        Iniciar_VecVta() 'Efectivo
        For intI = 1 To 12 'Enero
            decVecEfe(intI) = 0
        Next
        intMes = 1 'Enero
        Do
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvVtaTot_Efectivo) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & _
                         PreparaStr(intMes)
            Else
                strRepLoc = strRep & strLoc
                strAnv = "SELECT SUM(AnvVtaLoc_Efectivo) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & _
                         PreparaStr(intMes) & " AND AnvVtaLoc_Loc = " & PreparaStr(strLoc)
            End If
            Suma_Concentrados()
            intMes = intMes + 1
        Loop While intMes <= 12
        Graba_Registro()
        ' Copied after writing and before code 29 overwrites decVecVta with percentages. Code 52
        ' needs these raw amounts.
        For intI = 1 To 12 'Enero
            decVecEfe(intI) = decVecVta(intI)
        Next
        PBar1.PerformStep()
        '-----------------------------------------------------------------------------------------------------------
        strRep = "29"
        ' Code 29 turns the code 28 amounts still in decVecVta into a percentage of decVTot. For
        ' example, 8000 over 11600 gives about 69.
        strRepLoc = strRep & strLoc
        intMes = 1 'Enero
        Do
            If decVTot(intMes) = 0 Then
                decVecVta(intMes) = 0
            Else
                decVecVta(intMes) = (decVecVta(intMes) / decVTot(intMes)) * 100
            End If
            intMes = intMes + 1
        Loop While intMes <= 12
        Graba_Registro()
        PBar1.PerformStep()
        '-----------------------------------------------------------------------------------------------------------
        strRep = "42"
        ' Code 42 sums EfeNum and writes the sums unchanged.
        Iniciar_VecVta() 'INumEfe
        intMes = 1 'Enero
        Do
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvVtaTot_EfeNum) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & _
                         PreparaStr(intMes)
            Else
                strRepLoc = strRep & strLoc
                strAnv = "SELECT SUM(AnvVtaLoc_EfeNum) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & _
                         PreparaStr(intMes) & " AND AnvVtaLoc_Loc = " & PreparaStr(strLoc)
            End If
            Suma_Concentrados()
            intMes = intMes + 1
        Loop While intMes <= 12
        Graba_Registro()
        PBar1.PerformStep()
        '-----------------------------------------------------------------------------------------------------------
        strRep = "30"
        ' Code 30 sums Otros. The figures are left in decVecVta for code 31.
        Iniciar_VecVta() 'Otros
        intMes = 1 'Enero
        Do
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvVtaTot_Otros) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & _
                         PreparaStr(intMes)
            Else
                strRepLoc = strRep & strLoc
                strAnv = "SELECT SUM(AnvVtaLoc_Otros) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & _
                         PreparaStr(intMes) & " AND AnvVtaLoc_Loc = " & PreparaStr(strLoc)
            End If
            Suma_Concentrados()
            intMes = intMes + 1
        Loop While intMes <= 12
        Graba_Registro()
        PBar1.PerformStep()
        '-----------------------------------------------------------------------------------------------------------
        strRep = "31"
        ' Code 31 turns the code 30 amounts into a percentage of decVTot in place, as codes 27 and
        ' 29 do.
        strRepLoc = strRep & strLoc
        intMes = 1 'Enero
        Do
            If decVTot(intMes) = 0 Then
                decVecVta(intMes) = 0
            Else
                decVecVta(intMes) = (decVecVta(intMes) / decVTot(intMes)) * 100
            End If
            intMes = intMes + 1
        Loop While intMes <= 12
        Graba_Registro()
        PBar1.PerformStep()
        '-----------------------------------------------------------------------------------------------------------
        strRep = "43"
        ' Code 43 sums OtrNum and writes the sums unchanged.
        Iniciar_VecVta() 'INumOtr
        intMes = 1 'Enero
        Do
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvVtaTot_OtrNum) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & _
                         PreparaStr(intMes)
            Else
                strRepLoc = strRep & strLoc
                strAnv = "SELECT SUM(AnvVtaLoc_OtrNum) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & _
                         PreparaStr(intMes) & " AND AnvVtaLoc_Loc = " & PreparaStr(strLoc)
            End If
            Suma_Concentrados()
            intMes = intMes + 1
        Loop While intMes <= 12
        Graba_Registro()
        PBar1.PerformStep()
        '-----------------------------------------------------------------------------------------------------------
        strRep = "32"
        ' Code 32 sums Propina into decVPro, used by code 52 and code 33.
        Iniciar_VecVta() 'Propina
        intMes = 1 'Enero
        Do
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvVtaTot_Propina) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & _
                         PreparaStr(intMes)
            Else
                strRepLoc = strRep & strLoc
                strAnv = "SELECT SUM(AnvVtaLoc_Propina) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & _
                         PreparaStr(intMes) & " AND AnvVtaLoc_Loc = " & PreparaStr(strLoc)
            End If
            Suma_Concentrados()
            Try
                decVPro(intMes) = decVecVta(intMes)
            Catch ex As Exception
                decVPro(intMes) = 0
            End Try
            intMes = intMes + 1
        Loop While intMes <= 12
        Graba_Registro()
        ' Builds code 52 from saved arrays, subtracting decVPro from decVecEfe. For example, 8000
        ' minus 300 gives 7700, and the result goes negative if decVPro is the larger.
        For intI = 1 To 12 'Enero
            decVecVta(intI) = decVecEfe(intI) - decVPro(intI)
        Next
        ' strRep and strRepLoc are switched so the second Graba_Registro writes a separate row for
        ' code 52. No month loop and no extra progress step is used.
        strRep = "52"
        strRepLoc = strRep & strLoc
        Graba_Registro()
        PBar1.PerformStep()
        '-----------------------------------------------------------------------------------------------------------
        strRep = "33"
        ' Code 33 overwrites the code 52 values and gives decVPro as a percentage of decVTar. For
        ' example, 300 over 6000 gives 5.
        strRepLoc = strRep & strLoc
        intMes = 1 'Enero
        Do
            If decVTar(intMes) = 0 Then
                decVecVta(intMes) = 0
            Else
                decVecVta(intMes) = (decVPro(intMes) / decVTar(intMes)) * 100
            End If
            intMes = intMes + 1
        Loop While intMes <= 12
        Graba_Registro()
        PBar1.PerformStep()
        '-----------------------------------------------------------------------------------------------------------
        strRep = "44"
        ' Code 44 sums ProNum. The figures are left in decVecVta for code 48.
        Iniciar_VecVta() 'INumPro
        intMes = 1 'Enero
        Do
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvVtaTot_ProNum) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & _
                         PreparaStr(intMes)
            Else
                strRepLoc = strRep & strLoc
                strAnv = "SELECT SUM(AnvVtaLoc_ProNum) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & _
                         PreparaStr(intMes) & " AND AnvVtaLoc_Loc = " & PreparaStr(strLoc)
            End If
            Suma_Concentrados()
            intMes = intMes + 1
        Loop While intMes <= 12
        Graba_Registro()
        PBar1.PerformStep()
        '-----------------------------------------------------------------------------------------------------------
        strRep = "48"
        ' Code 48 divides the code 44 figures still in decVecVta by decVTan and multiplies by 100.
        ' For example, 40 over 200 gives 20.
        strRepLoc = strRep & strLoc
        intMes = 1 'Enero
        Do
            If decVTan(intMes) = 0 Then
                decVecVta(intMes) = 0
            Else
                decVecVta(intMes) = (decVecVta(intMes) / decVTan(intMes)) * 100
            End If
            intMes = intMes + 1
        Loop While intMes <= 12
        Graba_Registro()
        PBar1.PerformStep()
        '-----------------------------------------------------------------------------------------------------------
        strRep = "40"
        ' Code 40 sums Abierto and is the last row written. No PerformStep follows it.
        Iniciar_VecVta() 'Abierto
        intMes = 1 'Enero
        Do
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvVtaTot_Abierto) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & _
                         PreparaStr(intMes)
            Else
                strRepLoc = strRep & strLoc
                strAnv = "SELECT SUM(AnvVtaLoc_Abierto) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & _
                         PreparaStr(intMes) & " AND AnvVtaLoc_Loc = " & PreparaStr(strLoc)
            End If
            Suma_Concentrados()
            intMes = intMes + 1
        Loop While intMes <= 12
        Graba_Registro()
        '-----------------------------------------------------------------------------------------------------------

    End Sub

End Class
