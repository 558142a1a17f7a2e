''' <summary>Bases creadas con los archivos de RalsaLor/sql en el sustituto de SQL Server.</summary>
Public Class EsquemaTests

    ''' <summary>
    ''' Four folders above the test binaries' directory; Crear_BD runs bash from here so that the
    ''' relative paths stubs/SqlServer/start.sh and RalsaLor/sql/... resolve.
    ''' </summary>
    Private Shared ReadOnly strRaiz As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", ".."))

    ''' <summary>Crea (o vuelve a crear) la base strBD con el archivo de RalsaLor/sql y devuelve su cadena de conexión.</summary>
    Friend Shared Function Crear_BD(ByVal strBD As String, ByVal strArchivo As String) As String
        Dim psi As New ProcessStartInfo("bash", "stubs/SqlServer/start.sh --create " & strBD & " RalsaLor/sql/" & strArchivo)
        psi.WorkingDirectory = strRaiz
        psi.UseShellExecute = False
        psi.RedirectStandardOutput = True
        psi.RedirectStandardError = True
        Using p = Process.Start(psi)
            ' Both streams are read in full before waiting, so the assertion message below can
            ' carry everything the script printed.
            Dim strSalida = p.StandardOutput.ReadToEnd() & p.StandardError.ReadToEnd()
            p.WaitForExit()
            ' A nonzero exit fails the calling test at once, showing the script file name and its
            ' output.
            Assert.True(p.ExitCode = 0, strArchivo & ": " & strSalida)
        End Using
        Return Conexion(strBD)
    End Function

    <Fact>
    Public Sub Bitacora_GrabaRenglon()
        ' BDSeg is recreated from BDSeg.sql, so SegBitacora starts empty and exactly one row is
        ' expected after a single Registra_seguridad call.
        modstrCnnBDSEG = Crear_BD("BDSeg", "BDSeg.sql")
        modClaveUsuarioAcceso = "9999"
        modNombreUsuarioAcceso = "Usuario de prueba"
        strTipo = "R"
        strActividad = "Reporte: Anual - Venta neta"
        Registra_seguridad()
        Using cnn As New SqlConnection(modstrCnnBDSEG)
            cnn.Open()
            Dim dt As New DataTable
            Dim dap As New SqlDataAdapter("SELECT * FROM SegBitacora", cnn)
            dap.Fill(dt)
            Assert.Equal(1, dt.Rows.Count)
            Assert.Equal("9999", dt.Rows(0)("SegBitacora_NumeroUsuario").ToString.Trim)
            Assert.Equal("R", dt.Rows(0)("SegBitacora_Tipo").ToString.Trim)
            Assert.Equal(strActividad, dt.Rows(0)("SegBitacora_Actividad").ToString)
            ' Only the date part is compared because the stored time of the entry is not known in
            ' advance.
            Assert.Equal(Now.Date, CDate(dt.Rows(0)("SegBitacora_Fecha")).Date)
            Assert.Equal(Environment.MachineName, dt.Rows(0)("SegBitacora_Equipo").ToString)
        End Using
    End Sub

End Class
