' Enables the main form's menu items and toolbar buttons from authorization strings, and prepares
' folders and support files for data export. Carga_controles fills ctrlMenu by position, and
' Autoriza_Opciones then enables each item from the character at the same position in
' strVectorOpciones, so ctrlMenu must be filled first. The Promotor de Ventas menu is decided
' separately, from modAutorizaciones and a ten-character expiry date in strFechaPruebaSS.
' Validar_CarpetaTrf and Validar_CarpetaPos copy SNC_Export.exe and its tables from the install
' folder under strPF & strDirSie to the current drive, and in connection mode 1 also to the SQL
' server's c share.
Option Strict Off
Option Explicit On
Imports System.IO

Partial Public Class frmAnv_MenuPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each index is the position of the character in the option string that governs that item, so
    ''' reordering or inserting entries changes which permission controls which menu. Index 0 is
    ''' never set. Autoriza_Opciones only visits indices 1 to intMaxOpc.
    ''' </summary>
    Private Sub Carga_controles()

        ctrlMenu(1) = mnuVtaTotAna
        ctrlMenu(2) = mnuVtaTotPag
        ctrlMenu(3) = mnuVtaTotCyc
        ctrlMenu(4) = mnuVtaTotTip
        ctrlMenu(5) = mnuVtaLocAna
        ctrlMenu(6) = mnuVtaLocPag
        ctrlMenu(7) = mnuVtaLocCyc
        ctrlMenu(8) = mnuVtaLocTip
        ctrlMenu(9) = mnuPluSup
        ctrlMenu(10) = mnuPluCat
        ctrlMenu(11) = mnuPluSub
        ctrlMenu(12) = mnuPluPlu
        ctrlMenu(13) = mnuPluMro
        ctrlMenu(14) = mnuPagos
        ctrlMenu(15) = mnuMesAna
        ctrlMenu(16) = mnuMroCanpro
        ctrlMenu(17) = mnuMesSup
        ctrlMenu(18) = mnuMesCat
        ctrlMenu(19) = mnuMesSub
        ctrlMenu(20) = mnuMesPlu
        ctrlMenu(21) = mnuMroPlu
        ctrlMenu(22) = mnuHorAna
        ctrlMenu(23) = mnuHorSup
        ctrlMenu(24) = mnuHorCat
        ctrlMenu(25) = mnuHorSub
        ctrlMenu(26) = mnuHorPlu
        ctrlMenu(27) = mnuFecSup
        ctrlMenu(28) = mnuFecCat
        ctrlMenu(29) = mnuFecSub
        ctrlMenu(30) = mnuFecPlu
        ctrlMenu(31) = mnuFecMro
        ctrlMenu(32) = mnuFecHor
        ctrlMenu(33) = mnuFecLoc
        ctrlMenu(34) = mnuFecTip
        ctrlMenu(35) = mnuAnuNet
        ctrlMenu(36) = mnuAnuIva
        ctrlMenu(37) = mnuAnuBru
        ctrlMenu(38) = mnuAnuPro
        ctrlMenu(39) = mnuAnuProPorc
        ctrlMenu(40) = mnuAnuPrmCta
        ctrlMenu(41) = mnuAnuPrmNot
        ctrlMenu(42) = mnuAnuPrmCli
        ctrlMenu(43) = mnuAnuCta
        ctrlMenu(44) = mnuAnuNot
        ctrlMenu(45) = mnuAnuCli
        ctrlMenu(46) = mnuAnuCancImp
        ctrlMenu(47) = mnuAnuCancPlu
        ctrlMenu(48) = mnuAnuCancNum
        ctrlMenu(49) = mnuAnuCancProm
        ctrlMenu(50) = mnuAnuCancPorc
        ctrlMenu(51) = mnuAnuAjuImp
        ctrlMenu(52) = mnuAnuAjuNum
        ctrlMenu(53) = mnuAnuAjuPorc
        ctrlMenu(54) = mnuAnuPlu
        ctrlMenu(55) = mnuAnuPluDif
        ctrlMenu(56) = mnuAnuPluRot
        ctrlMenu(57) = mnuConcAna
        ctrlMenu(58) = mnuConcHor
        ctrlMenu(59) = mnuConcPlu
        ctrlMenu(60) = mnuInfVta
        ctrlMenu(61) = mnuInfVtaImp
        ctrlMenu(62) = mnuRepPerDia
        ctrlMenu(63) = mnuRepPerAnual
        ctrlMenu(64) = mnuRepPerCompAnual
        ctrlMenu(65) = mnuMantPar
        ctrlMenu(66) = mnuManPerRepAnaCon
        ctrlMenu(67) = mnuManPerRepHorCon
        ctrlMenu(68) = mnuAltaSalon
        ctrlMenu(69) = mnuAltaGrupo
        ctrlMenu(70) = mnuAsiPluGpo
        ctrlMenu(71) = mnuManPerInfVta
        ctrlMenu(72) = mnuManPerInfVtaImp
        ctrlMenu(73) = mnuCrearRepPer
        ctrlMenu(74) = mnuMantCieAnu
        ctrlMenu(75) = mnuMantAcuDiaAnt
        ctrlMenu(76) = mnuMantBorDiaAnt
        ctrlMenu(77) = mnuConsultarSeguridad
        ctrlMenu(78) = mnuBorrarSeguridad
        ctrlMenu(79) = mnuAltProVta
        ctrlMenu(80) = mnuRepProVtaDet
        ctrlMenu(81) = mnuRepProVtaRes
        ctrlMenu(82) = mnuRepProVtaAnu
        ctrlMenu(83) = mnuAltMotCan
        ctrlMenu(84) = mnuRepMotCan

    End Sub

    Private Sub Autoriza_Opciones()
        Dim intPos As Integer
        Dim dtmFechaIni As Date
        Dim intDias As Integer
        Dim strFechaIni As String

        For intJ = 1 To intMaxOpc

            ' Mid is 1-based, so character intJ governs ctrlMenu(intJ). If the string is shorter
            ' than intJ, Mid returns "" and the item is disabled, as is any character other than
            ' "1".
            If Mid(strVectorOpciones, intJ, 1) = "1" Then
                ctrlMenu(intJ).Enabled = True
            Else
                ctrlMenu(intJ).Enabled = False
            End If

        Next intJ

        'opcion Promotor de Ventas
        intPos = 42

        ' Position 42 is both the module's flag in modAutorizaciones and its slot number in
        ' strFechaPruebaSS.
        If Mid(modAutorizaciones, intPos, 1) = "1" Then

            ' Each slot in strFechaPruebaSS is 10 characters wide, so slot 42 starts at (42 - 1) *
            ' 10 + 1 = 411 and covers characters 411 to 420.
            strFechaIni = Mid(strFechaPruebaSS, ((intPos - 1) * 10) + 1, 10)
            ' The slot is read as day in characters 1-2, month in 4-5 and year in 7-10. The
            ' separators at positions 3 and 6 are skipped. Val turns any non-numeric part into 0.
            dtmFechaIni = DateSerial(CInt(Val(Mid(strFechaIni, 7, 4))), CInt(Val(Mid(strFechaIni, 4, 2))), CInt(Val(Mid(strFechaIni, 1, 2))))
            ' The count runs from today to the expiry date, so it is positive while the expiry is
            ' still ahead and negative once it has passed.
            intDias = CInt(DateDiff(DateInterval.Day, Today, dtmFechaIni))

            ' On the expiry day itself intDias is 0, so the module is already disabled that day.
            If intDias > 0 Then
                mnuProVta.Enabled = True
                'Si está autorizado el módulo por 1 ó más días
                'que falta para que expire, se muestra el mensaje
                'para que salga en color azul.
                lblMsgIde.ForeColor = System.Drawing.Color.Blue
                lblMsgIde.Text = "Promotores de Venta Autorizado"
                ToolTip1.SetToolTip(Me.lblMsgIde, "Licencia autorizada.")
            Else
                ' The module is licensed but the trial date has been reached or passed.
                lblMsgIde.ForeColor = System.Drawing.Color.Red
                mnuProVta.Enabled = False
                lblMsgIde.Text = "Promotores de Venta No Autorizado"
                ToolTip1.SetToolTip(Me.lblMsgIde, "Esta opción requiere licencia." & vbCr & "El período de prueba, terminó.")
            End If

        Else

            ' The module is not licensed at all, so the tooltip omits the trial-ended line.
            lblMsgIde.ForeColor = System.Drawing.Color.Red
            mnuProVta.Enabled = False
            lblMsgIde.Text = "Promotores de Venta No Autorizado"
            ToolTip1.SetToolTip(Me.lblMsgIde, "Esta opción requiere licencia.")

        End If

    End Sub

    ''' <summary>
    ''' If either required install file is missing, the form closes and nothing is created or
    ''' copied. The MkDir and Dir calls all work from the current drive's root.
    ''' </summary>
    Private Sub Validar_CarpetaTrf()
        'Validar y crear la carpeta para la B.D. del laptop (TRF_ANV)
        strFue = strPF & strDirSie & "\Análisis de Ventas\SNC_Export.exe"
        If File.Exists(strFue) = False Then
            MessageBox.Show("No exite la utileria SNC_Export.exe" & vbCr & "Reinstale el software.", "Proceso cancelado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
            Exit Sub
        End If

        strFue = strPF & strDirSie & "\Análisis de Ventas\POSB_CSV"
        If File.Exists(strFue) = False Then
            MessageBox.Show("No exite el archivo POSB_CSV" & vbCr & "Reinstale el software.", "Proceso cancelado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
            Exit Sub
        End If

        'Crear la carpeta
        Try
            ' Mid(CurDir(), 1, 2) keeps only the drive letter and colon. For example, a current
            ' folder of C:\Data gives C:\TrfAnv. The empty Catch lets the routine go on when the
            ' folder already exists, because MkDir raises an error in that case.
            MkDir(Mid(CurDir(), 1, 2) & "\TrfAnv")
        Catch ex As Exception

        End Try

        Try
            ' strCarpReport is appended straight after the drive letter and colon, with no
            ' separator added.
            MkDir(Mid(CurDir(), 1, 2) & strCarpReport)
        Catch ex As Exception

        End Try

        'Copiando SNC_Export.exe
        If Dir(Mid(CurDir(), 1, 2) & "\TrfAnv\SNC_Export.exe") = "" Then
            ' Dir returns "" only when the file is absent, so each file is copied once and an
            ' existing copy is never refreshed.
            str1 = strPF & strDirSie & "\Análisis de Ventas\SNC_Export.exe"
            str2 = Mid(CurDir(), 1, 2) & "\TrfAnv\SNC_Export.exe"
            FileCopy(str1, str2)
        End If

        'Copiando la tabla POSB_CSV
        If Dir(Mid(CurDir(), 1, 2) & "\TrfAnv\POSB_CSV") = "" Then
            str1 = strPF & strDirSie & "\Análisis de Ventas\POSB_CSV"
            str2 = Mid(CurDir(), 1, 2) & "\TrfAnv\POSB_CSV"
            FileCopy(str1, str2)
        End If

        'Copiando la tabla posb
        If Dir(Mid(CurDir(), 1, 2) & "\TrfAnv\posb") = "" Then
            ' The posb table goes to the same TrfAnv folder as the two files above.
            str1 = strPF & strDirSie & "\Análisis de Ventas\posb"
            str2 = Mid(CurDir(), 1, 2) & "\TrfAnv\posb"
            FileCopy(str1, str2)
        End If

    End Sub

    ''' <summary>
    ''' CreateDirectory also creates any missing parent folders of strCarpReport.
    ''' </summary>
    Private Sub Crear_carpeta()
        If Directory.Exists(strCarpReport) = False Then
            Directory.CreateDirectory(strCarpReport)
        End If
    End Sub

    ''' <summary>
    ''' Every creation and copy here is wrapped in an empty Catch, so failures leave the folders or
    ''' files missing without any message.
    ''' </summary>
    Private Sub Validar_CarpetaPos()
        'Validar y crear la carpeta para la B.D. del POS
        If Directory.Exists(strPathPos) = False Then
            Try
                Directory.CreateDirectory(strPathPos)
            Catch ex As Exception

            End Try
        End If
        'Copiar el SNC_Export en la carpeta del Pos IP.18001005
        strFue = Mid(CurDir(), 1, 2) & "\Pos\SNC_Export.exe"
        ' This check uses a fixed \Pos folder on the current drive, not strPathPos.
        If File.Exists(strFue) = False Then
            str1 = strPF & strDirSie & "\Análisis de Ventas\SNC_Export.exe"
            str2 = Mid(CurDir(), 1, 2) & "\Pos\SNC_Export.exe"
            Try
                FileCopy(str1, str2)
            Catch ex As Exception
            End Try
        End If

        'Para crearle la carpeta del
        'pos en el servidor SQL y c:\Pos\SNC_Export
        Select Case modCnx
            ' Connection modes 0 and 2 need nothing on the server, and any other value also falls
            ' through with no action.
            Case 0

            Case 2

            Case 1
                ' strPathPos is appended unchanged after the share. For example, a strPathPos of
                ' \Pos on server SRV gives \\SRV\c\Pos.
                strPath = "\\" & modNomSvrSql & "\c" & strPathPos
                If Directory.Exists(strPath) = False Then
                    Try
                        Directory.CreateDirectory(strPath)
                    Catch ex As Exception

                    End Try
                End If
                'Copiar el SNC_Export en la carpeta del Pos IP.18001005
                strFue = "\\" & modNomSvrSql & "\c\Pos\SNC_Export.exe"
                If File.Exists(strFue) = False Then
                    str1 = strPF & strDirSie & "\Análisis de Ventas\SNC_Export.exe"
                    str2 = "\\" & modNomSvrSql & "\c\Pos\SNC_Export.exe"
                    Try
                        FileCopy(str1, str2)
                    Catch ex As Exception
                    End Try
                End If

        End Select

    End Sub

    ''' <summary>
    ''' Character 3 of modOpciones controls toolbar button 2, and character 17 controls button 4.
    ''' Any value other than "1" disables the button.
    ''' </summary>
    Private Sub Autoriza_botones()
        If Mid(modOpciones, 3, 1) = "1" Then
            tbaPrincipal.Buttons(2).Enabled = True
        Else
            tbaPrincipal.Buttons(2).Enabled = False
        End If

        If Mid(modOpciones, 17, 1) = "1" Then
            tbaPrincipal.Buttons(4).Enabled = True
        Else
            tbaPrincipal.Buttons(4).Enabled = False
        End If

    End Sub

End Class
