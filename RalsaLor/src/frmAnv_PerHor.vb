' Shows the AnvHor table, one row per hour with an order value and a selection value, in a grid,
' lets the user edit one row's order and selection, and can reset the hours 00 to 23 to defaults.
' Exhibe_grid reloads the whole table into davVenta sorted by AnvHor_Ord, and Procesa_grid then
' applies the combo's filter and rebinds the grid. Clicking a row copies it into the edit controls
' through Asigna_campos. The update button runs a parameterized UPDATE keyed on strHor, so strHor,
' strOrd and strSel must be set before Actualizar_AnvHor is called. Audit entries go through
' Registra_seguridad after strTipo and strActividad are set.
Option Strict Off
Option Explicit On 

Imports System.Data.SqlClient

Public Class frmAnv_PerHor
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#Region " Declarar variables y constantes para conexión con SQL "
    ''' <summary>
    ''' Exhibe_grid disposes this connection after every load, so each method that opens it assigns
    ''' ConnectionString again first.
    ''' </summary>
    Dim cnnBDANV As New SqlConnection
    Dim cnnBDAnvfac As New SqlConnection
    ' Datos de : AnvHor para el grid 
    Dim dapVenta As New SqlDataAdapter
    Dim dasVenta As New DataSet
    Dim cmdVenta As New SqlCommand
    Dim strVenta As String
    ''' <summary>
    ''' The grid is bound to this view, so grid row indexes are positions in the sorted and filtered
    ''' view, not in the underlying table.
    ''' </summary>
    Dim davVenta As New DataView
    ' Datos de: AnvHor para insertar / actualizar / borrar 
    Dim cmdDatos As New SqlCommand
    Dim darDatos As SqlDataReader
    Dim strDatos As String

    Dim dapAnv As New SqlDataAdapter
    Dim dasAnv As New DataSet
    Dim darAnv As SqlDataReader
    Dim cmdAnv As New SqlCommand
    Dim davAnv As New DataView
    Dim strAnv As String
    Dim strHor As String

    Dim Respuesta As Object
    Dim strFiltro As String
    Dim strI As String
    Dim intI As Integer
    Dim intJ As Integer
    Dim intRenglon As Integer = -1
    Dim intCol As Integer = -1
    Dim intColAnt As Integer = -1
    Dim strColSort As String
    Dim strOrd As String
    Dim strSel As String

    Dim decTot(12) As Decimal
    Dim intMax As Integer = 12
    Dim decAnual As Decimal
    Dim ctrStrTot(14) As String

    Dim strFilFecha As String
    Dim strFilLoc As String
    Dim strFilTipo As String
    Dim strFilSel As String

    Dim strImpIni As String
    Dim strImpFin As String
    Dim strFacIni As String
    Dim strFacFin As String
    Dim strLoc As String

    ''' <summary>
    ''' Set only after a grid edit is saved; on close it produces a single audit entry for the whole
    ''' session.
    ''' </summary>
    Dim bolStatusModif As Boolean = False

    Dim bolInstalarRep As Boolean
#End Region

#Region " Cargar grid y definir estado inicial del form "
    Private Sub frmAnv_PerHor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        modStrFiltro = ""
        modStrSort = ""
        modStrFactura = ""
        cmbSel.SelectedIndex = 0
        Exhibe_grid()
        ' The edit controls stay hidden until a grid row is clicked.
        lblDesc.Visible = False
        txtOrd.Visible = False
        nudSel.Visible = False
        btnActualizar.Visible = False
        gbxAct.Visible = False
        Cursor.Current = System.Windows.Forms.Cursors.Default

        Dim resform As claseResizeForm = New claseResizeForm
        resform.ResizeForm(Me, mWidht, mHeight)

        ' mGrd is assigned before ResizeGrid is called, which takes no grid argument.
        mGrd = grdVenta
        resform.ResizeGrid()

        Me.CenterToScreen()

        Dim logo As New claseLogoSierra
        logo.clase_ExhibeLogo()
        ' A failure to load the logo image or the icon is ignored, so the form still opens.
        Try
            PicLogo.Image = logo.clase_picLogo1c
        Catch ex As Exception

        End Try
        Try
            Me.Icon = logo.clase_icon
        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmAnv_PerHor_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        If bolStatusModif = True Then
            strTipo = "M"
            strActividad = "Modificación: Se modificó reporte anual por hora concentrado"
            Registra_seguridad()
        End If
    End Sub
#End Region

    ''' <summary>
    ''' The full table is reloaded into a fresh view first, so index 0 shows every row and any
    ''' earlier filter does not carry over.
    ''' </summary>
    Private Sub cmbSel_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSel.SelectedIndexChanged
        Exhibe_grid()
        Procesa_grid()
    End Sub

    ''' <summary>
    ''' Click and DoubleClick both open the editor for the current row; the guard skips an empty
    ''' grid.
    ''' </summary>
    Private Sub grdventa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdVenta.DoubleClick, grdVenta.Click
        ' CurrentRowIndex is -1 when the grid has no rows.
        ' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
        If Not Renglon_Actual(grdVenta) = -1 Then
            grdVenta.Select(grdVenta.CurrentRowIndex)
            Asigna_campos()
        End If
    End Sub


    Private Sub btnActualizar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnActualizar.Click
        ' Actualiza_datos reads these fields along with strHor, which Asigna_campos captured when
        ' the row was clicked.
        strOrd = txtOrd.Text
        strSel = nudSel.Text
        Actualizar_AnvHor()
        bolStatusModif = True
        lblDesc.Text = ""
        txtOrd.Text = ""
        ' With Option Strict Off, the integer is converted to the text "1".
        nudSel.Text = 1
        lblDesc.Visible = False
        txtOrd.Visible = False
        nudSel.Visible = False
        btnActualizar.Visible = False
        gbxAct.Visible = False
        cmbSel.Enabled = True
        Exhibe_grid()
        Procesa_grid()
    End Sub
#Region " Procesa: Ejecuta_proceso, Exhibe_grid "
    Private Sub Procesa_grid()
        Ejecuta_Proceso()
        grdVenta.DataSource = davVenta
    End Sub

    ''' <summary>
    ''' Index 0 means no filter. Any other item filters on its text, so an item "2" yields
    ''' "(AnvHor_Sel = '2')". The filter is also stored in modStrFiltro.
    ''' </summary>
    Private Sub Ejecuta_Proceso()
        If Not cmbSel.SelectedIndex = 0 Then
            strFilSel = "(AnvHor_Sel = " & PreparaStr(cmbSel.SelectedItem.ToString) & ")"
            strFiltro = strFilSel
            davVenta.RowFilter = strFiltro
            modStrFiltro = strFiltro
        End If
    End Sub

    Private Sub Exhibe_grid()
        Try
            cnnBDANV.ConnectionString = modstrcnnBDANV
            cnnBDANV.Open()
            ' The ORDER BY sets the grid's row order, which AnvHor_Ord controls and which the edit
            ' form changes.
            strVenta = "SELECT * FROM AnvHor ORDER BY AnvHor_Ord"
            dapVenta.SelectCommand = New SqlCommand(strVenta, cnnBDANV)
            dasVenta = New DataSet
            dapVenta.Fill(dasVenta, "grdVenta")
            If Not dasVenta Is Nothing Then
                davVenta = New DataView
                davVenta = dasVenta.Tables("grdVenta").DefaultView
                grdVenta.DataSource = davVenta
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapVenta.Dispose()
            dasVenta.Dispose()
            cnnBDANV.Close()
            cnnBDANV.Dispose()
        End Try
    End Sub
#End Region

#Region " Instrucciones para actualizar "
    ''' <summary>
    ''' Only the SQL text passed through strDatos is executed, by Actualiza_datos. That method
    ''' catches its own errors, so the beep sounds even when the update fails.
    ''' </summary>
    Private Sub Actualizar_AnvHor()
        Try
            strAnv = "UPDATE AnvHor SET AnvHor_Ord = " & _
                    "@Ord ,AnvHor_Sel = @Sel" & _
                    " WHERE AnvHor_Hor = @Hor"
            dapAnv.UpdateCommand = New SqlCommand(strAnv, cnnBDANV)
            strDatos = strAnv
            Actualiza_datos()
            Beep()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapAnv.Dispose()
        End Try
    End Sub


    Private Sub Actualiza_datos()
        Try
            cnnBDANV.ConnectionString = modstrcnnBDANV
            cnnBDANV.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDANV)
            cmdDatos.Parameters.AddWithValue("@Ord", ValorParametro(strOrd))
            cmdDatos.Parameters.AddWithValue("@Sel", ValorParametro(strSel))
            cmdDatos.Parameters.AddWithValue("@Hor", ValorParametro(strHor))
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDANV.Close()
        End Try
    End Sub

    ''' <summary>
    ''' "  5 " returns "5". Nothing, "" or all-space text returns DBNull.Value, so the column is set
    ''' to NULL.
    ''' </summary>
    Private Function ValorParametro(ByVal strValor As String) As Object
        If strValor Is Nothing OrElse strValor.Trim = "" Then
            Return DBNull.Value
        End If
        Return strValor.Trim
    End Function

    ''' <summary>
    ''' Quotes are doubled before trimming, so " O'B " becomes 'O''B'. Blank text returns the
    ''' unquoted literal NULL for use in a RowFilter.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        End If
        Dim strValor2 As String
        strValor2 = Replace(strValor, "'", "''")
        Return "'" & strValor2.Trim & "'"
    End Function
#End Region

#Region " Asigna campos a controles del form "
    ''' <summary>
    ''' The combo is locked while editing, so the filter, and with it the row positions, cannot
    ''' change before the update.
    ''' </summary>
    Private Sub Asigna_campos()

        cmbSel.Enabled = False
        lblDesc.Visible = True
        txtOrd.Visible = True
        nudSel.Visible = True
        btnActualizar.Visible = True
        gbxAct.Visible = True

        ' This hour is the key for the later UPDATE's WHERE clause.
        strHor = davVenta.Item(grdVenta.CurrentRowIndex).Item("AnvHor_Hor").ToString.Trim()
        lblDesc.Text = davVenta.Item(grdVenta.CurrentRowIndex).Item("AnvHor_Hor").ToString.Trim()
        txtOrd.Text = davVenta.Item(grdVenta.CurrentRowIndex).Item("AnvHor_Ord").ToString.Trim()
        nudSel.Text = davVenta.Item(grdVenta.CurrentRowIndex).Item("AnvHor_Sel").ToString.Trim()

    End Sub
#End Region

#Region " Grabar el original "
    ''' <summary>
    ''' Runs 24 updates for hours 00 to 23, each setting order equal to the hour and selection to 1.
    ''' For example, intI = 7 gives strHor "07" and strOrd "07". Only rows that already exist are
    ''' changed, and each update opens and closes its own connection.
    ''' </summary>
    Private Sub Grabar_Original()
        intI = 0
        Do
            strHor = Format(intI, "00").ToString
            strOrd = strHor
            strSel = "1"

            Actualizar_AnvHor()
            intI = intI + 1
        Loop While intI < 24

    End Sub
#End Region
    Private Sub InstalarToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InstalarToolStripButton1.Click
        ' The second button, No, is the default, so pressing Enter cancels the reset.
        Respuesta = MessageBox.Show("Desea Instalar reporte original anual por hora concentrado?" & Chr(13) & "Será sustituido el personalizado actual.", "Confirmar proceso!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
        If Respuesta = vbYes Then
            Grabar_Original()
            Exhibe_grid()
            Procesa_grid()
            strTipo = "M"
            strActividad = "Modificación: Se instaló reporte original anual por hora concentrado"
            Registra_seguridad()
        End If
    End Sub

    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        ' If the index is already 0, no change event fires, so the reload is called explicitly.
        cmbSel.SelectedIndex = 0
        Exhibe_grid()
        Procesa_grid()
    End Sub

    Private Sub ImprimirToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton1.Click
        Try
            ' The report form reads modRep and modDataView, so it prints the current filtered
            ' view.
            modRep = 80
            modDataView = davVenta
            Dim frmAnv_ImpReportes As New frmAnv_ImpReportes
            frmAnv_ImpReportes.ShowDialog()
            frmAnv_ImpReportes.Dispose()
            ' The audit entry is written only if the print dialog closes without an exception.
            ' Exceptions here are shown to the user.
            strTipo = "R"
            strActividad = "Reporte: Catálogo de reporte anual por hora concentrado"
            Registra_seguridad()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
