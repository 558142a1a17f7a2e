''' <summary>
''' Maintains the cancellation-reason table AnvMoc through a grid of the vwMoc view, a key box and a
''' description box. Load fills the grid. Once the key reaches its full width, Leer_Motivo looks it
''' up and sets bolExisteRegistro. Saving then either updates or inserts, records an audit entry,
''' resets the fields and reloads the grid. When the 14th character of modVecRep is "1", keys are
''' two characters, and load first widens the key columns and rewrites one-character keys with a
''' leading zero. Every database step reopens the one shared connection cnnBDAnv; strDatos carries
''' the SQL into Actualiza_datos, and bolError reports whether it failed.
''' </summary>
Public Class frmAnv_AltaMotCan

    Private cnnBDAnv As New SqlClient.SqlConnection
    Private cmdDatos As New SqlClient.SqlCommand
    Private strDatos As String
    Private cmdVersion As New SqlClient.SqlCommand
    Private dapVersion As New SqlClient.SqlDataAdapter
    Private strVersion As String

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
    Private davCdx As New DataView
    Private datCdx As New DataTable
    Private DarCdx As SqlClient.SqlDataReader

    Private bolExisteRegistro As Boolean

    Private intMensaje As Integer
    Private Respuesta As Object
    Private bolError As Boolean
    Private intI As Integer
    Private strTemporal As String

    Private MsgErr(10) As String
    Private toolTip As New ToolTip

    Private strNumRps As String
    Private strFechag, strHorag As String

    Private strCt1, strCt2, strDes, strCve As String
    Private intCRI As Integer
    Private bolNvoCdx As Boolean

    Private Sub frmAnv_ManAltaSalones_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim cLogoSierra As claseLogoSierra
        modClave = ""

        ' The grid must be loaded first, because Actualizar_Moc walks davCdx, which only
        ' Exhibe_grid fills.
        Exhibe_grid()
        Inicializar_camposTxt()
        ActivarInactivar_controles(False)
        Msg_Error()
        ' In two-character mode the table is converted and the grid reloaded, so that the
        ' rewritten keys are shown.
        If Mid(modVecRep, 14, 1) = "1" Then
            Actualizar_Moc()
            Exhibe_grid()
            txtClave.MaxLength = 2
        Else
            txtClave.MaxLength = 1
        End If

        Dim tamańoForma As New claseResizeForm
        tamańoForma.ResizeForm(Me, mWidht, mHeight)
        mGrd = grdCdx
        tamańoForma.ResizeGrid()
        Me.CenterToScreen()

        cLogoSierra = New claseLogoSierra
        cLogoSierra.clase_ExhibeLogo()
        ' Failures to set the logo or icon are swallowed so the form still opens.
        Try
            PicLogo.Image = cLogoSierra.clase_picLogo1c
        Catch IexP1 As Exception
        End Try
        Try
            Me.Icon = cLogoSierra.clase_icon
        Catch IexP1 As Exception
        End Try
        txtClave.Focus()
    End Sub

    Private Sub frmCnr_AltaSalones_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed

        Inicializar_camposTxt()
        ActivarInactivar_controles(False)
        txtClave.Enabled = True
        txtClave.Focus()
    End Sub

    ''' <summary>
    ''' The lookup fires as soon as the key reaches full width: typing one digit in one-character
    ''' mode, or a second digit in two-character mode. Disabling the key box then locks the key for
    ''' the rest of the edit. Setting Text from the grid, from padding or from a reset also passes
    ''' through here; an empty key does nothing.
    ''' </summary>
    Private Sub txtClave_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtClave.TextChanged

        If Mid(modVecRep, 14, 1) = "1" Then
            If Len(txtClave.Text) = 2 Then
                txtClave.Enabled = False
                ActivarInactivar_controles(True)
                Leer_Motivo()
                txtDes.Focus()
            End If
        ElseIf Len(txtClave.Text) = 1 Then
            txtClave.Enabled = False
            ActivarInactivar_controles(True)
            Leer_Motivo()
            txtDes.Focus()
        End If
    End Sub

    Private Sub txtClave_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtClave.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Mid(modVecRep, 14, 1) = "1" Then
                If Len(txtClave.Text) = 0 Then
                    txtClave.Focus()
                Else
                    ' Only a one-character key gets here, since a two-character key has already
                    ' disabled the box. For example, "7" becomes "07", and that change fires
                    ' TextChanged, which runs the lookup.
                    txtClave.Text = StrDup(2 - Len(txtClave.Text), "0") & txtClave.Text
                End If
            Else
                If Len(txtClave.Text) = 0 Then
                    txtClave.Focus()
                End If
            End If
        End If
    End Sub

    Private Sub txtClave_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtClave.KeyPress

        ' Enter, Tab and Escape are swallowed. Digits and control characters such as Backspace are
        ' passed to the form's own KeyPress, and every other character is blocked.
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Me.OnKeyPress(e)
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtDes_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDes.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' Enter or Down in the description saves, just as the Guardar button does.
            Proceso_grabar()
        End If
    End Sub

    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.Click
        intCRI = grdCdx.CurrentRowIndex
        ' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
        If Renglon_Actual(grdCdx) <> -1 Then grdCdx.CurrentRowIndex = intCRI
        ' Clicking fills the key only while the key box is still enabled, so it cannot replace the
        ' key of a record being edited. Setting Text triggers the TextChanged lookup.
        If Val(davCdx.Count) > 0 AndAlso txtClave.Enabled Then
            Try
                txtClave.Text = CStr(davCdx(grdCdx.CurrentRowIndex).Item("aCve"))

            Catch ex As Exception
                ' If the row cannot be read, an all-zero key of the current width is used instead,
                ' and that key is then looked up.
                If Mid(modVecRep, 14, 1) = "1" Then
                    txtClave.Text = "00"
                Else
                    txtClave.Text = "0"
                End If
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Loads every row of vwMoc into a new DataSet and binds it to the grid. DefaultView is kept in
    ''' davCdx because the click handler and Actualizar_Moc read its aCve and aDes columns by row
    ''' index. ConnectionString is assigned again each time because the connection is disposed after
    ''' every use.
    ''' </summary>
    Private Sub Exhibe_grid()
        Try
            cnnBDAnv.ConnectionString = modstrcnnBDANV
            cnnBDAnv.Open()
            strCdx = "SELECT * FROM vwMoc "
            dapCdx = New SqlClient.SqlDataAdapter(strCdx, cnnBDAnv)
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tabCdx")
            If dasCdx IsNot Nothing Then
                grdCdx.DataSource = dasCdx.Tables("tabCdx")
                davCdx = dasCdx.Tables("tabCdx").DefaultView
                ' Moves to the last row only when the grid already has a current row.
                ' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
                If Renglon_Actual(grdCdx) <> -1 Then
                    grdCdx.CurrentRowIndex = davCdx.Count - 1
                    grdCdx.Select(davCdx.Count - 1)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDAnv.Close()
            cnnBDAnv.Dispose()
        End Try
        ' This runs after Finally, so after a failed load it shows the count of the previously
        ' loaded view.
        lblReg.Text = davCdx.Count.ToString
    End Sub

    ''' <summary>
    ''' Whether this updates or inserts depends on bolExisteRegistro, which Leer_Motivo set when the
    ''' key was entered. Only the string in strDatos is executed; the adapter command properties
    ''' just hold the same text.
    ''' </summary>
    Private Sub Proceso_grabar()
        strDes = txtDes.Text.Trim
        If Len(strDes) = 0 Then
            Beep()
            MessageBox.Show("Debe indicar una descripción", "No autorizado...")
            txtDes.Focus()
            Exit Sub
        End If

        If bolExisteRegistro Then
            Try
                strCdx = "UPDATE AnvMoc SET AnvMoc_Des = " & PreparaStr(strDes) & " WHERE AnvMoc_Cve = " & PreparaStr(txtClave.Text)
                dapCdx.UpdateCommand = New SqlClient.SqlCommand(strCdx, cnnBDAnv)
                strDatos = strCdx
                Actualiza_datos()
                ' If the statement failed, the audit entry is skipped, while Finally still beeps.
                If bolError Then Exit Try
                ' modClave, strTipo and strActividad must be set before Registra_seguridad is
                ' called. "M" marks a change and "A" marks a new entry.
                modClave = txtClave.Text
                strTipo = "M"
                strActividad = "Modificación Motivo de cancelación " & txtClave.Text.Trim & " " & txtDes.Text.Trim
                Registra_seguridad()
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                dapCdx.Dispose()
                Beep()
            End Try
        Else
            Try
                strCdx = "INSERT INTO AnvMoc VALUES (" & PreparaStr(txtClave.Text.Trim) & "," & PreparaStr(strDes) & ")"
                dapCdx.InsertCommand = New SqlClient.SqlCommand(strCdx, cnnBDAnv)
                strDatos = strCdx
                Actualiza_datos()
                If bolError Then Exit Try
                modClave = txtClave.Text
                strTipo = "A"
                strActividad = "Alta Grupo " & txtClave.Text.Trim & " " & txtDes.Text.Trim
                Registra_seguridad()
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                dapCdx.Dispose()
                Beep()
            End Try
        End If
        ' The form is reset and the grid reloaded whether or not the save succeeded.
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

    ''' <summary>
    ''' Deletes the row matching the current key. An empty key becomes NULL, and "= NULL" matches no
    ''' rows under default SQL null handling. Failures inside Actualiza_datos are reported there;
    ''' the form is reset and reloaded either way.
    ''' </summary>
    Private Sub Proceso_borrar()
        Try
            strCdx = "DELETE FROM AnvMoc WHERE AnvMoc_Cve = " & PreparaStr(txtClave.Text)
            dapCdx.DeleteCommand = New SqlClient.SqlCommand(strCdx, cnnBDAnv)
            strDatos = strCdx
            Actualiza_datos()
        Catch ex As Exception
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

    Private Sub Leer_Motivo()
        Try
            ' The flag is cleared before anything else, so a failed or empty lookup leads the next
            ' save to insert.
            bolExisteRegistro = False
            cnnBDAnv.ConnectionString = modstrcnnBDANV
            cnnBDAnv.Open()
            strCdx = "SELECT * FROM AnvMoc WHERE AnvMoc_Cve = " & PreparaStr(txtClave.Text)
            cmdCdx = New SqlClient.SqlCommand(strCdx, cnnBDAnv)
            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDAnv)
            DarCdx = cmdCdx.ExecuteReader()
            If DarCdx.HasRows Then
                If DarCdx.Read() Then

                    Try
                        ' Column index 1 is read as the description. A NULL or non-string value
                        ' leaves the box empty.
                        txtDes.Text = DarCdx.GetString(1).Trim()
                    Catch ex As Exception
                        txtDes.Text = ""
                    End Try
                    bolExisteRegistro = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdCdx.Dispose()
            dapCdx.Dispose()
            ' The reader is only closed if ExecuteReader got far enough to create it.
            If DarCdx IsNot Nothing Then DarCdx.Close()
            cnnBDAnv.Close()
            cnnBDAnv.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs the statement in strDatos on a fresh open of the shared connection. Failures are shown
    ''' here and not rethrown; bolError records whether the statement failed.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            cnnBDAnv.ConnectionString = modstrcnnBDANV
            cnnBDAnv.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDAnv)
            cmdDatos.ExecuteNonQuery()
            bolError = False
        Catch ex As Exception
            bolError = True
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDAnv.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Only the description box changes here. The key box is enabled or disabled by the callers.
    ''' </summary>
    Private Sub ActivarInactivar_controles(ByVal bolValor As Boolean)
        txtDes.Enabled = bolValor
    End Sub

    Private Sub Inicializar_camposTxt()
        ' Clearing the key fires TextChanged with length 0, which does no lookup.
        txtClave.Text = ""
        txtDes.Text = ""
        txtClave.Enabled = True
        bolNvoCdx = True
    End Sub

    ''' <summary>
    ''' Blank or all-space input becomes the SQL literal NULL. Otherwise single quotes are doubled
    ''' and the trimmed value is wrapped in quotes, for example " O'Ray " becomes 'O''Ray'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        'Asegurar valores nulos
        If strValor.Trim = "" Then
            Return "NULL"
        End If
        'Cambiar comillas simples por dobles dentro del string para que no marque error y los acepte como inluidos en el texto
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"
    End Function

    ''' <summary>
    ''' Returns False and puts MsgErr(0) on the description box when it is empty, and otherwise
    ''' clears that error.
    ''' </summary>
    Private Function ValidaCampos() As Boolean
        If txtDes.Text = "" Then
            Beep()
            ErrorProv.SetError(txtDes, MsgErr(0))
            Return False
        Else
            ErrorProv.SetError(txtDes, "")
        End If

        Return True
    End Function

    ''' <summary>
    ''' Tests the description box, but attaches MsgErr(6) to the key box.
    ''' </summary>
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

    ''' <summary>
    ''' Only indexes 0 to 7 of MsgErr are filled. Load calls this before either validator can read
    ''' them.
    ''' </summary>
    Private Sub Msg_Error()
        MsgErr(0) = "Este campo requiere información"
        MsgErr(1) = "No se permite la comilla"
        MsgErr(2) = "Sólo números"
        MsgErr(3) = "Sólo letras"
        MsgErr(4) = "Seleccione una fecha"
        MsgErr(5) = "Opción inválida"
        MsgErr(6) = "No existe la clave de ciudad"
        MsgErr(7) = "No existe la tabla de iva"
    End Sub

    ''' <summary>
    ''' Widens the key columns to char(2) and AnvVod_Noc to char(24); failures of these ALTERs are
    ''' swallowed by Actualiza_BDAnv. Then each one-character key in the loaded view is replaced by
    ''' a zero-padded copy: for example, row "3" is deleted and "03" is inserted with the same
    ''' description. Keys already two characters long are left alone, so later loads change nothing.
    ''' </summary>
    Private Sub Actualizar_Moc()
        strVersion = "ALTER TABLE AnvMoc ALTER COLUMN AnvMoc_Cve char(2)"
        Actualiza_BDAnv()
        strVersion = "ALTER TABLE AnvVod ALTER COLUMN AnvVod_Moc char(2)"
        Actualiza_BDAnv()
        strVersion = "ALTER TABLE AnvVod ALTER COLUMN AnvVod_Noc char(24)"
        Actualiza_BDAnv()

        For intI = 0 To davCdx.Count - 1
            Try
                ' The value is trimmed so padding does not count toward the key length. A null or
                ' unreadable value becomes an empty key.
                strCve = davCdx(intI).Item("aCve").Trim
            Catch ex As Exception
                strCve = ""
            End Try
            Try
                strDes = davCdx(intI).Item("aDes").Trim
            Catch ex As Exception
                strDes = ""
            End Try
            ' The description is cut to its first 30 characters before it is inserted again.
            If Len(strDes) > 30 Then
                strDes = Mid(strDes, 1, 30)
            End If


            If Len(strCve) = 1 Then
                Try
                    strCdx = "DELETE FROM AnvMoc WHERE AnvMoc_Cve = " & PreparaStr(strCve)
                    dapCdx.DeleteCommand = New SqlClient.SqlCommand(strCdx, cnnBDAnv)
                    strDatos = strCdx
                    Actualiza_datos()
                Catch ex As Exception
                Finally
                    dapCdx.Dispose()
                End Try
                ' The row under the old key is deleted before the padded key is inserted. Since
                ' each step's failure is only reported by Actualiza_datos, a failed insert leaves
                ' the old row removed.
                strCve = "0" & strCve
                Try
                    strCdx = "INSERT INTO AnvMoc VALUES (" & PreparaStr(strCve) & "," & PreparaStr(strDes) & ")"
                    dapCdx.InsertCommand = New SqlClient.SqlCommand(strCdx, cnnBDAnv)
                    strDatos = strCdx
                    Actualiza_datos()
                    modClave = txtClave.Text
                Catch ex As Exception
                Finally
                    dapCdx.Dispose()
                End Try
            End If
        Next
    End Sub

    ''' <summary>
    ''' Runs the schema statement in strVersion without showing any message; bolError alone records
    ''' the outcome.
    ''' </summary>
    Private Sub Actualiza_BDAnv()
        Try
            cnnBDAnv.ConnectionString = modstrcnnBDANV
            cnnBDAnv.Open()
            cmdVersion = New SqlClient.SqlCommand(strVersion, cnnBDAnv)
            dapVersion.InsertCommand = New SqlClient.SqlCommand(strVersion, cnnBDAnv)
            cmdVersion.ExecuteNonQuery()
            bolError = False
        Catch ex As Exception
            bolError = True
        Finally
            dapVersion.Dispose()
            cmdVersion.Dispose()
            cnnBDAnv.Close()
            cnnBDAnv.Dispose()
        End Try
    End Sub

    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        ' Nuevo simply drops the current edit and returns to key entry.
        Proceso_cancelar()
    End Sub

    Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        Proceso_grabar()
    End Sub

    Private Sub BorrarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BorrarToolStripButton.Click
        intMensaje = 1
        ' Respuesta holds a DialogResult that is compared with MsgBoxResult.Yes; both enums give
        ' Yes the value 6, so the test matches a Yes answer.
        Respuesta = MessageBox.Show("Desea borrar el motivo de cancelación?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)

        If Respuesta = MsgBoxResult.Yes Then
            Proceso_borrar()
        End If
    End Sub
End Class
