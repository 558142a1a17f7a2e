' Moves twelve-month totals, held in decVecVta at indexes 1 to 12, between SQL Server tables and
' this form's shared fields. Suma_Concentrados and Suma_ConcentradosPlu run a query the caller has
' already put in strAnv, and store its single result in the slot chosen by intMes, so a caller
' sets strAnv and intMes before each call. The Graba_ methods then write the filled vector to the
' database. They use UPDATEs for the AnvTit and AnvHor tables, or their concentrated variants when
' intLoc is not zero, and positional INSERTs for the Plu tables. Each statement is handed to
' Actualiza_datos or Actualiza_datosPlu through dapAnv and strDatos. Most errors are caught and
' dropped with no message; in the Suma methods a failure writes 0 for that month.
Imports System.Data.SqlClient
Imports System.IO

Partial Public Class frmAnv_ManAcuDiaAntPdv
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the query in strAnv on cnnBDAnv, which must already be open, and stores the first
    ''' column of the first row in decVecVta(intMes). A NULL sum, no rows at all, or any error all
    ''' give 0, so a month with no data and a failed query look the same to callers.
    ''' </summary>
    Private Sub Suma_Concentrados()
        'Se usa para sumar los titulos ya concentrados
        Try
            ' cmdAnv is a shared field that is replaced here and disposed in Finally, so no other
            ' method can rely on it after this call returns.
            cmdAnv = New SqlCommand(strAnv, cnnBDAnv)
            Try
                Dim objAnv As Object
                Try
                    objAnv = cmdAnv.ExecuteScalar()
                    ' IsDBNull covers an aggregate such as SUM over no matching rows; an empty
                    ' result instead returns Nothing, which CDec turns into 0.
                    If IsDBNull(objAnv) Then
                        decVecVta(intMes) = 0
                    Else
                        decVecVta(intMes) = CDec(objAnv)
                    End If
                Catch excAnv As Exception
                    decVecVta(intMes) = 0
                End Try
            Catch excVta As Exception
                decVecVta(intMes) = 0
            End Try
        Catch exc As Exception
        Finally
            cmdAnv.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Works like Suma_Concentrados but runs on cnnBDAnvPlu, so the query in strAnv must name
    ''' tables reachable from that connection.
    ''' </summary>
    Private Sub Suma_ConcentradosPlu()
        'Se usa para sumar los titulos ya concentrados
        Try
            cmdAnv = New SqlCommand(strAnv, cnnBDAnvPlu)
            Try
                Dim objAnv As Object
                Try
                    objAnv = cmdAnv.ExecuteScalar()
                    If IsDBNull(objAnv) Then
                        decVecVta(intMes) = 0
                    Else
                        decVecVta(intMes) = CDec(objAnv)
                    End If
                Catch excAnv As Exception
                    decVecVta(intMes) = 0
                End Try
            Catch excVta As Exception
                decVecVta(intMes) = 0
            End Try
        Catch exc As Exception
        Finally
            cmdAnv.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Writes decVecVta(1) to decVecVta(12) over the twelve month columns of one existing row. It
    ''' only updates, so if no row matches the key the statement affects nothing. With intLoc = 0
    ''' the row is chosen by strRep in AnvTit; otherwise it is chosen by strRepLoc in AnvTitConc,
    ''' which also stores strOrd and StrSel.
    ''' </summary>
    Private Sub Graba_Registro()
        If intLoc = 0 Then
            Try
                ' Every value goes through PreparaStr before it is concatenated, so the statement
                ' text depends on how that helper formats decimals and strings.
                strAnv = "UPDATE AnvTit SET AnvTit_01 = " & PreparaStr(decVecVta(1)) & " ,AnvTit_02 = " _
                    & PreparaStr(decVecVta(2)) & " ,AnvTit_03 = " & PreparaStr(decVecVta(3)) & " ,AnvTit_04 = " _
                    & PreparaStr(decVecVta(4)) & " ,AnvTit_05 = " & PreparaStr(decVecVta(5)) & " ,AnvTit_06 = " _
                    & PreparaStr(decVecVta(6)) & " ,AnvTit_07 = " & PreparaStr(decVecVta(7)) & " ,AnvTit_08 = " _
                    & PreparaStr(decVecVta(8)) & " ,AnvTit_09 = " & PreparaStr(decVecVta(9)) & " ,AnvTit_10 = " _
                    & PreparaStr(decVecVta(10)) & " ,AnvTit_11 = " & PreparaStr(decVecVta(11)) & " ,AnvTit_12 = " _
                    & PreparaStr(decVecVta(12)) & " WHERE AnvTit_Rep = " & PreparaStr(strRep)
                ' The statement is not run here. It is placed on dapAnv and in strDatos for
                ' Actualiza_datos, so both must be set before that call.
                dapAnv.UpdateCommand = New SqlCommand(strAnv, cnnBDAnv)
                strDatos = strAnv
                Actualiza_datos()
            Catch exc As Exception
                Dim strMsj As String = exc.Message
            Finally
                ' dapAnv is disposed after each write whether it succeeded or not; the next Graba_
                ' call assigns a new command to it before use.
                dapAnv.Dispose()
            End Try
        Else
            Try
                strAnv = "UPDATE AnvTitConc SET AnvTitConc_01 = " & PreparaStr(decVecVta(1)) & " ,AnvTitConc_02 = " _
                    & PreparaStr(decVecVta(2)) & " ,AnvTitConc_03 = " & PreparaStr(decVecVta(3)) & " ,AnvTitConc_04 = " _
                    & PreparaStr(decVecVta(4)) & " ,AnvTitConc_05 = " & PreparaStr(decVecVta(5)) & " ,AnvTitConc_06 = " _
                    & PreparaStr(decVecVta(6)) & " ,AnvTitConc_07 = " & PreparaStr(decVecVta(7)) & " ,AnvTitConc_08 = " _
                    & PreparaStr(decVecVta(8)) & " ,AnvTitConc_09 = " & PreparaStr(decVecVta(9)) & " ,AnvTitConc_10 = " _
                    & PreparaStr(decVecVta(10)) & " ,AnvTitConc_11 = " & PreparaStr(decVecVta(11)) & " ,AnvTitConc_12 = " _
                    & PreparaStr(decVecVta(12)) & " ,AnvTitConc_Ord = " & PreparaStr(strOrd) & " ,AnvTitConc_Sel = " _
                    & PreparaStr(StrSel) & " WHERE AnvTitConc_RepLoc = " & PreparaStr(strRepLoc)
                dapAnv.UpdateCommand = New SqlCommand(strAnv, cnnBDAnv)
                strDatos = strAnv
                Actualiza_datos()
            Catch exc As Exception
            Finally
                dapAnv.Dispose()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Sets bolExisteRegistro to True only if AnvHorC has a row whose AnvHorC_RepLoc equals
    ''' strHorLoc. The flag is cleared first, so a failed query reads as "no row".
    ''' Graba_RegistroHora uses the flag to choose between INSERT and UPDATE.
    ''' </summary>
    Private Sub Leer_TitConcHora()
        bolExisteRegistro = False
        Try
            strAnv = "SELECT * FROM AnvHorC WHERE AnvHorC_RepLoc = " & PreparaStr(strHorLoc)
            cmdDatos = New SqlCommand(strAnv, cnnBDAnv)
            darDatos = cmdDatos.ExecuteReader()
            If darDatos.HasRows Then
                If darDatos.Read Then
                    bolExisteRegistro = True
                End If
            End If
        Catch excDatos As Exception
        Finally
            cmdDatos.Dispose()
            ' The reader is closed here because cnnBDAnv stays open and is shared; a reader left
            ' open would block the next command on that connection.
            If darDatos IsNot Nothing Then darDatos.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Inserts one row into AnvPluC from strPlu, strNol, strNoc and the twelve months. Values go in
    ''' by column position, so the VALUES order must match the table's column order. Valida_Nombres
    ''' and Ajustar_Campos run first, before any of these fields is read.
    ''' </summary>
    Private Sub Graba_RegistroPlu()
        Try
            Valida_Nombres()
            Ajustar_Campos()

            ' strPlu is read as the first value and then overwritten with the statement text, so
            ' after this call it no longer holds the key.
            strPlu = "INSERT INTO AnvPluC VALUES (" & PreparaStr(strPlu) & "," & PreparaStr(strNol) & "," & PreparaStr(strNoc) & "," _
                & PreparaStr(decVecVta(1)) & "," & PreparaStr(decVecVta(2)) & "," _
                & PreparaStr(decVecVta(3)) & "," & PreparaStr(decVecVta(4)) & "," _
                & PreparaStr(decVecVta(5)) & "," & PreparaStr(decVecVta(6)) & "," _
                & PreparaStr(decVecVta(7)) & "," & PreparaStr(decVecVta(8)) & "," _
                & PreparaStr(decVecVta(9)) & "," & PreparaStr(decVecVta(10)) & "," _
                & PreparaStr(decVecVta(11)) & "," & PreparaStr(decVecVta(12)) & ")"
            dapAnv.InsertCommand = New SqlCommand(strPlu, cnnBDAnvPlu)
            strDatos = strPlu
            Actualiza_datosPlu()

        Catch excDiaB As Exception
        Finally
            dapAnv.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Works like Graba_RegistroPlu but for AnvPluLocC. Each row starts with strPluLoc, strNumPlu,
    ''' strLoc, strNol and strNoc before the twelve months, giving 17 positional values in all.
    ''' </summary>
    Private Sub Graba_RegistroPluLoc()
        Try
            Valida_Nombres()
            Ajustar_Campos()

            strPlu = "INSERT INTO AnvPluLocC VALUES (" & PreparaStr(strPluLoc) & "," & PreparaStr(strNumPlu) & "," _
                & PreparaStr(strLoc) & "," & PreparaStr(strNol) & "," _
                & PreparaStr(strNoc) & "," _
                & PreparaStr(decVecVta(1)) & "," & PreparaStr(decVecVta(2)) & "," & PreparaStr(decVecVta(3)) & "," _
                & PreparaStr(decVecVta(4)) & "," & PreparaStr(decVecVta(5)) & "," _
                & PreparaStr(decVecVta(6)) & "," & PreparaStr(decVecVta(7)) & "," _
                & PreparaStr(decVecVta(8)) & "," & PreparaStr(decVecVta(9)) & "," _
                & PreparaStr(decVecVta(10)) & "," & PreparaStr(decVecVta(11)) & "," & PreparaStr(decVecVta(12)) & ")"
            dapAnv.InsertCommand = New SqlCommand(strPlu, cnnBDAnvPlu)
            strDatos = strPlu
            Actualiza_datosPlu()

        Catch excDiaB As Exception
        Finally
            dapAnv.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Writes the same 17 positional values as Graba_RegistroPluLoc, but to AnvPluLocUC.
    ''' </summary>
    Private Sub Graba_RegistroPluLocU()
        Try
            Valida_Nombres()
            Ajustar_Campos()

            strPlu = "INSERT INTO AnvPluLocUC VALUES (" & PreparaStr(strPluLoc) & "," & PreparaStr(strNumPlu) & "," _
                & PreparaStr(strLoc) & "," & PreparaStr(strNol) & "," _
                & PreparaStr(strNoc) & "," _
                & PreparaStr(decVecVta(1)) & "," & PreparaStr(decVecVta(2)) & "," & PreparaStr(decVecVta(3)) & "," _
                & PreparaStr(decVecVta(4)) & "," & PreparaStr(decVecVta(5)) & "," _
                & PreparaStr(decVecVta(6)) & "," & PreparaStr(decVecVta(7)) & "," _
                & PreparaStr(decVecVta(8)) & "," & PreparaStr(decVecVta(9)) & "," _
                & PreparaStr(decVecVta(10)) & "," & PreparaStr(decVecVta(11)) & "," & PreparaStr(decVecVta(12)) & ")"
            dapAnv.InsertCommand = New SqlCommand(strPlu, cnnBDAnvPlu)
            strDatos = strPlu
            Actualiza_datosPlu()
        Catch excDiaB As Exception
        Finally
            dapAnv.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' With intLoc = 0 it updates the AnvHor row for hour strHor. Otherwise it first calls
    ''' Leer_TitConcHora to look for strHorLoc in AnvHorC, then either inserts a new row (key, hour,
    ''' location, twelve months) or updates the existing one. For example, the first call for a
    ''' given strHorLoc inserts, and a second call with the same key updates that row instead of
    ''' adding a duplicate.
    ''' </summary>
    Private Sub Graba_RegistroHora()
        If intLoc = 0 Then
            Try
                strAnv = "UPDATE AnvHor SET AnvHor_01 = " & PreparaStr(decVecVta(1)) & " ,AnvHor_02 = " _
                    & PreparaStr(decVecVta(2)) & " ,AnvHor_03 = " & PreparaStr(decVecVta(3)) & " ,AnvHor_04 = " _
                    & PreparaStr(decVecVta(4)) & " ,AnvHor_05 = " & PreparaStr(decVecVta(5)) & " ,AnvHor_06 = " _
                    & PreparaStr(decVecVta(6)) & " ,AnvHor_07 = " & PreparaStr(decVecVta(7)) & " ,AnvHor_08 = " _
                    & PreparaStr(decVecVta(8)) & " ,AnvHor_09 = " & PreparaStr(decVecVta(9)) & " ,AnvHor_10 = " _
                    & PreparaStr(decVecVta(10)) & " ,AnvHor_11 = " & PreparaStr(decVecVta(11)) & " ,AnvHor_12 = " _
                    & PreparaStr(decVecVta(12)) & " WHERE AnvHor_Hor = " & PreparaStr(strHor)
                dapAnv.UpdateCommand = New SqlCommand(strAnv, cnnBDAnv)
                strDatos = strAnv
                Actualiza_datos()
            Catch exc As Exception
            Finally
                dapAnv.Dispose()
            End Try
        Else
            Leer_TitConcHora()
            If Not bolExisteRegistro Then
                Try
                    ' The INSERT lists the key, hour and location before the months, so its value
                    ' order differs from the UPDATE below, which sets only the twelve month
                    ' columns.
                    strAnv = "INSERT INTO AnvHorC VALUES (" & PreparaStr(strHorLoc) & "," & PreparaStr(strHor) & "," _
                        & PreparaStr(strLoc) & "," & PreparaStr(decVecVta(1)) & "," & PreparaStr(decVecVta(2)) & "," _
                        & PreparaStr(decVecVta(3)) & "," & PreparaStr(decVecVta(4)) & "," _
                        & PreparaStr(decVecVta(5)) & "," & PreparaStr(decVecVta(6)) & "," _
                        & PreparaStr(decVecVta(7)) & "," & PreparaStr(decVecVta(8)) & "," _
                        & PreparaStr(decVecVta(9)) & "," & PreparaStr(decVecVta(10)) & "," _
                        & PreparaStr(decVecVta(11)) & "," & PreparaStr(decVecVta(12)) & ")"
                    dapAnv.InsertCommand = New SqlCommand(strAnv, cnnBDAnvPlu)
                    strDatos = strAnv
                    Actualiza_datos()
                Catch exc As Exception
                Finally
                    dapAnv.Dispose()
                End Try
            Else
                Try
                    strAnv = "UPDATE AnvHorC SET AnvHorC_01 = " & PreparaStr(decVecVta(1)) & " ,AnvHorC_02 = " _
                        & PreparaStr(decVecVta(2)) & " ,AnvHorC_03 = " & PreparaStr(decVecVta(3)) & " ,AnvHorC_04 = " _
                        & PreparaStr(decVecVta(4)) & " ,AnvHorC_05 = " & PreparaStr(decVecVta(5)) & " ,AnvHorC_06 = " _
                        & PreparaStr(decVecVta(6)) & " ,AnvHorC_07 = " & PreparaStr(decVecVta(7)) & " ,AnvHorC_08 = " _
                        & PreparaStr(decVecVta(8)) & " ,AnvHorC_09 = " & PreparaStr(decVecVta(9)) & " ,AnvHorC_10 = " _
                        & PreparaStr(decVecVta(10)) & " ,AnvHorC_11 = " & PreparaStr(decVecVta(11)) & " ,AnvHorC_12 = " _
                        & PreparaStr(decVecVta(12)) & " WHERE AnvHorC_RepLoc = " & PreparaStr(strHorLoc)
                    dapAnv.UpdateCommand = New SqlCommand(strAnv, cnnBDAnv)
                    strDatos = strAnv
                    Actualiza_datos()
                Catch exc As Exception
                Finally
                    dapAnv.Dispose()
                End Try

            End If

        End If

    End Sub

    ''' <summary>
    ''' Clears months 1 to 12 of the sixteen per-concept vectors, so values from an earlier pass do
    ''' not carry into new sums. Index 0, if the arrays have one, is left unchanged.
    ''' </summary>
    Private Sub Iniciar_Vvta()
        For intI = 1 To 12
            decVSub(intI) = 0
            decVIva(intI) = 0
            decVTot(intI) = 0
            decVTar(intI) = 0
            decVCai(intI) = 0
            decVCar(intI) = 0
            decVDia(intI) = 0
            decVCta(intI) = 0
            decVNot(intI) = 0
            decVCli(intI) = 0
            decVPlu(intI) = 0
            decVAli(intI) = 0
            decVBeb(intI) = 0
            decVOtr(intI) = 0
            decVTan(intI) = 0
            decVPro(intI) = 0
        Next
    End Sub

    ''' <summary>
    ''' Builds strDestino from the first two characters of the current directory (the drive, such as
    ''' "D:"), then \SierraBDBak\Pdv\, the current year, "Loc" and modClaveLoc. For key 07 on drive
    ''' D: this gives D:\SierraBDBak\Pdv\&lt;year&gt;Loc07. With an empty key nothing is set or
    ''' created.
    ''' </summary>
    Private Sub Verificar_carpeta()
        If modClaveLoc <> "" Then
            strDestino = Mid(CurDir(), 1, 2) & "\SierraBDBak\Pdv\" & Today.Year & "Loc" & modClaveLoc
            If Not Directory.Exists(strDestino) Then
                Try
                    ' A failure to create the folder is ignored, so strDestino is still set even
                    ' when the folder does not exist afterwards.
                    MkDir(strDestino)
                Catch excDir As Exception
                End Try
            End If
        End If

    End Sub

End Class
