Imports System.Data.SqlClient
''' <summary>
''' Consultar seguridad: la bitácora SegBitacora (BDSeg) que graba Registra_seguridad, por rango de
''' fechas y, si se captura, de un usuario (clic derecho: frmSeg_ConsultarUsuarios). Imprime con el
''' reporte 90.
''' </summary>
Public Class frmSeg_ConsultarSeguridad

    Dim cnnBDSeg As New SqlConnection
    Dim dapSeg As New SqlDataAdapter
    Dim dasSeg As New DataSet
    Dim davSeg As New DataView
    Dim frmConsulta As New frmSeg_ConsultarUsuarios
    ''' <summary>
    ''' Blocks reloads while Inicializar_campos or the reset sets the pickers and key, because each
    ''' change fires a handler that calls Exhibe_grid.
    ''' </summary>
    Dim bolCargado As Boolean = False

    Private Sub frmSeg_ConsultarSeguridad_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The dates must be in place before the first query, and bolCargado is switched on only
        ' after that load.
        Inicializar_campos()
        Exhibe_grid()
        bolCargado = True

        Dim frmClaseResizeForm As New claseResizeForm
        frmClaseResizeForm.ResizeForm(Me, mWidht, mHeight)
        ' mGrd must be set before ResizeGrid, which is called without arguments.
        mGrd = grdVenta
        frmClaseResizeForm.ResizeGrid()
        Me.CenterToScreen()
        Dim frmLogoSierra As New claseLogoSierra
        frmLogoSierra.clase_ExhibeLogo()
        Try
            PicLogo.Image = frmLogoSierra.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = frmLogoSierra.clase_icon
        Catch ex As Exception
        End Try
        txtClave.Focus()
    End Sub

    Private Sub Inicializar_campos()
        'De la fecha más antigua de la bitácora a hoy
        txtClave.Text = ""
        lblDescripcion.Text = ""
        dtpFechaIni.Value = Today
        ' The end date is always today; only the start date is moved back to the oldest log entry.
        ' If the log is empty, both stay on today.
        dtpFechaFin.Value = Today
        Try
            cnnBDSeg = New SqlConnection(modstrCnnBDSEG)
            cnnBDSeg.Open()
            Dim objFecha = New SqlCommand("SELECT MIN(SegBitacora_Fecha) FROM SegBitacora", cnnBDSeg).ExecuteScalar()
            If Not IsDBNull(objFecha) Then dtpFechaIni.Value = CDate(objFecha).Date
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cnnBDSeg.Close()
        End Try
    End Sub

    Private Sub Exhibe_grid()
        Try
            cnnBDSeg = New SqlConnection(modstrCnnBDSEG)
            cnnBDSeg.Open()
            ' The range is half-open: from midnight of the start date up to, but not including,
            ' midnight after the end date. This makes the whole end day included whatever the time
            ' of each entry.
            Dim strSeg As String = "SELECT * FROM SegBitacora WHERE SegBitacora_Fecha >= @Fec1 AND SegBitacora_Fecha < @Fec2"
            If txtClave.Text.Trim <> "" Then strSeg = strSeg & " AND SegBitacora_NumeroUsuario = @Usr"
            dapSeg.SelectCommand = New SqlCommand(strSeg & " ORDER BY SegBitacora_Fecha", cnnBDSeg)
            dapSeg.SelectCommand.Parameters.AddWithValue("@Fec1", dtpFechaIni.Value.Date)
            ' Example: an end date of 10/05 binds 11/05 00:00, so an entry at 10/05 23:59 is
            ' shown.
            dapSeg.SelectCommand.Parameters.AddWithValue("@Fec2", dtpFechaFin.Value.Date.AddDays(1))
            ' Always bound; it is only used when a user number was typed.
            dapSeg.SelectCommand.Parameters.AddWithValue("@Usr", txtClave.Text.Trim)
            dasSeg = New DataSet
            dapSeg.Fill(dasSeg, "tblVenta")
            davSeg = dasSeg.Tables("tblVenta").DefaultView
            grdVenta.DataSource = davSeg
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapSeg.Dispose()
            dasSeg.Dispose()
            cnnBDSeg.Close()
        End Try
        ' Runs after the Finally even if the query failed, counting whatever davSeg held before.
        lblReg.Text = davSeg.Count.ToString
        ' Kept for the date range in the print header.
        modFec1 = dtpFechaIni.Value.ToShortDateString
        modFec2 = dtpFechaFin.Value.ToShortDateString
    End Sub

    Private Sub dtpFecha_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFechaIni.ValueChanged, dtpFechaFin.ValueChanged
        If bolCargado Then Exhibe_grid()
    End Sub

    Private Sub txtClave_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtClave.TextChanged
        lblDescripcion.Text = ""
        If bolCargado Then Exhibe_grid()
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        ' After the dialog closes, the chosen number and name are read from modClave and modNol.
        frmConsulta.ShowDialog()
        If modClave = "" Then
            txtClave.Focus()
        Else
            ' Setting the text reloads the grid through txtClave_TextChanged, which also clears
            ' lblDescripcion. The name is assigned after that so it is not wiped.
            txtClave.Text = modClave
            lblDescripcion.Text = modNol
        End If
    End Sub

    Private Sub grdVenta_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdVenta.Click
        ' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
        If Renglon_Actual(grdVenta) <> -1 Then
            grdVenta.Select(grdVenta.CurrentRowIndex)
        End If
    End Sub

    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        ' Lowered so the field reset does not reload on each change; the grid is loaded once
        ' afterwards.
        bolCargado = False
        Inicializar_campos()
        Exhibe_grid()
        bolCargado = True
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ImprimirToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton1.Click
        Try
            ' Report 90 is the one the print form uses for this bitácora.
            modRep = 90
            modFechas = "Del " & modFec1 & " al " & modFec2
            ' When a user filter is active, its number and name are appended to the header, for
            ' example "Del 01/05/2024 al 10/05/2024  -  Usuario: 7 name".
            If txtClave.Text.Trim <> "" Then modFechas = modFechas & "  -  Usuario: " & txtClave.Text.Trim & " " & lblDescripcion.Text
            ' The print form prints exactly the rows currently in davSeg, including the user
            ' filter.
            modDataView = davSeg
            Dim printForm As New frmAnv_ImpReportes
            printForm.ShowDialog()
            printForm.Dispose()

            strTipo = "R"
            strActividad = "Reporte: Bitácora de seguridad"
            ' Printing is itself recorded in the same bitácora this form displays.
            Registra_seguridad()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
