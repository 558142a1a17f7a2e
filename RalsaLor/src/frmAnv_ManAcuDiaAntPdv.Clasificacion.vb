' Builds daily sales totals by product type from the in-memory ticket rows and writes them to the
' AnvClaTot table, then writes a per-location breakdown to AnvClaLoc. Grabar_AnvClaTot fills the
' shared per-type arrays decVtaCla, decIvaCla and decPluCla. Grabar_ClaLoc only writes a type
' whose entry there is nonzero, so Grabar_AnvClaTot has to run first. Both writers open cnnBDCla
' themselves, call Leer_Des on it for the type description, and pass each INSERT text to
' Actualiza_datos through dapAnv.InsertCommand and strDatos.
Imports System.Data.SqlClient
Imports System.Math

Partial Public Class frmAnv_ManAcuDiaAntPdv
    Inherits System.Windows.Forms.Form

#Region " Código generado por el Diseñador de Windows Forms "
#End Region

    ''' <summary>
    ''' Sums subtotal, tax and quantity per type from davCdx2 and spreads the adjustment
    ''' decAjuImpTot across types in proportion to their sales. It then writes one AnvClaTot row for
    ''' each type 1 to 9 with a nonzero amount. The arrays are accumulated with += and are not
    ''' cleared here.
    ''' </summary>
    Private Sub Grabar_AnvClaTot()
        Dim decIeps, decSumAniva, decIva As Decimal
        Dim decImpTotIeps As Decimal
        PBar1.PerformStep()
        For intI = 0 To (davCdx2.Count - 1)
            ' Each field read is wrapped so that a missing or null column falls back to a default
            ' instead of stopping the loop: a blank code, a blank void flag or zero amounts.
            Try
                strPluX = davCdx2.Item(intI).Item("aPlu").Trim
            Catch ex As Exception
                strPluX = ""
            End Try
            Try
                strVod = davCdx2.Item(intI).Item("aVod").Trim
            Catch ex As Exception
                strVod = ""
            End Try
            ' Rows flagged "V" are voided and add nothing; the empty Then branch is the skip.
            If strVod = "V" Then
            Else
                Try
                    decCanPlu = davCdx2.Item(intI).Item("aCan")
                Catch ex As Exception
                    decCanPlu = 0
                End Try
                Try
                    decImpPlu = davCdx2.Item(intI).Item("aSub")
                Catch ex As Exception
                    decImpPlu = 0
                End Try
                Try
                    decIvaPlu = davCdx2.Item(intI).Item("aIva")
                Catch ex As Exception
                    decIvaPlu = 0
                End Try

                Try
                    intTip = davCdx2.Item(intI).Item("aTip")
                Catch ex As Exception
                    ' A row without a readable type is counted under type 1.
                    intTip = 1
                End Try

                decVtaCla(intTip) += decImpPlu
                decIvaCla(intTip) += decIvaPlu
                decPluCla(intTip) += decCanPlu

            End If
        Next intI

        ' Example: a type with sales of 500, where decImpTot is 2000 and decAjuImpTot is 40, loses
        ' 500/2000*40 = 10, leaving 490. If decImpTot is zero, the Decimal division throws and the
        ' type's sales become 0, which also keeps it out of the insert loop.
        For intTip = 1 To 9
            If decVtaCla(intTip) > 0 Then
                Try
                    decVtaCla(intTip) -= ((decVtaCla(intTip) / decImpTot) * decAjuImpTot)
                Catch ex As Exception
                    decVtaCla(intTip) = 0
                End Try

                ' When prices include tax (modIvaInc "1"), the net amount is backed out and the
                ' tax is recomputed from it. With modIva 16, 116 becomes 100 and the tax becomes
                ' 16. Otherwise the summed aIva stays as is.
                If modIvaInc = "1" Then
                    decVtaCla(intTip) = (decVtaCla(intTip) / (1 + (modIva / 100)))
                    decIvaCla(intTip) = (decVtaCla(intTip) * (modIva / 100))
                End If
            End If
        Next intTip

        ' The day of year of datFecha is stored as the last column of every row.
        intDia = datFecha.DayOfYear()

        cnnBDCla.ConnectionString = strCnnBd
        cnnBDCla.Open()
        cnnBDSum.ConnectionString = modstrcnnBDPdv2
        cnnBDSum.Open()
        ' Total IEPS of the non-voided rows in the vwCdx view. A null sum or a failed query counts
        ' as zero, and only a positive total switches on the per-type view queries below.
        strSum = "SELECT SUM(aIepsCalc) FROM  vwCdx WHERE NOT aVod = " & PreparaStr("V")
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            Dim objDato As Object
            objDato = cmdSum.ExecuteScalar()
            If IsDBNull(objDato) Then
                mdecIeps = 0
            Else
                mdecIeps = CDec(objDato)
            End If
        Catch ex As Exception
            mdecIeps = 0
        End Try
        cnnBDSum.Close()
        cnnBDSum.Dispose()

        ' Only types left with a nonzero amount after the adjustment get a row.
        For intTip = 1 To 9
            If decVtaCla(intTip) <> 0 Then

                decImpTipo = Round(decVtaCla(intTip), 4)
                decIvaTipo = Round(decIvaCla(intTip), 4)
                decPluTipo = decPluCla(intTip)

                ' Leer_Des runs on cnnBDCla, so that connection must be open at this point. It
                ' sets strDes from intTip.
                Leer_Des()
                'modificación iva ieps 20120817
                If mdecIeps > 0 Then
                    'inicio
                    cnnBDSum.ConnectionString = modstrcnnBDPdv2
                    cnnBDSum.Open()
                    If mdecIeps > 0 Then
                        ' Four sums for the current type are read from the view: net subtotal,
                        ' IVA, IEPS and discount. Each falls back to zero on null or error. The
                        ' discount goes into decDscCalc, which this method does not use further.
                        strSum = "SELECT SUM(aSubCalc) FROM  vwCdx WHERE NOT aVod = " & PreparaStr("V") & " AND aTip = " & PreparaStr(CStr(intTip))
                        cmdSum = New SqlCommand(strSum, cnnBDSum)
                        Try
                            Dim objDato As Object
                            objDato = cmdSum.ExecuteScalar()
                            If IsDBNull(objDato) Then
                                decSumAniva = 0
                            Else
                                decSumAniva = CDec(objDato)
                            End If
                        Catch ex As Exception
                            decSumAniva = 0
                        End Try

                        strSum = "SELECT SUM(aIvaCalc) FROM  vwCdx WHERE NOT aVod = " & PreparaStr("V") & " AND aTip = " & PreparaStr(CStr(intTip))
                        cmdSum = New SqlCommand(strSum, cnnBDSum)
                        Try
                            Dim objDato As Object
                            objDato = cmdSum.ExecuteScalar()
                            If IsDBNull(objDato) Then
                                decIva = 0
                            Else
                                decIva = CDec(objDato)
                            End If
                        Catch ex As Exception
                            decIva = 0
                        End Try


                        strSum = "SELECT SUM(aIepsCalc) FROM  vwCdx WHERE NOT aVod = " & PreparaStr("V") & " AND aTip = " & PreparaStr(CStr(intTip))
                        cmdSum = New SqlCommand(strSum, cnnBDSum)
                        Try
                            Dim objDato As Object
                            objDato = cmdSum.ExecuteScalar()
                            If IsDBNull(objDato) Then
                                decIeps = 0
                            Else
                                decIeps = CDec(objDato)
                            End If
                        Catch ex As Exception
                            decIeps = 0
                        End Try

                        strSum = "SELECT SUM(aDscCalc) FROM  vwCdx WHERE NOT aVod = " & PreparaStr("V") & " AND aTip = " & PreparaStr(CStr(intTip))
                        cmdSum = New SqlCommand(strSum, cnnBDSum)
                        Try
                            Dim objDato As Object
                            objDato = cmdSum.ExecuteScalar()
                            If IsDBNull(objDato) Then
                                decDscCalc = 0
                            Else
                                decDscCalc = CDec(objDato)
                            End If
                        Catch ex As Exception
                            decDscCalc = 0
                        End Try
                    End If
                    decImpTotIeps = decSumAniva + decIva + mdecIeps
                    cnnBDSum.Close()
                    cnnBDSum.Dispose()
                End If
                'modificación iva ieps 20120817
                If mdecIeps > 0 Then
                    ' With IEPS present, the view's figures replace the in-memory ones. The amount
                    ' becomes the view subtotal and the tax column holds IVA plus IEPS, so the
                    ' proportional adjustment and tax back-out above do not reach these rows.
                    decImpTipo = decSumAniva
                    decIvaTipo = decIeps + decIva
                End If

                Try
                    ' No column list is given, so the value order must match the AnvClaTot
                    ' columns: type, description, strFechag, amount, tax, quantity and day of
                    ' year.
                    strAnv = "INSERT INTO AnvClaTot VALUES (" & _
                        PreparaStr(intTip) & "," & _
                        PreparaStr(strDes) & "," & _
                        PreparaStr(strFechag) & "," & _
                        PreparaStr(decImpTipo) & "," & _
                        PreparaStr(decIvaTipo) & "," & _
                        PreparaStr(decPluTipo) & "," & _
                        PreparaStr(intDia) & ")"
                    dapAnv.InsertCommand = New SqlCommand(strAnv, cnnBDCla)
                    strDatos = strAnv
                    Actualiza_datos()
                Catch ex As Exception
                    ' mMet 0 shows the error in a message box and 1 writes it to the error log.
                    ' Any other value drops the error. In every case the loop goes on with the
                    ' next type.
                    Select Case mMet
                        Case 0
                            MessageBox.Show(ex.Message.ToString)
                        Case 1
                            strMsgLog = ex.Message.ToString
                            Grabar_ErrLog()
                    End Select
                Finally
                    dapAnv.Dispose()
                End Try
            End If
        Next intTip

        cnnBDCla.Close()
        cnnBDCla.Dispose()

    End Sub

    ''' <summary>
    ''' Runs Grabar_ClaLoc once for each location from 1 through 15. strLoc and intLoc are the
    ''' shared inputs that the call reads.
    ''' </summary>
    Private Sub Grabar_AnvClaLoc()

        PBar1.PerformStep()

        For intJ = 1 To 15
            strLoc = intJ.ToString
            intLoc = intJ
            ' For locations 10 to 15, Reasignar_strLoc is called to set strLoc instead of the
            ' plain number text.
            If intLoc > 9 Then
                Reasignar_strLoc()
            Else
            End If
            Grabar_ClaLoc()
        Next intJ

    End Sub

    ''' <summary>
    ''' Writes AnvClaLoc rows for the location in strLoc. The amounts come straight from datCdx2,
    ''' and the per-type arrays only decide which types to try. The amounts are plain sums of aSub
    ''' and aIva, with no adjustment or tax back-out. cnnBDCla is opened and closed on every call.
    ''' </summary>
    Private Sub Grabar_ClaLoc()

        intDia = datFecha.DayOfYear()
        cnnBDCla.ConnectionString = strCnnBd
        cnnBDCla.Open()

        For intTip = 1 To 9
            If decVtaCla(intTip) <> 0 Then
                ' In this DataTable filter, TRIM(ISNULL(aVod,'')) makes rows with a null void flag
                ' count as not voided.
                strFiltro = "aLoc = " & PreparaStr(strLoc) & " AND aTip = " & PreparaStr(CStr(intTip)) & " AND TRIM(ISNULL(aVod, '')) <> " & PreparaStr("V")

                Try
                    ' When no row matches, Compute yields DBNull, which does not convert to a
                    ' number, so the catch sets the amount to 0 and the type is skipped.
                    decImpTipo = datCdx2.Compute("SUM(aSub)", strFiltro)
                Catch ex As Exception
                    decImpTipo = 0
                End Try

                ' A type with no sales at this location gets no row for it.
                If decImpTipo = 0 Then
                    Continue For
                End If

                Try
                    decIvaTipo = datCdx2.Compute("SUM(aIva)", strFiltro)
                Catch ex As Exception
                    decIvaTipo = 0
                End Try

                Try
                    ' Quantity here is the sum of aPlus, not the aCan column used for the totals
                    ' table.
                    decPluTipo = datCdx2.Compute("SUM(aPlus)", strFiltro)
                Catch ex As Exception
                    decPluTipo = 0
                End Try

                Leer_Des()

                Try
                    ' Same layout as the AnvClaTot insert, with the location added as the first
                    ' value.
                    strAnv = "INSERT INTO AnvClaLoc VALUES (" & _
                        PreparaStr(strLoc) & "," & _
                        PreparaStr(intTip) & "," & _
                        PreparaStr(strDes) & "," & _
                        PreparaStr(strFechag) & "," & _
                        PreparaStr(decImpTipo) & "," & _
                        PreparaStr(decIvaTipo) & "," & _
                        PreparaStr(decPluTipo) & "," & _
                        PreparaStr(intDia) & ")"
                    dapAnv.InsertCommand = New SqlCommand(strAnv, cnnBDCla)
                    strDatos = strAnv
                    Actualiza_datos()
                Catch ex As Exception
                    Select Case mMet
                        Case 0
                            MessageBox.Show(ex.Message.ToString)
                        Case 1
                            strMsgLog = ex.Message.ToString
                            Grabar_ErrLog()
                    End Select
                Finally
                    dapAnv.Dispose()
                End Try

            End If

        Next intTip

        cnnBDCla.Close()
        cnnBDCla.Dispose()

    End Sub


    ''' <summary>
    ''' Looks up type intTip in PdvTpo on the already open cnnBDCla and takes the second column,
    ''' trimmed, as strDes. strDes stays blank and bolExisteRegistro stays False when no row is
    ''' found or the query fails.
    ''' </summary>
    Private Sub Leer_Des()

        bolExisteRegistro = False
        strDes = ""

        Try

            strPlu = "SELECT * FROM PdvTpo WHERE PdvTpo_Cve = " & PreparaStr(intTip)
            cmdDatos = New SqlCommand(strPlu, cnnBDCla)
            darDatos = cmdDatos.ExecuteReader
            If darDatos.HasRows AndAlso darDatos.Read() Then
                Try
                    strDes = darDatos.GetString(1).Trim
                Catch ex As Exception
                    strDes = ""
                End Try
                bolExisteRegistro = True
            Else
            End If

        Catch ex As Exception

        Finally
            ' The reader is closed here so that the next command on cnnBDCla, such as the INSERT,
            ' can run on the same connection.
            cmdDatos.Dispose()
            If darDatos IsNot Nothing Then darDatos.Close()
        End Try

    End Sub

End Class
