Imports System.Drawing.Printing
Imports System.Data.SqlClient

Public Class frmAnv_ConsultarPlus

    'Declara Propiedades y objetos
    Dim claExhibeLogo As New claseExhibeLogo
    Dim cnnBDAnv As New SqlClient.SqlConnection
    Dim dapPlu As New SqlClient.SqlDataAdapter
    Dim dasPlu As New DataSet
    Dim cmdPlu As New SqlClient.SqlCommand
    Dim strPlu As String
    Dim davPlu As New DataView
    Dim claRegSeg As New claseRegistraSeguridad
    Dim intMensaje As Int32

    Private Sub frmAnv_ConsultarPlus_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'se declara la variable para colocar la varible fija sin asignacion
        modClave = ""

        'Inicializa campos
        txtNombre.Text = ""

        Exhibe_grid()
        Tool_tips()
        modStrSort = ""
        Dim claResize As New claseResizeForm
        claResize.ResizeForm(Me, mWidht, mHeight) 'se llama ala clase y se mandan las variables
        ' mGrd must be set before ResizeGrid.
        mGrd = grdPlu
        claResize.ResizeGrid() 'se rediminciona el tamaño del grid

        'Centra form en la pantalla
        CenterToScreen()

        'Manda llamar la clase para obtener el logo
        Dim claLogo As New claseLogoSierra
        claLogo.clase_ExhibeLogo()

        'Obtiene logo 1c
        Try
            PicLogo.Image = claLogo.clase_picLogo1c
        Catch ex As Exception

        End Try

        'Obtiene ICON
        Try
            Me.Icon = claLogo.clase_icon
        Catch ex As Exception

        End Try

        'Fija el foco en el campo nombre
        txtNombre.Focus()

    End Sub
    ''' <summary>
    ''' Double click runs this handler as well as grdPlu_DoubleClick.
    ''' </summary>
    Private Sub grdPlu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPlu.Click, grdPlu.DoubleClick

        ' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
        If Renglon_Actual(grdPlu) <> -1 Then grdPlu.Select(grdPlu.CurrentRowIndex)

    End Sub

    Private Sub grdPlu_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPlu.DoubleClick

        ' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
        If Renglon_Actual(grdPlu) <> -1 Then
            Asigna_campos()
            Me.Close()
        End If

    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged

        Procesa_grid()

    End Sub
    Private Sub Procesa_grid()

        'Si se escribio el nombre, filtra informacion
        Ejecuta_Proceso()
        grdPlu.DataSource = davPlu

    End Sub
    Private Sub Ejecuta_Proceso()

        'Declaracion de variables
        Dim strNombre As String
        Dim strFiltrado As String
        'Escapa comillas y comodines del texto buscado
        Dim strTexto As String = EscapaLike(Replace(txtNombre.Text, "'", "''"))
        ' Search text is wrapped in * on both sides so names containing it anywhere match.
        ' Brackets enclose *, %, [ and ], and quotes are doubled, so typed text is matched
        ' literally. For example, "50%" becomes "(aNol LIKE '*50[%]*')".
        strNombre = "(aNol LIKE '*" & strTexto & "*')"
        strFiltrado = strNombre
        davPlu.RowFilter = strFiltrado
        modStrFiltro = strFiltrado

    End Sub

    Private Sub Inactivar_campos()

        grdPlu.Enabled = False
        InsertarToolStripButton.Enabled = False
        ImprimirToolStripButton.Enabled = False
    End Sub
    Private Sub Asigna_campos()

        '| Provee 
        modClave = davPlu(grdPlu.CurrentRowIndex).Item("aPlu").ToString.Trim
        modNol = davPlu(grdPlu.CurrentRowIndex).Item("aNol").ToString.Trim
        modNoc = davPlu(grdPlu.CurrentRowIndex).Item("aNoc").ToString.Trim

    End Sub

    Private Sub Tool_tips()

        ToolTip1.SetToolTip(grdPlu, "Doble click en registro para insertar" & vbCr & "Click en columna para ordenar")
    End Sub
    Private Sub Exhibe_mensaje()

        Select Case intMensaje
            Case 1
                'Campo sin información (requerido)
                MessageBox.Show("Campo sin información", "Error!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Case 2
                'No se permite doble click
                MessageBox.Show("No se permite doble click", "Error!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        End Select
    End Sub

    Private Sub Exhibe_grid()

        Try
            cnnBDAnv.ConnectionString = modstrcnnBDANV
            cnnBDAnv.Open()

            strPlu = "SELECT * " & _
                     "FROM vwPlus "

            dapPlu = New SqlClient.SqlDataAdapter(strPlu, cnnBDAnv)

            dasPlu = New DataSet
            dapPlu.Fill(dasPlu, "tblGrid")

            If Not dasPlu Is Nothing Then
                grdPlu.DataSource = (dasPlu.Tables("tblGrid"))
                davPlu = dasPlu.Tables("tblGrid").DefaultView
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Finally

            ' Only the connection and adapter are released here. The filled table stays in use
            ' through davPlu and the grid.
            dapPlu.Dispose()
            dasPlu.Dispose()
            cnnBDAnv.Close()
            cnnBDAnv.Dispose()

        End Try
    End Sub
    '
    ' Para convertir al formato de string en SQL 
    '
    Private Function PreparaStr(ByVal strValor As String) As String

        If strValor.Trim = "" Then
            Return "NULL"

        Else
            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim & "'"
        End If

    End Function

    Private Sub InsertarToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles InsertarToolStripButton.Click

        Try
            ' With no current row, Asigna_campos throws. The exception skips Close, so the window
            ' stays open and nothing is returned.
            Asigna_campos()
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub
    ' Generacion de reporte 
    Private Sub ImprimirToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        Try

            'Declaracion de variables para reporte
            modRep = 84
            ' The report form reads these module values, so they must be set before ShowDialog. It
            ' prints the view as currently filtered.
            modDataView = davPlu

            'Imprime reporte
            Dim frmAnv_ImpReportes As New frmAnv_ImpReportes
            frmAnv_ImpReportes.ShowDialog()
            frmAnv_ImpReportes.Dispose()

            'Registra seguridad
            strTipo = "R"
            strActividad = "Reporte: Catálogo de Plus"
            Registra_seguridad()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

End Class
