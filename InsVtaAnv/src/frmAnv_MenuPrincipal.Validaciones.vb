Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports System.IO
Imports ZipForge
Imports System.Management

Partial Public Class frmAnv_MenuPrincipal
    Inherits System.Windows.Forms.Form

#Region "Declaraciones"


#End Region

#Region "Validar_Cia"


    ''' <summary>
    ''' Counts the "1" characters in positions 1 to 100 of strVector, and accepts the version only
    ''' when exactly 17 are set. For example, 17 ones give bolError False, while 16 or 18 show the
    ''' message and give True. Past the end of a shorter vector, Mid returns "", so those positions
    ''' add nothing.
    ''' </summary>
    Private Sub Validar_Version()
        intVer = 0
        intI = 1
        Do
            If Mid(strVector, intI, 1) = "1" Then
                intVer += 1
            End If
            intI += 1
        Loop Until intI > 100
        If intVer <> 17 Then
            MessageBox.Show("La versión instalada de su software no puede operar con esta Base de Datos." & Chr(13) & "Instale la versión mas actualizada de software.", "Versión de software no compatible", MessageBoxButtons.OK, MessageBoxIcon.Error)
            bolError = True
        Else
            bolError = False
        End If
    End Sub


    ''' <summary>
    ''' Reads the first column of the first AnvVersion row into strVector for Validar_Version.
    ''' bolError becomes True when the table has no rows or the query fails, and False only after a
    ''' row is read.
    ''' </summary>
    Private Sub Leer_TablaVersion()


        Try
            cnnBDANV.ConnectionString = modstrcnnBDANV
            cnnBDANV.Open()
            ' strVersion keeps this SELECT text afterwards, and Actualiza_BDAnv and
            ' Actualiza_BDAnv_ne run whatever strVersion holds, so callers must set it again
            ' before using them.
            strVersion = "SELECT * FROM AnvVersion"
            cmdVersion = New SqlCommand(strVersion, cnnBDANV)
            darVersion = cmdVersion.ExecuteReader()
            If darVersion.HasRows Then
                If darVersion.Read Then
                    bolError = False
                    strVector = darVersion.GetString(0).Trim.PadRight(100) ' padded: a step past the end of a short stored vector has room to write its flag
                End If
            Else
                bolError = True
            End If
        Catch ex As Exception
            bolError = True
        Finally
            ' The check covers the case where the field was never set because Open failed before
            ' any command was created.
            If cmdVersion IsNot Nothing Then cmdVersion.Dispose()
            cnnBDANV.Close()
            cnnBDANV.Dispose()
        End Try


    End Sub


    ''' <summary>
    ''' Runs the statement in strVersion against the per-licence database. bolError reports the
    ''' outcome, and a failure also shows the error text.
    ''' </summary>
    Private Sub Actualiza_BDAnv()
        Try
            cnnBDANV.ConnectionString = modstrcnnBDANV
            cnnBDANV.Open()
            cmdVersion = New SqlCommand(strVersion, cnnBDANV)
            dapVersion.InsertCommand = New SqlCommand(strVersion, cnnBDANV)
            cmdVersion.ExecuteNonQuery()
            bolError = False
        Catch ex As Exception
            bolError = True
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapVersion.Dispose()
            cmdVersion.Dispose()
            cnnBDANV.Close()
            cnnBDANV.Dispose()
        End Try
    End Sub


    ''' <summary>
    ''' This does the same as Actualiza_BDAnv but shows nothing on failure, so the caller learns of
    ''' an error only through bolError.
    ''' </summary>
    Private Sub Actualiza_BDAnv_ne()
        Try
            cnnBDANV.ConnectionString = modstrcnnBDANV
            cnnBDANV.Open()
            cmdVersion = New SqlCommand(strVersion, cnnBDANV)
            dapVersion.InsertCommand = New SqlCommand(strVersion, cnnBDANV)
            cmdVersion.ExecuteNonQuery()
            bolError = False
        Catch ex As Exception
            bolError = True
        Finally
            dapVersion.Dispose()
            cmdVersion.Dispose()
            cnnBDANV.Close()
            cnnBDANV.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Inserts an AnvVersion row of 100 "0" characters. PreparaStr quotes it, and Validar_Version
    ''' would count zero flags in it. A failure shows the message but sets no flag.
    ''' </summary>
    Private Sub Crear_VectorVersion()

        strVectorZero = StrDup(100, "0")
        Try
            cnnBDANV.ConnectionString = modstrcnnBDANV
            cnnBDANV.Open()
            ' The text goes through PreparaStr, so the literal becomes '000…0' with 100 zeros
            ' inside the quotes.
            strVersion = "INSERT INTO AnvVersion VALUES (" & PreparaStr(strVectorZero) & ")"
            cmdVersion = New SqlCommand(strVersion, cnnBDANV)
            dapVersion.InsertCommand = New SqlCommand(strVersion, cnnBDANV)
            cmdVersion.ExecuteNonQuery()
        Catch ex As System.Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapVersion.Dispose()
            cmdVersion.Dispose()
            cnnBDANV.Close()
            cnnBDANV.Dispose()
        End Try
    End Sub

#End Region



    ''' <summary>
    ''' Builds the UPDATE text from strNom, strNomL and strRep through PreparaStr and passes it to
    ''' Actualiza_datosAnv in strDatos. A blank strRep gives "WHERE Anvtit_Rep = NULL", which
    ''' matches no row, so nothing is updated.
    ''' </summary>
    Private Sub Actualizar_AnvTit2()
        Try
            strAnv = "UPDATE AnvTit SET AnvTit_Nom = " & PreparaStr(strNom) & " ,AnvTit_NomL = " & PreparaStr(strNomL) & " WHERE Anvtit_Rep = " & PreparaStr(strRep)
            dapAnv.UpdateCommand = New SqlCommand(strAnv, cnnBDANV)
            strDatos = strAnv
            Actualiza_datosAnv()
            ' Actualiza_datosAnv catches its own errors, so this beep sounds even when the update
            ' failed.
            Beep()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapAnv.Dispose()
        End Try
    End Sub



    ''' <summary>
    ''' Runs the SQL text in strDatos on a connection it opens from modstrcnnBDANV. The statement
    ''' must be complete before the call. A failure is reported only by the message box.
    ''' </summary>
    Private Sub Actualiza_datosAnv()
        Try
            cnnBDANV.ConnectionString = modstrcnnBDANV
            cnnBDANV.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDANV)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDANV.Close()
        End Try
    End Sub

    Private Sub Leer_LicenciaTemporal()
        ' The path uses only the drive of the current directory. For example, a current directory
        ' of "C:\Apps" gives "C:\WinLic\SS000000.key".
        strLicencia = Mid(CurDir(), 1, 2) & "\WinLic\SS000000.key"
        Try
            objStreamReader = New StreamReader(strLicencia)
            strLinea = objStreamReader.ReadLine()
            ' The first line is decrypted and then split by fixed positions: characters 1 to 6 are
            ' the licence key, 7 to 86 the company name and 87 to 94 the code.
            objDesencriptado = FuncCls.DecryptPassword(strLinea)
            strLinea = objDesencriptado.ToString
            modClaveLicencia = (Mid(strLinea, 1, 6)).Trim
            modNombreEmpresa = (Mid(strLinea, 7, 80)).Trim
            modCodigo = (Mid(strLinea, 87, 8)).Trim
            objStreamReader.Close()
        Catch ex As Exception
            ' On failure, the licence fields keep their earlier values. Load goes on regardless,
            ' and the next step builds its key-file name from modClaveLicencia.
            If objStreamReader IsNot Nothing Then objStreamReader.Close()
            MessageBox.Show(ex.Message.ToString & Chr(13) & "Licencia temporal.", "Acceso no autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Takes the key-file name from the licence key read by Leer_LicenciaTemporal. For example,
    ''' "123456" gives modPathLics\SS123456.key.
    ''' </summary>
    Private Sub Leer_Licencia_SSkey()
        strClaveLicencia = modClaveLicencia
        strLicencia = modPathLics & "\" & "SS" & strClaveLicencia & ".key"
        Try
            objStreamReader = New StreamReader(strLicencia)
            strLinea = objStreamReader.ReadLine()
            objDesencriptado = FuncCls.DecryptPassword(strLinea)
            strLinea = objDesencriptado.ToString
            ' The decrypted line is cut by fixed positions. If the line is short, Mid returns ""
            ' for fields past its end instead of failing, so those fields come out empty.
            strLicenciaSS = (Mid(strLinea, 1, 6)).Trim
            strNombreFiscalSS = (Mid(strLinea, 7, 80)).Trim
            strCodigoSS = (Mid(strLinea, 87, 8)).Trim
            strClaveSS = (Mid(strLinea, 95, 8)).Trim
            strAutorizacionesSS = (Mid(strLinea, 103, 50)).Trim
            strStatusPruebaSS = (Mid(strLinea, 153, 50)).Trim
            strFechaPruebaSS = (Mid(strLinea, 203, 500)).Trim
            strNumeroAutSS = (Mid(strLinea, 703, 2)).Trim
            strNumeroStaSS = (Mid(strLinea, 705, 2)).Trim
            ' mLicAutPc and modLicPc are both taken from characters 710 to 715.
            mLicAutPc = (Mid(strLinea, 710, 6)).Trim
            modLicPc = (Mid(strLinea, 710, 6)).Trim
            modAutorizaciones = (Mid(strLinea, 103, 50)).Trim
            modAutorizacionesDemo = (Mid(strLinea, 153, 50)).Trim
            modCnr = (Mid(strLinea, 707, 3)).Trim
            mCod = (Mid(strLinea, 87, 8)).Trim
            mCve = (Mid(strLinea, 95, 8)).Trim
            objStreamReader.Close()
            ' This is set only after the whole line is parsed. Load closes the form when it stays
            ' False.
            mExisteLicSs = True
        Catch ex As Exception
            mExisteLicSs = False
            MessageBox.Show(ex.Message.ToString, "Acceso no autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Maps Val(modMesOpe) from 1 to 12 to a Spanish month name, so "03" gives Marzo. Any other
    ''' value, including "", which Val turns into 0, leaves modNomMes unchanged.
    ''' </summary>
    Private Sub Nombre_Mes()
        Select Case Val(modMesOpe)
            Case 1
                modNomMes = "Enero"
            Case 2
                modNomMes = "Febrero"
            Case 3
                modNomMes = "Marzo"
            Case 4
                modNomMes = "Abril"
            Case 5
                modNomMes = "Mayo"
            Case 6
                modNomMes = "Junio"
            Case 7
                modNomMes = "Julio"
            Case 8
                modNomMes = "Agosto"
            Case 9
                modNomMes = "Septiembre"
            Case 10
                modNomMes = "Octubre"
            Case 11
                modNomMes = "Noviembre"
            Case 12
                modNomMes = "Diciembre"
        End Select
    End Sub


    Private Sub Leer_SsDat()
        ' Clearing these first means a missing or unreadable ss.dat leaves mPswUsr empty, which
        ' Load handles as a missing file. mPswBd, mPswSrv and mFecVal are not cleared and keep any
        ' earlier value.
        mPswUsr = ""
        mPswDoc = ""
        mPswSft = ""
        mPswUti = ""
        mPswSql = ""
        mPswLic = ""

        ' strPF and strDirUti must already be set. This is the same path that Load checks
        ' afterwards.
        strVerSft = strPF & strDirUti & "ss.dat"
        Try
            objStreamReader = New StreamReader(strVerSft)
            strLinea = objStreamReader.ReadLine()
            objDesencriptado = FuncCls.DecryptPassword(strLinea)
            strLinea = objDesencriptado.ToString
            ' Ten fixed fields of 10 characters each, so the first field is characters 1 to 10,
            ' the second 11 to 20, and so on.
            mPswUsr = (Mid(strLinea, 1, 10)).Trim
            mPswDoc = (Mid(strLinea, 11, 10)).Trim
            mPswSft = (Mid(strLinea, 21, 10)).Trim
            mPswUti = (Mid(strLinea, 31, 10)).Trim
            mPswSql = (Mid(strLinea, 41, 10)).Trim
            mPswBd = (Mid(strLinea, 51, 10)).Trim
            mPswSrv = (Mid(strLinea, 61, 10)).Trim
            mPswLic = (Mid(strLinea, 71, 10)).Trim
            mFecVal = (Mid(strLinea, 81, 10)).Trim
            ' These URLs embed the user name and a password before "@" and use mSvr, so mSvr must
            ' be set before this call.
            mstrPathSvrSqlSft = "https://" & mPswUsr & ":" & mPswSft & "@" & mSvr
            mstrUrl = "https://" & mPswUsr & ":" & mPswDoc & "@" & mSvr
            objStreamReader.Close()
        Catch ex As Exception
            If objStreamReader IsNot Nothing Then objStreamReader.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Looks up the licence-plus-PC key in BDAut on mSvr. bolError starts True and becomes False
    ''' only once a row is read. Any other exception is swallowed, and bolError stays True.
    ''' </summary>
    Private Sub Leer_StatusActivo()
        Dim ex As Exception, exSql As Exception
        bolError = True
        ' SqlClient takes "server,port" as the Data Source, so this gives "<mSvr>,1433".
        strSvrSqlCnx = mSvr & "," & "1433"
        strCnnBDAut = "Data Source=" & strSvrSqlCnx & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=BDAut"
        Try
            cnnBDAut.ConnectionString = strCnnBDAut
            cnnBDAut.Open()
            ' The key is the licence and the PC joined with no separator. For example, "123456"
            ' and "ABC" give "123456ABC".
            strLic = "SELECT * FROM AutLicencias WHERE AutLicencias_Cve = " & PreparaStr(modClaveLicencia & modLicPc)
            cmdLic = New SqlCommand(strLic, cnnBDAut)
            dapLic.SelectCommand = New SqlCommand(strLic, cnnBDAut)
            darLic = cmdLic.ExecuteReader()
            If darLic.HasRows Then
                If darLic.Read Then
                    Try
                        ' If column 1 is NULL or is not a 16-bit integer, GetInt16 throws, and the
                        ' status falls back to "0".
                        mSta = darLic.GetInt16(1).ToString
                    Catch exSql
                        mSta = "0"
                    End Try
                    bolError = False
                End If
            End If
        Catch ex
        Finally
            If cmdLic IsNot Nothing Then cmdLic.Dispose()
            dapLic.Dispose()
            cnnBDAut.Close()
            cnnBDAut.Dispose()
        End Try
    End Sub


    ''' <summary>
    ''' Opens cnnBDANV once and adds nine reasons keyed "1" to "9". Actualiza_datos2 uses that open
    ''' connection and leaves it open until the end. An Open failure is not caught here and reaches
    ''' the caller.
    ''' </summary>
    Private Sub Alta_Motivos()
        cnnBDANV.ConnectionString = modstrcnnBDANV
        cnnBDANV.Open()
        strCve = "1"
        strDes = "COMIDA FRIA"
        Alta_Motivo()
        strCve = "2"
        strDes = "MAL SERVICIO"
        Alta_Motivo()
        strCve = "3"
        strDes = "QUEMADO"
        Alta_Motivo()
        strCve = "4"
        strDes = "CRUDO"
        Alta_Motivo()
        strCve = "5"
        strDes = "TIEMPO DE ESPERA"
        Alta_Motivo()
        strCve = "6"
        strDes = "ERROR DE MESERO"
        Alta_Motivo()
        strCve = "7"
        strDes = "CUENTA EQUIVOCADA"
        Alta_Motivo()
        strCve = "8"
        strDes = "CAMBIO DE MESA"
        Alta_Motivo()
        strCve = "9"
        strDes = "NO GUSTO"
        Alta_Motivo()

        cnnBDANV.Close()
        cnnBDANV.Dispose()
    End Sub
    Private Sub Alta_Motivo()
        Try
            ' For example, "1" and "COMIDA FRIA" give INSERT INTO AnvMoc VALUES ('1','COMIDA
            ' FRIA'). A failed row shows a message, and Alta_Motivos moves on to the next one.
            strAnv = "INSERT INTO AnvMoc VALUES (" & PreparaStr(strCve) & "," & PreparaStr(strDes) & ")"
            dapAnv.InsertCommand = New SqlCommand(strAnv, cnnBDANV)
            strDatos = strAnv
            Actualiza_datos2()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapAnv.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Unlike Actualiza_datosAnv, this neither opens nor closes the connection, so cnnBDANV must
    ''' already be open. This lets one connection serve the whole batch in Alta_Motivos.
    ''' </summary>
    Private Sub Actualiza_datos2()
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDANV)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
        End Try
    End Sub

End Class
