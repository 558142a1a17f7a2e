Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

Partial Public Class frmAnv_ManAcuDiaAnt
	Inherits System.Windows.Forms.Form
	
    ''' <summary>
    ''' Splits the PLU number into its one-, two- and three-character prefixes and uses their
    ''' numeric values as indexes into the name arrays. For example, "12345" gives indexes 1, 12 and
    ''' 123. For a line that is not cancelled, it adds this line's discounted amount, IVA and
    ''' quantity to the A-suffixed running totals. A cancelled line leaves the sales totals as they
    ''' were and adds to the cancellation totals instead.
    ''' </summary>
    Private Sub Asigna_CamposPlu()


        strSup = Mid(strNumPlu, 1, 1)
        strCat = Mid(strNumPlu, 1, 2)
        strSub = Mid(strNumPlu, 1, 3)

        ' Val turns an empty or non-numeric prefix into 0, so such PLU numbers read index 0 of
        ' each name array.
        strNomSupg = strNomSup(Val(strSup))
        strNomCatg = strNomCat(Val(strCat))
        strNomSubg = strNomSub(Val(strSub))

        strNcoSupg = strNcoSup(Val(strSup))
        strNcoCatg = strNcoCat(Val(strCat))
        strNcoSubg = strNcoSub(Val(strSub))

        If bolCanc = False Then
            Try
                ' Takes five characters from column 117 of the raw line. Mid returns an empty
                ' string when the line is shorter, so strPtr ends up blank in that case.
                strPtr = Mid(strLinea, 117, 5)
            Catch ex As Exception
                strPtr = ""
            End Try

            Calcular_Cortesias()

            ' decPorDsc is the share of decCta covered by decCor, so decCor 10 over decCta 100
            ' gives 0.1. A zero decCta gives no discount instead of dividing by zero.
            If decCta = 0 Then
                decPorDsc = 0
            Else
                decPorDsc = (decCor / decCta)
            End If

            ' The discount is the line amount times that share, rounded to four decimals; with an
            ' amount of 50 and a share of 0.1 it is 5.
            decDscTem = decImpPlu * decPorDsc
            decDscTem = System.Math.Round(decDscTem, 4)

            'DESCUENTO
            If modIvaInc = "1" Then

                ' When modIvaInc is "1" the amount already includes IVA, so the net is backed out
                ' and IVA is the remainder. With 116, no discount and modIva 16, the net is 116 /
                ' 1.16 = 100 and IVA is 16.
                decImpPlug = (Convert.ToDouble(decImpPlu - decDscTem) / (1 + (modIva / 100)))
                decImpPlug = System.Math.Round(decImpPlug, 4)

                decIvaPlug = (decImpPlu - decDscTem) - decImpPlug
            Else

                decImpPlug = decImpPlu - decDscTem
                decImpPlug = System.Math.Round(decImpPlug, 4)

                ' Otherwise IVA goes on top at decPorIva, and modVecRep character 12 set to "1"
                ' replaces that rate with modIva. With a net of 100 and a rate of 16, IVA is 16.
                Asigna_DecPorIva()

                If Mid(modVecRep, 12, 1) = "1" Then decPorIva = modIva

                ' Character 11 of modVecRep picks the IVA base: the discounted net by default, or
                ' the undiscounted line amount when it is "1".
                If Mid(modVecRep, 11, 1) <> "1" Then
                    decIvaPlug = decImpPlug * decPorIva / 100
                Else
                    ' Req 240
                    decIvaPlug = decImpPlu * decPorIva / 100
                End If
            End If
            decImpPlug = System.Math.Round(decImpPlug, 4)
            decIvaPlug = System.Math.Round(decIvaPlug, 4)
            'DESCUENTO


            decImpPlug = decImpPluA + decImpPlug
            ' Adding to decImpPluA and decIvaPluA makes the g fields running totals to be written,
            ' not this line's values alone.
            decIvaPlug = decIvaPluA + decIvaPlug

            ' A "." at column 66 marks a decimal quantity in the eight characters from column 61,
            ' so "00001.50" reads as 1.5. If that reads as 0, the single digit at column 29 is
            ' used instead.
            If Mid(strLinea, 66, 1) = "." Then
                Try
                    decCanPlu = Val(Mid(strLinea, 61, 8))
                Catch ex As Exception
                    decCanPlu = 0
                End Try
                If decCanPlu = 0 Then
                    decCanPlu = Val(Mid(strLinea, 29, 1))
                End If
                Select Case Mid(strLinea, 80, 1)
                    Case "G", "R"
                        decCanPlug = decCanPluA + decCanPlu
                    Case Else
                        decCanPlug = decCanPluA + decCanPlu
                End Select
            Else
                Try
                    decCanPlu = Val(Mid(strLinea, 29, 1))
                Catch ex As Exception
                    decCanPlu = 0
                End Try
                ' Without a decimal quantity, the digit at column 29 is the count. It is
                ' subtracted from the running total when decImpX is negative, so negative lines
                ' lower the unit count.
                If decImpX < 0 Then
                    decCanPlug = decCanPluA - decCanPlu
                Else
                    decCanPlug = decCanPluA + decCanPlu
                End If
            End If

            ' A line that is not cancelled carries the cancellation totals through unchanged.
            decImpPluCancg = decImpPluCancA
            decCanPluCancg = decCanPluCancA
            intRegPluCancg = intRegPluCancA
        Else
            ' On a cancelled line the sales totals keep their accumulated values. Cancellation
            ' amount and units grow, and the cancellation record count rises by one.
            decImpPlug = decImpPluA
            decIvaPlug = decIvaPluA
            decCanPlug = decCanPluA
            decImpPluCancg = decImpPluCancA + decImpPluCanc
            decCanPluCancg = decCanPluCancA + decCanPluCanc
            intRegPluCancg = intRegPluCancA + 1
        End If
    End Sub

    ''' <summary>
    ''' Writes the AnvVtaMro row keyed by strMroFecha. The read runs first, then Asigna_CamposMro
    ''' builds the totals, and bolExisteRegistro then picks between inserting a new row and updating
    ''' the existing one.
    ''' </summary>
    Private Sub Grabar_VentaMro()

        Leer_VentaMro()

        Asigna_CamposMro()

        ' A zero unit total is stored as 0.0001, so the unit column is never written as exactly
        ' zero.
        If decCanMrog = 0 Then decCanMrog = 0.0001
        If bolExisteRegistro = False Then
            ' In Visual Basic, a string compared with Nothing also matches an empty string. Blank
            ' strClasif and strNumMro values therefore become "0" and "0000" too.
            If strClasif = Nothing Then strClasif = "0"
            Try
                Valida_Nombres()
                If strNumMro <> Nothing Then
                Else
                    strNumMro = "0000"
                End If
                ' The VALUES list names no columns, so its order must match the AnvVtaMro table's
                ' column order. Adding or moving a value changes which column each value lands in.
                strAnv = "INSERT INTO AnvVtaMro VALUES (" & PreparaStr(strMroFecha) & "," & PreparaStr(strFechag) & "," & PreparaStr(strNumMro) & "," & PreparaStr(strNomLar) & "," & PreparaStr(strNomCor) & "," & _
                PreparaStr(strClasif) & "," & PreparaStr(decImpMrog) & "," & PreparaStr(decIvaMrog) & "," & _
                PreparaStr(decCanMrog) & "," & PreparaStr(intPluDif) & "," & PreparaStr(decPluTot) & "," & PreparaStr(decImpMroCancg) & "," & PreparaStr(decCanMroCancg) & "," & PreparaStr(intRegMroCancg) & "," & _
                PreparaStr(decProMrog) & "," & PreparaStr(decProNumMrog) & "," & PreparaStr(decTarImpMrog) & "," & _
                PreparaStr(decTarNumMrog) & "," & PreparaStr(intCtaMrog) & "," & PreparaStr(intNotMrog) & "," & PreparaStr(intPerMrog) & ")"
                dapAnv.InsertCommand = New SqlCommand(strAnv, cnnBDAnv)
                strDatos = strAnv
                Actualiza_datos()
            Catch ex As Exception
                ' Errors are shown in a message box and not rethrown, so the caller carries on.
                ' The Finally disposes the adapter whether or not the write succeeded.
                MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                dapAnv.Dispose()
            End Try
        Else
            Try
                ' The update rewrites only the accumulating columns. Names, classification,
                ' intPluDif and decPluTot keep the values from the first insert.
                strAnv = "UPDATE AnvVtaMro SET AnvVtaMro_Importe = " & PreparaStr(decImpMrog) & " ,AnvVtaMro_Iva = " & PreparaStr(decIvaMrog) & " ,AnvVtaMro_Unidades = " & PreparaStr(decCanMrog) & " ," &
                "AnvVtaMro_CancImporte = " & PreparaStr(decImpMroCancg) & " ,AnvVtaMro_CancUnidades = " & PreparaStr(decCanMroCancg) & " ,AnvVtaMro_CancRegistros = " & PreparaStr(intRegMroCancg) & " ,AnvVtaMro_Propina = " & PreparaStr(decProMrog) & " ," &
                "AnvVtaMro_ProNum = " & PreparaStr(decProNumMrog) & " ,AnvVtaMro_TarImp = " & PreparaStr(decTarImpMrog) & " ,AnvVtaMro_TarNum = " & PreparaStr(decTarNumMrog) & " ," &
                "AnvVtaMro_Cuentas = " & PreparaStr(intCtaMrog) & " ,AnvVtaMro_Notas = " & PreparaStr(intNotMrog) & " ,AnvVtaMro_Personas = " & PreparaStr(intPerMrog) & " WHERE AnvVtaMro_NumFecha = " & PreparaStr(strMroFecha)
                dapAnv.UpdateCommand = New SqlCommand(strAnv, cnnBDAnv)
                strDatos = strAnv
                Actualiza_datos()
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                dapAnv.Dispose()
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Follows the same read, build, then insert-or-update pattern for AnvMroPluFec, keyed by
    ''' strClave. Leer_NomMro runs only before an insert, since the update writes no name columns.
    ''' </summary>
    Private Sub Grabar_VentaMroPluFec()


        Leer_MroPluFec()
        Asigna_CamposMroPluFec()
        If decCanMroPluFecg = 0 Then decCanMroPluFecg = 0.0001

        If bolExisteRegistro = False Then
            Try
                Leer_NomMro()

                Valida_Nombres()

                If strNumMro <> Nothing Then
                Else
                    strNumMro = "0000"
                End If

                ' This is also a positional VALUES list, so its order must match the AnvMroPluFec
                ' table's columns.
                strAnv = "INSERT INTO AnvMroPluFec VALUES (" & PreparaStr(strClave) & "," & PreparaStr(strNumMro) & "," & PreparaStr(strNumPlu) & "," & PreparaStr(strFechag) & "," & _
                PreparaStr(strNomLar) & "," & PreparaStr(strNomCor) & "," & PreparaStr(strNomPlu) & "," & PreparaStr(strNcoPlu) & "," & PreparaStr(decCanMroPluFecg) & "," & PreparaStr(decImpMroPluFecg) & "," & PreparaStr(decIvaMroPluFecg) & "," & _
                                PreparaStr(strNomSupg) & "," & PreparaStr(strNomCatg) & "," & PreparaStr(strNomSubg) & ")"

                dapAnv.InsertCommand = New SqlCommand(strAnv, cnnBDAnv)
                strDatos = strAnv
                Actualiza_datos()
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                dapAnv.Dispose()
            End Try
        Else
            Try
                strAnv = "UPDATE AnvMroPluFec SET AnvMroPluFec_Can = " & PreparaStr(decCanMroPluFecg) & " ,AnvMroPluFec_Imp = " & PreparaStr(decImpMroPluFecg) & " ,AnvMroPluFec_Iva = " & PreparaStr(decIvaMroPluFecg) & " WHERE AnvMroPluFec_Clave = " & PreparaStr(strClave)
                dapAnv.UpdateCommand = New SqlCommand(strAnv, cnnBDAnv)
                strDatos = strAnv
                Actualiza_datos()
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                dapAnv.Dispose()
            End Try
        End If

    End Sub
    ''' <summary>
    ''' Follows the same read, build, then insert-or-update pattern for AnvHorPluFec, keyed by
    ''' strClave, with the hour taken from strHora. This table takes no strNumMro value, so there is
    ''' no blank-number default here.
    ''' </summary>
    Private Sub Grabar_VentaHorPluFec()


        Leer_HorPluFec()
        Asigna_CamposHorPluFec()
        If decCanHorPluFecg = 0 Then decCanHorPluFecg = 0.0001

        If bolExisteRegistro = False Then
            Try
                Valida_Nombres()
                strAnv = "INSERT INTO AnvHorPluFec VALUES (" & PreparaStr(strClave) & "," & PreparaStr(strHora) & "," & PreparaStr(strNumPlu) & "," & PreparaStr(strFechag) & "," & PreparaStr(decImpHorPluFecg) & "," & PreparaStr(decIvaHorPluFecg) & "," & PreparaStr(decCanHorPluFecg) & "," & _
                PreparaStr(strNomPlu) & "," & PreparaStr(strNcoPlu) & "," & PreparaStr(strNomSupg) & "," & PreparaStr(strNomCatg) & "," & PreparaStr(strNomSubg) & ")"

                dapAnv.InsertCommand = New SqlCommand(strAnv, cnnBDAnv)
                strDatos = strAnv
                Actualiza_datos()
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                dapAnv.Dispose()
            End Try
        Else
            Try
                ' Only amount, IVA and units are updated; the name and category columns stay as
                ' first inserted.
                strAnv = "UPDATE AnvHorPluFec SET AnvHorPluFec_Imp = " & PreparaStr(decImpHorPluFecg) & " ,AnvHorPluFec_Iva = " &
                PreparaStr(decIvaHorPluFecg) & " ,AnvHorPluFec_Can = " & PreparaStr(decCanHorPluFecg) & " WHERE AnvHorPluFec_Clave = " &
                PreparaStr(strClave)
                dapAnv.UpdateCommand = New SqlCommand(strAnv, cnnBDAnv)
                strDatos = strAnv
                Actualiza_datos()
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                dapAnv.Dispose()
            End Try
        End If


    End Sub
    ''' <summary>
    ''' Applies the same discount and IVA rules as Asigna_CamposPlu to decImpMro and adds the
    ''' results to the A-suffixed totals. decPorDsc is read but not assigned here; within this class
    ''' file only Asigna_CamposPlu assigns it.
    ''' </summary>
    Private Sub Asigna_CamposMro()

        If bolCanc = False Then

            decImpMro = System.Math.Round(decImpMro, 4)
            decDscTem = decImpMro * decPorDsc
            decDscTem = System.Math.Round(decDscTem, 4)
            'DESCUENTO
            If modIvaInc = "1" Then

                decImpMrog = (Convert.ToDouble(decImpMro - decDscTem) / (1 + (modIva / 100)))
                decImpMrog = System.Math.Round(decImpMrog, 4)

                decIvaMrog = (decImpMro - decDscTem) - decImpMrog
            Else

                decImpMrog = decImpMro - decDscTem
                decImpMrog = System.Math.Round(decImpMrog, 4)

                Asigna_DecPorIva()

                If Mid(modVecRep, 12, 1) = "1" Then decPorIva = modIva

                If Mid(modVecRep, 11, 1) <> "1" Then
                    decIvaMrog = decImpMrog * decPorIva / 100
                Else
                    ' Req 240
                    decIvaMrog = decImpMro * decPorIva / 100
                End If
            End If
            decImpMrog = System.Math.Round(decImpMrog, 4)
            decIvaMrog = System.Math.Round(decIvaMrog, 4)
            'DESCUENTO
            Select Case Mid(strLinea, 80, 1)
                Case "G", "R"
                    decCanMrog = decCanMroA + decCanMro
                Case Else
                    decCanMrog = decCanMroA + decCanMro
            End Select

            decImpMrog = decImpMroA + decImpMrog
            decIvaMrog = decIvaMroA + decIvaMrog
            decProMrog = decProMroA
            decImpMroCancg = decImpMroCancA
            decCanMroCancg = decCanMroCancA
            intRegMroCancg = intRegMroCancA
            decTarImpMrog = decTarImpMroA
            decTarNumMrog = decTarNumMroA
            decProNumMrog = decProNumMroA
            ' When bolBanReg0 is set, the row counts as one more account and adds intNotas and
            ' intCli to the note and person totals. Otherwise, when intK is 2, decTarImpMro joins
            ' its total and decTarNumMrog rises by one. In that case a nonzero decProMro is also
            ' added to decProMrog, and decProNumMrog rises by one.
            If bolBanReg0 = True Then
                intCtaMrog = intCtaMroA + 1
                intNotMrog = intNotMroA + intNotas
                intPerMrog = intPerMroA + intCli
            Else
                If intK = 2 Then
                    decTarImpMrog = decTarImpMroA + decTarImpMro
                    decTarNumMrog = decTarNumMroA + 1
                    If decProMro <> 0 Then
                        decProMrog = decProMroA + decProMro
                        decProNumMrog = decProNumMroA + 1
                    End If
                End If
            End If
        Else
            ' On a cancelled line, the sales, decTar and decPro totals are carried unchanged. With
            ' bolBanReg0 set, only the account, note and person counts move. Otherwise only the
            ' cancellation totals grow, and their record count rises by one.
            decImpMrog = decImpMroA
            decIvaMrog = decIvaMroA
            decCanMrog = decCanMroA
            decProMrog = decProMroA
            decTarImpMrog = decTarImpMroA
            decTarNumMrog = decTarNumMroA
            decProNumMrog = decProNumMroA
            If bolBanReg0 = True Then
                intCtaMrog = intCtaMroA + 1
                intNotMrog = intNotMroA + intNotas
                intPerMrog = intPerMroA + intCli
                decImpMroCancg = decImpMroCancA
                decCanMroCancg = decCanMroCancA
                intRegMroCancg = intRegMroCancA
            Else
                intCtaMrog = intCtaMroA
                intNotMrog = intNotMroA
                intPerMrog = intPerMroA
                decImpMroCancg = decImpMroCancA + decImpMroCanc
                decCanMroCancg = decCanMroCancA + decCanMroCanc
                intRegMroCancg = intRegMroCancA + 1
            End If
        End If
    End Sub
    ''' <summary>
    ''' Looks up the category names from the PLU prefixes, as Asigna_CamposPlu does. It then applies
    ''' the same discount and IVA rules to decImpMroPluFec and adds the results to the MroPluFec
    ''' A-suffixed totals. It does not check bolCanc, so each call adds to the totals.
    ''' </summary>
    Private Sub Asigna_CamposMroPluFec()
        strSup = Mid(strNumPlu, 1, 1)
        strCat = Mid(strNumPlu, 1, 2)
        strSub = Mid(strNumPlu, 1, 3)

        strNomSupg = strNomSup(Val(strSup))
        strNomCatg = strNomCat(Val(strCat))
        strNomSubg = strNomSub(Val(strSub))

        decCanMroPluFec = System.Math.Round(decCanMroPluFec, 4)
        decImpMroPluFec = System.Math.Round(decImpMroPluFec, 4)

        decImpMroPluFec = System.Math.Round(decImpMroPluFec, 4)

        decDscTem = decImpMroPluFec * decPorDsc
        decDscTem = System.Math.Round(decDscTem, 4)
        'DESCUENTO E IVA A UTILIZAR
        If modIvaInc = "1" Then

            decImpMroPluFecg = (Convert.ToDouble(decImpMroPluFec - decDscTem) / (1 + (modIva / 100)))
            decImpMroPluFecg = System.Math.Round(decImpMroPluFecg, 4)

            decIvaMroPluFecg = (decImpMroPluFec - decDscTem) - decImpMroPluFecg

        Else

            decImpMroPluFecg = decImpMroPluFec - decDscTem
            decImpMroPluFecg = System.Math.Round(decImpMroPluFecg, 4)

            decIvaMroPluFecg = (decImpMroPluFecg * modIva / 100)

            ' The rate chosen here, together with the base chosen by modVecRep character 11, sets
            ' the final decIvaMroPluFecg. This replaces the value computed just above.
            Asigna_DecPorIva()

            If Mid(modVecRep, 12, 1) = "1" Then decPorIva = modIva

            If Mid(modVecRep, 11, 1) <> "1" Then
                decIvaMroPluFecg = decImpMroPluFecg * decPorIva / 100
            Else
                ' Req 240
                decIvaMroPluFecg = decImpMroPluFec * decPorIva / 100
            End If
        End If
        decImpMroPluFecg = System.Math.Round(decImpMroPluFecg, 4)
        decIvaMroPluFecg = System.Math.Round(decIvaMroPluFecg, 4)
        'DESCUENTO E IVA A UTILIZAR

        decImpMroPluFecg = decImpMroPluFecA + decImpMroPluFecg
        decIvaMroPluFecg = decIvaMroPluFecA + decIvaMroPluFecg

        Select Case Mid(strLinea, 80, 1)
            Case "G", "R"
                decCanMroPluFecg = decCanMroPluFecA + decCanMroPluFec
            Case Else
                decCanMroPluFecg = decCanMroPluFecA + decCanMroPluFec
        End Select
    End Sub

End Class
