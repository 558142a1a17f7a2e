Imports System.Data.SqlClient
''' <summary>
''' Asigna plus a los grupos de AnvGpo (tabla AnvRef: grupo, plu, descripción). Los informes de
''' ventas suman un grupo con los plus que aquí tiene (vista vwRef).
''' </summary>
Public Class frmAnv_ManAsignaPluGrupo
    ''' <summary>
    ''' The one connection is shared by Exhibe_grid, Leer_Nombre and Actualiza_datos. Each sets the
    ''' connection string, opens it and closes it in Finally, so these calls must not overlap.
    ''' </summary>
    Private cnnBDAnv As New SqlConnection()
    Private dasCdx As New DataSet
    ''' <summary>
    ''' davCdx holds the rows of the group now on screen. Buscar_Plu, grdCdx_Click and the save and
    ''' delete paths all read it, so Exhibe_grid must reload it after every change.
    ''' </summary>
    Private davCdx As New DataView

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub frmAnv_ManAsignaPluGrupo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The form starts in its reset state: the group box is open, the plu and description boxes
        ' are locked and the grid is empty.
        Proceso_cancelar()

        Dim clase As New claseResizeForm
        clase.ResizeForm(Me, mWidht, mHeight)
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
        txtGpo.Focus()
    End Sub

    Private Sub txtGpo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGpo.TextChanged
        ' The group key is complete at three characters. A found name locks the group box and
        ' opens the plu boxes, so choosing another group needs Nuevo. An unknown key leaves the
        ' box editable and marks the error.
        If Len(txtGpo.Text) = 3 Then
            ' Leer_Nombre returns "" both for a missing group and for a database error, so either
            ' one is reported as a missing group.
            lblNomGpo.Text = Leer_Nombre("SELECT aDes FROM vwGpo WHERE aCve = @Cve", txtGpo.Text)
            If lblNomGpo.Text = "" Then
                Beep()
                ErrorProv.SetError(txtGpo, "No existe el grupo")
            Else
                ErrorProv.SetError(txtGpo, "")
                txtGpo.Enabled = False
                txtPlu.Enabled = True
                txtDes.Enabled = True
                Exhibe_grid()
                txtPlu.Focus()
            End If
        End If
    End Sub

    Private Sub txtGpo_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtGpo.KeyDown
        If (e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down) And Len(txtGpo.Text) > 0 Then
            ' Left-pads to three digits, so "5" becomes "005". Reaching three characters fires
            ' TextChanged, which looks up the group.
            txtGpo.Text = StrDup(3 - Len(txtGpo.Text), "0") & txtGpo.Text
        End If
    End Sub

    Private Sub txtGpo_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGpo.KeyPress
        ' Enter, Tab and Escape are swallowed, and so is anything that is neither a digit nor a
        ' control key. The key therefore holds digits only.
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        ElseIf Not (Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar)) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>Con Enter en el plu, la descripción vacía toma la del grupo o el nombre del plu (Nombre_Plu).</summary>
    Private Sub txtPlu_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtPlu.KeyDown
        If e.KeyCode = Keys.Enter And txtDes.Text.Trim = "" Then
            Dim drv As DataRowView = Buscar_Plu()
            If drv IsNot Nothing Then
                txtDes.Text = drv("aDesPlu").ToString.Trim
            Else
                txtDes.Text = Nombre_Plu(txtPlu.Text)
            End If
            ' Focus moves to the description, where Enter saves.
            txtDes.Focus()
        End If
    End Sub

    Private Sub txtDes_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtDes.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter in the description saves at once, with no confirmation.
            Proceso_grabar()
        End If
    End Sub

    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.Click
        ' After a click, both boxes hold the row's plu and description. Buscar_Plu then finds that
        ' plu, so a save updates it instead of inserting it.
        If davCdx.Count > 0 And grdCdx.CurrentRowIndex <> -1 Then
            txtPlu.Text = davCdx(grdCdx.CurrentRowIndex)("aPlu").ToString.Trim
            txtDes.Text = davCdx(grdCdx.CurrentRowIndex)("aDesPlu").ToString.Trim
        End If
    End Sub

    Private Sub Exhibe_grid()
        Try
            cnnBDAnv.ConnectionString = modstrcnnBDANV
            cnnBDAnv.Open()
            ' The rows are filtered by the group in txtGpo and sorted by plu, so the grid lists
            ' only that group's plus.
            Dim dapCdx As New SqlDataAdapter("SELECT * FROM vwRef WHERE aCve = @Cve ORDER BY aPlu", cnnBDAnv)
            dapCdx.SelectCommand.Parameters.AddWithValue("@Cve", txtGpo.Text)
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tabCdx")
            grdCdx.DataSource = dasCdx.Tables("tabCdx")
            davCdx = dasCdx.Tables("tabCdx").DefaultView
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cnnBDAnv.Close()
        End Try
        lblReg.Text = davCdx.Count.ToString
    End Sub

    Private Function Leer_Nombre(ByVal strCdx As String, ByVal strClave As String) As String
        Try
            cnnBDAnv.ConnectionString = modstrcnnBDANV
            cnnBDAnv.Open()
            Dim cmdNom As New SqlCommand(strCdx, cnnBDAnv)
            cmdNom.Parameters.AddWithValue("@Cve", strClave)
            ' ExecuteScalar gives Nothing when there is no row, and If turns that into "". A NULL
            ' value comes back as DBNull, whose ToString is also "".
            Return If(cmdNom.ExecuteScalar(), "").ToString.Trim
        Catch exc As Exception
            ' Any database error is reported to the caller as an empty name.
            Return ""
        Finally
            cnnBDAnv.Close()
        End Try
    End Function

    ''' <summary>El renglón del plu de txtPlu en el grupo; Nothing si el grupo aún no lo tiene.</summary>
    Private Function Buscar_Plu() As DataRowView
        For Each drv As DataRowView In davCdx
            ' Both sides are trimmed before comparing, and the first matching row is returned.
            If drv("aPlu").ToString.Trim = txtPlu.Text.Trim Then
                Return drv
            End If
        Next
        Return Nothing
    End Function

    Private Sub Proceso_grabar()
        ' A blank plu is refused before any database work.
        If txtPlu.Text.Trim = "" Then
            Beep()
            ErrorProv.SetError(txtPlu, "Debe indicar un plu")
            txtPlu.Focus()
            Exit Sub
        End If
        ErrorProv.SetError(txtPlu, "")
        Dim drv As DataRowView = Buscar_Plu()
        Dim cmdDatos As SqlCommand
        ' An existing plu is updated through its aCon row key, and only its description changes. A
        ' new plu is inserted with its group, plu and description. strTipo is set here for the
        ' audit entry.
        If drv IsNot Nothing Then
            cmdDatos = New SqlCommand("UPDATE AnvRef SET AnvRef_Des = @Des WHERE AnvRef_Con = @Con")
            cmdDatos.Parameters.AddWithValue("@Con", drv("aCon"))
            strTipo = "M"
        Else
            cmdDatos = New SqlCommand("INSERT INTO AnvRef (AnvRef_Cve, AnvRef_Plu, AnvRef_Des) VALUES (@Cve, @Plu, @Des)")
            cmdDatos.Parameters.AddWithValue("@Cve", txtGpo.Text)
            cmdDatos.Parameters.AddWithValue("@Plu", txtPlu.Text.Trim)
            strTipo = "A"
        End If
        cmdDatos.Parameters.AddWithValue("@Des", txtDes.Text.Trim)
        ' The audit entry is written only when the command succeeded, with strTipo and
        ' strActividad set first for Registra_seguridad to read.
        If Actualiza_datos(cmdDatos) Then
            strActividad = If(strTipo = "A", "Alta", "Modificación") & " plu " & txtPlu.Text.Trim & " en grupo " & txtGpo.Text
            Registra_seguridad()
        End If
        ' The boxes are cleared and the grid reloaded whether or not the save worked, so a failed
        ' save loses what was typed.
        txtPlu.Text = ""
        txtDes.Text = ""
        Exhibe_grid()
        txtPlu.Focus()
    End Sub

    Private Sub Proceso_borrar()
        ' Only a plu in the current grid can be removed. Otherwise nothing happens and no message
        ' is shown.
        Dim drv As DataRowView = Buscar_Plu()
        If drv Is Nothing Then
            Exit Sub
        End If
        Dim cmdDatos As New SqlCommand("DELETE FROM AnvRef WHERE AnvRef_Con = @Con")
        cmdDatos.Parameters.AddWithValue("@Con", drv("aCon"))
        ' Unlike a save, the type "B" is set only after the delete succeeds.
        If Actualiza_datos(cmdDatos) Then
            strTipo = "B"
            strActividad = "Baja plu " & txtPlu.Text.Trim & " del grupo " & txtGpo.Text
            Registra_seguridad()
        End If
        txtPlu.Text = ""
        txtDes.Text = ""
        Exhibe_grid()
        txtPlu.Focus()
    End Sub

    Private Function Actualiza_datos(ByVal cmdDatos As SqlCommand) As Boolean
        Try
            cnnBDAnv.ConnectionString = modstrcnnBDANV
            cnnBDAnv.Open()
            ' Callers build their commands without a connection. This method attaches the shared
            ' one and runs the command once. On failure it shows the message and returns False.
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

    Private Sub Proceso_cancelar()
        ' Clearing the group fires TextChanged with length zero, which looks up nothing.
        txtGpo.Text = ""
        txtGpo.Enabled = True
        lblNomGpo.Text = ""
        txtPlu.Text = ""
        txtDes.Text = ""
        txtPlu.Enabled = False
        txtDes.Enabled = False
        ' Mono: el grid con el foco y sin DataSource falla al perderlo; el foco sale antes de vaciarlo
        txtGpo.Focus()
        grdCdx.DataSource = Nothing
        davCdx = New DataView
        lblReg.Text = "0"
    End Sub

    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Proceso_cancelar()
    End Sub

    Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        ' Save and delete act only after a group has been accepted, which is when the group box is
        ' locked.
        If txtGpo.Enabled = False Then
            Proceso_grabar()
        End If
    End Sub

    Private Sub BorrarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BorrarToolStripButton.Click
        ' AndAlso keeps the confirmation from showing when no group is chosen.
        If txtGpo.Enabled = False AndAlso MessageBox.Show("Desea quitar el plu " & txtPlu.Text.Trim & " del grupo?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.Yes Then
            Proceso_borrar()
        End If
    End Sub
End Class

''' <summary>
''' Nombre largo de un plu como lo toman las pantallas de plus (Asignar_nombreCompleto): con la posición 14
''' de modVecRep en "1", del catálogo vwCatPlu; si no, del PLUtoCSV.csv de \TrfAnv (columnas 1-5 la clave,
''' 20-43 el nombre largo). Vacío si no está.
''' </summary>
Friend Module modNombrePlu
    Friend Function Nombre_Plu(ByVal strPlu As String) As String
        Try
            ' Position 14 of modVecRep picks the source. "1" uses the catalogue view, and any
            ' other value uses the CSV file.
            If Mid(modVecRep, 14, 1) = "1" Then
                Using cnnCat As New SqlConnection(modstrcnnBDANV), cmdCat As New SqlCommand("SELECT aNol FROM vwCatPlu WHERE aPlu = @Cve", cnnCat)
                    cmdCat.Parameters.AddWithValue("@Cve", strPlu.Trim)
                    cnnCat.Open()
                    ' This returns inside the Using even when the name is "", so with the flag on
                    ' the file is never read.
                    Return If(cmdCat.ExecuteScalar(), "").ToString.Trim
                End Using
            End If
            ' The path is the first two characters of the current directory, such as "C:",
            ' followed by \TrfAnv\PLUtoCSV.csv. Lines are read one at a time, and the loop stops
            ' at the first match.
            For Each strLinea As String In IO.File.ReadLines(Mid(CurDir(), 1, 2) & "\TrfAnv\PLUtoCSV.csv")
                ' A line whose key matches but whose name columns are blank is skipped, and the
                ' search goes on. A line shorter than 20 characters yields an empty name and is
                ' skipped too.
                If Mid(strLinea, 1, 5).Trim = strPlu.Trim And Mid(strLinea, 20, 24).Trim <> "" Then Return Mid(strLinea, 20, 24).Trim
            Next
        Catch exc As Exception
        End Try
        ' A plu not found, a missing file or any database error all end here with "".
        Return ""
    End Function
End Module
