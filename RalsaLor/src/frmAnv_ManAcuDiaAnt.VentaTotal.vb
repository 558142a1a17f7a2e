' Writes the day's sales summary as a grand-total row in AnvVtaTot keyed by strFechag and a
' per-location row in AnvVtaLoc keyed by strLocFecha. Each writer puts a SELECT in strAnv and lets
' Leer_Venta set bolExisteRegistro, which chooses INSERT or UPDATE. It then rounds to four places,
' replaces zero amounts and passes the SQL text through strDatos to Actualiza_datos. The location
' path first copies slot intLoc of the per-location arrays into scalar fields, so intLoc and those
' arrays must be filled beforehand. Option Strict Off lets Double results narrow silently into the
' Decimal fields.
Option Strict Off
Option Explicit On

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient
Imports ZipForgeLib

Partial Public Class frmAnv_ManAcuDiaAnt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Created once with the form and reopened on each Calcular_decTem call; whenever Open
    ''' succeeds, that call ends by closing and disposing it.
    ''' </summary>
    Dim cnnBDAnvSum As New SqlConnection

    Dim cmdSum As SqlCommand
    ''' <summary>
    ''' Scalar SQL that Calcular_decTem runs; the caller must assign it before each call and reads
    ''' the result from decTem.
    ''' </summary>
    Dim strSum As String


    ''' <summary>
    ''' Class-level counter used by Iniciar_VecVta, which leaves it at 13, so a caller looping on
    ''' intI loses its position.
    ''' </summary>
    Dim intI As Integer
    Dim intClientes As Integer
    Dim intCuentas As Integer
    Dim intNotas As Integer
    Dim decVtaPlu As Decimal

    Dim intCancReg As Integer
    Dim intAjusReg As Integer

    ''' <summary>
    ''' Per-location arrays read at index intLoc by Asigna_camposLoc; they must already be
    ''' dimensioned to include intLoc, or the copy throws.
    ''' </summary>
    Dim intPluLoc() As Integer
    Dim intCanReg() As Integer
    Dim intAjuReg() As Integer
    Dim intCue() As Integer
    Dim intNot() As Integer
    Dim intPer() As Integer


    Dim intPerTot As Integer
    Dim intCueTot As Integer
    Dim intNotTot As Integer
    Dim intAjuRegTot As Integer
    Dim intCanRegTot As Integer
    Dim intPluDifTot As Integer

    Dim intEfecNum As Integer
    Dim intTarjNum As Integer
    Dim intPropNum As Integer
    Dim intOtroNum As Integer
    Dim intEfeNum() As Integer
    Dim intTarNum() As Integer
    Dim intProNum() As Integer
    Dim intOtrNum() As Integer

    Dim decPropImp As Decimal
    Dim decCancImp As Decimal
    Dim decCancPlu As Decimal
    Dim decVtaImp As Decimal
    Dim decIvaImp As Decimal

    Dim decUni() As Decimal
    Dim decCanImp() As Decimal
    Dim decCanUni() As Decimal
    Dim decIva() As Decimal
    ''' <summary>
    ''' Only slot 4 is used here: Asigna_camposLoc stores the location's adjustment amount there,
    ''' overwriting what it held, and both AnvVtaLoc statements read it back.
    ''' </summary>
    Dim decPagImp() As Decimal
    Dim decAbi() As Decimal
    Dim decProImp() As Decimal
    Dim decEfeImp() As Decimal
    Dim decTarjImp() As Decimal
    Dim decOtrImp() As Decimal

    Dim decEfec As Decimal
    Dim decTarj As Decimal
    Dim decOtro As Decimal

    Dim decImpTotA As Decimal
    Dim decIvaTot As Decimal
    Dim decUniTot As Decimal
    Dim decProImpTot As Decimal
    Dim decCanImpTot As Decimal
    Dim decCanUniTot As Decimal
    Dim decAbie As Decimal

    ''' <summary>
    ''' The INSERT gives 28 positional values that must follow the table's column order, writing
    ''' intPerTot twice and four zeros at the end. The UPDATE names 22 columns and leaves the others
    ''' as stored.
    ''' </summary>
    Private Sub Grabar_VentaTotal()
        strAnv = "SELECT * FROM AnvVtaTot" & " WHERE AnvVtaTot_Fecha = " & PreparaStr(strFechag)
        Leer_Venta()
        Redondear()
        Validar_DivCero()

        'Ajuste de impuesto
        decImpTot = Math.Round(decImpTot, 4)
        decAjuImpTot = Math.Round(decAjuImpTot, 4)
        ' With tax included at modIva 16, decImpTot 126 and decAjuImpTot 10 give 116, then 116 /
        ' 1.16 = 100 and decIvaTot = 126 - 100 - 10 = 16; otherwise decImpTotA stays 116 and
        ' decIvaTot keeps its accumulated value.
        decImpTotA = decImpTot - decAjuImpTot

        If modIvaInc = "1" Then
            decImpTotA = decImpTotA / (1 + modIva / 100)
            decImpTotA = Math.Round(decImpTotA, 4)
            decIvaTot = decImpTot - decImpTotA - decAjuImpTot
        End If

        If bolExisteRegistro = False Then
            Try

                strAnv = "INSERT INTO AnvVtaTot VALUES (" & PreparaStr(strFechag) & "," & PreparaStr(decImpTotA) & _
                "," & PreparaStr(decUniTot) & "," & PreparaStr(intPluDifTot) & "," & PreparaStr(intPlu) & _
                "," & PreparaStr(decCanImpTot) & "," & PreparaStr(decCanUniTot) & "," & PreparaStr(intCanRegTot) & _
                "," & PreparaStr(decIvaTot) & "," & PreparaStr(decAjuImpTot) & "," & PreparaStr(intAjuRegTot) & _
                "," & PreparaStr(decProImpTot) & "," & PreparaStr(intCueTot) & "," & PreparaStr(intNotTot) & _
                "," & PreparaStr(intPerTot) & "," & PreparaStr(decAbie) & "," & PreparaStr(decEfec) & _
                "," & PreparaStr(intEfecNum) & "," & PreparaStr(decTarj) & "," & PreparaStr(intTarjNum) & _
                "," & PreparaStr(intPropNum) & "," & PreparaStr(decOtro) & "," & PreparaStr(intOtroNum) & _
                "," & PreparaStr(intPerTot) & "," & PreparaStr(0) & "," & PreparaStr(0) & _
                "," & PreparaStr(0) & "," & PreparaStr(0) & ")"
                ' A failed write is shown in a message box and not rethrown, so the caller carries
                ' on; dapAnv is disposed in either case.
                dapAnv.InsertCommand = New SqlCommand(strAnv, cnnBDAnv)
                strDatos = strAnv
                Actualiza_datos()

            Catch err As Exception
                MessageBox.Show(err.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                dapAnv.Dispose()
            End Try
        Else
            Try

                strAnv = "UPDATE AnvVtaTot" & " SET AnvVtaTot_Importe = " & PreparaStr(decImpTotA) & _
                " ,AnvVtaTot_Unidades = " & PreparaStr(decUniTot) & _
                " ,AnvVtaTot_PlusDif = " & PreparaStr(intPluDifTot) & _
                " ,AnvVtaTot_PlusTotal = " & PreparaStr(intPlu) & _
                " ,AnvVtaTot_CancImporte = " & PreparaStr(decCanImpTot) & _
                " ,AnvVtaTot_CancUnidades = " & PreparaStr(decCanUniTot) & _
                " ,AnvVtaTot_CancRegistros = " & PreparaStr(intCanRegTot) & _
                " ,AnvVtaTot_Iva = " & PreparaStr(decIvaTot) & _
                " ,AnvVtaTot_AjustesImporte = " & PreparaStr(decAjuImpTot) & _
                " ,AnvVtaTot_AjustesRegistros = " & PreparaStr(intAjuRegTot) & _
                " ,AnvVtaTot_Propina = " & PreparaStr(decProImpTot) & _
                " ,AnvVtaTot_Cuentas = " & PreparaStr(intCueTot) & _
                " ,AnvVtaTot_Notas = " & PreparaStr(intNotTot) & _
                " ,AnvVtaTot_Personas = " & PreparaStr(intPerTot) & _
                " ,AnvVtaTot_Abierto = " & PreparaStr(decAbie) & _
                " ,AnvVtaTot_Efectivo = " & PreparaStr(decEfec) & _
                " ,AnvVtaTot_EfeNum = " & PreparaStr(intEfecNum) & _
                " ,AnvVtaTot_Tarjetas = " & PreparaStr(decTarj) & _
                " ,AnvVtaTot_TarNum = " & PreparaStr(intTarjNum) & _
                " ,AnvVtaTot_ProNum = " & PreparaStr(intPropNum) & _
                " ,AnvVtaTot_Otros = " & PreparaStr(decOtro) & _
                " ,AnvVtaTot_OtrNum = " & PreparaStr(intOtroNum) & _
                " WHERE AnvVtaTot_Fecha = " & PreparaStr(strFechag)
                dapAnv.UpdateCommand = New SqlCommand(strAnv, cnnBDAnv)
                strDatos = strAnv
                Actualiza_datos()

            Catch err As Exception
                MessageBox.Show(err.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                dapAnv.Dispose()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' A DBNull result or any exception while executing or converting sets decTem to 0, and an
    ''' empty result comes back as Nothing, which CType also turns into 0. An exception from Open is
    ''' raised before the Try blocks, reaches the caller and leaves decTem unchanged.
    ''' </summary>
    Private Sub Calcular_decTem()
        cnnBDAnvSum.ConnectionString = modstrcnnBDANV
        cnnBDAnvSum.Open()
        Try
            cmdSum = New SqlCommand(strSum, cnnBDAnvSum)
            Try
                Try
                    Dim objResult As Object
                    objResult = cmdSum.ExecuteScalar()
                    If IsDBNull(objResult) Then
                        decTem = 0
                        Exit Try
                    Else
                        decTem = CType(objResult, Decimal)
                        Exit Try
                    End If

                Catch ex As Exception

                    decTem = 0
                    Exit Try
                End Try

            Catch ex As Exception

                decTem = 0
                Exit Try
            End Try

        Catch ex As Exception
            Exit Try

        Finally
            ' Disposed in Finally even when the query failed; the connection is closed only after
            ' this.
            cmdSum.Dispose()
        End Try
        cnnBDAnvSum.Close()
        cnnBDAnvSum.Dispose()
    End Sub

    ''' <summary>
    ''' Clears decVecVta(1) through decVecVta(12); element 0, if present, is left as it was.
    ''' </summary>
    Private Sub Iniciar_VecVta()
        For intI = 1 To 12
            decVecVta(intI) = 0
        Next intI
    End Sub

    ''' <summary>
    ''' Math.Round on Decimal rounds midpoints to even, so 1.23455 becomes 1.2346 and 1.23445
    ''' becomes 1.2344.
    ''' </summary>
    Private Sub Redondear()
        decImpTot = Math.Round(decImpTot, 4)
        decUniTot = Math.Round(decUniTot, 4)
        decCanImpTot = Math.Round(decCanImpTot, 4)
        decCanUniTot = Math.Round(decCanUniTot, 4)
        decIvaTot = Math.Round(decIvaTot, 4)
        decAjuImpTot = Math.Round(decAjuImpTot, 4)
        decProImpTot = Math.Round(decProImpTot, 4)
        decEfec = Math.Round(decEfec, 4)
        decTarj = Math.Round(decTarj, 4)
        decOtro = Math.Round(decOtro, 4)
    End Sub

    ''' <summary>
    ''' The INSERT gives 30 positional values, intClientes twice and four closing zeros. The UPDATE
    ''' names 24 columns, rewriting the date and location too.
    ''' </summary>
    Private Sub Grabar_VentaLoc()
        strAnv = "SELECT * FROM AnvVtaLoc" & " WHERE AnvVtaLoc_LocFecha = " & PreparaStr(strLocFecha)
        Leer_Venta()
        ' Asigna_camposLoc fills the fields and rounds decVtaImp itself; all are rounded after it.
        Asigna_camposLoc()
        RedondearLoc()
        ' Runs after rounding, so a zero decVtaImp or decTarj is stored as 0.0001 rather than 0.
        Validar_DivCero()

        If bolExisteRegistro = False Then
            Try

                strAnv = "INSERT INTO AnvVtaLoc VALUES (" & PreparaStr(strLocFecha) & "," & PreparaStr(strFechag) & _
                "," & PreparaStr(strLoc) & "," & PreparaStr(decVtaImp) & "," & PreparaStr(decVtaPlu) & _
                "," & PreparaStr(intPluDif) & "," & PreparaStr(intPlu) & "," & PreparaStr(decCancImp) & _
                "," & PreparaStr(decCancPlu) & "," & PreparaStr(intCancReg) & "," & PreparaStr(decIvaImp) & _
                "," & PreparaStr(decPagImp(4)) & "," & PreparaStr(intAjusReg) & "," & PreparaStr(decPropImp) & _
                "," & PreparaStr(intCuentas) & "," & PreparaStr(intNotas) & "," & PreparaStr(intClientes) & _
                "," & PreparaStr(decAbie) & "," & PreparaStr(decEfec) & "," & PreparaStr(intEfecNum) & _
                "," & PreparaStr(decTarj) & "," & PreparaStr(intTarjNum) & "," & PreparaStr(intPropNum) & _
                "," & PreparaStr(decOtro) & "," & PreparaStr(intOtroNum) & "," & PreparaStr(intClientes) & _
                "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & ")"
                dapAnv.InsertCommand = New SqlCommand(strAnv, cnnBDAnv)
                strDatos = strAnv
                Actualiza_datos()

            Catch err As Exception
                MessageBox.Show(err.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                dapAnv.Dispose()
            End Try
        Else
            Try

                strAnv = "UPDATE AnvVtaLoc" & " SET AnvVtaLoc_Fecha = " & PreparaStr(strFechag) & _
                " ,AnvVtaLoc_Loc = " & PreparaStr(strLoc) & _
                " ,AnvVtaLoc_Importe = " & PreparaStr(decVtaImp) & _
                " ,AnvVtaLoc_Unidades = " & PreparaStr(decVtaPlu) & _
                " ,AnvVtaLoc_PlusDif = " & PreparaStr(intPluDif) & _
                " ,AnvVtaLoc_PlusTotal = " & PreparaStr(intPlu) & _
                " ,AnvVtaLoc_CancImporte = " & PreparaStr(decCancImp) & _
                " ,AnvVtaLoc_CancUnidades = " & PreparaStr(decCancPlu) & _
                " ,AnvVtaLoc_CancRegistros = " & PreparaStr(intCancReg) & _
                " ,AnvVtaLoc_Iva = " & PreparaStr(decIvaImp) & _
                " ,AnvVtaLoc_AjustesImporte = " & PreparaStr(decPagImp(4)) & _
                " ,AnvVtaLoc_AjustesRegistros = " & PreparaStr(intAjusReg) & _
                " ,AnvVtaLoc_Propina = " & PreparaStr(decPropImp) & _
                " ,AnvVtaLoc_Cuentas = " & PreparaStr(intCuentas) & _
                " ,AnvVtaLoc_Notas = " & PreparaStr(intNotas) & _
                " ,AnvVtaLoc_Personas = " & PreparaStr(intClientes) & _
                " ,AnvVtaLoc_Abierto = " & PreparaStr(decAbie) & _
                " ,AnvVtaLoc_Efectivo = " & PreparaStr(decEfec) & _
                " ,AnvVtaLoc_EfeNum = " & PreparaStr(intEfecNum) & _
                " ,AnvVtaLoc_Tarjetas = " & PreparaStr(decTarj) & _
                " ,AnvVtaLoc_TarNum = " & PreparaStr(intTarjNum) & _
                " ,AnvVtaLoc_ProNum = " & PreparaStr(intPropNum) & _
                " ,AnvVtaLoc_Otros = " & PreparaStr(decOtro) & _
                " ,AnvVtaLoc_OtrNum = " & PreparaStr(intOtroNum) & _
                " WHERE AnvVtaLoc_LocFecha = " & PreparaStr(strLocFecha)
                dapAnv.UpdateCommand = New SqlCommand(strAnv, cnnBDAnv)
                strDatos = strAnv
                Actualiza_datos()

            Catch err As Exception
                MessageBox.Show(err.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                dapAnv.Dispose()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Only an exact zero is replaced by 10 ^ -4 = 0.0001, a Double narrowed into Decimal; negative
    ''' values pass through. AnvVtaTot has no column for decVtaImp, so there only decTarj is
    ''' affected.
    ''' </summary>
    Private Sub Validar_DivCero()
        If decTarj = 0 Then
            decTarj = 10 ^ -4
        End If

        If decVtaImp = 0 Then
            decVtaImp = 10 ^ -4
        End If
    End Sub

    ''' <summary>
    ''' decVtaImp is the sale net of the location discount. With tax included, modIva 16, decImp 240
    ''' and decDscLoc 8 give 232 / 1.16 = 200 and decIvaImp = 32. Otherwise decVtaImp is 232 and
    ''' decIvaImp comes from decIva(intLoc).
    ''' </summary>
    Private Sub Asigna_camposLoc()
        If modIvaInc = "1" Then
            ' The division runs in Double and is converted back to Decimal before the four-place
            ' round.
            decVtaImp = Convert.ToDouble(decImp(intLoc) - decDscLoc(intLoc)) / (1 + modIva / 100)
            decVtaImp = Math.Round(decVtaImp, 4)
            decIvaImp = decImp(intLoc) - decDscLoc(intLoc) - decVtaImp
        Else
            decVtaImp = decImp(intLoc) - decDscLoc(intLoc)
            decVtaImp = Math.Round(decVtaImp, 4)
            decIvaImp = decIva(intLoc)
        End If

        decVtaPlu = decUni(intLoc)
        intPluDif = intPluLoc(intLoc)
        decCancImp = decCanImp(intLoc)
        decCancPlu = decCanUni(intLoc)
        intCancReg = intCanReg(intLoc)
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
    ''' Same to-even four-place rounding as Redondear, on the per-location scalars; counts are left
    ''' untouched.
    ''' </summary>
    Private Sub RedondearLoc()
        decVtaImp = Math.Round(decVtaImp, 4)
        decVtaPlu = Math.Round(decVtaPlu, 4)
        decCancImp = Math.Round(decCancImp, 4)
        decCancPlu = Math.Round(decCancPlu, 4)
        decIvaImp = Math.Round(decIvaImp, 4)
        decPagImp(4) = Math.Round(decPagImp(4), 4)
        decPropImp = Math.Round(decPropImp, 4)
        decAbie = Math.Round(decAbie, 4)
        decEfec = Math.Round(decEfec, 4)
        decTarj = Math.Round(decTarj, 4)
        decOtro = Math.Round(decOtro, 4)
    End Sub
End Class
