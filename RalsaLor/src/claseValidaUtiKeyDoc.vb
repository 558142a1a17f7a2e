Imports System.IO 'Grabar_ErrLog()

''' <summary>
''' Checks, in this order, the database tools, the licence authorizer and the SierraDocs\Imag
''' folder. The first missing one sets mBolValUtiKeyDoc to True; when all are present it is set to
''' False.
''' </summary>
Public Class claseValidaUtiKeyDoc
    'Declara variables
    Dim strPF As String
    ''' <summary>
    ''' Appended straight to the Program Files path, which has no trailing backslash, so these paths
    ''' start with one.
    ''' </summary>
    Dim strDirUti As String = "\Utilerias Sierra\Utilerias de Base de Datos SQL\"
    Dim strDirKey As String = "\Utilerias SIERRA\Autorizar Licencia\"
    ''' <summary>
    ''' Drive of the current directory, e.g. "C:", taken when the instance is created.
    ''' </summary>
    Dim strDirDoc As String = Mid(System.IO.Directory.GetCurrentDirectory(), 1, 2) + "\SierraDocs\Imag"
    Dim strmsgLog As String
    'final....

    Public Sub ValidarUtiKeyDoc()

        'Captura la arquitectura del Procesador (Sistema Operativo)
        strPF = Environment.GetEnvironmentVariable("processor_architecture")

        'Captura la ruta de PORGRAM FILES (Carpeta de programas): Varía en 32bits o 64bits
        If strPF = "AMD64" Then
            ' A 64-bit process looks in Program Files (x86). A 32-bit process on 64-bit Windows
            ' reports x86, and its programfiles already points there, so both reach the same
            ' folder.
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If

        'REVISAMOS SI EXISTE EL DIRECTORIO DE UTILERIAS
        If Not (System.IO.File.Exists(strPF + strDirUti + "SieIbd.exe")) Then
            'NO ENCONTRADO
            'determinamos si se concede el mensaje de error
            'o esta desatendido!!!
            '*********************************************
            Select Case mMet
                ' mMet 0 warns on screen and 1 logs. With other values nothing is reported, but
                ' the flag is still set.
                Case 0 'atendido  
                    Beep()
                    MessageBox.Show("Debe instalar Utilerias de Base de datos SQL" & Chr(13), "Acceso no autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Case 1 'desatendido
                    strmsgLog = "Debe instalar Utilerias de Base de datos SQL"
                    Grabar_ErrLog()
            End Select
            '************************************
            '************************************
            mBolValUtiKeyDoc = True
            ' Stops at the first missing item, so one run reports only one problem.
            Exit Sub
        End If

        'REVISAMOS LA RUTA DE LICENCIA
        If Not (System.IO.File.Exists(strPF + strDirKey + "SieKey.exe")) Then
            'NO ENCONTRADO
            'determinamos si se concede el mensaje de error
            'o esta desatendido!!!
            '*********************************************
            Select Case mMet
                Case 0 'atendido  
                    Beep()
                    MessageBox.Show("Debe instalar Autorizar Licencia" & Chr(13), "Acceso no autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Case 1 'desatendido
                    strmsgLog = "Debe instalar Autorizar Licencia"
                    Grabar_ErrLog()
            End Select
            '************************************
            '************************************
            mBolValUtiKeyDoc = True
            Exit Sub
        End If

        'REVISAMOS RUTA DE LA CARPETA DE SIERRA_DOCS - 15 DIC 2009
        If Not (System.IO.Directory.Exists(strDirDoc)) Then
            'NO ENCONTRADO
            'determinamos si se concede el mensaje de error
            'o esta desatendido!!!
            '*********************************************
            Select Case mMet
                Case 0 'atendido  
                    Beep()
                    MessageBox.Show("Debe instalar SierraDocs" & Chr(13), "Acceso no autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Case 1 'desatendido
                    strmsgLog = "Debe instalar SierraDocs"
                    Grabar_ErrLog()
            End Select
            '************************************
            '************************************
            mBolValUtiKeyDoc = True
            Exit Sub
        End If

        'Todo instalado: no se forza el cierre del sistema
        mBolValUtiKeyDoc = False
    End Sub

    ''' <summary>
    ''' Writes to the same log file, with the same line layout, as the date check.
    ''' </summary>
    Private Sub Grabar_ErrLog()

        'Parámetros para la escritura al archivo 
        '¿Dónde? (directorio)
        '¿Cuál? (nombre del archivo)
        '¿Agregando información?: 
        '           True = (sí, quiere agregar información al archivo indicado) 
        '           False = sin este parámetro, crea el archivo al grabar, confirmando primero que no exista.
        Dim objSw As StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(Mid(System.IO.Directory.GetCurrentDirectory(), 1, 2) + "\SierraDocs\Bitacoras\Bitacora_Anv.log", True)

        'Escribiendo en el archivo con un método write. Ambos métodos, writeLine y write manejan 2 parametros.
        '¿Que se va a escribir?
        '¿Agregar un retorno?
        objSw.WriteLine(Format(Now, "dd-MMM-yyyy  HH:mm:ss  ").ToUpper & strmsgLog, False)
        objSw.Close()

    End Sub

End Class
