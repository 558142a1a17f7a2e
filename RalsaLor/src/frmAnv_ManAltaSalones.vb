Imports System.Data.SqlClient
Public Class frmAnv_ManAltaSalones

    ''' <summary>
    ''' Every database routine points this single connection at modstrcnnBDANV, opens it and closes
    ''' it again in its own Finally block, so the routines run one after another and never share an
    ''' open connection.
    ''' </summary>
    Private cnnBDAnv As New SqlConnection
    Private cmdDatos As New SqlCommand
    Private strDatos As String
    Private dapVenta As New SqlClient.SqlDataAdapter
    Private dasVenta As New DataSet
    Private cmdVenta As New SqlClient.SqlCommand
    Private strVenta As String
    Private davVenta As New DataView
    Private datVenta As New DataTable

    Private dapCdx As New SqlClient.SqlDataAdapter
    Private dasCdx As New DataSet
    Private cmdCdx As New SqlClient.SqlCommand
    Private strCdx As String
    ''' <summary>
    ''' Default view of the grid's table, kept after each refresh so the click handler can map the
    ''' current grid row back to its key column aCve and so the record counter can be shown.
    ''' </summary>
    Private davCdx As New DataView
    Private datCdx As New DataTable
    Private DarCdx As SqlClient.SqlDataReader

    ''' <summary>
    ''' Set by Leer_Salon when the typed key already exists, and later by Leer_VtaPorSalon when the
    ''' salon has sales; Proceso_grabar uses it to choose UPDATE over INSERT.
    ''' </summary>
    Private bolExisteRegistro As Boolean
    Private intMensaje As Integer
    Private Respuesta As Object
    Private bolError As Boolean
    Private intI As Integer
    Private strTemporal As String
    ''' <summary>
    ''' Eleven slots, 0 to 10; Msg_Error fills 0 to 7 and ValidaCampos reads slot 0.
    ''' </summary>
    Private MsgErr(10) As String
    Private toolTip As New System.Windows.Forms.ToolTip
    Private strNumRps As String
    Private strFechag As String
    Private strHorag As String
    Private strCt1 As String
    Private strCt2 As String
    Private strDes As String
    Private intCRI As Integer
    Private bolNvoCdx As Boolean
    Private prmDatos As New List(Of SqlParameter)

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

    End Sub

    Private Sub frmAnv_ManAltaSalones_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Clearing the shared key at load means no salon counts as last saved until a save
        ' succeeds.
        modClave = ""
        Call Exhibe_grid()
        Call Inicializar_camposTxt()
        Call ActivarInactivar_controles(False)
        ' The messages must be filled before any validation can show MsgErr(0).
        Call Msg_Error()
        Dim oClaseResizeForm As New claseResizeForm
        Dim oClaseLogo As claseLogoSierra
        oClaseResizeForm.ResizeForm(Me, mWidht, mHeight)
        ' The grid is handed over through mGrd before ResizeGrid runs, since ResizeGrid is called
        ' without an argument.
        mGrd = grdCdx
        oClaseResizeForm.ResizeGrid()
        CenterToScreen()
        oClaseLogo = New claseLogoSierra
        oClaseLogo.clase_ExhibeLogo()
        ' A missing logo or icon is ignored, and the form keeps its default image and icon.
        Try
            Me.PicLogo.Image = oClaseLogo.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = oClaseLogo.clase_icon
        Catch ex As Exception
        End Try
        Me.txtClave.Focus()
    End Sub

    Private Sub frmCnr_AltaSalones_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' Leaves the form in its initial state: fields blank, detail boxes disabled, key box ready
        ' for input.
        Call Inicializar_camposTxt()
        Call ActivarInactivar_controles(False)
        Me.txtClave.Enabled = True
        Me.txtClave.Focus()
    End Sub

    Private Sub txtClave_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtClave.TextChanged
        ' Keys are exactly two characters; reaching that length locks the key, opens the detail
        ' boxes and loads the salon, so typing "1" does nothing until Enter pads it.
        If Len(Me.txtClave.Text) = 2 Then
            Me.txtClave.Enabled = False
            Call ActivarInactivar_controles(True)
            Call Leer_Salon()
            Me.txtDes.Focus()
        End If
    End Sub

    Private Sub txtClave_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtClave.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(Me.txtClave.Text) = 0 Then
                Me.txtClave.Focus()
            Else
                ' Left-pads with zeros to two characters, so "7" becomes "07"; the length change
                ' fires TextChanged, which then loads the salon.
                Me.txtClave.Text = StrDup(2 - Len(Me.txtClave.Text), "0") + Me.txtClave.Text
            End If
        End If
    End Sub

    Private Sub txtClave_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtClave.KeyPress
        ' Enter, Tab and Escape are discarded here because KeyDown already handles Enter; digits
        ' and control keys such as Backspace are passed to the form's own OnKeyPress, and any
        ' other character is dropped.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Me.OnKeyPress(e)
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtCt1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCt1.TextChanged
        ' Six characters fills the first field, so focus jumps to the second.
        If Len(Me.txtCt1.Text) = 6 Then
            Me.txtCt2.Focus()
        End If
    End Sub

    Private Sub txtCt1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCt1.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(Me.txtCt1.Text) <> 0 Then
                ' Pads a partial value to six digits, so "123" becomes "000123", the same form
                ' Proceso_grabar stores.
                Me.txtCt1.Text = StrDup(6 - Len(Me.txtCt1.Text), "0") + Me.txtCt1.Text
            Else
                Me.txtCt1.Focus()
            End If
        End If
    End Sub

    Private Sub txtCt1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCt1.KeyPress
        ' Same filter as the key box: only digits and control characters reach the text.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Me.OnKeyPress(e)
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtCt2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCt2.TextChanged
        If Len(Me.txtCt2.Text) = 6 Then
            Me.txtCt2.Focus()
        End If
    End Sub

    Private Sub txtCt2_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCt2.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(Me.txtCt2.Text) <> 0 Then
                ' Pads to six digits on Enter or Down, as for the first field.
                Me.txtCt2.Text = StrDup(6 - Len(Me.txtCt2.Text), "0") + Me.txtCt2.Text
            Else
                Me.txtCt2.Focus()
            End If
        End If
    End Sub

    Private Sub txtCt2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCt2.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Me.OnKeyPress(e)
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.Click
        Dim strCve As String
        ' The row index is saved and restored through Renglon_Actual before it is used to index
        ' the view.
        intCRI = grdCdx.CurrentRowIndex
        ' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
        If Renglon_Actual(grdCdx) <> -1 Then grdCdx.CurrentRowIndex = intCRI
        ' Clicking loads a row only while the key box is enabled, that is, while no salon is open
        ' for editing.
        If Val(davCdx.Count) > 0 AndAlso txtClave.Enabled Then
            Try
                ' Writing the two-character key into the key box fires TextChanged, which loads
                ' that salon; if the lookup throws, "00" is used, which also has two characters
                ' and is loaded the same way.
                strCve = davCdx.Item(grdCdx.CurrentRowIndex).Item("aCve")
                Me.txtClave.Text = strCve
            Catch ex As Exception
                strCve = "00"
                Me.txtClave.Text = strCve
            End Try
        End If
    End Sub

    Private Sub Exhibe_grid()
        Try
            cnnBDAnv.ConnectionString = modstrcnnBDANV 'Cadena de conexión a la base BDAnv
            cnnBDAnv.Open()
            ' Reloads the whole view on each call; it runs at load and again after every save or
            ' delete so the grid stays in step with the table.
            strCdx = "SELECT * FROM vwSalon "
            dapCdx = New SqlClient.SqlDataAdapter(strCdx, cnnBDAnv)
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tabCdx")
            If Not dasCdx Is Nothing Then
                grdCdx.DataSource = dasCdx.Tables("tabCdx")
                ' The view is taken from the freshly filled table so that row indexes in the grid
                ' match indexes in davCdx.
                davCdx = dasCdx.Tables("tabCdx").DefaultView
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDAnv.Close()
            cnnBDAnv.Dispose()
        End Try
        ' Runs after Finally, so if the fill failed the counter shows the count of the previous
        ' view.
        Me.lblReg.Text = davCdx.Count.ToString
    End Sub

    Private Sub Proceso_grabar()
        Dim oExc As Exception
        Dim oExc1 As Exception
        ' Only the description is required; the key is known to have two characters because
        ' editing is unlocked only at that length.
        If Not ValidaCampos() Then
            Exit Sub
        End If
        strDes = Me.txtDes.Text.Trim
        ' Both numeric fields are re-padded here because the user may save without pressing Enter
        ' in them; an empty field becomes "000000", never NULL.
        strCt1 = StrDup(6 - Len(Me.txtCt1.Text.Trim), "0") + Me.txtCt1.Text.Trim
        strCt2 = StrDup(6 - Len(Me.txtCt2.Text.Trim), "0") + Me.txtCt2.Text.Trim
        ' bolExisteRegistro still holds what Leer_Salon found when the key was typed: true updates
        ' the row, false inserts a new one.
        If bolExisteRegistro = True Then
            ' MODIFICA REGISTRO
            Try
                ' The four PreparaStr calls add @p0 for the description through @p3 for the key,
                ' in the order they appear in the string.
                strCdx = "UPDATE AnvSalon SET " & _
                         "AnvSal_Des = " & PreparaStr(strDes) & " ," & _
                         "AnvSal_Ct1 = " & PreparaStr(strCt1) & " ," & _
                         "AnvSal_Ct2 = " & PreparaStr(strCt2) & " " & _
                         "WHERE AnvSal_Cve = " & PreparaStr(Me.txtClave.Text)
                dapCdx.UpdateCommand = New SqlCommand(strCdx, cnnBDAnv)
                strDatos = strCdx
                Call Actualiza_datos()
                ' On a failed statement the form stays in edit mode with its values, so the user
                ' can correct and save again.
                If bolError Then Exit Sub
                modClave = txtClave.Text
                ' The key, type and activity text are set before Registra_seguridad so that the
                ' log entry records this change.
                strTipo = "M"
                strActividad = "Modificación Salón " & Me.txtClave.Text.Trim & " " & Me.txtDes.Text.Trim
                Call Registra_seguridad()
            Catch oExc
                MessageBox.Show(oExc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                dapCdx.Dispose()
                Beep()
            End Try
        Else
            Try
                ' Values are positional, so their order must match the column order of AnvSalon:
                ' key, description, then the two six-digit fields, the same order Leer_Salon reads
                ' by ordinal.
                strCdx = "INSERT INTO AnvSalon VALUES (" & _
                PreparaStr(Me.txtClave.Text.Trim) & "," & _
                PreparaStr(strDes) & "," & _
                PreparaStr(strCt1) & "," & _
                PreparaStr(strCt2) & ")"
                dapCdx.InsertCommand = New SqlCommand(strCdx, cnnBDAnv)
                strDatos = strCdx
                Call Actualiza_datos()
                If bolError Then Exit Sub
                modClave = txtClave.Text
                strTipo = "A"
                strActividad = "Alta Salón " & Me.txtClave.Text.Trim & " " & Me.txtDes.Text.Trim
                Call Registra_seguridad()
            Catch oExc1
                MessageBox.Show(oExc1.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                dapCdx.Dispose()
                Beep()
            End Try
        End If
        ' After a save, or after a caught exception, the form resets and the grid reloads; an exit
        ' on bolError skips this.
        Call Inicializar_camposTxt()
        Call ActivarInactivar_controles(False)
        Me.txtClave.Enabled = True
        Call Exhibe_grid()
        Me.txtClave.Focus()
    End Sub

    Private Sub Proceso_cancelar()
        ' Discards unsaved edits without touching the database and unlocks the key box for another
        ' salon.
        Call Inicializar_camposTxt()
        Call ActivarInactivar_controles(False)
        Me.txtClave.Enabled = True
        Me.txtClave.Focus()
    End Sub

    Private Sub Buscar_Movs()
        Try
            cnnBDAnv.ConnectionString = modstrcnnBDANV 'Cadena de conexión a la base BDAnv
            cnnBDAnv.Open()
            ' Loads the sales view rows for the current key into davVenta and datVenta; the key is
            ' passed as @p0 through prmDatos.
            strVenta = "SELECT * FROM vwCta WHERE aCve = " & PreparaStr(txtClave.Text)
            dapVenta.SelectCommand = New SqlCommand(strVenta, cnnBDAnv)
            dapVenta.SelectCommand.Parameters.AddRange(prmDatos.ToArray)
            dasVenta = New DataSet
            dapVenta.Fill(dasVenta, "tblVenta")
            datVenta = dasVenta.Tables("tblVenta")
            If Not dasVenta Is Nothing Then
                davVenta = New DataView
                davVenta = dasVenta.Tables("tblVenta").DefaultView
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            prmDatos.Clear()
            dapVenta.Dispose()
            dasVenta.Dispose()
            cnnBDAnv.Close()
            cnnBDAnv.Dispose()
        End Try
    End Sub

    Private Sub Proceso_borrar()
        Dim oExc As Exception
        ' Leer_VtaPorSalon overwrites bolExisteRegistro, so from here the flag means "has sales",
        ' not "salon exists".
        Call Leer_VtaPorSalon()
        If bolError Then Exit Sub
        ' A single sales row for this salon is enough to block the delete.
        If bolExisteRegistro = True Then
            Beep()
            MessageBox.Show("El salón ya tiene registradas ventas." & Chr(13) & "No se permite la baja.", _
                            "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Me.txtClave.Focus()
            Exit Sub
        End If
        Try
            ' With a blank key PreparaStr yields the literal NULL, and "= NULL" matches no rows,
            ' so nothing is deleted.
            strCdx = "DELETE FROM AnvSalon WHERE AnvSal_Cve = " & PreparaStr(txtClave.Text)
            dapCdx.DeleteCommand = New SqlCommand(strCdx, cnnBDAnv)
            strDatos = strCdx
            Call Actualiza_datos()
            If bolError Then Exit Sub
        Catch oExc
            MessageBox.Show("Error al borrar: " & _
            Err.Number & " " & Err.Description, "Error", _
            MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx.Dispose()
            Beep()
        End Try
        Call Inicializar_camposTxt()
        Call ActivarInactivar_controles(False)
        Me.txtClave.Enabled = True
        Call Exhibe_grid()
        Me.txtClave.Focus()
    End Sub

    ''' <summary>
    ''' Sets bolExisteRegistro to true when at least one AnvVtaSalon row references the current key,
    ''' and sets bolError if the query fails so the caller can stop.
    ''' </summary>
    Private Sub Leer_VtaPorSalon()
        Dim oExc As Exception
        bolError = False
        Try
            bolExisteRegistro = False
            cnnBDAnv.ConnectionString = modstrcnnBDANV
            cnnBDAnv.Open()
            strCdx = "SELECT * FROM AnvVtaSalon WHERE AnvVsa_Sal = " & PreparaStr(Me.txtClave.Text)
            cmdCdx = New SqlCommand(strCdx, cnnBDAnv)
            cmdCdx.Parameters.AddRange(prmDatos.ToArray)
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDAnv)
            DarCdx = cmdCdx.ExecuteReader
            ' Only existence matters, so reading the first row is enough.
            If DarCdx.HasRows Then
                If DarCdx.Read Then
                    bolExisteRegistro = True
                End If
            End If
        Catch oExc
            bolError = True
            MessageBox.Show(oExc.Message.ToString)
        Finally
            prmDatos.Clear()
            cmdCdx.Dispose()
            dapCdx.Dispose()
            If DarCdx IsNot Nothing Then DarCdx.Close()
            cnnBDAnv.Close()
            cnnBDAnv.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Fills the detail boxes from the matching AnvSalon row and sets bolExisteRegistro; with no
    ''' match the boxes stay blank and a later save inserts instead.
    ''' </summary>
    Private Sub Leer_Salon()
        Dim oExc As Exception
        Dim oExc1 As Exception
        Dim oExc2 As Exception
        Dim oExc3 As Exception
        Try
            bolExisteRegistro = False
            cnnBDAnv.ConnectionString = modstrcnnBDANV
            cnnBDAnv.Open()
            strCdx = "SELECT * FROM AnvSalon WHERE AnvSal_Cve = " & PreparaStr(Me.txtClave.Text)
            cmdCdx = New SqlCommand(strCdx, cnnBDAnv)
            cmdCdx.Parameters.AddRange(prmDatos.ToArray)
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDAnv)
            DarCdx = cmdCdx.ExecuteReader
            If DarCdx.HasRows Then
                If DarCdx.Read Then
                    Try
                        ' Columns are read by position 1 to 3 after the key; a NULL or non-string
                        ' value makes GetString throw, and the box is left blank instead.
                        Me.txtDes.Text = DarCdx.GetString(1).Trim
                    Catch oExc
                        Me.txtDes.Text = ""
                    End Try

                    Try
                        Me.txtCt1.Text = DarCdx.GetString(2).Trim
                    Catch oExc1
                        Me.txtCt1.Text = ""
                    End Try

                    Try
                        Me.txtCt2.Text = DarCdx.GetString(3).Trim
                    Catch oExc2
                        Me.txtCt2.Text = ""
                    End Try
                    bolExisteRegistro = True
                End If
            End If
        Catch oExc3
            ' A failed lookup leaves bolExisteRegistro false, so the record is treated as new.
            MessageBox.Show(oExc3.Message.ToString)
        Finally
            prmDatos.Clear()
            cmdCdx.Dispose()
            dapCdx.Dispose()
            If DarCdx IsNot Nothing Then DarCdx.Close()
            cnnBDAnv.Close()
            cnnBDAnv.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Executes whatever statement strDatos holds with the parameters queued in prmDatos, and
    ''' reports failure through bolError instead of throwing.
    ''' </summary>
    Private Sub Actualiza_datos()
        bolError = False
        Try
            cnnBDAnv.ConnectionString = modstrcnnBDANV 'Cadena de conexión a la base BDAnv
            cnnBDAnv.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDAnv)
            cmdDatos.Parameters.AddRange(prmDatos.ToArray)
            cmdDatos.ExecuteNonQuery()
        Catch exc As Exception
            bolError = True
            MessageBox.Show("Error al actualizar datos:" & _
            Err.Number & " " & Err.Description, "Error", _
            MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Parameters are always cleared, even on failure, so the next statement starts
            ' numbering at @p0 again.
            prmDatos.Clear()
            cmdDatos.Dispose()
            cnnBDAnv.Close()
        End Try
    End Sub

    Private Sub ActivarInactivar_controles(ByVal bolValor As Boolean)
        ' Only the detail boxes are toggled; the key box is enabled and disabled separately by its
        ' callers.
        Me.txtDes.Enabled() = bolValor
        Me.txtCt1.Enabled() = bolValor
        Me.txtCt2.Enabled() = bolValor
    End Sub

    Private Sub Inicializar_camposTxt()
        ' Clearing the key fires TextChanged with length 0, which does not trigger a lookup.
        Me.txtClave.Text = ""
        Me.txtDes.Text = ""
        Me.txtCt1.Text = ""
        Me.txtCt2.Text = ""
        Me.txtClave.Enabled = True
        bolNvoCdx = True
    End Sub

    Private Function PreparaStr(ByVal strValor As String) As String
        ' Blank input becomes the SQL literal NULL, with no parameter; otherwise a trimmed
        ' parameter is queued and its name returned, so the third non-blank value in a statement
        ' becomes @p2.
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            Dim strNombre As String = "@p" & prmDatos.Count.ToString
            prmDatos.Add(New SqlParameter(strNombre, strValor.Trim))
            PreparaStr = strNombre
        End If
    End Function

    Private Function ValidaCampos() As Boolean
        ' The description must contain something besides spaces; the error icon is cleared once it
        ' does.
        If Me.txtDes.Text.Trim = "" Then
            Beep()
            Me.ErrorProv.SetError(Me.txtDes, MsgErr(0))
            Return False
        End If
        Me.ErrorProv.SetError(Me.txtDes, "")
        Return True
    End Function

    Private Function Valida_RegistroCiudad() As Boolean
        ' Checks the untrimmed description and flags the key box with MsgErr(6) when it is empty.
        If Me.txtDes.Text = "" Then
            Beep()
            Me.ErrorProv.SetError(Me.txtClave, MsgErr(6))
            Return False
        End If
        Me.ErrorProv.SetError(Me.txtClave, "")
        Return True
    End Function

    Private Sub Msg_Error()
        ' Spanish messages shown by the error provider; only index 0 and 6 are read in this form.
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
        ' "New" just resets the form so another key can be typed.
        Call Proceso_cancelar()
    End Sub

    Private Sub GuardarToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        Call Proceso_grabar()
    End Sub

    Private Sub BorrarToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BorrarToolStripButton.Click
        intMensaje = 1
        Respuesta = MessageBox.Show("Desea borrar el salón?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
        ' The DialogResult stored in an Object is compared late-bound against MsgBoxResult.Yes;
        ' both enumerations give Yes the same value.
        If Respuesta = MsgBoxResult.Yes Then
            Call Proceso_borrar()
        End If
    End Sub

End Class
