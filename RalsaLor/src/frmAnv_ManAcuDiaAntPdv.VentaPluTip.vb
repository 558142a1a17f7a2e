' Copies grouped point-of-sale sales into the AnvVtaPluTip table, adding location, type and
' classification names to each group. Grabar_AnvVtaPluTip drives the work. It calls Exhibe_TipVta,
' which opens cnnBDTipVta and loads the grouped sales into davTipVta. On that same open connection
' it runs Leer_VecSup and three Exhibe_Cat calls, so the classification vector and catalog views
' are ready before the connection closes. The pieces share form-level fields, and intTipT is used
' first as the catalog selector and then as each row's type. Errors are shown or logged according
' to mMet.
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Partial Public Class frmAnv_ManAcuDiaAntPdv
    Inherits System.Windows.Forms.Form
#Region " Declaraciones "
#End Region

#Region " Código generado por el Diseñador de Windows Forms "
    '======================
    Private Sub Grabar_AnvVtaPluTip()
        'Determinar fecha para servidor
        strFechag = Format(datFechaS.Date, "yyyyMMdd")
        'Tabla temporal que almacena todas las ventas de hoy* desde un día antes
        Exhibe_TipVta()
        ' Exhibe_TipVta sets davTipVta to Nothing when loading fails, so nothing is written in
        ' that case.
        If davTipVta Is Nothing Then Exit Sub
        'Determinar fecha para servidor
        strFechag = Format(datFecha.Date, "yyyyMMdd")
        ' The server date above was only used while loading. The stored date and day-of-year come
        ' from datFecha, so a row saved on 2 February gets intDia 33.
        intDia = datFecha.DayOfYear
        'Grabar todos los registros de la tabla temporal en archivo AnvVtaPluTip
        For intI = 0 To davTipVta.Count - 1
            Try
                strPlu = davTipVta.Item(intI).Item("aPlu")
            Catch exc As Exception
                strPlu = ""
            End Try
            Try
                decCan = CDec(davTipVta.Item(intI).Item("aCan"))
            Catch exc As Exception
                decCan = 0
            End Try
            ' Rows with no PLU or with a quantity of zero or less are skipped. Each remaining
            ' field falls back to a default if it cannot be read.
            If strPlu <> "" And decCan > 0 Then
                Try
                    strLocT = davTipVta.Item(intI).Item("aLoc")
                Catch exc As Exception
                    strLocT = "1"
                End Try
                Try
                    decCanT = davTipVta.Item(intI).Item("aCan")
                Catch exc As Exception
                    decCanT = 0
                End Try
                Try
                    decSubT = davTipVta.Item(intI).Item("aSub")
                Catch exc As Exception
                    decSubT = 0
                End Try
                Try
                    decIvaT = davTipVta.Item(intI).Item("aIva")
                Catch exc As Exception
                    decIvaT = 0
                End Try
                Try
                    decTotT = davTipVta.Item(intI).Item("aTot")
                Catch exc As Exception
                    decTotT = 0
                End Try
                Try
                    decDscT = davTipVta.Item(intI).Item("aDsc")
                Catch exc As Exception
                    decDscT = 0
                End Try
                Try
                    intTipT = davTipVta.Item(intI).Item("aTip")
                Catch exc As Exception
                    intTipT = 0
                End Try
                Try
                    strNomLT = davTipVta.Item(intI).Item("aNomL").Trim
                Catch exc As Exception
                    strNomLT = 0
                End Try
                Try
                    strNomCT = davTipVta.Item(intI).Item("aNomC").Trim
                Catch exc As Exception
                    strNomCT = 0
                End Try
                ' A fallback of 100 zeros makes the flag checks below fail, so the long name is
                ' kept.
                Try
                    strVecT = davTipVta.Item(intI).Item("aVec")
                Catch exc As Exception
                    strVecT = StrDup(100, "0")
                End Try
                'Si es Cubeta o Maceta o Modificador llevar nombre corto para el reporte de ventas
                If Mid(strVecT, 22, 1) = "1" Or Mid(strVecT, 40, 1) = "1" Or Mid(strVecT, 47, 1) = "1" Then strNomLT = strNomCT
                'Determinar clasificación
                For intJ = 1 To 8
                    ' The first digit of the PLU, from 1 to 8, selects one character of strVecSup.
                    ' For example, PLU "3051" with strVecSup "01230000" reads "2", and 2 + 1 gives
                    ' class 3.
                    If intJ.ToString = Mid(strPlu, 1, 1) Then
                        strClaT = CDbl(Mid(strVecSup, intJ, 1)) + 1
                        Exit For
                    End If
                Next
                'Localizar nombre de la Localidad
                strNomLocT = ""
                ' A linear search that stops at the first key match. If nothing matches, the name
                ' stays empty.
                For intJ = 0 To davCatLoc.Count - 1
                    If strLocT = davCatLoc.Item(intJ).Item("aCve") Then
                        Try
                            strNomLocT = davCatLoc.Item(intJ).Item("aDes").Trim
                        Catch exc As Exception
                            strNomLocT = ""
                        End Try
                        Exit For
                    End If
                Next
                'Localizar nombre del tipo de negocio
                strNomTipT = ""
                ' davCatTip is loaded by Exhibe_Cat from the PdvTpo catalog (selector 3), not from
                ' PdvTip.
                For intJ = 0 To davCatTip.Count - 1
                    If intTipT = davCatTip.Item(intJ).Item("aCve") Then
                        Try
                            strNomTipT = davCatTip.Item(intJ).Item("aDes").Trim
                        Catch exc As Exception
                            strNomTipT = ""
                        End Try
                        Exit For
                    End If
                Next
                'Localizar nombre de clasificación
                strNomClaT = ""
                ' davCatCla is loaded by Exhibe_Cat from the PdvTip catalog (selector 2). The
                ' class number derived above is compared with its keys.
                For intJ = 0 To davCatCla.Count - 1
                    If strClaT = davCatCla.Item(intJ).Item("aCve") Then
                        Try
                            strNomClaT = davCatCla.Item(intJ).Item("aDes").Trim
                        Catch exc As Exception
                            strNomClaT = ""
                        End Try
                        Exit For
                    End If
                Next
                Try
                    ' Each value goes through PreparaStr in the table's column order: PLU, name,
                    ' location, location name, type, type name, class, class name, date, quantity,
                    ' subtotal, IVA, total, discount and day-of-year.
                    strAnv = "INSERT INTO AnvVtaPluTip VALUES (" & PreparaStr(strPlu) & "," & PreparaStr(strNomLT) & "," & PreparaStr(strLocT) & "," & PreparaStr(strNomLocT) & "," & PreparaStr(CStr(intTipT)) & "," & PreparaStr(strNomTipT) & "," & PreparaStr(strClaT) & "," & PreparaStr(strNomClaT) & "," & PreparaStr(strFechag) & "," & PreparaStr(decCan) & "," & PreparaStr(decSubT) & "," & PreparaStr(decIvaT) & "," & PreparaStr(decTotT) & "," & PreparaStr(decDscT) & "," & PreparaStr(intDia) & ")"
                    dapAnv.InsertCommand = New SqlCommand(strAnv, cnnBDCla)
                    strDatos = strAnv
                    ' The statement is passed on through strDatos, and Actualiza_datos runs it.
                    Actualiza_datos()
                Catch ExcBD As Exception
                    ' A failed insert is reported and the loop goes on to the next row. Mode 0
                    ' shows the message, mode 1 logs it, and any other mode ignores it.
                    Select Case mMet
                        Case 0
                            MessageBox.Show(ExcBD.Message.ToString)
                        Case 1
                            strMsgLog = ExcBD.Message.ToString
                            Grabar_ErrLog()
                    End Select
                Finally
                    dapAnv.Dispose()
                End Try
            End If
        Next
    End Sub
    ''' <summary>
    ''' These fields hold the grouped sales query and its result. davTipVta is read by
    ''' Grabar_AnvVtaPluTip after this method returns.
    ''' </summary>
    Private dapTipVta As SqlDataAdapter, dasTipVta As DataSet, strTipVta As String, _
        davTipVta As DataView, datTipVta As DataTable
    Private Sub Exhibe_TipVta()
        Try
            cnnBDTipVta.ConnectionString = strCnnBd
            cnnBDTipVta.Open()
            ' Sums quantity, subtotal, IVA, subtotal plus IVA, and discount for each PLU, void
            ' flag, location and account type. Groups are dropped when the first two PLU
            ' characters sort above '87' as text (so "88" and "9" are dropped), when the void flag
            ' is 'V', when the PLU is a modifier, or when vector position 47 is '1'.
            strTipVta = "SELECT PdvCdx.PdvCdx_Plu AS aPlu, PdvCdx.PdvCdx_Vod AS aVod, SUM(PdvCdx.PdvCdx_Can) AS aCan, " & _
                "PdvCdx.PdvCdx_Loc AS aLoc, SUM(PdvCdx.PdvCdx_SubCalc) AS aSub, SUM(PdvCdx.PdvCdx_IvaCalc) AS aIva, " & _
                "SUM(PdvCdx.PdvCdx_SubCalc + PdvCdx.PdvCdx_IvaCalc) AS aTot, SUM(PdvCdx.PdvCdx_DscCalc) AS aDsc, " & _
                "PdvCta.PdvCta_Tip AS aTip, SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 2) AS aPag, PdvPlu.PdvPlu_Mod AS aMod, " & _
                "PdvPlu.PdvPlu_NomL AS aNomL, PdvPlu.PdvPlu_NomC AS aNomC, PdvPlu.PdvPlu_Vec AS aVec, " & _
                "SUBSTRING(PdvPlu.PdvPlu_Vec, 22, 1) AS aCmbMac, SUBSTRING(PdvPlu.PdvPlu_Vec, 40, 1) " & _
                "AS aCmbCub, SUBSTRING(PdvPlu.PdvPlu_Vec, 47, 1) AS aPluMod FROM     " & _
                "PdvCta INNER JOIN PdvCdx ON PdvCta.PdvCta_Con = PdvCdx.PdvCdx_Ptr INNER JOIN PdvPlu ON " & _
                "PdvCdx.PdvCdx_Plu = PdvPlu.PdvPlu_Cve GROUP BY PdvCdx.PdvCdx_Plu, PdvCdx.PdvCdx_Vod, " & _
                "PdvCdx.PdvCdx_Loc, PdvCta.PdvCta_Tip, SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 2), PdvPlu.PdvPlu_Mod, " & _
                "PdvPlu.PdvPlu_NomL, PdvPlu.PdvPlu_NomC, PdvPlu.PdvPlu_Vec, SUBSTRING(PdvPlu.PdvPlu_Vec, 22, 1), " & _
                "SUBSTRING(PdvPlu.PdvPlu_Vec, 40, 1), SUBSTRING(PdvPlu.PdvPlu_Vec, 47, 1) " & _
                "HAVING  " & _
                "(NOT (SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 2) > '87')) " & _
                "AND (NOT (PdvCdx.PdvCdx_Vod = 'V')) " & _
                "AND (NOT (PdvPlu.PdvPlu_Mod = '1')) " & _
                "AND (NOT (SUBSTRING(PdvPlu.PdvPlu_Vec, 47, 1) = '1'))"
            dapTipVta.SelectCommand = New SqlCommand(strTipVta, cnnBDTipVta)
            dasTipVta = New DataSet
            dapTipVta.Fill(dasTipVta, "tabTipVta")
            datTipVta = dasTipVta.Tables("tabTipVta")
            ' The view is the table's DefaultView, which is what the caller iterates.
            If Not dasTipVta Is Nothing Then
                davTipVta = New DataView
                davTipVta = dasTipVta.Tables("tabTipVta").DefaultView
            End If
            'Leer vector de clasificación
            Leer_VecSup()
            'Exhibir Localidades
            intTipT = 1
            ' Exhibe_Cat and Leer_VecSup reuse cnnBDTipVta, so they must run here, before the
            ' Finally block closes it.
            Exhibe_Cat()
            'Exhibir Tipo de negocios
            intTipT = 2
            Exhibe_Cat()
            'Exhibir Tipo de punto de venta
            intTipT = 3
            Exhibe_Cat()
        Catch exc As Exception
            ' A failure here clears davTipVta, which makes the caller stop.
            davTipVta = Nothing
            Select Case mMet
                Case 0
                    MessageBox.Show(exc.Message.ToString)
                Case 1
                    strMsgLog = exc.Message.ToString
                    Grabar_ErrLog()
            End Select
        Finally
            ' The adapter, dataset and connection are released even after an error.
            dapTipVta.Dispose()
            dasTipVta.Dispose()
            cnnBDTipVta.Close()
            cnnBDTipVta.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' These fields hold the catalog query and its views. intTipT selects which catalog Exhibe_Cat
    ''' loads.
    ''' </summary>
    Private dapCat As SqlDataAdapter, dasCat As DataSet, strCat As String, _
        davCatTip As DataView, davCatLoc As DataView, davCatCla As DataView, datCat As DataTable, _
        intTipT As Integer
    ''' <summary>
    ''' Loads one catalog chosen by intTipT (1 for PdvLoc, 2 for PdvTip, 3 for PdvTpo) into its own
    ''' view, as aCve/aDes pairs. It needs cnnBDTipVta to be open already.
    ''' </summary>
    Private Sub Exhibe_Cat()
        Try
            Select Case intTipT
                Case 1
                    strCat = "SELECT PdvLoc_Cve AS aCve, PdvLoc_Des AS aDes FROM PdvLoc "
                Case 2
                    strCat = "SELECT PdvTip_Cve AS aCve, PdvTip_Des AS aDes FROM PdvTip "
                Case 3
                    strCat = "SELECT PdvTpo_Cve AS aCve, PdvTpo_Des AS aDes FROM PdvTpo "
            End Select
            ' A new DataSet is made on each call, so views loaded earlier keep their own tables.
            dapCat.SelectCommand = New SqlCommand(strCat, cnnBDTipVta)
            dasCat = New DataSet
            dapCat.Fill(dasCat, "tabCat")
            datCat = dasCat.Tables("tabCat")
            If Not dasCat Is Nothing Then
                Select Case intTipT
                    Case 1
                        davCatLoc = New DataView
                        davCatLoc = dasCat.Tables("tabCat").DefaultView
                    Case 2
                        davCatCla = New DataView
                        davCatCla = dasCat.Tables("tabCat").DefaultView
                    Case 3
                        davCatTip = New DataView
                        davCatTip = dasCat.Tables("tabCat").DefaultView
                End Select
            End If
        Catch exc As Exception
            ' Errors are reported but not rethrown. The view for a failed catalog keeps whatever
            ' value it had before, and later lookups use that.
            Select Case mMet
                Case 0
                    MessageBox.Show(exc.Message.ToString)
                Case 1
                    strMsgLog = exc.Message.ToString
                    Grabar_ErrLog()
            End Select
        Finally
        End Try
    End Sub
    ''' <summary>
    ''' Reads the eight-character classification vector used to map a PLU's first digit to a class.
    ''' It needs cnnBDTipVta to be open.
    ''' </summary>
    Private Sub Leer_VecSup()
        ' The default of eight zeros makes every digit map to class 1 when the parameter cannot be
        ' read.
        strVecSup = StrDup(8, "0")
        Try
            ' strPlu is borrowed to hold the query text. The grabbing loop sets it again for each
            ' row.
            strPlu = "SELECT * FROM PdvPrm WHERE PdvPrm_Cve = " & PreparaStr("0001")
            cmdDatos = New SqlCommand(strPlu, cnnBDTipVta)
            darDatos = cmdDatos.ExecuteReader
            If darDatos.HasRows Then
                If darDatos.Read Then
                    Try
                        ' Column ordinal 18, the nineteenth field of the PdvPrm row with key
                        ' "0001", holds the vector.
                        strVecSup = darDatos.GetString(18).Trim
                    Catch exc As Exception
                        strVecSup = StrDup(8, "0")
                    End Try
                End If
            End If
        Catch exc As Exception
        Finally
            ' The reader is closed here so the connection can run the catalog queries that follow.
            cmdDatos.Dispose()
            If darDatos IsNot Nothing Then darDatos.Close()
        End Try
    End Sub
#End Region
End Class
