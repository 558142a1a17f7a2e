' Maintains the AnvGpo group catalog. A three-digit key is typed in txtClave or copied from a grid
' row, then looked up; its description is edited in txtDes, and the record is inserted, updated or
' deleted before the vwGpo grid is reloaded. Reaching three key characters locks the key, enables
' the description and calls Leer_Grupo, whose bolExisteRegistro flag later decides between UPDATE
' and INSERT. Every write is SQL text in strDatos run by Actualiza_datos, which reports failure in
' bolError. All database methods share cnnBDAnv, each opening it and closing it in its own Finally
' block.
Imports System.Data.SqlClient
Public Class frmAnv_ManAltaGrupos
    ''' <summary>
    ''' Single connection reused by every query method; each one reassigns ConnectionString before
    ''' Open because the previous user closed and disposed it.
    ''' </summary>
    Private cnnBDAnv As New SqlConnection()
    Private cmdDatos As New SqlCommand()
    ''' <summary>
    ''' SQL statement handed to Actualiza_datos; callers must set it immediately before the call.
    ''' </summary>
    Private strDatos As String

    'Tabla de upc
    Private dapVenta As New SqlDataAdapter
    Private dasVenta As New DataSet
    Private cmdVenta As New SqlCommand
    Private strVenta As String
    Private davVenta As New DataView
    Private datVenta As New DataTable

    'Tabla de Grupos 
    Private dapCdx As New SqlDataAdapter
    Private dasCdx As New DataSet
    Private cmdCdx As New SqlCommand
    Private strCdx As String
    Private davCdx As New DataView
    Private datCdx As New DataTable
    Private DarCdx As SqlDataReader

    ''' <summary>
    ''' Set by Leer_Grupo; True makes Proceso_grabar update the row, False makes it insert a new
    ''' one.
    ''' </summary>
    Private bolExisteRegistro As Boolean
    Private intMensaje As Integer
    Private Respuesta As Object
    ''' <summary>
    ''' Raised by Actualiza_datos or Buscar_Movs on an exception so callers can stop before logging
    ''' or deleting.
    ''' </summary>
    Private bolError As Boolean
    Private intI As Integer
    Private strTemporal As String
    Private MsgErr(10) As String
    Private toolTip As New ToolTip
    Private strNumRps As String
    Private strFechag As String
    Private strHorag As String

    Private strCt1 As String
    Private strCt2 As String
    Private strDes As String
    Private intCRI As Integer
    Private bolNvoCdx As Boolean

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub frmAnv_ManAltaSalones_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Clears the module-level key before anything is saved in this session.
        modClave = ""
        Exhibe_grid()

        Inicializar_camposTxt()
        ActivarInactivar_controles(False)
        ' MsgErr must be filled before ValidaCampos can show a meaningful ErrorProvider text.
        Msg_Error()

        Dim clase As New claseResizeForm
        clase.ResizeForm(Me, mWidht, mHeight)
        mGrd = Me.grdCdx
        clase.ResizeGrid()
        Me.CenterToScreen()

        Dim frmForma As New claseLogoSierra
        frmForma.clase_ExhibeLogo()
        ' Logo and icon failures are swallowed so a missing image never stops the form from
        ' opening.
        Try
            Me.PicLogo.Image = frmForma.clase_picLogo1c
        Catch ex As Exception

        End Try

        Try
            Me.Icon = frmForma.clase_icon
        Catch ex As Exception

        End Try

        txtClave.Focus()


    End Sub

    Private Sub frmCnr_AltaSalones_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Inicializar_camposTxt()
        ActivarInactivar_controles(False)
        txtClave.Enabled = True
        txtClave.Focus()
    End Sub

    Private Sub txtClave_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtClave.TextChanged
        ' Fires for typing, for the zero padding in txtClave_KeyDown and for grid clicks; only a
        ' complete three-character key triggers the lookup, and locking txtClave keeps the key
        ' fixed while the description is edited.
        If Len(txtClave.Text) = 3 Then
            txtClave.Enabled = False
            ActivarInactivar_controles(True)
            Leer_Grupo()
            txtDes.Focus()
        End If
    End Sub

    Private Sub txtClave_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtClave.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtClave.Text) = 0 Then
                txtClave.Focus()
            Else
                ' Left-pads with zeros, e.g. "7" becomes "007", which makes the length 3 and so
                ' fires TextChanged and the lookup; a key already three long gets an empty pad and
                ' stays unchanged.
                txtClave.Text = StrDup(3 - Len(txtClave.Text), "0") & txtClave.Text
            End If
        End If
    End Sub

    Private Sub txtClave_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtClave.KeyPress
        ' Enter, Tab and Escape are swallowed here; Enter is acted on in KeyDown instead.
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        Else
            ' Only digits and control keys such as Backspace reach the box.
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
                MyBase.OnKeyPress(e)
            Else
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub txtDes_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDes.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then

            Proceso_grabar()

        End If
    End Sub

    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.Click
        intCRI = grdCdx.CurrentRowIndex
        ' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
        If Renglon_Actual(grdCdx) <> -1 Then grdCdx.CurrentRowIndex = intCRI
        ' Copies the clicked row's key only while no record is being edited (txtClave still
        ' enabled), so a click cannot replace the key mid-edit.
        If Val(davCdx.Count) > 0 AndAlso txtClave.Enabled Then
            Try
                txtClave.Text = davCdx.Item(grdCdx.CurrentRowIndex).Item("aCve")
            Catch ex As Exception
                ' The fallback is two characters long, so it does not reach the three-character
                ' lookup.
                txtClave.Text = "00"
            End Try
        End If
    End Sub

    Private Sub Exhibe_grid()

        Try
            cnnBDAnv.ConnectionString = modstrcnnBDANV
            cnnBDAnv.Open()
            strCdx = "SELECT * FROM vwGpo "
            dapCdx = New System.Data.SqlClient.SqlDataAdapter(strCdx, cnnBDAnv)
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tabCdx")

            If Not dasCdx Is Nothing Then
                Me.grdCdx.DataSource = dasCdx.Tables("tabCdx")
                davCdx = dasCdx.Tables("tabCdx").DefaultView()
                ' CurrentRowIndex is -1 when the grid has no current row, and then nothing is
                ' selected.
                ' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
                If Renglon_Actual(grdCdx) <> -1 Then
                    ' Moves the grid's selection to the last row of the view.
                    grdCdx.CurrentRowIndex = davCdx.Count - 1
                    grdCdx.Select(davCdx.Count - 1)
                End If
            End If

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDAnv.Close()
            cnnBDAnv.Dispose()
        End Try

        ' Shows the row count; if the load failed, davCdx still holds the previous view and its
        ' count.
        Me.lblReg.Text = davCdx.Count.ToString

    End Sub

    Private Sub Proceso_grabar()

        strDes = txtDes.Text.Trim

        ' An empty or all-blank description aborts before any database work, keeping the key
        ' locked for another attempt.
        If Len(strDes) = 0 Then
            Beep()
            MessageBox.Show("Debe indicar una descripción", "No autorizado...")
            txtDes.Focus()
            Exit Sub
        End If

        If bolExisteRegistro = True Then 'modificación
            Try
                strCdx = "UPDATE AnvGpo SET " & _
                "AnvGpo_Des = " & PreparaStr(strDes) & " " & _
                "WHERE AnvGpo_Cve = " & PreparaStr(txtClave.Text)

                dapCdx.UpdateCommand = New SqlCommand(strCdx, cnnBDAnv)

                strDatos = strCdx
                Actualiza_datos()
                ' A failed statement skips the audit entry; the form is still reset and reloaded
                ' below.
                If bolError Then Exit Try
                modClave = txtClave.Text
                strTipo = "M"
                strActividad = "Modificación Grupo " & txtClave.Text.Trim & " " & txtDes.Text.Trim
                Registra_seguridad()
            Catch exc As Exception
                MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                dapCdx.Dispose()
                Beep()
            End Try
        Else 'alta
            Try
                ' No column list is given, so the statement relies on AnvGpo taking exactly the
                ' key and then the description, in that order.
                strCdx = "INSERT INTO AnvGpo VALUES (" & _
                PreparaStr(txtClave.Text.Trim) & "," & _
                PreparaStr(strDes) & ")"

                dapCdx.InsertCommand = New SqlCommand(strCdx, cnnBDAnv)

                strDatos = strCdx
                Actualiza_datos()
                If bolError Then Exit Try
                modClave = txtClave.Text
                strTipo = "A"
                strActividad = "Alta Grupo " & txtClave.Text.Trim & " " & txtDes.Text.Trim
                Registra_seguridad()
            Catch exc As Exception
                MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                dapCdx.Dispose()
                Beep()
            End Try


        End If
        ' Runs whether or not the save worked, returning the form to key entry with a fresh grid.
        Inicializar_camposTxt()
        ActivarInactivar_controles(False)

        Exhibe_grid()
        txtClave.Enabled = True
        txtClave.Focus()

    End Sub

    Private Sub Proceso_cancelar()
        Inicializar_camposTxt()
        ActivarInactivar_controles(False)
        txtClave.Enabled = True
        txtClave.Focus()
    End Sub


    Private Sub Buscar_Movs()

        bolError = False
        Try
            cnnBDAnv.ConnectionString = modstrcnnBDANV
            cnnBDAnv.Open()
            ' Finds sales report rows that reference the key in either aPlu1 or aPlu2;
            ' Proceso_borrar refuses the delete if any exist.
            strVenta = "SELECT * FROM vwPei WHERE aPlu1 = " & PreparaStr(txtClave.Text) & " OR aPlu2 = " & PreparaStr(txtClave.Text)

            dapVenta.SelectCommand = New SqlCommand(strVenta, cnnBDAnv)
            dasVenta = New DataSet
            dapVenta.Fill(dasVenta, "tblVenta")

            datVenta = dasVenta.Tables("tblVenta")
            If Not dasVenta Is Nothing Then
                davVenta = New System.Data.DataView
                davVenta = dasVenta.Tables("tblVenta").DefaultView()
            End If

        Catch exc As Exception
            bolError = True
            MessageBox.Show(exc.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapVenta.Dispose()
            dasVenta.Dispose()
            cnnBDAnv.Close()
            cnnBDAnv.Dispose()
        End Try


    End Sub

    Private Sub Proceso_borrar()
        Buscar_Movs()
        ' If the reference check itself failed, davVenta may be stale, so the delete is abandoned.
        If bolError Then Exit Sub
        If davVenta.Count > 0 Then
            Beep()
            MessageBox.Show("El grupo ya está asignado en informe de ventas." & Chr(13) & "No se permite la baja.", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtClave.Focus()
            Exit Sub
        End If

        Try
            ' A blank key becomes NULL via PreparaStr, and "= NULL" matches no row, so nothing is
            ' deleted.
            strCdx = "DELETE FROM AnvGpo WHERE AnvGpo_Cve = " & PreparaStr(txtClave.Text)

            dapCdx.DeleteCommand = New SqlCommand(strCdx, cnnBDAnv)
            strDatos = strCdx
            Actualiza_datos()

        Catch exc As Exception
            MessageBox.Show("Error al borrar: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx.Dispose()
            Beep()
        End Try

        Inicializar_camposTxt()
        ActivarInactivar_controles(False)
        txtClave.Enabled = True
        Exhibe_grid()
        txtClave.Focus()
    End Sub

    Private Sub Leer_Grupo()
        Try
            ' Reset first so that a failed or empty lookup leads to an insert rather than an
            ' update.
            bolExisteRegistro = False

            cnnBDAnv.ConnectionString = modstrcnnBDANV
            cnnBDAnv.Open()

            strCdx = "SELECT * FROM AnvGpo WHERE AnvGpo_Cve = " & PreparaStr(txtClave.Text)

            cmdCdx = New SqlCommand(strCdx, cnnBDAnv)
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDAnv)

            DarCdx = cmdCdx.ExecuteReader

            If DarCdx.HasRows = True Then
                If DarCdx.Read() = True Then
                    Try
                        ' Column 1 is read as the description; a NULL or non-string value throws
                        ' and leaves the box empty.
                        txtDes.Text = DarCdx.GetString(1).Trim
                    Catch exc As Exception
                        txtDes.Text = ""
                    End Try

                    bolExisteRegistro = True
                End If
            End If

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            cmdCdx.Dispose()
            dapCdx.Dispose()
            If DarCdx IsNot Nothing Then DarCdx.Close()
            cnnBDAnv.Close()
            cnnBDAnv.Dispose()
        End Try

    End Sub

    Private Sub Actualiza_datos()
        Try
            cnnBDAnv.ConnectionString = modstrcnnBDANV
            cnnBDAnv.Open()
            ' Cleared only after Open succeeds; an Open failure still lands in the Catch and sets
            ' it True.
            bolError = False
            cmdDatos = New SqlCommand(strDatos, cnnBDAnv)
            cmdDatos.ExecuteNonQuery()

        Catch exc As Exception
            bolError = True
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Only closes the connection; the next method reassigns its string before reopening.
            cmdDatos.Dispose()
            cnnBDAnv.Close()
        End Try

    End Sub

    Private Sub ActivarInactivar_controles(ByVal bolValor As Boolean)
        txtDes.Enabled = bolValor
    End Sub

    Private Sub Inicializar_camposTxt()
        txtClave.Text = ""
        txtDes.Text = ""
        txtClave.Enabled = True
        bolNvoCdx = True
    End Sub

    Private Function PreparaStr(ByVal strValor As String) As String
        ' Blank input becomes the SQL literal NULL. Other input has each quote doubled and is
        ' wrapped in quotes after trimming, e.g. "O'Neil " becomes 'O''Neil'.
        If strValor.Trim = "" Then
            PreparaStr = "NULL" 'suponiendo que el numérico pueda ser null
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "" & "'" & strValor.Trim & "'"
        End If
    End Function

    Private Function ValidaCampos() As Boolean
        ' Flags txtDes with MsgErr(0) when empty and clears the flag otherwise.
        If txtDes.Text = "" Then
            Beep()
            ErrorProv.SetError(txtDes, MsgErr(0))
            Return False
        Else
            ErrorProv.SetError(txtDes, "")
        End If
        Return True

    End Function

    Private Function Valida_RegistroCiudad() As Boolean
        If txtDes.Text = "" Then
            Beep()
            ErrorProv.SetError(txtClave, MsgErr(6))
            Return False
        Else
            ErrorProv.SetError(txtClave, "")
        End If
        Return True
    End Function

    Private Sub Msg_Error()
        ' Only slots 0 to 7 of the eleven are filled; the rest stay Nothing.
        MsgErr(0) = "Este campo requiere información"
        MsgErr(1) = "No se permite la comilla"
        MsgErr(2) = "Sólo números"
        MsgErr(3) = "Sólo letras"
        MsgErr(4) = "Seleccione una fecha"
        MsgErr(5) = "Opción inválida"
        MsgErr(6) = "No existe la clave de ciudad"
        MsgErr(7) = "No existe la tabla de iva"
    End Sub

    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        ' "New" simply discards the current edit and returns to key entry.
        Proceso_cancelar()
    End Sub

    Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        Proceso_grabar()
    End Sub

    Private Sub BorrarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BorrarToolStripButton.Click
        intMensaje = 1
        Respuesta = MessageBox.Show("Desea borrar el grupo?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
        ' Only an explicit Yes proceeds; the delete acts on whatever key is in txtClave.
        If Respuesta = MsgBoxResult.Yes Then
            Proceso_borrar()
        End If
    End Sub
End Class
