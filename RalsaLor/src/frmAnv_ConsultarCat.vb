Imports System.Data.SqlClient
Public Class frmAnv_ConsultarCat
    Inherits System.Windows.Forms.Form

    Dim claExhibeLogo As New claseExhibeLogo

    Dim cnnBDAnv As New SqlConnection
    Dim dapPlu As New SqlDataAdapter
    Dim dasPlu As New DataSet
    Dim cmdPlu As New SqlCommand
    Dim strPlu As String
    Dim davPlu As New DataView
    Dim claRegSeg As New claseRegistraSeguridad
    Dim intMensaje As Integer

    'NOTAS: SE CARGA EL DATAGRID CON LA TABLA DE CATEGORIAS
    '       AL DAR DOBLE CLICK SE TOMA EL NUMERO DE CATEGORIA

    Private Sub frmAnv_ConsultarCat_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Cleared first so that closing without choosing leaves the caller an empty code.
        modClave = ""              'inicializa la variable en blanco
        txtNombre.Text = ""
        Exhibe_grid()
        Tool_tips()
        modStrSort = ""

        'Logotipo

        Dim objResizeForm As New claseResizeForm
        objResizeForm.ResizeForm(Me, mWidht, mHeight)

        mGrd = grdPlu
        objResizeForm.ResizeGrid()
        Me.CenterToScreen()

        Dim claLogo As New claseLogoSierra
        claLogo.clase_ExhibeLogo()

        ' Logo and icon failures are ignored so the form still opens.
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

    ''' <summary>
    ''' This also runs on double click, next to grdPlu_DoubleClick, and highlights the whole current
    ''' row.
    ''' </summary>
    Private Sub grdPlu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPlu.Click, grdPlu.DoubleClick
        ' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
        If Renglon_Actual(grdPlu) <> -1 Then
            grdPlu.Select(grdPlu.CurrentRowIndex)
        End If
    End Sub


    Private Sub grdPlu_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPlu.DoubleClick
        ' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
        If Renglon_Actual(grdPlu) <> -1 Then        'Si esta en un rengión activo
            Asigna_campos()                         'Almacena datos del rengión
            Me.Close()
        End If
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        Procesa_grid()
    End Sub


#Region "Funciones y Subs"

    Private Sub Procesa_grid()
        Ejecuta_Proceso()
        grdPlu.DataSource = davPlu 'Carga el DataGrid segun el filtro establecido
    End Sub

    Private Sub Ejecuta_Proceso()
        Dim strFiltro As String
        ' Each typed character that the RowFilter LIKE syntax treats as a wildcard or bracket is
        ' wrapped in brackets so it matches literally, and a single quote is doubled because the
        ' filter value sits inside quotes. Typing 50%'s gives the filter (aNol LIKE '*50[%]''s*').
        Dim strBusca As String = EscapaLike(Replace(txtNombre.Text, "'", "''"))
        ' The leading and trailing asterisks match the text anywhere in the name, and empty text
        ' matches every row.
        strFiltro = "(aNol LIKE '*" & strBusca & "*')"
        davPlu.RowFilter = strFiltro
        modStrFiltro = strFiltro
    End Sub

    Private Sub Inactivar_campos()
        grdPlu.Enabled = False
        InsertarToolStripButton.Enabled = False
        ImprimirToolStripButton.Enabled = False
    End Sub

    Private Sub Asigna_campos()
        ' CurrentRowIndex is used as an index into davPlu, which the grid shows, so filtering and
        ' column sorting keep them in step. With no row selected the index is -1 and this line
        ' throws.
        modClave = davPlu(grdPlu.CurrentRowIndex)("aPlu").ToString.Trim
        modNol = davPlu(grdPlu.CurrentRowIndex)("aNol").ToString.Trim
    End Sub

    Private Sub Tool_tips()
        ToolTip1.SetToolTip(grdPlu, "Doble click en registro para insertar" & Chr(13) & _
                                     "Click en columna para ordenar")
    End Sub

    Private Sub Exhibe_mensaje()
        Select Case intMensaje
            Case 1
                MessageBox.Show("Campo sin información", "Error!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Case 2
                MessageBox.Show("No se permite doble click", "Error!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Select
    End Sub

    'Exhibe el contenido del grid NOTA: se utiliza la misma cadena de conexion que al dar de alta en las 
    '                                   diferentes tablas
    Private Sub Exhibe_grid()

        Try
            cnnBDAnv.ConnectionString = modstrcnnBDANV

            cnnBDAnv.Open()

            strPlu = "SELECT * FROM vwCat "
            dapPlu = New SqlDataAdapter(strPlu, cnnBDAnv)
            dasPlu = New DataSet
            ' The name tblGrid must match DataGridTableStyle1.MappingName or the column styles are
            ' not applied.
            dapPlu.Fill(dasPlu, "tblGrid")      'se le asigna un nombre de tabla virtual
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
    End Sub

    Private Function PreparaStr(ByVal strValor As String) As String        'Agrega apostrofes
        If strValor.Trim = "" Then Return "NULL"               'Regresa "Nulo" en caso de ser cadena vacia
        strValor = Replace(strValor, "'", "''")                'Inserta apostrofe adicional cuando hay uno dentro de la cadena
        Return ("'" & strValor.Trim & "'")                     'Incluye apostrofes        
    End Function

#End Region

    Private Sub InsertarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertarToolStripButton.Click
        Try
            ' When no row is selected the exception is swallowed, Me.Close is skipped and the form
            ' stays open.
            Asigna_campos()                         'Almacena datos del rengión 
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        Try
            modRep = 82
            ' The report receives the view with its current filter, so only the listed rows are
            ' printed.
            modDataView = davPlu
            Dim frmA As frmAnv_ImpReportes
            frmA = New frmAnv_ImpReportes
            frmA.ShowDialog()

            frmA.Dispose()

            strTipo = "R"
            strActividad = "Reporte: Catálogo de Categorías"

            Registra_seguridad()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

End Class
