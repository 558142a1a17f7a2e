' Maintenance screen for custom report records in table AnvRpe, keyed by a three-digit code. On
' load it fills a grid from view vwRpe. Typing or clicking a code locks the key box and looks the
' record up. That lookup sets bolExisteRegistro, which later decides whether saving runs an UPDATE
' or an INSERT. Deleting first checks view vwRpx for rows that use the code. Every database
' routine reuses the one connection field, opening it and closing it in its own Finally block, and
' SQL text reaches Actualiza_datos through strDatos.
Imports System.Data.SqlClient
Public Class frmAnv_ManAltaRepPer

	Public Sub New()
		MyBase.New()

		'El Diseñador de Windows Forms requiere esta llamada.
		InitializeComponent()

	End Sub

	Dim cnnBDAnv As New SqlConnection
	Dim cmdDatos As New SqlCommand
	''' <summary>
	''' SQL statement built by Proceso_grabar or Proceso_borrar and then executed by
	''' Actualiza_datos.
	''' </summary>
	Dim strDatos As String
	Dim dapVenta As New SqlDataAdapter
	Dim dasVenta As New DataSet
	Dim cmdVenta As New SqlCommand
	Dim strVenta As String
	Dim davVenta As New DataView
	Dim datVenta As New DataTable

	Dim dapCdx As New SqlDataAdapter
	Dim dasCdx As New DataSet
	Dim cmdCdx As New SqlCommand
	Dim strCdx As String
	Dim davCdx As New DataView
	Dim datCdx As New DataTable
	Dim DarCdx As SqlClient.SqlDataReader
	''' <summary>
	''' Set by Leer_RepPer when the typed key already exists; Proceso_grabar reads it to choose
	''' between UPDATE and INSERT.
	''' </summary>
	Dim bolExisteRegistro As Boolean
	Dim intMensaje As Integer
	Dim Respuesta As Object
	''' <summary>
	''' Raised by Actualiza_datos and Buscar_Movs on failure; callers test it to skip the audit call
	''' or to abandon a deletion.
	''' </summary>
	Dim bolError As Boolean
	Dim intI As Integer
	Dim strTemporal As String
	''' <summary>
	''' Filled by Msg_Error at load; only indexes 0 to 7 are assigned.
	''' </summary>
	Dim MsgErr(10) As String
	Dim toolTip As New ToolTip
	Dim strNumRps, strFechag, strHorag, strCt1, strCt2, strDes As String
	Dim intCRI As Integer
	Dim bolNvoCdx As Boolean

	''' <summary>
	''' The order matters: the grid is filled before the fields are reset, and the description stays
	''' disabled until a key is complete. If the logo file fails to load, the error is ignored so
	''' the form still opens.
	''' </summary>
	Private Sub frmAnv_ManAltaSalones_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Try
			PicLogo.Image = Image.FromFile(modPathImag & "\sierra1x.png")
		Catch ex As Exception

		End Try
		modClave = ""
		Exhibe_grid()
		Inicializar_camposTxt()
		ActivarInactivar_controles(False)
		Msg_Error()
		txtClave.Focus()
	End Sub

	Private Sub frmCnr_AltaSalones_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
		Inicializar_camposTxt()
		ActivarInactivar_controles(False)
		txtClave.Enabled = True
		txtClave.Focus()
	End Sub

	Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
		' The cases match button positions in the toolbar's collection, so reordering the buttons
		' changes which action runs.
		Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
			Case 2		'Cancelar
				Proceso_cancelar()
				txtClave.Focus()
			Case 4	   'Grabar
				Proceso_grabar()
				txtClave.Focus()
			Case 6		'Borrar
				intMensaje = 1
				Respuesta = MessageBox.Show("Desea borrar el grupo?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
				' MessageBox returns a DialogResult, and DialogResult.Yes and MsgBoxResult.Yes
				' share the value 6, so this comparison holds.
				If Respuesta = MsgBoxResult.Yes Then
					Proceso_borrar()
					txtClave.Focus()
				End If
		End Select
	End Sub

	Private Sub txtClave_TextChanged(ByVal Sender As Object, ByVal e As System.EventArgs) Handles txtClave.TextChanged
		'Si el tamaño del cajón de texto txtClave.text. 
		'Es igual a "3", es decir, si ya puso los 3 dígitos
		If Len(txtClave.Text) = 3 Then
			' A complete key locks the key box, so the record stays fixed until a save, cancel or
			' delete re-enables it.
			txtClave.Enabled = False
			ActivarInactivar_controles(True)
			Leer_RepPer()
			txtDes.Focus()
		End If
	End Sub

	Private Sub txtClave_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtClave.KeyDown
		If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
			If Len(txtClave.Text) = 0 Then
				txtClave.Focus()
			Else
				'Completa con ceros a la izquierda para dejar de 3 posiciones
				txtClave.Text = StrDup(3 - Len(Me.txtClave.Text), "0") & txtClave.Text
			End If
		End If
	End Sub

	Private Sub txtClave_KeyPress(ByVal Sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtClave.KeyPress
		' Enter, Tab and Escape are swallowed; digits and control keys such as Backspace pass, and
		' every other key is rejected.
		If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
			e.Handled = True
		ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
			Me.OnKeyPress(e)
		Else
			e.Handled = True
		End If
	End Sub

	Private Sub txtDes_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDes.KeyDown
		If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
			' Enter or Down in the description saves at once, using the same path as the toolbar
			' Grabar button.
			Proceso_grabar()
			txtClave.Focus()
		End If
	End Sub

	Private Sub grdCdx_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdCdx.Click
		'Conocer el reglón seleccionado.
		intCRI = grdCdx.CurrentRowIndex
		'mandar posicionar en la primera columna de row seleccionado.
		' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
		If Renglon_Actual(grdCdx) <> -1 Then grdCdx.CurrentRowIndex = intCRI
		' The key is loaded only when the grid has rows and the key box is enabled, that is, when
		' no record is being edited. A three-character code then triggers the lookup through
		' TextChanged, while the fallback "00" has only two characters and triggers nothing.
		If Val(davCdx.Count) <= 0 OrElse Not txtClave.Enabled Then
		Else
			'Asignar valores al formulario.
			Try
				txtClave.Text = davCdx(grdCdx.CurrentRowIndex)("aCve")
			Catch exc As Exception
				txtClave.Text = "00"
			End Try
		End If
	End Sub

#Region "Tablas"


	Private Sub Exhibe_grid()
		'Exhibe los reportes personalizados en el data grid 
		Try
			cnnBDAnv.ConnectionString = modstrcnnBDANV
			cnnBDAnv.Open()
			' The view must expose column aCve, which grdCdx_Click reads back into the key box.
			strCdx = "SELECT * FROM vwRpe "
			dapCdx = New SqlDataAdapter(strCdx, cnnBDAnv)
			dasCdx = New DataSet
			dapCdx.Fill(dasCdx, "tabCdx")
			If Not dasCdx Is Nothing Then
				grdCdx.DataSource = dasCdx.Tables("tabCdx")
				davCdx = dasCdx.Tables("tabCdx").DefaultView
				' The last row is selected only when the grid already has a current row. An empty
				' grid reports -1.
				' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
				If Renglon_Actual(grdCdx) <> -1 Then
					' Moves the selection to the last row, the highest position in the default
					' view.
					grdCdx.CurrentRowIndex = davCdx.Count - 1
					grdCdx.Select(davCdx.Count - 1)
				End If
			End If
		Catch excError As Exception
			MessageBox.Show(excError.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
		Finally
			dapCdx.Dispose()
			dasCdx.Dispose()
			cnnBDAnv.Close()
			cnnBDAnv.Dispose()
		End Try
		' Runs after the Finally block; if Fill failed, davCdx still holds the previous view and
		' its count.
		lblReg.Text = davCdx.Count.ToString
	End Sub

	Private Sub Proceso_grabar()

		'Se salen si la descripción está vacía.
		strDes = txtDes.Text.Trim
		' A blank description leaves the key locked and the fields as they are, so the user can
		' correct it.
		If Len(strDes) = 0 Then
			Beep()
            MessageBox.Show("Debe indicar una descripción", "No autorizado...")
            txtDes.Focus()
            Exit Sub
        End If

        'Si la variable bolExisteRegistro N O SI
        If bolExisteRegistro Then
            'Instrucciones U P D A T E
            Try
                strCdx = "UPDATE AnvRpe SET " &
                "AnvRpe_Des = " & PreparaStr(strDes) &
                " WHERE AnvRpe_Cve = " & PreparaStr(txtClave.Text)
                dapCdx.UpdateCommand = New SqlCommand(strCdx, cnnBDAnv)
                strDatos = strCdx
                Actualiza_datos()
                'Instrucciones de seguridad U P D A T E
                modClave = txtClave.Text
                strTipo = "M"
                strActividad = "Modificación Reporte Personalizado " & txtClave.Text.Trim & " " & txtDes.Text.Trim
                ' The audit is called only when Actualiza_datos reported no error; modClave,
                ' strTipo and strActividad are set just before that call.
                If Not bolError Then Registra_seguridad()
            Catch excError As Exception
                MessageBox.Show(excError.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                dapCdx.Dispose()
                Beep()
            End Try
        Else
            ''Instrucciones de I N S E R T
            Try
                ' With no column list, the VALUES must match AnvRpe's column count and order, key
                ' first and description second.
                strCdx = "INSERT INTO AnvRpe " &
                "VALUES (" & PreparaStr(txtClave.Text.Trim) & "," & PreparaStr(strDes) & ")"
                dapCdx.InsertCommand = New SqlCommand(strCdx, cnnBDAnv)
                strDatos = strCdx
                Actualiza_datos()
                modClave = txtClave.Text
                strTipo = "A"
                strActividad = "Alta Reporte Personalizado " & txtClave.Text.Trim & " " & txtDes.Text.Trim
                If Not bolError Then Registra_seguridad()
            Catch excError As Exception
                MessageBox.Show(excError.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                dapCdx.Dispose()
                Beep()
            End Try
        End If

		' The form is reset and the grid refilled whether or not the statement succeeded.
		Inicializar_camposTxt()
		ActivarInactivar_controles(False)
		Exhibe_grid()
		txtClave.Enabled = True
		txtClave.Focus()
	End Sub

	Private Sub Proceso_cancelar()
		'Cancela la acción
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
			' Looks for rows in vwRpx whose aRpe equals the key; Proceso_borrar uses the result to
			' block deletion.
			strVenta = "SELECT * FROM vwRpx " & "WHERE aRpe = " & PreparaStr(txtClave.Text)
			dapVenta.SelectCommand = New SqlCommand(strVenta, cnnBDAnv)
			dasVenta = New DataSet()
			dapVenta.Fill(dasVenta, "tblVenta")
			datVenta = dasVenta.Tables("tblVenta")
			If Not dasVenta Is Nothing Then
				davVenta = New DataView()
				davVenta = dasVenta.Tables("tblVenta").DefaultView
			End If
		Catch myerror As Exception
			MessageBox.Show(myerror.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
			bolError = True
		Finally
			dapVenta.Dispose()
			dasVenta.Dispose()
			cnnBDAnv.Close()
			cnnBDAnv.Dispose()
		End Try
	End Sub


	Private Sub Proceso_borrar()
		Buscar_Movs()
		If bolError Then Exit Sub
		' Any referencing row refuses the delete and keeps the record on screen.
		If davVenta.Count > 0 Then
			Beep()
			MessageBox.Show("El reporte ya está asignado en un reporte personalizado." & Chr(13) & _
			"No se permite la baja.", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
			txtClave.Focus()
			Exit Sub
		End If
		Try
			strCdx = "DELETE FROM AnvRpe " & "WHERE AnvRpe_Cve = " & PreparaStr(txtClave.Text)
			dapCdx.DeleteCommand = New SqlCommand(strCdx, cnnBDAnv)
			strDatos = strCdx
			Actualiza_datos()
		Catch myerror As Exception
			' Reports the error through the VB Err object, which a Catch block fills.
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

	Private Sub Leer_RepPer()
        ''Lee los datos del reporte personalizado
        Try
            ' Reset before querying, so a missing key or a failed query leads to an INSERT on
            ' save.
            bolExisteRegistro = False
            cnnBDAnv.ConnectionString = modstrcnnBDANV
            cnnBDAnv.Open()
            strCdx = "SELECT * FROM AnvRpe WHERE AnvRpe_Cve = " & PreparaStr(txtClave.Text)
            cmdCdx = New SqlCommand(strCdx, cnnBDAnv)
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDAnv)
            DarCdx = cmdCdx.ExecuteReader
            If DarCdx.HasRows Then
                If DarCdx.Read Then
                    Try
                        ' Column index 1 holds the description; a NULL makes GetString throw, and
                        ' the text is then left empty.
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
#End Region

#Region "Utilerias"

	Private Sub Actualiza_datos()
		'Ejecutar la instrucción de actualización
		bolError = False
		Try
			cnnBDAnv.ConnectionString = modstrcnnBDANV
			cnnBDAnv.Open()
			cmdDatos = New SqlCommand(strDatos, cnnBDAnv)
			cmdDatos.ExecuteNonQuery()
		Catch excError As Exception
			'Tiene error
			bolError = True
			MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
		Finally
			cmdDatos.Dispose()
			' Closed in Finally so the next routine can set the connection string again and
			' reopen.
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
		'Cambia una cadena de caracteres por una sentencia sql con validacion de ' ' Y NULL
		If strValor.Trim = "" Then
			Return "NULL"
		Else
			strValor = Replace(strValor, "'", "''")
			Return "'" & strValor.Trim & "'"
		End If
	End Function

	''' <summary>
	''' Marks the description with MsgErr(0) through ErrorProv when it is empty, and clears the mark
	''' otherwise.
	''' </summary>
	Private Function ValidaCampos() As Boolean
		If txtDes.Text = "" Then
			Beep()
			ErrorProv.SetError(txtDes, MsgErr(0))
			Return False
		Else
			ErrorProv.SetError(txtDes, "")
			Return True
		End If
	End Function

	''' <summary>
	''' Tests the description but places the mark on the key box, using MsgErr(6).
	''' </summary>
	Private Function Valida_RegistroCiudad() As Boolean
		If txtDes.Text = "" Then
			Beep()
			ErrorProv.SetError(txtClave, MsgErr(6))
			Return False
		Else
			ErrorProv.SetError(txtClave, "")
			Return True
		End If
	End Function

	''' <summary>
	''' Loads the texts that ValidaCampos and Valida_RegistroCiudad show by index.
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

#End Region
End Class
