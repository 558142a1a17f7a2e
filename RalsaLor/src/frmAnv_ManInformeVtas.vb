Imports System.Data.SqlClient
''' <summary>
''' Formato del informe de ventas: por posición, en cada columna el tipo (0 plu, 1 grupo), el plu o
''' el número de grupo y la descripción. El menú deja en mTipRep la tabla: 0 AnvPer (unidades, tres
''' columnas), 1 AnvPei (importe, dos columnas). La posición en txtPos decide alta o modificación.
''' </summary>
Public Class frmAnv_ManInformeVtas
    ''' <summary>
    ''' One connection is shared by Exhibe_grid, Leer_Nombre and Actualiza_datos. Each sets
    ''' ConnectionString, opens it and closes it in Finally, and ConnectionString can only be
    ''' changed while the connection is closed.
    ''' </summary>
    Private cnnBDAnv As New SqlConnection()
    Private dasCdx As New DataSet
    ''' <summary>
    ''' View over the rows loaded by Exhibe_grid. Leer_Renglon searches it by position, and
    ''' grdCdx_Click indexes it by the grid's current row.
    ''' </summary>
    Private davCdx As New DataView
    Private strTabla As String      'AnvPer o AnvPei
    ''' <summary>
    ''' Either 3 (AnvPer) or 2 (AnvPei). It bounds every loop that reads columns or builds SQL
    ''' columns.
    ''' </summary>
    Private intCols As Integer
    ''' <summary>
    ''' A nonzero value makes Proceso_grabar issue an UPDATE instead of an INSERT. Proceso_borrar
    ''' does nothing while it is 0.
    ''' </summary>
    Private intCon As Integer       'llave del renglón leído; 0 si la posición es nueva
    ''' <summary>
    ''' Index 0 to 2 holds the controls of columns 1 to 3. Handlers locate their column by its index
    ''' in these arrays.
    ''' </summary>
    Private cmbTip(), txtPlu(), txtDes() As Control

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub frmAnv_ManInformeVtas_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The arrays must be filled before Inicializar_camposTxt and Leer_Renglon run, since both
        ' index them.
        cmbTip = {cmbTip1, cmbTip2, cmbTip3}
        txtPlu = {txtPlu1, txtPlu2, txtPlu3}
        txtDes = {txtDes1, txtDes2, txtDes3}
        If mTipRep = 0 Then
            strTabla = "AnvPer" : intCols = 3
            Me.Text = "Análisis de Ventas - Informe de Ventas Personalizado en Unidades"
        Else
            strTabla = "AnvPei" : intCols = 2
            Me.Text = "Análisis de Ventas - Informe de Ventas Personalizado en Importe"
            ' The third column is hidden and removed from the grid style. Its controls stay in the
            ' arrays and are still cleared, but they are never saved.
            For Each ctl In New Control() {lblCol3, cmbTip3, txtPlu3, txtDes3}
                ctl.Visible = False
            Next
            DataGridTableStyle1.GridColumnStyles.Remove(Plu3)
            DataGridTableStyle1.GridColumnStyles.Remove(Des3)
        End If
        Exhibe_grid()
        Inicializar_camposTxt()

        Dim clase As New claseResizeForm
        clase.ResizeForm(Me, mWidht, mHeight)
        ' ResizeGrid takes no argument, so the grid is placed in mGrd just before it is called.
        mGrd = Me.grdCdx
        clase.ResizeGrid()
        Me.CenterToScreen()
        Dim frmForma As New claseLogoSierra
        frmForma.clase_ExhibeLogo()
        Try
            Me.PicLogo.Image = frmForma.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = frmForma.clase_icon
        Catch ex As Exception
        End Try
        txtPos.Focus()
    End Sub

    Private Sub txtPos_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPos.TextChanged
        ' A position counts as complete at exactly three characters. The field is then locked so
        ' the position cannot change while its row is edited.
        If Len(txtPos.Text) = 3 Then
            txtPos.Enabled = False
            Leer_Renglon()
            cmbTip1.Focus()
        End If
    End Sub

    Private Sub txtPos_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtPos.KeyDown
        If (e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down) And Len(txtPos.Text) > 0 Then
            ' Left-pads with zeros, so "7" becomes "007". That length of 3 fires TextChanged and
            ' loads the row. A three-digit entry gets an empty pad and stays unchanged.
            txtPos.Text = StrDup(3 - Len(txtPos.Text), "0") & txtPos.Text
        End If
    End Sub

    Private Sub txtPos_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPos.KeyPress
        ' Enter, Tab and Escape are swallowed, and so is any other non-digit that is not a control
        ' character.
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        ElseIf Not (Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar)) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>Con Enter en el plu o grupo, una descripción vacía toma su nombre (del grupo o Nombre_Plu).</summary>
    Private Sub txtPlu_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtPlu1.KeyDown, txtPlu2.KeyDown, txtPlu3.KeyDown
        ' Finds which column raised the event; for example, txtPlu2 gives 1.
        Dim intC As Integer = Array.IndexOf(txtPlu, sender)
        ' Only an empty description is filled, so one the user typed is kept.
        If e.KeyCode = Keys.Enter And txtDes(intC).Text.Trim = "" Then
            txtDes(intC).Text = Leer_Nombre(CType(cmbTip(intC), ComboBox).SelectedIndex, txtPlu(intC).Text.Trim)
        End If
    End Sub

    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.Click
        If davCdx.Count > 0 And grdCdx.CurrentRowIndex <> -1 Then
            Inicializar_camposTxt()
            ' Clearing first re-enables txtPos and empties it. Assigning the position then fires
            ' TextChanged, which loads the row when the value has three characters.
            txtPos.Text = davCdx(grdCdx.CurrentRowIndex)("aPos").ToString.Trim
        End If
    End Sub

    Private Sub Exhibe_grid()
        Try
            cnnBDAnv.ConnectionString = modstrcnnBDANV
            cnnBDAnv.Open()
            ' The grid reads the view that matches the table. Its columns aPos, aCon, aTipN, aPluN
            ' and aDesN are the names that Leer_Renglon uses.
            Dim dapCdx As New SqlDataAdapter("SELECT * FROM " & If(strTabla = "AnvPer", "vwPer", "vwPei") & " ORDER BY aPos", cnnBDAnv)
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tabCdx")
            grdCdx.DataSource = dasCdx.Tables("tabCdx")
            davCdx = dasCdx.Tables("tabCdx").DefaultView
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cnnBDAnv.Close()
        End Try
        ' If the load failed, davCdx still holds the previous view, and the count reflects that
        ' view.
        lblReg.Text = davCdx.Count.ToString
    End Sub

    Private Sub Leer_Renglon()
        ' Linear search over the loaded rows. With no match, intCon stays 0, the position is
        ' treated as new and the fields stay as cleared.
        intCon = 0
        For Each drv As DataRowView In davCdx
            If drv("aPos").ToString.Trim = txtPos.Text Then
                intCon = CInt(drv("aCon"))
                For intC As Integer = 1 To intCols
                    ' A stored type of "1" selects group (index 1). Anything else, null included,
                    ' selects plu (index 0).
                    CType(cmbTip(intC - 1), ComboBox).SelectedIndex = If(drv("aTip" & intC).ToString.Trim = "1", 1, 0)
                    txtPlu(intC - 1).Text = drv("aPlu" & intC).ToString.Trim
                    txtDes(intC - 1).Text = drv("aDes" & intC).ToString.Trim
                Next
            End If
        Next
    End Sub

    Private Function Leer_Nombre(ByVal intTip As Integer, ByVal strClave As String) As String
        ' Any index other than 1 is treated as a plu and resolved by Nombre_Plu.
        If intTip <> 1 Then Return Nombre_Plu(strClave)
        Try
            cnnBDAnv.ConnectionString = modstrcnnBDANV
            cnnBDAnv.Open()
            Dim cmdNom As New SqlCommand("SELECT aDes FROM vwGpo WHERE aCve = @Cve", cnnBDAnv)
            cmdNom.Parameters.AddWithValue("@Cve", strClave)
            ' ExecuteScalar returns Nothing when no group matches, and the If coalesces that to an
            ' empty string. Errors also yield an empty string with no message.
            Return If(cmdNom.ExecuteScalar(), "").ToString.Trim
        Catch exc As Exception
            Return ""
        Finally
            cnnBDAnv.Close()
        End Try
    End Function

    Private Sub Proceso_grabar()
        ' Requires the padded three-character position.
        If Len(txtPos.Text) <> 3 Then
            Beep()
            ErrorProv.SetError(txtPos, "Indique la posición")
            txtPos.Focus()
            Exit Sub
        End If
        ErrorProv.SetError(txtPos, "")
        Dim strCampos As New List(Of String)
        For intC As Integer = 1 To intCols
            ' Columns are named table_TipN, table_PluN and table_DesN. For AnvPei that gives six
            ' names, AnvPei_Tip1 to AnvPei_Des2. Each parameter is "@" plus its column, so one
            ' loop below fills either statement.
            strCampos.AddRange({strTabla & "_Tip" & intC, strTabla & "_Plu" & intC, strTabla & "_Des" & intC})
        Next
        Dim cmdDatos As New SqlCommand
        If intCon <> 0 Then
            ' The row is matched by its _Con key, so the position itself is never rewritten.
            cmdDatos.CommandText = "UPDATE " & strTabla & " SET " & String.Join(", ", strCampos.Select(Function(c) c & " = @" & c)) & " WHERE " & strTabla & "_Con = @Con"
            cmdDatos.Parameters.AddWithValue("@Con", intCon)
            strTipo = "M"
        Else
            ' The insert adds the _Pos column first and leaves _Con out.
            strCampos.Insert(0, strTabla & "_Pos")
            cmdDatos.CommandText = "INSERT INTO " & strTabla & " (" & String.Join(", ", strCampos) & ") VALUES (" & String.Join(", ", strCampos.Select(Function(c) "@" & c)) & ")"
            cmdDatos.Parameters.AddWithValue("@" & strTabla & "_Pos", txtPos.Text)
            strTipo = "A"
        End If
        For intC As Integer = 1 To intCols
            'Sin plu ni grupo la columna queda sin tipo
            Dim strPlu As String = txtPlu(intC - 1).Text.Trim
            ' The type is saved as the text "0" or "1", the combo's index.
            cmdDatos.Parameters.AddWithValue("@" & strTabla & "_Tip" & intC, If(strPlu = "", DBNull.Value, CObj(CType(cmbTip(intC - 1), ComboBox).SelectedIndex.ToString)))
            cmdDatos.Parameters.AddWithValue("@" & strTabla & "_Plu" & intC, If(strPlu = "", DBNull.Value, CObj(strPlu)))
            cmdDatos.Parameters.AddWithValue("@" & strTabla & "_Des" & intC, txtDes(intC - 1).Text.Trim)
        Next
        ' Only a successful write is recorded. The fields are cleared and the grid reloaded either
        ' way.
        If Actualiza_datos(cmdDatos) Then
            strActividad = If(strTipo = "A", "Alta", "Modificación") & " informe de ventas " & strTabla & " posición " & txtPos.Text
            Registra_seguridad()
        End If
        Inicializar_camposTxt()
        Exhibe_grid()
        txtPos.Focus()
    End Sub

    Private Sub Proceso_borrar()
        ' With no row loaded there is nothing to delete, and no message is shown.
        If intCon = 0 Then
            Exit Sub
        End If
        Dim cmdDatos As New SqlCommand("DELETE FROM " & strTabla & " WHERE " & strTabla & "_Con = @Con")
        cmdDatos.Parameters.AddWithValue("@Con", intCon)
        If Actualiza_datos(cmdDatos) Then
            ' Unlike Proceso_grabar, the type is set only after the delete succeeds.
            strTipo = "B"
            strActividad = "Baja informe de ventas " & strTabla & " posición " & txtPos.Text
            Registra_seguridad()
        End If
        Inicializar_camposTxt()
        Exhibe_grid()
        txtPos.Focus()
    End Sub

    ''' <summary>
    ''' The command is built without a connection and receives it here. It returns False after
    ''' showing the error.
    ''' </summary>
    Private Function Actualiza_datos(ByVal cmdDatos As SqlCommand) As Boolean
        Try
            cnnBDAnv.ConnectionString = modstrcnnBDANV
            cnnBDAnv.Open()
            cmdDatos.Connection = cnnBDAnv
            cmdDatos.ExecuteNonQuery()
            Return True
        Catch exc As Exception
            MessageBox.Show("Error al actualizar datos: " & exc.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            cnnBDAnv.Close()
        End Try
    End Function

    Private Sub Inicializar_camposTxt()
        intCon = 0
        txtPos.Enabled = True
        txtPos.Text = ""
        ' All three columns are cleared, even when only two are in use.
        For intC As Integer = 0 To 2
            CType(cmbTip(intC), ComboBox).SelectedIndex = 0
            txtPlu(intC).Text = ""
            txtDes(intC).Text = ""
        Next
    End Sub

    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Inicializar_camposTxt()
        txtPos.Focus()
    End Sub

    Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        Proceso_grabar()
    End Sub

    Private Sub BorrarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BorrarToolStripButton.Click
        ' The question is asked even when no row is loaded. In that case Proceso_borrar exits
        ' without doing anything.
        If MessageBox.Show("Desea borrar la posición " & txtPos.Text & "?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.Yes Then
            Proceso_borrar()
        End If
    End Sub
End Class
