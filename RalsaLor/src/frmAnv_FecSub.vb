Imports System.Data.SqlClient

Public Class frmAnv_FecSub
    Inherits System.Windows.Forms.Form

    'Conexiones
    Dim cnnBDANV As New SqlConnection
    Dim cnnBDAnvfac As New SqlConnection

    'Variables globales  
    Dim frmConsulta As New frmAnv_ConsultarSub    'Instancia de la forma de consulta de plu

    'Reporte de ventas
    'Instancia de los objetos para accesar a los datos
    Dim dapVenta As New SqlDataAdapter
    Dim dasVenta As New DataSet
    Dim datVenta As New DataTable
    Dim cmdVenta As New SqlCommand
    Dim strVenta As String
    Dim davVenta As New DataView

    'Catálogo de plus
    'Instancia de los objetos para accesar a los datos
    Dim dapCatPlu As New SqlDataAdapter
    Dim dasCatPlu As New DataSet
    Dim cmdCatPlu As New SqlCommand
    Dim strCatPlu As String
    Dim davCatPlu As New DataView
    Dim datCatPlu As New DataTable

    'Fechas
    'Instancia de los objetos para accesar a los datos
    Dim cnnBDAnvFec As New SqlConnection
    Dim cmdAnv As SqlCommand
    Dim strAnv As String
    Dim datFecha1 As Date
    Dim datFecha2 As Date

    Dim strFiltro As String     'Cadena para filtrar
    Dim intI, intJ As Integer     'Variables para ciclos
    Dim intRenglon As Integer = -1
    Dim intCol As Integer = -1     'Variable para obtener la columna donde se hace clic
    Dim intColAnt As Integer = -1  'Variable para obtener la columna en la que se hizo clic antes
    Dim strColSort As String

    Dim strFechaIni, strFechaFin As String  'Variable para fechas
    Dim strFecha As String
    ''' <summary>
    ''' Indexes 1 to 8 are used and index 0 is never read. intMax must not go above 8.
    ''' </summary>
    Dim decTot(8) As Decimal    'Totales para todos los conceptos
    Dim intMax As Integer = 8   'Máximos elementos en la matriz

    Dim intLinea As Integer     'Indica el número de linea del archivo plu2cvs.csv
    Dim strFilFecha, strFilLoc, strFilTipo, strFilPlu As String     'Filtros
    Dim strImpIni, strImpFin, strFacIni, strFacFin, strLoc As String     'Descripción del resumen

    'Vbles para buscar en el archivo QBE PFxx.fox (catálogo de plus) el nombre completo del plu
    Dim strLineaAsc As String
    Dim strPlux As String
    Dim strNomPlu As String
    Dim strNumPlu As String
    Dim strNcoPlu As String     'Obtiene el número de subsección en el archivo csv

    Dim strPluToCsv As String = "PLUtoCSV.csv"
    ''' <summary>
    ''' Only the drive of the current directory is kept. For example, "C:\Work" gives "C:\TrfAnv".
    ''' </summary>
    Dim strPathTrf As String = Mid(CurDir(), 1, 2) & "\TrfAnv"   'Indica el directorio del archivo PLUtoCSV (Transferencias del SAP a SIE AnvVta)

    Dim bolFecha As Boolean = False

#Region " Código generado por el Diseñador de Windows Forms "

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

    End Sub

#End Region

    Private Sub frmAnv_FecSub_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Cargar el logotipo
        Try
            PicLogo.Image = Image.FromFile(modPathImag & "\sierra1x.png")    'modPathImag
        Catch objError As Exception
        End Try

        modStrFiltro = ""
        modStrSort = ""
        modStrFactura = ""

        Inicializar_campos()    '05/08/08
        Exhibe_grid()
        Procesa_grid()

        If Mid(modVecRep, 14, 1) = "1" Then
            Cargar_CatPlus()
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        Dim frmLogo As New claseResizeForm          'Contiene la dimensión del formulario
        frmLogo.ResizeForm(Me, mWidht, mHeight)

        ' mGrd is assigned before ResizeGrid is called, since ResizeGrid takes no grid argument.
        mGrd = grdVenta

        frmLogo.ResizeGrid()
        CenterToScreen()     'para centrar la pantalla

        Dim L As New claseLogoSierra    'Nombre del logo
        L.clase_ExhibeLogo()
        Try
            ' If the logo class fails, the image loaded from file at the start of Load is kept.
            PicLogo.Image = L.clase_picLogo1c
        Catch objError As Exception
        End Try
        Try
            Me.Icon = L.clase_icon
        Catch objError As Exception
        End Try

        txtPlu.Focus()      'Pasa el enfoque al campo de subcategoría
    End Sub

    Private Sub grdventa_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdVenta.Click, grdVenta.DoubleClick

        ' CurrentRowIndex is -1 when the grid has no rows.
        ' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
        If Renglon_Actual(grdVenta) <> -1 Then
            grdVenta.Select(grdVenta.CurrentRowIndex)  'Selecciona la fila
        End If

    End Sub

    Private Sub dtpFechaIni_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFechaIni.ValueChanged
        ' bolFecha stays False until the first successful load. Until then, the MinDate, MaxDate
        ' and Text changes made by Limite_Fechas do not trigger a query.
        If bolFecha Then
            Exhibe_grid()
            Procesa_grid()
        End If
    End Sub

    Private Sub dtpFechaFin_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFechaFin.ValueChanged
        If bolFecha Then
            Exhibe_grid()
            Procesa_grid()
        End If
    End Sub

    Private Sub txtPlu_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPlu.TextChanged
        ' The code is padded to 5 characters to match the fixed-width keys in aPlu and in the
        ' first 5 columns of the CSV file. For example, "12" becomes "12" followed by three
        ' spaces. MaxLength is 3, so the StrDup count is always at least 2.
        strNumPlu = txtPlu.Text.Trim & StrDup(5 - Len(txtPlu.Text), " ")   'Neg.028     '21/09/2004
        Asignar_nombreCompleto()
        Exhibe_grid()
        Procesa_grid()
        ' Procesa_grid calls Inicializa_Totales, which blanks lblDescripcion, so the name has to
        ' be written back after the grid is processed.
        lblDescripcion.Text = strNomPlu     '20/08/2008
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        frmConsulta.ShowDialog()  'Ejecuta la forma de consulta de plus
        If modClave = "" Then       'Si modClave viene vacio y se da clic en el boton aceptar
            txtPlu.Focus()          'entonces pasa el foco al campo de plu
        Else
            txtPlu.Text = modClave  'Si trajo una clave entonces la almacena en txtplu
            ' Setting txtPlu.Text fires TextChanged, which reloads the grid and clears the label.
            ' The name from the dialog is therefore written last so it stays.
            lblDescripcion.Text = modNol    '10/08/08
        End If
    End Sub

    Private Sub Procesa_grid()
        Verifica_ImporteCero()          '11/07/08
        Ejecuta_Proceso()
        grdVenta.DataSource = davVenta  '10/08/08
    End Sub

    Private Sub Ejecuta_Proceso()
        If txtPlu.Text <> "" Then       '05/05/08
            ' The trailing * makes this a prefix match: "1" keeps rows for "1", "12" and "105".
            ' PreparaStr doubles single quotes, so O'B becomes 'O''B'.
            strFilPlu = "(aPlu LIKE " & PreparaStr(EscapaLike(txtPlu.Text) & "*") & ")"  '09/08/08
            strFiltro = strFilPlu

            ' When txtPlu is empty the RowFilter is not touched. This relies on Exhibe_grid having
            ' just replaced davVenta with a new, unfiltered DefaultView.
            If datVenta.Rows.Count <> 0 Then    '18-10-2012
                davVenta.RowFilter = strFiltro
            End If
        Else
            strFiltro = ""
        End If                                  '19/03/2004

        'Para totales
        Inicializa_Totales()
        ' DataTable.Compute returns DBNull when no row matches the filter, and assigning that to a
        ' Decimal throws. The empty Catch then leaves the remaining totals at the zero set by
        ' Inicializa_tot.
        Calcula_totales()
        Exhibe_Totales()

        'Para desplegar en el título la fecha final
        modFec1 = Mid(dtpFechaIni.Text, 1, 10)
        modFec2 = Mid(dtpFechaFin.Text, 1, 10)
    End Sub

    Private Sub Calcula_totales()
        Inicializa_tot()        'Inicializa acumuladores
        ' This is the number of rows left in the view after filtering, and it is shown as the
        ' subcategory count.
        intJ = Val(davVenta.Count.ToString)
        If datVenta.Rows.Count <> 0 Then
            Try
                decTot(1) = datVenta.Compute("SUM(aImp)", strFiltro)    'Venta neta
                decTot(2) = datVenta.Compute("SUM(aIva)", strFiltro)    'Iva
                decTot(3) = datVenta.Compute("SUM(aTot)", strFiltro)    'Venta bruta
                decTot(4) = datVenta.Compute("SUM(aCan)", strFiltro)    'Plus
                decTot(5) = datVenta.Compute("SUM(aPrp)", strFiltro)    'Promedio por plu
                decTot(6) = datVenta.Compute("SUM(aCai)", strFiltro)   'Importe de cancels
                decTot(7) = datVenta.Compute("SUM(aCau)", strFiltro)    'Plus cancelados
                decTot(8) = datVenta.Compute("SUM(aCar)", strFiltro)    'Registros de cancelaciones
            Catch objErr As Exception
            End Try
        End If

    End Sub

    Private Sub Exhibe_Totales()        '29/08/2006

        lblDias.Text = Format(intJ, "###0").ToString
        lblVtaNeta.Text = Format(decTot(1), "#,##0.00").ToString    'Venta neta
        lblIva.Text = Format(decTot(2), "#,##0.00").ToString        'Iva
        lblVtaBruta.Text = Format(decTot(3), "#,##0.00").ToString   'Venta bruta
        lblPlus.Text = Format(decTot(4), "##0").ToString            'Plus vendidos
        If decTot(4) <> 0 Then
            ' The average is gross sales over units, not the sum of aPrp. For example, 1,500.00 /
            ' 60 = 25.00. When no units were sold, the label keeps the blank set by
            ' Inicializa_Totales.
            lblPplu.Text = Format((decTot(3) / decTot(4)), "#,##0.00").ToString   'Promedio por plu
        End If

        lblCancImp.Text = Format(decTot(6), "#,##0.00").ToString    'Importe de cancelaciones
        lblCancPlus.Text = Format(decTot(7), "##0").ToString        'Número de plu cancelados
        lblCancRegs.Text = Format(decTot(8), "##0").ToString        'Número de cancelaciones
    End Sub

    Private Sub Inicializa_Totales()        '29/08/2006

        lblDias.Text = ""
        lblVtaNeta.Text = ""
        lblIva.Text = ""
        lblVtaBruta.Text = ""
        lblPlus.Text = ""
        lblPplu.Text = ""
        lblCancImp.Text = ""
        lblCancPlus.Text = ""
        lblCancRegs.Text = ""       '05/11/2006
        lblDescripcion.Text = ""    '10/08/2008

    End Sub

    Private Sub Exhibe_grid()
        Try
            ' The connection is closed and disposed in Finally on every call, so the connection
            ' string is assigned again before each Open.
            cnnBDANV.ConnectionString = modstrcnnBDANV  '23/05/08
            cnnBDANV.Open()     '25/03/09

            ' Only the date part is sent, as yyyyMMdd. For example, 9 Aug 2008 10:39 becomes
            ' "20080809".
            strFechaIni = Format(dtpFechaIni.Value.Date, "yyyyMMdd").ToString
            strFechaFin = Format(dtpFechaFin.Value.Date, "yyyyMMdd").ToString
            modFechaIni = strFechaIni   'Para la impresión de las fechas
            modFechaFin = strFechaFin
            strVenta = "sp_AnvFecSub @FechaIni, @FechaFin" '09/08/08
            dapVenta.SelectCommand = New SqlClient.SqlCommand(strVenta, cnnBDANV)     'Vincula el comando con la conexión
            dapVenta.SelectCommand.Parameters.AddWithValue("@FechaIni", strFechaIni)
            dapVenta.SelectCommand.Parameters.AddWithValue("@FechaFin", strFechaFin)
            dasVenta = New DataSet                  'Nueva instancia del dataset
            ' The table name "tblVenta" must match DataGridTableStyle1.MappingName, otherwise the
            ' column formats and headers are not applied.
            dapVenta.Fill(dasVenta, "tblVenta")     'Puebla el dataset, o sea copia los datos de la consulta en el dataset local
            datVenta = dasVenta.Tables("tblVenta")  'datVenta es la tabla del dataset

            If Not dasVenta Is Nothing Then         'Para el dataview
                davVenta = New DataView     'Nueva instancia del dataview
                davVenta = dasVenta.Tables("tblVenta").DefaultView  'Relaciona el dataview con el dataset
                grdVenta.DataSource = davVenta      'Determina el datasource de la grid
                bolFecha = True
            End If

        Catch objException As Exception
            Call MessageBox.Show(objException.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapVenta.Dispose()  'Libera recursos
            dasVenta.Dispose()
            cnnBDANV.Close()    'Cierra la conexión
            cnnBDANV.Dispose()  'Libera recursos
        End Try

    End Sub

    Private Sub Inicializar_campos()        '17/07/08

        txtPlu.Text = ""
        lblDescripcion.Text = ""    '10/08/2008
        Limite_Fechas()

    End Sub

    Private Sub Limite_Fechas()    '09/08/08
        Try
            cnnBDAnvFec.ConnectionString = modstrcnnBDANV  '23/05/08
            cnnBDAnvFec.Open()

            strAnv = "SELECT MIN(AnvVtaTot_Fecha) FROM AnvVtaTot"

            cmdAnv = New SqlCommand(strAnv, cnnBDAnvFec)
            Try
                ' MIN over an empty table returns DBNull, the assignment to Date throws, and Today
                ' is used instead. The same applies to MAX below.
                datFecha1 = cmdAnv.ExecuteScalar()      'Obtiene la fecha de venta mas antigua
            Catch objError As Exception
                datFecha1 = Today
            End Try

            strAnv = "SELECT MAX(AnvVtaTot_Fecha) FROM AnvVtaTot"

            cmdAnv = New SqlCommand(strAnv, cnnBDAnvFec)
            Try
                datFecha2 = cmdAnv.ExecuteScalar()      'Obtiene la fecha de venta mas reciente
            Catch objError As Exception
                datFecha2 = Today
            End Try

            ' Both pickers get the same bounds, so neither date can fall outside the range of
            ' stored sales.
            dtpFechaIni.MinDate = datFecha1
            dtpFechaIni.MaxDate = datFecha2

            dtpFechaFin.MinDate = datFecha1
            dtpFechaFin.MaxDate = datFecha2


            ' The dates are set through Text, so they are parsed with the current culture's short
            ' date format.
            dtpFechaIni.Text = datFecha1.ToShortDateString
            dtpFechaFin.Text = datFecha2.ToShortDateString

        Catch objError As Exception
        Finally
            cnnBDAnvFec.Close()     'Cerrar la conexión
            cnnBDAnvFec.Dispose()
        End Try


    End Sub

    Private Sub Inicializa_tot()    '19/03/2004
        For intI = 1 To intMax
            decTot(intI) = 0
        Next
    End Sub

    Private Function PreparaStr(ByVal strValor As String) As String     '14/07/2008
        If strValor.Trim = "" Then
            ' An empty value becomes the SQL literal NULL. Ejecuta_Proceso never passes one, since
            ' it always appends "*".
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" & strValor.Trim & "'"
        End If
    End Function

    Private Sub Asignar_nombreCompleto()  '06/11/08

        strNomPlu = ""      'Acumula el nombre del plu

        ' Character 14 of modVecRep chooses the name source: "1" uses the vwCatPlu catalog loaded
        ' at start-up, anything else uses the PLUtoCSV file.
        If Mid(modVecRep, 14, 1) = "1" Then
            modNol = ""     'Nombre del plu
            modNoc = ""     'Número de subsección

            For intI = 0 To (davCatPlu.Count() - 1)
                ' Only an exact match on the padded code counts, and the first matching row wins.
                ' If nothing matches, strNomPlu stays "".
                If strNumPlu = davCatPlu.Item(intI).Item("aPlu") Then
                    Try
                        modNol = davCatPlu.Item(intI).Item("aNol").Trim
                    Catch ErrObj As Exception
                        modNol = ""
                    End Try

                    Try
                        modNoc = davCatPlu.Item(intI).Item("aNoc").Trim
                    Catch ErrObj As Exception
                        modNoc = ""
                    End Try

                    lblDescripcion.Text = modNol
                    strNomPlu = modNol      '08/08/08
                    Exit For
                End If
            Next        'intI
        Else
            'Abre el archivo plutocsv.prg generado por SIAnvTrf
            'y lee ese archivo en busca del articulo
            Try
                ' This is a fixed-width line: columns 1-5 hold the code, 7-18 the subsection and
                ' 20-43 the name. Lines with a matching code but a blank name are skipped and the
                ' search continues.
                FileOpen(5, strPathTrf & "\" & strPluToCsv, OpenMode.Input)
                Do While Not EOF(5)
                    strLineaAsc = LineInput(5)  'Lee cada linea en la posición 5 del archivo
                    strPlux = Mid(strLineaAsc, 1, 5)    'Toma los primeros 5 caracteres de cada linea
                    If strPlux = strNumPlu Then         'Busca artículo por artículo
                        If Mid(strLineaAsc, 20, 24).Trim <> "" Then     'Obtiene el Nombre del artículo 
                            strNomPlu = Mid(strLineaAsc, 20, 24).Trim
                            strNcoPlu = Mid(strLineaAsc, 7, 12).Trim    'Obtiene el número de subsección  
                            FileClose(5)
                            Exit Sub
                        End If
                    End If
                    intLinea += 1       'Suma 1 a la variable intLinea de cada linea leída en el archivo
                Loop
            Catch objError As Exception
                MessageBox.Show(objError.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                FileClose(5)
            End Try
        End If
    End Sub

    Private Sub Cargar_CatPlus()    '06/11/2008

        Try
            cnnBDANV.ConnectionString = modstrcnnBDANV  '23/05/08
            cnnBDANV.Open()     '25/03/09
            strCatPlu = "SELECT * FROM vwCatPlu"
            dapCatPlu.SelectCommand = New SqlClient.SqlCommand(strCatPlu, cnnBDANV)     'Vincula el comando con la conexión
            dasCatPlu = New DataSet                 'Nueva instancia del dataset
            dapCatPlu.Fill(dasCatPlu, "tblCatPlu")  'Puebla el dataset, o sea copia los datos de la consulta en el dataset local  
            datCatPlu = dasCatPlu.Tables("tblCatPlu")    'datCatPlu es la tabla del dataset            
            If Not dasCatPlu Is Nothing Then        'Para el dataview
                davCatPlu = New DataView                'Nueva instancia del dataview
                davCatPlu = dasCatPlu.Tables("tblCatPlu").DefaultView  'Relaciona el dataview con el dataset
            End If
        Catch objException As Exception
            Call MessageBox.Show(objException.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCatPlu.Dispose()     'Libera recursos
            dasCatPlu.Dispose()
            cnnBDANV.Close()         'Cierra la conexión
            cnnBDANV.Dispose()       'Libera recursos
        End Try

    End Sub

    Private Sub Verifica_ImporteCero()  '11/07/08
        ' When mPre is 1, the money columns are zeroed in the rows behind the view. The unit and
        ' cancellation counts (aCan, aCau, aCar) are kept.
        If mPre = 1 Then        'Si se escogió precio cero
            For intI = 0 To (davVenta.Count - 1)
                davVenta.Item(intI).Item("aImp") = 0
                davVenta.Item(intI).Item("aIva") = 0
                davVenta.Item(intI).Item("aCai") = 0
                davVenta.Item(intI).Item("aTot") = 0
                davVenta.Item(intI).Item("aPrp") = 0
            Next        'intI
        End If

    End Sub

    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor

        Inicializar_campos()    '17/07/08
        Exhibe_grid()
        Procesa_grid()

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        Try
            ' modRep selects the report, and modDataView passes the view with its current filter.
            ' The access log is written only after the dialog closes without error, because any
            ' exception skips it silently.
            modRep = 37             '10/02/2014
            modDataView = davVenta

            Dim xFrmImp As New frmAnv_ImpReportes
            xFrmImp.ShowDialog()
            xFrmImp.Dispose()

            strTipo = "R"
            strActividad = "Reporte: Ventas por subcategoría resúmen"  '04/07/2016
            Call Registra_seguridad()
        Catch objError As Exception
            MessageBox.Show(objError.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    Private Sub GraficaBarrasToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GraficaBarrasToolStripButton.Click
        Try
            modRep = 38             '10/02/2014
            modDataView = davVenta

            Dim xFrmImp As New frmAnv_ImpReportes
            xFrmImp.ShowDialog()
            xFrmImp.Dispose()

            strTipo = "R"
            strActividad = "Reporte: Gráfica de ventas por subcategoría resúmen - Barras"  '04/07/2016
            Call Registra_seguridad()
        Catch objError As Exception
            MessageBox.Show(objError.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    Private Sub GraficaPastelToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GraficaPastelToolStripButton1.Click
        Try
            modRep = 39             '10/02/2014
            modDataView = davVenta

            Dim xFrmImp As New frmAnv_ImpReportes
            xFrmImp.ShowDialog()
            xFrmImp.Dispose()

            strTipo = "R"
            strActividad = "Reporte: Gráfica de ventas por subcategoría resúmen - Pastel"  '04/07/2016
            Call Registra_seguridad()
        Catch objError As Exception
            MessageBox.Show(objError.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

End Class
