Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports System.IO
Partial Public Class frmAnv_ManAcuDiaAnt
    Inherits System.Windows.Forms.Form

#Region " Tablas Acumuladas de Venta Anual"

    'Recibe datFecha
    Private Sub Grabar_VentaAnual()
        'Asigna fecha a variables para invocar la grabación
        strDia = Mid(strFechag, 7, 2)
        ' Characters 5-6 of strFechag are the month and 7-8 the day, so it must be at least eight
        ' characters in that layout. Each of the 22 blocks below loads its report's row, sets the
        ' current month's slot and writes the row back.
        strMes = Mid(strFechag, 5, 2)

        '-----------------
        '---REPORTE 01---
        '-----------------
        strRep = "01"
        Leer_RepDiaMes()
        ' Val("03") gives 3, so only the current month's slot is replaced. The other eleven keep
        ' what Leer_RepDiaMes loaded and are written back as they were. Assigning before
        ' Leer_RepDiaMes would lose the value, since the read refills the vector.
        decVecVta(Val(strMes)) = decImpTotA
        Grabar_Anual()

        '-----------------
        '---REPORTE 02---
        '-----------------
        strRep = "02"
        Leer_RepDiaMes()
        decVecVta(Val(strMes)) = decIvaTot
        Grabar_Anual()

        '-----------------
        '---REPORTE 03---
        '-----------------
        strRep = "03"
        Leer_RepDiaMes()
        decVecVta(Val(strMes)) = decImpTotA + decIvaTot
        Grabar_Anual()

        '-----------------
        '---REPORTE 04---
        '-----------------
        strRep = "04"
        Leer_RepDiaMes()
        decVecVta(Val(strMes)) = decUniTot
        Grabar_Anual()

        '-----------------
        '---REPORTE 05---
        '-----------------
        strRep = "05"
        Leer_RepDiaMes()
        decVecVta(Val(strMes)) = intPluDifTot
        Grabar_Anual()

        '-----------------
        '---REPORTE 06---
        '-----------------
        strRep = "06"
        Leer_RepDiaMes()
        decVecVta(Val(strMes)) = decCanImpTot
        Grabar_Anual()

        '-----------------
        '---REPORTE 07---
        '-----------------
        strRep = "07"
        Leer_RepDiaMes()
        decVecVta(Val(strMes)) = decCanUniTot
        Grabar_Anual()

        '-----------------
        '---REPORTE 08---
        '-----------------
        strRep = "08"
        Leer_RepDiaMes()
        decVecVta(Val(strMes)) = intCanRegTot
        Grabar_Anual()

        '-----------------
        '---REPORTE 09---
        '-----------------
        strRep = "09"
        Leer_RepDiaMes()
        decVecVta(Val(strMes)) = decAjuImpTot
        Grabar_Anual()

        '-----------------
        '---REPORTE 10---
        '-----------------
        strRep = "10"
        Leer_RepDiaMes()
        decVecVta(Val(strMes)) = intAjuRegTot
        Grabar_Anual()

        '-----------------
        '---REPORTE 11---
        '-----------------
        strRep = "11"
        Leer_RepDiaMes()
        decVecVta(Val(strMes)) = intCueTot
        Grabar_Anual()

        '-----------------
        '---REPORTE 12---
        '-----------------
        strRep = "12"
        Leer_RepDiaMes()
        decVecVta(Val(strMes)) = intNotTot
        Grabar_Anual()

        '-----------------
        '---REPORTE 13---
        '-----------------
        strRep = "13"
        Leer_RepDiaMes()
        decVecVta(Val(strMes)) = intPerTot
        Grabar_Anual()

        '-----------------
        '---REPORTE 14---
        '-----------------
        strRep = "14"
        Leer_RepDiaMes()
        decVecVta(Val(strMes)) = decProImpTot
        Grabar_Anual()

        '-----------------
        '---REPORTE 15---
        '-----------------
        strRep = "15"
        Leer_RepDiaMes()
        ' Ratio reports store 0 when the divisor is zero instead of dividing.
        If intCueTot = 0 Then
            decVecVta(Val(strMes)) = 0
        Else
            ' Average per check including tax: an amount of 1000 plus 160 tax over 40 checks
            ' stores 29.
            decVecVta(Val(strMes)) = (decImpTotA + decIvaTot) / intCueTot
        End If

        Grabar_Anual()

        '-----------------
        '---REPORTE 16---
        '-----------------
        strRep = "16"
        Leer_RepDiaMes()
        If intNotTot = 0 Then
            decVecVta(Val(strMes)) = 0
        Else
            decVecVta(Val(strMes)) = (decImpTotA + decIvaTot) / intNotTot
        End If
        Grabar_Anual()

        '-----------------
        '---REPORTE 17---
        '-----------------
        strRep = "17"
        Leer_RepDiaMes()
        If intPerTot = 0 Then
            decVecVta(Val(strMes)) = 0
        Else
            decVecVta(Val(strMes)) = (decImpTotA + decIvaTot) / intPerTot
        End If
        Grabar_Anual()

        '-----------------
        '---REPORTE 18---
        '-----------------
        strRep = "18"
        Leer_RepDiaMes()
        If decImpTot = 0 Then
            decVecVta(Val(strMes)) = 0
        Else
            decVecVta(Val(strMes)) = (decAjuImpTot / decImpTot) * 100
        End If

        Grabar_Anual()

        '-----------------
        '---REPORTE 19---
        '-----------------
        strRep = "19"
        Leer_RepDiaMes()
        If decTarj = 0 Then
            decVecVta(Val(strMes)) = 0
        Else
            ' Percentage: 250 over 1000 stores 25.
            decVecVta(Val(strMes)) = (decProImpTot / decTarj) * 100
        End If

        Grabar_Anual()

        '-----------------
        '---REPORTE 20---
        '-----------------
        strRep = "20"
        Leer_RepDiaMes()
        If intCanRegTot = 0 Then
            decVecVta(Val(strMes)) = 0
        Else
            decVecVta(Val(strMes)) = decCanImpTot / intCanRegTot
        End If

        Grabar_Anual()

        '-----------------
        '---REPORTE 21---
        '-----------------
        strRep = "21"
        Leer_RepDiaMes()
        If (decImpTotA + decIvaTot) = 0 Then
            decVecVta(Val(strMes)) = 0
        Else
            ' Cancelled amount as a percent of sales including tax: 58 over 1160 stores 5.
            decVecVta(Val(strMes)) = (decCanImpTot / (decImpTotA + decIvaTot)) * 100
        End If

        Grabar_Anual()

        '-----------------
        '---REPORTE 22---
        '-----------------
        strRep = "22"
        Leer_RepDiaMes()
        If intPlu = 0 Then
            decVecVta(Val(strMes)) = 0
        Else
            ' CDec keeps the division in Decimal rather than Double. 45 distinct items over 300
            ' stores 15.
            decVecVta(Val(strMes)) = (CDec(intPluDifTot) / CDec(intPlu)) * 100
        End If

        Grabar_Anual()

    End Sub

    Private Sub Leer_RepDiaMes()

        ' The key is report, then day, then month, with no year. For example, report "15", day
        ' "07" and month "03" give "150703". Every year with the same day and month reads and
        ' rewrites the same row.
        strRepDiaMes = strRep + strDia + strMes

        ' Runs before every read, so a report with no stored row starts from what this call sets
        ' rather than from the previous report's values.
        Iniciar_VecVta()

        Leer_VentaAnual()

    End Sub

    Private Sub Leer_VentaAnual()

        ' Cleared before the query so that a failed or empty read makes Grabar_Anual insert
        ' instead of update.
        bolExisteRegistro = False
        Try
            strAnv = "SELECT * FROM AnvVtaAnu WHERE AnvVtaAnu_RepDiaMes = " + PreparaStr(strRepDiaMes)
            cmdDatos = New SqlCommand(strAnv, cnnBDAnv)
            darDatos = cmdDatos.ExecuteReader
            If darDatos.HasRows Then
                ' Only the first row is read; one row per key is expected.
                If darDatos.Read Then
                    ' Result columns 5 to 16 are the twelve month values, after the five key
                    ' columns that the INSERT in Grabar_Anual writes first. Changing the table's
                    ' column order breaks both statements.
                    decVecVta(1) = darDatos.GetDecimal(5)
                    decVecVta(2) = darDatos.GetDecimal(6)
                    decVecVta(3) = darDatos.GetDecimal(7)
                    decVecVta(4) = darDatos.GetDecimal(8)
                    decVecVta(5) = darDatos.GetDecimal(9)
                    decVecVta(6) = darDatos.GetDecimal(10)
                    decVecVta(7) = darDatos.GetDecimal(11)
                    decVecVta(8) = darDatos.GetDecimal(12)
                    decVecVta(9) = darDatos.GetDecimal(13)
                    decVecVta(10) = darDatos.GetDecimal(14)
                    decVecVta(11) = darDatos.GetDecimal(15)
                    decVecVta(12) = darDatos.GetDecimal(16)

                    bolExisteRegistro = True
                End If
            End If
        Catch ExcepcionAnvVtaAnu As Exception
            'muestra el error
            MessageBox.Show(ExcepcionAnvVtaAnu.Message.ToString, _
                            "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            ' The reader is closed here so later commands on cnnBDAnv can run. SqlClient allows
            ' one open reader per connection unless multiple active result sets are enabled.
            If darDatos IsNot Nothing Then darDatos.Close()
        End Try

    End Sub

    Private Sub Grabar_Anual()

        ' Relies on Leer_VentaAnual having just run for the same key. Calling Grabar_Anual on its
        ' own would use the flag from an earlier read.
        If bolExisteRegistro = False Then
            Try
                ' The INSERT has no column list, so its values must stay in table order: key,
                ' report, day, month, date, then months 1 to 12.
                strAnv = "INSERT INTO AnvVtaAnu VALUES (" + _
                          PreparaStr(strRepDiaMes) + "," _
                       + PreparaStr(strRep) + "," _
                       + PreparaStr(strDia) + "," _
                       + PreparaStr(strMes) + "," _
                       + PreparaStr(strFechag) + "," _
                       + PreparaStr(decVecVta(1)) + "," _
                       + PreparaStr(decVecVta(2)) + "," _
                       + PreparaStr(decVecVta(3)) + "," _
                       + PreparaStr(decVecVta(4)) + "," _
                       + PreparaStr(decVecVta(5)) + "," _
                       + PreparaStr(decVecVta(6)) + "," _
                       + PreparaStr(decVecVta(7)) + "," _
                       + PreparaStr(decVecVta(8)) + "," _
                       + PreparaStr(decVecVta(9)) + "," _
                       + PreparaStr(decVecVta(10)) + "," _
                       + PreparaStr(decVecVta(11)) + "," _
                       + PreparaStr(decVecVta(12)) + ")"

                dapAnv.InsertCommand = New SqlCommand(strAnv, cnnBDAnv)
                strDatos = strAnv
                Actualiza_datos()

            Catch ExcepcionAnvVtaAnu As Exception
                'muestra el error 
                MessageBox.Show(ExcepcionAnvVtaAnu.Message.ToString, _
                                "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                dapAnv.Dispose()
            End Try

        Else

            Try

                strAnv = "UPDATE AnvVtaAnu SET AnvVtaAnu_01 = " & PreparaStr(decVecVta(1)) & " " _
                   & ",AnvVtaAnu_02 = " & PreparaStr(decVecVta(2)) & " " _
                   & ",AnvVtaAnu_03 = " & PreparaStr(decVecVta(3)) & " " _
                   & ",AnvVtaAnu_04 = " & PreparaStr(decVecVta(4)) & " " _
                   & ",AnvVtaAnu_05 = " & PreparaStr(decVecVta(5)) & " " _
                   & ",AnvVtaAnu_06 = " & PreparaStr(decVecVta(6)) & " " _
                   & ",AnvVtaAnu_07 = " & PreparaStr(decVecVta(7)) & " " _
                   & ",AnvVtaAnu_08 = " & PreparaStr(decVecVta(8)) & " " _
                   & ",AnvVtaAnu_09 = " & PreparaStr(decVecVta(9)) & " " _
                   & ",AnvVtaAnu_10 = " & PreparaStr(decVecVta(10)) & " " _
                   & ",AnvVtaAnu_11 = " & PreparaStr(decVecVta(11)) & " " _
                   & ",AnvVtaAnu_12 = " & PreparaStr(decVecVta(12)) _
                   & " WHERE AnvVtaAnu_RepDiaMes = " & PreparaStr(strRepDiaMes)

                dapAnv.UpdateCommand = New SqlCommand(strAnv, cnnBDAnv)
                strDatos = strAnv
                Actualiza_datos()

            Catch ExcepcionAnvVtaAnu As Exception
                'muestra el error 
                MessageBox.Show(ExcepcionAnvVtaAnu.Message.ToString, _
                "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                dapAnv.Dispose()
            End Try

        End If

    End Sub

#End Region

#Region "Iniciar tablas AnvVta"

    Private Sub Iniciar_Vvta()

        ' Fills slots 1 to 12 of sixteen arrays and leaves slot 0 as it is. Each array needs an
        ' upper bound of at least 12.
        intI = 1
        Do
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

            intI += 1
        Loop While intI <= 12

    End Sub

#End Region

#Region "Verificar carpeta"

    Private Sub Verificar_carpeta()

        ' Mid(CurDir, 1, 2) keeps the drive of the current directory, such as "D:", so the folders
        ' go on that drive, not necessarily C. Errors from MkDir are swallowed, and callers get no
        ' sign that a folder is missing.
        strDestino = Mid(CurDir, 1, 2) & "\BDrive"
        ExisteCarpeta = Directory.Exists(strDestino)
        'Verifica si existe una carpeta
        If ExisteCarpeta = False Then
            'Si no existe, crea una carpeta en C:\BDrive
            Try
                MkDir(strDestino)
                'crea el subdirectorio en funcion de la clave de la localidad
                strDestino = Mid(CurDir, 1, 2) & "\BDrive\ZBack" & modClaveLoc
                ExisteCarpeta = Directory.Exists(strDestino)
                If ExisteCarpeta = False Then
                    'Si no existe, crea una carpeta en C:\BDrive
                    Try
                        MkDir(strDestino)

                    Catch excepcion2 As Exception

                    End Try

                End If

            Catch excepcion As Exception

            End Try

        Else
            'crea el subdirectorio en funcion de la clave de la localidad
            Try
                strDestino = Mid(CurDir, 1, 2) & "\BDrive\ZBack" & modClaveLoc
                ExisteCarpeta = Directory.Exists(strDestino)
                If ExisteCarpeta = False Then
                    'Si no existe, crea una carpeta en C:\BDrive
                    Try
                        MkDir(strDestino)

                    Catch excepcion2 As Exception

                    End Try

                End If

            Catch excepcion As Exception

            End Try

        End If

    End Sub

#End Region

#Region "Formatear Discos B"

    Private Sub Descompacta_Ventas()
        Dim intEquipo As Integer
        intEquipo = 4


        ' The +1 makes the count inclusive, so equal dates still run the loop once.
        intMaxFecha = DateDiff(CType(intEquipo, DateInterval), dtpFecha1.Value.Date, dtpFecha2.Value.Date, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) + 1

        'Este valor se obtiene de la resta de Fecha_Mayor-Fecha_Menor+1

        strPathFuente = Mid(CurDir, 1, 2) & "\TrfCnr\Baks\" 'Dirección de origen
        strPathDestino = Mid(CurDir, 1, 2) & "\BDrive\ZBack" & modClaveLoc 'Directorio a donde se descomprime
        strDestino = Mid(CurDir, 1, 2) & "\BDrive\ZBack" & modClaveLoc 'Directorio a donde se descomprime
        strFuente = Mid(CurDir, 1, 2) & "\TrfCnr\Baks\" & modClaveLoc & "-" & modAno & ".zip" 'Path fuente
        ChDir(strPathDestino)

        Try

            strZip = strFuente

            ZipForge1.FileName = strZip
            ZipForge1.OpenArchive(FileMode.Open)
            ZipForge1.BaseDir = strDestino

            datFecha = dtpFecha1.Value.Date
            'Estable mi rango para el Ciclo
            For intFecha = 1 To intMaxFecha

                strFecha = datFecha.ToShortDateString

                'Cada que se termina el ciclo del segundo progresbar se avanza el primero
                PBar2.PerformStep()

                'Presenta la fecha por la que va el proceso
                lblFecMsg.Text = Mid(strFecha, 1, 10)
                ' The % format multiplies by 100, so day 3 of 12 shows "25.0%".
                lblAvance.Text = Format(intFecha / intMaxFecha, "##0.0%").ToString

                Try
                    ' Month and day are padded to two digits and the year follows as it is. Month
                    ' 3, day 7 gives "BK0307" followed by the year and ".zip".
                    strBKmmddaaaa = "BK" & Format(datFecha.Month, "00") & _
                                    Format(datFecha.Day, "00") & datFecha.Year & ".zip" 'Nombre del archivo a descomprimir

                    ' A day missing from the archive throws here and is skipped by the empty
                    ' Catch, so the range goes on.
                    ZipForge1.ExtractFiles(strBKmmddaaaa) 'Proceso para descomprimir archivo

                    strDestino = Mid(CurDir, 1, 2) & "\BDrive\ZBack" & modClaveLoc & "\" & strBKmmddaaaa


                    ' A day counts as installed only when its file is found in the destination
                    ' folder after extraction.
                    If Dir(strDestino) <> "" Then
                        intDiasAcum = intDiasAcum + 1
                    End If

                Catch excepcion1 As Exception

                End Try


                ' Outside the inner Try so the date advances even when extraction fails.
                datFecha = datFecha.AddDays(1)

            Next

        Catch excepcion2 As Exception
        Finally
            ' In Finally so the archive is released even when extraction fails.
            ZipForge1.CloseArchive()
        End Try


        'Inactiva los datos del progressbar2
        PBar2.Visible = False
        lblAcuDia.Visible = False
        lblFecMsg.Visible = False
        lblAvance.Visible = False

        ' The summary is shown only for a range; a single date gets its own warning in
        ' Proceso_iniciar.
        If dtpFecha1.Value = dtpFecha2.Value Then
            'No imprime este mensaje
        Else
            MessageBox.Show("Fueron instalados " & intDiasAcum.ToString & " días, de " & intMaxFecha.ToString & " solicitados", _
                            "Fin de proceso", MessageBoxButtons.OK, MessageBoxIcon.Information)

            'Muestra un mensaje de días instalados en caso de tener inconsistencias

        End If




    End Sub

#End Region
    'Proceso para eliminar el tmp BKmmddaaaa producto de la instalación bk's
    Private Sub Borrar_BKmmddaaaa()


        'Moverse al directorio temporal
        ChDir(strPathTrf)
        ' Kill gets a bare file name, so it resolves against the directory set by the ChDir above.
        ' A missing file is ignored.
        Try
            'Borrar BKddmmaaaa, tmp
            Kill(strBKmmddaaaa)

        Catch excepcionBorramBKmmddaaaa As Exception

        End Try

    End Sub
#Region "Proceso Iniciar"

    Private Sub Proceso_iniciar()

        'Inicializa las variables en "0"
        Inicia_camposCalcular()


        '1)---Borra archivos de respaldo para prevenir un caos
        Borrar_archivos()

        '1.1)---Copia archivo BKmmddaaaa.zip del directorio C:\TrfCnr\BaksmmddaaaaC:
        'Mueve BKmmddaaaa.zip para el directorio B
        Copiar_BKmmddaaaa()

        '2.1)---Descompactar BKmmddaaaa.zip y mmddaaaa.zip
        Descompacta_Bkmmddaaaa()

        '2.2)---Abre conexión a la BD de AnvPv original
        cnnBDAnvPv.ConnectionString = modstrcnnBDANV
        ' Opened before bolError is checked and closed at the end on every path through the If.
        cnnBDAnvPv.Open()
        Try

        '3.1)---Si no hay errores en la operación Instalador continúa
        'con la ejecucion de los procesos siguientes

        If bolError = False Then
            ' Respaldar_PosB is reached only when bolError is False, and both branches of the
            ' following If call Restaurar_PosB, so each backup is restored once.
            Respaldar_PosB()

            '4)---Crea nuevo archivo ascii
            Crear_AscB()

            '5.1)---Verificacion de REGB sobre RegI 
            If Valida_archivosTransf() = True Then
                '5.2)---Si existe el archivo continua
                'Calcula la proporcion de pasos del Pbar 
                Calcular_RegistrosOrder1()

                'Carga los titulos de categorias y SubCategorias
                Carga_TitulosCategorias()

                'Proceso para calcular el incremento en la lectura de registros
                Parametros_ProgressBar()

                'Lee Localidad, Tipo_Menu
                Calcular_MenuTipo()

                'Borra AnvPluProVta
                If mPluProVta = "" Then
                    'No borra nada
                Else
                    ' Deletion and Grabar_VtaPromotores share the mPluProVta test, so promoter
                    ' rows are cleared only when they will be rewritten.
                    Borrar_ProVta()
                End If

                'Borra AnvPlu_Dia
                Borrar_plus()

                '---PROCESO DE ACUMULADOS---
                '6.1)---Inicia la obtención de: VtaDiaria,PluDiaVta,VtaClave,Etc...

                '6.2)---Hace 3 llamadas: 1-Calcular_venta(reporte,vtadiaria,vtaclave,etc..)
                '                        2-Calcular_ProVta()
                '                        3-Calcular_plus(Conteo de plus vendidos)

                '....Comenzar a calcular ventas
                Calcular_venta
                Calcular_PlusVendidosTotal()
                Grabar_VentaPorSalon()

                'Graba AnvVta
                Grabar_Venta()

                'Graba ProVta
                If mPluProVta = "" Then
                    'No graba nada
                Else
                    Grabar_VtaPromotores()
                End If

                '8)---PROCESO PARA REESTRUCTURAR TABLAS ANVCLAS, YA QUE
                'LAS ANTERIORES ESTABAN MAL CONCEPTUALIZADAS, LA DEFINICION
                'ORIGINAL FUE CAMBIADA DE NOMBRE SSCLAS POR AnvClas Y LA VERSION
                'NUEVA DE SsClas PASO A MODIFICAR LA TABLA AnvClaTot

                Grabar_AnvClaTot()

                ' Descompacta_Ventas adds to the same counter.
                intDiasAcum = intDiasAcum + 1

                Restaurar_PosB()

            Else

                Restaurar_PosB()

                ' The warning appears only for a single date, so a range is not interrupted on
                ' each missing day.
                If dtpFecha1.Value = dtpFecha2.Value Then
                    strMsgLog = "No existe la venta del " & datFecha.Date.ToString
                    Select Case mMet
                        Case 0
                            MessageBox.Show(strMsgLog, "Status", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Case 1
                            Grabar_ErrLog()
                    End Select
                End If


            End If
            'ELSE PARA BUCLE BOLERROR = FALSE
        Else

            If dtpFecha1.Value = dtpFecha2.Value Then
                strMsgLog = "No existe la venta del " & Mid(datFecha.Date.ToString, 1, 10)
                Select Case mMet
                    Case 0
                        MessageBox.Show(strMsgLog, "Status", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Case 1
                        Grabar_ErrLog()
                End Select
            End If

        End If

        Finally
            'Cierra la conexión a la BD, puesto que fue abierta únicamente para obtener
            'lo respectivo a nivel de fecha operación  y fecha de operación.
            cnnBDAnvPv.Close()
            cnnBDAnvPv.Dispose()
        End Try

    End Sub

#End Region

#Region "Grabar VtaPromotores"

    Private Sub Grabar_VtaPromotores()

        'Abre Conexión
        cnnBDAnvPv2.ConnectionString = modstrcnnBDANV
        cnnBDAnvPv2.Open()
        Try

        'Carga vwctarp
        Cargar_vwCtaRp()

        'Ciclo for, por registro
        For intI = 0 To davVenta.Count - 1
            'Carga registro

            dr1 = dasVenta.Tables("tblVenta").Rows(intI)

            'Lee aPtrRp
            strPtrRp = dr1.Item("aPtr")

            'Lee mPluProVta con aPtrRp para obtener un Registro Validado
            Buscar_mPluProVta()
            ' bolExisteRegistro is shared by Leer_VentaAnual, Buscar_mPluProVta and Leer_ProVta,
            ' so each test must follow directly the read that set it. Alta_ProVta changes its
            ' meaning by calling Leer_ProVta.
            If bolExisteRegistro Then
                'Si es un registro válido, lo da de alta
                Alta_ProVta()

                'Graba vtaCtaRp del registro valido
                ''Prepara campos
                datFecRp = dr1.Item("aFec")
                ' These assignments convert implicitly. A DBNull in any of these columns throws,
                ' and nothing in this loop catches it.
                strHoraRp = dr1.Item("aHor")
                strFolioRp = dr1.Item("aFol")
                strCtaRp = dr1.Item("aCta")
                intPerRp = dr1.Item("aPer")
                decVtaRp = dr1.Item("aVta")
                strLocRp = dr1.Item("aLoc")
                Grabar_CtaProVta()

            End If

        Next intI

        Finally
            'Cerrar la Conexión de la Tabla
            cnnBDAnvPv2.Close()
            cnnBDAnvPv2.Dispose()
        End Try
    End Sub


    Private Sub Alta_ProVta()

        Leer_ProVta()

        'Si el registro no existe lo da de alta
        If bolExisteRegistro = False Then
            ' An empty promoter key inserts nothing and reports nothing.
            If strCveProVta = "" Then

            Else
                Try
                    strRps = "INSERT INTO AnvRps VALUES (" + _
                          PreparaStr(strCveProVta) + "," _
                       + PreparaStr("ALTA AUTOMATICA") + ")"

                    ' cnnBDAnvPv2 is open only inside Grabar_VtaPromotores, so Alta_ProVta must
                    ' run only from there.
                    dapRps.InsertCommand = New SqlCommand(strRps, cnnBDAnvPv2)
                    strDatos = strRps
                    Actualiza_datosPv2()

                Catch excepcion As Exception
                    'muestra el error
                    MessageBox.Show(excepcion.Message.ToString, "Error", MessageBoxButtons.OK, _
                                     MessageBoxIcon.Error)
                Finally
                    dapRps.Dispose()
                    ' In Finally, so the beep sounds on every insert attempt, whether it succeeds
                    ' or fails.
                    Beep()
                End Try

            End If
        End If


    End Sub
#End Region

End Class
