' Loads every row of the view vwRps into a grid once, then narrows the rows in memory as the user
' types, by setting a RowFilter on aNom. A double click on a row, or the Insert button, copies
' that row's trimmed aCve into modClaveRps and closes the form. Printing hands the filtered
' DataView to frmAnv_ImpReportes through modDataView and modRep, then logs the activity. The
' connection is open only inside Exhibe_grid, so all later filtering works on the rows already
' loaded.
Imports System.Data.SqlClient
Public Class frmAnv_ConsultarRps
    Private claExhibeLogo As New claseExhibeLogo
    Private cnnBDAnv As New SqlConnection
    Private dapPlu As New SqlDataAdapter
    Private dasPlu As New DataSet
    Private cmdPlu As New SqlCommand
    Private strPlu As String
    ''' <summary>
    ''' Becomes the table's DefaultView in Exhibe_grid. Filtering, row lookup, the count label and
    ''' the report all read this view.
    ''' </summary>
    Private davPlu As New DataView
    Private claRegSeg As New claseRegistraSeguridad
    Private intMensaje As Integer
    Private Sub frmAnv_ConsultarPlus_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        modClave = ""
        txtNombre.Text = "" 'Inicializa campos
        ' Must run before any filtering or selection, because it is where davPlu gets its rows.
        Exhibe_grid() 'Exhibe grid
        Tool_tips() 'ToolTips
        modStrSort = ""
        'Tamaño y título del formulario
        Dim claResForm As New claseResizeForm
        claResForm.ResizeForm(Me, mWidht, mHeight)
        ' mGrd is assigned just before ResizeGrid, which takes no grid argument.
        mGrd = Me.grdPlu
        claResForm.ResizeGrid()
        Me.CenterToScreen()
        'Exhibe logotipo
        Dim claLogo As New claseLogoSierra
        claLogo.clase_ExhibeLogo()
        ' Errors while loading the logo or icon are ignored, so the form still opens.
        Try
            Me.PicLogo.Image = claLogo.clase_picLogo1c
        Catch exc As Exception
        End Try
        Try
            Me.Icon = claLogo.clase_icon
        Catch exc As Exception
        End Try
        txtNombre.Focus()
    End Sub
    ''' <summary>
    ''' This also handles DoubleClick, so a double click runs both this handler and
    ''' grdPlu_DoubleClick.
    ''' </summary>
    Private Sub grdPlu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdPlu.DoubleClick, grdPlu.Click
        ' A value of -1 means there is no current row.
        ' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
        If Renglon_Actual(grdPlu) <> -1 Then
            grdPlu.Select(grdPlu.CurrentRowIndex)
        End If
    End Sub
    Private Sub grdPlu_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPlu.DoubleClick
        ' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
        If Renglon_Actual(grdPlu) <> -1 Then
            Asigna_campos()
            Me.Close()
        End If
    End Sub
    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        Procesa_grid() 'Carga grid
    End Sub
    Private Sub Procesa_grid()
        Ejecuta_Proceso() 'Procesa datagrid
        grdPlu.DataSource = davPlu
        lblReg.Text = davPlu.Count.ToString
    End Sub
    Private Sub Ejecuta_Proceso()
        Dim sFilter As String
        ' Quotes are doubled before EscapaLike so the text stays inside the filter literal, and
        ' the * on each side matches aNom containing the text anywhere; for example, O'Ha becomes
        ' O''Ha before EscapaLike.
        sFilter = "(aNom LIKE '*" & EscapaLike(txtNombre.Text.Replace("'", "''")) & "*')"
        davPlu.RowFilter = sFilter
        ' Keeps the active filter in the shared modStrFiltro.
        modStrFiltro = sFilter
    End Sub
    Private Sub Inactivar_campos()
        grdPlu.Enabled = False
        InsertarToolStripButton.Enabled = False
        ImprimirToolStripButton.Enabled = False
    End Sub
    Private Sub Asigna_campos()
        ' The grid's row index is looked up in davPlu, so it picks the shown row only while the
        ' grid lists rows in davPlu's order.
        modClaveRps = davPlu.Item(grdPlu.CurrentRowIndex)("aCve").ToString.Trim
    End Sub
    Private Sub Tool_tips()
        ToolTip1.SetToolTip(Me.grdPlu, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")
    End Sub
    Private Sub Exhibe_mensaje()
        Select Case intMensaje
            Case 1
                MessageBox.Show("Campo sin información", "Error!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Case 2
                MessageBox.Show("No se permite doble click", "Error!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Select
    End Sub
    Private Sub Exhibe_grid()
        Try
            cnnBDAnv.ConnectionString = modstrcnnBDANV
            cnnBDAnv.Open()
            strPlu = "SELECT * FROM vwRps "
            dapPlu = New SqlDataAdapter(strPlu, cnnBDAnv)
            'Crea dataset args:(datasetname, dataadapter, strTable)
            dasPlu = New DataSet
            ' The rows stay in memory, so davPlu is still used after the Finally block disposes
            ' the adapter, dataset and connection.
            dapPlu.Fill(dasPlu, "tblGrid")
            If Not dasPlu Is Nothing Then
                grdPlu.DataSource = dasPlu.Tables("tblGrid")
                davPlu = dasPlu.Tables("tblGrid").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPlu.Dispose()
            dasPlu.Dispose()
            cnnBDAnv.Close()
            cnnBDAnv.Dispose()
        End Try
        lblReg.Text = davPlu.Count.ToString
    End Sub
    Private Function PreparaStr(ByVal strValor As String) As String
        ' Blank or whitespace input gives the unquoted word NULL; otherwise quotes are doubled and
        ' the trimmed text is wrapped, so " O'Ha " gives 'O''Ha'.
        If strValor.Trim = "" Then
            Return "NULL"
        End If
        strValor = Replace(strValor, "'", "''") 'Pone 2 caracteres ' devido marca conflicto al asignar a sql server
        Return "'" & strValor.Trim & "'"
    End Function
    Private Sub InsertarToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles InsertarToolStripButton.Click
        ' If Asigna_campos throws, Close is skipped and the error is discarded, so the form stays
        ' open.
        Try
            'Envía información a frm
            Asigna_campos()
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        Try
            ' The report form reads modRep and modDataView, so both are set before ShowDialog. The
            ' report covers only the rows that pass the current filter.
            modRep = 88 ' promotor de ventas
            modDataView = davPlu
            'Pasa Datatable al form de impresión
            Dim frmImp As New frmAnv_ImpReportes
            frmImp.ShowDialog()
            frmImp.Dispose()

            'Registra Actividad en la Bitacora!
            strTipo = "R"
            strActividad = "Reporte: Promotores de Venta"
            Registra_seguridad()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
