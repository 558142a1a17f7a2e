Imports System.Reflection

''' <summary>Arranque del programa de análisis (002) y las opciones de su menú.</summary>
Public Class MenuTests

    ''' <summary>
    ''' Cada 50 ms anota en abiertas las ventanas nuevas sobre el menú (las formas del programa con
    ''' los valores globales de ese momento; los mensajes con su título) y cierra la de más arriba.
    ''' </summary>
    Private Shared Function Cerrar_Ventanas(ByVal frmMenu As Form, ByVal abiertas As List(Of String)) As System.Windows.Forms.Timer
        Dim vistas As New HashSet(Of Form)
        Dim tmr As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler tmr.Tick,
            Sub()
                Dim formas = Application.OpenForms.Cast(Of Form)().Where(Function(f) f IsNot frmMenu).ToList()
                For Each frm In formas.Where(Function(f) vistas.Add(f))
                    If frm.GetType().Assembly Is GetType(frmAnv_MenuPrincipal).Assembly Then
                        Dim lbl = frm.Controls.Find("lblTitRep", True)
                        abiertas.Add(frm.GetType().Name & " modRep=" & modRep & " mTipRep=" & mTipRep &
                                     " modRepP=" & modRepP & If(lbl.Length = 0, "", " lblTitRep=" & lbl(0).Text))
                    Else
                        abiertas.Add("mensaje " & frm.Text)
                    End If
                Next
                If formas.Count > 0 Then formas.Last.Close()
            End Sub
        tmr.Start()
        Return tmr
    End Function


    ''' <summary>
    ''' En este equipo no hay utilerías, ss.dat ni llaves: el arranque avisa y se cierra antes de
    ''' definir las conexiones, y no registra entrada ni salida.
    ''' </summary>
    <Fact>
    Public Sub SinLicencia_SeCierraEnLaPrimeraValidacion()
        mMet = 0
        modAccesoAutorizado = False
        modstrCnnBDSEG = ""
        Dim abiertas As New List(Of String)
        Dim intCopias = Process.GetProcessesByName(Process.GetCurrentProcess.ProcessName).Length
        Dim frm As New frmAnv_MenuPrincipal
        Using tmr = Cerrar_Ventanas(frm, abiertas)
            frm.Show()
            Application.DoEvents()
        End Using
        Assert.True(frm.IsDisposed)
        'la primera validación: otra copia en ejecución o, si no la hay, las utilerías
        Assert.Equal({"mensaje " & If(intCopias > 1, "Análisis de Ventas", "Acceso no autorizado...")}, abiertas)
        Assert.Equal("", modstrCnnBDSEG)
        Assert.False(modAccesoAutorizado)
    End Sub

End Class
