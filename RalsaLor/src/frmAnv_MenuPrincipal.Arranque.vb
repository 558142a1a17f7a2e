Imports System.Data.SqlClient

''' <summary>
''' Arranque del menú: las mismas validaciones de licencia e instalación que el arranque de
''' InsVtaAnv, en el mismo orden, y detrás de ellas el acceso del usuario, el año de operación,
''' las opciones, la versión de la base, los parámetros y las carpetas.
''' </summary>
Partial Public Class frmAnv_MenuPrincipal
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Cada validación cierra la forma y sale si falla.
    ''' </summary>
    Private Sub frmAnv_MenuPrincipal_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The single-instance check is skipped when the marker file exists in strPathDocs;
        ' otherwise a second process with the same name closes the form.
        If Not System.IO.File.Exists(strPathDocs & "\sierra.txt") Then
            If Process.GetProcessesByName( _
            Process.GetCurrentProcess.ProcessName).Length > 1 Then
                Beep()
                MessageBox.Show("Este sistema ya está en ejecución...", _
                "Análisis de Ventas", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Close()
                Exit Sub
            End If
        End If

        ' When the variable reads AMD64, the x86 Program Files folder is used; strPF is later the
        ' base of the ss.dat path.
        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If

        'Valida Key, se debe ejecutar antes de InstalaLicencia
        claValUtiKeyDoc.ValidarUtiKeyDoc()
        ' A True flag here means validation failed, so the menu closes before any license is
        ' installed.
        If mBolValUtiKeyDoc = True Then
            Close()
            Exit Sub
        End If

        InstServSierra.Instalar_ServicioSierra()      'Validar Actualizador SsDat
        mPathUrl = "http://" & mSvr
        ' Leer_SsDat fills mPswUsr, which is checked below together with the existence of ss.dat.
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

        ' Both a missing ss.dat and an empty mPswUsr end with the same message and close the form.
        If mPswUsr = "" Then
            Beep()
            MessageBox.Show("No localizó el archivo ss.dat" & Chr(13) & _
                            "Comuniquese a Nortesoft...", _
                            "No autorizado", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Close()
            Exit Sub
        End If

        windir = Environment.GetEnvironmentVariable("windir")

        strVerSO = System.Environment.OSVersion.Version.Major
        strClaveAnos = "0001"
        ' Pre-fills the year vector with 200 spaces, so it holds a value even if Leer_VectorAnos
        ' later reads nothing.
        modVectorAnos = Space(200)
        ' Must run before PruebaConexion_BDSeg and the BDSeg reads, which use the connection
        ' strings it builds.
        Define_conexion()

        claValFormatoFecha.ValidaFormatoFecha()
        bolAutorizafecha = claValFormatoFecha.bolAutorizaFecha
        If Not bolAutorizafecha Then
            Close()
            Exit Sub
        End If

        ' Any non-empty return is an error message, so the form closes with access denied.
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
        ' The key combines the license key and the PC license with an underscore, e.g. "K1" and
        ' "P9" give "K1_P9", before claLeerSSkey reads it.
        strKey = modClaveLicencia & "_" & modLicPc
        claLeerSSkey.LeerSSkey()
        modAutorizaciones = strAutorizacionesSS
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
        Asigna_modCnx()
        claLeerLicmacAdr.Leer_LicenciaMac()

        ' The PC license read from the file must match the authorized PC, otherwise the form
        ' closes.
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

        ' Validar_VersionAut reports through modAccesoAutorizado, so a False value here stops
        ' startup.
        If Not modAccesoAutorizado Then
            Close()
            Exit Sub
        End If

        'Acceso del usuario: una vez al día
        Verifica_Usr()
        ' Zero means no recorded access for the user, so the access dialog must be accepted before
        ' Actualiza_Usr records it.
        If intUsr = 0 Then
            If frmAcceso.ShowDialog() <> DialogResult.OK Then
                modAccesoAutorizado = False
                Close()
                Exit Sub
            End If
            Actualiza_Usr()
        End If
        sbaPrincipal.Panels(0).Text = modClaveLicencia
        sbaPrincipal.Panels(1).Text = modNombreEmpresa
        sbaPrincipal.Panels(2).Text = modClaveUsuarioAcceso
        sbaPrincipal.Panels(3).Text = modNombreUsuarioAcceso

        'Opciones del usuario
        strUsuarioSistema = modClaveUsuario & modSistema
        ' Leer_Opciones reads strUsuarioSistema, so it must be set first; Autoriza_Opciones and
        ' Autoriza_botones then work from the loaded vector.
        Leer_Opciones()
        strVectorOpciones = modOpciones
        Autoriza_Opciones()
        Autoriza_botones()

        'Año de operación
        Leer_VectorAnos()
        ' The year vector holds one 4-character year per system, e.g. modSistema 3 takes
        ' characters 9 to 12.
        modAno = Mid(strVectorAnos, 4 * (modSistema - 1) + 1, 4)
        modstrBDANV = "BDAnv_" & modClaveLicencia & "_" & modAno
        ' The BDAnv connection now points at the database for that license and year, replacing the
        ' provisional one from Define_conexion, before the year dialog and the connection test.
        modstrcnnBDANV = "Data Source=" & modSvrSql & _
        ";User ID=sa" & _
        ";Password=" & modPswSql & _
        ";Initial Catalog=" & modstrBDANV & _
        ";POOLING=FALSE"
        If frmAnoOperacion.ShowDialog() <> DialogResult.OK Then
            modAccesoAutorizado = False
            Close()
            Exit Sub
        End If
        If PruebaConexion_BDAnv() <> "" Then
            modAccesoAutorizado = False
            Close()
            Exit Sub
        End If

        'Interfase a Operación del mismo año
        modstrBDOpe = "BDOpe_" & modClaveLicencia & "_" & modAno
        modstrcnnBDOpe = "Data Source=" & modSvrSql & _
        ";User ID=sa" & _
        ";Password=" & modPswSql & _
        ";Initial Catalog=" & modstrBDOpe & _
        ";POOLING=FALSE"
        ' BDOpe is only probed; failing to open it does not stop startup but sets intCnxOpe to 0.
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            intCnxOpe = 1
        Catch ex As Exception
            intCnxOpe = 0
        Finally
            cnnBDOpe.Close()
        End Try
        mCnxOpe = intCnxOpe.ToString
        lblMsgBD.Text = "Interfase a Operación inactivada.  " & modstrBDOpe & " sin conexión."
        ' The message text is always set, but the label shows only when BDOpe could not be opened.
        lblMsgBD.Visible = (intCnxOpe = 0)

        Verifica_Version()
        ' Verifica_Version reports through bolError; on error the session closes without recording
        ' an entry.
        If bolError Then
            modAccesoAutorizado = False
            Close()
            Exit Sub
        End If

        Nombre_Mes()
        strTipo = "E"
        ' With modCnx 2 the entry is logged as "Entradas", otherwise as "Entrada".
        If modCnx = 2 Then
            strActividad = "Entradas"
        Else
            strActividad = "Entrada"
        End If
        Registra_seguridad() 'Grabo entrada del usuario
        ' Set only after the entry is logged, so the Closed handler records an exit only for
        ' sessions whose entry was recorded.
        modAccesoAutorizado = True
        strPrm = "0001"
        ' Runs after the year's connection string is set, so the parameters come from that year's
        ' BDAnv.
        Leer_Parametros()

        Validar_CarpetaTrf()
        Validar_CarpetaPos()

        lblVer.Text = "Versión  " & FileVersionInfo.GetVersionInfo(Application.ExecutablePath).FileVersion
    End Sub

    ''' <summary>
    ''' Sólo la sesión cuya entrada quedó registrada graba su salida.
    ''' </summary>
    Private Sub FrmAnv_MenuPrincipal_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Closed
        ' Every early Close in Load leaves this False or sets it to False, so those sessions log
        ' no exit.
        If modAccesoAutorizado = True Then
            strTipo = "S"
            strActividad = "Salida"
            Registra_seguridad() 'Grabo salida del usuario
        End If
        Me.Visible = False
        Beep()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' The angle in degrees equals the tick count, so the logo turns one degree more on each
        ' tick.
        strRota = intIr
        intIr = intIr + 1
        ' Each tick starts from the unrotated PicLogoF image, so rounding does not build up from
        ' frame to frame.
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
        ' Moving the centre to the origin makes the rotation turn the image about its own centre.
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
        ' Point fields are integers, so each rotated corner is rounded when stored; e.g. at 90
        ' degrees a 100x50 image's corner (-50,-25) becomes (-25,50).
        For i = 0 To 3
            X = par_pts(i).X
            Y = par_pts(i).Y
            par_pts(i).X = X * cos_theta + Y * sin_theta
            par_pts(i).Y = -X * sin_theta + Y * cos_theta
        Next i

        ' Translate so X >= 0 and Y >= 0 for all corners.
        Dim xmin As Single = par_pts(0).X
        Dim ymin As Single = par_pts(0).Y
        ' xmin and ymin are the most negative corner coordinates before the shift, so the later
        ' size -2*xmin by -2*ymin is the rotated bounding box; the 100x50 image at 90 degrees
        ' gives 50x100.
        For i = 1 To 3
            If xmin > par_pts(i).X Then xmin = par_pts(i).X
            If ymin > par_pts(i).Y Then ymin = par_pts(i).Y
        Next i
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
        If img_old IsNot Nothing Then img_old.Dispose()
        ' After one full turn the spin stops and the count restarts at 1, until Timer2 starts it
        ' again.
        If intIr > 360 Then
            Timer1.Enabled = False
            intIr = 1
        End If

    End Sub

    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        intJr = intJr + 1
        ' Timer1 restarts every time the count reaches intSegundos, so the spins are spaced by
        ' that many Timer2 ticks.
        If intJr = intSegundos Then
            Timer1.Enabled = True
            intJr = 1
        End If
    End Sub

    ''' <summary>
    ''' BDSeg, la BDAnv provisional (la del año se define al elegir el año) y BDCnr.
    ''' </summary>
    Private Sub Define_conexion()
        ' Leer_servidor supplies the server and password that every connection string below is
        ' built from.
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
        modstrBDCNR = "BDCnr"
        modstrCnnBDCNR = "Data Source=" & modSvrSql & _
        ";User ID=sa" & _
        ";Password=" & modPswSql & _
        ";Initial Catalog=" & modstrBDCNR & _
        ";POOLING=FALSE"
        ' The status bar shows the connection type chosen by Asigna_modCnx from modAccBD.
        Asigna_modCnx()
        modNomSvr = strNomSvr
        sbaPrincipal.Panels(4).Text = strNomSvr
        sbaPrincipal.Panels(5).Text = modSvrSql
    End Sub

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
            ' Any modAccBD value not listed falls back to connection type 0, shown as "Local".
            Case Else
                modCnx = 0
                strNomSvr = "Local"
        End Select
    End Sub

    Public Function PruebaConexion_BDSeg(Optional ByVal UserName As String = "", _
                                  Optional ByVal Password As String = "", _
                                  Optional ByVal DataSource As String = "") As String
        ' When the connection is already open it is taken as reachable and "" is returned without
        ' a test.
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
                ' Finally runs after both Return statements, so a successful test still closes and
                ' disposes the connection.
                cnnBDSEG.Close()
                cnnBDSEG.Dispose()
            End Try
        End If
        Return ""
    End Function

    Public Function PruebaConexion_BDAnv(Optional ByVal UserName As String = "", _
                                  Optional ByVal Password As String = "", _
                                  Optional ByVal DataSource As String = "") As String
        ' Same test as PruebaConexion_BDSeg, but against the year's BDAnv and showing the
        ' exception text.
        If cnnBDANV.State <> ConnectionState.Open Then
            Try
                cnnBDANV.ConnectionString = modstrcnnBDANV
                cnnBDANV.Open()
                Return ""
            Catch ex As Exception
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

    Private Sub Carga_ParametrosImagenes()
        modLogoChico = modPathImag & "\Sierra1x.png"
        modLogoGrande = modPathImag & "\Sierra1.png"
        modLogoSolo = modPathImag & "\Sierra6.jpg"
        modLogoSierra = modPathImag & "\Sierra4.jpg"
        modSierraNet = modPathImag & "\SierraNet.png"
    End Sub

    Private Sub Leer_VectorAnos()
        Try
            cnnBDSEG.ConnectionString = modstrCnnBDSEG
            cnnBDSEG.Open()
            strAnos = "SELECT * FROM SegAnos WHERE SegAnos_Clave = @Clave"
            cmdDatos = New SqlCommand(strAnos, cnnBDSEG)
            ' The key "0001" is set in Load before this runs; a blank key would become DBNull and
            ' match no row.
            cmdDatos.Parameters.AddWithValue("@Clave", ValorParametro(strClaveAnos.ToString))
            darTemp = cmdDatos.ExecuteReader
            If darTemp.HasRows Then
                If darTemp.Read Then
                    ' Column 1 is the year vector that Load slices by system.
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
            cmdDatos.Dispose()
            darTemp.Close()
            cnnBDSEG.Close()
            cnnBDSEG.Dispose()
        End Try
    End Sub

    Private Function PreparaStr(ByVal strValor As String) As String
        ' A blank value becomes the bare SQL literal NULL; otherwise quotes are doubled and the
        ' trimmed text is quoted, so " O'Neil " gives 'O''Neil'.
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
            Exit Function
        End If
        strValor = Replace(strValor, "'", "''") 'Encode single quote
        PreparaStr = "'" & strValor.Trim & "'"
    End Function

    Private Function ValorParametro(ByVal strValor As String) As Object
        ' Blank text becomes DBNull.Value, so the parameter is sent as a database null instead of
        ' an empty string.
        If strValor.Trim = "" Then
            ValorParametro = DBNull.Value
            Exit Function
        End If
        ValorParametro = strValor.Trim
    End Function

    Private Sub Leer_Opciones()
        Try
            cnnBDSEG.ConnectionString = modstrCnnBDSEG
            cnnBDSEG.Open()
            strOpciones = "SELECT * FROM SegOpciones WHERE SegOpciones_ClaveUsuarioSistema = @Clave"
            cmdDatos = New SqlCommand(strOpciones, cnnBDSEG)
            cmdDatos.Parameters.AddWithValue("@Clave", ValorParametro(strUsuarioSistema.ToString))
            darTemp = cmdDatos.ExecuteReader
            If darTemp.HasRows Then
                If darTemp.Read Then
                    strNombre = darTemp.GetString(1).Trim
                    strVectorOpciones = darTemp.GetString(2)
                    intOpc = 0
                    ' Adds up the digits of the first intMaxOpc characters; "10100" with intMaxOpc
                    ' 5 gives 2, and a space counts as 0 through Val.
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
        ' An empty strNombre counts as no record; both that case and an empty vector get 100
        ' zeros, which enable no option.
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
            ' Defaults are reset first, so a missing row leaves 100 blank report characters, 200
            ' blank parameter characters and IVA 0.
            bolExisteRegistro = False
            strVecRep = Space(100)
            strVecPrm = Space(200)
            decIva = 0.0
            cnnBDANV.ConnectionString = modstrcnnBDANV
            cnnBDANV.Open()
            strParametros = "SELECT * FROM AnvPrm WHERE AnvPrm_Clave= @Clave"
            cmdParametros = New SqlCommand(strParametros, cnnBDANV)
            cmdParametros.Parameters.AddWithValue("@Clave", ValorParametro(strPrm))
            ' The adapter gets its own command with the same query and key, separate from the
            ' reader's command.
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
                    ' The ninth character of the parameter vector is kept apart as modIvaInc.
                    modIvaInc = Mid(modVecPrm, 9, 1)
                    ' Each optional column has its own Try, so a missing or null column only
                    ' resets that value ("" or "0" for Tab) and the row still counts as found.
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

End Class
