''' <summary>Impresión: frmAnv_ImpReportes abierta como la abre un botón de imprimir.</summary>
Public Class ReportesTests

    ''' <summary>
    ''' These are the globals that frmAnv_ImpReportes reads: report number, report type, mMet mode,
    ''' a two-row data view, the date range and the company and location header.
    ''' </summary>
    Private Shared Sub Globales(ByVal intRep As Integer, ByVal intTipRep As Integer, ByVal intMet As Integer)
        Dim dt As New DataTable
        dt.Columns.Add("Tipo", GetType(String))
        dt.Columns.Add("Importe", GetType(Decimal))
        dt.Rows.Add("ALIMENTOS", 1250.5D)
        dt.Rows.Add("BEBIDAS", 310D)
        modRep = intRep
        mTipRep = intTipRep
        mMet = intMet
        modDataView = dt.DefaultView
        modFec1 = "01/03/2024"
        modFec2 = "31/03/2024"
        modNombreEmpresa = "Restaurante Prueba"
        modClaveLoc = "012"
        modNombreLoc = "Centro"
        modDiaSem = "Todos"
        modFiltros = ""
    End Sub

    <Fact>
    Public Sub Imprimir_ElVisorTieneLosRenglonesYLosTitulos()
        ' Report 5 must load cyrTipo into the viewer.
        Globales(5, 0, 0) 'ventas por tipo, como frmAnv_Tipo
        Using frm As New frmAnv_ImpReportes
            frm.Show()
            Application.DoEvents()
            Dim vis = frm.CrystalReportViewer1
            Assert.Equal("cyrTipo", vis.ReportSource.GetType().Name)
            Dim txt = vis.Controls.OfType(Of TextBox)().Single().Text
            ' The header joins company, location code and location name.
            Assert.Contains("NombreEmpresa: Restaurante Prueba  -  012 Centro", txt)
            Assert.Contains("RangoFechas: Ventas Del 01/03/2024 al 31/03/2024", txt)
            Dim grd = vis.Controls.OfType(Of DataGridView)().Single()
            Assert.Equal(2, grd.Rows.Count)
            Assert.Equal("BEBIDAS", grd.Rows(1).Cells("Tipo").Value)
            frm.Close()
        End Using
        Assert.Equal("Restaurante Prueba", modNombreEmpresa) 'Closed devuelve el encabezado
    End Sub

    <Fact>
    Public Sub Desatendido_ExportaElAnaliticoYSeCierra()
        ' With mMet = 1, the dialog exports without user input and closes itself. Report 1 uses
        ' cyrDetalle.
        Globales(1, 1, 1)
        ' A unique temp folder with a trailing separator, because the exported path is this folder
        ' followed by the file name.
        mPathPdf = Path.Combine(Path.GetTempPath(), "AnvPdf" & Guid.NewGuid().ToString("N")) & Path.DirectorySeparatorChar
        Directory.CreateDirectory(mPathPdf)
        modNumLoc = "12"
        Using frm As New frmAnv_ImpReportes
            frm.ShowDialog() 'se cierra sola al exportar
        End Using
        ' The file name is modNumLoc, a space, then AnvVtaAna.pdf.
        Assert.Equal(mPathPdf & "12 AnvVtaAna.pdf", mRep1)
        Dim lineas = File.ReadAllLines(mRep1)
        Assert.Equal("cyrDetalle", lineas(0))
        Assert.Contains("DiaSem: Todos", lineas)
        ' The amounts are formatted with the current culture here too, so the match holds under
        ' any locale.
        Assert.Contains("ALIMENTOS" & vbTab & 1250.5D.ToString(), lineas)
        Assert.Contains("BEBIDAS" & vbTab & 310D.ToString(), lineas)
        ' These globals are shared, so they are reset to keep later tests out of unattended mode.
        mMet = 0
        modNombreLoc = ""
    End Sub

End Class
