' Shows one of many Crystal Reports in CrystalReportViewer1, picked by modRep and, inside several
' families, by mTipRep (modTipRep for 63, mZro for 68, mMsg inside 89). Nearly every branch copies
' the rows visible through modDataView into datTabla, binds them to a report, sets named
' parameters from shared fields, assigns the report to the viewer and applies the zoom. Many
' branches overwrite the shared modFechas with "Ventas Del " & modFec1 & " al " & modFec2; others
' pass it as it stood on entry, so the caller must set it first for them. For a few reports, mMet
' = 1 exports a PDF under mPathPdf, records its path in one of mRep1 to mRep5, and closes the
' form. ConfiguraReporte runs after some reports to hide viewer buttons, and only the locations
' catalogue reads the database directly.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Public Class frmAnv_ImpReportes
    Inherits System.Windows.Forms.Form

#Region "Declaracion de procedimientos"

    ' Procedimientos
    Private Sub ExhibeReporte()
        ' The wait cursor stays on for the whole dispatch. It goes back to Default only at the end
        ' of the method, after whichever branch ran, including the branches that close the form
        ' once a PDF is written.
        Cursor.Current = Cursors.WaitCursor

        ' modRep picks the report family. Families 1, 2, 3, 5, 8, 14, 26, 40, 47, 54, 57, 76, 89
        ' and 95 then branch on mTipRep. A modRep value with no Case here, such as 69, goes to
        ' Case Else and leaves the viewer showing what it had.
        Select Case modRep

            ' Family 1 numbers its mTipRep choices from 1 to 8, unlike the other families, which
            ' start at 0. A 0 or a value above 8 matches no branch, so nothing is bound or shown.
            Case 1

                Select Case mTipRep

                    ' Detail report. It is the only branch of family 1 that passes Filtro and the
                    ' only one in it that can export to PDF.
                    Case 1
                        ' Detallado
                        Try
                            ' The report object is created anew on every call. Data and parameters
                            ' from an earlier run therefore never carry over to this instance.
                            Dim cyrAna = New RalsaLor.cyrDetalle
                            'SetDataSource
                            datTabla = modDataView.ToTable
                            ' DataView.ToTable copies the rows that modDataView currently exposes,
                            ' with its row filter and sort applied, into a new DataTable. The
                            ' report binds to that copy, not to the view itself.
                            cyrAna.SetDataSource(datTabla)

                            'Fecha - Hora del sistema
                            strNombreEmpresa = modNombreEmpresa
                            ' Example: modFec1 "d1" and modFec2 "d2" give "Ventas Del d1 al d2".
                            ' The text is written into the shared modFechas, so it stays there
                            ' after this call for any report that later reads modFechas without
                            ' rebuilding it.
                            modFechas = "Ventas Del " & modFec1 & " al " & modFec2

                            'Definir parametros
                            cyrAna.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            ' Each name must match a parameter defined inside the report.
                            ' SetParameterValue raises an exception for a name the report lacks,
                            ' and that exception lands in this branch's Catch.
                            cyrAna.SetParameterValue("RangoFechas", modFechas)
                            ' DiaSem and Filtro go through exactly as the caller prepared
                            ' modDiaSem and modFiltros. Nothing here builds or checks them.
                            cyrAna.SetParameterValue("DiaSem", modDiaSem)
                            cyrAna.SetParameterValue("Filtro", modFiltros)

                            'Exhibe Crystal Report
                            CrystalReportViewer1.ReportSource = cyrAna
                            ' Zoom is applied only after ReportSource is assigned. Every branch
                            ' repeats this pair, so each report opens at the same zoom setting.
                            CrystalReportViewer1.Zoom(1)

                            ' Exportar reporte
                            Select Case mMet
                                ' Only mMet = 1 (PDF) does anything beyond the on-screen display.
                                ' The values 0, 3 and 4 leave the report in the viewer.
                                Case 0  'Impresora
                                Case 1  'PDF
                                    ' Example: mPathPdf "C:\Rep\" and modNumLoc "07" give
                                    ' "C:\Rep\07 AnvVtaAna.pdf". No separator is inserted, so
                                    ' mPathPdf has to end with one, and the space before the fixed
                                    ' suffix is part of the file name.
                                    strReporte = mPathPdf & modNumLoc & " AnvVtaAna.pdf"
                                    ' The path is stored in mRep1 before the export is attempted,
                                    ' and is cleared again if ExportToDisk then fails.
                                    mRep1 = strReporte
                                    ' Kill throws when the file is absent. The empty Catch makes
                                    ' the delete best-effort, so a first export with no earlier
                                    ' file goes straight on to ExportToDisk.
                                    Try
                                        ' Eliminar si  ya existe
                                        Kill(strReporte)
                                    Catch exc As Exception
                                    End Try
                                    ' ExportToDisk writes a PDF of the report as it is bound now,
                                    ' with the same data and parameters the viewer shows.
                                    Try
                                        cyrAna.ExportToDisk(ExportFormatType.PortableDocFormat, strReporte)
                                    Catch exc As Exception
                                        ' A failed export shows no message. The form still closes
                                        ' on the next step, so the caller can only tell what
                                        ' happened by reading mRep1.
                                        mRep1 = ""
                                    End Try
                                    ' Close ends the PDF path from the user's side. Execution
                                    ' still returns here and continues to the end of the method,
                                    ' where the cursor is reset.
                                    Me.Close()
                                Case 3  'Excel
                                Case 4  'Texto
                            End Select


                        Catch ex As Exception
                            ' When mMet is 1 the error is not shown. Because Me.Close sits inside
                            ' the Try, a failure before that point also leaves the form open.
                            If mMet <> 1 Then MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    ' Special detail report. It has the same data path and date text as mTipRep 1,
                    ' but no Filtro parameter and no export, and any error always reaches the
                    ' dialog.
                    Case 2
                        ' Detallado Esp
                        Try
                            Dim cyrAna = New RalsaLor.cyrDetalleEsp
                            'SetDataSource
                            datTabla = modDataView.ToTable
                            cyrAna.SetDataSource(datTabla)

                            'Fecha - Hora del sistema
                            strNombreEmpresa = modNombreEmpresa
                            ' modFechas is rebuilt here too, so the special detail prints the same
                            ' range text as the plain detail.
                            modFechas = "Ventas Del " & modFec1 & " al " & modFec2

                            'Definir parametros
                            cyrAna.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            cyrAna.SetParameterValue("RangoFechas", modFechas)
                            ' DiaSem is the only parameter this report takes besides the company
                            ' name and range.
                            cyrAna.SetParameterValue("DiaSem", modDiaSem)

                            'Exhibe Crystal Report
                            CrystalReportViewer1.ReportSource = cyrAna
                            CrystalReportViewer1.Zoom(1)

                        Catch ex As Exception
                            ' This Catch has no mMet test, so errors show even when mMet is 1.
                            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    ' The categories report takes only the company name. No range text is built
                    ' for it, so modFechas keeps whatever it held.
                    Case 3
                        ' Categorias
                        Try
                            Dim cyrCat = New RalsaLor.cyrRepCat
                            'SetDataSource
                            datTabla = modDataView.ToTable
                            cyrCat.SetDataSource(datTabla)

                            'Definir parametros
                            cyrCat.SetParameterValue("NombreEmpresa", modNombreEmpresa)

                            'Exhibe Crystal Report
                            CrystalReportViewer1.ReportSource = cyrCat
                            CrystalReportViewer1.Zoom(1)
                        Catch
                            ' A bare Catch has no exception variable. VB fills the Err object from
                            ' the caught exception, so Err.Number and Err.Description describe the
                            ' failure.
                            MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    ' The locations report is bound and given parameters exactly like categories:
                    ' the company name only.
                    Case 4
                        'Localidades
                        Try
                            Dim cyrLoc = New RalsaLor.cyrLocs
                            'SetDataSource
                            datTabla = modDataView.ToTable
                            cyrLoc.SetDataSource(datTabla)

                            'Definir parametros
                            cyrLoc.SetParameterValue("NombreEmpresa", modNombreEmpresa)

                            'Exhibe Crystal Report
                            CrystalReportViewer1.ReportSource = cyrLoc
                            CrystalReportViewer1.Zoom(1)
                        Catch
                            ' The message combines Err.Number and Err.Description into one line,
                            ' with "Error" as the dialog title.
                            MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    ' The positions report is constructed before the Try. An exception while
                    ' creating it is outside this branch's handler and leaves ExhibeReporte.
                    Case 5
                        'Posiciones
                        Dim cyrPos As New RalsaLor.cyrPos
                        Try
                            'SetDataSource
                            datTabla = modDataView.ToTable
                            cyrPos.SetDataSource(datTabla)

                            'Definir parametros
                            cyrPos.SetParameterValue("NombreEmpresa", modNombreEmpresa)

                            'Exhibe Crystal Report
                            CrystalReportViewer1.ReportSource = cyrPos
                            ' Company name is the only parameter here, as in the categories and
                            ' locations reports.
                            CrystalReportViewer1.Zoom(1)
                        Catch
                            MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    ' Cancellations by reason pass Fecha from the single value mFecha rather than
                    ' the modFec1/modFec2 range. The report is also created outside the Try.
                    Case 6
                        ' Canceladas por motivo
                        Dim cyrCan = New RalsaLor.cyrMotivosCanc
                        Try
                            'SetDataSource
                            datTabla = modDataView.ToTable
                            cyrCan.SetDataSource(datTabla)

                            'Definir parametros
                            cyrCan.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            ' mFecha goes through untouched. Its type and format are whatever the
                            ' caller stored.
                            cyrCan.SetParameterValue("Fecha", mFecha)

                            'Exhibe Crystal Report
                            CrystalReportViewer1.ReportSource = cyrCan
                            CrystalReportViewer1.Zoom(1)
                        Catch ex As Exception
                            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    ' Corrections take the same two parameters as cancellations by reason, company
                    ' and mFecha. The report is created inside the Try, and errors are reported
                    ' through Err.
                    Case 7
                        ' Correcciones
                        Try
                            Dim cyrCan = New RalsaLor.cyrCorrecciones
                            'SetDataSource
                            datTabla = modDataView.ToTable
                            cyrCan.SetDataSource(datTabla)

                            'Definir parametros
                            cyrCan.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            cyrCan.SetParameterValue("Fecha", mFecha)

                            'Exhibe Crystal Report
                            CrystalReportViewer1.ReportSource = cyrCan
                            CrystalReportViewer1.Zoom(1)


                        Catch
                            MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try

                    ' Second detail variant. Its parameters match the detail report minus Filtro,
                    ' and it has no export path.
                    Case 8
                        ' Detallado Esp 2
                        Try
                            Dim cyrAna = New RalsaLor.cyrDetalle2
                            'SetDataSource
                            datTabla = modDataView.ToTable
                            cyrAna.SetDataSource(datTabla)

                            'Fecha - Hora del sistema
                            strNombreEmpresa = modNombreEmpresa
                            ' The range text is rebuilt in the same way as for the other detail
                            ' reports of this family.
                            modFechas = "Ventas Del " & modFec1 & " al " & modFec2

                            'Definir parametros
                            cyrAna.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            cyrAna.SetParameterValue("RangoFechas", modFechas)
                            cyrAna.SetParameterValue("DiaSem", modDiaSem)

                            'Exhibe Crystal Report
                            CrystalReportViewer1.ReportSource = cyrAna
                            CrystalReportViewer1.Zoom(1)

                        Catch ex As Exception
                            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try


                End Select

            ' Family 2 holds the sales charts, with mTipRep starting at 0. Both branches call
            ' ConfiguraReporte after their Try, so the button trim applies even when setup failed.
            Case 2

                Select Case mTipRep

                    ' The chart object is declared before the Try, so a failure creating it
                    ' escapes this branch.
                    Case 0
                        'Crystal Grafica
                        Dim cyrGra As New RalsaLor.cyrGrafVtas

                        Try
                            'SetDataSource
                            datTabla = modDataView.ToTable
                            cyrGra.SetDataSource(datTabla)

                            'Fecha - Hora del sistema
                            strNombreEmpresa = modNombreEmpresa
                            ' The chart prints the same "Ventas Del … al …" range text as the
                            ' detail report, rebuilt from the two bounds.
                            modFechas = "Ventas Del " & modFec1 & " al " & modFec2

                            'Definir parametros
                            cyrGra.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            cyrGra.SetParameterValue("RangoFechas", modFechas)
                            cyrGra.SetParameterValue("DiaSem", modDiaSem)
                            ' Filtro passes the caller's modFiltros, as in the detail report.
                            cyrGra.SetParameterValue("Filtro", modFiltros)

                            'Exhibe Crystal Report
                            CrystalReportViewer1.ReportSource = cyrGra
                            CrystalReportViewer1.Zoom(1)

                            ' The chart's PDF export follows the detail report's steps but records
                            ' its path in mRep2.
                            Select Case mMet
                                Case 0  'Impresora
                                Case 1  'PDF
                                    ' The suffix AnvVtaGra keeps this file apart from the other
                                    ' exports written to the same mPathPdf folder for the same
                                    ' modNumLoc.
                                    strReporte = mPathPdf & modNumLoc & " AnvVtaGra.pdf"
                                    ' Both chart branches write mRep2. After a run it holds the
                                    ' path of whichever chart exported last, or "" if that export
                                    ' threw.
                                    mRep2 = strReporte
                                    Try
                                        ' Eliminar si  ya existe
                                        Kill(strReporte)
                                    Catch exc As Exception
                                    End Try
                                    Try
                                        cyrGra.ExportToDisk(ExportFormatType.PortableDocFormat, strReporte)
                                    Catch exc As Exception
                                        mRep2 = ""
                                    End Try
                                    ' The form closes whether or not ExportToDisk succeeded.
                                    ' ConfiguraReporte below still runs against the viewer
                                    ' afterwards.
                                    Me.Close()
                                Case 3  'Excel
                                Case 4  'Texto
                            End Select

                        Catch exc As Exception
                            ' As with the detail export, mMet = 1 keeps the failure silent.
                            If mMet <> 1 Then MessageBox.Show(exc.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                        ' This call is placed outside the Try, so the hidden buttons apply whether
                        ' or not the chart loaded.
                        ConfiguraReporte()

                    ' Second chart class, which also takes Filtro. Its export file name depends on
                    ' mTipGra.
                    Case 1
                        'Crystal Grafica
                        Dim cyrGra As New RalsaLor.cyrGrafVtasSem

                        Try
                            'SetDataSource
                            datTabla = modDataView.ToTable
                            cyrGra.SetDataSource(datTabla)

                            'Fecha - Hora del sistema
                            strNombreEmpresa = modNombreEmpresa
                            modFechas = "Ventas Del " & modFec1 & " al " & modFec2

                            'Definir parametros
                            cyrGra.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            cyrGra.SetParameterValue("RangoFechas", modFechas)
                            cyrGra.SetParameterValue("DiaSem", modDiaSem)
                            cyrGra.SetParameterValue("Filtro", modFiltros)
                            ' For mMet 3 or 4 every toolbar action listed below is hidden before
                            ' display. Nothing in this method sets these flags back to True, so
                            ' they stay off for later reports in the same viewer.
                            If mMet = 3 Or mMet = 4 Then
                                CrystalReportViewer1.ShowPrintButton = False
                                CrystalReportViewer1.ShowRefreshButton = False
                                CrystalReportViewer1.ShowZoomButton = False
                                CrystalReportViewer1.ShowTextSearchButton = False
                                CrystalReportViewer1.ShowPageNavigateButtons = False
                                CrystalReportViewer1.ShowExportButton = False
                                CrystalReportViewer1.ShowGotoPageButton = False
                            End If
                            'Exhibe Crystal Report
                            CrystalReportViewer1.ReportSource = cyrGra
                            CrystalReportViewer1.Zoom(1)

                            Select Case mMet
                                Case 0  'Impresora
                                Case 1  'PDF
                                    ' mTipGra picks the suffix: 0 writes "… AnvVtaGrS.pdf" and 1
                                    ' writes "… AnvVtaGrM.pdf", both under mPathPdf and modNumLoc.
                                    Select Case mTipGra
                                        Case 0
                                            strReporte = mPathPdf & modNumLoc & " AnvVtaGrS.pdf"
                                        Case 1
                                            strReporte = mPathPdf & modNumLoc & " AnvVtaGrM.pdf"
                                    End Select
                                    ' The chosen path goes to mRep2, the same field the other
                                    ' chart export uses.
                                    mRep2 = strReporte
                                    Try
                                        ' Eliminar si  ya existe
                                        Kill(strReporte)
                                    Catch exc As Exception
                                    End Try
                                    Try
                                        cyrGra.ExportToDisk(ExportFormatType.PortableDocFormat, strReporte)
                                    Catch exc As Exception
                                        mRep2 = ""
                                    End Try
                                    ' The form closes right after the export attempt, as in the
                                    ' other chart branch.
                                    Me.Close()
                                Case 3  'Excel
                                Case 4  'Texto

                            End Select

                        Catch exc As Exception
                        End Try
                        ' The Try above ends in an empty Catch, so no failure in this chart,
                        ' whether in binding, display or export, produces a message.
                        ' ConfiguraReporte still runs.
                        ConfiguraReporte()

                End Select

            ' Family 3 covers the payment reports and sales by payment, with mTipRep 0 to 3.
            Case 3

                Select Case mTipRep

                    Case 0
                        Try
                            ' Payments report. It takes the company name and the trimmed range.
                            Dim cyrPag = New RalsaLor.cyrPagos
                            'SetDataSource
                            datTabla = modDataView.ToTable
                            cyrPag.SetDataSource(datTabla)

                            'Fecha - Hora del sistema
                            strNombreEmpresa = modNombreEmpresa
                            modFechas = "Ventas Del " & modFec1 & " al " & modFec2

                            'Definir parametros
                            cyrPag.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            ' Trim removes blanks only at the two ends of the text. The single
                            ' spaces around "al" inside it stay.
                            cyrPag.SetParameterValue("RangoFechas", modFechas.Trim)

                            'Exhibe Crystal Report
                            CrystalReportViewer1.ReportSource = cyrPag
                            CrystalReportViewer1.Zoom(1)
                        Catch ex As Exception
                            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try

                    ' Same binding and parameters as mTipRep 0, with a different report class.
                    Case 1
                        Try
                            Dim cyrPag = New RalsaLor.cyrPagos3
                            'SetDataSource
                            datTabla = modDataView.ToTable
                            cyrPag.SetDataSource(datTabla)

                            'Fecha - Hora del sistema
                            strNombreEmpresa = modNombreEmpresa
                            modFechas = "Ventas Del " & modFec1 & " al " & modFec2

                            'Definir parametros
                            cyrPag.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            cyrPag.SetParameterValue("RangoFechas", modFechas.Trim)

                            'Exhibe Crystal Report
                            CrystalReportViewer1.ReportSource = cyrPag
                            CrystalReportViewer1.Zoom(1)
                        Catch ex As Exception
                            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try

                    ' Sales by payment names the range parameter Fechas rather than RangoFechas.
                    ' The name must match the report's own definition, and the text goes through
                    ' untrimmed.
                    Case 2
                        'Venta por Pago
                        Try
                            Dim cyrVtaPag = New RalsaLor.cyrVtaPag
                            'SetDataSource
                            datTabla = modDataView.ToTable
                            cyrVtaPag.SetDataSource(datTabla)

                            'Fecha - Hora del sistema
                            strNombreEmpresa = modNombreEmpresa
                            modFechas = "Ventas Del " & modFec1 & " al " & modFec2

                            'Definir parametros
                            cyrVtaPag.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            ' The value is the freshly rebuilt modFechas, passed without Trim.
                            cyrVtaPag.SetParameterValue("Fechas", modFechas)

                            'Exhibe Crystal Report
                            CrystalReportViewer1.ReportSource = cyrVtaPag
                            CrystalReportViewer1.Zoom(1)


                        Catch ex As Exception
                            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try

                    ' Per-location variant of sales by payment, with the same Fechas parameter.
                    Case 3
                        ' Venta por Pago Loc
                        Try
                            Dim cyrVtaPagLoc = New RalsaLor.cyrVtaPagLoc
                            'SetDataSource
                            datTabla = modDataView.ToTable
                            cyrVtaPagLoc.SetDataSource(datTabla)

                            'Fecha - Hora del sistema
                            strNombreEmpresa = modNombreEmpresa
                            modFechas = "Ventas Del " & modFec1 & " al " & modFec2

                            'Definir parametros
                            cyrVtaPagLoc.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            ' The same untrimmed Fechas value as mTipRep 2 is passed.
                            cyrVtaPagLoc.SetParameterValue("Fechas", modFechas)

                            'Exhibe Crystal Report
                            CrystalReportViewer1.ReportSource = cyrVtaPagLoc
                            CrystalReportViewer1.Zoom(1)


                        Catch ex As Exception
                            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try

                End Select

            ' Family 4 uses the cyrReporte4 member, which this method does not create. It binds
            ' data, passes the company name, trimmed range and Filtro, and can export a PDF.
            Case 4
                ' Venta por sup
                Try
                    'SetDataSource
                    datTabla = modDataView.ToTable
                    ' Binding again on each call replaces whatever data cyrReporte4 held from an
                    ' earlier run.
                    cyrReporte4.SetDataSource(datTabla)

                    'Fecha - Hora del sistema
                    strNombreEmpresa = modNombreEmpresa
                    modFechas = "Ventas Del " & modFec1 & " al " & modFec2

                    'Definir parametros
                    cyrReporte4.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte4.SetParameterValue("RangoFechas", modFechas.Trim)
                    ' Filtro comes from the same modFiltros the detail and chart reports use.
                    cyrReporte4.SetParameterValue("Filtro", modFiltros)

                    'Exhibe Crystal Report
                    CrystalReportViewer1.ReportSource = cyrReporte4
                    CrystalReportViewer1.Zoom(1)

                    ' Exportar reporte
                    Select Case mMet
                        Case 0  'Impresora
                        Case 1  'PDF
                            ' Example: mPathPdf "C:\Rep\" and modNumLoc "07" resolve to "C:\Rep\07
                            ' AnvCorCan.pdf".
                            strReporte = mPathPdf & modNumLoc & " AnvCorCan.pdf"
                            ' Among the exports in this method, mRep3 is written only by this
                            ' report.
                            mRep3 = strReporte
                            Try
                                ' Eliminar si  ya existe
                                Kill(strReporte)
                            Catch exc As Exception
                            End Try
                            Try
                                cyrReporte4.ExportToDisk(ExportFormatType.PortableDocFormat, strReporte)
                            Catch exc As Exception
                                mRep3 = ""
                            End Try
                            ' Close runs whether or not the export succeeded. mRep3 shows the
                            ' outcome.
                            Me.Close()
                        ' No branch handles 4 here, so mMet = 4 behaves like 0 and 3 for this
                        ' report.
                        Case 3  'Excel
                    End Select
                Catch ex As Exception
                    ' The error dialog appears only when mMet is not 1, matching the other
                    ' exporting branches.
                    If mMet <> 1 Then MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Family 5 holds sales by type (mTipRep 0) and by classification (mTipRep 1). Both
            ' pass the trimmed range.
            Case 5

                Select Case mTipRep

                    ' The type report is created before the Try, so its construction is not
                    ' covered by this branch's Catch.
                    Case 0
                        ' Venta por tipo
                        Dim cyrTipo = New RalsaLor.cyrTipo
                        Try
                            'SetDataSource
                            datTabla = modDataView.ToTable
                            cyrTipo.SetDataSource(datTabla)

                            'Fecha - Hora del sistema
                            strNombreEmpresa = modNombreEmpresa
                            modFechas = "Ventas Del " & modFec1 & " al " & modFec2

                            'Definir parametros
                            cyrTipo.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            ' The range is trimmed, as in most single-report branches.
                            cyrTipo.SetParameterValue("RangoFechas", modFechas.Trim)

                            'Exhibe Crystal Report
                            CrystalReportViewer1.ReportSource = cyrTipo
                            CrystalReportViewer1.Zoom(1)
                        Catch ex As Exception
                            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    ' The classification report is also created before its Try.
                    Case 1
                        'Venta por Clasificacion
                        Dim cyrClasif = New RalsaLor.cyrClasif
                        Try
                            'SetDataSource
                            datTabla = modDataView.ToTable
                            cyrClasif.SetDataSource(datTabla)

                            'Fecha - Hora del sistema
                            strNombreEmpresa = modNombreEmpresa
                            modFechas = "Ventas Del " & modFec1 & " al " & modFec2

                            'Definir parametros
                            cyrClasif.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            ' It takes the same two parameters as the type report.
                            cyrClasif.SetParameterValue("RangoFechas", modFechas.Trim)

                            'Exhibe Crystal Report
                            CrystalReportViewer1.ReportSource = cyrClasif
                            CrystalReportViewer1.Zoom(1)

                        Catch ex As Exception
                            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try

                End Select

            ' Consolidated margin report. It adds four parameters beyond the company name and
            ' range.
            Case 6
                ' Reporte margen consolidado ppe - pno - pcu - ppl
                Try
                    'SetDataSource
                    datTabla = modDataView.ToTable
                    cyrReporte6.SetDataSource(datTabla)

                    'Fecha - Hora del sistema
                    strNombreEmpresa = modNombreEmpresa
                    modFechas = "Ventas Del " & modFec1 & " al " & modFec2

                    'Definir parametros
                    cyrReporte6.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte6.SetParameterValue("RangoFechas", modFechas.Trim)
                    ' Ppe, Pno, Pcu and Ppl take mdecPpe, mdecPno, mdecPcu and mdecPpl as the
                    ' caller set them. This method neither computes nor checks them.
                    cyrReporte6.SetParameterValue("Ppe", mdecPpe)
                    cyrReporte6.SetParameterValue("Pno", mdecPno)
                    cyrReporte6.SetParameterValue("Pcu", mdecPcu)
                    cyrReporte6.SetParameterValue("Ppl", mdecPpl)

                    'Exhibe Crystal Report
                    CrystalReportViewer1.ReportSource = cyrReporte6
                    CrystalReportViewer1.Zoom(1)

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            ' Margin detail per location. It adds DiaSem and Localizacion, passes the range
            ' untrimmed, and is followed by ConfiguraReporte.
            Case 7
                ' Reporte margen detallado por localidad
                Try
                    'SetDataSource
                    datTabla = modDataView.ToTable
                    cyrReporte7.SetDataSource(datTabla)

                    'Fecha - Hora del sistema
                    strNombreEmpresa = modNombreEmpresa
                    modFechas = "Ventas Del " & modFec1 & " al " & modFec2

                    'Definir parametros
                    cyrReporte7.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte7.SetParameterValue("RangoFechas", modFechas)
                    cyrReporte7.SetParameterValue("DiaSem", modDiaSem)
                    ' Localizacion receives modTitRep, the same field that several later reports
                    ' pass as Titulo.
                    cyrReporte7.SetParameterValue("Localizacion", modTitRep)

                    'Exhibe Crystal Report
                    CrystalReportViewer1.ReportSource = cyrReporte7
                    CrystalReportViewer1.Zoom(1)

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
                ' Runs after the Try whatever its outcome.
                ConfiguraReporte()

            ' Family 8 holds payments per location. Two report classes with identical parameters
            ' are chosen by mTipRep 0 or 1.
            Case 8
                Select Case mTipRep
                    Case 0
                        ' Reporte por pago por localidad
                        Dim cyrPagLoc = New RalsaLor.cyrPagosLoc
                        Try
                            'SetDataSource
                            datTabla = modDataView.ToTable
                            cyrPagLoc.SetDataSource(datTabla)

                            'Fecha - Hora del sistema
                            strNombreEmpresa = modNombreEmpresa
                            modFechas = "Ventas Del " & modFec1 & " al " & modFec2

                            'Definir parametros
                            cyrPagLoc.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            cyrPagLoc.SetParameterValue("RangoFechas", modFechas.Trim)

                            'Exhibe Crystal Report
                            CrystalReportViewer1.ReportSource = cyrPagLoc
                            CrystalReportViewer1.Zoom(1)

                        Catch ex As Exception
                            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try

                    ' Same parameters as mTipRep 0. Only the report class differs.
                    Case 1
                        ' Reporte por pago por localidad
                        Dim cyrPagLoc As New RalsaLor.cyrPagosLoc3
                        Try
                            'SetDataSource
                            datTabla = modDataView.ToTable
                            cyrPagLoc.SetDataSource(datTabla)

                            'Fecha - Hora del sistema
                            strNombreEmpresa = modNombreEmpresa
                            modFechas = "Ventas Del " & modFec1 & " al " & modFec2

                            'Definir parametros
                            cyrPagLoc.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            cyrPagLoc.SetParameterValue("RangoFechas", modFechas.Trim)

                            'Exhibe Crystal Report
                            CrystalReportViewer1.ReportSource = cyrPagLoc
                            CrystalReportViewer1.Zoom(1)

                        Catch ex As Exception
                            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try

                End Select

            ' Consolidated cashier report. Here modFechas is built before the company name is
            ' copied, an order that has no effect on the result.
            Case 9
                ' Reporte de cajeros consolidado
                Try
                    'SetDataSource
                    datTabla = modDataView.ToTable
                    cyrReporte9.SetDataSource(datTabla)

                    'Fecha - Hora del sistema
                    modFechas = "Ventas Del " & modFec1 & " al " & modFec2
                    strNombreEmpresa = modNombreEmpresa

                    'Definir parametros
                    cyrReporte9.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    ' The trimmed range is the only parameter besides the company name.
                    cyrReporte9.SetParameterValue("RangoFechas", modFechas.Trim)

                    'Exhibe Crystal Report
                    CrystalReportViewer1.ReportSource = cyrReporte9
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            ' Cashier detail per location, with the company name and trimmed range.
            Case 10
                ' Reporte de cajeros detallado por localidad
                Try
                    'SetDataSource
                    datTabla = modDataView.ToTable
                    cyrReporte10.SetDataSource(datTabla)

                    'Fecha - Hora del sistema
                    strNombreEmpresa = modNombreEmpresa
                    modFechas = "Ventas Del " & modFec1 & " al " & modFec2

                    'Definir parametros
                    cyrReporte10.SetParameterValue("NombreEmpresa", modNombreEmpresa) 'Definir parametro P/NombreEmpresa
                    cyrReporte10.SetParameterValue("RangoFechas", modFechas.Trim)

                    'Exhibe Crystal Report
                    CrystalReportViewer1.ReportSource = cyrReporte10
                    CrystalReportViewer1.Zoom(1)

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Sales detail per location. It adds Filtro and a PDF export recorded in mRep4.
            Case 11
                'Reporte ventas detallado por localidad
                Try
                    'SetDataSource
                    datTabla = modDataView.ToTable
                    cyrReporte11.SetDataSource(datTabla)

                    'Fecha - Hora del sistema
                    strNombreEmpresa = modNombreEmpresa
                    modFechas = "Ventas Del " & modFec1 & " al " & modFec2

                    'Definir parametros
                    cyrReporte11.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte11.SetParameterValue("RangoFechas", modFechas.Trim)
                    ' Filtro here is the same shared modFiltros used by the detail, chart and
                    ' family 4 reports.
                    cyrReporte11.SetParameterValue("Filtro", modFiltros)

                    'Exhibe Crystal Report
                    CrystalReportViewer1.ReportSource = cyrReporte11
                    CrystalReportViewer1.Zoom(1)

                    ' Exportar reporte
                    Select Case mMet
                        Case 0  'Impresora
                        Case 1  'PDF
                            ' Example: mPathPdf "C:\Rep\" and modNumLoc "07" give "C:\Rep\07
                            ' AnvVtaSup.pdf".
                            strReporte = mPathPdf & modNumLoc & " AnvVtaSup.pdf"
                            ' mRep4 is written only by this report.
                            mRep4 = strReporte
                            Try
                                ' Eliminar si  ya existe
                                Kill(strReporte)
                            Catch exc As Exception
                            End Try
                            Try
                                cyrReporte11.ExportToDisk(ExportFormatType.PortableDocFormat, strReporte)
                            Catch exc As Exception
                                mRep4 = ""
                            End Try
                            ' Close follows the export attempt unconditionally. mRep4 carries the
                            ' result.
                            Me.Close()
                        Case 3  'Excel
                    End Select
                Catch ex As Exception
                    ' Errors are shown only outside the PDF path.
                    If mMet <> 1 Then MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try


            ' Report 12 rebuilds modFechas and passes it trimmed, along with the company name.
            Case 12

                Try
                    'SetDataSource
                    datTabla = modDataView.ToTable
                    cyrReporte12.SetDataSource(datTabla)

                    'Fecha - Hora del sistema
                    modFechas = "Ventas Del " & modFec1 & " al " & modFec2

                    'Definir parametros
                    cyrReporte12.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte12.SetParameterValue("RangoFechas", modFechas.Trim)

                    'Exhibe Crystal Report
                    CrystalReportViewer1.ReportSource = cyrReporte12
                    CrystalReportViewer1.Zoom(1)

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            ' Report 13 takes the same two parameters as report 12.
            Case 13

                Try
                    'SetDataSource
                    datTabla = modDataView.ToTable
                    cyrReporte13.SetDataSource(datTabla)

                    'Fecha - Hora del sistema
                    strNombreEmpresa = modNombreEmpresa
                    modFechas = "Ventas Del " & modFec1 & " al " & modFec2

                    'Definir parametros
                    cyrReporte13.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte13.SetParameterValue("RangoFechas", modFechas.Trim)

                    'Exhibe Crystal Report
                    CrystalReportViewer1.ReportSource = cyrReporte13
                    CrystalReportViewer1.Zoom(1)

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            ' Family 14 holds consolidated sales by PLU (mTipRep 0) and sales by SKU (mTipRep 1).
            Case 14

                Select Case mTipRep

                    Case 0
                        'Venta consolidada por plus
                        Dim cyrPlu = New RalsaLor.cyrPlus
                        Try
                            'SetDataSource
                            datTabla = modDataView.ToTable
                            cyrPlu.SetDataSource(datTabla)

                            'Fecha - Hora del sistema
                            strNombreEmpresa = modNombreEmpresa
                            modFechas = "Ventas Del " & modFec1 & " al " & modFec2

                            'Definir parametros
                            cyrPlu.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            cyrPlu.SetParameterValue("RangoFechas", modFechas.Trim)

                            'Exhibe Crystal Report
                            CrystalReportViewer1.ReportSource = cyrPlu
                            CrystalReportViewer1.Zoom(1)
                        Catch ex As Exception
                            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try

                    ' The SKU variant takes the same two parameters as the PLU variant.
                    Case 1
                        'Venta por skus
                        Dim cyrSkus = New RalsaLor.cyrSkus
                        Try
                            'SetDataSource
                            datTabla = modDataView.ToTable
                            cyrSkus.SetDataSource(datTabla)

                            'Fecha - Hora del sistema
                            strNombreEmpresa = modNombreEmpresa
                            modFechas = "Ventas Del " & modFec1 & " al " & modFec2

                            'Definir parametros
                            cyrSkus.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            cyrSkus.SetParameterValue("RangoFechas", modFechas.Trim)

                            'Exhibe Crystal Report
                            CrystalReportViewer1.ReportSource = cyrSkus
                            CrystalReportViewer1.Zoom(1)

                        Catch ex As Exception
                            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try

                End Select

            ' Sales by PLU per location, with the company name and trimmed range.
            Case 15
                ' Venta por PLU por Loc
                Try
                    'SetDataSource
                    datTabla = modDataView.ToTable
                    cyrReporte15.SetDataSource(datTabla)

                    'Fecha - Hora del sistema
                    strNombreEmpresa = modNombreEmpresa
                    modFechas = "Ventas Del " & modFec1 & " al " & modFec2

                    'Definir parametros
                    cyrReporte15.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte15.SetParameterValue("RangoFechas", modFechas.Trim)

                    'Exhibe Crystal Report
                    CrystalReportViewer1.ReportSource = cyrReporte15
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            ' Retained sales. Besides the range, it passes Plu, Nol and Noc from modPlu, modNol
            ' and modNoc.
            Case 16
                ' Ventas Retenidas (Todos los archivos)
                Try
                    'SetDataSource
                    datTabla = modDataView.ToTable
                    cyrReporte16.SetDataSource(datTabla)

                    'Fecha - Hora del sistema
                    strNombreEmpresa = modNombreEmpresa
                    modFechas = "Ventas Del " & modFec1 & " al " & modFec2

                    'Definir parametros
                    cyrReporte16.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte16.SetParameterValue("RangoFechas", modFechas.Trim)
                    ' Calling Trim needs modPlu to hold a string. If it is Nothing, an exception
                    ' is raised and the Catch below reports it.
                    cyrReporte16.SetParameterValue("Plu", modPlu.Trim)
                    ' Nol and Noc go through as stored, with no trimming or conversion.
                    cyrReporte16.SetParameterValue("Nol", modNol)
                    cyrReporte16.SetParameterValue("Noc", modNoc)

                    'Exhibe Crystal Report
                    CrystalReportViewer1.ReportSource = cyrReporte16
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' PLU in reception. It takes Plu, Nol and Noc like report 16, but passes modPlu
            ' without Trim, and ConfiguraReporte follows.
            Case 17
                'Reporte por plu en Recepcion
                Try
                    'SetDataSource
                    datTabla = modDataView.ToTable
                    cyrReporte17.SetDataSource(datTabla)

                    'Fecha - Hora del sistema
                    strNombreEmpresa = modNombreEmpresa
                    modFechas = "Ventas Del " & modFec1 & " al " & modFec2

                    'Definir parametros
                    cyrReporte17.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte17.SetParameterValue("RangoFechas", modFechas.Trim)
                    cyrReporte17.SetParameterValue("Plu", modPlu)
                    cyrReporte17.SetParameterValue("Nol", modNol)
                    cyrReporte17.SetParameterValue("Noc", modNoc)

                    'Exhibe Crystal Report
                    CrystalReportViewer1.ReportSource = cyrReporte17
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
                ' Runs after the Try, so the button trim applies on failure too.
                ConfiguraReporte()

            ' Sales by counter in reception. Its errors are titled "Error" rather than "Status".
            Case 18
                'Reporte de Ventas por Mostrador en Recepcion
                Try
                    'SetDataSource
                    datTabla = modDataView.ToTable
                    cyrReporte18.SetDataSource(datTabla)

                    'Fecha - Hora del sistema
                    strNombreEmpresa = modNombreEmpresa
                    modFechas = "Ventas Del " & modFec1 & " al " & modFec2

                    'Definir parametros
                    cyrReporte18.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte18.SetParameterValue("RangoFechas", modFechas.Trim)

                    'Exhibe Crystal Report
                    CrystalReportViewer1.ReportSource = cyrReporte18
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Discounts by PLU, with the company name and trimmed range.
            Case 19
                'Reporte de Descuentos por plus
                Try
                    'SetDataSource
                    datTabla = modDataView.ToTable
                    cyrReporte19.SetDataSource(datTabla)

                    'Fecha - Hora del sistema
                    strNombreEmpresa = modNombreEmpresa
                    modFechas = "Ventas Del " & modFec1 & " al " & modFec2

                    'Definir parametros
                    cyrReporte19.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte19.SetParameterValue("RangoFechas", modFechas.Trim)

                    'Exhibe Crystal Report
                    CrystalReportViewer1.ReportSource = cyrReporte19
                    CrystalReportViewer1.Zoom(1)

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            ' Coupons by PLU, with the same two parameters.
            Case 20
                'Reporte Cuponeos por plus
                Try
                    'SetDataSource
                    datTabla = modDataView.ToTable
                    cyrReporte20.SetDataSource(datTabla)

                    'Fecha - Hora del sistema
                    strNombreEmpresa = modNombreEmpresa
                    modFechas = "Ventas Del " & modFec1 & " al " & modFec2

                    'Definir parametros
                    cyrReporte20.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte20.SetParameterValue("RangoFechas", modFechas.Trim)

                    'Exhibe Crystal Report
                    CrystalReportViewer1.ReportSource = cyrReporte20
                    CrystalReportViewer1.Zoom(1)

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            ' Miscellaneous supplies report, with the same two parameters.
            Case 21
                'Reporte suministros varios
                Try
                    'SetDataSource
                    datTabla = modDataView.ToTable
                    cyrReporte21.SetDataSource(datTabla)

                    'Fecha - Hora del sistema
                    strNombreEmpresa = modNombreEmpresa
                    modFechas = "Ventas Del " & modFec1 & " al " & modFec2

                    'Definir parametros
                    cyrReporte21.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte21.SetParameterValue("RangoFechas", modFechas.Trim)

                    'Exhibe Crystal Report
                    CrystalReportViewer1.ReportSource = cyrReporte21
                    CrystalReportViewer1.Zoom(1)

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            ' Charges report, with the same two parameters.
            Case 22
                'Reporte de Cargos
                Try
                    'SetDataSource
                    datTabla = modDataView.ToTable
                    cyrReporte22.SetDataSource(datTabla)

                    'Fecha - Hora del sistema
                    strNombreEmpresa = modNombreEmpresa
                    modFechas = "Ventas Del " & modFec1 & " al " & modFec2

                    'Definir parametros
                    cyrReporte22.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte22.SetParameterValue("RangoFechas", modFechas.Trim)

                    'Exhibe Crystal Report
                    CrystalReportViewer1.ReportSource = cyrReporte22
                    CrystalReportViewer1.Zoom(1)

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Cash report, with the same two parameters.
            Case 23
                'Reporte de Caja
                Try
                    'SetDataSource
                    datTabla = modDataView.ToTable
                    cyrReporte23.SetDataSource(datTabla)

                    'Fecha - Hora del sistema
                    strNombreEmpresa = modNombreEmpresa
                    modFechas = "Ventas Del " & modFec1 & " al " & modFec2

                    'Definir parametros
                    cyrReporte23.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte23.SetParameterValue("RangoFechas", modFechas.Trim)

                    'Exhibe Crystal Report
                    CrystalReportViewer1.ReportSource = cyrReporte23
                    CrystalReportViewer1.Zoom(1)

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            ' Report 24 does not rebuild modFechas. It passes the shared field untrimmed, exactly
            ' as it stood on entry, together with Mro, Nol and Noc.
            Case 24
                Try
                    'SetDataSource
                    datTabla = modDataView.ToTable
                    cyrReporte24.SetDataSource(datTabla)

                    'Fecha - Hora del sistema
                    strNombreEmpresa = modNombreEmpresa

                    'Definir parametros
                    cyrReporte24.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte24.SetParameterValue("RangoFechas", modFechas)
                    ' Mro, Nol and Noc come from modMro, modNol and modNoc, unaltered.
                    cyrReporte24.SetParameterValue("Mro", modMro)
                    cyrReporte24.SetParameterValue("Nol", modNol)
                    cyrReporte24.SetParameterValue("Noc", modNoc)

                    'Exhibe Crystal Report
                    CrystalReportViewer1.ReportSource = cyrReporte24
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            ' Total sales by counter per PLU. It takes the widest parameter set here: seven
            ' besides the company name.
            Case 25
                'Reporte Total de Ventas por mostrador por plu
                Try
                    'SetDataSource
                    datTabla = modDataView.ToTable
                    cyrReporte25.SetDataSource(datTabla)

                    'Fecha - Hora del sistema
                    strNombreEmpresa = modNombreEmpresa
                    modFechas = "Ventas Del " & modFec1 & " al " & modFec2

                    'Definir parametros
                    cyrReporte25.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte25.SetParameterValue("RangoFechas", modFechas.Trim)
                    cyrReporte25.SetParameterValue("Mro", modMro)
                    cyrReporte25.SetParameterValue("Nol", modNol)
                    cyrReporte25.SetParameterValue("Noc", modNoc)
                    ' Plu is passed untrimmed. NolPlu and NocPlu sit alongside Nol and Noc as
                    ' separate values.
                    cyrReporte25.SetParameterValue("Plu", modPlu)
                    cyrReporte25.SetParameterValue("NolPlu", modNolPlu)
                    cyrReporte25.SetParameterValue("NocPlu", modNocPlu)

                    'Exhibe Crystal Report
                    CrystalReportViewer1.ReportSource = cyrReporte25
                    CrystalReportViewer1.Zoom(1)

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
                ' Trims the viewer buttons after the Try.
                ConfiguraReporte()

            ' Family 26 holds hourly sales, either overall (mTipRep 0) or for one location
            ' (mTipRep 1).
            Case 26

                Select Case mTipRep

                    Case 0
                        Dim cyrHora As New RalsaLor.cyrHora
                        Try
                            'SetDataSource
                            datTabla = modDataView.ToTable
                            cyrHora.SetDataSource(datTabla)

                            'Fecha - Hora del sistema
                            strNombreEmpresa = modNombreEmpresa
                            modFechas = "Ventas Del " & modFec1 & " al " & modFec2

                            'Definir parametros
                            cyrHora.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            ' Overall variant: just the trimmed range.
                            cyrHora.SetParameterValue("RangoFechas", modFechas.Trim)

                            'Exhibe Crystal Report
                            CrystalReportViewer1.ReportSource = cyrHora
                            CrystalReportViewer1.Zoom(1)

                        Catch ex As Exception
                            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try

                    Case 1
                        Dim cyrHora As New RalsaLor.cyrHoraLoc
                        Try
                            'SetDataSource
                            datTabla = modDataView.ToTable
                            cyrHora.SetDataSource(datTabla)

                            'Fecha - Hora del sistema
                            strNombreEmpresa = modNombreEmpresa
                            modFechas = "Ventas Del " & modFec1 & " al " & modFec2

                            'Definir parametros
                            cyrHora.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            ' Example: modFechas "Ventas Del d1 al d2" and mLoc "5" give "Ventas
                            ' Del d1 al d2  -  5", with two spaces on each side of the dash. mLoc
                            ' is appended without any check.
                            cyrHora.SetParameterValue("RangoFechas", modFechas.Trim & "  -  " & mLoc)

                            'Exhibe Crystal Report
                            CrystalReportViewer1.ReportSource = cyrHora
                            CrystalReportViewer1.Zoom(1)

                        Catch ex As Exception
                            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try

                End Select

            ' Other income report, with the company name and trimmed range.
            Case 27
                ' Otros Ingresos Segun Skyline
                Try
                    'SetDataSource
                    datTabla = modDataView.ToTable
                    cyrReporte27.SetDataSource(datTabla)

                    'Fecha - Hora del sistema
                    strNombreEmpresa = modNombreEmpresa
                    modFechas = "Ventas Del " & modFec1 & " al " & modFec2

                    'Definir parametros
                    cyrReporte27.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte27.SetParameterValue("RangoFechas", modFechas.Trim)

                    'Exhibe Crystal Report
                    CrystalReportViewer1.ReportSource = cyrReporte27
                    CrystalReportViewer1.Zoom(1)

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            ' Sales with error, with the same two parameters.
            Case 28
                ' Ventas Con Error
                Try
                    'SetDataSource
                    datTabla = modDataView.ToTable
                    cyrReporte28.SetDataSource(datTabla)

                    'Fecha - Hora del sistema
                    strNombreEmpresa = modNombreEmpresa
                    modFechas = "Ventas Del " & modFec1 & " al " & modFec2

                    'Definir parametros
                    cyrReporte28.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte28.SetParameterValue("RangoFechas", modFechas.Trim)

                    'Exhibe Crystal Report
                    CrystalReportViewer1.ReportSource = cyrReporte28
                    CrystalReportViewer1.Zoom(1)

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            ' General interfaces report, with the same two parameters.
            Case 29
                ' Reporte Interfaces General
                Try
                    'SetDataSource
                    datTabla = modDataView.ToTable
                    cyrReporte29.SetDataSource(datTabla)

                    'Fecha - Hora del sistema
                    strNombreEmpresa = modNombreEmpresa
                    modFechas = "Ventas Del " & modFec1 & " al " & modFec2

                    'Definir parametros
                    cyrReporte29.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte29.SetParameterValue("RangoFechas", modFechas.Trim)

                    'Exhibe Crystal Report
                    CrystalReportViewer1.ReportSource = cyrReporte29
                    CrystalReportViewer1.Zoom(1)

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            ' Applied promotions, with the same two parameters.
            Case 30
                ' Reporte Promociones Aplicadas
                Try
                    'SetDataSource
                    datTabla = modDataView.ToTable
                    cyrReporte30.SetDataSource(datTabla)

                    'Fecha - Hora del sistema
                    strNombreEmpresa = modNombreEmpresa
                    modFechas = "Ventas Del " & modFec1 & " al " & modFec2

                    'Definir parametros
                    cyrReporte30.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte30.SetParameterValue("RangoFechas", modFechas.Trim)

                    'Exhibe Crystal Report
                    CrystalReportViewer1.ReportSource = cyrReporte30
                    CrystalReportViewer1.Zoom(1)

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            ' Accumulated by payment method, with the same two parameters.
            Case 31
                ' Acumulado por forma de pago
                Try
                    'SetDataSource
                    datTabla = modDataView.ToTable
                    cyrReporte31.SetDataSource(datTabla)

                    'Fecha - Hora del sistema
                    strNombreEmpresa = modNombreEmpresa
                    modFechas = "Ventas Del " & modFec1 & " al " & modFec2

                    'Definir parametros
                    cyrReporte31.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte31.SetParameterValue("RangoFechas", modFechas.Trim)

                    'Exhibe Crystal Report
                    CrystalReportViewer1.ReportSource = cyrReporte31
                    CrystalReportViewer1.Zoom(1)

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            ' Partial report by PLU. The button trim follows the Try.
            Case 32
                ' Reporte parcial por plu
                Try
                    'SetDataSource
                    datTabla = modDataView.ToTable
                    cyrReporte32.SetDataSource(datTabla)

                    'Fecha - Hora del sistema
                    strNombreEmpresa = modNombreEmpresa
                    modFechas = "Ventas Del " & modFec1 & " al " & modFec2

                    'Definir parametros
                    cyrReporte32.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte32.SetParameterValue("RangoFechas", modFechas.Trim)

                    'Exhibe Crystal Report
                    CrystalReportViewer1.ReportSource = cyrReporte32
                    CrystalReportViewer1.Zoom(1)

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
                ConfiguraReporte()
            ' Sales by classification, with ConfiguraReporte afterwards.
            Case 33
                ' Reporte de ventas por clasif
                Try
                    'SetDataSource
                    datTabla = modDataView.ToTable
                    cyrReporte33.SetDataSource(datTabla)

                    'Fecha - Hora del sistema
                    strNombreEmpresa = modNombreEmpresa
                    modFechas = "Ventas Del " & modFec1 & " al " & modFec2

                    'Definir parametros
                    cyrReporte33.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte33.SetParameterValue("RangoFechas", modFechas.Trim)

                    'Exhibe Crystal Report
                    CrystalReportViewer1.ReportSource = cyrReporte33
                    CrystalReportViewer1.Zoom(1)

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
                ConfiguraReporte()
            ' Report 34 takes the company name and trimmed range.
            Case 34
                ' Ticket Box
                Try
                    'SetDataSource
                    datTabla = modDataView.ToTable
                    cyrReporte34.SetDataSource(datTabla)

                    'Fecha - Hora del sistema
                    strNombreEmpresa = modNombreEmpresa
                    modFechas = "Ventas Del " & modFec1 & " al " & modFec2

                    'Definir parametros
                    cyrReporte34.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte34.SetParameterValue("RangoFechas", modFechas.Trim)

                    'Exhibe Crystal Report
                    CrystalReportViewer1.ReportSource = cyrReporte34
                    CrystalReportViewer1.Zoom(1)

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            ' Sales per unit, followed by the button trim.
            Case 35
                ' Ventas Por Unidad
                Try
                    'SetDataSource
                    datTabla = modDataView.ToTable
                    cyrReporte35.SetDataSource(datTabla)

                    'Fecha - Hora del sistema
                    strNombreEmpresa = modNombreEmpresa
                    modFechas = "Ventas Del " & modFec1 & " al " & modFec2

                    'Definir parametros
                    cyrReporte35.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte35.SetParameterValue("RangoFechas", modFechas.Trim)

                    'Exhibe Crystal Report
                    CrystalReportViewer1.ReportSource = cyrReporte35
                    CrystalReportViewer1.Zoom(1)

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
                ConfiguraReporte()

            ' Comparative sales by PLU, followed by the button trim.
            Case 36
                ' Ventas Por Plu Comparativo
                Try
                    'SetDataSource
                    datTabla = modDataView.ToTable
                    cyrReporte36.SetDataSource(datTabla)

                    'Fecha - Hora del sistema
                    strNombreEmpresa = modNombreEmpresa
                    modFechas = "Ventas Del " & modFec1 & " al " & modFec2

                    'Definir parametros
                    cyrReporte36.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte36.SetParameterValue("RangoFechas", modFechas.Trim)

                    'Exhibe Crystal Report
                    CrystalReportViewer1.ReportSource = cyrReporte36
                    CrystalReportViewer1.Zoom(1)

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
                ConfiguraReporte()


            ' Consumption report, with the company name and trimmed range.
            Case 37
                ' Consumos
                Try
                    'SetDataSource
                    datTabla = modDataView.ToTable
                    cyrReporte37.SetDataSource(datTabla)

                    'Fecha - Hora del sistema
                    strNombreEmpresa = modNombreEmpresa
                    modFechas = "Ventas Del " & modFec1 & " al " & modFec2

                    'Definir parametros
                    cyrReporte37.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte37.SetParameterValue("RangoFechas", modFechas.Trim)

                    'Exhibe Crystal Report
                    CrystalReportViewer1.ReportSource = cyrReporte37
                    CrystalReportViewer1.Zoom(1)

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            ' Detailed sales and services, followed by the button trim.
            Case 38
                ' Detallado Ventas/Servicios
                Try
                    'SetDataSource
                    datTabla = modDataView.ToTable
                    cyrReporte38.SetDataSource(datTabla)

                    'Fecha - Hora del sistema
                    strNombreEmpresa = modNombreEmpresa
                    modFechas = "Ventas Del " & modFec1 & " al " & modFec2

                    'Definir parametros
                    cyrReporte38.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte38.SetParameterValue("RangoFechas", modFechas.Trim)

                    'Exhibe Crystal Report
                    CrystalReportViewer1.ReportSource = cyrReporte38
                    CrystalReportViewer1.Zoom(1)

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
                ConfiguraReporte()
            ' Percentage share report, followed by the button trim.
            Case 39
                ' Participacion porcentual
                Try
                    'SetDataSource
                    datTabla = modDataView.ToTable
                    cyrReporte39.SetDataSource(datTabla)

                    'Fecha - Hora del sistema
                    strNombreEmpresa = modNombreEmpresa
                    modFechas = "Ventas Del " & modFec1 & " al " & modFec2

                    'Definir parametros
                    cyrReporte39.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte39.SetParameterValue("RangoFechas", modFechas.Trim)

                    'Exhibe Crystal Report
                    CrystalReportViewer1.ReportSource = cyrReporte39
                    CrystalReportViewer1.Zoom(1)

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
                ConfiguraReporte()
            ' Family 40 holds PLU by date (0), PLU by date and location (1), and a SKU report that
            ' can export to PDF (2).
            Case 40
                Select Case mTipRep
                    Case 0
                        Try
                            'SetDataSource
                            Dim cyrFecPlu = New RalsaLor.cyrFecPlu
                            datTabla = modDataView.ToTable
                            cyrFecPlu.SetDataSource(datTabla)

                            'Fecha - Hora del sistema
                            strNombreEmpresa = modNombreEmpresa
                            ' modFechas is not rebuilt before the append. The location label
                            ' extends whatever the shared field holds, and only when mLoc is
                            ' non-empty. Example: "Ventas Del d1 al d2", mLoc "5" and mNomLoc
                            ' "Centro" give "Ventas Del d1 al d2   -   Loc: 5 Centro".
                            If Not mLoc = "" Then modFechas = modFechas & "   -   Loc: " & mLoc & " " & mNomLoc

                            'Definir parametros
                            cyrFecPlu.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            ' The extended text is passed untrimmed.
                            cyrFecPlu.SetParameterValue("RangoFechas", modFechas)

                            'Exhibe Crystal Report
                            CrystalReportViewer1.ReportSource = cyrFecPlu
                            CrystalReportViewer1.Zoom(1)

                        Catch ex As Exception
                            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try

                    Case 1
                        Try
                            'SetDataSource
                            Dim cyrFecPlu = New RalsaLor.cyrFecPluLoc
                            datTabla = modDataView.ToTable
                            cyrFecPlu.SetDataSource(datTabla)

                            'Fecha - Hora del sistema
                            strNombreEmpresa = modNombreEmpresa
                            modFechas = "Ventas Del " & modFec1 & " al " & modFec2
                            ' modFechas is rebuilt first here, so the location label is added once
                            ' to a fresh range text on each call.
                            If Not mLoc = "" Then modFechas = modFechas & "   -   Loc: " & mLoc & " " & mNomLoc

                            'Definir parametros
                            cyrFecPlu.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            cyrFecPlu.SetParameterValue("RangoFechas", modFechas)

                            'Exhibe Crystal Report
                            CrystalReportViewer1.ReportSource = cyrFecPlu
                            CrystalReportViewer1.Zoom(1)

                        Catch ex As Exception
                            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    ' SKU report. Its PDF path is recorded in mRep1, the same field the family 1
                    ' detail export uses.
                    Case 2
                        Try
                            'SetDataSource
                            Dim cySkus2 As New RalsaLor.cyrSkus2
                            datTabla = modDataView.ToTable
                            cySkus2.SetDataSource(datTabla)

                            'Fecha - Hora del sistema
                            strNombreEmpresa = modNombreEmpresa
                            modFechas = "Ventas Del " & modFec1 & " al " & modFec2

                            'Definir parametros
                            cySkus2.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            ' The rebuilt range is passed untrimmed.
                            cySkus2.SetParameterValue("RangoFechas", modFechas)

                            'Exhibe Crystal Report
                            CrystalReportViewer1.ReportSource = cySkus2
                            CrystalReportViewer1.Zoom(1)
                            Select Case mMet
                                Case 0  'Impresora
                                Case 1  'PDF
                                    ' Example: mPathPdf "C:\Rep\" and modNumLoc "07" give
                                    ' "C:\Rep\07 AnvVtaSku.pdf".
                                    strReporte = mPathPdf & modNumLoc & " AnvVtaSku.pdf"
                                    ' Sharing mRep1 means that after a run it reflects this SKU
                                    ' export or the detail export, whichever ran last.
                                    mRep1 = strReporte
                                    Try
                                        ' Eliminar si  ya existe
                                        Kill(strReporte)
                                    Catch exc As Exception
                                    End Try
                                    Try
                                        cySkus2.ExportToDisk(ExportFormatType.PortableDocFormat, strReporte)
                                    Catch exc As Exception
                                        mRep1 = ""
                                    End Try
                                    ' The form closes after the export attempt, whether or not it
                                    ' worked.
                                    Me.Close()
                                Case 3  'Excel
                            End Select
                        Catch ex As Exception
                            ' Unlike the other exporting branches, this Catch shows the dialog
                            ' even when mMet is 1.
                            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                End Select

            ' Report 41 rebuilds modFechas, passes it trimmed, then hides the viewer buttons.
            Case 41
                Try
                    'SetDataSource
                    datTabla = modDataView.ToTable
                    cyrReporte41.SetDataSource(datTabla)

                    'Fecha - Hora del sistema
                    strNombreEmpresa = modNombreEmpresa
                    modFechas = "Ventas Del " & modFec1 & " al " & modFec2

                    'Definir parametros
                    cyrReporte41.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte41.SetParameterValue("RangoFechas", modFechas.Trim)


                    'Exhibe Crystal Report
                    CrystalReportViewer1.ReportSource = cyrReporte41
                    CrystalReportViewer1.Zoom(1)

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
                ConfiguraReporte()
            ' Promissory note sales, with the company name and trimmed range, then
            ' ConfiguraReporte.
            Case 42
                ' Ventas Pagares
                Try
                    'SetDataSource
                    datTabla = modDataView.ToTable
                    cyrReporte42.SetDataSource(datTabla)

                    'Fecha - Hora del sistema
                    strNombreEmpresa = modNombreEmpresa
                    modFechas = "Ventas Del " & modFec1 & " al " & modFec2

                    'Definir parametros
                    cyrReporte42.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte42.SetParameterValue("RangoFechas", modFechas.Trim)

                    'Exhibe Crystal Report
                    CrystalReportViewer1.ReportSource = cyrReporte42
                    CrystalReportViewer1.Zoom(1)

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
                ConfiguraReporte()
            ' Reports 43 to 46 share one shape: modFechas as found on entry, trimmed, plus
            ' Categoria from modTit. The caller must have set both beforehand.
            Case 43
                ' Reporte Consumos por Tarjetas Efectivo 1
                Try
                    'SetDataSource
                    datTabla = modDataView.ToTable
                    cyrReporte43.SetDataSource(datTabla)

                    'Fecha - Hora del sistema
                    strNombreEmpresa = modNombreEmpresa

                    'Definir parametros
                    cyrReporte43.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    ' Both Trim calls need the fields to hold strings. A Nothing in modFechas or
                    ' modTit raises an exception, which the Catch reports.
                    cyrReporte43.SetParameterValue("RangoFechas", modFechas.Trim)
                    cyrReporte43.SetParameterValue("Categoria", modTit.Trim)

                    'Exhibe Crystal Report
                    CrystalReportViewer1.ReportSource = cyrReporte43
                    CrystalReportViewer1.Zoom(1)

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Same parameters as report 43, with a different report member.
            Case 44
                ' Reporte Consumos por Tarjetas Efectivo 2 tipos
                Try
                    'SetDataSource
                    datTabla = modDataView.ToTable
                    cyrReporte44.SetDataSource(datTabla)

                    'Fecha - Hora del sistema
                    strNombreEmpresa = modNombreEmpresa

                    'Definir parametros
                    cyrReporte44.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte44.SetParameterValue("RangoFechas", modFechas.Trim)
                    cyrReporte44.SetParameterValue("Categoria", modTit.Trim)

                    'Exhibe Crystal Report
                    CrystalReportViewer1.ReportSource = cyrReporte44
                    CrystalReportViewer1.Zoom(1)

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Same parameters as reports 43 and 44.
            Case 45
                ' Reporte Consumos por Tarjetas Efectivo 3 tipos
                Try
                    'SetDataSource
                    datTabla = modDataView.ToTable
                    cyrReporte45.SetDataSource(datTabla)

                    'Fecha - Hora del sistema
                    strNombreEmpresa = modNombreEmpresa

                    'Definir parametros
                    cyrReporte45.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte45.SetParameterValue("RangoFechas", modFechas.Trim)
                    cyrReporte45.SetParameterValue("Categoria", modTit.Trim)

                    'Exhibe Crystal Report
                    CrystalReportViewer1.ReportSource = cyrReporte45
                    CrystalReportViewer1.Zoom(1)

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Same parameters as reports 43 to 45.
            Case 46
                ' Reporte Consumos por Tarjetas Efectivo 4 tipos
                Try
                    'SetDataSource
                    datTabla = modDataView.ToTable
                    cyrReporte46.SetDataSource(datTabla)

                    'Fecha - Hora del sistema
                    strNombreEmpresa = modNombreEmpresa

                    'Definir parametros
                    cyrReporte46.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte46.SetParameterValue("RangoFechas", modFechas.Trim)
                    cyrReporte46.SetParameterValue("Categoria", modTit.Trim)

                    'Exhibe Crystal Report
                    CrystalReportViewer1.ReportSource = cyrReporte46
                    CrystalReportViewer1.Zoom(1)

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Family 47 holds three report classes that take Categoria. mTipRep 1 also passes nine
            ' column titles.
            Case 47
                Select Case mTipRep
                    Case 0
                        Try
                            'SetDataSource
                            Dim cyrFecPlu3 = New RalsaLor.cyrFecPlu3
                            datTabla = modDataView.ToTable
                            cyrFecPlu3.SetDataSource(datTabla)

                            'Fecha - Hora del sistema
                            strNombreEmpresa = modNombreEmpresa

                            'Definir parametros
                            cyrFecPlu3.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            ' The range comes from modFechas as found, trimmed. It is not rebuilt
                            ' here.
                            cyrFecPlu3.SetParameterValue("RangoFechas", modFechas.Trim)
                            cyrFecPlu3.SetParameterValue("Categoria", modTit.Trim)

                            'Exhibe Crystal Report
                            CrystalReportViewer1.ReportSource = cyrFecPlu3
                            CrystalReportViewer1.Zoom(1)

                        Catch ex As Exception
                            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try

                    Case 1
                        Try
                            'SetDataSource
                            Dim cyrFecPlu3 = New RalsaLor.cyrFecPlu3t
                            datTabla = modDataView.ToTable
                            cyrFecPlu3.SetDataSource(datTabla)

                            'Fecha - Hora del sistema
                            strNombreEmpresa = modNombreEmpresa

                            'Definir parametros
                            cyrFecPlu3.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            cyrFecPlu3.SetParameterValue("RangoFechas", modFechas.Trim)
                            cyrFecPlu3.SetParameterValue("Categoria", modTit.Trim)

                            ' mTitTip is read at indexes 1 to 9 and mapped in order to TitTip01 to
                            ' TitTip09. Index 0 is not read.
                            cyrFecPlu3.SetParameterValue("TitTip01", mTitTip(1))
                            cyrFecPlu3.SetParameterValue("TitTip02", mTitTip(2))
                            cyrFecPlu3.SetParameterValue("TitTip03", mTitTip(3))
                            cyrFecPlu3.SetParameterValue("TitTip04", mTitTip(4))
                            cyrFecPlu3.SetParameterValue("TitTip05", mTitTip(5))
                            cyrFecPlu3.SetParameterValue("TitTip06", mTitTip(6))
                            cyrFecPlu3.SetParameterValue("TitTip07", mTitTip(7))
                            cyrFecPlu3.SetParameterValue("TitTip08", mTitTip(8))
                            cyrFecPlu3.SetParameterValue("TitTip09", mTitTip(9))

                            'Exhibe Crystal Report
                            CrystalReportViewer1.ReportSource = cyrFecPlu3
                            CrystalReportViewer1.Zoom(1)

                        Catch ex As Exception
                            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try

                    ' Same three parameters as mTipRep 0, without the column titles.
                    Case 2
                        Try
                            'SetDataSource
                            Dim cyrFecPlu3 = New RalsaLor.cyrFecPlu3p
                            datTabla = modDataView.ToTable
                            cyrFecPlu3.SetDataSource(datTabla)

                            'Fecha - Hora del sistema
                            strNombreEmpresa = modNombreEmpresa

                            'Definir parametros
                            cyrFecPlu3.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            cyrFecPlu3.SetParameterValue("RangoFechas", modFechas.Trim)
                            cyrFecPlu3.SetParameterValue("Categoria", modTit.Trim)

                            'Exhibe Crystal Report
                            CrystalReportViewer1.ReportSource = cyrFecPlu3
                            CrystalReportViewer1.Zoom(1)

                        Catch ex As Exception
                            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try

                End Select

            ' Report 48: modFechas as found, trimmed, plus Categoria.
            Case 48
                Try
                    'SetDataSource
                    datTabla = modDataView.ToTable
                    cyrReporte48.SetDataSource(datTabla)

                    'Fecha - Hora del sistema
                    strNombreEmpresa = modNombreEmpresa

                    'Definir parametros
                    cyrReporte48.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte48.SetParameterValue("RangoFechas", modFechas.Trim)
                    cyrReporte48.SetParameterValue("Categoria", modTit.Trim)

                    'Exhibe Crystal Report
                    CrystalReportViewer1.ReportSource = cyrReporte48
                    CrystalReportViewer1.Zoom(1)

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            Case 49
                Try
                    'SetDataSource
                    datTabla = modDataView.ToTable
                    cyrReporte49.SetDataSource(datTabla)

                    'Fecha - Hora del sistema
                    strNombreEmpresa = modNombreEmpresa
                    ' As in family 40, mTipRep 0, the location label is appended to modFechas in
                    ' place, without rebuilding it, when mLoc is non-empty. The result goes out
                    ' untrimmed.
                    If Not mLoc = "" Then modFechas = modFechas & "   -   Loc: " & mLoc & " " & mNomLoc

                    'Definir parametros
                    cyrReporte49.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte49.SetParameterValue("RangoFechas", modFechas)
                    cyrReporte49.SetParameterValue("Categoria", modTit.Trim)

                    'Exhibe Crystal Report
                    CrystalReportViewer1.ReportSource = cyrReporte49
                    CrystalReportViewer1.Zoom(1)

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            ' Reports 50 to 53 repeat the report 48 shape with different members.
            Case 50
                Try
                    'SetDataSource
                    datTabla = modDataView.ToTable
                    cyrReporte50.SetDataSource(datTabla)

                    'Fecha - Hora del sistema
                    strNombreEmpresa = modNombreEmpresa

                    'Definir parametros
                    cyrReporte50.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte50.SetParameterValue("RangoFechas", modFechas.Trim)
                    cyrReporte50.SetParameterValue("Categoria", modTit.Trim)

                    'Exhibe Crystal Report
                    CrystalReportViewer1.ReportSource = cyrReporte50
                    CrystalReportViewer1.Zoom(1)

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Range from modFechas as found, plus Categoria.
            Case 51
                Try
                    'SetDataSource
                    datTabla = modDataView.ToTable
                    cyrReporte51.SetDataSource(datTabla)

                    'Fecha - Hora del sistema
                    strNombreEmpresa = modNombreEmpresa

                    'Definir parametros
                    cyrReporte51.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte51.SetParameterValue("RangoFechas", modFechas.Trim)
                    cyrReporte51.SetParameterValue("Categoria", modTit.Trim)

                    'Exhibe Crystal Report
                    CrystalReportViewer1.ReportSource = cyrReporte51
                    CrystalReportViewer1.Zoom(1)

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Same two parameters as report 51.
            Case 52
                Try
                    'SetDataSource
                    datTabla = modDataView.ToTable
                    cyrReporte52.SetDataSource(datTabla)

                    'Fecha - Hora del sistema
                    strNombreEmpresa = modNombreEmpresa

                    'Definir parametros
                    cyrReporte52.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte52.SetParameterValue("RangoFechas", modFechas.Trim)
                    cyrReporte52.SetParameterValue("Categoria", modTit.Trim)

                    'Exhibe Crystal Report
                    CrystalReportViewer1.ReportSource = cyrReporte52
                    CrystalReportViewer1.Zoom(1)

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Same two parameters as reports 50 to 52.
            Case 53
                Try
                    'SetDataSource
                    datTabla = modDataView.ToTable
                    cyrReporte53.SetDataSource(datTabla)

                    'Fecha - Hora del sistema
                    strNombreEmpresa = modNombreEmpresa

                    'Definir parametros
                    cyrReporte53.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte53.SetParameterValue("RangoFechas", modFechas.Trim)
                    cyrReporte53.SetParameterValue("Categoria", modTit.Trim)

                    'Exhibe Crystal Report
                    CrystalReportViewer1.ReportSource = cyrReporte53
                    CrystalReportViewer1.Zoom(1)

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Family 54 holds three report classes. mTipRep 1 and 2 append mMsg to the range text.
            Case 54
                Select Case mTipRep
                    Case 0
                        Dim cyrFecMroLoc = New RalsaLor.cyrFecMro
                        Try
                            'SetDataSource
                            datTabla = modDataView.ToTable
                            cyrFecMroLoc.SetDataSource(datTabla)

                            'Fecha - Hora del sistema
                            strNombreEmpresa = modNombreEmpresa
                            ' The plain range text, with no mMsg suffix for this variant.
                            modFechas = "Ventas Del " & modFec1 & " al " & modFec2

                            'Definir parametros
                            cyrFecMroLoc.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            cyrFecMroLoc.SetParameterValue("RangoFechas", modFechas.Trim)

                            'Exhibe Crystal Report
                            CrystalReportViewer1.ReportSource = cyrFecMroLoc
                            CrystalReportViewer1.Zoom(1)

                        Catch ex As Exception
                            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    Case 1
                        Dim cyrFecMroPos = New RalsaLor.cyrVtaMroPos
                        Try
                            'SetDataSource
                            datTabla = modDataView.ToTable
                            cyrFecMroPos.SetDataSource(datTabla)

                            'Fecha - Hora del sistema
                            strNombreEmpresa = modNombreEmpresa
                            ' Example: mMsg "X" gives "Ventas Del d1 al d2 X". The joining space
                            ' is always added, and Trim on the parameter removes it when mMsg adds
                            ' nothing.
                            modFechas = "Ventas Del " & modFec1 & " al " & modFec2 & " " & mMsg

                            'Definir parametros
                            cyrFecMroPos.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            cyrFecMroPos.SetParameterValue("RangoFechas", modFechas.Trim)

                            'Exhibe Crystal Report
                            CrystalReportViewer1.ReportSource = cyrFecMroPos
                            CrystalReportViewer1.Zoom(1)

                        Catch ex As Exception
                            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    Case 2
                        Dim cyrFecMroLoc = New RalsaLor.cyrVtaMroLoc
                        Try
                            'SetDataSource
                            datTabla = modDataView.ToTable
                            cyrFecMroLoc.SetDataSource(datTabla)

                            'Fecha - Hora del sistema
                            strNombreEmpresa = modNombreEmpresa
                            ' The same range-plus-mMsg text as mTipRep 1.
                            modFechas = "Ventas Del " & modFec1 & " al " & modFec2 & " " & mMsg

                            'Definir parametros
                            cyrFecMroLoc.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            cyrFecMroLoc.SetParameterValue("RangoFechas", modFechas.Trim)

                            'Exhibe Crystal Report
                            CrystalReportViewer1.ReportSource = cyrFecMroLoc
                            CrystalReportViewer1.Zoom(1)

                        Catch ex As Exception
                            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                End Select

            ' Table reservations, with the company name and trimmed range, then the button trim.
            Case 55
                ' Reserva de Mesas
                Try
                    'SetDataSource
                    datTabla = modDataView.ToTable
                    cyrReporte55.SetDataSource(datTabla)

                    'Fecha - Hora del sistema
                    strNombreEmpresa = modNombreEmpresa
                    modFechas = "Ventas Del " & modFec1 & " al " & modFec2

                    'Definir parametros
                    cyrReporte55.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte55.SetParameterValue("RangoFechas", modFechas.Trim)

                    'Exhibe Crystal Report
                    CrystalReportViewer1.ReportSource = cyrReporte55
                    CrystalReportViewer1.Zoom(1)

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
                ConfiguraReporte()

            ' Staff sales, with the same parameters, then ConfiguraReporte.
            Case 56
                ' Ventas Staff
                Try
                    'SetDataSource
                    datTabla = modDataView.ToTable
                    cyrReporte56.SetDataSource(datTabla)

                    'Fecha - Hora del sistema
                    strNombreEmpresa = modNombreEmpresa
                    modFechas = "Ventas Del " & modFec1 & " al " & modFec2

                    'Definir parametros
                    cyrReporte56.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte56.SetParameterValue("RangoFechas", modFechas.Trim)

                    'Exhibe Crystal Report
                    CrystalReportViewer1.ReportSource = cyrReporte56
                    CrystalReportViewer1.Zoom(1)

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
                ConfiguraReporte()
            ' Family 57 holds sales by date and hour, overall (0) or for a location (1).
            Case 57
                Select Case mTipRep
                    Case 0

                        Try
                            'SetDataSource
                            Dim cyrFecHor = New RalsaLor.cyrFecHor
                            datTabla = modDataView.ToTable
                            cyrFecHor.SetDataSource(datTabla)

                            'Fecha - Hora del sistema
                            strNombreEmpresa = modNombreEmpresa
                            modFechas = "Ventas Del " & modFec1 & " al " & modFec2

                            'Definir parametros
                            cyrFecHor.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            ' The overall variant passes just the trimmed range.
                            cyrFecHor.SetParameterValue("RangoFechas", modFechas.Trim)

                            'Exhibe Crystal Report
                            CrystalReportViewer1.ReportSource = cyrFecHor
                            CrystalReportViewer1.Zoom(1)

                        Catch ex As Exception
                            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    Case 1
                        Try
                            'SetDataSource
                            Dim cyrFecHorLoc = New RalsaLor.cyrFecHorLoc
                            datTabla = modDataView.ToTable
                            cyrFecHorLoc.SetDataSource(datTabla)

                            'Fecha - Hora del sistema
                            strNombreEmpresa = modNombreEmpresa
                            modFechas = "Ventas Del " & modFec1 & " al " & modFec2

                            'Definir parametros
                            cyrFecHorLoc.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            ' Built the same way as the hourly per-location report: trimmed range,
                            ' "  -  ", then mLoc appended unchecked.
                            cyrFecHorLoc.SetParameterValue("RangoFechas", modFechas.Trim & "  -  " & mLoc)

                            'Exhibe Crystal Report
                            CrystalReportViewer1.ReportSource = cyrFecHorLoc
                            CrystalReportViewer1.Zoom(1)

                        Catch ex As Exception
                            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                End Select

            ' Report 58: company name and trimmed range, followed by the button trim.
            Case 58

                Try
                    'SetDataSource
                    datTabla = modDataView.ToTable
                    cyrReporte58.SetDataSource(datTabla)

                    'Fecha - Hora del sistema
                    strNombreEmpresa = modNombreEmpresa
                    modFechas = "Ventas Del " & modFec1 & " al " & modFec2

                    'Definir parametros
                    cyrReporte58.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte58.SetParameterValue("RangoFechas", modFechas.Trim)

                    'Exhibe Crystal Report
                    CrystalReportViewer1.ReportSource = cyrReporte58
                    CrystalReportViewer1.Zoom(1)

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
                ConfiguraReporte()
            ' Report 59 has the same shape as report 58.
            Case 59

                Try
                    'SetDataSource
                    datTabla = modDataView.ToTable
                    cyrReporte59.SetDataSource(datTabla)

                    'Fecha - Hora del sistema
                    strNombreEmpresa = modNombreEmpresa
                    modFechas = "Ventas Del " & modFec1 & " al " & modFec2

                    'Definir parametros
                    cyrReporte59.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte59.SetParameterValue("RangoFechas", modFechas.Trim)

                    'Exhibe Crystal Report
                    CrystalReportViewer1.ReportSource = cyrReporte59
                    CrystalReportViewer1.Zoom(1)

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
                ConfiguraReporte()
            ' Report 60 takes the same parameters but does not call ConfiguraReporte.
            Case 60

                Try
                    'SetDataSource
                    datTabla = modDataView.ToTable
                    cyrReporte60.SetDataSource(datTabla)

                    'Fecha - Hora del sistema
                    strNombreEmpresa = modNombreEmpresa
                    modFechas = "Ventas Del " & modFec1 & " al " & modFec2

                    'Definir parametros
                    cyrReporte60.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte60.SetParameterValue("RangoFechas", modFechas.Trim)

                    'Exhibe Crystal Report
                    CrystalReportViewer1.ReportSource = cyrReporte60
                    CrystalReportViewer1.Zoom(1)

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Report 61: company name and trimmed range, then the button trim.
            Case 61

                Try
                    'SetDataSource
                    datTabla = modDataView.ToTable
                    cyrReporte61.SetDataSource(datTabla)

                    'Fecha - Hora del sistema
                    strNombreEmpresa = modNombreEmpresa
                    modFechas = "Ventas Del " & modFec1 & " al " & modFec2

                    'Definir parametros
                    cyrReporte61.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte61.SetParameterValue("RangoFechas", modFechas.Trim)

                    'Exhibe Crystal Report
                    CrystalReportViewer1.ReportSource = cyrReporte61
                    CrystalReportViewer1.Zoom(1)

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
                ConfiguraReporte()
            ' Report 62 has the same shape as report 61.
            Case 62

                Try
                    'SetDataSource
                    datTabla = modDataView.ToTable
                    cyrReporte62.SetDataSource(datTabla)

                    'Fecha - Hora del sistema
                    strNombreEmpresa = modNombreEmpresa
                    modFechas = "Ventas Del " & modFec1 & " al " & modFec2

                    'Definir parametros
                    cyrReporte62.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte62.SetParameterValue("RangoFechas", modFechas.Trim)

                    'Exhibe Crystal Report
                    CrystalReportViewer1.ReportSource = cyrReporte62
                    CrystalReportViewer1.Zoom(1)

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
                ConfiguraReporte()
            Case 63
                ' Family 63 branches on modTipRep, not on mTipRep as the other families do. Both
                ' variants add Venta from modVenta.
                Select Case modTipRep
                    Case 0
                        ' Venta Consolidada Por Tipo Venta FecHor
                        Dim cyrFecTip = New RalsaLor.cyrFecTip
                        Try
                            'SetDataSource
                            datTabla = modDataView.ToTable
                            cyrFecTip.SetDataSource(datTabla)

                            'Fecha - Hora del sistema
                            strNombreEmpresa = modNombreEmpresa
                            modFechas = "Ventas Del " & modFec1 & " al " & modFec2

                            'Definir parametros
                            cyrFecTip.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            cyrFecTip.SetParameterValue("RangoFechas", modFechas.Trim)
                            ' modVenta goes through as stored.
                            cyrFecTip.SetParameterValue("Venta", modVenta)

                            'Exhibe Crystal Report
                            CrystalReportViewer1.ReportSource = cyrFecTip
                            CrystalReportViewer1.Zoom(1)

                        Catch ex As Exception
                            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try

                    ' The second sales-type variant takes the same three parameters, with a
                    ' different report class.
                    Case 1
                        ' Venta Consolidada Por Tipo Venta Rec_Fecha, Rec_Hora
                        Dim cyrFecTip2 = New RalsaLor.cyrFecTip2
                        Try
                            'SetDataSource
                            datTabla = modDataView.ToTable
                            cyrFecTip2.SetDataSource(datTabla)

                            'Fecha - Hora del sistema
                            strNombreEmpresa = modNombreEmpresa
                            modFechas = "Ventas Del " & modFec1 & " al " & modFec2

                            'Definir parametros
                            cyrFecTip2.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            cyrFecTip2.SetParameterValue("RangoFechas", modFechas.Trim)
                            cyrFecTip2.SetParameterValue("Venta", modVenta)

                            'Exhibe Crystal Report
                            CrystalReportViewer1.ReportSource = cyrFecTip2
                            CrystalReportViewer1.Zoom(1)

                        Catch ex As Exception
                            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                End Select

            ' Report 64: company name and trimmed range, then ConfiguraReporte.
            Case 64
                Try
                    'SetDataSource
                    datTabla = modDataView.ToTable
                    cyrReporte64.SetDataSource(datTabla)

                    'Fecha - Hora del sistema
                    strNombreEmpresa = modNombreEmpresa
                    modFechas = "Ventas Del " & modFec1 & " al " & modFec2

                    'Definir parametros
                    cyrReporte64.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte64.SetParameterValue("RangoFechas", modFechas.Trim)

                    'Exhibe Crystal Report
                    CrystalReportViewer1.ReportSource = cyrReporte64
                    CrystalReportViewer1.Zoom(1)

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
                ConfiguraReporte()
            Case 65
                Try
                    ' The chart object is created inside the Try here, so a construction failure
                    ' is reported.
                    Dim cyrGraFecTip2 As New RalsaLor.cyrGrafFecTip2
                    'SetDataSource
                    datTabla = modDataView.ToTable
                    cyrGraFecTip2.SetDataSource(datTabla)

                    'Fecha - Hora del sistema
                    strNombreEmpresa = modNombreEmpresa
                    modFechas = "Ventas Del " & modFec1 & " al " & modFec2

                    'Definir parametros
                    cyrGraFecTip2.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrGraFecTip2.SetParameterValue("RangoFechas", modFechas.Trim)

                    'Exhibe Crystal Report
                    CrystalReportViewer1.ReportSource = cyrGraFecTip2
                    CrystalReportViewer1.Zoom(1)

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
                ' Trims the buttons after the chart.
                ConfiguraReporte()
            ' Cancellations report. It has no date range and passes Titulo from modTitRep and
            ' Filtro from modFiltros. Its PDF export is recorded in mRep5, and any exception is
            ' caught with no message, whatever mMet is.
            Case 66
                ' Anulaciones
                Try
                    'SetDataSource
                    datTabla = modDataView.ToTable
                    cyrReporte66.SetDataSource(datTabla)

                    'Fecha - Hora del sistema
                    strNombreEmpresa = modNombreEmpresa

                    'Definir parametros
                    cyrReporte66.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte66.SetParameterValue("Titulo", modTitRep) 'Definir parametro P/Titulo
                    cyrReporte66.SetParameterValue("Filtro", modFiltros) 'Definir parametro P/Filtro


                    ' Exhibe Crystal Report
                    CrystalReportViewer1.ReportSource = cyrReporte66
                    CrystalReportViewer1.Zoom(1)

                    ' Exportar reporte
                    Select Case mMet
                        Case 0  'Impresora
                        Case 1  'PDF
                            ' Example: mPathPdf "C:\Rep\" and modNumLoc "07" give "C:\Rep\07
                            ' AnvVtaAnu.pdf".
                            strReporte = mPathPdf & modNumLoc & " AnvVtaAnu.pdf"
                            ' mRep5 is written only by this report.
                            mRep5 = strReporte
                            Try
                                ' Eliminar si  ya existe
                                Kill(strReporte)
                            Catch exc As Exception
                            End Try
                            Try
                                cyrReporte66.ExportToDisk(ExportFormatType.PortableDocFormat, strReporte)
                            Catch exc As Exception
                                mRep5 = ""
                            End Try
                            ' The form closes right after the export attempt.
                            Me.Close()
                        Case 3  'Excel
                    End Select
                Catch ex As Exception
                End Try


            ' Report 67 passes thirteen totals, T01 to T13, from modDecTot(1) to modDecTot(13),
            ' plus Titulo. Index 0 of modDecTot is not read.
            Case 67
                ' Otros Ingresos Otros
                Try
                    'SetDataSource
                    datTabla = modDataView.ToTable
                    cyrReporte67.SetDataSource(datTabla)

                    'Fecha - Hora del sistema
                    strNombreEmpresa = modNombreEmpresa

                    'Definir parametros
                    cyrReporte67.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    ' Titulo takes modTitRep, and no date range is passed to this report.
                    cyrReporte67.SetParameterValue("Titulo", modTitRep)
                    cyrReporte67.SetParameterValue("T01", modDecTot(1))
                    cyrReporte67.SetParameterValue("T02", modDecTot(2))
                    cyrReporte67.SetParameterValue("T03", modDecTot(3))
                    cyrReporte67.SetParameterValue("T04", modDecTot(4))
                    cyrReporte67.SetParameterValue("T05", modDecTot(5))
                    cyrReporte67.SetParameterValue("T06", modDecTot(6))
                    cyrReporte67.SetParameterValue("T07", modDecTot(7))
                    cyrReporte67.SetParameterValue("T08", modDecTot(8))
                    cyrReporte67.SetParameterValue("T09", modDecTot(9))
                    cyrReporte67.SetParameterValue("T10", modDecTot(10))
                    cyrReporte67.SetParameterValue("T11", modDecTot(11))
                    cyrReporte67.SetParameterValue("T12", modDecTot(12))
                    cyrReporte67.SetParameterValue("T13", modDecTot(13))

                    'Exhibe Crystal Report
                    CrystalReportViewer1.ReportSource = cyrReporte67
                    CrystalReportViewer1.Zoom(1)

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Tips: mZro picks cyrReporte68 (0) or cyrReporte69 (1). No modRep value 69 exists, so
            ' cyrReporte69 is reached only through this branch.
            Case 68
                ' Propinas
                Select Case mZro
                    Case 0
                        Try
                            'SetDataSource
                            datTabla = modDataView.ToTable
                            cyrReporte68.SetDataSource(datTabla)

                            'Fecha - Hora del sistema
                            strNombreEmpresa = modNombreEmpresa

                            'Definir parametros
                            cyrReporte68.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            ' Both tip variants take the company name and Titulo only.
                            cyrReporte68.SetParameterValue("Titulo", modTitRep)

                            'Exhibe Crystal Report
                            CrystalReportViewer1.ReportSource = cyrReporte68
                            CrystalReportViewer1.Zoom(1)

                        Catch ex As Exception
                            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try

                    Case 1
                        Try
                            'SetDataSource
                            datTabla = modDataView.ToTable
                            cyrReporte69.SetDataSource(datTabla)

                            'Fecha - Hora del sistema
                            strNombreEmpresa = modNombreEmpresa

                            'Definir parametros
                            cyrReporte69.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            ' Same two parameters as the mZro 0 variant, with the other report
                            ' member.
                            cyrReporte69.SetParameterValue("Titulo", modTitRep)

                            'Exhibe Crystal Report
                            CrystalReportViewer1.ReportSource = cyrReporte69
                            CrystalReportViewer1.Zoom(1)

                        Catch ex As Exception
                            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try

                End Select
            ' Cancelled by cashier: company name and Titulo only.
            Case 70
                ' Canceladas por Cajero
                Try
                    'SetDataSource
                    datTabla = modDataView.ToTable
                    cyrReporte70.SetDataSource(datTabla)

                    'Definir parametros
                    cyrReporte70.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte70.SetParameterValue("Titulo", modTitRep)

                    'Exhibe Crystal Report
                    CrystalReportViewer1.ReportSource = cyrReporte70
                    CrystalReportViewer1.Zoom(1)

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Table status takes two titles, from modTitRep and modTitRep2, then the button trim.
            Case 71
                'Status de Mesas (Plano de Restaurante)
                Try
                    'SetDataSource
                    datTabla = modDataView.ToTable
                    cyrReporte71.SetDataSource(datTabla)

                    'Fecha - Hora del sistema
                    strNombreEmpresa = modNombreEmpresa

                    'Definir parametros
                    cyrReporte71.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte71.SetParameterValue("Titulo", modTitRep)
                    cyrReporte71.SetParameterValue("Titulo2", modTitRep2)

                    'Exhibe Crystal Report
                    CrystalReportViewer1.ReportSource = cyrReporte71
                    CrystalReportViewer1.Zoom(1)

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
                ConfiguraReporte()
            ' Table creation and deletion take the same two titles as table status.
            Case 72
                'Creación/Eliminación de Mesas (Mapeo de Restaurante)
                Try
                    'SetDataSource
                    datTabla = modDataView.ToTable
                    cyrReporte72.SetDataSource(datTabla)

                    'Fecha - Hora del sistema
                    strNombreEmpresa = modNombreEmpresa

                    'Definir parametros
                    cyrReporte72.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte72.SetParameterValue("Titulo", modTitRep)
                    cyrReporte72.SetParameterValue("Titulo2", modTitRep2)

                    'Exhibe Crystal Report
                    CrystalReportViewer1.ReportSource = cyrReporte72
                    CrystalReportViewer1.Zoom(1)

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
                ConfiguraReporte()
            ' Report 73 takes one title, which it receives from modTitRep2.
            Case 73
                'Creación/Eliminación de Meseras ()
                Try
                    'SetDataSource
                    datTabla = modDataView.ToTable
                    cyrReporte73.SetDataSource(datTabla)

                    'Definir parametros
                    cyrReporte73.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte73.SetParameterValue("Titulo", modTitRep2)

                    'Exhibe Crystal Report
                    CrystalReportViewer1.ReportSource = cyrReporte73
                    CrystalReportViewer1.Zoom(1)

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Report 74 takes the two titles modTitRep and modTitRep2, then the button trim.
            Case 74
                ' Desempeño de Meseras
                Try
                    'SetDataSource
                    datTabla = modDataView.ToTable
                    cyrReporte74.SetDataSource(datTabla)

                    'Fecha - Hora del sistema
                    strNombreEmpresa = modNombreEmpresa

                    'Definir parametros
                    cyrReporte74.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte74.SetParameterValue("Titulo", modTitRep)
                    cyrReporte74.SetParameterValue("Titulo2", modTitRep2)

                    'Exhibe Crystal Report
                    CrystalReportViewer1.ReportSource = cyrReporte74
                    CrystalReportViewer1.Zoom(1)

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
                ConfiguraReporte()
            ' Report 75 has the same two-title shape as report 74.
            Case 75
                Try
                    'SetDataSource
                    datTabla = modDataView.ToTable
                    cyrReporte75.SetDataSource(datTabla)

                    'Fecha - Hora del sistema
                    strNombreEmpresa = modNombreEmpresa

                    'Definir parametros
                    cyrReporte75.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte75.SetParameterValue("Titulo", modTitRep)
                    cyrReporte75.SetParameterValue("Titulo2", modTitRep2)

                    'Exhibe Crystal Report
                    CrystalReportViewer1.ReportSource = cyrReporte75
                    CrystalReportViewer1.Zoom(1)

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
                ConfiguraReporte()
            ' Family 76: mTipRep 0 shows the annual PLU report with three titles. mTipRep 1
            ' creates its own cyrReporte41 instance and gives it modFechas as found.
            Case 76
                Select Case mTipRep
                    Case 0
                        Try
                            Dim cyrAnualPlu As New RalsaLor.cyrAnualPlu
                            'SetDataSource
                            datTabla = modDataView.ToTable
                            cyrAnualPlu.SetDataSource(datTabla)

                            'Definir parametros
                            cyrAnualPlu.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            cyrAnualPlu.SetParameterValue("Titulo", modTitRep)
                            cyrAnualPlu.SetParameterValue("Titulo2", modTitRep2)
                            ' The third title comes from modTitRep3, shared with reports 77 and
                            ' 78.
                            cyrAnualPlu.SetParameterValue("Titulo3", modTitRep3)

                            'Exhibe Crystal Report
                            CrystalReportViewer1.ReportSource = cyrAnualPlu
                            CrystalReportViewer1.Zoom(1)

                        Catch ex As Exception
                            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    Case 1
                        Try
                            'SetDataSource
                            Dim cyrAnual41 As New RalsaLor.cyrReporte41
                            datTabla = modDataView.ToTable
                            cyrAnual41.SetDataSource(datTabla)

                            'Definir parametros
                            cyrAnual41.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            ' modFechas is passed untrimmed and not rebuilt, so it carries the
                            ' caller's text.
                            cyrAnual41.SetParameterValue("RangoFechas", modFechas)

                            'Exhibe Crystal Report
                            CrystalReportViewer1.ReportSource = cyrAnual41
                            CrystalReportViewer1.Zoom(1)

                        Catch ex As Exception
                            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                End Select

            ' Annual percentage share: three titles, then the button trim.
            Case 77
                'Participacion porcentual anual
                Try
                    'SetDataSource
                    datTabla = modDataView.ToTable
                    cyrReporte77.SetDataSource(datTabla)

                    'Definir parametros
                    cyrReporte77.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte77.SetParameterValue("Titulo", modTitRep)
                    cyrReporte77.SetParameterValue("Titulo2", modTitRep2)
                    cyrReporte77.SetParameterValue("Titulo3", modTitRep3)

                    'Exhibe Crystal Report
                    CrystalReportViewer1.ReportSource = cyrReporte77
                    CrystalReportViewer1.Zoom(1)

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
                ConfiguraReporte()
            ' Detailed annual percentage share, with the same three titles.
            Case 78
                'Participacion porcentual anual detallado
                Try
                    'SetDataSource
                    datTabla = modDataView.ToTable
                    cyrReporte78.SetDataSource(datTabla)

                    'Definir parametros
                    cyrReporte78.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte78.SetParameterValue("Titulo", modTitRep)
                    cyrReporte78.SetParameterValue("Titulo2", modTitRep2)
                    cyrReporte78.SetParameterValue("Titulo3", modTitRep3)

                    'Exhibe Crystal Report
                    CrystalReportViewer1.ReportSource = cyrReporte78
                    CrystalReportViewer1.Zoom(1)

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
                ConfiguraReporte()


            ' Consumption by date, summarised. It still overwrites the shared modFechas, but the
            ' report receives only the company name.
            Case 79
                'Consumo Por Fecha(Resumido)
                Try
                    'SetDataSource
                    datTabla = modDataView.ToTable
                    cyrReporte79.SetDataSource(datTabla)

                    'Fecha - Hora del sistema
                    strNombreEmpresa = modNombreEmpresa
                    modFechas = "Ventas Del " & modFec1 & " al " & modFec2

                    'Definir parametros
                    cyrReporte79.SetParameterValue("NombreEmpresa", modNombreEmpresa)

                    'Exhibe Crystal Report
                    CrystalReportViewer1.ReportSource = cyrReporte79
                    CrystalReportViewer1.Zoom(1)

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Detailed consumption by date, handled like the summarised one.
            Case 80
                'Consumo Por Fecha(Detallado)
                Try
                    'SetDataSource
                    datTabla = modDataView.ToTable
                    cyrReporte80.SetDataSource(datTabla)

                    'Fecha - Hora del sistema
                    strNombreEmpresa = modNombreEmpresa
                    modFechas = "Ventas Del " & modFec1 & " al " & modFec2

                    'Definir parametros
                    cyrReporte80.SetParameterValue("NombreEmpresa", modNombreEmpresa)

                    'Exhibe Crystal Report
                    CrystalReportViewer1.ReportSource = cyrReporte80
                    CrystalReportViewer1.Zoom(1)

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Reports 81 to 84 take only the company name.
            Case 81
                'Conciliacion Bancaria
                Try
                    'SetDataSource
                    datTabla = modDataView.ToTable
                    ' The report binds the copy of modDataView taken just above.
                    cyrReporte81.SetDataSource(datTabla)

                    'Definir parametros
                    cyrReporte81.SetParameterValue("NombreEmpresa", modNombreEmpresa)

                    'Exhibe Crystal Report
                    CrystalReportViewer1.ReportSource = cyrReporte81
                    CrystalReportViewer1.Zoom(1)

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 82
                'Polizas Cheque
                Try
                    'SetDataSource
                    datTabla = modDataView.ToTable
                    ' Cheque policies, with the company name only.
                    cyrReporte82.SetDataSource(datTabla)

                    'Definir parametros
                    cyrReporte82.SetParameterValue("NombreEmpresa", modNombreEmpresa)

                    'Exhibe Crystal Report
                    CrystalReportViewer1.ReportSource = cyrReporte82
                    CrystalReportViewer1.Zoom(1)

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 83
                'Polizas Cheque internacionales
                Try
                    'SetDataSource
                    datTabla = modDataView.ToTable
                    ' International cheque policies, with the company name only.
                    cyrReporte83.SetDataSource(datTabla)

                    'Definir parametros
                    cyrReporte83.SetParameterValue("NombreEmpresa", modNombreEmpresa)

                    'Exhibe Crystal Report
                    CrystalReportViewer1.ReportSource = cyrReporte83
                    CrystalReportViewer1.Zoom(1)

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 84
                'Concentrado diario de restaurant
                Try
                    'SetDataSource
                    datTabla = modDataView.ToTable
                    ' Daily restaurant summary, with the company name only.
                    cyrReporte84.SetDataSource(datTabla)

                    'Definir parametros
                    cyrReporte84.SetParameterValue("NombreEmpresa", modNombreEmpresa)

                    'Exhibe Crystal Report
                    CrystalReportViewer1.ReportSource = cyrReporte84
                    CrystalReportViewer1.Zoom(1)

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Report 85 is the only one that reads the database itself instead of modDataView. It
            ' opens cnnBDCNR with modstrCnnBDCNR, loads every CnrLoc row into the table TblLoc of
            ' a new DataSet, and binds that table.
            Case 85
                Try
                    '   Activa conexión con SQL
                    cnnBDCNR.ConnectionString = modstrCnnBDCNR
                    ' The connection string must be assigned before Open. The connection stays
                    ' open until the Finally block below.
                    cnnBDCNR.Open()
                    ' Catálogo de Localidades
                    If Not modStrSort = "" Then
                        ' modStrSort is appended verbatim after ORDER BY, so it must be valid
                        ' column text, e.g. "ColA DESC". Without it the query sets no ORDER BY,
                        ' and SQL then guarantees no row order.
                        strLoc = "SELECT * FROM CnrLoc ORDER BY " & modStrSort
                    Else
                        strLoc = "SELECT * FROM CnrLoc "
                    End If
                    dapLoc = New SqlDataAdapter(strLoc, cnnBDCNR)
                    dasLoc = New DataSet
                    ' Fill keeps the connection in the state it finds it, so the open connection
                    ' is not closed by Fill.
                    dapLoc.Fill(dasLoc, "TblLoc")
                    datLoc = New DataTable
                    datLoc = dasLoc.Tables("TblLoc")

                    ' Setear para exhibición
                    cyrReporte85.SetDataSource(datLoc)

                    'Definir parametros
                    cyrReporte85.SetParameterValue("NombreEmpresa", modNombreEmpresa)

                    'Exhibe Crystal Report
                    CrystalReportViewer1.ReportSource = cyrReporte85
                    CrystalReportViewer1.Zoom(1)

                Catch
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Finally
                    ' Finally runs on success and failure alike. It disposes the adapter and
                    ' dataset and closes and disposes the connection, so each call starts from a
                    ' new connection string assignment.
                    dapLoc.Dispose()
                    dasLoc.Dispose()
                    cnnBDCNR.Close()
                    cnnBDCNR.Dispose()
                End Try
            ' Advances report: company name and trimmed rebuilt range.
            Case 86
                'Anticipados
                Try
                    'SetDataSource
                    datTabla = modDataView.ToTable
                    cyrReporte86.SetDataSource(datTabla)

                    'Fecha - Hora del sistema
                    strNombreEmpresa = modNombreEmpresa
                    modFechas = "Ventas Del " & modFec1 & " al " & modFec2

                    'Definir parametros
                    cyrReporte86.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte86.SetParameterValue("RangoFechas", modFechas.Trim)

                    'Exhibe Crystal Report
                    CrystalReportViewer1.ReportSource = cyrReporte86
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Cash count report. Besides the company name and Titulo, it passes nine values from
            ' mCanDia, mCanMes, mCanAno, mImpDia, mImpMes, mImpAno, mTitDia, mTitMes and mTitAno
            ' under matching names.
            Case 87
                'Arqueo
                Try
                    'SetDataSource
                    datTabla = modDataView.ToTable

                    cyrReporte87.SetDataSource(datTabla)

                    'Definir parametros
                    cyrReporte87.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte87.SetParameterValue("Titulo", modTitRep)
                    ' The nine values go through as the caller stored them. This method does no
                    ' totalling.
                    cyrReporte87.SetParameterValue("CanDia", mCanDia)
                    cyrReporte87.SetParameterValue("CanMes", mCanMes)
                    cyrReporte87.SetParameterValue("CanAno", mCanAno)
                    cyrReporte87.SetParameterValue("ImpDia", mImpDia)
                    cyrReporte87.SetParameterValue("ImpMes", mImpMes)
                    cyrReporte87.SetParameterValue("ImpAno", mImpAno)
                    cyrReporte87.SetParameterValue("TitDia", mTitDia)
                    cyrReporte87.SetParameterValue("TitMes", mTitMes)
                    cyrReporte87.SetParameterValue("TitAno", mTitAno)

                    'Exhibe Crystal Report
                    CrystalReportViewer1.ReportSource = cyrReporte87
                    CrystalReportViewer1.Zoom(1)

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Account statement, with the company name only.
            Case 88
                'Estado Cuentas
                Try
                    'SetDataSource
                    datTabla = modDataView.ToTable
                    cyrReporte88.SetDataSource(datTabla)

                    'Definir parametros
                    cyrReporte88.SetParameterValue("NombreEmpresa", modNombreEmpresa)

                    'Exhibe Crystal Report
                    CrystalReportViewer1.ReportSource = cyrReporte88
                    CrystalReportViewer1.Zoom(1)

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Family 89: mTipRep 0 to 3 are single reports, 4 branches again on the text in mMsg,
            ' and 5 is a chart followed by ConfiguraReporte.
            Case 89
                Select Case mTipRep
                    Case 0

                        ' Created before the Try, as in the other variants of this family.
                        Dim cyrVts As New RalsaLor.cyrVtasPerEst
                        Try
                            'SetDataSource
                            datTabla = modDataView.ToTable
                            cyrVts.SetDataSource(datTabla)

                            'Fecha - Hora del sistema
                            strNombreEmpresa = modNombreEmpresa

                            'Definir parametros
                            cyrVts.SetParameterValue("NombreEmpresa", modNombreEmpresa)

                            'Exhibe Crystal Report
                            CrystalReportViewer1.ReportSource = cyrVts
                            CrystalReportViewer1.Zoom(1)

                        Catch ex As Exception
                            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    Case 1
                        ' Same shape as mTipRep 0, with another report class.
                        Dim cyrVtsImp = New RalsaLor.cyrVtasPerEstImp

                        Try
                            'SetDataSource
                            datTabla = modDataView.ToTable
                            cyrVtsImp.SetDataSource(datTabla)

                            'Fecha - Hora del sistema
                            strNombreEmpresa = modNombreEmpresa

                            'Definir parametros
                            cyrVtsImp.SetParameterValue("NombreEmpresa", modNombreEmpresa)

                            'Exhibe Crystal Report
                            CrystalReportViewer1.ReportSource = cyrVtsImp
                            CrystalReportViewer1.Zoom(1)

                        Catch ex As Exception
                            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    Case 2
                        ' Group report, with the company name only.
                        Dim cyrGpo = New RalsaLor.cyrGpoPlus

                        Try
                            'SetDataSource
                            datTabla = modDataView.ToTable
                            cyrGpo.SetDataSource(datTabla)

                            'Fecha - Hora del sistema
                            strNombreEmpresa = modNombreEmpresa

                            'Definir parametros
                            cyrGpo.SetParameterValue("NombreEmpresa", modNombreEmpresa)

                            'Exhibe Crystal Report
                            CrystalReportViewer1.ReportSource = cyrGpo
                            CrystalReportViewer1.Zoom(1)

                        Catch ex As Exception
                            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    Case 3
                        Dim cyrVts2 = New RalsaLor.cyrVtasPerEst2

                        Try
                            'SetDataSource
                            datTabla = modDataView.ToTable
                            cyrVts2.SetDataSource(datTabla)

                            'Fecha - Hora del sistema
                            strNombreEmpresa = modNombreEmpresa

                            'Definir parametros
                            cyrVts2.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            ' Rep takes mRep. It is the only extra parameter among the first four
                            ' variants.
                            cyrVts2.SetParameterValue("Rep", mRep)

                            'Exhibe Crystal Report
                            CrystalReportViewer1.ReportSource = cyrVts2
                            CrystalReportViewer1.Zoom(1)

                        Catch ex As Exception
                            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    Case 4
                        ' mMsg is compared as text. Only exactly "0" or "1" selects a report; any
                        ' other text, including padded forms, shows nothing.
                        Select Case mMsg
                            Case "0"
                                Dim cyrCompAnualUnid = New RalsaLor.cyrCompAnualUnid
                                Try
                                    'SetDataSource
                                    datTabla = modDataView.ToTable
                                    cyrCompAnualUnid.SetDataSource(datTabla)

                                    'Definir parametros
                                    cyrCompAnualUnid.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                                    cyrCompAnualUnid.SetParameterValue("TitRep", modTitRep)
                                    ' Five values, mA01 to mA05, go to a01 to a05, followed by
                                    ' Promedio from mMsgPrm and Mes from mMes. The "1" variant
                                    ' takes the same set.
                                    cyrCompAnualUnid.SetParameterValue("a01", mA01)
                                    cyrCompAnualUnid.SetParameterValue("a02", mA02)
                                    cyrCompAnualUnid.SetParameterValue("a03", mA03)
                                    cyrCompAnualUnid.SetParameterValue("a04", mA04)
                                    cyrCompAnualUnid.SetParameterValue("a05", mA05)
                                    cyrCompAnualUnid.SetParameterValue("Promedio", mMsgPrm)
                                    cyrCompAnualUnid.SetParameterValue("Mes", mMes)

                                    'Exhibe Crystal Report
                                    CrystalReportViewer1.ReportSource = cyrCompAnualUnid
                                    CrystalReportViewer1.Zoom(1)

                                Catch
                                    ' This variant reports errors through Err, like the categories
                                    ' report.
                                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                End Try

                            Case "1"
                                Dim cyrCompAnual = New RalsaLor.cyrCompAnual
                                Try
                                    'SetDataSource
                                    datTabla = modDataView.ToTable
                                    cyrCompAnual.SetDataSource(datTabla)

                                    'Definir parametros
                                    cyrCompAnual.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                                    ' TitRep and the five values match the "0" variant one for
                                    ' one.
                                    cyrCompAnual.SetParameterValue("TitRep", modTitRep)
                                    cyrCompAnual.SetParameterValue("a01", mA01)
                                    cyrCompAnual.SetParameterValue("a02", mA02)
                                    cyrCompAnual.SetParameterValue("a03", mA03)
                                    cyrCompAnual.SetParameterValue("a04", mA04)
                                    cyrCompAnual.SetParameterValue("a05", mA05)
                                    cyrCompAnual.SetParameterValue("Promedio", mMsgPrm)
                                    cyrCompAnual.SetParameterValue("Mes", mMes)


                                    'Exhibe Crystal Report
                                    CrystalReportViewer1.ReportSource = cyrCompAnual
                                    CrystalReportViewer1.Zoom(1)

                                Catch
                                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                End Try
                        End Select
                    Case 5
                        Dim cyrCompAnualGraf = New RalsaLor.cyrCompAnualGraf
                        Try
                            'SetDataSource
                            datTabla = modDataView.ToTable
                            cyrCompAnualGraf.SetDataSource(datTabla)

                            'Definir parametros
                            cyrCompAnualGraf.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            ' Titulo comes from modNomCta here, while TitRep carries modTitRep.
                            cyrCompAnualGraf.SetParameterValue("Titulo", modNomCta)

                            cyrCompAnualGraf.SetParameterValue("TitRep", modTitRep)
                            cyrCompAnualGraf.SetParameterValue("Promedio", mMsgPrm)
                            ' MsgAnos and MsgUniImp take mMsgAnos and mMsgUniImp as prepared by
                            ' the caller.
                            cyrCompAnualGraf.SetParameterValue("MsgAnos", mMsgAnos)
                            cyrCompAnualGraf.SetParameterValue("Mes", mMes)
                            cyrCompAnualGraf.SetParameterValue("MsgUniImp", mMsgUniImp)

                            'Exhibe Crystal Report
                            CrystalReportViewer1.ReportSource = cyrCompAnualGraf
                            CrystalReportViewer1.Zoom(1)

                        Catch ex As Exception
                            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                        ' Runs after the chart's Try, so the button trim applies on failure too.
                        ConfiguraReporte()
                End Select
            ' Hourly sales by PLU take modFechas as found on entry, untrimmed.
            Case 90
                ' Ventas Por Hora Plus
                Try
                    'SetDataSource
                    datTabla = modDataView.ToTable
                    cyrReporte90.SetDataSource(datTabla)

                    'Definir parametros
                    cyrReporte90.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte90.SetParameterValue("RangoFechas", modFechas)

                    'Exhibe Crystal Report
                    CrystalReportViewer1.ReportSource = cyrReporte90
                    CrystalReportViewer1.Zoom(1)

                Catch
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' General tips, with the company name only.
            Case 91
                ' Propinas Generales
                Try
                    'SetDataSource
                    datTabla = modDataView.ToTable
                    cyrReporte91.SetDataSource(datTabla)

                    'Definir parametros
                    cyrReporte91.SetParameterValue("NombreEmpresa", modNombreEmpresa)

                    'Exhibe Crystal Report
                    CrystalReportViewer1.ReportSource = cyrReporte91
                    CrystalReportViewer1.Zoom(1)
                Catch
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Reports 92 to 94 pass modFechas as found, untrimmed, and title their errors "Error".
            Case 92
                ' Extraordinarios
                Try
                    'SetDataSource
                    datTabla = modDataView.ToTable
                    cyrReporte92.SetDataSource(datTabla)

                    'Definir parametros
                    cyrReporte92.SetParameterValue("RangoFechas", modFechas)
                    cyrReporte92.SetParameterValue("NombreEmpresa", modNombreEmpresa)

                    'Exhibe Crystal Report
                    CrystalReportViewer1.ReportSource = cyrReporte92
                    CrystalReportViewer1.Zoom(1)

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 93
                ' Pendientes
                Try
                    'SetDataSource
                    datTabla = modDataView.ToTable
                    ' Pending items report: same two parameters as report 92.
                    cyrReporte93.SetDataSource(datTabla)

                    'Definir parametros
                    cyrReporte93.SetParameterValue("RangoFechas", modFechas)
                    cyrReporte93.SetParameterValue("NombreEmpresa", modNombreEmpresa)

                    'Exhibe Crystal Report
                    CrystalReportViewer1.ReportSource = cyrReporte93
                    CrystalReportViewer1.Zoom(1)

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 94
                ' Pendientes activaciones
                Try
                    'SetDataSource
                    datTabla = modDataView.ToTable
                    ' Pending activations: same two parameters as reports 92 and 93.
                    cyrReporte94.SetDataSource(datTabla)

                    'Definir parametros
                    cyrReporte94.SetParameterValue("RangoFechas", modFechas)
                    cyrReporte94.SetParameterValue("NombreEmpresa", modNombreEmpresa)

                    'Exhibe Crystal Report
                    CrystalReportViewer1.ReportSource = cyrReporte94
                    CrystalReportViewer1.Zoom(1)

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            ' Family 95: variants 0 to 4 pass the untouched modFechas under the name Fechas.
            ' Variant 5 is a chart with Titulo, Ano and MsgUniImp.
            Case 95
                Select Case mTipRep

                    Case 0
                        Dim cyrInfoVtas = New RalsaLor.cyrInformeVtas

                        Try
                            'SetDataSource
                            datTabla = modDataView.ToTable
                            cyrInfoVtas.SetDataSource(datTabla)

                            'Fecha - Hora del sistema
                            strNombreEmpresa = modNombreEmpresa

                            'Definir parametros
                            cyrInfoVtas.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            ' Fechas, not RangoFechas, is the name these report classes expect.
                            cyrInfoVtas.SetParameterValue("Fechas", modFechas)

                            'Exhibe Crystal Report
                            CrystalReportViewer1.ReportSource = cyrInfoVtas
                            CrystalReportViewer1.Zoom(1)
                        Catch ex As Exception
                            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    Case 1
                        Dim cyrInfoVtasImp As New RalsaLor.cyrInformeVtasImp

                        Try
                            'SetDataSource
                            datTabla = modDataView.ToTable
                            cyrInfoVtasImp.SetDataSource(datTabla)

                            'Fecha - Hora del sistema
                            strNombreEmpresa = modNombreEmpresa

                            'Definir parametros
                            cyrInfoVtasImp.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            ' Same Fechas parameter as mTipRep 0.
                            cyrInfoVtasImp.SetParameterValue("Fechas", modFechas)

                            'Exhibe Crystal Report
                            CrystalReportViewer1.ReportSource = cyrInfoVtasImp
                            CrystalReportViewer1.Zoom(1)
                        Catch ex As Exception
                            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    Case 2
                        Dim cyrInfoVtasSalon As New RalsaLor.cyrInformeVtasSalon

                        Try
                            'SetDataSource
                            datTabla = modDataView.ToTable
                            cyrInfoVtasSalon.SetDataSource(datTabla)

                            'Fecha - Hora del sistema
                            strNombreEmpresa = modNombreEmpresa

                            'Definir parametros
                            cyrInfoVtasSalon.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            ' Same Fechas parameter, with another report class.
                            cyrInfoVtasSalon.SetParameterValue("Fechas", modFechas)

                            'Exhibe Crystal Report
                            CrystalReportViewer1.ReportSource = cyrInfoVtasSalon
                            CrystalReportViewer1.Zoom(1)
                        Catch ex As Exception
                            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    Case 3
                        Dim cyrReporte = New RalsaLor.cyrRepPerDia

                        Try
                            'SetDataSource
                            datTabla = modDataView.ToTable
                            cyrReporte.SetDataSource(datTabla)

                            'Fecha - Hora del sistema
                            strNombreEmpresa = modNombreEmpresa

                            'Definir parametros
                            cyrReporte.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            ' The local cyrReporte exists only inside this Case, so it does not
                            ' clash with the same name in mTipRep 4 and 5.
                            cyrReporte.SetParameterValue("Fechas", modFechas)

                            'Exhibe Crystal Report
                            CrystalReportViewer1.ReportSource = cyrReporte
                            CrystalReportViewer1.Zoom(1)
                        Catch ex As Exception
                            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    Case 4
                        Dim cyrReporte = New RalsaLor.cyrRepPerAnual

                        Try
                            'SetDataSource
                            datTabla = modDataView.ToTable
                            cyrReporte.SetDataSource(datTabla)

                            'Fecha - Hora del sistema
                            strNombreEmpresa = modNombreEmpresa

                            'Definir parametros
                            cyrReporte.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            ' Same two parameters as mTipRep 3.
                            cyrReporte.SetParameterValue("Fechas", modFechas)

                            'Exhibe Crystal Report
                            CrystalReportViewer1.ReportSource = cyrReporte
                            CrystalReportViewer1.Zoom(1)
                        Catch ex As Exception
                            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    Case 5
                        Dim cyrReporte = New RalsaLor.cyrRepPerAnualGraf

                        Try
                            'SetDataSource
                            datTabla = modDataView.ToTable
                            cyrReporte.SetDataSource(datTabla)

                            'Fecha - Hora del sistema
                            strNombreEmpresa = modNombreEmpresa

                            'Definir parametros
                            cyrReporte.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            ' Titulo takes modTit and Ano takes modAno. Neither is built here.
                            cyrReporte.SetParameterValue("Titulo", modTit)
                            cyrReporte.SetParameterValue("Ano", modAno)
                            cyrReporte.SetParameterValue("MsgUniImp", mMsgUniImp)

                            'Exhibe Crystal Report
                            CrystalReportViewer1.ReportSource = cyrReporte
                            CrystalReportViewer1.Zoom(1)
                        Catch ex As Exception
                            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                        ' Trims the viewer buttons after the chart, whatever the Try's outcome.
                        ConfiguraReporte()
                End Select
            ' Report 96 takes the company name and modFechas as found, and reports errors through
            ' Err.
            Case 96
                Try
                    'SetDataSource
                    datTabla = modDataView.ToTable
                    cyrReporte96.SetDataSource(datTabla)

                    'Definir parametros
                    cyrReporte96.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte96.SetParameterValue("RangoFechas", modFechas)

                    'Exhibe Crystal Report
                    CrystalReportViewer1.ReportSource = cyrReporte96
                    CrystalReportViewer1.Zoom(1)
                Catch
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Accountability report, with the company name only.
            Case 97
                ' Rendición De Cuentas
                Try
                    'SetDataSource
                    datTabla = modDataView.ToTable
                    cyrReporte97.SetDataSource(datTabla)

                    'Fecha - Hora del sistema
                    strNombreEmpresa = modNombreEmpresa

                    'Definir parametros
                    cyrReporte97.SetParameterValue("NombreEmpresa", modNombreEmpresa)

                    'Exhibe Crystal Report
                    CrystalReportViewer1.ReportSource = cyrReporte97
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' An unmatched modRep does nothing. The viewer keeps the report source it already had.
            Case Else

        End Select
        ' Runs after every branch's handled outcome, including the PDF paths that have already
        ' called Close.
        Cursor.Current = Cursors.Default
    End Sub

    ' Las gráficas caben en una página y no traen texto: sin botones de página ni de búsqueda
    Private Sub ConfiguraReporte()
        ' Only hides buttons and never shows them. Nothing in this method turns them back on, so
        ' after this call they stay hidden for later reports in the same viewer.
        CrystalReportViewer1.ShowPageNavigateButtons = False
        CrystalReportViewer1.ShowGotoPageButton = False
        CrystalReportViewer1.ShowTextSearchButton = False
    End Sub
#End Region

End Class
