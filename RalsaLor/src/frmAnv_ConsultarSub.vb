Imports System.Data.SqlClient
''' <summary>
''' Consulta de subcategorías (vwSub); devuelve la clave en modClave y el nombre en modNol.
''' </summary>
Public Class frmAnv_ConsultarSub
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The connection is reused by each call to Exhibe_grid, which sets its connection string,
    ''' opens it, fills, and closes it in Finally, so it is not held open while the form is shown.
    ''' </summary>
    Dim cnnBDAnv As New SqlConnection
    Dim dapPlu As New SqlDataAdapter
    Dim dasPlu As New DataSet
    ''' <summary>
    ''' Starts as an empty view and is replaced by the filled table's DefaultView; the grid is bound
    ''' to that same table, so the name filter, the chosen row and printing all act on the rows the
    ''' grid shows.
    ''' </summary>
    Dim davPlu As New DataView

    Private Sub frmAnv_ConsultarSub_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Cleared first so that a caller reading modClave after the dialog closes gets an empty
        ' string unless a row was double-clicked or inserted.
        modClave = ""              'en blanco si se cierra sin escoger
        txtNombre.Text = ""
        Exhibe_grid()
        ToolTip1.SetToolTip(grdPlu, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")
        modStrSort = ""

        Dim objResizeForm As New claseResizeForm
        objResizeForm.ResizeForm(Me, mWidht, mHeight)
        ' ResizeGrid is called with no argument, so mGrd is pointed at this form's grid just
        ' before the call.
        mGrd = grdPlu
        objResizeForm.ResizeGrid()
        Me.CenterToScreen()

        Dim claLogo As New claseLogoSierra
        claLogo.clase_ExhibeLogo()
        ' Logo and icon each sit in their own empty Try, so a failure in one leaves the default
        ' image or icon and does not stop the other or the focus call.
        Try
            PicLogo.Image = claLogo.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = claLogo.clase_icon
        Catch ex As Exception
        End Try
        txtNombre.Focus()
    End Sub

    Private Sub grdPlu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPlu.Click
        ' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
        If Renglon_Actual(grdPlu) <> -1 Then grdPlu.Select(grdPlu.CurrentRowIndex)
    End Sub

    Private Sub grdPlu_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPlu.DoubleClick, InsertarToolStripButton.Click
        ' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
        If Renglon_Actual(grdPlu) <> -1 Then
            ' The fields are read before Close, while davPlu and the grid's current row are still
            ' live.
            Asigna_campos()
            Me.Close()
        End If
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        'Búsqueda por aproximación en el nombre; los comodines se toman como texto
        Dim strBusca As String = EscapaLike(Replace(txtNombre.Text, "'", "''"))
        ' Quotes are doubled before EscapaLike so that a name such as O'Re stays inside the quoted
        ' literal of the filter expression.
        davPlu.RowFilter = "(aNol LIKE '*" & strBusca & "*')"
        ' The filter text is copied to modStrFiltro, so the last search applied here is kept after
        ' the form closes.
        modStrFiltro = davPlu.RowFilter
    End Sub

    Private Sub Asigna_campos()
        ' CurrentRowIndex indexes the filtered view, so with a filter active it picks the visible
        ' row and not the row at that position in the full table.
        modClave = davPlu(grdPlu.CurrentRowIndex)("aPlu").ToString.Trim
        modNol = davPlu(grdPlu.CurrentRowIndex)("aNol").ToString.Trim
    End Sub

    Private Sub Exhibe_grid()
        Try
            cnnBDAnv.ConnectionString = modstrcnnBDANV
            cnnBDAnv.Open()
            dapPlu = New SqlDataAdapter("SELECT * FROM vwSub ORDER BY aPlu", cnnBDAnv)
            dasPlu = New DataSet
            dapPlu.Fill(dasPlu, "tblGrid")      'tblGrid es el MappingName del estilo del grid
            grdPlu.DataSource = dasPlu.Tables("tblGrid")
            davPlu = dasPlu.Tables("tblGrid").DefaultView
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs whether or not Fill succeeded; the DataSet keeps the rows, so the grid stays
            ' usable after the connection closes.
            dapPlu.Dispose()
            cnnBDAnv.Close()
        End Try
    End Sub

    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        Try
            ' The report form is handed davPlu itself through modDataView, with whatever name
            ' filter and column sort are applied at that moment.
            modRep = 83
            modDataView = davPlu
            Dim frmA As New frmAnv_ImpReportes
            frmA.ShowDialog()
            frmA.Dispose()

            ' strTipo and strActividad are set just before Registra_seguridad, which runs only if
            ' the report dialog opened and closed without an exception.
            strTipo = "R"
            strActividad = "Reporte: Catálogo de Subcategorías"
            Registra_seguridad()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
