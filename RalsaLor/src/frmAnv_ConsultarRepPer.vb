Imports System.Data.SqlClient
''' <summary>
''' Consulta de reportes personalizados (vwRpe); devuelve la clave en modRepPer y el nombre en
''' modNomRepPer.
''' </summary>
Public Class frmAnv_ConsultarRepPer
    Inherits System.Windows.Forms.Form

    Dim cnnBDAnv As New SqlConnection
    Dim dapRep As New SqlDataAdapter
    Dim dasRep As New DataSet
    Dim davRep As New DataView

    Private Sub frmAnv_ConsultarRepPer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        modRepPer = ""             'en blanco si se cierra sin escoger
        modNomRepPer = ""
        txtNombre.Text = ""
        Exhibe_grid()
        ToolTip1.SetToolTip(grdPlu, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")

        Dim objResizeForm As New claseResizeForm
        objResizeForm.ResizeForm(Me, mWidht, mHeight)
        mGrd = grdPlu
        objResizeForm.ResizeGrid()
        Me.CenterToScreen()

        Dim claLogo As New claseLogoSierra
        claLogo.clase_ExhibeLogo()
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
            modRepPer = davRep(grdPlu.CurrentRowIndex)("aCve").ToString.Trim
            modNomRepPer = davRep(grdPlu.CurrentRowIndex)("aDes").ToString.Trim
            Me.Close()
        End If
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        'Búsqueda por aproximación en el nombre; los comodines se toman como texto
        Dim strBusca As String = EscapaLike(Replace(txtNombre.Text, "'", "''"))
        davRep.RowFilter = "(aDes LIKE '*" & strBusca & "*')"
    End Sub

    Private Sub Exhibe_grid()
        Try
            cnnBDAnv.ConnectionString = modstrcnnBDANV
            cnnBDAnv.Open()
            dapRep = New SqlDataAdapter("SELECT * FROM vwRpe ORDER BY aCve", cnnBDAnv)
            dasRep = New DataSet
            dapRep.Fill(dasRep, "tblGrid")      'tblGrid es el MappingName del estilo del grid
            grdPlu.DataSource = dasRep.Tables("tblGrid")
            davRep = dasRep.Tables("tblGrid").DefaultView
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapRep.Dispose()
            cnnBDAnv.Close()
        End Try
    End Sub

End Class
