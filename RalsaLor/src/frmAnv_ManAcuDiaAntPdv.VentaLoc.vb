' Collects figures from the sale rows for saving by location. Calcular_PlusDifPorCla counts how
' many distinct PLUs each type 1 to 9 has among the rows in davCdx2 and stores the counts in
' intPluDifTip. Grabar_AnvVtaLoc sums the IEPS amount of non-voided rows into decTotIeps. It then
' sets form-level location fields before each of its fifteen Grabar_VentaLoc calls.
Imports System.Data.SqlClient
Partial Public Class frmAnv_ManAcuDiaAntPdv
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The nine lists are rebuilt from scratch, so repeated calls never add to counts from an
    ''' earlier run.
    ''' </summary>
    Private Sub Calcular_PlusDifPorCla()
        Call ListaPlus1.Clear()
        Call ListaPlus2.Clear()
        Call ListaPlus3.Clear()
        Call ListaPlus4.Clear()
        Call ListaPlus5.Clear()
        Call ListaPlus6.Clear()
        Call ListaPlus7.Clear()
        Call ListaPlus8.Clear()
        Call ListaPlus9.Clear()
        For intI = 0 To davCdx2.Count - 1
            Try
                ' If aPlu cannot be read, the PLU becomes an empty string. If aTip fails, the row
                ' falls back to type 1.
                strNumPlu = davCdx2(intI).Item("aPlu").Trim
            Catch ex As Exception
                strNumPlu = ""
            End Try
            Try
                intTip = davCdx2(intI).Item("aTip")
            Catch ex As Exception
                intTip = 1
            End Try
            ' Voided rows are dropped before any other filter is applied.
            If davCdx2(intI).Item("aVod") = "V" Then Continue For
            Try
                ' PLUs beginning with 88 or 89 are skipped, as are rows whose aMod is "1". A
                ' missing aMod counts as "0" and keeps the row.
                If Mid(strNumPlu, 1, 2) = "89" Then Continue For
                If Mid(strNumPlu, 1, 2) = "88" Or Mid(strNumPlu, 1, 2) = "89" Then Continue For
                Try
                    strMod = davCdx2(intI).Item("aMod")
                Catch ex As Exception
                    strMod = "0"
                End Try
                If strMod = "1" Then Continue For
            Catch ex As Exception
                'No se esta manejando ningún caso cuando hay un error al tratar de convertir el strNumPlu
            End Try
            ' Checking Contains before Add keeps each list distinct. A type outside 1 to 9, such
            ' as 12, is counted under type 1.
            Select Case intTip
                Case 1
                    If ListaPlus1.Contains(strNumPlu) = False Then Call ListaPlus1.Add(strNumPlu)
                Case 2
                    If ListaPlus2.Contains(strNumPlu) = False Then Call ListaPlus2.Add(strNumPlu)
                Case 3
                    If ListaPlus3.Contains(strNumPlu) = False Then Call ListaPlus3.Add(strNumPlu)
                Case 4
                    If ListaPlus4.Contains(strNumPlu) = False Then Call ListaPlus4.Add(strNumPlu)
                Case 5
                    If ListaPlus5.Contains(strNumPlu) = False Then Call ListaPlus5.Add(strNumPlu)
                Case 6
                    If ListaPlus6.Contains(strNumPlu) = False Then Call ListaPlus6.Add(strNumPlu)
                Case 7
                    If ListaPlus7.Contains(strNumPlu) = False Then Call ListaPlus7.Add(strNumPlu)
                Case 8
                    If ListaPlus8.Contains(strNumPlu) = False Then Call ListaPlus8.Add(strNumPlu)
                Case 9
                    If ListaPlus9.Contains(strNumPlu) = False Then Call ListaPlus9.Add(strNumPlu)
                Case Else
                    If ListaPlus1.Contains(strNumPlu) = False Then Call ListaPlus1.Add(strNumPlu)
            End Select
        Next
        ' Slot 0 of intPluDifTip is never written here.
        intPluDifTip(1) = ListaPlus1.Count
        intPluDifTip(2) = ListaPlus2.Count
        intPluDifTip(3) = ListaPlus3.Count
        intPluDifTip(4) = ListaPlus4.Count
        intPluDifTip(5) = ListaPlus5.Count
        intPluDifTip(6) = ListaPlus6.Count
        intPluDifTip(7) = ListaPlus7.Count
        intPluDifTip(8) = ListaPlus8.Count
        intPluDifTip(9) = ListaPlus9.Count
    End Sub

    Private Sub Grabar_AnvVtaLoc()
        Call PBar1.PerformStep()
        cnnBDSum.ConnectionString = modstrcnnBDPdv2
        Call cnnBDSum.Open()
        ' Voided rows are left out of the IEPS total, the same as in the distinct PLU count.
        strSum = "SELECT SUM(aIepsCalc) FROM  vwCdx WHERE NOT aVod = " & PreparaStr("V")
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            Dim objTotIeps As Object
            objTotIeps = cmdSum.ExecuteScalar()
            ' SUM over no matching rows returns DBNull, which becomes 0. Any query error also
            ' leaves the total at 0.
            If IsDBNull(objTotIeps) Then
                decTotIeps = 0
            Else
                decTotIeps = CDec(objTotIeps)
            End If
        Catch ex As Exception
            decTotIeps = 0
        End Try
        Call cnnBDSum.Close()
        Call cnnBDSum.Dispose()
        ' Each pass sets strLoc, intLoc and strLocFecha for one location. For example, intJ = 3
        ' gives strLocFecha as "3" followed by strAaaammdd. From 10 on, Reasignar_strLoc runs
        ' after strLoc has been set to the plain number.
        For intJ = 1 To 15
            strLoc = intJ.ToString
            intLoc = intJ
            If intLoc > 9 Then Call Reasignar_strLoc()
            strLocFecha = strLoc & strAaaammdd
            Call Grabar_VentaLoc()
        Next
    End Sub
End Class
