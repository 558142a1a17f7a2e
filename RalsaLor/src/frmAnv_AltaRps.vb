' Maintains the AnvRps table of promoters, one row per five-digit key (AnvRps_Cve) with a name
' (AnvRps_Nom). The user types or picks a key in txtClave, and once it has five characters
' Leer_Rps looks the row up, fills cstrLoc1 with the name and sets bolExisteRegistro, which later
' makes Proceso_grabar choose UPDATE over INSERT. Writes go through Actualiza_datos, which runs
' whatever SQL text the caller left in strDatos and reports failure through bolError rather than
' an exception. A delete is refused while vwCta still has rows for the key. The form returns to an
' empty, enabled key box on cancel or Escape, and when a save or delete gets past Actualiza_datos
' without error.
Option Strict Off
Option Explicit On

Imports System.Data
Imports System.Data.SqlClient
Imports CrystalDecisions
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports ControlTextBoxStringNup.clase_TextBoxStringNup
Imports System.Security.Cryptography
Imports System.Text

Public Class frmAnv_AltaRps
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each method that opens this connection first sets its ConnectionString from modstrcnnBDANV
    ''' and closes it again in its Finally block.
    ''' </summary>
    Dim cnnBDRps As New SqlConnection
    Dim cnnBDAnv As New SqlConnection
    Dim cmdRps As New SqlCommand
    Dim dasRps As New DataSet
    Dim dapRps As New SqlDataAdapter
    Dim davRps As New DataView
    Dim DarRps As SqlDataReader
    Dim cmdDatos As New SqlCommand
    ''' <summary>
    ''' strDatos carries the SQL text from Proceso_grabar or Proceso_borrar to Actualiza_datos,
    ''' while strRps holds the statement being built.
    ''' </summary>
    Dim strDatos As String
    Dim strRps As String

    Private dapVenta As New SqlDataAdapter
    Private dasVenta As New DataSet
    Private cmdVenta As New SqlCommand
    Private strVenta As String
    Private davVenta As New DataView
    Private datVenta As New DataTable
    ''' <summary>
    ''' True only after Leer_Rps found a row for the current key; Proceso_grabar reads it to pick
    ''' UPDATE or INSERT.
    ''' </summary>
    Private bolExisteRegistro As Boolean
    ''' <summary>
    ''' intMensaje selects the dialog in Exhibe_mensaje, and Respuesta receives the button pressed
    ''' in case 1.
    ''' </summary>
    Private intMensaje As Integer
    Private Respuesta As Object
    ''' <summary>
    ''' Set by Actualiza_datos and Buscar_Movs when their database call fails; their callers stop on
    ''' it.
    ''' </summary>
    Private bolError As Boolean
    Private intI As Integer
    Private strTemporal As String
    ''' <summary>
    ''' Eleven slots, of which Msg_Error fills indexes 0 to 7.
    ''' </summary>
    Private MsgErr(10) As String
    Private frmCatalogoRps As New frmAnv_ConsultarRps
    Private toolTip As New ToolTip
    Private strNumRps As String
    Private strFechag As String
    Private strHorag As String

    Private Sub frmCnr_AltaLoc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Cleared so that a key left by an earlier catalog pick or save is not copied into
        ' txtClave by Proceso_consulta_Promotores.
        modClave = ""

        ' Starts with an empty key box and with the name box and toolbar disabled; MsgErr must be
        ' filled before any validation can show it.
        Inicializar_camposTxt()
        ActivarInactivar_controles(False)
        Msg_Error()
        Tool_tips()

        Dim xfrm As New claseResizeForm
        xfrm.ResizeForm(Me, mWidht, mHeight)
        Me.CenterToScreen()

        'Creando logos
        Dim cLogo As New claseLogoSierra
        cLogo.clase_ExhibeLogo()

        ' Logo and icon failures are swallowed so the form still opens without them.
        Try
            PicLogo.Image = cLogo.clase_picLogo1c
        Catch ex As Exception

        End Try
        Try
            Me.Icon = cLogo.clase_icon
        Catch ex As Exception

        End Try

        txtClave.Focus()
    End Sub

    Private Sub frmCnr_AltaLoc_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        Inicializar_camposTxt()
        ActivarInactivar_controles(False)
        txtClave.Enabled = True
        txtClave.Focus()
    End Sub

    ''' <summary>
    ''' Reaching exactly five characters locks the key and loads its record, whether the text was
    ''' typed, produced by the zero padding in txtClave_KeyDown or set by a catalog pick. The
    ''' controls are enabled before Leer_Rps, which then turns Borrar off again when the key has no
    ''' row.
    ''' </summary>
    Private Sub txtClave_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtClave.TextChanged
        If Len(txtClave.Text) = 5 Then
            If Not Valida_clave() Then
                Exit Sub
            End If
            txtClave.Enabled = False
            ActivarInactivar_controles(True)
            Leer_Rps()
            'Pasar el focus al siguiente control
            cstrLoc1.Focus()
        End If
    End Sub

    ''' <summary>
    ''' On Enter or Tab a shorter key is left-padded with zeros, so "42" becomes "00042". The new
    ''' text fires TextChanged with length 5, which starts the lookup. A key that already has five
    ''' characters gets StrDup(0), which adds nothing, so the text is unchanged.
    ''' </summary>
    Private Sub txtClave_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtClave.KeyDown
        If Len(Me.txtClave.Text) <> 0 And (e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Tab) Then
            txtClave.Text = StrDup((5 - Len(txtClave.Text)), "0") & txtClave.Text
        Else
            txtClave.Focus()
        End If
    End Sub

    Private Sub txtClave_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtClave.KeyPress
        'Obliga a introducir sólo números
        If e.KeyChar = Chr(Keys.Enter) Or e.KeyChar = Chr(Keys.Tab) Or e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True ' procesa lo que has introducido y no hace nada más
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Me.OnKeyPress(e) ' heredas el comportamiento por defecto del formulario 
        Else
            e.Handled = True 'no entra en la letra tecleada
        End If
    End Sub

    ''' <summary>
    ''' Up arrow or Escape in the name box abandons the current key without saving and returns to
    ''' key entry.
    ''' </summary>
    Private Sub cstrLoc1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cstrLoc1.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            Inicializar_camposTxt()
            ActivarInactivar_controles(False)
            txtClave.Enabled = True
            txtClave.Focus()
        End If
    End Sub

    ''' <summary>
    ''' After the catalog dialog closes, a non-empty modClaveRps replaces the key text, and a
    ''' five-character value triggers the lookup through TextChanged.
    ''' </summary>
    Private Sub mnuConLoc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConLoc.Click
        'Click en menu contextual
        Proceso_consulta_Promotores()
        If Len(modClaveRps) <> 0 Then
            Me.txtClave.Text = modClaveRps
        Else
            modClaveRps = ""
        End If

        cstrLoc1.Focus()
    End Sub

    Private Sub Proceso_grabar()
        'Clic en boton, menu, toolbar
        If Not ValidaCampos() Then
            Exit Sub
        End If

        If bolExisteRegistro Then
            Try
                strRps = "UPDATE AnvRps SET " & _
                         "AnvRps_Nom = @Nom" & _
                         " WHERE AnvRps_Cve = @Cve"
                dapRps.UpdateCommand = New SqlCommand(strRps, cnnBDRps)
                strDatos = strRps
                Actualiza_datos()
                ' A failed write exits before the reset at the end of this method, so the key and
                ' name stay on screen for another try.
                If bolError Then Exit Sub
                modClave = txtClave.Text
                ' strTipo and strActividad are set before Registra_seguridad is called, with "M"
                ' here and "A" in the insert branch.
                strTipo = "M"
                strActividad = "Modificación Promotor " & txtClave.Text.Trim & " " & cstrLoc1.Text.Trim
                Registra_seguridad()

            Catch ExcepErr As Exception
                MessageBox.Show(ExcepErr.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                dapRps.Dispose()
                Beep()
            End Try
        Else
            Try
                strFechag = Format(Today.Date, "yyyyMMdd")
                strHorag = TimeOfDay.ToLongTimeString.ToString
                ' The INSERT lists no columns, so AnvRps must have the key and the name as its
                ' only columns, in that order.
                strRps = "INSERT INTO AnvRps VALUES (@Cve,@Nom)"
                dapRps.InsertCommand = New SqlCommand(strRps, cnnBDRps)
                strDatos = strRps
                Actualiza_datos()
                If bolError Then Exit Sub
                modClave = txtClave.Text
                strTipo = "A"
                strActividad = "Alta Promotor " & txtClave.Text.Trim & " " & cstrLoc1.Text.Trim
                Registra_seguridad()

            Catch ExcepErr As Exception
                MessageBox.Show(ExcepErr.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                dapRps.Dispose()
                Beep()
            End Try
        End If

        ' The form is reset after a successful save.
        Inicializar_camposTxt()
        ActivarInactivar_controles(False)
        txtClave.Enabled = True
        txtClave.Focus()
    End Sub

    Private Sub Calcular_Promotores()
        'Leer el número de promotores
        Try
            cnnBDRps.ConnectionString = modstrcnnBDANV
            cnnBDRps.Open()
            strRps = "SELECT COUNT(AnvRps_Cve) FROM AnvRps"
            cmdRps = New SqlCommand(strRps, cnnBDRps)
            strNumRps = cmdRps.ExecuteScalar.ToString

        Catch ExcepErr As Exception
            MessageBox.Show("Error al calcular número de promotores: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdRps.Dispose()
            cnnBDRps.Close()
            cnnBDRps.Dispose()
        End Try
    End Sub

    Private Sub Proceso_cancelar()
        Inicializar_camposTxt()
        ActivarInactivar_controles(False)
        txtClave.Enabled = True
        'Pasar el focus al siguiente control
        txtClave.Focus()
    End Sub

    ''' <summary>
    ''' Fills tblVenta with the vwCta rows whose aCve equals the key and exposes them as davVenta.
    ''' BorrarToolStripButton_Click deletes only when that view is empty, and it skips the delete
    ''' when bolError is set.
    ''' </summary>
    Private Sub Buscar_Movs()
        'Verifica si existe en vwCta
        Try
            bolError = False
            cnnBDAnv.ConnectionString = modstrcnnBDANV
            cnnBDAnv.Open()
            strVenta = "SELECT * FROM vwCta WHERE aCve = @Cve"
            dapVenta.SelectCommand = New SqlCommand(strVenta, cnnBDAnv)
            dapVenta.SelectCommand.Parameters.AddWithValue("@Cve", PreparaStr(txtClave.Text))
            dasVenta = New DataSet
            dapVenta.Fill(dasVenta, "tblVenta")
            datVenta = dasVenta.Tables("tblVenta")
            If Not dasVenta Is Nothing Then
                davVenta = New DataView
                davVenta = dasVenta.Tables("tblVenta").DefaultView()
            End If

        Catch ExcepErr As Exception
            bolError = True
            MessageBox.Show(ExcepErr.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapVenta.Dispose()
            dasVenta.Dispose()
            cnnBDAnv.Close()
            cnnBDAnv.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Reached only after BorrarToolStripButton_Click found no vwCta rows for the key.
    ''' </summary>
    Private Sub Proceso_borrar()
        Try
            strRps = "DELETE FROM AnvRps WHERE AnvRps_Cve = @Cve"
            dapRps.DeleteCommand = New SqlCommand(strRps, cnnBDRps)
            strDatos = strRps
            Actualiza_datos()
            If bolError Then Exit Sub
        Catch ExcepErr As Exception
            MessageBox.Show("Error al borrar: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapRps.Dispose()
            Beep()
        End Try

        Inicializar_camposTxt()
        ActivarInactivar_controles(False)
        txtClave.Enabled = True
        'Pasar el focus al siguiente control
        txtClave.Focus()
    End Sub

    ''' <summary>
    ''' Shows frmAnv_ConsultarRps modally. A key left in modClave is copied into txtClave, which
    ''' fires the lookup when it has five characters.
    ''' </summary>
    Private Sub Proceso_consulta_Promotores()
        'Entrar a la consulta del catálogo
        frmCatalogoRps.ShowDialog()
        If modClave = "" Then
            txtClave.Focus()
        Else
            txtClave.Text = modClave
        End If
    End Sub

    ''' <summary>
    ''' Reads the AnvRps row for the key with a data reader, where column 1 is the name. A NULL name
    ''' makes GetString throw, so the box is left empty but the record still counts as existing.
    ''' </summary>
    Private Sub Leer_Rps()
        Try
            bolExisteRegistro = False
            cnnBDRps.ConnectionString = modstrcnnBDANV
            cnnBDRps.Open()
            strRps = "SELECT * FROM AnvRps WHERE AnvRps_Cve = @Cve"
            cmdRps = New SqlCommand(strRps, cnnBDRps)
            cmdRps.Parameters.AddWithValue("@Cve", PreparaStr(txtClave.Text))
            dapRps.SelectCommand = New SqlCommand(strRps, cnnBDRps)
            DarRps = cmdRps.ExecuteReader
            If DarRps.HasRows Then
                If DarRps.Read Then
                    'AnvRps_Cve
                    'AnvRps_Nom
                    Try
                        cstrLoc1.Text = DarRps.GetString(1).Trim
                    Catch ex As Exception
                        cstrLoc1.Text = ""
                    End Try
                    bolExisteRegistro = True
                End If
            End If
        Catch ExcepErr As Exception
            MessageBox.Show(ExcepErr.Message.ToString)
        Finally
            cmdRps.Dispose()
            dapRps.Dispose()
            If DarRps IsNot Nothing Then DarRps.Close()
            cnnBDRps.Close()
            cnnBDRps.Dispose()
        End Try

        ' Overrides the enabling done by ActivarInactivar_controles(True), so a key with no row
        ' cannot be deleted.
        If bolExisteRegistro Then
            BorrarToolStripButton.Enabled = True
        Else
            BorrarToolStripButton.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Errors are shown here and not rethrown; bolError tells the caller whether the write failed.
    ''' </summary>
    Private Sub Actualiza_datos()
        ' @Cve and @Nom are bound for every statement, so the DELETE, which names only @Cve,
        ' receives both as well. Both values pass through PreparaStr first.
        Try
            bolError = False
            cnnBDRps.ConnectionString = modstrcnnBDANV
            cnnBDRps.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDRps)
            cmdDatos.Parameters.AddWithValue("@Cve", PreparaStr(txtClave.Text))
            cmdDatos.Parameters.AddWithValue("@Nom", PreparaStr(cstrLoc1.Text))
            cmdDatos.ExecuteNonQuery()
        Catch ExcepErr As Exception
            bolError = True
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDRps.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Switches the name box and the Guardar, Nuevo and Borrar buttons together; the callers handle
    ''' the key box themselves.
    ''' </summary>
    Private Sub ActivarInactivar_controles(ByVal bolValor As Boolean)
        cstrLoc1.Enabled = bolValor
        GuardarToolStripButton.Enabled = bolValor
        NuevoToolStripButton.Enabled = bolValor
        BorrarToolStripButton.Enabled = bolValor
    End Sub

    ''' <summary>
    ''' Clears both boxes and their error marks; callers still disable the other controls on their
    ''' own.
    ''' </summary>
    Private Sub Inicializar_camposTxt()
        txtClave.Clear()
        cstrLoc1.Clear()
        txtClave.Enabled = True

        Limpiar_ErrorProv()
    End Sub

    ''' <summary>
    ''' For example, "  Ana " gives "Ana", and "   " gives DBNull.Value.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As Object
        'Valor para un parámetro de sql; la cadena vacía se guarda como NULL
        If strValor.Trim = "" Then
            PreparaStr = DBNull.Value
            Exit Function
        End If
        PreparaStr = strValor.Trim
    End Function

    Private Function ValidaCampos() As Boolean
        ' A name that is empty or only spaces is rejected, since PreparaStr would store it as
        ' NULL.
        If cstrLoc1.Text.Trim = "" Then
            Beep()
            ErrorProv.SetError(CType(cstrLoc1, Control), MsgErr(0))
            ValidaCampos = False
            Exit Function
        Else
            ErrorProv.SetError(CType(cstrLoc1, Control), "")
        End If
        ValidaCampos = True
    End Function

    ''' <summary>
    ''' An empty key shows MsgErr(0) on txtClave. Any other text passes, including a key that has no
    ''' row in AnvRps.
    ''' </summary>
    Private Function Valida_clave() As Boolean
        If txtClave.Text = "" Then
            Beep()
            ErrorProv.SetError(CType(txtClave, Control), MsgErr(0))
            Valida_clave = False
            Exit Function
        Else
            ErrorProv.SetError(CType(txtClave, Control), "")
        End If
        Valida_clave = True
    End Function

    Private Sub Limpiar_ErrorProv()
        ErrorProv.SetError(CType(txtClave, Control), "")
        ErrorProv.SetError(CType(cstrLoc1, Control), "")
    End Sub

    Private Function Valida_RegistroCiudad() As Boolean
        'Checar existencia del registro  en la tabla de ciudades
        If cstrLoc1.Text = "" Then
            Beep()
            ErrorProv.SetError(CType(txtClave, Control), MsgErr(6))
            Valida_RegistroCiudad = False
            Exit Function
        Else
            ErrorProv.SetError(CType(txtClave, Control), "")
        End If
        Valida_RegistroCiudad = True
    End Function

    Private Sub Msg_Error()
        'Leer los mensajes de error del sistema
        MsgErr(0) = "Este campo requiere información"
        MsgErr(1) = "No se permite la comilla"
        MsgErr(2) = "Sólo números"
        MsgErr(3) = "Sólo letras"
        MsgErr(4) = "Seleccione una fecha"
        MsgErr(5) = "Opción inválida"
        MsgErr(6) = "No existe la clave de ciudad"
        MsgErr(7) = "No existe la tabla de iva"
    End Sub

    Private Sub Tool_tips()
        ToolTip1.SetToolTip(txtClave, "Click en boton secundario," & Chr(13) & "para consultar promotores")
    End Sub

    ''' <summary>
    ''' Case 1 stores the Yes/No result in Respuesta, which the Borrar handler compares with vbYes.
    ''' With Option Strict Off that Object comparison is made by value, and DialogResult.Yes equals
    ''' vbYes.
    ''' </summary>
    Private Sub Exhibe_mensaje()
        'Lee parámetros de mensajes a exhibir
        Select Case intMensaje
            Case 1
                'Botón Borrar
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
            Case 2
                'Opciones de borrado
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Select
    End Sub
    Private Sub GuardarToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        Proceso_grabar()
    End Sub

    Private Sub NuevoToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Proceso_cancelar()
    End Sub

    ''' <summary>
    ''' A delete needs the user's Yes, a vwCta query that succeeds and no matching rows there;
    ''' otherwise the key and name stay on screen.
    ''' </summary>
    Private Sub BorrarToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BorrarToolStripButton.Click
        intMensaje = 1
        Exhibe_mensaje()
        If Respuesta = vbYes Then
            Buscar_Movs()
            If bolError Then Exit Sub
            If davVenta.Count > 0 Then
                Beep()
                MessageBox.Show("Baja no autorizada" & Chr(13) & "El promotor tiene ventas registradas" & Chr(13) & Chr(13) & _
                                txtClave.Text & " " & cstrLoc1.Text.Trim, "Baja no autorizada...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                cstrLoc1.Focus()
            Else
                Proceso_borrar()
            End If
        End If

    End Sub

End Class
