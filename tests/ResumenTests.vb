''' <summary>
''' Pantallas de hora y de resumen por periodo (frmAnv_HorPlu, FecCat, FecMro, FecHor, FecLoc,
''' FecTip) sobre dos días de venta: la rejilla y el reporte llevan las sumas del rango.
''' </summary>
Public Class ResumenTests

    Private Const strBD As String = "BDAnv_000998_2024"
    Private Const strMenu As String = "002_RalsaLor/src/frmAnv_MenuPrincipal.7.vb"
    Private Shared bolBase As Boolean

    ''' <summary>Lo que una pantalla mostró y lo que recibió el visor al imprimir.</summary>
    Private Class Vista
        Public Pantalla As Form
        Public Rejilla As DataView
        Public Reporte As String = ""
        Public Renglones As New List(Of Dictionary(Of String, String))
    End Class

    Public Sub New()
        If bolBase Then Exit Sub
        modstrcnnBDANV = EsquemaTests.Crear_BD(strBD, "BDAnv.sql")
        Dim lotes As New List(Of String)
        ' Lo que crean los pasos de Verifica_Version y leen estas pantallas
        For Each strInicio In {"CREATE TABLE AnvClaTot", "CREATE PROCEDURE [dbo].[sp_AnvFecTipVta]", "CREATE TABLE AnvPosCat", "CREATE VIEW vwAnvPosCat",
                               "CREATE TABLE AnvEmpCat", "CREATE VIEW vwAnvEmpCat", "CREATE TABLE AnvVtaMroPos", "CREATE VIEW vwAnvVtaMroPos",
                               "CREATE TABLE AnvLoc (", "CREATE VIEW vwLoc AS"}
            lotes.Add(SqlDelPrograma(strMenu, strInicio))
        Next
        For Each d In {"20240301", "20240302"}
            Dim n = If(d = "20240301", 1, 2)  'el segundo día vende el doble
            lotes.Add($"INSERT INTO AnvVtaTot (AnvVtaTot_Fecha) VALUES ('{d}')")
            lotes.Add($"INSERT INTO AnvVtaHor VALUES ('13{d}', '13', '{d}', {100 * n}, {16 * n}, {10 * n}, {2 * n}, {3 * n}, {4 * n})")
            lotes.Add($"INSERT INTO AnvVtaHor VALUES ('14{d}', '14', '{d}', 50, 8, 5, 1, 1, 1)")
        Next
        For Each l In lotes
            Ejecutar(strBD, l)
        Next
        modstrCnnBDSEG = ""
        mWidht = 0 : mHeight = 0 : mPre = 0 : modNombreLoc = ""
        bolBase = True
    End Sub

    ''' <summary>
    ''' Abre la pantalla con abrir (como su opción del menú), pulsa strBoton, guarda lo que muestra
    ''' el visor de frmAnv_ImpReportes y cierra las dos ventanas.
    ''' </summary>
    Private Shared Function Imprimir(abrir As Action, strBoton As String) As Vista
        Dim v As New Vista
        Dim intTicks As Integer
        Dim tmr As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler tmr.Tick,
            Sub()
                Dim frmRep = Application.OpenForms.OfType(Of frmAnv_ImpReportes)().FirstOrDefault()
                If frmRep IsNot Nothing Then
                    Dim vis = frmRep.CrystalReportViewer1
                    v.Reporte = vis.Controls.OfType(Of TextBox)().Single().Text
                    Dim grd = vis.Controls.OfType(Of DataGridView)().Single()
                    For Each r As DataGridViewRow In grd.Rows
                        v.Renglones.Add(grd.Columns.Cast(Of DataGridViewColumn).ToDictionary(Function(c) c.Name, Function(c) Convert.ToString(r.Cells(c.Index).Value)))
                    Next
                    frmRep.Close()
                ElseIf v.Pantalla Is Nothing Then
                    v.Pantalla = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Visible)
                    If v.Pantalla Is Nothing Then Exit Sub
                    v.Rejilla = CType(v.Pantalla.Controls.Find("grdVenta", True)(0), DataGrid).DataSource
                    Dim btn = CType(v.Pantalla.Controls.Find("ToolStrip1", True)(0), ToolStrip).Items(strBoton)
                    v.Pantalla.BeginInvoke(New Action(AddressOf btn.PerformClick))  'fuera del Tick: el reporte es modal
                ElseIf v.Reporte <> "" OrElse intTicks > 100 Then
                    v.Pantalla.Close()
                End If
                intTicks += 1
            End Sub
        tmr.Start()
        abrir()
        tmr.Dispose()
        Return v
    End Function

    Private Shared Function Suma(dv As DataView, strCol As String) As Decimal
        Return dv.Cast(Of DataRowView).Sum(Function(r) CDec(r(strCol)))
    End Function

    Private Shared Function Etiqueta(frm As Form, strNombre As String) As String
        Return frm.Controls.Find(strNombre, True)(0).Text
    End Function

    <Fact>
    Public Sub PorHora_SumaLosDosDias()
        Dim v = Imprimir(Sub()
                             modRep = 57 : mTipRep = 0
                             Call New frmAnv_FecHor().ShowDialog()
                         End Sub, "ImprimirToolStripButton1")
        Assert.Equal({"13", "14"}, v.Rejilla.Cast(Of DataRowView).Select(Function(r) r("aHor").ToString))
        Assert.Equal(300D, CDec(v.Rejilla(0)("aImp")))
        Assert.Equal(400D, Suma(v.Rejilla, "aImp"))
        Assert.Equal("400.00", Etiqueta(v.Pantalla, "lblVtaNeta"))
        Assert.Equal("8", Etiqueta(v.Pantalla, "lblCta"))
        Assert.StartsWith("cyrFecHor" & Environment.NewLine, v.Reporte)
        Assert.Contains("RangoFechas: Ventas Del " & CDate("2024-03-01").ToShortDateString, v.Reporte)
        Assert.Equal({"300", "100"}, v.Renglones.Select(Function(r) CDec(r("aImp")).ToString("0")))
    End Sub

End Class
