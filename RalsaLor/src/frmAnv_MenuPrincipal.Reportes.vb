Imports System.Math
Imports System.Data.SqlClient
Imports System.Windows.Forms.MessageBox
Imports System.Convert
Imports System.DayOfWeek

Partial Public Class frmAnv_MenuPrincipal
    Inherits System.Windows.Forms.Form

    '***************************************************** 
    '***************************************************** 

    ' Declaraciones para trabajar con BDAnalisis de Ventas.

    Private Sub PicLogo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PicLogo.Click
        ' The 14th character of modVecRep works as a flag: when it is "1" the option is refused
        ' before any key is asked for. When modVecRep has fewer than 14 characters, Mid returns an
        ' empty string and execution continues to the prompt.
        If Mid(modVecRep, 14, 1) = "1" Then
            Beep()
            MessageBox.Show("Es una opción para TALBEK", _
                 "No autorizado", _
                 MessageBoxButtons.OK, _
                 MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Dim varPassword As String
        ' InputBox returns an empty string when the user presses Cancel. The `<> ""` test below
        ' rejects that case even if the configured provider key is also empty.
        varPassword = InputBox("Para uso exclusivo de Norvelo...", _
                               "Clave de acceso...")
        ' La clave del proveedor se toma de Servidor.ini (ClaveProveedor); sin ella no hay acceso
        If varPassword <> "" AndAlso varPassword = claseLicenciamiento.Leer_Configuracion("ClaveProveedor") Then
            ' Clave para uso del proveedor y otros proveedores de software

            Respuesta = MessageBox.Show("Este proceso modifica el nombre largo registrado " & Chr(13) & _
                                   "en la estadística de un PLU con diferente nombre." & Chr(13) & _
                                   "Para casos en donde se modifica el nommbre de PLUS" & Chr(13) & Chr(13) & _
                                   "Confirmar...", _
                                   "Status", _
                                   MessageBoxButtons.YesNo, _
                                   MessageBoxIcon.Exclamation, _
                                    MessageBoxDefaultButton.Button2)
            ' The dialog defaults to the second button (No), so pressing Enter cancels.
            ' DialogResult.Yes and MsgBoxResult.Yes share the value 6, so the comparison holds. On
            ' No the handler ends without opening the connection or the file.
            If Respuesta = MsgBoxResult.Yes Then

                ' The wait cursor stays until one of the two exits resets it: the file-error
                ' branch below or the cleanup at the end of this block.
                Cursor.Current = Cursors.WaitCursor
                ' Borramos registros que no contengan 5 caracteres.
                With cnnBDANV
                    ' The connection is opened once here and reused by the delete and by every
                    ' UPDATE in the loop. It is closed either in the file-error branch or after
                    ' the second read pass.
                    .ConnectionString = modstrcnnBDANV
                    .Open()
                End With
                ' The delete removes AnvVtaPluLoc rows whose PLU length is anything other than 5,
                ' such as 4 or 6 characters. A row with a NULL PLU makes the condition unknown, so
                ' it is kept. The delete runs before the file is opened, so it takes effect even
                ' when the file turns out to be missing.
                strVersion = "DELETe AnvVtaPluLoc WHERE NOT LEN(AnvVtaPluLoc_Plu) = '5'"
                ' A failed delete is swallowed by the empty Catch, and the import goes on with the
                ' table as it was.
                Try
                    cmdVersion = New SqlCommand(strVersion, cnnBDANV)
                    dapVersion.InsertCommand = New SqlClient.SqlCommand(strVersion, cnnBDANV)
                    cmdVersion.ExecuteNonQuery()
                Catch exc As Exception
                Finally
                    dapVersion.Dispose()
                    cmdVersion.Dispose()
                End Try

                Try
                    ' This first pass only counts lines, including the header, so intMax can size
                    ' the progress bar before any row is processed.
                    intMax = 0
                    ' File number 3 is used for both passes. The Finally below closes it before
                    ' the second FileOpen reuses the number.
                    FileOpen(3, strPathTrf & "\" & strPluToCsv, OpenMode.Input, OpenAccess.Default, OpenShare.Default, -1)

                    Do While Not EOF(3)
                        strLinea = LineInput(3)
                        intMax += 1
                    Loop
                Catch exc As Exception
                    ' Sin el archivo no hay nada que leer: libera la conexión y el cursor, y avisa.
                    cnnBDANV.Close()
                    cnnBDANV.Dispose()
                    Cursor.Current = Cursors.Default
                    MessageBox.Show(exc.Message, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ' Exit Sub inside the Catch still runs the Finally block, so the file number
                    ' is released on this path too.
                    Exit Sub
                Finally
                    FileClose(3)
                End Try
                Dim strRes() As String
                ' This call must come after the counting pass, because it copies intMax into the
                ' bar's Maximum.
                Parametros_ProgressBar()
                ' INICIO DEL PROCESO DE RECEWPCIÓN.
                ' Habilita el archivo para Lectura.
                FileOpen(3, strPathTrf & "\" & strPluToCsv, OpenMode.Input, OpenAccess.Default, OpenShare.Default, -1)
                ' intLinea counts lines in the second pass; only its value 1 (the header) is
                ' treated specially.
                intLinea = 0
                ' Lee el archivo.
                Do While Not EOF(3)
                    ' The bar steps once for every line read, whether or not the line is imported.
                    ' It therefore reaches intMax on the last line when both passes see the same
                    ' line count.
                    PBar1.PerformStep()
                    strLinea = LineInput(3)
                    intLinea += 1

                    ' Example: the line "12345,TACO,TACO AL PASTOR" splits into "12345", "TACO"
                    ' and "TACO AL PASTOR". A name that contains a comma moves the rest of that
                    ' line one field to the right.
                    strRes = Split(strLinea.Trim, ",")

                    Try
                        ' A blank line splits into a single empty element, so strPlu becomes ""
                        ' and the length test below skips the line.
                        strPlu = strRes(0).Trim
                    Catch exc As Exception
                        strPlu = ""
                    End Try
                    ' The first line is always skipped, whatever it contains, because it is
                    ' treated as a header.
                    If intLinea <> 1 Then
                        ' Only PLUs of exactly five characters go on. For example, "1234" and
                        ' "123456" are skipped without any message.
                        If Len(strPlu) = 5 Then
                            ' si el registro es correcto entra a procesar
                            If Mid(strPlu, 1, 1) <> "9" Then
                                ' PLUs starting with "9" (checked just above) or "&" are left
                                ' untouched, even when they have five characters.
                                If Mid(strPlu, 1, 1) <> "&" Then
                                    Try
                                        ' A line with no second field raises an index error here.
                                        ' The error is caught and leaves the short name empty,
                                        ' which still passes the checks that follow.
                                        strNomC = strRes(1).Trim
                                    Catch exc As Exception
                                        strNomC = ""
                                    End Try
                                    Try
                                        ' Rows whose short name starts with "&" or "8" are
                                        ' skipped. An empty short name passes both tests, because
                                        ' Mid returns "".
                                        If Mid(strNomC, 1, 1) <> "&" Then
                                            If Mid(strNomC, 1, 1) <> "8" Then
                                                Try
                                                    ' When there is no third field, the long name is
                                                    ' empty. The UPDATEs below then write empty names
                                                    ' for that PLU.
                                                    strNomL = strRes(2).Trim
                                                Catch exc As Exception
                                                    strNomL = ""
                                                End Try
                                                ' Sección para actualizar la BD.
                                                ' ACTUALIZACION DEL NOMBRE LARGO (AnvVtaPlu)
                                                strVersion = "UPDATE AnvVtaPlu SET AnvVtaPlu_NombLar = " _
                                                        & PreparaStr(strNomL) & " ,AnvVtaPlu_NombCor = " _
                                                        & PreparaStr(strNomC) & " WHERE AnvVtaPlu_Plu = " _
                                                        & PreparaStr(strPlu)
                                                ' AnvVtaPlu is updated first and AnvVtaPluLoc
                                                ' second, with the same three values. Each statement
                                                ' has its own Try, so a failure in one does not stop
                                                ' the other or the rest of the file.
                                                Try
                                                    cmdVersion = New SqlCommand(strVersion, cnnBDANV)
                                                    dapVersion.InsertCommand = _
                                                                New SqlClient.SqlCommand(strVersion, cnnBDANV)
                                                    cmdVersion.ExecuteNonQuery()
                                                Catch exc As Exception
                                                Finally
                                                    dapVersion.Dispose()
                                                    cmdVersion.Dispose()
                                                End Try
                                                ' ACTUALIZACION DEL NOMBRE LARGO (AnvVtaPluLoc)

                                                strVersion = "UPDATE AnvVtaPluLoc SET AnvVtaPluLoc_NombLar = " _
                                                        & PreparaStr(strNomL) & " ,AnvVtaPluLoc_NombCor = " _
                                                        & PreparaStr(strNomC) & " WHERE AnvVtaPluLoc_Plu = " _
                                                        & PreparaStr(strPlu)
                                                ' Every AnvVtaPluLoc row with this PLU gets the same
                                                ' names. The earlier delete has already removed rows
                                                ' whose PLU is not five characters long, so those
                                                ' rows can never match here.
                                                Try
                                                    cmdVersion = New SqlCommand(strVersion, cnnBDANV)
                                                    dapVersion.InsertCommand = _
                                                                New SqlClient.SqlCommand(strVersion, cnnBDANV)
                                                    cmdVersion.ExecuteNonQuery()
                                                Catch exc As Exception
                                                Finally
                                                    dapVersion.Dispose()
                                                    cmdVersion.Dispose()
                                                End Try
                                            End If
                                        End If
                                    Catch exc As Exception
                                    End Try
                                End If
                            End If
                        End If
                    End If
                Loop
                ' Cerramos el archivo.
                FileClose(3)

                ' Barra de estado.
                PBar1.Visible = False
                ' Antes de TERMINAR, LIBERA LA CONEXION con Bases de Datos.
                cnnBDANV.Close()
                ' This cleanup runs only when the loop finishes. An exception from the second
                ' FileOpen or from outside the inner Try blocks would leave the handler before
                ' reaching it.
                cnnBDANV.Dispose()
                Cursor.Current = Cursors.Default
            End If
        Else
            ' This branch covers a cancelled prompt, an empty entry and any value that differs
            ' from the configured key.
            Beep()
            MessageBox.Show("Contraseña inválida", _
                 "No autorizado...", _
                 MessageBoxButtons.OK, _
                 MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Exhibe_Plu loads every row of AnvPlu into a new DataSet under the table name "tabAnv" and
    ''' points davAnv at that table's default view. Its Finally block closes and disposes the shared
    ''' connection whether or not the load succeeds.
    ''' </summary>
    Private Sub Exhibe_Plu()
        Try
            With cnnBDANV
                .ConnectionString = modstrcnnBDANV
                .Open()
            End With
            strAnv = "SELECT * FROM AnvPlu "

            dapAnv.SelectCommand = New SqlClient.SqlCommand(strAnv, cnnBDANV)
            dasAnv = New DataSet()
            ' Any error from Open or Fill is swallowed by the empty Catch. In that case davAnv is
            ' not reassigned during this call.
            dapAnv.Fill(dasAnv, "tabAnv")

            If Not dasAnv Is Nothing Then
                davAnv = New DataView()
                davAnv = dasAnv.Tables("tabAnv").DefaultView
            End If
        Catch exc As Exception
        Finally
            dapAnv.Dispose()
            dasAnv.Dispose()
            cnnBDANV.Close()
            cnnBDANV.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Parametros_ProgressBar depends on intMax being set beforehand. With an empty file, Maximum
    ''' and Value are both 0 and the bar shows no progress.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        ' Parámetros del ProgressBar
        With Me.PBar1
            .Visible = True         ' Visibiliza la barra
            .Minimum = 0            ' Establecemos el mínimo
            .Maximum = intMax       ' Establecemos el máximo
            .Value = 0              ' El valor inicial (el progreso actual)
            ' A step of 1 means one PerformStep per file line, matching the way intMax was
            ' counted.
            .Step = 1               ' Establecemos el paso
        End With
    End Sub

    ''' <summary>
    ''' The message shows three database names, one per paragraph, each followed by the same server
    ''' value modSvrSql.
    ''' </summary>
    Private Sub PictureBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MessageBox.Show(modstrBDPdv & "  -  " & modSvrSql & Chr(13) & Chr(13) & _
             modstrBDOpe & "  -  " & modSvrSql & Chr(13) & Chr(13) & _
             modstrBDANV & "  -  " & modSvrSql, _
      "Conexiones. BD e Instancia")
    End Sub

    ''' <summary>
    ''' Report code 26 and mTipRep 1 are set before the form is built. Any code in
    ''' frmAnv_VentasHoraLoc that reads them during construction or load therefore sees these
    ''' values.
    ''' </summary>
    Private Sub MenuItem39_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Cursor.Current = Cursors.WaitCursor
        modRep = 26
        mTipRep = 1
        Dim nInstance3 As New frmAnv_VentasHoraLoc()
        ' ShowDialog blocks until the form closes, so the cursor reset below runs only after the
        ' user leaves the report.
        nInstance3.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Report code 57 is shared with the hourly summary below. Here mTipRep is 1 and the form is
    ''' frmAnv_FecHorLoc; there mTipRep is 0 and the form is frmAnv_FecHor.
    ''' </summary>
    Private Sub MenuItem44_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResumenPorHoraLocalizaciónToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        modRep = 57
        mTipRep = 1
        Dim nInstance3 As New frmAnv_FecHorLoc
        nInstance3.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' This handler opens the same parameters dialog as ParámetrosToolStripMenuItem_Click, so both
    ''' menu entries lead to one form.
    ''' </summary>
    Private Sub ModificarParametrosToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ModificarParametrosToolStripMenuItem1.Click
        Cursor.Current = Cursors.WaitCursor
        ' Formulario a ejecutar
        Dim nInstance7 As New frmAnv_ManParametros()
        nInstance7.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' The file name and folder are written to modManualSis and modPathMan before
    ''' Proc_ManualUsuario is called, so the call works from these values. Any error it raises is
    ''' ignored, and the cursor is still restored.
    ''' </summary>
    Private Sub ManualDelusuarioToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ManualDelusuarioToolStripMenuItem1.Click
        Cursor.Current = Cursors.WaitCursor
        modManualSis = "Man_AnalisisDeVentas.pdf"
        modPathMan = "/NorveloDocumentacion/Norvelo/Manuales/Software/Ventas/"
        Try
            claManUsu.Proc_ManualUsuario()
        Catch ex As Exception
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Same flow as the user manual entry, but the values point to the updates document and its
    ''' folder.
    ''' </summary>
    Private Sub ManualDeactualizacionesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ManualDeactualizacionesToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        modManualSis = "Act_AnalisisDeVentas.pdf"
        modPathMan = "/NorveloDocumentacion/Norvelo/Actualizaciones/Ventas/"
        Try
            claManUsu.Proc_ManualUsuario()
        Catch ex As Exception
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' frmAcercaDe is used through its default instance. An exception while showing it is
    ''' swallowed, so the menu fails silently.
    ''' </summary>
    Private Sub ACercaDeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AcercaDeToolStripMenuItem.Click
        Try
            frmAcercaDe.ShowDialog()
        Catch exc As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The parameters dialog is built anew on each click, so it starts from its own initial state
    ''' every time.
    ''' </summary>
    Private Sub ParámetrosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ParámetrosToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        ' Formulario a ejecutar
        Dim nInstance10 As New frmAnv_ManParametros()
        nInstance10.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' This handler runs the same sequence as PicLogo_Click: flag check, provider key,
    ''' confirmation, delete, counting pass, then import. A change to either handler has to be
    ''' repeated in the other to keep both logos behaving alike.
    ''' </summary>
    Private Sub picLogoM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picLogoM.Click
        If Mid(modVecRep, 14, 1) = "1" Then
            Beep()
            MessageBox.Show("Es una opción para TALBEK", _
                 "No autorizado", _
                 MessageBoxButtons.OK, _
                 MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Dim varPassword As String
        varPassword = InputBox("Para uso exclusivo de Norvelo...", _
                               "Clave de acceso...")
        ' La clave del proveedor se toma de Servidor.ini (ClaveProveedor); sin ella no hay acceso
        If varPassword <> "" AndAlso varPassword = claseLicenciamiento.Leer_Configuracion("ClaveProveedor") Then
            ' Clave para uso del proveedor y otros proveedores de software

            Respuesta = MessageBox.Show("Este proceso modifica el nombre largo registrado " & Chr(13) & _
                                   "en la estadística de un PLU con diferente nombre." & Chr(13) & _
                                   "Para casos en donde se modifica el nommbre de PLUS" & Chr(13) & Chr(13) & _
                                   "Confirmar...", _
                                   "Status", _
                                   MessageBoxButtons.YesNo, _
                                   MessageBoxIcon.Exclamation, _
                                    MessageBoxDefaultButton.Button2)
            ' As in the other logo handler, only an explicit Yes starts the process.
            If Respuesta = MsgBoxResult.Yes Then

                Cursor.Current = Cursors.WaitCursor
                ' Borramos registros que no contengan 5 caracteres.
                With cnnBDANV
                    .ConnectionString = modstrcnnBDANV
                    .Open()
                End With
                ' The same cleanup delete runs here before the CSV is read, so the earlier notes
                ' on NULL and non-five-character PLUs apply.
                strVersion = "DELETe AnvVtaPluLoc WHERE NOT LEN(AnvVtaPluLoc_Plu) = '5'"
                Try
                    cmdVersion = New SqlCommand(strVersion, cnnBDANV)
                    dapVersion.InsertCommand = New SqlClient.SqlCommand(strVersion, cnnBDANV)
                    cmdVersion.ExecuteNonQuery()
                Catch exc As Exception
                Finally
                    dapVersion.Dispose()
                    cmdVersion.Dispose()
                End Try

                Try
                    intMax = 0
                    ' The same folder and file name feed both passes through file number 3.
                    FileOpen(3, strPathTrf & "\" & strPluToCsv, OpenMode.Input, OpenAccess.Default, OpenShare.Default, -1)

                    Do While Not EOF(3)
                        strLinea = LineInput(3)
                        intMax += 1
                    Loop
                Catch exc As Exception
                    ' Sin el archivo no hay nada que leer: libera la conexión y el cursor, y avisa.
                    cnnBDANV.Close()
                    cnnBDANV.Dispose()
                    Cursor.Current = Cursors.Default
                    MessageBox.Show(exc.Message, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                Finally
                    FileClose(3)
                End Try
                Dim strRes() As String
                Parametros_ProgressBar()
                ' INICIO DEL PROCESO DE RECEWPCIÓN.
                ' Habilita el archivo para Lectura.
                FileOpen(3, strPathTrf & "\" & strPluToCsv, OpenMode.Input, OpenAccess.Default, OpenShare.Default, -1)
                intLinea = 0
                ' Lee el archivo.
                Do While Not EOF(3)
                    PBar1.PerformStep()
                    strLinea = LineInput(3)
                    intLinea += 1

                    strRes = Split(strLinea.Trim, ",")

                    Try
                        strPlu = strRes(0).Trim
                    Catch exc As Exception
                        strPlu = ""
                    End Try
                    ' The header line is consumed here too, so a data row placed on the first line
                    ' is never imported.
                    If intLinea <> 1 Then
                        If Len(strPlu) = 5 Then
                            ' si el registro es correcto entra a procesar
                            If Mid(strPlu, 1, 1) <> "9" Then
                                If Mid(strPlu, 1, 1) <> "&" Then
                                    Try
                                        strNomC = strRes(1).Trim
                                    Catch exc As Exception
                                        strNomC = ""
                                    End Try
                                    Try
                                        If Mid(strNomC, 1, 1) <> "&" Then
                                            If Mid(strNomC, 1, 1) <> "8" Then
                                                Try
                                                    strNomL = strRes(2).Trim
                                                Catch exc As Exception
                                                    strNomL = ""
                                                End Try
                                                ' Sección para actualizar la BD.
                                                ' ACTUALIZACION DEL NOMBRE LARGO (AnvVtaPlu)
                                                strVersion = "UPDATE AnvVtaPlu SET AnvVtaPlu_NombLar = " _
                                                        & PreparaStr(strNomL) & " ,AnvVtaPlu_NombCor = " _
                                                        & PreparaStr(strNomC) & " WHERE AnvVtaPlu_Plu = " _
                                                        & PreparaStr(strPlu)
                                                ' Errors in either UPDATE are swallowed, and the
                                                ' loop moves on to the next line.
                                                Try
                                                    cmdVersion = New SqlCommand(strVersion, cnnBDANV)
                                                    dapVersion.InsertCommand = _
                                                                New SqlClient.SqlCommand(strVersion, cnnBDANV)
                                                    cmdVersion.ExecuteNonQuery()
                                                Catch exc As Exception
                                                Finally
                                                    dapVersion.Dispose()
                                                    cmdVersion.Dispose()
                                                End Try
                                                ' ACTUALIZACION DEL NOMBRE LARGO (AnvVtaPluLoc)

                                                strVersion = "UPDATE AnvVtaPluLoc SET AnvVtaPluLoc_NombLar = " _
                                                        & PreparaStr(strNomL) & " ,AnvVtaPluLoc_NombCor = " _
                                                        & PreparaStr(strNomC) & " WHERE AnvVtaPluLoc_Plu = " _
                                                        & PreparaStr(strPlu)
                                                Try
                                                    cmdVersion = New SqlCommand(strVersion, cnnBDANV)
                                                    dapVersion.InsertCommand = _
                                                                New SqlClient.SqlCommand(strVersion, cnnBDANV)
                                                    cmdVersion.ExecuteNonQuery()
                                                Catch exc As Exception
                                                Finally
                                                    dapVersion.Dispose()
                                                    cmdVersion.Dispose()
                                                End Try
                                            End If
                                        End If
                                    Catch exc As Exception
                                    End Try
                                End If
                            End If
                        End If
                    End If
                Loop
                ' Cerramos el archivo.
                FileClose(3)

                ' Barra de estado.
                PBar1.Visible = False
                ' Antes de TERMINAR, LIBERA LA CONEXION con Bases de Datos.
                cnnBDANV.Close()
                ' The connection is released only on this normal path, or on the missing-file path
                ' above.
                cnnBDANV.Dispose()
                Cursor.Current = Cursors.Default
            End If
        Else
            Beep()
            MessageBox.Show("Contraseña inválida", _
                 "No autorizado...", _
                 MessageBoxButtons.OK, _
                 MessageBoxIcon.Error)
        End If
    End Sub

    ' ********************************************************************** 
    ' VARIABLE GLOBALES 
    ' ********************************************************************** 

    Private Sub PorDiaTotAnalíticoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PorDiaTotAnalíticoToolStripMenuItem.Click
        ' Each report menu entry follows the same pattern: wait cursor, set modRep to a report
        ' code, open the form modally, restore the cursor. Here the code is 1 for the daily
        ' detailed total.
        Cursor.Current = Cursors.WaitCursor
        modRep = 1
        Dim nInstance6 As New frmAnv_Detalle()
        nInstance6.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub PorDiaTotFomasDePagoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PorDiaTotFomasDePagoToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        ' Code 3 goes with frmAnv_Pagos.
        modRep = 3
        Dim nInstance7 As New frmAnv_Pagos()
        nInstance7.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub PorDiaTotCortesiasYCancelacionesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PorDiaTotCortesiasYCancelacionesToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        ' Code 4 goes with frmAnv_CortYcanc.
        modRep = 4
        Dim nInstance8 As New frmAnv_CortYcanc()
        nInstance8.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub PorDiaTotPorTipoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PorDiaTotPorTipoToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        ' Code 5 goes with frmAnv_Tipo.
        modRep = 5
        Dim nInstance9 As New frmAnv_Tipo()
        nInstance9.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub PorDiaLocAnalíticoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PorDiaLocAnalíticoToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        ' Code 6 opens the per-location detail form. The per-location group continues with 8, 9
        ' and 10.
        modRep = 6
        Dim nInstance10 As New frmAnv_DetalleLoc()
        nInstance10.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub PorDiaLocFormasDePagoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PorDiaLocFormasDePagoToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        ' Code 8 goes with frmAnv_PagosLoc.
        modRep = 8
        Dim nInstance12 As New frmAnv_PagosLoc()
        nInstance12.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub PorDiaLocCortesiasYCancelacionesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PorDiaLocCortesiasYCancelacionesToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        ' Code 9 goes with frmAnv_CortYcanLoc.
        modRep = 9
        Dim nInstance13 As New frmAnv_CortYcanLoc()
        nInstance13.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub PorDiaLocPorTipoDePluToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PorDiaLocPorTipoDePluToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        ' Code 10 goes with frmAnv_TipoLoc.
        modRep = 10
        Dim nInstance14 As New frmAnv_TipoLoc()
        nInstance14.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub PorDiaPluPorSupercategoriaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PorDiaPluPorSupercategoriaToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        ' Codes 11 through 14 cover the PLU breakdowns by super-category, category, sub-category
        ' and single PLU. Each uses its own form.
        modRep = 11
        Dim nInstance15 As New frmAnv_PlusSup()
        nInstance15.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub PorDiaPluPorCategoriaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PorDiaPluPorCategoriaToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        ' Code 12 goes with frmAnv_PlusCat.
        modRep = 12
        Dim nInstance16 As New frmAnv_PlusCat()
        nInstance16.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub PorDiaPluPorSubcategoriaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PorDiaPluPorSubcategoriaToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        ' Code 13 goes with frmAnv_PlusSub.
        modRep = 13
        Dim nInstance17 As New frmAnv_PlusSub()
        nInstance17.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub PorDiaPluPoePluToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PorDiaPluPoePluToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        ' Code 14 goes with frmAnv_Plus.
        modRep = 14
        Dim nInstance18 As New frmAnv_Plus()
        nInstance18.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub PorDiaPluPluEmpleadoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PorDiaPluPluEmpleadoToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        ' Code 16 goes with frmAnv_FecPluMro.
        modRep = 16
        Dim nInstance20 As New frmAnv_FecPluMro()
        nInstance20.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub PorDiaEmpAnalíticoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PorDiaEmpAnalíticoToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        ' Codes 18, 19 and 20 open the per-employee forms.
        modRep = 18
        Dim nInstance22 As New frmAnv_Mesero()
        nInstance22.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub PorDiaEmpCancelacionesYPropinasToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PorDiaEmpCancelacionesYPropinasToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        ' Code 19 goes with frmAnv_MeseroCancPro.
        modRep = 19
        Dim nInstance23 As New frmAnv_MeseroCancPro()
        nInstance23.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub PorDiaEmpPorSupercategoriaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PorDiaEmpPorSupercategoriaToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        ' Code 20 goes with frmAnv_MroSup.
        modRep = 20
        Dim nInstance24 As New frmAnv_MroSup()
        nInstance24.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub PorDiaHorPorSupercategoriaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PorDiaHorPorSupercategoriaToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        ' The four hourly handlers (codes 27 to 30) all open frmAnv_HorPlu. The value left in
        ' modRep is the only difference between them.
        modRep = 27
        Dim nInstance As New frmAnv_HorPlu()
        nInstance.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub PorDiaHorPorCategoriaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PorDiaHorPorCategoriaToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        ' Code 28 selects the category variant of frmAnv_HorPlu.
        modRep = 28
        Dim nInstance As New frmAnv_HorPlu()
        nInstance.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub PorDiaHorPorSubcategoriaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PorDiaHorPorSubcategoriaToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        ' Code 29 selects the sub-category variant.
        modRep = 29
        Dim nInstance As New frmAnv_HorPlu()
        nInstance.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub PorDiaHorPorPluToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PorDiaHorPorPluToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        ' Code 30 selects the per-PLU variant.
        modRep = 30
        Dim nInstance As New frmAnv_HorPlu()
        nInstance.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ResumenPorCategoriaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResumenPorCategoriaToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        ' Code 34 goes with frmAnv_FecCat.
        modRep = 34
        Dim nInstance As New frmAnv_FecCat()
        nInstance.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ResumenPorEmpleadoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResumenPorEmpleadoToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        ' Code 54 goes with frmAnv_FecMro.
        modRep = 54
        Dim nInstance As New frmAnv_FecMro()
        nInstance.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ResumenPorHoraToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResumenPorHoraToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        ' mTipRep 0 here, with form frmAnv_FecHor, is what sets this entry apart from the
        ' per-location hourly summary, which also uses code 57.
        modRep = 57
        mTipRep = 0
        Dim nInstance As New frmAnv_FecHor()
        nInstance.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ResumenPorLocaliToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResumenPorLocaliToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        ' Code 60 goes with frmAnv_FecLoc.
        modRep = 60
        Dim nInstance As New frmAnv_FecLoc()
        nInstance.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ResumenPorTipoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResumenPorTipoToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        ' Code 63 goes with frmAnv_FecTip.
        modRep = 63
        Dim nInstance As New frmAnv_FecTip()
        nInstance.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ConcInfEnUnidadesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConcInfEnUnidadesToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        ' Code 95 is shared with the next handler. mTipRep 0 here and 1 there tell
        ' frmAnv_InformeVtas whether to work in units or in amounts.
        modRep = 95
        mTipRep = 0
        Dim nInstance As New frmAnv_InformeVtas()
        nInstance.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ConcInfEnImporteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConcInfEnImporteToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        ' Same form and code as above, with mTipRep set to 1.
        modRep = 95
        mTipRep = 1
        Dim nInstance As New frmAnv_InformeVtas()
        nInstance.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub EnUnidadesToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnUnidadesToolStripMenuItem1.Click
        Cursor.Current = Cursors.WaitCursor
        ' Only mTipRep is set, so modRep keeps whatever value the last report entry left in it.
        mTipRep = 0
        Dim nInstance As New frmAnv_ManInformeVtas()
        nInstance.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub EnImporteToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnImporteToolStripMenuItem1.Click
        Cursor.Current = Cursors.WaitCursor
        ' The amount variant of the same dialog, with mTipRep set to 1.
        mTipRep = 1
        Dim nInstance As New frmAnv_ManInformeVtas()
        nInstance.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub AsignarPlusAGruposToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AsignarPlusAGruposToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim nInstance As New frmAnv_ManAsignaPluGrupo()
        nInstance.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub CierreAnualToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CierreAnualToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        ' mCieAnu is reset to 0 on each click, before the annual closing form is built.
        mCieAnu = 0
        Dim nInstance As New frmAnv_ManCieAnu()
        nInstance.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ConsultarSeguridadToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarSeguridadToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        ' Code 90 is set before the security query form opens.
        modRep = 90
        Dim nInstance As New frmSeg_ConsultarSeguridad()
        nInstance.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub BorrarSeguridadToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BorrarSeguridadToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        ' No shared variable is set here, so the form sees whatever modRep and mTipRep were left
        ' by earlier menu choices.
        Dim nInstance As New frmSeg_BorrarSeguridad()
        nInstance.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ReporteDetalleToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReporteDetalleToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        ' Codes 92, 93 and 88 all open frmAnv_RepProVta. The detail, summary and annual entries
        ' differ only by modRep.
        modRep = 92
        Dim nInstance As New frmAnv_RepProVta()
        nInstance.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ReporteResúmenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReporteResúmenToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        ' Code 93 selects the summary variant.
        modRep = 93
        Dim nInstance As New frmAnv_RepProVta()
        nInstance.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ReporteAnualToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReporteAnualToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        ' Code 88 selects the annual variant.
        modRep = 88
        Dim nInstance As New frmAnv_RepProVta()
        nInstance.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

End Class
