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

    ''' <summary>Los renglones de la consulta en modstrcnnBDANV como "v1 v2|v1 v2": números sin ceros de más, fechas yyyyMMdd.</summary>
    Public Function Consulta(strSql As String) As String
        Dim dt As New DataTable
        Using cnn As New SqlConnection(modstrcnnBDANV)
            Call New SqlDataAdapter(strSql, cnn).Fill(dt)
        End Using
        Return String.Join("|", dt.Rows.Cast(Of DataRow).Select(Function(r) String.Join(" ", r.ItemArray.Select(
            Function(o) If(TypeOf o Is Decimal, CDec(o).ToString("0.###", CultureInfo.InvariantCulture), If(TypeOf o Is Date, CDate(o).ToString("yyyyMMdd"), o.ToString.Trim))))))
    End Function

    ''' <summary>Crea strBD con RalsaLor/sql/BDAnv.sql y la pone al día con Verifica_Version del
    ''' programa, como al arrancar; deja su conexión en modstrcnnBDANV y la devuelve.</summary>
    Public Function BDAnvAlDia(strBD As String) As String
        modstrcnnBDANV = EsquemaTests.Crear_BD(strBD, "BDAnv.sql")
        Using frm As New frmAnv_MenuPrincipal
            GetType(frmAnv_MenuPrincipal).GetMethod("Verifica_Version", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, Nothing)
        End Using
        Return modstrcnnBDANV
    End Function

    Public exDialogo As Exception

    ''' <summary>Cuando se vea una forma T (la abre un ShowDialog), corre accion, que debe cerrarla; un
    ''' error la cierra y queda en exDialogo. Devuelve el reloj que la espera.</summary>
    Public Function AlAbrir(Of T As Form)(accion As Action(Of T)) As System.Windows.Forms.Timer
        exDialogo = Nothing
        Dim tm As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler tm.Tick, Sub()
                                Dim f = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) x.Visible)
                                If f Is Nothing Then Exit Sub
                                tm.Stop()
                                Try
                                    accion(f)
                                Catch ex As Exception
                                    exDialogo = ex
                                    f.Close()
                                End Try
                            End Sub
        tm.Start()
        Return tm
    End Function

    ''' <summary>La opción strItem (con o sin "ToolStripMenuItem") del menú principal frm.</summary>
    Public Function Item(frm As frmAnv_MenuPrincipal, strItem As String) As ToolStripMenuItem
        If Not strItem.Contains("ToolStripMenuItem") Then strItem &= "ToolStripMenuItem"
        Return CType(GetType(frmAnv_MenuPrincipal).GetProperty(strItem, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(frm), ToolStripMenuItem)
    End Function

    ''' <summary>Oprime la opción strItem de un menú principal nuevo y corre accion sobre la forma T
    ''' que abre (accion la cierra).</summary>
    Public Sub Opcion(Of T As Form)(strItem As String, accion As Action(Of T))
        Using tm = AlAbrir(accion), frm As New frmAnv_MenuPrincipal
            Item(frm, strItem).PerformClick()
        End Using
        If exDialogo IsNot Nothing Then Throw exDialogo
    End Sub

    ''' <summary>Pone en la rejilla el renglón cuya columna strCol vale strValor y le da clic, como el usuario.</summary>
    Public Sub Elegir(grd As DataGrid, strCol As String, strValor As String)
        Dim dv As DataView = grd.DataSource
        grd.CurrentRowIndex = Enumerable.Range(0, dv.Count).First(Function(i) dv(i)(strCol).ToString.Trim = strValor)
        GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(grd, {EventArgs.Empty})
    End Sub

    ''' <summary>Oprime Enter en el control, como el usuario.</summary>
    Public Sub Enter(ctl As Control)
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(ctl, {New KeyEventArgs(Keys.Enter)})
    End Sub

    ''' <summary>Mientras dura, contesta cada mensaje (MessageBox) con su botón strBoton, o el primero si no lo
    ''' tiene, y guarda su texto en lstTextos.</summary>
    Public Function Contestar(strBoton As String, lstTextos As List(Of String)) As System.Windows.Forms.Timer
        Dim tm As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler tm.Tick, Sub()
                                Dim f = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) x.GetType.Name = "MessageBoxForm" AndAlso x.Visible)
                                If f Is Nothing Then Exit Sub
                                lstTextos.Add(CStr(f.GetType.GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f)))
                                f.Controls.OfType(Of Button)().OrderBy(Function(b) If(b.Text = strBoton, 0, 1)).First().PerformClick()
                            End Sub
        tm.Start()
        Return tm
    End Function

    ''' <summary>Oprime btn y, con frmAnv_ImpReportes abierta, devuelve en strTxt el texto del visor (el
    ''' reporte y sus parámetros) y sus renglones, y la cierra.</summary>
    Public Function Imprime(btn As ToolStripItem, Optional ByRef strTxt As String = Nothing) As DataTable
        Dim dt As New DataTable, strT As String = Nothing
        Using tm = AlAbrir(Of frmAnv_ImpReportes)(Sub(r)
                                                      strT = r.CrystalReportViewer1.Controls.OfType(Of TextBox)().Single().Text
                                                      Dim grd = r.CrystalReportViewer1.Controls.OfType(Of DataGridView)().Single()
                                                      For Each c As DataGridViewColumn In grd.Columns
                                                          dt.Columns.Add(c.Name)
                                                      Next
                                                      For Each g As DataGridViewRow In grd.Rows
                                                          dt.Rows.Add(g.Cells.Cast(Of DataGridViewCell)().Select(Function(x) x.Value).ToArray())
                                                      Next
                                                      r.Close()
                                                  End Sub)
            btn.PerformClick()
        End Using
        If exDialogo IsNot Nothing Then Throw exDialogo
        strTxt = strT
        Return dt
    End Function

    ''' <summary>Lo que una pantalla mostró y lo que recibió el visor al imprimir.</summary>
    Public Class Vista
        Public Pantalla As Form
        Public Rejilla As DataView
        Public Reporte As String = ""
        Public Renglones As DataTable
    End Class

    ''' <summary>
    ''' Oprime la opción strItem; en la pantalla T que abre corre preparar, toma su rejilla, la imprime
    ''' con strBoton, guarda lo que recibió el visor y la cierra.
    ''' </summary>
    Public Function Imprimir(Of T As Form)(strItem As String, strBoton As String, Optional preparar As Action(Of Form) = Nothing) As Vista
        Dim v As New Vista
        Opcion(Of T)(strItem, Sub(f)
                                  preparar?.Invoke(f)
                                  v.Pantalla = f
                                  v.Rejilla = CType(f.Controls.Find("grdVenta", True)(0), DataGrid).DataSource
                                  v.Renglones = Imprime(CType(f.Controls.Find("ToolStrip1", True)(0), ToolStrip).Items(strBoton), v.Reporte)
                                  f.Close()
                              End Sub)
        Return v
    End Function

    ''' <summary>Los renglones como "v1 v2|v1 v2"; una columna "#col" es un número (sin ceros de más).</summary>
    Public Function Texto(dv As DataView, ParamArray cols As String()) As String
        Return String.Join("|", dv.Cast(Of DataRowView).Select(Function(r) String.Join(" ", cols.Select(
            Function(c) If(c.StartsWith("#"), CDec(r(c.Substring(1))).ToString("0.##", CultureInfo.InvariantCulture), r(c).ToString.Trim)))))
    End Function

    Public Function Texto(v As Vista, ParamArray cols As String()) As String
        Return Texto(v.Renglones.DefaultView, cols)
    End Function

    ''' <summary>Pone las fechas de la pantalla (dtpFechaIni y dtpFechaFin, o dtpFecha1 y dtpFecha2).</summary>
    Public Sub Fechas(frm As Form, datIni As Date, datFin As Date)
        Dim dtp = frm.Controls.Find("dtpFechaIni", True).Concat(frm.Controls.Find("dtpFecha1", True)).Cast(Of DateTimePicker).First()
        dtp.Value = datIni
        dtp = frm.Controls.Find("dtpFechaFin", True).Concat(frm.Controls.Find("dtpFecha2", True)).Cast(Of DateTimePicker).First()
        dtp.Value = datFin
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
