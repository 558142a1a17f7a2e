' Startup sequence for the sales-analysis program, run entirely inside the main form's Load
' handler. It checks for a second running instance, then validates the key, ss.dat, date format,
' licence, machine and version. It builds SQL Server connection strings for the security database
' and the year-specific sales database, records an entry in the security log, loads parameters,
' then shows frmAnv_ManAcuDiaAnt modally and closes itself. The helpers share module-level
' connections, commands and readers, opening and closing them inside each call, so they must run
' in the order Load uses. Two timers rotate the logo one degree per tick.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Text


Partial Public Class frmAnv_MenuPrincipal
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Every path through this handler ends in Close, either when a check fails or after the modal
    ''' accumulation form returns, so the menu never stays open for the user. Most failure branches
    ''' close without setting modAccesoAutorizado, and the Closed handler relies on that flag to
    ''' decide whether to log an exit.
    ''' </summary>
    Private Sub frmAnv_MenuPrincipal_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '******** Se copió de clsLic.vb**'
        If Not System.IO.File.Exists(strPathDocs & "\sierra.txt") Then
            ' The single-instance check runs only when sierra.txt is absent from strPathDocs. It
            ' counts processes with this executable's name, and a count above 1 means another copy
            ' is already running.
            If Process.GetProcessesByName( _
            Process.GetCurrentProcess.ProcessName).Length > 1 Then
                Beep()
                MessageBox.Show("Este sistema ya está en ejecución...", _
                "Análisis de Ventas", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Close()
                Exit Sub
            End If
        End If

        ' strPF becomes the Program Files root that the ss.dat and RalsaLor.Exe paths are appended
        ' to. A process that reports AMD64 uses the (x86) folder instead.
        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If

        'Valida Key, se debe ejecutar antes de InstalaLicencia
        claValUtiKeyDoc.ValidarUtiKeyDoc()
        ' mBolValUtiKeyDoc set to True by ValidarUtiKeyDoc means the key check failed, so startup
        ' stops here.
        If mBolValUtiKeyDoc = True Then
            Close()
            Exit Sub
        End If

        InstServSierra.Instalar_ServicioSierra()      'Validar Actualizador SsDat
        'Actualizar SsDat
        mPathUrl = "http://" & mSvr
        Leer_SsDat()

        strPathSsDat = strPF & strDirUti & "ss.dat"
        If Not System.IO.File.Exists(strPathSsDat) Then
            Beep()
            MessageBox.Show("No localizó el archivo ss.dat" & Chr(13) & _
                            "Comuniquese a Nortesoft...", _
                            "No autorizado", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Close()
            Exit Sub
        End If

        ' An empty mPswUsr after Leer_SsDat is treated the same as a missing ss.dat and shows the
        ' same message.
        If mPswUsr = "" Then
            Beep()
            MessageBox.Show("No localizó el archivo ss.dat" & Chr(13) & _
                            "Comuniquese a Nortesoft...", _
                            "No autorizado", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Close()
            Exit Sub
        End If

        windir = Environment.GetEnvironmentVariable("windir")

        ' strVerSO holds the OS major version; Leer_mLicPc compares it against "6" to decide
        ' whether to retry the MAC match in the second format.
        strVerSO = System.Environment.OSVersion.Version.Major
        strClaveAnos = "0001"
        ' Blank default for the year vector, replaced by Leer_VectorAnos when the SegAnos row is
        ' found.
        modVectorAnos = Space(200)
        ' Define_conexion must run before any database test, because both PruebaConexion functions
        ' and every query read the connection strings it builds.
        Define_conexion()

        claValFormatoFecha.ValidaFormatoFecha()
        bolAutorizafecha = claValFormatoFecha.bolAutorizaFecha
        If Not bolAutorizafecha Then
            Close()
            Exit Sub
        End If

        ' A non-empty return is the exception text from a failed open, so any failure to reach
        ' BDSeg denies access.
        If PruebaConexion_BDSeg() <> "" Then
            modAccesoAutorizado = False
            Close()
            Exit Sub
        End If
        Carga_ParametrosImagenes()
        Leer_LicenciaTemporal()
        Leer_Licencia_SSkey()
        If mExisteLicSs = False Then
            Close()
            Exit Sub
        End If
        strKey = modClaveLicencia & "_" & modLicPc
        claLeerSSkey.LeerSSkey()
        modAutorizaciones = strAutorizacionesSS
        ' This If block is empty.
        If modCnx <> 2 Then
        End If
        InstalaLicencia.Instala_licencia()
        strCnx = modCnx

        ''************ Ver si svr está activo***********
        mSta = "1"
        If mSta = "0" Then
            MessageBox.Show("Su licencia no está activa." & Chr(13) & _
                            "Comuniquese a Nortesoft...", _
                            "No autorizado...", _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
            Close()
            Exit Sub
        End If
        modCnx = strCnx
        ' The same three access codes that Asigna_modCnx maps, reapplied after InstalaLicencia:
        ' "010010" gives 0, "010110" gives 1, "011010" gives 2, and anything else falls back to 0.
        Select Case modAccBD
            Case "010010"
                modCnx = 0
            Case "010110"
                modCnx = 1
            Case "011010"
                modCnx = 2
            Case Else
                modCnx = 0
        End Select
        claLeerLicmacAdr.Leer_LicenciaMac()

        ' The machine licence read by Leer_LicenciaMac must equal the authorised one, or the
        ' program closes without a message.
        If mLicPc <> mLicAutPc Then
            Close()
            Exit Sub
        End If
        sbaPrincipal.Panels(6).Text = mLicPc
        modAutorizaLicencia = False

        claLic.ClaveLicencia = modClaveLicencia
        claLic.NombreFiscal = modNombreEmpresa
        claLic.Codigo = modCodigo
        claLic.Sistema = modSistema
        claLic.Autoriza_Licencia()
        bolAutorizaLicencia = claLic.bolAutorizaLicencia
        If Not bolAutorizaLicencia Then
            modAccesoAutorizado = False
            Close()
            Exit Sub
        End If

        claVersionAut.Validar_VersionAut()

        If Not modAccesoAutorizado Then
            Close()
            Exit Sub
        End If
        sbaPrincipal.Panels(0).Text = modClaveLicencia
        sbaPrincipal.Panels(1).Text = modNombreEmpresa
        sbaPrincipal.Panels(2).Text = modClaveUsuarioAcceso
        sbaPrincipal.Panels(3).Text = modNombreUsuarioAcceso

        modClaveUsuario = "9999"
        ' For example, with modSistema 3 the options key becomes "99993".
        strUsuarioSistema = modClaveUsuario & modSistema    'Se agrego 13 may 15
        Leer_Opciones()  'Leer opciones de Mto
        strVectorOpciones = modOpciones
        Leer_VectorAnos()
        ' The year vector stores consecutive four-character years, one per system. With modSistema
        ' 3 the slice starts at 4*(3-1)+1 = 9 and takes characters 9 to 12.
        modAno = Mid(strVectorAnos, 4 * (modSistema - 1) + 1, 4)
        ' This replaces the plain "BDAnv" catalog set by Define_conexion with the licence-and-year
        ' database, for example BDAnv_<licence>_<year>.
        modstrBDANV = "BDAnv_" & modClaveLicencia & "_" & modAno
        modstrcnnBDANV = "Data Source=" & modSvrSql & _
        ";User ID=sa" & _
        ";Password=" & modPswSql & _
        ";Initial Catalog=" & modstrBDANV & _
        ";POOLING=FALSE"
        If PruebaConexion_BDAnv() <> "" Then
            modAccesoAutorizado = False
            Close()
            Exit Sub
        End If

        Nombre_Mes()
        strTipo = "E"
        ' modCnx 2 (Internet) logs the activity as "Entradas"; the other connection types log it
        ' as "Entrada".
        If modCnx = 2 Then
            strActividad = "Entradas"
        Else
            strActividad = "Entrada"
        End If
        modClaveUsuarioAcceso = "8000"
        'Se agrego 17may19 15
        modNombreUsuarioAcceso = "InsVtaAnv"
        Registra_seguridad() 'Grabo entrada del usuario
        ' Set only after the entry record is written, so from here on the Closed handler will
        ' write the matching "Salida" record.
        modAccesoAutorizado = True
        Leer_Parametros()
        '************** Validaciones

        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If


        Validar_CarpetaTrf()
        Validar_CarpetaPos()

        strPath = "\Sistemas SIERRA\Análisis de Ventas\"
        strSft = "RalsaLor.Exe"
        strSft = strPF & strPath & strSft
        ' GetVersionInfo throws if RalsaLor.Exe is not in that folder, and this handler does not
        ' catch it.
        lblVer.Text = FileVersionInfo.GetVersionInfo(strSft).FileVersion

        ' Yesterday's date is handed to the accumulation form through modDatVenta.
        modDatVenta = DateAdd(DateInterval.Day, -1, Today().Date())
        ' Desatendido: la forma acumula sin clic, deja sus avisos en la bitácora y se cierra
        mMet = 1
        Dim ND As New frmAnv_ManAcuDiaAnt
        ' ShowDialog blocks until the accumulation form closes; only then does this form beep and
        ' close.
        ND.ShowDialog()

        Beep()
        Close()
    End Sub

    Private Sub FrmAnv_MenuPrincipal_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Closed
        ' Writes the exit record only when startup reached the point where access was granted, so
        ' each logged entry gets a matching exit.
        If modAccesoAutorizado = True Then
            strTipo = "S"
            strActividad = "Salida"
            Registra_seguridad() 'Grabo salida del usuario
        End If
        Me.Visible = False
        Beep()
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' The toolbar button is identified by its position in the Buttons collection, so
        ' reordering the buttons changes which case runs. Only position 4 has an action.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2
            Case 4
                Cursor.Current = Cursors.WaitCursor
                modManualSis = "Man_AnalisisDeVentas.pdf"
                modPathMan = "/SierraDocumentacion/Sierra/Manuales/Software/Ventas/"
                ' Any error from opening the manual is swallowed, so the cursor is always
                ' restored.
                Try
                    claManUsu.Proc_ManualUsuario()
                Catch ex As Exception

                End Try
                Cursor.Current = Cursors.Default
            Case 5
            Case 6
        End Select
    End Sub

    Private Sub Leer_VectorAnos()

        Try
            cnnBDSEG.ConnectionString = modstrCnnBDSEG
            cnnBDSEG.Open()
            ' strClaveAnos is "0001" when called from Load. Column 1 of the matching SegAnos row
            ' is the year vector that Load slices per system.
            strAnos = "SELECT * FROM SegAnos WHERE SegAnos_Clave = @Clave"
            cmdDatos = New SqlCommand(strAnos, cnnBDSEG)
            cmdDatos.Parameters.AddWithValue("@Clave", ValorParametro(strClaveAnos.ToString))
            darTemp = cmdDatos.ExecuteReader
            ' With no matching row, strVectorAnos keeps whatever value it already had, and Load
            ' still slices it for modAno.
            If darTemp.HasRows Then
                If darTemp.Read Then
                    strVectorAnos = darTemp.GetString(1)
                    modVectorAnos = strVectorAnos
                Else
                    MessageBox.Show("Error al leer registro: " & Err.Number & _
                        " " & Err.Description, "Error", MessageBoxButtons.OK, _
                        MessageBoxIcon.Error)
                End If
            Else
                MessageBox.Show("No existe: " & Err.Number & _
                        " " & Err.Description, "Error", MessageBoxButtons.OK, _
                        MessageBoxIcon.Error)
            End If
        Catch ex As Exception
            MessageBox.Show("Error al leer registro: " & Err.Number & _
                                   " " & Err.Description, "Error", MessageBoxButtons.OK, _
                                   MessageBoxIcon.Error)
        Finally
            ' The Finally block closes and disposes the shared reader, command and connection, so
            ' the next helper must set the connection string and open it again.
            cmdDatos.Dispose()
            darTemp.Close()
            cnnBDSEG.Close()
            cnnBDSEG.Dispose()
        End Try
    End Sub
    Private Sub Actualiza_datos()
        Try
            cnnBDSEG.ConnectionString = modstrCnnBDSEG
            cnnBDSEG.Open()
            ' The caller must put the full SQL statement in strDatos before calling; it runs as-is
            ' against BDSeg with no parameters.
            cmdDatos = New SqlCommand(strDatos, cnnBDSEG)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos:" & Err.Number & _
                      " " & Err.Description, "Error", MessageBoxButtons.OK, _
                      MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDSEG.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Builds an inline SQL literal. Blank or whitespace-only input gives the bare word NULL.
    ''' Otherwise quotes are doubled and the trimmed value is wrapped, so " O'Hara " becomes
    ''' 'O''Hara'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
            Exit Function
        End If
        strValor = Replace(strValor, "'", "''") 'Encode single quote
        PreparaStr = "'" & strValor.Trim & "'"
    End Function
    ''' <summary>
    ''' Parameter counterpart of PreparaStr: blank input becomes DBNull.Value and anything else the
    ''' trimmed string, so the parameter is sent as SQL NULL rather than an empty string.
    ''' </summary>
    Private Function ValorParametro(ByVal strValor As String) As Object
        If strValor.Trim = "" Then
            ValorParametro = DBNull.Value
            Exit Function
        End If
        ValorParametro = strValor.Trim
    End Function

    Private Sub Carga_ParametrosImagenes()
        ' All logo paths hang off modPathImag, so that folder must be set before this runs.
        modLogoChico = modPathImag & "\Sierra1x.png"
        modLogoGrande = modPathImag & "\Sierra1.png"
        modLogoSolo = modPathImag & "\Sierra6.jpg"
        modLogoSierra = modPathImag & "\Sierra4.jpg"
        modSierraNet = modPathImag & "\SierraNet.png"
    End Sub

    ''' <summary>
    ''' Sets BolExisteLicPc to True when mLicPc matches one of the ten licence slots in
    ''' modLicMacAdr. Connection type 1 (Red) skips the check and accepts the machine.
    ''' </summary>
    Private Sub Leer_mLicPc()
        BolExisteLicPc = False
        If modCnx <> 1 Then
            claLicMacAdr.Licencia_MacAdr()
            ' The loop returns on the first match, so a machine listed in several slots is found
            ' once.
            For intI = 1 To 10
                If modLicMacAdr(intI) = mLicPc Then
                    BolExisteLicPc = True
                    Return
                End If
            Next
            ' When the first format finds no match and the OS major version compares at or above
            ' "6", the slots are reloaded in the second MAC format and searched again.
            If strVerSO >= "6" Then
                'Actualizar campos de licencia para adaptarlos al formato de macadr vista
                claLicMacAdrVista.Licencia_MacAdrVista()
                For intI = 1 To 10
                    If modLicMacAdr(intI) = mLicPc Then
                        BolExisteLicPc = True
                        Return
                    End If
                Next
            End If
        Else
            BolExisteLicPc = True
        End If
    End Sub
    Private Sub Leer_Opciones()
        Try
            cnnBDSEG.ConnectionString = modstrCnnBDSEG
            cnnBDSEG.Open()
            ' The key is strUsuarioSistema, so Load must build it before calling. Column 1 is the
            ' name and column 2 the option vector.
            strOpciones = "SELECT * FROM SegOpciones WHERE SegOpciones_ClaveUsuarioSistema = @Clave"
            cmdDatos = New SqlCommand(strOpciones, cnnBDSEG)
            cmdDatos.Parameters.AddWithValue("@Clave", ValorParametro(strUsuarioSistema.ToString))
            darTemp = cmdDatos.ExecuteReader
            If darTemp.HasRows Then
                If darTemp.Read Then
                    strNombre = darTemp.GetString(1).Trim
                    strVectorOpciones = darTemp.GetString(2)
                    intOpc = 0
                    ' intOpc counts the enabled options by adding the digit value of each of the
                    ' first intMaxOpc characters; non-digits count as 0. For example, "1011" with
                    ' intMaxOpc 4 gives 3.
                    For intI = 1 To intMaxOpc
                        intOpc = intOpc + Val(Mid(strVectorOpciones, intI, 1))
                    Next
                Else
                    MessageBox.Show("Error al leer registro: " & Err.Number & _
                        " " & Err.Description, "Error", MessageBoxButtons.OK, _
                        MessageBoxIcon.Error)
                End If
            Else
                intOpc = 0
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, _
                                 MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            darTemp.Close()
            cnnBDSEG.Close()
            cnnBDSEG.Dispose()
        End Try
        ' If strNombre is still empty (no row read), or the vector came back empty, 100 "0"
        ' characters are used so later Mid lookups on options find zeros rather than an empty
        ' string.
        If strNombre = "" Then
            bolExisteRegistro = False
            strVectorOpciones = StrDup(100, "0")
        Else
            bolExisteRegistro = True
            If strVectorOpciones = "" Then
                strVectorOpciones = StrDup(100, "0")
            End If
        End If
        modOpciones = strVectorOpciones
    End Sub
    Private Sub Leer_Parametros()
        Try
            ' The defaults are reset first, so a missing row or a failed read leaves blank vectors
            ' and zero IVA instead of values from an earlier call.
            bolExisteRegistro = False
            strVecRep = Space(100)
            strVecPrm = Space(200)
            decIva = 0.0
            cnnBDANV.ConnectionString = modstrcnnBDANV
            cnnBDANV.Open()
            strParametros = "SELECT * FROM AnvPrm WHERE AnvPrm_Clave= @Clave"
            cmdParametros = New SqlCommand(strParametros, cnnBDANV)
            cmdParametros.Parameters.AddWithValue("@Clave", ValorParametro(strPrm))
            ' The adapter gets its own command with the same query and key; this method reads only
            ' through cmdParametros.
            dapParametros.SelectCommand = New SqlCommand(strParametros, cnnBDANV)
            dapParametros.SelectCommand.Parameters.AddWithValue("@Clave", ValorParametro(strPrm))
            darParametros = cmdParametros.ExecuteReader
            If darParametros.HasRows Then
                If darParametros.Read Then
                    strVecRep = darParametros.GetString(1)
                    strVecPrm = darParametros.GetString(2).ToString
                    decIva = darParametros.GetDecimal(3)
                    modVecRep = strVecRep
                    modVecPrm = strVecPrm
                    modIva = decIva.ToString
                    ' The ninth character of the parameter vector is the IVA-included flag.
                    modIvaInc = Mid(modVecPrm, 9, 1)
                    ' Columns 4, 5, 6 and 8 each have their own Try, because GetString throws on a
                    ' NULL or absent column. Each falls back separately to "" (or "0" for modTab)
                    ' without losing the fields already read.
                    Try
                        modClaveLoc = darParametros.GetString(4)
                    Catch ex As Exception
                        modClaveLoc = ""
                    End Try
                    Try
                        modNombreLoc = darParametros.GetString(5).Trim
                    Catch ex As Exception
                        modNombreLoc = ""
                    End Try
                    Try
                        modTab = darParametros.GetString(6)
                    Catch ex As Exception
                        modTab = "0"
                    End Try
                    Try
                        mPluProVta = darParametros.GetString(8).Trim
                    Catch ex As Exception
                        mPluProVta = ""
                    End Try
                    bolExisteRegistro = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cnnBDANV.Close()
            cnnBDANV.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Each tick draws PicLogoF rotated by intIr degrees into PicLogo, then advances intIr. After
    ''' the 360-degree frame the timer stops and intIr restarts at 1.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        strRota = intIr
        intIr = intIr + 1
        Dim bm_in As Bitmap =
            New Bitmap(PicLogoF.Image)

        ' Make the output bitmap.
        Dim wid As Single = bm_in.Width
        Dim hgt As Single = bm_in.Height

        ' Make a Point array defining the
        ' parallelogram for the rotated image.
        Dim par_pts() As Point =
        {
            New Point(0, 0), New Point(wid, 0),
            New Point(0, hgt), New Point(wid, hgt)
        }

        ' Translate to center the bounding box at the origin.
        Dim cx As Single = wid / 2
        Dim cy As Single = hgt / 2
        Dim i As Long
        ' Centring the corners on the origin makes the rotation turn the image about its middle.
        For i = 0 To 3
            par_pts(i).X -= cx
            par_pts(i).Y -= cy
        Next i

        ' Rotate.
        Dim theta As Single = ((Single.Parse(strRota)) * Math.PI) / 180.0
        Dim sin_theta As Single = Math.Sin(theta)
        Dim cos_theta As Single = Math.Cos(theta)
        Dim X As Single
        Dim Y As Single
        For i = 0 To 3
            X = par_pts(i).X
            Y = par_pts(i).Y
            ' Worked example at 90 degrees for a 100 by 50 image: sin is 1 and cos is 0, so (x, y)
            ' becomes (y, -x). Corner (-50,-25) moves to (-25,50) and (50,-25) moves to (-25,-50).
            par_pts(i).X = X * cos_theta + Y * sin_theta
            par_pts(i).Y = -X * sin_theta + Y * cos_theta
        Next i

        ' Translate so X >= 0 and Y >= 0 for all corners.
        Dim xmin As Single = par_pts(0).X
        Dim ymin As Single = par_pts(0).Y
        For i = 1 To 3
            If xmin > par_pts(i).X Then xmin = par_pts(i).X
            If ymin > par_pts(i).Y Then ymin = par_pts(i).Y
        Next i
        ' Continuing the example, xmin is -25 and ymin is -50. Shifting by those values moves the
        ' corners to (0,100), (0,0), (50,100) and (50,0).
        For i = 0 To 3
            par_pts(i).X -= xmin
            par_pts(i).Y -= ymin
        Next i

        ' Create the output Bitmap and Graphics object.
        Dim bm_out As New Bitmap(CInt(-2 * xmin), CInt(-2 * ymin))
        Dim gr_out As Graphics = Graphics.FromImage(bm_out)

        ' Draw the result onto the output bitmap.
        ReDim Preserve par_pts(2)
        gr_out.DrawImage(bm_in, par_pts)
        gr_out.Dispose()
        bm_in.Dispose()

        ' Display the result.
        Dim img_old As Image = PicLogo.Image
        PicLogo.Image = bm_out
        ' The previous frame is disposed only after the new one is assigned, so the picture box
        ' never holds a disposed image.
        If img_old IsNot Nothing Then img_old.Dispose()
        If intIr > 360 Then
            Timer1.Enabled = False
            intIr = 1
        End If

    End Sub

    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        intJr = intJr + 1
        ' Counts Timer2 ticks. When intJr climbs from 1 to intSegundos, the rotation timer is
        ' started again and the count restarts.
        If intJr = intSegundos Then
            Timer1.Enabled = True
            intJr = 1
        End If
    End Sub

    Public Function PruebaConexion_BDSeg(Optional ByVal UserName As String = "", _
                                  Optional ByVal Password As String = "", _
                                  Optional ByVal DataSource As String = "") As String
        ' This is only a probe. Finally closes and disposes the connection even after Return "",
        ' so the result is "" on success or when the connection was already open, and the
        ' exception text otherwise.
        If cnnBDSEG.State <> ConnectionState.Open Then
            Try
                cnnBDSEG.ConnectionString = modstrCnnBDSEG
                cnnBDSEG.Open()
                Return ""
            Catch ex As Exception
                MessageBox.Show("No puede abrir la Base de Datos " & Chr(13) & _
                cnnBDSEG.Database, "Error...", _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return ex.Message
            Finally
                cnnBDSEG.Close()
                cnnBDSEG.Dispose()
            End Try
        End If
        Return ""
    End Function
    Public Function PruebaConexion_BDAnv(Optional ByVal UserName As String = "", _
                                  Optional ByVal Password As String = "", _
                                  Optional ByVal DataSource As String = "") As String
        If cnnBDANV.State <> ConnectionState.Open Then
            Try
                cnnBDANV.ConnectionString = modstrcnnBDANV
                cnnBDANV.Open()
                Return ""
            Catch ex As Exception
                ' Unlike the BDSeg probe, the error box shows the exception text rather than the
                ' database name.
                MessageBox.Show(ex.Message, "Error...", _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return ex.Message
            Finally
                cnnBDANV.Close()
                cnnBDANV.Dispose()
            End Try
        End If
        Return ""
    End Function

    ''' <summary>
    ''' The connection strings are built after claLic.Leer_servidor and capture modSvrSql and
    ''' modPswSql at that moment. With POOLING=FALSE, each Close really ends the server session.
    ''' </summary>
    Private Sub Define_conexion()
        claLic.Leer_servidor() 'Leer el servidor de licencia
        modstrBDSEG = "BDSeg"
        modstrCnnBDSEG = "Data Source=" & modSvrSql & _
        ";User ID=sa" & _
        ";Password=" & modPswSql & _
        ";Initial Catalog=" & modstrBDSEG & _
        ";POOLING=FALSE"
        modstrBDANV = "BDAnv"
        modstrcnnBDANV = "Data Source=" & modSvrSql & _
        ";User ID=sa" & _
        ";Password=" & modPswSql & _
        ";Initial Catalog=" & modstrBDANV & _
        ";POOLING=FALSE"
        Asigna_modCnx()
        modNomSvr = strNomSvr
        sbaPrincipal.Panels(4).Text = strNomSvr
        sbaPrincipal.Panels(5).Text = modSvrSql
    End Sub

    ''' <summary>
    ''' strNomSvr is the readable name of the connection type and is shown in status-bar panel 4.
    ''' </summary>
    Private Sub Asigna_modCnx()
        Select Case modAccBD
            Case "010010"
                modCnx = 0
                strNomSvr = "Local"
            Case "010110"
                modCnx = 1
                strNomSvr = "Red"
            Case "011010"
                modCnx = 2
                strNomSvr = "Internet"
            Case Else
                modCnx = 0
                strNomSvr = "Local"
        End Select
    End Sub

    Private Sub Modifica_LicSvr()
        claLic.Leer_servidor()
        ' Overwrites the password in memory after the server settings are reread, so connection
        ' strings built afterwards use the new password.
        modPswSql = modPswSqlNew
    End Sub
    Private Sub ModificaPasswordSql()
        ' bolError is left True when the password did not change.
        bolError = False
        Try
            ' This uses strcnnBDANV rather than modstrcnnBDANV, so that string must already hold
            ' the current credentials.
            cnnBDANV.ConnectionString = strcnnBDANV
            cnnBDANV.Open()
            ' sp_password takes the old password, the new password and the login name in that
            ' order. Only cmdParametros is executed; the adapter's UpdateCommand is only prepared.
            strParametros = "EXEC sp_password @Anterior, @Nuevo, @Usuario"
            cmdParametros = New SqlCommand(strParametros, cnnBDANV)
            cmdParametros.Parameters.AddWithValue("@Anterior", ValorParametro(modPswSql))
            cmdParametros.Parameters.AddWithValue("@Nuevo", ValorParametro(modPswSqlNew))
            cmdParametros.Parameters.AddWithValue("@Usuario", ValorParametro(modSa))
            dapParametros.UpdateCommand = New SqlCommand(strParametros, cnnBDANV)
            dapParametros.UpdateCommand.Parameters.AddWithValue("@Anterior", ValorParametro(modPswSql))
            dapParametros.UpdateCommand.Parameters.AddWithValue("@Nuevo", ValorParametro(modPswSqlNew))
            dapParametros.UpdateCommand.Parameters.AddWithValue("@Usuario", ValorParametro(modSa))
            cmdParametros.ExecuteNonQuery()
        Catch ex As Exception
            ' Any exception, whether from the open or from sp_password, sets bolError.
            bolError = True
        Finally
            dapParametros.Dispose()
            cmdParametros.Dispose()
            cnnBDANV.Close()
            cnnBDANV.Dispose()
        End Try
    End Sub

End Class
