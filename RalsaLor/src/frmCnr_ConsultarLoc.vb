' Lists every row of the CnrLoc table in a grid and hands the chosen row's key and name back
' through the module variables modClaveLoc and modNombreLoc. On load, Define_conexion builds the
' connection string that Exhibe_grid then uses, so that order must hold. Exhibe_grid fills the
' grid once. A double-click or the insert button copies the current row's fields and closes the
' form. Clicking a column header stores a sort expression in modStrSort.
Imports System.Data.SqlClient

Public Class frmCnr_ConsultarLoc
    'Dim datos
    Dim cnnBDCNR As New SqlConnection
    Dim dapLoc As New SqlDataAdapter
    Dim dasLoc As New DataSet
    Dim cmdLoc As New SqlCommand
    Dim strLoc, strNom As String
    ''' <summary>
    ''' This is the table's default view, and Asigna_campos indexes it with the grid's row index.
    ''' </summary>
    Dim davLoc As New DataView

    Dim intMensaje As Integer
    ''' <summary>
    ''' The value -1 means no row or column has been picked yet. strColSort stays Nothing until the
    ''' first header click, and VB treats Nothing as equal to "".
    ''' </summary>
    Dim intRenglon As Integer = -1
    Dim intCol As Integer = -1, intColAnt As Integer = -1
    Dim strColSort As String
    Dim claLic As New claseLicenciamiento
    Private Sub frmCnr_ConsultarLoc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'datos de acceso y permisos
        Define_conexion()
        ' Both values are cleared first, so a caller sees empty values if the form closes without
        ' a row being chosen.
        modClaveLoc = ""
        modNombreLoc = ""
        'tooltips
        Call Tool_tips()
        'carga grid al abrir el formulario
        Call Exhibe_grid()
        modStrSort = ""

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        Dim cLogoSierra As claseLogoSierra
        Dim clase_formResize = New claseResizeForm
        clase_formResize.ResizeForm(Me, mWidht, mHeight)
        ' ResizeGrid takes no argument, so the grid is passed to it through mGrd before the call.
        mGrd = grdLoc
        clase_formResize.ResizeGrid()
        Me.CenterToScreen()

        cLogoSierra = New claseLogoSierra
        cLogoSierra.clase_ExhibeLogo()
        ' If loading the logo or the icon fails, the error is ignored and the form still opens.
        Try
            PicLogo.Image = cLogoSierra.clase_picLogo1c
        Catch ex As Exception
        End Try

        Try
            Me.Icon = cLogoSierra.clase_icon
        Catch ex As Exception
        End Try

    End Sub
 
    ''' <summary>
    ''' This handler also runs on a double-click, so Orden_grid runs before grdLoc_DoubleClick picks
    ''' the row.
    ''' </summary>
    Private Sub grdLoc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdLoc.DoubleClick, grdLoc.Click
        Orden_grid()
    End Sub

    Private Sub grdLoc_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdLoc.DoubleClick
        ' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
        If Renglon_Actual(grdLoc) <> -1 Then
            Call Asigna_campos()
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
    End Sub
    Private Sub Asigna_campos()
        ' The key is read without a guard. If reading the name fails, the name becomes empty but
        ' the key is still returned.
        strLoc = davLoc.Item(grdLoc.CurrentRowIndex).Item("CnrLoc_Clave").ToString

        Try
            strNom = davLoc.Item(grdLoc.CurrentRowIndex).Item("CnrLoc_Nom").ToString.Trim
        Catch ex As Exception
            strNom = ""
        End Try

        modClaveLoc = strLoc
        modNombreLoc = strNom
    End Sub
    Private Sub Tool_tips()
        'ayuda en linea
        ToolTip1.SetToolTip(grdLoc, "Doble click en registro para insertar" & vbCr & "Click en columna para ordenar")

    End Sub
    Private Sub Orden_grid()
        Dim lugar As System.Drawing.Point
        Dim HTI As DataGrid.HitTestInfo
        lugar = grdLoc.PointToClient(Cursor.Position)
        HTI = grdLoc.HitTest(lugar)
        ' Clicking column 2 gives Asc. Clicking column 2 again gives Desc, and a third click gives
        ' Asc again. Clicking column 3 after that resets the direction to Asc.
        If HTI.Type = DataGrid.HitTestType.ColumnHeader Then
            intColAnt = intCol
            intCol = HTI.Column
            If strColSort = "" Then
                strColSort = "Asc"
            ElseIf intColAnt = intCol Then

                If strColSort = "Desc" Then
                    strColSort = "Asc"
                Else
                    strColSort = "Desc"
                End If
            Else
                strColSort = "Asc"
            End If
            intCol = HTI.Column
            ' The mapping name comes from table style 0, which Exhibe_grid adds. For example, two
            ' clicks on a column mapped to CnrLoc_Nom give "CnrLoc_Nom Desc".
            modStrSort = grdLoc.TableStyles(0).GridColumnStyles.Item(intCol).MappingName & " " & strColSort
        End If

        ' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
        intRenglon = Renglon_Actual(grdLoc)
        If intRenglon <> -1 Then
            grdLoc.Select(intRenglon)
        End If
    End Sub
    Private Sub Exhibe_grid()

        Try
            cnnBDCNR.ConnectionString = modstrCnnBDCNR
            cnnBDCNR.Open()
            strLoc = "SELECT * FROM CnrLoc "
            dapLoc = New SqlDataAdapter(strLoc, cnnBDCNR)
            ' Fill copies the rows into memory, so the grid keeps its data after the connection is
            ' closed below.
            dasLoc = New DataSet : dapLoc.Fill(dasLoc, "TblGrid")

            If Not dasLoc Is Nothing Then

                grdLoc.DataSource = dasLoc.Tables("TblGrid")
                'se asigna el estilo para la tabla
                grdLoc.TableStyles.Add(DataGridTableStyle1)
                davLoc = dasLoc.Tables("TblGrid").DefaultView

            End If


        Catch exc As Exception
                ' The message is built from the VB Err object, not from exc.
                MessageBox.Show("Error al exhibir grid:" _
                                    & CStr(Err.Number) & " " & Err.Description, _
                                    "Error", _
                                    MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapLoc.Dispose()
            dasLoc.Dispose()
            cnnBDCNR.Close()
            cnnBDCNR.Dispose()
        End Try
    End Sub
 
    Private Sub Define_conexion()

        'define los accesos a las tablas
        'si es pc local o servidor
        claLic.Leer_servidor()

        ' The server and password are read from module variables after claLic.Leer_servidor has
        ' run. Pooling is turned off, so every Open starts a new physical connection.
        modstrBDCNR = "BDCnr"

        modstrCnnBDCNR = "Data Source=" & modSvrSql & _
                ";User ID=sa" & _
                ";Password=" & modPswSql & _
                ";Initial Catalog=" & modstrBDCNR & _
                ";POOLING=FALSE"


    End Sub
    Private Sub InsertarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertarToolStripButton.Click
        ' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
        If Renglon_Actual(grdLoc) <> -1 Then
            Call Asigna_campos()
        End If
        ' The form closes even when no row is current. In that case the values cleared in Load
        ' stay empty.
        Me.Close()
    End Sub
    Private Sub ImprimirToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton1.Click
        Try

            ' modRep selects the report that frmAnv_ImpReportes shows modally. Any error it raises
            ' is swallowed.
            modRep = 85
            Dim frmNew As New frmAnv_ImpReportes
            frmNew.ShowDialog()
            frmNew.Dispose()
        Catch exc As Exception

        End Try

    End Sub
 
End Class
