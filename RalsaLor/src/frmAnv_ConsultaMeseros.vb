' Loads every row of the vwMros view into a grid so the user can pick one. The chosen row's aMro,
' aNol and aNoc values go into the shared module variables modClave, modNol and modNoc, and then
' the form closes. The grid is filled once on load through a connection that is opened and closed
' inside Exhibe_grid. Printing passes the same DataView to a report form and then logs the action.
' An empty modClave after closing means no row was picked.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows.Forms.DataGrid
Public Class frmAnv_ConsultaMeseros
    Inherits System.Windows.Forms.Form

    Dim claExhibeLogo As New claseExhibeLogo
    Dim cnnBDAnv As New SqlConnection
    Dim dapMro As New SqlDataAdapter
    Dim dasMro As New DataSet
    Dim cmdMro As New SqlCommand
    Dim strMro As String
    Dim davMro As New DataView
    Dim claRegSeg As New claseRegistraSeguridad
    Dim intMensaje As Integer
    Private Sub frmAnv_ConsultaMeseros_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Cleared first so that closing without a selection leaves it empty.
        modClave = ""
        Exhibe_grid()
        Tool_tips()
        Dim objs As New claseResizeForm
        Call objs.ResizeForm(Me, mWidht, mHeight)
        ' ResizeGrid takes no argument, so mGrd must point at this grid before it is called.
        mGrd = grdMro
        Call objs.ResizeGrid()
        Me.CenterToScreen()
        Dim objLogoSierra As New claseLogoSierra
        objLogoSierra.clase_ExhibeLogo()
        Try
            Me.PicLogo.Image = objLogoSierra.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = objLogoSierra.clase_icon
        Catch ex As Exception
        End Try
        modStrSort = ""
    End Sub
    ''' <summary>
    ''' Handles both Click and DoubleClick and highlights the whole current row. When Renglon_Actual
    ''' returns -1, nothing is selected.
    ''' </summary>
    Private Sub grdMro_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdMro.DoubleClick, grdMro.Click
        ' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
        If Renglon_Actual(grdMro) <> -1 Then
            grdMro.Select(grdMro.CurrentRowIndex)
        End If
    End Sub

    Private Sub grdMro_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdMro.DoubleClick
        ' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
        If Renglon_Actual(grdMro) <> -1 Then
            Asigna_campos()
            Me.Close()
        End If
    End Sub

    Private Sub Inactivar_campos()
        grdMro.Enabled = False
        InsertarToolStripButton.Enabled = False
        ImprimirToolStripButton.Enabled = False
    End Sub

    Private Sub Asigna_campos()
        ' Rows are read through davMro by CurrentRowIndex. davMro is the DefaultView the grid
        ' displays, so after a column sort the index still refers to the row the user sees.
        modClave = davMro.Item(grdMro.CurrentRowIndex)("aMro").ToString.Trim
        modNol = davMro.Item(grdMro.CurrentRowIndex)("aNol").ToString.Trim
        modNoc = davMro.Item(grdMro.CurrentRowIndex)("aNoc").ToString.Trim
    End Sub

    Private Sub Tool_tips()
        ToolTip1.SetToolTip(grdMro, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")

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

            strMro = "SELECT * FROM vwMros "

            dapMro = New SqlDataAdapter(strMro, cnnBDAnv)
            dasMro = New DataSet

            ' The Finally block disposes the adapter and DataSet and closes the connection. The
            ' filled table keeps its rows, so the grid and davMro stay usable afterwards.
            dapMro.Fill(dasMro, "tblGrid")

            If Not dasMro Is Nothing Then
                grdMro.DataSource = dasMro.Tables("tblGrid")
                davMro = dasMro.Tables("tblGrid").DefaultView

                ' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
                If Renglon_Actual(grdMro) <> -1 Then
                    grdMro.Select(0)
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapMro.Dispose()
            dasMro.Dispose()
            cnnBDAnv.Close()
            cnnBDAnv.Dispose()
        End Try
    End Sub

    Private Sub InsertarToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles InsertarToolStripButton.Click
        Try
            ' With no rows, the davMro lookup throws. The empty Catch then leaves the form open
            ' without a message.
            Call Asigna_campos()
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ImprimirToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        Try
            ' Both values are set before the dialog opens. davMro carries whatever sort the user
            ' applied in the grid.
            modRep = 97
            modDataView = davMro
            Dim frm As New frmAnv_ImpReportes
            frm.ShowDialog()
            frm.Dispose()

            strTipo = "R" 'Reporte 
            strActividad = "Reporte: Catálogo de Empleados"
            ' Runs only after the report dialog has closed without an exception.
            Call Registra_seguridad()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
