''' <summary>
''' Shows sales by hour and by PLU key for a date range. The level is taken from modRep at load: 27
''' to 30 use a PLU prefix of 1, 2, 3 or 5 characters. The query sums AnvHorPluFec by hour and by
''' that prefix. An hour combo filters the loaded view, and the same filter drives the totals.
''' Amount columns are zeroed for users with mPre = 1. Changing either date reads the data again
''' once the first read has finished. Printing passes the filtered view to frmAnv_ImpReportes with
''' the level as the report number.
''' </summary>
Public Class frmAnv_HorPlu

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

    End Sub

    Dim cnnBDANV As New SqlClient.SqlConnection
    Dim dapVenta As New SqlClient.SqlDataAdapter
    Dim dasVenta As New DataSet
    Dim strVenta As String
    Dim davVenta As New DataView
    Dim datVenta As New DataTable
    Dim cnnBDAnvFec As New SqlClient.SqlConnection
    Dim cmdAnv As SqlClient.SqlCommand
    Dim strAnv As String
    Dim datFecha1 As Date
    Dim datFecha2 As Date
    Dim strFiltro As String
    Dim intI As Integer
    Dim intJ As Integer
    Dim decTot(4) As Decimal                 ' se usan de 1 a 4
    Dim intMax As Integer = 4
    Dim bolFecha As Boolean = False          'ya se leyeron las ventas
    ''' <summary>
    ''' Copied from modRep at load, so this form keeps its level even if the shared field changes
    ''' later.
    ''' </summary>
    Dim intRep As Integer                    '27 supercategoría, 28 categoría, 29 subcategoría, 30 plu

    Private Sub frmAnv_HorPlu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        modStrFiltro = ""
        modStrSort = ""
        modStrFactura = ""
        'El nivel lo da el reporte que fijó la opción del menú
        intRep = modRep
        ' intRep - 26 maps 27 to 30 onto 1 to 4, so 29 appends " y Subcategoría" to the title.
        ' Outside that range Choose returns Nothing, and only " y " is appended.
        Me.Text = Me.Text & " y " & Choose(intRep - 26, "Supercategoría", "Categoría", "Subcategoría", "Plu")
        Inicializar_campos()
        Exhibe_grid()
        Procesa_grid()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Dim frmResize As New claseResizeForm
        frmResize.ResizeForm(Me, mWidht, mHeight)
        mGrd = grdVenta
        frmResize.ResizeGrid()
        CenterToScreen()
        Dim claseLogo As New claseLogoSierra
        claseLogo.clase_ExhibeLogo()
        Try
            PicLogo.Image = claseLogo.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = claseLogo.clase_icon
        Catch ex As Exception
        End Try
    End Sub

    Private Sub grdventa_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdVenta.DoubleClick, grdVenta.Click
        ' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
        If Renglon_Actual(grdVenta) = -1 Then Exit Sub
        grdVenta.Select(grdVenta.CurrentRowIndex)
    End Sub

    Private Sub dtpFechaIni_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFechaIni.ValueChanged, dtpFechaFin.ValueChanged
        'El resumen se suma por periodo: otro rango se vuelve a leer (no durante la carga)
        If bolFecha Then
            Exhibe_grid()
            Procesa_grid()
        End If
    End Sub

    ''' <summary>
    ''' Refilters the rows already loaded, without going back to the database.
    ''' </summary>
    Private Sub cmbHora_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbHora.SelectedIndexChanged
        Procesa_grid()
    End Sub

    Private Sub Procesa_grid()
        Ejecuta_Proceso()
        grdVenta.DataSource = davVenta
    End Sub

    Private Sub Ejecuta_Proceso()
        'El primer renglón del combo (en blanco) es todas las horas
        If cmbHora.SelectedIndex > 0 Then
            ' For hour "13" this gives "(aHor = '13')", which compares aHor as text.
            strFiltro = "(aHor = '" & cmbHora.Text & "')"
        Else
            strFiltro = ""
        End If
        If datVenta.Rows.Count <> 0 Then
            ' The same filter is used by the view and by Compute, so the grid and the totals
            ' agree.
            davVenta.RowFilter = strFiltro
            modStrFiltro = strFiltro
        End If
        Inicializa_Totales()
        Calcula_totales()
        Exhibe_Totales()
        modFec1 = Mid(dtpFechaIni.Text, 1, 10)
        modFec2 = Mid(dtpFechaFin.Text, 1, 10)
    End Sub

    Private Sub Calcula_totales()
        Inicializa_tot()
        ' Counts only the rows left by the hour filter.
        intJ = Val(davVenta.Count.ToString)          'Renglones (hora y clave)
        If datVenta.Rows.Count <> 0 Then
            Try
                decTot(1) = datVenta.Compute("SUM(aImp)", strFiltro)
                decTot(2) = datVenta.Compute("SUM(aIva)", strFiltro)
                decTot(3) = datVenta.Compute("SUM(aTot)", strFiltro)
                decTot(4) = datVenta.Compute("SUM(aCan)", strFiltro)
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub Exhibe_Totales()
        lblDias.Text = Format(intJ, "###0").ToString
        lblVtaNeta.Text = Format(decTot(1), "#,##0.00").ToString
        lblIva.Text = Format(decTot(2), "#,##0.00").ToString
        lblVtaBruta.Text = Format(decTot(3), "#,##0.00").ToString
        lblPlus.Text = Format(decTot(4), "##0").ToString
        'Promedio por plu sólo si hay plus
        If decTot(4) <> 0 Then
            ' Average per unit, for example 1,200.00 over 400 units gives 3.00.
            lblPplu.Text = Format(decTot(3) / decTot(4), "#,##0.00").ToString
        End If
    End Sub

    Private Sub Inicializa_Totales()
        lblDias.Text = ""
        lblVtaNeta.Text = ""
        lblIva.Text = ""
        lblVtaBruta.Text = ""
        lblPlus.Text = ""
        lblPplu.Text = ""
    End Sub

    Private Sub Exhibe_grid()
        Try
            cnnBDANV.ConnectionString = modstrcnnBDANV
            cnnBDANV.Open()
            'Ventas por hora y por clave (los primeros 1, 2, 3 o 5 caracteres del plu) sumadas en el periodo
            Dim strCve As String = "LEFT(AnvHorPluFec_Plu, " & Choose(intRep - 26, 1, 2, 3, 5) & ")"
            ' The name column is not in GROUP BY, so MIN picks one name per group.
            Dim strNom As String = Choose(intRep - 26, "AnvHorPluFec_NomSup", "AnvHorPluFec_NomCat", "AnvHorPluFec_NomSub", "AnvHorPluFec_NolPlu")
            ' Adding .0001 to the unit sum keeps a group with zero units from dividing by zero.
            strVenta = "SELECT AnvHorPluFec_Hor AS aHor, " & strCve & " AS aPlu, MIN(" & strNom & ") AS aNol, " & _
                       "SUM(AnvHorPluFec_Imp) AS aImp, SUM(AnvHorPluFec_Iva) AS aIva, SUM(AnvHorPluFec_Imp + AnvHorPluFec_Iva) AS aTot, " & _
                       "SUM(AnvHorPluFec_Can) AS aCan, SUM(AnvHorPluFec_Imp + AnvHorPluFec_Iva) / (SUM(AnvHorPluFec_Can) + .0001) AS aPrp " & _
                       "FROM AnvHorPluFec WHERE AnvHorPluFec_Fec >= @Fecha1 AND AnvHorPluFec_Fec <= @Fecha2 " & _
                       "GROUP BY AnvHorPluFec_Hor, " & strCve & " ORDER BY AnvHorPluFec_Hor, " & strCve
            dapVenta.SelectCommand = New SqlClient.SqlCommand(strVenta, cnnBDANV)
            ' The time of day is dropped from both dates, and both ends of the range are included.
            dapVenta.SelectCommand.Parameters.Add("@Fecha1", SqlDbType.DateTime).Value = dtpFechaIni.Value.Date
            dapVenta.SelectCommand.Parameters.Add("@Fecha2", SqlDbType.DateTime).Value = dtpFechaFin.Value.Date
            dasVenta = New DataSet
            dapVenta.Fill(dasVenta, "tblVenta")
            datVenta = dasVenta.Tables("tblVenta")
            ' Must run before binding, so the grid never shows the amounts.
            Verifica_ImporteCero()
            If Not dasVenta Is Nothing Then
                davVenta = New DataView
                davVenta = dasVenta.Tables("tblVenta").DefaultView
                grdVenta.DataSource = davVenta
                bolFecha = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapVenta.Dispose()
            dasVenta.Dispose()
            cnnBDANV.Close()
            cnnBDANV.Dispose()
        End Try
    End Sub

    Private Sub Verifica_ImporteCero()
        'Usuario sin acceso a importes: sólo ve unidades
        If mPre = 1 Then
            ' aCan is left as it is, so unit counts and their total still show.
            For Each dr As DataRow In datVenta.Rows
                dr("aImp") = 0
                dr("aIva") = 0
                dr("aTot") = 0
                dr("aPrp") = 0
            Next
        End If
    End Sub

    Private Sub Inicializar_campos()
        ' Index 0 is the blank entry, meaning all hours. Setting it can raise
        ' SelectedIndexChanged, which runs Procesa_grid on the table loaded at that moment. On
        ' first load that table has no rows, so no totals are computed.
        cmbHora.SelectedIndex = 0
        Limite_Fechas()
    End Sub

    Private Sub Limite_Fechas()
        Try
            cnnBDAnvFec.ConnectionString = modstrcnnBDANV
            cnnBDAnvFec.Open()
            strAnv = "SELECT MIN(AnvVtaTot_Fecha) FROM AnvVtaTot"
            cmdAnv = New SqlClient.SqlCommand(strAnv, cnnBDAnvFec)
            Try
                datFecha1 = cmdAnv.ExecuteScalar
            Catch ex As Exception
                datFecha1 = Today
            End Try
            strAnv = "SELECT MAX(AnvVtaTot_Fecha) FROM AnvVtaTot"
            cmdAnv = New SqlClient.SqlCommand(strAnv, cnnBDAnvFec)
            Try
                datFecha2 = cmdAnv.ExecuteScalar
            Catch ex As Exception
                datFecha2 = Today
            End Try
            dtpFechaIni.MinDate = datFecha1
            dtpFechaIni.MaxDate = datFecha2
            dtpFechaFin.MinDate = datFecha1
            dtpFechaFin.MaxDate = datFecha2
            dtpFechaIni.Text = datFecha1.ToShortDateString
            dtpFechaFin.Text = datFecha2.ToShortDateString
        Catch ex As Exception
        Finally
            cnnBDAnvFec.Close()
            cnnBDAnvFec.Dispose()
        End Try
    End Sub

    Private Sub Inicializa_tot()
        For intI = 1 To intMax
            decTot(intI) = 0
        Next intI
    End Sub

    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Inicializar_campos()
        Exhibe_grid()
        Procesa_grid()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub ImprimirToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton1.Click
        Try
            ' The shared fields are set just before the dialog opens, because frmAnv_ImpReportes
            ' reads modRep and modDataView.
            modRep = intRep
            ' ToTable in the report form keeps only the rows that pass the hour filter.
            modDataView = davVenta
            Dim forma As New frmAnv_ImpReportes
            forma.ShowDialog()
            forma.Dispose()
            strTipo = "R"
            ' The activity text is the title from "Ventas" onward. If the title lacks "Ventas",
            ' IndexOf gives -1, Substring raises, and the Catch shows the error.
            strActividad = "Reporte: " & Me.Text.Substring(Me.Text.IndexOf("Ventas"))
            Registra_seguridad()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
