' Sustituye al componente ZipForge.NET (ComponentAce.Compression.ZipForge.ZipForge) con los
' miembros que usa el código: abre un archivo zip y extrae los que cumplen una máscara en BaseDir,
' por medio de System.IO.Compression.
Public Class ZipForge
    Dim zipArchivo As ZipArchive

    Public Property FileName As String
    Public Property BaseDir As String

    Public Sub OpenArchive(ByVal fileMode As FileMode)
        zipArchivo = New ZipArchive(New FileStream(FileName, fileMode, FileAccess.Read), ZipArchiveMode.Read)
    End Sub

    ''' <summary>Extrae a BaseDir, sobrescribiendo, las entradas cuyo nombre cumple fileMask (* y ?).</summary>
    Public Sub ExtractFiles(ByVal fileMask As String)
        For Each ent As ZipArchiveEntry In zipArchivo.Entries
            Dim strNom As String = ent.FullName.Replace("/", "\")
            If ent.Name <> "" AndAlso LCase(strNom) Like LCase(fileMask) Then
                Dim strDestino As String = Path.Combine(BaseDir, strNom.Replace("\", Path.DirectorySeparatorChar))
                Directory.CreateDirectory(Path.GetDirectoryName(strDestino))
                ent.ExtractToFile(strDestino, True)
            End If
        Next
    End Sub

    Public Sub CloseArchive()
        If zipArchivo IsNot Nothing Then zipArchivo.Dispose()
        zipArchivo = Nothing
    End Sub

End Class
