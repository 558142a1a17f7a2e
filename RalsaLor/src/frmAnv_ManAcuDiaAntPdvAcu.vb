' Holds the per-date sale-total routines of the form: they turn per-location and per-type totals
' into rows of AnvTipTot, AnvTipLoc and AnvVtaMro, and derive net and IVA amounts from per-item
' data. Every routine works on fields shared across the partial class, such as intLoc, intTip,
' strAnv, the dec arrays and bolExisteRegistro, so callers must set those indexes and keys before
' calling. Writes build a SQL string in strAnv, copy it to strDatos and call Actualiza_datos.
' Errors are shown or logged according to mMet.
Partial Public Class frmAnv_ManAcuDiaAntPdv
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Maps intLoc 10 through 15 to the letters A through F; for example, intLoc 12 gives "C". Any
    ''' other value leaves strLoc as it was, which Valida_Nombres then turns into "0" if it is still
    ''' empty.
    ''' </summary>
    Private Sub Reasignar_strLoc()
        Select Case intLoc
            Case 10
                strLoc = "A"
            Case 11
                strLoc = "B"
            Case 12
                strLoc = "C"
            Case 13
                strLoc = "D"
            Case 14
                strLoc = "E"
            Case 15
                strLoc = "F"
        End Select
    End Sub

    ''' <summary>
    ''' Removes every AnvVtaMro row whose AnvVtaMro_Importe is zero. With mMet 0 the error is shown,
    ''' with 1 it is logged through Grabar_ErrLog, and with any other value it is dropped silently.
    ''' </summary>
    Private Sub Borra_VtaMro()
        Try
            strAnv = "DELETE AnvVtaMro  WHERE AnvVtaMro_Importe = " & PreparaStr(CStr(0))
            dapAnv.DeleteCommand = New SqlClient.SqlCommand(strAnv, cnnBDAnv)
            strDatos = strAnv
            Actualiza_datos()
        Catch excError As Exception
            Select Case mMet
                Case 0
                    MessageBox.Show(excError.Message.ToString)
                Case 1
                    strMsgLog = excError.Message.ToString
                    Call Grabar_ErrLog()
            End Select
        Finally
            dapAnv.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' A stored plus total is never zero: an intPlu of 0 is written as 1 before the update.
    ''' </summary>
    Private Sub Graba_PlusMro()
        If intPlu = 0 Then
            intPlu = 1
        End If

        Try
            ' Updates every AnvVtaMro row that shares the date key in strMroFecha, not one row per
            ' item.
            strAnv = "UPDATE AnvVtaMro SET AnvVtaMro_PlusDif = " & PreparaStr(CStr(intPluDifMro)) & " ,AnvVtaMro_PlusTotal = " & PreparaStr(CStr(intPlu)) & " WHERE AnvVtaMro_NumFecha = " & PreparaStr(strMroFecha)
            dapAnv.UpdateCommand = New SqlClient.SqlCommand(strAnv, cnnBDAnv)
            strDatos = strAnv
            Actualiza_datos()
        Catch excError As Exception
            Select Case mMet
                Case 0
                    MessageBox.Show(excError.Message.ToString)
                Case 1
                    strMsgLog = excError.Message.ToString
                    Call Grabar_ErrLog()
            End Select
        Finally
            dapAnv.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Opens its own connection, reads all of AnvMro and keeps the table's DefaultView in davMro
    ''' for later filtering. The adapter, dataset and connection are released in Finally, even on
    ''' failure.
    ''' </summary>
    Private Sub Carga_meseros()
        Try
            cnnBDMro.ConnectionString = modstrcnnBDANV
            cnnBDMro.Open()
            strMro = "SELECT * FROM AnvMro"
            dapMro.SelectCommand = New SqlClient.SqlCommand(strMro, cnnBDMro)
            dasMro = New DataSet
            dapMro.Fill(dasMro, "tblMro")
            If dasMro IsNot Nothing Then
                davMro = New DataView
                davMro = dasMro.Tables("tblMro").DefaultView
            End If
        Catch excError As Exception
            Select Case mMet
                Case 0
                    MessageBox.Show(excError.Message.ToString)
                Case 1
                    strMsgLog = excError.Message.ToString
                    Call Grabar_ErrLog()
            End Select
        Finally
            dapMro.Dispose()
            dasMro.Dispose()
            cnnBDMro.Close()
            cnnBDMro.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Nonzero values pass unchanged. An exact zero becomes 0.0001, so any later quotient that uses
    ''' these as divisors stays finite.
    ''' </summary>
    Private Sub Verificar_Tarj()
        If decTarj = 0 Then
            decTarj = 0.0001
        End If
        If decVtaImp = 0 Then
            decVtaImp = 0.0001
        End If
    End Sub

    ''' <summary>
    ''' The caller must set strSum to a scalar query first. The routine opens and closes its own
    ''' connection; a failure to open is raised to the caller because Open runs outside the Try.
    ''' </summary>
    Private Sub Calcular_decTem()
        cnnBDAnvSum.ConnectionString = modstrcnnBDANV
        cnnBDAnvSum.Open()
        Try
            cmdSum = New SqlClient.SqlCommand(strSum, cnnBDAnvSum)
            Try
                Dim objTem As Object = cmdSum.ExecuteScalar
                ' A NULL result, such as SUM over no rows, and any failure in execution or
                ' conversion both end as decTem = 0.
                If IsDBNull(objTem) Then
                    decTem = 0
                    Exit Try
                End If
                decTem = CDec(objTem)
            Catch excErrorEnt As Exception
                decTem = 0
            End Try
        Catch excError As Exception
        Finally
            cmdSum.Dispose()
        End Try
        cnnBDAnvSum.Close()
        cnnBDAnvSum.Dispose()
    End Sub

    ''' <summary>
    ''' Unlike Calcular_decTem, this never opens cnnBDAnvSum, so the caller must already have that
    ''' connection open and strSum set. A NULL result or any error leaves decSum at 0.
    ''' </summary>
    Private Sub Calcular_decSum()
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDAnvSum)
        Try
            Dim objSum As Object = cmdSum.ExecuteScalar
            If IsDBNull(objSum) Then
                decSum = 0
                Exit Try
            End If
            decSum = CDec(objSum)
        Catch excErrorEnt As Exception
            decSum = 0
        Finally
            cmdSum.Dispose()
        End Try
    End Sub

    Private Sub Iniciar_VecVta()
        ' Clears slots 1 to 12 only. The loop runs on the shared intI, which ends at 13
        ' afterwards.
        For intI = 1 To 12
            decVecVta(intI) = 0
        Next
    End Sub

    ''' <summary>
    ''' Rounds the accumulated totals to four decimals. Math.Round defaults to rounding half to
    ''' even, so a value exactly halfway at the fifth decimal goes to the even fourth digit.
    ''' </summary>
    Private Sub Redondear()
        decImpTot = System.Math.Round(decImpTot, 4)
        decUniTot = System.Math.Round(decUniTot, 4)
        decCanImpTot = System.Math.Round(decCanImpTot, 4)
        decCanUniTot = System.Math.Round(decCanUniTot, 4)
        decIvaTot = System.Math.Round(decIvaTot, 4)
        decAjuImpTot = System.Math.Round(decAjuImpTot, 4)
        decProImpTot = System.Math.Round(decProImpTot, 4)
        decEfec = System.Math.Round(decEfec, 4)
        decTarj = System.Math.Round(decTarj, 4)
        decOtro = System.Math.Round(decOtro, 4)
    End Sub

    ''' <summary>
    ''' Copies the totals of location intLoc out of the per-location arrays into the single fields
    ''' that are written later.
    ''' </summary>
    Private Sub Asigna_camposLoc()
        If modIvaInc = "1" Then
            ' When IVA is included in prices, the discounted amount is split into net and tax. For
            ' example, an amount of 116, no discount and modIva 16 give 116 / 1.16 = 100 net, and
            ' IVA is the remainder, 16.
            decVtaImp = (decImp(intLoc) - decDscLoc(intLoc)) / (1 + (modIva / 100))
            decVtaImp = System.Math.Round(decVtaImp, 4)
            decIvaImp = (decImp(intLoc) - decDscLoc(intLoc)) - decVtaImp
        Else
            decVtaImp = decImp(intLoc) - decDscLoc(intLoc)
            decVtaImp = System.Math.Round(decVtaImp, 4)
            ' When IVA is not included, the accumulated location IVA is used as is, without any
            ' reduction for the discount.
            decIvaImp = decIva(intLoc)
        End If
        decVtaPlu = decUni(intLoc)
        intPluDif = intPluLoc(intLoc)
        decCancImp = decCanImp(intLoc)
        decCancPlu = decCanUni(intLoc)
        intCancReg = intCanReg(intLoc)
        ' The location's adjustment amount goes into slot 4 of decPagImp.
        decPagImp(4) = decAjuImp(intLoc)
        intAjusReg = intAjuReg(intLoc)
        decPropImp = decProImp(intLoc)
        intCuentas = intCue(intLoc)
        intNotas = intNot(intLoc)
        intClientes = intPer(intLoc)
        decAbie = decAbi(intLoc)
        decEfec = decEfeImp(intLoc)
        intEfecNum = intEfeNum(intLoc)
        decTarj = decTarjImp(intLoc)
        intTarjNum = intTarNum(intLoc)
        intPropNum = intProNum(intLoc)
        decOtro = decOtrImp(intLoc)
        intOtroNum = intOtrNum(intLoc)
    End Sub

    ''' <summary>
    ''' Rounds the single location fields filled by Asigna_camposLoc to four decimals.
    ''' </summary>
    Private Sub RedondearLoc()
        decVtaImp = System.Math.Round(decVtaImp, 4)
        decVtaPlu = System.Math.Round(decVtaPlu, 4)
        decCancImp = System.Math.Round(decCancImp, 4)
        decCancPlu = System.Math.Round(decCancPlu, 4)
        decIvaImp = System.Math.Round(decIvaImp, 4)
        decPagImp(4) = System.Math.Round(decPagImp(4), 4)
        decPropImp = System.Math.Round(decPropImp, 4)
        decAbie = System.Math.Round(decAbie, 4)
        decEfec = System.Math.Round(decEfec, 4)
        decTarj = System.Math.Round(decTarj, 4)
        decOtro = System.Math.Round(decOtro, 4)
    End Sub

    ''' <summary>
    ''' Builds the lookup SELECT before calling Leer_Venta; bolExisteRegistro, checked below, then
    ''' chooses between INSERT and UPDATE. Rounding runs before the net and IVA are derived, and a
    ''' zero net amount writes nothing.
    ''' </summary>
    Private Sub Grabar_VentaTipo()
        strAnv = "SELECT * FROM AnvTipTot WHERE AnvTipTot_TipFec = " & PreparaStr(strTipFecha)
        Call Leer_Venta()
        Call RedondearTipo()
        Call Asigna_CamposTipo()
        If decImpTipo = 0 Then Exit Sub

        If bolExisteRegistro = False Then
            Try
                ' This INSERT has no column list, so the order of its twelve values must match the
                ' column order of AnvTipTot.
                strAnv = "INSERT INTO AnvTipTot VALUES (" & PreparaStr(strTipFecha) & "," & PreparaStr(strTip) & "," & PreparaStr(strFechag) & "," & PreparaStr(CStr(decImpTipo)) & "," & PreparaStr(CStr(decIvaTipo)) & "," & PreparaStr(CStr(decPluTipo)) & "," & PreparaStr(CStr(intDifTipo)) & "," & PreparaStr(CStr(intMenTipo)) & "," & PreparaStr(CStr(decSubCalc)) & "," & PreparaStr(CStr(decIvaCalc)) & "," & PreparaStr(CStr(decIepsCalc)) & "," & PreparaStr(CStr(decDscCalc)) & ")"
                dapAnv.InsertCommand = New SqlClient.SqlCommand(strAnv, cnnBDAnv)
                strDatos = strAnv
                Actualiza_datos()
            Catch excError As Exception
                Select Case mMet
                    Case 0
                        MessageBox.Show(excError.Message.ToString)
                    Case 1
                        strMsgLog = excError.Message.ToString
                        Call Grabar_ErrLog()
                End Select
            Finally
                dapAnv.Dispose()
            End Try
        Else
            Try
                ' The update rewrites only sale, IVA, plus, plus difference and menu. The date,
                ' type and the four calc columns keep the values stored at insert time.
                strAnv = "UPDATE AnvTipTot SET AnvTipTot_Venta = " & PreparaStr(CStr(decImpTipo)) & " ,AnvTipTot_Iva = " & PreparaStr(CStr(decIvaTipo)) & " ,AnvTipTot_Plus = " & PreparaStr(CStr(decPluTipo)) & " ,AnvTipTot_PlusDif = " & PreparaStr(CStr(intDifTipo)) & " ,AnvTipTot_Menu = " & PreparaStr(CStr(intMenTipo)) & " WHERE AnvTipTot_TipFec = " & PreparaStr(strTipFecha)
                dapAnv.UpdateCommand = New SqlClient.SqlCommand(strAnv, cnnBDAnv)
                strDatos = strAnv
                Actualiza_datos()
            Catch excError As Exception
                Select Case mMet
                    Case 0
                        MessageBox.Show(excError.Message.ToString)
                    Case 1
                        strMsgLog = excError.Message.ToString
                        Call Grabar_ErrLog()
                End Select
            Finally
                dapAnv.Dispose()
            End Try
        End If
    End Sub

    Private Sub Validar_DivCero()
        If decTarj = 0 Then
            decTarj = 0.0001
        End If
        If decVtaImp = 0 Then
            decVtaImp = 0.0001
        End If
    End Sub

    ''' <summary>
    ''' Derives net and IVA for type intTip. If position 11 of modVecRep is not "1", the tax is
    ''' scaled by (1 - decPorDsc); for example, an IVA of 16 with decPorDsc 0.1 gives 14.4.
    ''' </summary>
    Private Sub Asigna_CamposTipo()
        If modIvaInc = "1" Then
            decImpTipo = (decVtaTip(intTip) - decDscTip(intTip)) / (1 + (modIva / 100))
            decImpTipo = System.Math.Round(decImpTipo, 4)
            decIvaTipo = (decVtaTip(intTip) - decDscTip(intTip)) - decImpTipo
        Else
            decTem = decVtaTip(intTip)
            decTem = decDscTip(intTip)
            decTem = decIvaTip(intTip)

            decImpTipo = decVtaTip(intTip) - decDscTip(intTip)
            decImpTipo = System.Math.Round(decImpTipo, 4)
            If Mid$(modVecRep, 11, 1) <> "1" Then
                decIvaTipo = decIvaTip(intTip) * (1 - decPorDsc)
            Else
                decIvaTipo = decIvaTip(intTip)
            End If
        End If
        decImpTipo = System.Math.Round(decImpTipo, 4)
        decIvaTipo = System.Math.Round(decIvaTipo, 4)
        decPluTipo = decPluTip(intTip)
        intDifTipo = intPluTip(intTip)
        intMenTipo = intMenTip(intTip)
    End Sub

    Private Sub RedondearTipo()
        decVtaTip(intTip) = System.Math.Round(decVtaTip(intTip), 4)
        decIvaTip(intTip) = System.Math.Round(decIvaTip(intTip), 4)
    End Sub

    ''' <summary>
    ''' Works like Grabar_VentaTipo but keys rows by strLocTipFecha and also stores strLoc. Both
    ''' write failures always show a message box, whatever mMet holds.
    ''' </summary>
    Private Sub Grabar_VentaTipoLoc()
        strAnv = "SELECT * FROM AnvTipLoc WHERE AnvTipLoc_LTipFec = " & PreparaStr(strLocTipFecha)
        Call Leer_Venta()
        Call RedondearTipoLoc()
        Call Asigna_CamposTipoLoc()
        If decImpTipo = 0 Then Exit Sub

        If bolExisteRegistro = False Then
            Try
                ' Positional INSERT: the nine values must follow the column order of AnvTipLoc.
                strAnv = "INSERT INTO AnvTipLoc VALUES (" & PreparaStr(strLocTipFecha) & "," & PreparaStr(strLoc) & "," & PreparaStr(strTip) & "," & PreparaStr(strFechag) & "," & PreparaStr(CStr(decImpTipo)) & "," & PreparaStr(CStr(decIvaTipo)) & "," & PreparaStr(CStr(decPluTipo)) & "," & PreparaStr(CStr(intDifTipo)) & "," & PreparaStr(CStr(intMenTipo)) & ")"
                dapAnv.InsertCommand = New SqlClient.SqlCommand(strAnv, cnnBDAnv)
                strDatos = strAnv
                Actualiza_datos()
            Catch excError As Exception
                MessageBox.Show(excError.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                dapAnv.Dispose()
            End Try
        Else
            Try
                strAnv = "UPDATE AnvTipLoc SET AnvTipLoc_Venta = " & PreparaStr(CStr(decImpTipo)) & " ,AnvTipLoc_Iva = " & PreparaStr(CStr(decIvaTipo)) & " ,AnvTipLoc_Plus = " & PreparaStr(CStr(decPluTipo)) & " ,AnvTipLoc_PlusDif = " & PreparaStr(CStr(intDifTipo)) & " ,AnvTipLoc_Menu = " & PreparaStr(CStr(intMenTipo)) & " WHERE AnvTipLoc_LTipFec = " & PreparaStr(strLocTipFecha)
                dapAnv.UpdateCommand = New SqlClient.SqlCommand(strAnv, cnnBDAnv)
                strDatos = strAnv
                Actualiza_datos()
            Catch excError As Exception
                MessageBox.Show(excError.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                dapAnv.Dispose()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Subtracts the location-wide discount decDscLoc(intLoc) from this type's amount at that
    ''' location. The plus total is per location and type, while intDifTipo and intMenTipo come from
    ''' the per-type arrays with no location index.
    ''' </summary>
    Private Sub Asigna_CamposTipoLoc()
        If modIvaInc = "1" Then
            decImpTipo = (decVtaLocTip(intLoc, intTip) - decDscLoc(intLoc)) / (1 + (modIva / 100))
            decImpTipo = System.Math.Round(decImpTipo, 4)
            decIvaTipo = (decVtaLocTip(intLoc, intTip) - decDscLoc(intLoc)) - decImpTipo
        Else
            decTem = decVtaLocTip(intLoc, intTip)
            decTem = decDscLoc(intLoc)
            decTem = decIvaLocTip(intLoc, intTip)

            decImpTipo = decVtaLocTip(intLoc, intTip) - decDscLoc(intLoc)
            decImpTipo = System.Math.Round(decImpTipo, 4)
            If Mid$(modVecRep, 11, 1) <> "1" Then
                decIvaTipo = decIvaLocTip(intLoc, intTip) * (1 - decPorDsc)
            Else
                decIvaTipo = decIvaLocTip(intLoc, intTip)
            End If
        End If
        decImpTipo = System.Math.Round(decImpTipo, 4)
        decIvaTipo = System.Math.Round(decIvaTipo, 4)
        decPluTipo = decPluLocTip(intLoc, intTip)
        intDifTipo = intPluTip(intTip)
        intMenTipo = intMenTip(intTip)
    End Sub

    ''' <summary>
    ''' Rounds only this location and type cell of the sale and IVA matrices, in place.
    ''' </summary>
    Private Sub RedondearTipoLoc()
        decVtaLocTip(intLoc, intTip) = System.Math.Round(decVtaLocTip(intLoc, intTip), 4)
        decIvaLocTip(intLoc, intTip) = System.Math.Round(decIvaLocTip(intLoc, intTip), 4)
    End Sub

    ''' <summary>
    ''' Fills any empty display name with a fixed default, so later text never holds a blank label;
    ''' an empty strLoc becomes "0".
    ''' </summary>
    Private Sub Valida_Nombres()
        If Len(strNomPlu) = 0 Then
            strNomPlu = "PLU"
        End If
        If Len(strNcoPlu) = 0 Then
            strNcoPlu = "Plu"
        End If

        If Len(strNomSupg) = 0 Then
            strNomSupg = "SUPERCAT"
        End If
        If Len(strNomCatg) = 0 Then
            strNomCatg = "Supercat"
        End If
        If Len(strNomSubg) = 0 Then
            strNomSubg = "SUBCAT"
        End If
        If Len(strNcoSupg) = 0 Then
            strNcoSupg = "SubCat"
        End If
        If Len(strNcoCatg) = 0 Then
            strNcoCatg = "CATEG"
        End If
        If Len(strNcoSubg) = 0 Then
            strNcoSubg = "Categ"
        End If

        If Len(strNomLar) = 0 Then
            strNomLar = "NUMERO"
        End If
        If Len(strNomCor) = 0 Then
            strNomCor = "Numero"
        End If

        If Len(strNol) = 0 Then
            strNol = "PLU"
        End If
        If Len(strNoc) = 0 Then
            strNoc = "Plu"
        End If

        If Len(strLoc) = 0 Then
            strLoc = "0"
        End If
    End Sub

    ''' <summary>
    ''' strNumPlu's leading digits select the group names. For example, "4512" gives strSup "4",
    ''' strCat "45" and strSub "451", which index strNomSup(4), strNomCat(45) and strNomSub(451).
    ''' </summary>
    Private Sub Asigna_CamposPlu()
        strSup = Mid$(strNumPlu, 1, 1)
        strCat = Mid$(strNumPlu, 1, 2)
        strSub = Mid$(strNumPlu, 1, 3)

        strNomSupg = strNomSup(Val(strSup))
        strNomCatg = strNomCat(Val(strCat))
        strNomSubg = strNomSub(Val(strSub))
        strNcoSupg = strNcoSup(Val(strSup))
        strNcoCatg = strNcoCat(Val(strCat))
        strNcoSubg = strNcoSub(Val(strSub))

        ' A line that is not a cancellation adds this item's net, IVA and quantity to the running
        ' values in the A fields.
        If bolCanc = False Then
            Try
                strPtr = Mid$(strLinea, 117, 5)
            Catch excError As Exception
                strPtr = ""
            End Try
            Call Calcular_Cortesias()

            ' The discount share is decCor / decCta; for example, 20 / 200 = 0.1, so an item of 50
            ' carries a decDscTem of 5. A zero decCta gives no discount.
            If decCta = 0 Then
                decPorDsc = 0
            Else
                decPorDsc = decCor / decCta
            End If
            decDscTem = decImpPlu * decPorDsc
            decDscTem = System.Math.Round(decDscTem, 4)

            If modIvaInc = "1" Then
                decImpPlug = (decImpPlu - decDscTem) / (1 + (modIva / 100))
                decImpPlug = System.Math.Round(decImpPlug, 4)
                decIvaPlug = CDec((decImpPlu - decDscTem) - decImpPlug)
            Else
                decImpPlug = decImpPlu - decDscTem
                decImpPlug = System.Math.Round(decImpPlug, 4)
                ' Asigna_DecPorIva provides the item's rate. When position 12 of modVecRep is "1",
                ' the global modIva replaces it.
                Call Asigna_DecPorIva()
                If Mid$(modVecRep, 12, 1) = "1" Then
                    decPorIva = modIva
                End If
                ' When position 11 of modVecRep is not "1", tax is charged on the discounted net.
                ' With a net of 45 and a rate of 16 that is 7.2, while the other case taxes the
                ' undiscounted 50 and gives 8.
                If Mid$(modVecRep, 11, 1) <> "1" Then
                    decIvaPlug = (decImpPlug * decPorIva) / 100
                Else
                    decIvaPlug = (decImpPlu * decPorIva) / 100
                End If
            End If
            decImpPlug = System.Math.Round(decImpPlug, 4)
            decIvaPlug = System.Math.Round(decIvaPlug, 4)

            decImpPlug = decImpPluA + decImpPlug
            decIvaPlug = decIvaPluA + decIvaPlug
            ' A "." at column 66 marks a decimal quantity read from columns 61 to 68. If that
            ' reads as zero, the one-digit count at column 29 is used.
            If Mid$(strLinea, 66, 1) = "." Then
                Try
                    decCanPlu = Val(Mid$(strLinea, 61, 8))
                Catch excError As Exception
                    decCanPlu = 0
                End Try
                If decCanPlu = 0 Then
                    decCanPlu = Val(Mid$(strLinea, 29, 1))
                End If
                Select Case Mid$(strLinea, 80, 1)
                    Case "G", "R"
                        decCanPlug = decCanPluA + decCanPlu
                    Case Else
                        decCanPlug = decCanPluA + decCanPlu
                End Select
            Else
                Try
                    decCanPlu = Val(Mid$(strLinea, 29, 1))
                Catch excError As Exception
                    decCanPlu = 0
                End Try
                ' For lines with an integer count, a negative decImpX subtracts the count from the
                ' running quantity instead of adding it.
                If decImpX < 0 Then
                    decCanPlug = decCanPluA - decCanPlu
                Else
                    decCanPlug = decCanPluA + decCanPlu
                End If
            End If
            ' Cancellation totals carry forward unchanged on a sale line.
            decImpPluCancg = decImpPluCancA
            decCanPluCancg = decCanPluCancA
            intRegPluCancg = intRegPluCancA
        Else
            ' On a cancellation the sale totals carry forward unchanged. Only the cancelled amount
            ' and quantity grow, and the cancelled-line count rises by exactly one.
            decImpPlug = decImpPluA
            decIvaPlug = decIvaPluA
            decCanPlug = decCanPluA
            decImpPluCancg = decImpPluCancA + decImpPluCanc
            decCanPluCancg = decCanPluCancA + decCanPluCanc
            intRegPluCancg = intRegPluCancA + 1
        End If
    End Sub


End Class
