' Creates the transfer, export, log and Pos folders and puts a copy of SNC_Export.exe in place,
' then sets one menu permission. Local paths sit on the drive of the current directory, taken as
' its first two characters (e.g. "C:\Apps" gives "C:"). Most steps swallow their errors, so a
' denied folder or a missing source leaves the form running without it. Crear_carpeta is the
' exception and lets failures reach its caller.
Option Strict Off
Option Explicit On
Imports System.IO
Imports System.Drawing.Printing

Partial Public Class frmAnv_MenuPrincipal
    Inherits System.Windows.Forms.Form


#Region "Validar Carpetas"
    Private Sub Validar_CarpetaTrf()
        'Crea carpeta de transferencias
        Try
            ' MkDir throws when the folder already exists, so the empty catch also covers every
            ' run after the first.
            MkDir(Mid(CurDir(), 1, 2) & "\TrfAnv")
        Catch exc As Exception
        End Try

        'Crear carpeta de exportaciones
        Try
            ' strCarpReport is appended right after the drive, so it needs a leading backslash
            ' here.
            MkDir(Mid(CurDir(), 1, 2) & strCarpReport)
        Catch exc As Exception
        End Try

        'Crear carpeta de bitacoras
        strPath = Mid(CurDir(), 1, 2) & "\SierraDocs\Bitacoras"
        If Not (Directory.Exists(strPath)) Then
            Try
                Directory.CreateDirectory(strPath)
            Catch exc As Exception
            End Try
        End If
    End Sub

    Private Sub Crear_carpeta()
        ' Here strCarpReport is used as given, without the drive prefix.
        If Not (Directory.Exists(strCarpReport)) Then
            System.IO.Directory.CreateDirectory(strCarpReport)
        End If
    End Sub

    Private Sub Validar_CarpetaPos()
        If Not (Directory.Exists(strPathPos)) Then
            Try
                Directory.CreateDirectory(strPathPos)
            Catch exc As Exception
            End Try
        End If


        'Valide ejecutable de exportación
        strFue = Mid(CurDir(), 1, 2) & "\Pos\" & "SNC_Export.exe"
        If (File.Exists(strFue) = False) Then
            ' The source is the install folder built from strPF and strDirSie. A failed copy is
            ' ignored, so the check repeats on the next call.
            str1 = strPF & strDirSie & "\Análisis de Ventas\" & "SNC_Export.exe"
            str2 = Mid(CurDir(), 1, 2) & "\Pos\" & "SNC_Export.exe"

            Try
                FileCopy(str1, str2)
            Catch exc As Exception
            End Try
        End If

        ' Only modCnx 1 does server work. Values 0 and 2 stop after the local setup.
        Select Case modCnx
            Case Is = 0

            Case Is = 2
                'Solo usarlo para compras (OC) y la pagina Web

            Case Is = 1
                'Validar central

                'Crear carpeta
                strPath = "\\" & modNomSvrSql & "\c" & strPathPos

                If Not (Directory.Exists(strPath)) Then
                    Try
                        Directory.CreateDirectory(strPath)
                    Catch exc As Exception
                    End Try

                End If

                'Valida ejecutable

                strFue = "\\" & modNomSvrSql & "\c" & "\Pos\" & "SNC_Export.exe"
                If (File.Exists(strFue) = False) Then
                    str1 = strPF & strDirSie & "\Análisis de Ventas\" & "SNC_Export.exe"
                    str2 = "\\" & modNomSvrSql & "\c" & "\Pos\" & "SNC_Export.exe"
                    Try
                        FileCopy(str1, str2)
                    Catch exc As Exception
                    End Try
                End If
        End Select

    End Sub
#End Region

#Region "Permisos"
    Private Sub Autoriza_botones()
        ' The third character of modOpciones is "1" to enable the item. Anything else, including a
        ' string shorter than three characters, disables it.
        If Mid(modOpciones, 3, 1) = "1" Then
            ModificarParametrosToolStripMenuItem1.Enabled = True
        Else
            ModificarParametrosToolStripMenuItem1.Enabled = False
        End If
    End Sub
#End Region

End Class
