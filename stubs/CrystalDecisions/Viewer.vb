' Suplente de CrystalDecisions.Windows.Forms.CrystalReportViewer (visor de Crystal Reports): muestra
' el reporte de ReportSource como texto (su nombre y sus parámetros) y sus renglones en una
' rejilla simple. Las propiedades Show* y de fórmula solo se guardan: no hay barra de botones.
Namespace Windows.Forms

    Public Class CrystalReportViewer
        Inherits UserControl

        Private ReadOnly txtReporte As New TextBox With {.Multiline = True, .ReadOnly = True, .Dock = DockStyle.Top, .Height = 120, .ScrollBars = ScrollBars.Vertical}
        Private ReadOnly grdDatos As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .RowHeadersVisible = False}
        Private objReporte As Object

        Public Sub New()
            Controls.Add(grdDatos)
            Controls.Add(txtReporte)
        End Sub

        Public Property ActiveViewIndex As Integer
        Public Property DisplayGroupTree As Boolean = True
        Public Property SelectionFormula As String = ""
        Public Property ViewTimeSelectionFormula As String = ""
        Public Property ShowCloseButton As Boolean = True
        Public Property ShowGroupTreeButton As Boolean = True
        Public Property ShowRefreshButton As Boolean = True
        Public Property ShowPrintButton As Boolean = True
        Public Property ShowZoomButton As Boolean = True
        Public Property ShowTextSearchButton As Boolean = True
        Public Property ShowPageNavigateButtons As Boolean = True
        Public Property ShowExportButton As Boolean = True
        Public Property ShowGotoPageButton As Boolean = True

        Public Property ReportSource As Object
            Get
                Return objReporte
            End Get
            Set(ByVal value As Object)
                objReporte = value
                ' A value that is not a ReportDocument, such as a report file path the real viewer
                ' would load, only clears the view.
                Exhibe()
            End Set
        End Property

        ' 1 = ancho de página: las columnas llenan el visor
        Public Sub Zoom(ByVal zoomLevel As Integer)
            For Each col As DataGridViewColumn In grdDatos.Columns
                ' Crystal treats 2 as whole page and other values as percentages; here any value
                ' but 1 sizes the columns to their content.
                col.AutoSizeMode = If(zoomLevel = 1, DataGridViewAutoSizeColumnMode.Fill, DataGridViewAutoSizeColumnMode.AllCells)
            Next
        End Sub

        Private Sub Exhibe()
            txtReporte.Clear()
            grdDatos.Columns.Clear()
            Dim rpt = TryCast(objReporte, CrystalReports.Engine.ReportDocument)
            If rpt Is Nothing Then Exit Sub
            txtReporte.Text = rpt.Encabezado()
            If rpt.Tabla Is Nothing Then Exit Sub
            For Each col As DataColumn In rpt.Tabla.Columns
                grdDatos.Columns.Add(col.ColumnName, col.ColumnName)
            Next
            For Each row As DataRow In rpt.Tabla.Rows
                grdDatos.Rows.Add(row.ItemArray)
            Next
        End Sub

    End Class

End Namespace
