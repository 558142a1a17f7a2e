' Sustituye al programa de exportación del proveedor del punto de venta (SNC_Export.exe). Como lo
' llama frmAnv_ManAcuDiaAnt (Crear_AscB: "SNC_Export.exe XXX XXX -S POSB_CSV" desde \TrfAnv), lee
' el catálogo POS-B de la carpeta \Pos de la unidad del directorio actual y deja ahí PLUtoCSV.csv.
'
' POS-B, registros de 64 bytes: 0-1 tipo "19", 2-6 clave (plu de 5 dígitos, grupo de 1 a 3, mesero
' de 4), 7-8 estado ("-1", "-2"), 18-21 registro ("0001" plu o grupo, "0002" mesero), 22-45 nombre
' largo, 46-57 nombre corto. Los meseros los lee la acumulación directo de POS-B.
' PLUtoCSV.csv: un encabezado y un renglón por plu o grupo, separados por comas: columnas 1-5 clave,
' 7-18 nombre corto, 20-43 nombre largo, 106-107 estado.
Module SNC_Export

    Sub Main()
        Dim strPos As String = Mid(CurDir(), 1, 2) & "\Pos\"
        Dim strReg As String = Space(64)
        Dim swCsv As New StreamWriter(strPos & "PLUtoCSV.csv", False)
        swCsv.WriteLine("CLAVE,NOMBRE CORTO,NOMBRE LARGO")
        FileOpen(1, strPos & "POS-B", OpenMode.Binary, OpenAccess.Read)
        Do While Not EOF(1)
            FileGet(1, strReg)
            If Mid(strReg, 1, 2) = "19" And Mid(strReg, 19, 4) = "0001" Then
                swCsv.WriteLine(Mid(strReg, 3, 5) & "," & Mid(strReg, 47, 12) & "," & Mid(strReg, 23, 24) & "," & Space(60) & "," & Mid(strReg, 8, 2))
            End If
        Loop
        FileClose(1)
        swCsv.Close()
    End Sub

End Module
