' A lookup form that loads rows from a database view into a grid, narrows them as the user types a
' name, and hands the chosen row back through module-level variables before closing. Load fills a
' DataSet once and keeps its DefaultView in davPlu. Each keystroke rebuilds that view's RowFilter,
' and the grid is bound to the filtered view. Double-click or the insert button copies aPlu, aNol
' and aNoc of the current row into modClave, modNol and modNoc. The print button passes the same
' filtered view to the report form and then calls Registra_seguridad.
Imports System.Data.SqlClient
Imports System.Drawing.Image
Imports Microsoft.Win32


Public Class frmAnv_ConsultarCatPlus
    Inherits System.Windows.Forms.Form

    Private claExhibeLogo As New claseExhibeLogo

    Private cnnBDAnv As New SqlConnection
    Private dapPlu As New SqlDataAdapter
    Private dasPlu As New DataSet
    Private cmdPlu As New SqlCommand
    Private strPlu As String

    Private davPlu As New DataView

    Private claRegSeg As New claseRegistraSeguridad

    Private intMensaje As Integer
    Private intZ As Integer
    Private intRes As Integer

    Private Sub frmAnv_ConsultarPlus_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Only Asigna_campos sets modClave, so clearing it here means closing without a pick
        ' leaves it empty rather than holding an earlier selection.
        modClave = ""

        txtNombre.Text = ""


        'Exhibe información en el grid
        Exhibe_grid()

        'Tool tips
        Tool_tips()

        modStrSort = ""

        Dim obj_frm As New claseResizeForm
        obj_frm.ResizeForm(Me, mWidht, mHeight)
        mGrd = grdPlu
        obj_frm.ResizeGrid()

        Me.CenterToScreen()

        Dim objLogo As New claseLogoSierra
        objLogo.clase_ExhibeLogo()
        ' The empty Catch blocks let a missing logo or icon keep the defaults without stopping the
        ' load.
        Try
            PicLogo.Image = objLogo.clase_picLogo1c
        Catch exc As Exception
        End Try

        Try
            Me.Icon = objLogo.clase_icon
        Catch exc As Exception
        End Try

        txtNombre.Focus()

    End Sub

    Private Sub grdPlu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPlu.DoubleClick, grdPlu.Click
        ' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
        If Renglon_Actual(grdPlu) <> -1 Then
            grdPlu.Select(grdPlu.CurrentRowIndex)
        End If
    End Sub

    Private Sub grdPlu_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPlu.DoubleClick
        ' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
        If Renglon_Actual(grdPlu) <> -1 Then
            ' The row is read from the filtered view, so the index matches the row the user sees.
            Asigna_campos()
            Me.Close()
        End If
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        Procesa_grid()
    End Sub

    Private Sub Procesa_grid()

        Ejecuta_Proceso()

        grdPlu.DataSource = davPlu

    End Sub

    Private Sub Ejecuta_Proceso()

        Dim strFiltro As String

        Dim strTextoNombre As String
        ' Single quotes are doubled so the typed text stays inside the quoted literal; for
        ' example, d'a becomes d''a.
        strTextoNombre = EscapaLike(Replace(txtNombre.Text, "'", "''"))


        'Filtro
        strFiltro = "(aNol LIKE '*" + strTextoNombre + "*')"

        davPlu.RowFilter = strFiltro

        'Actualiza panel de información del registro
        modStrFiltro = strFiltro
    End Sub

    Private Sub Inactivar_campos()

        grdPlu.Enabled = False

        InsertarToolStripButton.Enabled = False
        ImprimirToolStripButton.Enabled = False
    End Sub


    Private Sub Asigna_campos()
        ' CurrentRowIndex indexes davPlu, the view the grid is bound to after filtering.
        modClave = davPlu.Item(grdPlu.CurrentRowIndex).Item("aPlu").ToString.Trim

        modNol = davPlu(grdPlu.CurrentRowIndex).Item("aNol").ToString.Trim
        modNoc = davPlu(grdPlu.CurrentRowIndex).Item("aNoc").ToString.Trim

    End Sub


    Private Sub Tool_tips()

        ToolTip1.SetToolTip(grdPlu, "Doble click en registro para insertar" + Chr(13) + "Click en columna para ordenar")

    End Sub


    ''' <summary>
    ''' Shows one message for intMensaje values 1 and 2; any other value shows nothing.
    ''' </summary>
    Private Sub Exhibe_mensaje()
        Select Case intMensaje
            Case 1 : MessageBox.Show("Campo sin información", "Error!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Case 2 : MessageBox.Show("No se permite doble click", "Error!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Select

    End Sub


    Private Sub Exhibe_grid()
        Try
            cnnBDAnv.ConnectionString = modstrcnnBDANV
            cnnBDAnv.Open()

            Try
                ' When mTip is 1, only codes whose first two characters are 93 or 94 are loaded.
                ' Otherwise, or if the test throws, the whole vwPlus view is loaded.
                If mTip = 1 Then
                    strPlu = "SELECT * FROM vwCatPlu WHERE SUBSTRING(aPlu,1,2) = " + PreparaStr("93") + " OR SUBSTRING(aPlu,1,2) = " + PreparaStr("94")
                Else
                    strPlu = "SELECT * FROM vwPlus "
                End If
            Catch ex As Exception
                strPlu = "SELECT * FROM vwPlus "
            End Try

            dapPlu = New SqlDataAdapter(strPlu, cnnBDAnv)
            dasPlu = New DataSet

            dapPlu.Fill(dasPlu, "tblGrid")

            If Not dasPlu Is Nothing Then
                grdPlu.DataSource = dasPlu.Tables("tblGrid")
                davPlu = dasPlu.Tables("tblGrid").DefaultView
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Running this in Finally releases the adapter and connection whether or not Fill
            ' succeeds.
            dapPlu.Dispose()
            dasPlu.Dispose()
            cnnBDAnv.Close()
            cnnBDAnv.Dispose()
        End Try
        Reasignar_NombreLargo()
    End Sub
    Private Sub Reasignar_NombreLargo()
        ' Rows whose long name contains a semicolon get their short name copied into aNol. This
        ' changes only the in-memory table, so the filter, the grid and the report all see the
        ' short name.
        For intZ = 0 To davPlu.Count - 1
            If davPlu.Item(intZ).Item("aNol").ToString.IndexOf(";") <> -1 Then
                davPlu.Item(intZ).Item("aNol") = davPlu.Item(intZ).Item("aNoc")
            End If
        Next
    End Sub

    ''' <summary>
    ''' Blank or whitespace input returns the bare word NULL. Any other input has its quotes doubled
    ''' and is trimmed and wrapped, so 93 becomes '93'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        Dim strTmp As String

        If strValor.Trim = "" Then
            strTmp = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            strTmp = "'" + strValor.Trim + "'"
        End If


        Return strTmp

    End Function

    Private Sub InsertarToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles InsertarToolStripButton.Click
        ' If reading the current row fails, for example on an empty grid, the error is swallowed
        ' and the form stays open.
        Try
            Asigna_campos()
            Me.Close()

        Catch ex As Exception

        End Try

    End Sub

    Private Sub ImprimirToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        Try
            modRep = 84
            ' The report receives the filtered view, so it lists only the rows that match the
            ' typed name.
            modDataView = davPlu
            Dim frmrep As New frmAnv_ImpReportes
            frmrep.ShowDialog()
            frmrep.Dispose()


            ' The audit entry is written only after the report dialog closes without an exception.
            strTipo = "R"
            strActividad = "Reporte: Catálogo de Plus"
            Registra_seguridad()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


End Class
