' Writes a day's sales into SQL tables: it clears earlier movement rows, inserts account, PLU and
' void rows, and splits sales by location and type, each with a proportional discount. It also
' updates per-waiter PLU counts. Every SQL step builds its text by joining field values through
' PreparaStr, assigns it to a dapAnv command and copies it into strDatos before calling one of the
' Actualiza_datos routines. Each step has its own Try block, which shows the error and disposes
' dapAnv, so one failed statement does not stop the next. The methods share the form's fields
' instead of parameters, so the caller must fill those fields before each write.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Public Class frmAnv_ManAcuDiaAnt
    Inherits System.Windows.Forms.Form


#Region " Definiciones "
    ''' <summary>
    ''' Connection passed to the Pv and Vod inserts and deletes; the waiter table statements use
    ''' cnnBDAnv instead.
    ''' </summary>
    Private cnnBDAnvPv As New SqlConnection
    ''' <summary>
    ''' Used only by Carga_meseros, which opens, closes and disposes it within one call.
    ''' </summary>
    Private cnnBDMro As New SqlConnection
    Private dapMro As New SqlDataAdapter
    Private dasMro As DataSet
    ''' <summary>
    ''' View over the AnvMro rows; set to Nothing at the start of each load, so it stays Nothing if
    ''' the load fails.
    ''' </summary>
    Private davMro As DataView
    Private intJ, intK As Integer
    Private intLinea As Integer
    Private intReg, intPlu As Integer
    Private intTip As Integer
    Private strLinea As String
    Private strLineaRo As String
    Private strLineaNs As String
    ''' <summary>
    ''' Filled at indexes 1 to 8 by Obtener_nombres_supercategorias, so the array needs an upper
    ''' bound of at least 8.
    ''' </summary>
    Private strSupT() As String ' Supercategoría de plus 
    Private strLocFecha As String
    Private strTip As String
    Private strTipFecha As String
    Private strLocTipFecha As String
    ''' <summary>
    ''' Location arrays here are indexed 1 to 15 and type arrays 1 to 3; decVtaLocTip is indexed
    ''' (location, type).
    ''' </summary>
    Private decImp() As Decimal   ' importe
    Private decAjuImp() As Decimal ' ajuste de importe (fuera de tran)
    Private decVtaTip() As Decimal  ' venta por tipo
    Private decDscTip() As Decimal  ' ajuste venta por tipo
    Private decDscLoc() As Decimal   ' ajuste de importe por local
    Private decVtaLocTip(,) As Decimal
    Private decImpTot As Decimal
    Private decAjuImpTot As Decimal
    Private strMroFecha As String
    Private strMro As String
    Private strNumMro As String
    Private intPluDifMro As Integer
    ''' <summary>
    ''' strB40 holds the four base-40 characters read by Convertir_Base40_a_Base10, and strB10
    ''' receives the six-digit result.
    ''' </summary>
    Private strB10, strB40 As String  ' Para conversion base 10 de fecha3bytes
    Private strCtaRp As String
    Private strFolioRp As String
    Private strHoraRp As String
    Private strLocRp As String
    Private strNumPluRp As String
    Private decVtaRp As Decimal
    Private intPerRp As Integer
    Private dblB10 As Double
    Private dblP1 As Double
    Private dblP2 As Double
    Private dblP3 As Double
    Private dblP4 As Double
    ''' <summary>
    ''' Holds a ratio, not a percentage, and is recomputed before each use in Grabar_Venta.
    ''' </summary>
    Private decPorDsc As Decimal ' Porcentaje de descuento de importe a nivel local
    Private decTem As Decimal

    Private strCta As String
    Private strMea As String
    Private strMeo As String
    Private strTPos As String
    Private strNot As String
    Private strQty As String
    Private strLocal As String
    Private strGer As String
    Private strMotCan As String
    Private decCan As Decimal
    Private decImpV As Decimal

#End Region

#Region " Void "
    ''' <summary>
    ''' Inserts one row into AnvVod from fifteen shared fields, in the table's column order.
    ''' </summary>
    Private Sub Grabar_Voids()
        Try
            strAnv = "INSERT INTO AnvVod VALUES (" & PreparaStr(strPlu) & "," & PreparaStr(strHor) & "," & PreparaStr(strFechagRp) & "," & PreparaStr(strTPos) & "," & PreparaStr(strCta) & "," & PreparaStr(strNot) & "," & PreparaStr(strQty) & "," & PreparaStr(strNoc) & "," & PreparaStr(decCan) & "," & PreparaStr(decImpV) & "," & PreparaStr(strMea) & "," & PreparaStr(strMeo) & "," & PreparaStr(strLocal) & "," & PreparaStr(strGer) & "," & PreparaStr(strMotCan) & ")"
            dapAnv.InsertCommand = New SqlCommand(strAnv, cnnBDAnvPv)
            strDatos = strAnv
            Actualiza_datosVod()
        Catch err As Exception
            MessageBox.Show(err.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapAnv.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Same fifteen values as Grabar_Voids, written to AnvVcr instead.
    ''' </summary>
    Private Sub Grabar_VoidsCorr()
        Try
            strAnv = "INSERT INTO AnvVcr VALUES (" & PreparaStr(strPlu) & "," & PreparaStr(strHor) & "," & PreparaStr(strFechagRp) & "," & PreparaStr(strTPos) & "," & PreparaStr(strCta) & "," & PreparaStr(strNot) & "," & PreparaStr(strQty) & "," & PreparaStr(strNoc) & "," & PreparaStr(decCan) & "," & PreparaStr(decImpV) & "," & PreparaStr(strMea) & "," & PreparaStr(strMeo) & "," & PreparaStr(strLocal) & "," & PreparaStr(strGer) & "," & PreparaStr(strMotCan) & ")"
            dapAnv.InsertCommand = New SqlCommand(strAnv, cnnBDAnvPv)
            strDatos = strAnv
            Actualiza_datosVod()
        Catch err As Exception
            MessageBox.Show(err.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapAnv.Dispose()
        End Try
    End Sub
#End Region

#Region " Borrados_varios "
    ''' <summary>
    ''' Each character counts as its code minus 48, so "0" to "9" give 0 to 9; the weights are
    ''' powers of 40. For example, "1234" gives 4 + 3*40 + 2*1600 + 1*64000 = 67320, padded to
    ''' "067320".
    ''' </summary>
    Private Sub Convertir_Base40_a_Base10()
        ' Convertir la cadena base 40 de tres bytes a base 10
        dblP4 = Asc(Mid(strB40, 1, 1)) - 48
        dblP3 = Asc(Mid(strB40, 2, 1)) - 48
        dblP2 = Asc(Mid(strB40, 3, 1)) - 48
        dblP1 = Asc(Mid(strB40, 4, 1)) - 48
        dblB10 = (dblP1 * 1) + (dblP2 * 40) + (dblP3 * 1600) + (dblP4 * 64000)
        strB10 = dblB10
        ' Elaborar la cadena base 10 con los ceros a la izq
        Try
            ' When the number has more than six digits, such as a first character worth 16 or
            ' more, the count is negative and StrDup throws, leaving strB10 empty.
            strB10 = StrDup(6 - Len(strB10), "0") & strB10
        Catch err As Exception
            strB10 = ""
        End Try
    End Sub
    ''' <summary>
    ''' AnvCta loses only the rows for strFechagRp, but AnvCtaRp and AnvPluRp are emptied
    ''' completely; each delete runs even if an earlier one failed.
    ''' </summary>
    Private Sub Borrar_ProVta()
        Try
            ' Eliminacion de moviminentos existentes de anv cuenta
            strAnv = "DELETE AnvCta WHERE AnvCta_Fec = " & PreparaStr(strFechagRp)
            dapAnv.DeleteCommand = New SqlCommand(strAnv, cnnBDAnvPv)
            strDatos = strAnv
            Actualiza_datosPv()
        Catch err As Exception
            MessageBox.Show(err.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapAnv.Dispose()
        End Try

        Try
            ' Eliminacion de moviminentos existentes de anv cuenta reporte
            strAnv = "DELETE AnvCtaRp "
            dapAnv.DeleteCommand = New SqlCommand(strAnv, cnnBDAnvPv)
            strDatos = strAnv
            Actualiza_datosPv()
        Catch err As Exception
            MessageBox.Show(err.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapAnv.Dispose()
        End Try

        Try
            ' Eliminacion de moviminentos existentes de ANV PLU REPORTE
            strAnv = "DELETE AnvPluRp "
            dapAnv.DeleteCommand = New SqlCommand(strAnv, cnnBDAnvPv)
            strDatos = strAnv
            Actualiza_datosPv()
        Catch err As Exception
            MessageBox.Show(err.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapAnv.Dispose()
        End Try
    End Sub
#End Region

#Region " ProVta "
    ''' <summary>
    ''' Writes the account header keyed by strCveProVta with the time, folio, account, people, sale
    ''' and location read from the Rp fields.
    ''' </summary>
    Private Sub Grabar_CtaProVta()
        Try
            ' Agregando registro de la cuenta
            strAnv = "INSERT INTO AnvCta VALUES (" & PreparaStr(strCveProVta) & "," & PreparaStr(strFechagRp) & "," & PreparaStr(strHoraRp) & "," & PreparaStr(strFolioRp) & "," & PreparaStr(strCtaRp) & "," & PreparaStr(intPerRp) & "," & PreparaStr(decVtaRp) & "," & PreparaStr(strLocRp) & ")"
            dapAnv.InsertCommand = New SqlCommand(strAnv, cnnBDAnvPv)
            strDatos = strAnv
            Actualiza_datosPv()
        Catch err As Exception
            MessageBox.Show(err.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapAnv.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Same values as Grabar_CtaProVta, but keyed by strPtrRp in the report table.
    ''' </summary>
    Private Sub Grabar_CtaProVtaRp()
        Try
            ' Agregando registro de la cuenta
            strAnv = "INSERT INTO AnvCtaRp VALUES (" & PreparaStr(strPtrRp) & "," & PreparaStr(strFechagRp) & "," & PreparaStr(strHoraRp) & "," & PreparaStr(strFolioRp) & "," & PreparaStr(strCtaRp) & "," & PreparaStr(intPerRp) & "," & PreparaStr(decVtaRp) & "," & PreparaStr(strLocRp) & ")"
            dapAnv.InsertCommand = New SqlCommand(strAnv, cnnBDAnvPv)
            strDatos = strAnv
            Actualiza_datosPv()
        Catch err As Exception
            MessageBox.Show(err.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapAnv.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Links one PLU number to the report pointer and to the strCveProVta key.
    ''' </summary>
    Private Sub Grabar_PluProVtaRp()
        Try
            ' Agregando registro de las claves de los plus
            strAnv = "INSERT INTO AnvPluRp VALUES (" & PreparaStr(strPtrRp) & "," & PreparaStr(strNumPluRp) & "," & PreparaStr(strCveProVta) & ")"
            dapAnv.InsertCommand = New SqlCommand(strAnv, cnnBDAnvPv)
            strDatos = strAnv
            Actualiza_datosPv()
        Catch err As Exception
            MessageBox.Show(err.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapAnv.Dispose()
        End Try
    End Sub

#End Region

#Region " Venta "
    ''' <summary>
    ''' Counts the lines of the order file to size the first progress bar; an open or read error is
    ''' swallowed, so intMax becomes the number of lines read before it.
    ''' </summary>
    Private Sub Calcular_RegistrosOrder1()
        ' Calcular el máximo de registros de los plus vendidos
        intReg = 0
        Try
            FileOpen(2, strPathTrf & "\" & strOrder1, OpenMode.Input)
            While Not EOF(2)
                strLineaRo = LineInput(2)
                intReg = intReg + 1
            End While

        Catch err As Exception
        Finally
            FileClose(2)
        End Try
        intMax = intReg
    End Sub

    ''' <summary>
    ''' Each line carries a number in columns 1 to 5 and a name in columns 7 to 18; only numbers 1
    ''' to 8 are kept, and later lines overwrite earlier ones.
    ''' </summary>
    Private Sub Obtener_nombres_supercategorias()
        ' Digitar los nombres de las supercategorias
        Try
            FileOpen(3, strPathTrf & "\" & strPluToCsv, OpenMode.Input)
            While Not EOF(3)
                strLineaNs = LineInput(3)
                intK = Val(Mid(strLineaNs, 1, 5))
                If intK >= 1 And intK <= 8 Then
                    strSupT(intK) = Mid(strLineaNs, 7, 12).Trim()
                End If
                intLinea = intLinea + 1
            End While

        Catch err As Exception
            MessageBox.Show(err.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            FileClose(3)
        End Try
    End Sub

    ''' <summary>
    ''' Step 1 makes each PerformStep advance one record, with the maximum taken from
    ''' Calcular_RegistrosOrder1.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1
    End Sub
    ''' <summary>
    ''' Same setup for the second bar, bounded by intMaxFecha.
    ''' </summary>
    Private Sub Parametros_ProgressBar2()
        PBar2.Visible = True
        PBar2.Minimum = 0
        PBar2.Maximum = intMaxFecha
        PBar2.Value = 0
        PBar2.Step = 1
    End Sub
    ''' <summary>
    ''' Calcular_plus runs first so the import, type and location-type arrays hold this run's totals
    ''' before any of the loops below read them.
    ''' </summary>
    Private Sub Grabar_Venta()

        Call Calcular_plus()

        Call Grabar_VentaTotal()
        Call Grabar_VentaAnual()


        ' Para grabar AnvVtaLoc
        For intJ = 1 To 15
            If decImp(intJ) = 0 Then Continue For ' Para que no grabe vtas = 0
            strLoc = intJ.ToString
            intLoc = intJ
            ' Reasignar_strLoc reads intLoc, which is why intLoc is set just before it.
            Call Reasignar_strLoc()
            strLocFecha = strLoc & strAaaammdd
            ' Calculo % de desc.
            If decImp(intLoc) > 0 Then ' evitar division entre 0
                ' Example: decImp 200 and decAjuImp 20 give 0.1, so the discount is 200 * 0.1 =
                ' 20; the result reproduces the adjustment rounded to four decimals.
                decPorDsc = CDec(decAjuImp(intLoc)) / CDec(decImp(intLoc))
            Else
                decPorDsc = 0
            End If
            decDscLoc(intLoc) = decImp(intLoc) * decPorDsc
            decDscLoc(intLoc) = Math.Round(decDscLoc(intLoc), 4)
            Call Grabar_VentaLoc()
        Next
        ' Para grabar anvvtatip
        For intTip = 1 To 3
            If decVtaTip(intTip) = 0 Then Continue For ' Para que no grabe vtas = 0
            Call Define_strTip()
            strTipFecha = strTip & strAaaammdd
            ' Calculo % de desc.
            If decImpTot > 0 Then ' evitar division entre 0
                ' Type discounts use the overall ratio. For example, totals of 1000 and 50 give
                ' 0.05, so a type sale of 400 gets 20.
                decPorDsc = decAjuImpTot / decImpTot
            Else
                decPorDsc = 0
            End If
            decTem = decVtaTip(intTip)
            decDscTip(intTip) = decVtaTip(intTip) * decPorDsc
            decDscTip(intTip) = Math.Round(decDscTip(intTip), 4)
            ' decTem is left holding the rounded type discount when Grabar_VentaTipo runs.
            decTem = decDscTip(intTip)
            Call Grabar_VentaTipo()
        Next
        ' Para grabar anvvtalocmov
        For intLoc = 1 To 15
            strLoc = intLoc.ToString.Trim
            Call Reasignar_strLoc()
            ' Calculo % de desc.
            If decImp(intLoc) > 0 Then ' evitar division entre 0
                decPorDsc = decAjuImp(intLoc) / decImp(intLoc)
            Else
                decPorDsc = 0
            End If
            decDscLoc(intLoc) = decImp(intLoc) * decPorDsc
            decDscLoc(intLoc) = Math.Round(decDscLoc(intLoc), 4)
            For intTip = 1 To 3
                If decVtaTip(intTip) = 0 Then Continue For ' Para que no grabe vtas = 0
                Call Define_strTip()
                strLocTipFecha = strLoc & strTip & strAaaammdd
                ' Calculo % de desc.
                If decImpTot > 0 Then ' evitar division entre 0
                    decPorDsc = decAjuImpTot / decImpTot
                Else
                    decPorDsc = 0
                End If
                ' decDscLoc is overwritten per type with that location-type sale times the overall
                ' ratio, so after the inner loop it holds the last type's value.
                decDscLoc(intLoc) = decVtaLocTip(intLoc, intTip) * decPorDsc
                decDscLoc(intLoc) = Math.Round(decDscLoc(intLoc), 4)
                Call Grabar_VentaTipoLoc()
            Next

        Next

        ' Para grabar plus y ajustes por mesero
        Call Carga_meseros()
        ' If Carga_meseros failed, davMro is Nothing and no waiter is processed.
        For intJ = 1 To If(davMro Is Nothing, 0, davMro.Count)
            ' DataView rows are zero-based, hence intJ - 1.
            strNumMro = davMro(intJ - 1)("AnvMro_Num").ToString
            ' In VB, comparing a string to Nothing with = also matches an empty string, so a blank
            ' number falls back to "0000".
            If strNumMro = Nothing Then
                strNumMro = "0000"
            End If
            Call Calcular_PlusVendidosMro()
            ' Checked again after Calcular_PlusVendidosMro and before the number becomes part of
            ' the key.
            If strNumMro = Nothing Then
                strNumMro = "0000"
            End If
            ' Forms the waiter-and-date key matched by AnvVtaMro_NumFecha in Graba_PlusMro.
            strMroFecha = strNumMro & strAaaammdd
            Graba_PlusMro()
        Next
    End Sub

    ''' <summary>
    ''' Locations 1 to 9 keep the digit already in strLoc, and 10 to 15 become A to F, so the
    ''' location code is always one character.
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
#End Region

#Region " Grabar Meseros "

    ''' <summary>
    ''' Removes waiter sale rows whose import is zero, through cnnBDAnv.
    ''' </summary>
    Private Sub Borra_VtaMro()
        Try
            ' Elimina los registros de las ventas de meseros en cero
            strAnv = "DELETE AnvVtaMro  WHERE AnvVtaMro_Importe = " & PreparaStr(0)
            dapAnv.DeleteCommand = New SqlCommand(strAnv, cnnBDAnv)
            strDatos = strAnv
            Call Actualiza_datos()
        Catch err As Exception
            MessageBox.Show(err.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapAnv.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Writes the distinct and total PLU counts onto the waiter's row for the day; if no row
    ''' matches strMroFecha, nothing changes.
    ''' </summary>
    Private Sub Graba_PlusMro()
        ' Evitar que intplu sea 0
        If intPlu = 0 Then
            intPlu = 1
        End If
        Try
            strAnv = "UPDATE AnvVtaMro SET AnvVtaMro_PlusDif = " & PreparaStr(intPluDifMro) & " ,AnvVtaMro_PlusTotal = " & PreparaStr(intPlu) & " WHERE AnvVtaMro_NumFecha = " & PreparaStr(strMroFecha)
            dapAnv.UpdateCommand = New SqlCommand(strAnv, cnnBDAnv)
            strDatos = strAnv
            Call Actualiza_datos()
        Catch err As Exception
            MessageBox.Show(err.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapAnv.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Loads every waiter into davMro; the Finally block disposes the adapter and connection
    ''' whether or not the fill succeeded.
    ''' </summary>
    Private Sub Carga_meseros()
        davMro = Nothing
        Try
            cnnBDMro.ConnectionString = modstrcnnBDANV
            cnnBDMro.Open()
            strMro = "SELECT * FROM AnvMro"
            dapMro.SelectCommand = New SqlCommand(strMro, cnnBDAnv)
            dasMro = New DataSet
            dapMro.Fill(dasMro, "tblMro")
            If dasMro IsNot Nothing Then
                davMro = New DataView
                davMro = dasMro.Tables("tblMro").DefaultView
            End If
        Catch err As Exception
            MessageBox.Show(err.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapMro.Dispose()
            If dasMro IsNot Nothing Then dasMro.Dispose()
            cnnBDMro.Close()
            cnnBDMro.Dispose()
        End Try
    End Sub

#End Region

End Class
