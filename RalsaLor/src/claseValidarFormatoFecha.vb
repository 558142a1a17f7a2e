Imports System.IO 'Grabar_ErrLog()
Imports System.Globalization


''' <summary>
''' Checks that the current culture's short date pattern is one the system accepts. The outcome is
''' read through bolAutorizaFecha.
''' </summary>
Public Class claseValidarFormatoFecha

    'Declara variables
    Dim strIdioma As String 'Valida idioma: es-MX, en-US
    Dim strFormatoFecha As String 'Captura formato de fecha: dd/MM/yyyy, MM/dd/yyyy
    Dim strMsgLog As String
    'final....

    'Variable de propiedad
    Dim bolAutFecha As Boolean

    ''' <summary>
    ''' False until ValidaFormatoFecha runs and accepts the pattern. Each call resets it to False
    ''' first.
    ''' </summary>
    Public ReadOnly Property bolAutorizaFecha() As Boolean
        Get
            bolAutorizaFecha = bolAutFecha
        End Get

    End Property


    ''' <summary>
    ''' es-MX must use dd/MM/yyyy and en-US must use MM/dd/yyyy. Any other culture may use either
    ''' one. The comparison is exact, so patterns such as d/M/yyyy or dd-MM-yyyy are rejected.
    ''' </summary>
    Public Sub ValidaFormatoFecha()

        'Valida formato
        'Valida el formato de fecha, en el caso de que el idioma sea 'ES-MX' o 'EN-US'
        'unicamente le damos la opcion al usuario de que cambie la fecha, para los demas
        'idiomas el sistema valida que el formato de fecha sea: dd/MM/yyyy o MM/dd/yyyy

        'Inicializa variables
        bolAutFecha = False

        'Inicio
        strIdioma = CultureInfo.CurrentCulture.Name
        strFormatoFecha = CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern

        'Aplica validaciones
        If strIdioma = "es-MX" Then
            'Idioma español
            If strFormatoFecha = "dd/MM/yyyy" Then
                bolAutFecha = True
            Else
                'Avisamos que se modifique formato de fecha
                Select Case mMet
                    ' mMet 0 warns on screen and 1 writes to the log. Any other value reports
                    ' nothing, but the flag stays False.
                    Case 0
                        MessageBox.Show("Su opción regional es español." & Chr(13) & "El formato de fecha " & strFormatoFecha & ", no es permitido." & Chr(13) & "Modifique el formato de fecha corta a: dd/MM/yyyy," & Chr(13) & "en configuracion regional y de idioma, para poder operar", "Error: Formato de fecha no permitido", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Case 1
                        strMsgLog = "Español: Modifique el formato de fecha corta a: dd/MM/yyyy"
                        Grabar_ErrLog()
                End Select
            End If
        ElseIf strIdioma = "en-US" Then
            'Idioma Ingles
            If strFormatoFecha = "MM/dd/yyyy" Then
                bolAutFecha = True
            Else
                'Avisamos que se modifique formato de fecha
                Select Case mMet
                    Case 0
                        MessageBox.Show("Su opción regional es ingles." & Chr(13) & "El formato de fecha " & strFormatoFecha & ", no es permitido." & Chr(13) & "Cambie el formato de fecha corta a: MM/dd/yyyy," & Chr(13) & "en configuracion regional y de idioma, para poder operar.", "Error: Formato de fecha no permitido", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Case 1
                        strMsgLog = "Ingles: Cambie el formato de fecha corta a: MM/dd/yyyy"
                        Grabar_ErrLog()
                End Select
            End If
        Else
            'Otro idioma
            If strFormatoFecha = "dd/MM/yyyy" Or strFormatoFecha = "MM/dd/yyyy" Then
                bolAutFecha = True
            Else
                'Avisamos que se modifique formato de fecha
                Select Case mMet
                    Case 0
                        MessageBox.Show("El formato de fecha " & strFormatoFecha & ", no es permitido." & Chr(13) & "Cambie el formato de fecha corta a: dd/MM/yyyy o MM/dd/yyyy," & Chr(13) & "en configuracion regional y de idioma, para poder operar.", "Error: Formato de fecha no permitido", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        'Add 18ENE2013
                    Case 1
                        strMsgLog = "Cambie el formato de fecha corta a: dd/MM/yyyy o MM/dd/yyyy"
                        Grabar_ErrLog()
                        'Add 18ENE2013
                End Select
            End If
        End If

    End Sub

    ''' <summary>
    ''' Appends one line to SierraDocs\Bitacoras\Bitacora_Anv.log on the drive of the current
    ''' directory. Mid keeps the first two characters, e.g. "C:" from "C:\Sierra\Anv". Each line
    ''' starts with the time, with the month abbreviation in the current culture and uppercased.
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
        objSw.WriteLine(Format(Now, "dd-MMM-yyyy  HH:mm:ss  ").ToUpper & strMsgLog, False)
        ' Closing flushes the line, so each message is on disk before the check goes on.
        objSw.Close()

    End Sub


End Class
