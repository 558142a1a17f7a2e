Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Public Class frmAnv_MenuPrincipal
    Inherits System.Windows.Forms.Form


    Private Sub AltaDeServidorSmtpEmisorYMToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Cursor.Current = Cursors.WaitCursor
        Dim OBJManEmail As New frmAnv_ManEmail
        OBJManEmail.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub PorDiaHorAnaliticolLocalizaciónToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PorDiaHorAnaliticolLocalizaciónToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor

        modRep = 26
        mTipRep = 1
        Dim frmAnvRepVelVtaHor As New frmAnv_VentasHoraLoc
        frmAnvRepVelVtaHor.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Verifica_Usr()

        intUsr = 0

        Try
            strLinea = Mid(CurDir(), 1, 2) + "\SierraDocs\User.dat"

            objStreamReader = New System.IO.StreamReader(strLinea)
            strLinea2 = objStreamReader.ReadLine()
            objStreamReader.Close()
            Try
                modClaveUsuarioAcceso = Mid(strLinea2, 1, 4)
            Catch exClaveUsr As Exception
                modClaveUsuarioAcceso = ""
            End Try
            modClaveUsuario = modClaveUsuarioAcceso

            Try
                datFecUsr = CDate(Mid(strLinea2, 5, 10))
            Catch exFecUsr As Exception
                datFecUsr = Today.AddDays(-1)
            End Try

            Try
                modNombreUsuarioAcceso = Mid(strLinea2, 15)
            Catch exNomUsr As Exception
                modNombreUsuarioAcceso = ""
            End Try
            modNombreUsuario = modNombreUsuarioAcceso

            intUsr = 1

        Catch ex As Exception
            If objStreamReader IsNot Nothing Then
                objStreamReader.Close()
            End If
        End Try

        If datFecUsr <> Now.Date Then
            intUsr = 0
        End If

    End Sub

    Private Sub Actualiza_Usr()

        Try

            objStreamWriter = My.Computer.FileSystem.OpenTextFileWriter(Mid(CurDir(), 1, 2) + "\SierraDocs\User.dat", False)

            strLinea = modClaveUsuario + Now.ToShortDateString + modNombreUsuarioAcceso

            objStreamWriter.WriteLine(strLinea)

            objStreamWriter.Close()

        Catch ex As Exception
            If objStreamWriter IsNot Nothing Then
                objStreamWriter.Close()
            End If

        End Try

    End Sub


End Class
