''' <summary>Bases de prueba en el sustituto de SQL Server (stubs/SqlServer), que test.sh arranca antes de las pruebas.</summary>
Public Module BasePrueba
    Public ReadOnly strServidor As String = "127.0.0.1," & If(Environment.GetEnvironmentVariable("SQLSERVER_PORT"), "1433")
    Public ReadOnly strClave As String = If(Environment.GetEnvironmentVariable("SQLSERVER_PASSWORD"), "Pruebas2024")

    ''' <summary>La cadena de conexión con el formato de los programas.</summary>
    Public Function Conexion(strBase As String) As String
        Return "Data Source=" & strServidor & ";User ID=sa;Password=" & strClave & ";Initial Catalog=" & strBase & ";POOLING=FALSE"
    End Function

    ''' <summary>Crea la base de nuevo (la borra si existe) y corre los lotes dados.</summary>
    Public Sub CrearBase(strBase As String, ParamArray lotes As String())
        Ejecutar("master", "DROP DATABASE IF EXISTS " & strBase)
        Ejecutar("master", "CREATE DATABASE " & strBase)
        For Each l In lotes
            Ejecutar(strBase, l)
        Next
    End Sub

    Public Sub Ejecutar(strBase As String, strSql As String)
        Using cnn As New SqlConnection(Conexion(strBase))
            cnn.Open()
            Call New SqlCommand(strSql, cnn).ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>Texto de una sentencia que arma el código del programa: las cadenas desde la línea que
    ''' contiene strInicio hasta la que llama a Actualiza_BDAnv.</summary>
    Public Function SqlDelPrograma(strArchivo As String, strInicio As String) As String
        Dim lineas = File.ReadAllLines(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../..", strArchivo))
        Dim sb As New Text.StringBuilder
        For i = Array.FindIndex(lineas, Function(l) l.Contains(strInicio)) To lineas.Length - 1
            For Each m As Match In Regex.Matches(lineas(i), """((?:[^""]|"""")*)""")
                sb.Append(m.Groups(1).Value.Replace("""""", """"))
            Next
            If lineas(i).Contains("Actualiza_BDAnv") Then Exit For
        Next
        Return sb.ToString()
    End Function
End Module
