' Shows every row of the SegUsuarios table in a grid so the user can pick one, and returns that
' choice through module-level variables. Load clears those variables, fills the grid and the view
' davUsuarios from the database, then sizes the form and shows the logo. A double-click or the
' Insert button copies the current row's key, name and short name into modClave, modNol and
' modNoc, then closes the form. Print hands the same view to the report form and records the
' action with Registra_seguridad.
Imports System.Data.SqlClient
Public Class frmSeg_ConsultarUsuarios
    Inherits System.Windows.Forms.Form

    Dim claExhibeLogo As New claseExhibeLogo

    Dim cnnBDSEG As New SqlConnection
    Dim dapUsuarios As New SqlDataAdapter
    Dim dasUsuarios As New DataSet
    Dim cmdUsuarios As New SqlCommand
    Dim strUsuarios As String
    ''' <summary>
    ''' View over the loaded SegUsuarios table. Asigna_campos reads the chosen row from it, and the
    ''' print button passes it to the report form.
    ''' </summary>
    Private davUsuarios As New DataView

    Dim intMensaje As Integer
    Private intRenglon As Integer = -1
    Private intCol As Integer = -1
    Private intColAnt As Integer = -1
    Private strColSort As String

    Private Sub frmSeg_ConsultarUsuarios_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        sbaPrincipal.Panels.Item(0).Text = modClaveLicencia     'Exhibe la licencia
        sbaPrincipal.Panels.Item(1).Text = modNombreEmpresa      'Exhibe la empresa
        sbaPrincipal.Panels.Item(2).Text = modClaveUsuarioAcceso  'Exhibe el número de usuario
        sbaPrincipal.Panels.Item(3).Text = modNombreUsuarioAcceso 'Exhibe nombre de usuario
        ' Blanked on each load, so a caller that reads modClave after the form closes finds it
        ' empty unless a row was chosen.
        modClaveUsuario = ""
        modStrFiltro = ""
        modStrSort = ""
        modClave = ""

        Exhibe_grid()
        Tool_tips()
        modStrSort = ""

        Cursor.Current() = System.Windows.Forms.Cursors.Default     'Presenta cursor normal

        Dim oResize As New claseResizeForm
        'Redimensión de form
        oResize.ResizeForm(Me, mWidht, mHeight)
        'Redimensión de grid
        mGrd = grdUsuarios
        oResize.ResizeGrid()

        CenterToScreen()
        Dim objLogo As New claseLogoSierra
        objLogo.clase_ExhibeLogo()
        ' If the image or icon cannot be set, the error is ignored so the form still opens.
        Try
            PicLogo.Image = objLogo.clase_picLogo1c
        Catch ExcepcionVariableYaDeclarada As Exception

        End Try
        Try
            Me.Icon = objLogo.clase_icon
        Catch ExcepcionVariableYaDeclarada As Exception

        End Try
    End Sub
    Private Sub grdUsuarios_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdUsuarios.DoubleClick, grdUsuarios.DoubleClick, grdUsuarios.Click
        ' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
        If Renglon_Actual(grdUsuarios) <> -1 Then
            grdUsuarios.Select(grdUsuarios.CurrentRowIndex)
        End If
    End Sub
    Private Sub grdUsuarios_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdUsuarios.DoubleClick
        'Procedimiento de doble click en grid para iniciar área de captura
        ' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
        If Renglon_Actual(grdUsuarios) = -1 Then
        Else
            Asigna_campos()
            Me.Close()
        End If
    End Sub
    Private Sub Asigna_campos()


        ' The grid is bound to the table, and that binding goes through the table's DefaultView,
        ' which is davUsuarios. So CurrentRowIndex points to the same row in the view even after a
        ' column sort.
        modClave = Me.davUsuarios.Item(grdUsuarios.CurrentRowIndex)("SegUsuarios_ClaveUsuario").ToString.Trim
        modNol = Me.davUsuarios.Item(grdUsuarios.CurrentRowIndex)("SegUsuarios_NombreUsuario").ToString.Trim
        modNoc = Me.davUsuarios.Item(grdUsuarios.CurrentRowIndex)("SegUsuarios_NombreCorto").ToString.Trim
    End Sub
    Private Sub Tool_tips()
        ToolTip1.SetToolTip(grdUsuarios, "Doble click en registro para insertar" & Chr(13) & _
                                    "Click en columna para ordenar")
    End Sub
    Private Sub Exhibe_grid()
        Try
            cnnBDSEG.ConnectionString = modstrCnnBDSEG
            cnnBDSEG.Open()
            ' Loads every column and row, with no filter.
            strUsuarios = "SELECT * FROM SegUsuarios "
            dapUsuarios = New SqlDataAdapter(strUsuarios, cnnBDSEG)
            dasUsuarios = New DataSet()
            dapUsuarios.Fill(dasUsuarios, "SegUsuarios")
            If Not dasUsuarios Is Nothing Then
                grdUsuarios.DataSource = dasUsuarios.Tables("SegUsuarios")
                davUsuarios = dasUsuarios.Tables("SegUsuarios").DefaultView
            End If
        Catch excepcionComparacion As Exception
            MessageBox.Show("Error al exhibir grid:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The connection is only needed during Fill, so it is closed whether or not loading
            ' succeeded.
            dapUsuarios.Dispose()
            dasUsuarios.Dispose()
            cnnBDSEG.Close()
            cnnBDSEG.Dispose()
        End Try

    End Sub
    Private Sub InsertarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertarToolStripButton.Click
        Try
            ' If there is no current row, Asigna_campos throws and Close is skipped. The exception
            ' is swallowed, so the form stays open with nothing chosen.
            Asigna_campos()
            Me.Close()
        Catch excepcionComparacion As Exception
        End Try

    End Sub

    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        Try

            ' The report number and view are set before the dialog opens. The security record is
            ' written only after the dialog closes without an exception.
            modRep = 91
            modDataView = davUsuarios

            Dim frmImpReportes As frmAnv_ImpReportes
            frmImpReportes = New frmAnv_ImpReportes
            frmImpReportes.ShowDialog()
            frmImpReportes.Dispose()
            strTipo = "R" 'Reportes
            strActividad = "Reporte: Catálogo de usuarios"
            Registra_seguridad()

        Catch excepcionComparacion As Exception
            MessageBox.Show("Error al imprimir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
