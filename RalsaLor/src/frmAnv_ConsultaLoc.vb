''' <summary>
''' Lookup of store locations; the chosen key is handed back through modClave.
''' </summary>
Public Class frmAnv_ConsultaLoc
    Dim cnnBDAnv As New SqlClient.SqlConnection

    Dim dapLoc As New SqlClient.SqlDataAdapter
    Dim dasLoc As New DataSet
    Dim cmdLoc As New SqlClient.SqlCommand
    Dim strLoc As String
    Dim davLoc As New DataView

    Dim intMensaje As Integer
    Dim intRenglon As Integer = -1
    Dim intCol As Integer = -1 ' Para la columna en la que se dio click
    Dim intColAnt As Integer = -1 ' Para saber que columna se ordenó anteriormente
    Dim strColSort As String ' Para indicar si se ordenó en forma ASC o DESC


    Private Sub frmCnr_ConsultaLoc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Cleared so that closing the window without a choice leaves an empty key.
        modClave = ""

        Exhibe_grid()
        Tool_tips()

        Dim ressLoc As New claseResizeForm
        ressLoc.ResizeForm(Me, mWidht, mHeight)
        mGrd = grdLoc

        'Activar ordenamiento del grid
        ressLoc.ResizeGrid()

        Me.CenterToScreen()

        Dim clasegpologo As New claseLogoSierra
        clasegpologo.clase_ExhibeLogo()
        'Logo reporte
        Try
            ' A missing logo or icon is ignored so the form still opens.
            PicLogo.Image = clasegpologo.clase_picLogo1c
        Catch efLogoChico As Exception
        End Try

        Try
            Me.Icon = clasegpologo.clase_icon
        Catch efLogoChico As Exception
        End Try

        modStrSort = ""

    End Sub
    ''' <summary>
    ''' Handles both Click and DoubleClick, so a double-click also runs Orden_grid alongside
    ''' grdLoc_DoubleClick.
    ''' </summary>
    Private Sub grdLoc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdLoc.DoubleClick, grdLoc.Click
        Orden_grid()
    End Sub

    Private Sub grdLoc_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdLoc.DoubleClick
        'Validar posicionamiento del registro 
        ' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
        If Renglon_Actual(grdLoc) <> -1 Then
            Asigna_campos()
            Me.Close()
        End If

    End Sub

    Private Sub grdLoc_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdLoc.CurrentCellChanged
        ' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
        If Renglon_Actual(grdLoc) <> -1 Then
            grdLoc.Select(grdLoc.CurrentRowIndex)
        End If
    End Sub

    Private Sub Inactivar_campos()
        grdLoc.Enabled = False
        InsertarToolStripButton.Enabled = False
        ImprimirToolStripButton.Enabled = False
    End Sub

    Private Sub Asigna_campos()
        ' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
        If Renglon_Actual(grdLoc) <> -1 Then
            ' The grid shows the table's DefaultView, so the row index matches davLoc's order even
            ' after sorting.
            strLoc = davLoc.Item(grdLoc.CurrentRowIndex).Item("AnvLoc_Loc").ToString

            modClave = strLoc
        End If
    End Sub

    Private Sub Tool_tips()
        '009 para toltips
        ToolTip1.SetToolTip(grdLoc, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")
    End Sub

    Private Sub Exhibe_mensaje()
        Select Case intMensaje
            Case 1
                MessageBox.Show("Campo sin información", "Error!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Case 2
                MessageBox.Show("No se permite doble click", "Error!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Select
    End Sub

    ''' <summary>
    ''' Updates modStrSort on header clicks and keeps the current row selected.
    ''' </summary>
    Private Sub Orden_grid()
        Dim Posic As Point
        Dim ghtiInfo As System.Windows.Forms.DataGrid.HitTestInfo

        Posic = grdLoc.PointToClient(Cursor.Position)
        ghtiInfo = grdLoc.HitTest(Posic)

        If ghtiInfo.Type = DataGrid.HitTestType.ColumnHeader Then
            intColAnt = intCol
            intCol = ghtiInfo.Column
            ' strColSort starts as Nothing, which compares equal to "", so the first header click
            ' sorts ascending; the same column toggles, another column restarts at Asc.
            If strColSort = "" Then
                strColSort = "Asc"
            Else
                If intColAnt = intCol Then
                    If strColSort = "Desc" Then
                        strColSort = "Asc"
                    Else
                        strColSort = "Desc"
                    End If
                Else
                    strColSort = "Asc"
                End If
            End If

            intCol = ghtiInfo.Column
            ' Builds "<column mapping> <direction>"; for example, two clicks on the Localización
            ' header give "AnvLoc_Des Asc" then "AnvLoc_Des Desc". The index counts
            ' GridColumnStyles, which holds Clav, Local and Urlx.
            modStrSort = grdLoc.TableStyles.Item(0).GridColumnStyles(intCol).MappingName & " " & strColSort

        End If
        ' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
        intRenglon = Renglon_Actual(grdLoc)
        If intRenglon <> -1 Then
            grdLoc.Select(intRenglon)
        End If

    End Sub

    Private Sub Exhibe_grid()
        Try
            cnnBDAnv.ConnectionString = modstrcnnBDANV
            cnnBDAnv.Open()

            strLoc = "SELECT * FROM AnvLoc "


            'Se cargan datos a la tabla.
            dapLoc = New SqlClient.SqlDataAdapter(strLoc, cnnBDAnv)
            dasLoc = New DataSet()
            ' "TblGrid" must match DataGridTableStyle1.MappingName or the column styles are not
            ' applied.
            dapLoc.Fill(dasLoc, "TblGrid")

            'Se validan datos generales
            If dasLoc IsNot Nothing Then
                'Se establece origen del grid
                grdLoc.DataSource = dasLoc.Tables("TblGrid")
                ' Creo un nuevo DataView para almacenar la tabla default 
                davLoc = dasLoc.Tables("TblGrid").DefaultView()

                ' CurrentRowIndex is -1 when the query returned no rows.
                ' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
                If Renglon_Actual(grdLoc) <> -1 Then
                    grdLoc.Select(0)
                End If
            End If

        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid:" & Err.Number & " " & Err.Description, _
                "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapLoc.Dispose()
            dasLoc.Dispose()
            cnnBDAnv.Close()
            cnnBDAnv.Dispose()

        End Try

    End Sub

    Private Sub InsertarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertarToolStripButton.Click
        ' With no current row the key stays empty and the window still closes.
        Asigna_campos()
        Me.Close()
    End Sub

    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        Try
            modRep = 85
            Dim rptReportes As New frmAnv_ImpReportes

            ' ShowDialog blocks, so Dispose runs only after the report window closes.
            rptReportes.ShowDialog()
            rptReportes.Dispose()

        Catch ex As Exception
        End Try

    End Sub
End Class
