Imports System.Data.SqlClient
Imports System.Math

Partial Class frmAnv_ManAcuDiaAnt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the leading digit of the PLU number, used as a 1-based position into modVecPrm when a
    ''' new PLU row is saved.
    ''' </summary>
    Dim intSup As Integer
    Dim intDifTipo, intMenTipo As Integer
    ''' <summary>
    ''' Per-type accumulators indexed by intTip. intPluTip and intMenTip supply the PlusDif and Menu
    ''' columns for both the type rows and the type-per-outlet rows.
    ''' </summary>
    Dim intPluTip() As Integer
    Dim intMenTip() As Integer

    Dim intRegPluCancg As Integer

    Dim strNomPlu As String
    Dim strNcoPlu As String
    Dim strPluFecha, strPluFechaLoc As String
    Dim strSup, strCat, strSub As String

    Dim decIvaTip() As Decimal
    Dim decPluTip() As Decimal
    ''' <summary>
    ''' Per-outlet, per-type accumulators indexed as (intLoc, intTip).
    ''' </summary>
    Dim decIvaLocTip(,) As Decimal
    Dim decPluLocTip(,) As Decimal
    Dim decImpPlug As Decimal
    Dim decIvaPlug As Decimal
    Dim decCanPlug As Decimal
    Dim decImpPluCancg As Decimal
    Dim decCanPluCancg As Decimal
    ''' <summary>
    ''' Results of Asigna_CamposTipo and Asigna_CamposTipoLoc, shared by both save paths; each call
    ''' overwrites them.
    ''' </summary>
    Dim decImpTipo As Decimal
    Dim decIvaTipo As Decimal
    Dim decPluTipo As Decimal

    Dim strNomLar As String
    Dim strNomCor As String
    ''' <summary>
    ''' Written only by the PLU inserts; Valida_Nombres fills any that are empty just before the
    ''' insert.
    ''' </summary>
    Dim strNomSupg, strNomCatg, strNomSubg As String
    Dim strNcoSupg, strNcoCatg, strNcoSubg As String

#Region " Tipo "

    Private Sub Grabar_VentaTipo()
        ' Leer_Venta reads the lookup text from strAnv; the INSERT or UPDATE built below then
        ' replaces it.
        strAnv = "SELECT * FROM AnvTipTot " _
               & "WHERE AnvTipTot_TipFec = " & PreparaStr(strTipFecha)
        Call Leer_Venta()
        ' Rounding runs before the split, so net and tax are worked out from 4-place figures.
        Call RedondearTipo()
        Call Asigna_CamposTipo()
        ' A zero net amount saves nothing: no row is inserted, and an existing row keeps its old
        ' figures.
        If decImpTipo = 0 Then Exit Sub
        If Not bolExisteRegistro Then
            Try
                ' VALUES are positional, so their order must match the AnvTipTot columns; the last
                ' four columns get 0.
                strAnv = "INSERT INTO AnvTipTot VALUES (" _
                       & PreparaStr(strTipFecha) & "," _
                       & PreparaStr(strTip) & "," _
                       & PreparaStr(strFechag) & "," _
                       & PreparaStr(decImpTipo) & "," _
                       & PreparaStr(decIvaTipo) & "," _
                       & PreparaStr(decPluTipo) & "," _
                       & PreparaStr(intDifTipo) & "," _
                       & PreparaStr(intMenTipo) & "," _
                       & PreparaStr(0) & "," _
                       & PreparaStr(0) & "," _
                       & PreparaStr(0) & "," _
                       & PreparaStr(0) & ")"
                dapAnv.InsertCommand = New SqlCommand(strAnv, cnnBDAnv)
                strDatos = strAnv
                Call Actualiza_datos()
            Catch ex As Exception
                ' A failed save only shows a message box, and the caller carries on.
                MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                dapAnv.Dispose()
            End Try
        Else
            Try
                ' The key, type and date columns and the four trailing columns keep their stored
                ' values.
                strAnv = "UPDATE AnvTipTot SET " _
                       & "AnvTipTot_Venta = " & PreparaStr(decImpTipo) _
                       & " ,AnvTipTot_Iva = " & PreparaStr(decIvaTipo) _
                       & " ,AnvTipTot_Plus = " & PreparaStr(decPluTipo) _
                       & " ,AnvTipTot_PlusDif = " & PreparaStr(intDifTipo) _
                       & " ,AnvTipTot_Menu = " & PreparaStr(intMenTipo) _
                       & " WHERE AnvTipTot_TipFec = " & PreparaStr(strTipFecha)
                dapAnv.UpdateCommand = New SqlCommand(strAnv, cnnBDAnv)
                strDatos = strAnv
                Call Actualiza_datos()
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                dapAnv.Dispose()
            End Try
        End If
    End Sub

    Private Sub Asigna_CamposTipo()
        If modIvaInc = "1" Then
            ' With tax included in prices, the tax is divided out after the discount. For example,
            ' 1160 sales with 0 discount at modIva 16 gives 1000.
            decImpTipo = (decVtaTip(intTip) - decDscTip(intTip)) / (1 + modIva / 100)
            decImpTipo = Round(decImpTipo, 4)
            ' Tax is taken as the remainder, so net plus tax equals sales minus discount exactly
            ' (1160 - 1000 = 160).
            decIvaTipo = (decVtaTip(intTip) - decDscTip(intTip)) - decImpTipo
        Else
            decTem = decVtaTip(intTip)
            decTem = decDscTip(intTip)
            decTem = decIvaTip(intTip)
            ' Without included tax, the net is simply sales minus discount, and the tax comes from
            ' the accumulated value.
            decImpTipo = decVtaTip(intTip) - decDscTip(intTip)
            decImpTipo = Round(decImpTipo, 4)
            ' Unless the 11th character of modVecRep is "1", the tax is scaled down by the
            ' discount ratio. For example, a tax of 16 with decPorDsc 0.1 gives 14.4.
            If Mid(modVecRep, 11, 1) <> "1" Then
                decIvaTipo = decIvaTip(intTip) * (1 - decPorDsc)
            Else
                decIvaTipo = decIvaTip(intTip)
            End If
        End If
        decImpTipo = Round(decImpTipo, 4)
        decIvaTipo = Round(decIvaTipo, 4)
        ' These three values are copied straight from the intTip slot, without rounding.
        decPluTipo = decPluTip(intTip)
        intDifTipo = intPluTip(intTip)
        intMenTipo = intMenTip(intTip)
    End Sub

    Private Sub RedondearTipo()

        ' Rounds the accumulators in place, so any later read of this slot sees the rounded value.
        decVtaTip(intTip) = Round(decVtaTip(intTip), 4)
        decIvaTip(intTip) = Round(decIvaTip(intTip), 4)
    End Sub

#End Region

#Region " Tipo, Localidad "

    ''' <summary>
    ''' Follows the same flow as Grabar_VentaTipo, but saves one row per outlet and type, keyed by
    ''' strLocTipFecha. intLoc and intTip must point at the slot before this is called.
    ''' </summary>
    Private Sub Grabar_VentaTipoLoc()
        strAnv = "SELECT * FROM AnvTipLoc " _
               & "WHERE AnvTipLoc_LTipFec = " & PreparaStr(strLocTipFecha)
        Call Leer_Venta()
        Call RedondearTipoLoc()
        Call Asigna_CamposTipoLoc()
        If decImpTipo = 0 Then Exit Sub
        If Not bolExisteRegistro Then
            Try
                ' VALUES are positional in AnvTipLoc column order, with the outlet placed between
                ' the key and the type; there are no trailing zero columns.
                strAnv = "INSERT INTO AnvTipLoc VALUES (" _
                       & PreparaStr(strLocTipFecha) & "," _
                       & PreparaStr(strLoc) & "," _
                       & PreparaStr(strTip) & "," _
                       & PreparaStr(strFechag) & "," _
                       & PreparaStr(decImpTipo) & "," _
                       & PreparaStr(decIvaTipo) & "," _
                       & PreparaStr(decPluTipo) & "," _
                       & PreparaStr(intDifTipo) & "," _
                       & PreparaStr(intMenTipo) & ")"
                dapAnv.InsertCommand = New SqlCommand(strAnv, cnnBDAnv)
                strDatos = strAnv
                Call Actualiza_datos()
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                dapAnv.Dispose()
            End Try
        Else
            Try
                strAnv = "UPDATE AnvTipLoc SET " _
                       & "AnvTipLoc_Venta = " & PreparaStr(decImpTipo) _
                       & " ,AnvTipLoc_Iva = " & PreparaStr(decIvaTipo) _
                       & " ,AnvTipLoc_Plus = " & PreparaStr(decPluTipo) _
                       & " ,AnvTipLoc_PlusDif = " & PreparaStr(intDifTipo) _
                       & " ,AnvTipLoc_Menu = " & PreparaStr(intMenTipo) _
                       & " WHERE AnvTipLoc_LTipFec = " & PreparaStr(strLocTipFecha)
                dapAnv.UpdateCommand = New SqlCommand(strAnv, cnnBDAnv)
                strDatos = strAnv
                Call Actualiza_datos()
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                dapAnv.Dispose()
            End Try
        End If
    End Sub

    Private Sub Asigna_CamposTipoLoc()
        If modIvaInc = "1" Then
            ' The discount taken off is the outlet's whole decDscLoc(intLoc), so it is the same
            ' for every type of that outlet.
            decImpTipo = (decVtaLocTip(intLoc, intTip) - decDscLoc(intLoc)) / (1 + modIva / 100)
            decImpTipo = Round(decImpTipo, 4)
            decIvaTipo = (decVtaLocTip(intLoc, intTip) - decDscLoc(intLoc)) - decImpTipo
        Else
            decTem = decVtaLocTip(intLoc, intTip)
            decTem = decDscLoc(intLoc)
            decTem = decIvaLocTip(intLoc, intTip)
            decImpTipo = decVtaLocTip(intLoc, intTip) - decDscLoc(intLoc)
            decImpTipo = Round(decImpTipo, 4)
            If Mid(modVecRep, 11, 1) <> "1" Then
                ' Uses the same modVecRep switch as the type-wide version.
                decIvaTipo = decIvaLocTip(intLoc, intTip) * (1 - decPorDsc)
            Else
                decIvaTipo = decIvaLocTip(intLoc, intTip)
            End If
        End If

        decImpTipo = Round(decImpTipo, 4)
        decIvaTipo = Round(decIvaTipo, 4)
        decPluTipo = decPluLocTip(intLoc, intTip)
        ' The PLU-count and menu values come from the type-wide arrays, so every outlet row of a
        ' type gets the same two counts.
        intDifTipo = intPluTip(intTip)
        intMenTipo = intMenTip(intTip)
    End Sub

    Private Sub RedondearTipoLoc()
        ' Rounds the (intLoc, intTip) slot in place before Asigna_CamposTipoLoc reads it.
        decVtaLocTip(intLoc, intTip) = Round(decVtaLocTip(intLoc, intTip), 4)
        decIvaLocTip(intLoc, intTip) = Round(decIvaLocTip(intLoc, intTip), 4)
    End Sub

#End Region

#Region " Plu "

    ''' <summary>
    ''' Saves one PLU's figures for the day into AnvVtaPlu, keyed by strPluFecha. The figures come
    ''' from Asigna_CamposPlu, which runs after Leer_VentaPlu.
    ''' </summary>
    Private Sub Grabar_VentaPlu()
        Call Leer_VentaPlu()
        Call Asigna_CamposPlu()
        ' Zero units are stored as 0.0001, on both insert and update.
        If decCanPlug = 0 Then decCanPlug = 0.0001D
        If Not bolExisteRegistro Then
            ' strNumPlu must start with a digit from 1 to 9. For example, "305" gives 3, and
            ' strTip becomes the 3rd character of modVecPrm. A 0 or a non-digit gives 0, and Mid
            ' then throws because its start must be at least 1; this happens before the Try.
            intSup = CInt(Val(Mid(strNumPlu, 1, 1)))
            strTip = Mid(modVecPrm, intSup, 1)

            ' The type is worked out only for a new row; the update branch leaves it untouched.
            Call Define_intTip()
            Call Define_strTip()
            Try
                ' Defaults are applied inside the Try, and only when a new row is inserted.
                Call Valida_Nombres()
                ' Inserts 21 positional values in AnvVtaPlu column order. Names, group codes and
                ' type are written once here and are never updated.
                strAnv = "INSERT INTO AnvVtaPlu VALUES (" _
                       & PreparaStr(strPluFecha) & "," _
                       & PreparaStr(strFechag) & "," _
                       & PreparaStr(strNumPlu) & "," _
                       & PreparaStr(strSup) & "," _
                       & PreparaStr(strCat) & "," _
                       & PreparaStr(strSub) & "," _
                       & PreparaStr(strNomPlu) & "," _
                       & PreparaStr(strNcoPlu) & "," _
                       & PreparaStr(decImpPlug) & "," _
                       & PreparaStr(decIvaPlug) & "," _
                       & PreparaStr(decCanPlug) & "," _
                       & PreparaStr(decImpPluCancg) & "," _
                       & PreparaStr(decCanPluCancg) & "," _
                       & PreparaStr(intRegPluCancg) & "," _
                       & PreparaStr(strNomSupg) & "," _
                       & PreparaStr(strNomCatg) & "," _
                       & PreparaStr(strNomSubg) & "," _
                       & PreparaStr(strNcoSupg) & "," _
                       & PreparaStr(strNcoCatg) & "," _
                       & PreparaStr(strNcoSubg) & "," _
                       & PreparaStr(strTip) & ")"
                dapAnv.InsertCommand = New SqlCommand(strAnv, cnnBDAnv)
                strDatos = strAnv
                Call Actualiza_datos()
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                dapAnv.Dispose()
            End Try
        Else
            Try
                ' Only the sale and cancellation figures change; names and groups stay as they
                ' were first inserted.
                strAnv = "UPDATE AnvVtaPlu SET " _
                       & "AnvVtaPlu_VtaImporte = " & PreparaStr(decImpPlug) _
                       & " ,AnvVtaPlu_Iva = " & PreparaStr(decIvaPlug) _
                       & " ,AnvVtaPlu_VtaUnidades = " & PreparaStr(decCanPlug) _
                       & " ,AnvVtaPlu_CancImporte = " & PreparaStr(decImpPluCancg) _
                       & " ,AnvVtaPlu_CancUnidades = " & PreparaStr(decCanPluCancg) _
                       & " ,AnvVtaPlu_CancRegs = " & PreparaStr(intRegPluCancg) _
                       & " WHERE AnvVtaPlu_PluFecha = " & PreparaStr(strPluFecha)
                dapAnv.UpdateCommand = New SqlCommand(strAnv, cnnBDAnv)
                strDatos = strAnv
                Call Actualiza_datos()
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                dapAnv.Dispose()
            End Try
        End If
    End Sub

    Private Sub Valida_Nombres()
        ' Len of Nothing is 0, so unset names get a default too. Every blank field gets a fixed
        ' label, and a blank outlet becomes "0".
        If Len(strNomPlu) = 0 Then strNomPlu = "PLU"
        If Len(strNcoPlu) = 0 Then strNcoPlu = "Plu"
        If Len(strNomSupg) = 0 Then strNomSupg = "SUPERCAT"
        If Len(strNomCatg) = 0 Then strNomCatg = "Supercat"
        If Len(strNomSubg) = 0 Then strNomSubg = "SUBCAT"
        If Len(strNcoSupg) = 0 Then strNcoSupg = "SubCat"
        If Len(strNcoCatg) = 0 Then strNcoCatg = "CATEG"
        If Len(strNcoSubg) = 0 Then strNcoSubg = "Categ"
        If Len(strNomLar) = 0 Then strNomLar = "NUMERO"
        If Len(strNomCor) = 0 Then strNomCor = "Numero"
        If Len(strNol) = 0 Then strNol = "PLU"
        If Len(strNoc) = 0 Then strNoc = "Plu"
        If Len(strLoc) = 0 Then strLoc = "0"
    End Sub

#End Region

#Region " Plu, Localidad "

    ''' <summary>
    ''' Follows the same flow as Grabar_VentaPlu, but for AnvVtaPluLoc keyed by strPluFechaLoc, and
    ''' shares Asigna_CamposPlu for the figures.
    ''' </summary>
    Private Sub Grabar_VentaPluLoc()
        Call Leer_VentaPluLoc()
        Call Asigna_CamposPlu()
        If decCanPlug = 0 Then decCanPlug = 0.0001D
        If Not bolExisteRegistro Then
            intSup = CInt(Val(Mid(strNumPlu, 1, 1)))
            strTip = Mid(modVecPrm, intSup, 1)

            Call Define_intTip()
            Call Define_strTip()
            Try
                ' Runs before strLoc is used below, so an empty outlet is stored as "0".
                Call Valida_Nombres()
                ' Adds the outlet and a last column made by joining the PLU number and the outlet.
                ' For example, "305" and "2" give "3052".
                strAnv = "INSERT INTO AnvVtaPluLoc VALUES (" _
                       & PreparaStr(strPluFechaLoc) & "," _
                       & PreparaStr(strFechag) & "," _
                       & PreparaStr(strNumPlu) & "," _
                       & PreparaStr(strSup) & "," _
                       & PreparaStr(strCat) & "," _
                       & PreparaStr(strSub) & "," _
                       & PreparaStr(strNomPlu) & "," _
                       & PreparaStr(strNcoPlu) & "," _
                       & PreparaStr(decImpPlug) & "," _
                       & PreparaStr(decIvaPlug) & "," _
                       & PreparaStr(decCanPlug) & "," _
                       & PreparaStr(decImpPluCancg) & "," _
                       & PreparaStr(decCanPluCancg) & "," _
                       & PreparaStr(intRegPluCancg) & "," _
                       & PreparaStr(strNomSupg) & "," _
                       & PreparaStr(strNomCatg) & "," _
                       & PreparaStr(strNomSubg) & "," _
                       & PreparaStr(strNcoSupg) & "," _
                       & PreparaStr(strNcoCatg) & "," _
                       & PreparaStr(strNcoSubg) & "," _
                       & PreparaStr(strTip) & "," _
                       & PreparaStr(strLoc) & "," _
                       & PreparaStr(strNumPlu & strLoc) & ")"
                dapAnv.InsertCommand = New SqlCommand(strAnv, cnnBDAnv)
                strDatos = strAnv
                Call Actualiza_datos()
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                dapAnv.Dispose()
            End Try
        Else
            Try
                ' Sets the same figures as the PLU-wide update, matched on strPluFechaLoc.
                strAnv = "UPDATE AnvVtaPluLoc SET " _
                       & "AnvVtaPluLoc_VtaImporte = " & PreparaStr(decImpPlug) _
                       & " ,AnvVtaPluLoc_Iva = " & PreparaStr(decIvaPlug) _
                       & " ,AnvVtaPluLoc_VtaUnidades = " & PreparaStr(decCanPlug) _
                       & " ,AnvVtaPluLoc_CancImporte = " & PreparaStr(decImpPluCancg) _
                       & " ,AnvVtaPluLoc_CancUnidades = " & PreparaStr(decCanPluCancg) _
                       & " ,AnvVtaPluLoc_CancRegs = " & PreparaStr(intRegPluCancg) _
                       & " WHERE AnvVtaPluLoc_PluFechaLoc = " & PreparaStr(strPluFechaLoc)
                dapAnv.UpdateCommand = New SqlCommand(strAnv, cnnBDAnv)
                strDatos = strAnv
                Call Actualiza_datos()
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                dapAnv.Dispose()
            End Try
        End If
    End Sub

#End Region

End Class
