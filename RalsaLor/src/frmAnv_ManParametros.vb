Imports System.Data.SqlClient
''' <summary>
''' Mantenimiento del renglón 0001 de AnvPrm en las columnas que lee Leer_Parametros, por su
''' posición: 1 vector de reportes, 2 vector de parámetros, 3 iva, 4 clave y 5 nombre de la
''' localización, 6 Tab, 8 plu de promotores. Las columnas que aún no existen se omiten.
''' </summary>
Public Class frmAnv_ManParametros

    ''' <summary>
    ''' Key of the single AnvPrm row this form edits; the main menu's Leer_Parametros reads the same
    ''' "0001" row through strPrm.
    ''' </summary>
    Dim strClaveParametros As String = "0001"
    ''' <summary>
    ''' Parallel to txtCol: entry i is the column ordinal whose value appears in txtCol(i), so
    ''' ordinal 7 is never shown or written.
    ''' </summary>
    Dim intCol() As Integer = {1, 2, 3, 4, 5, 6, 8}
    Dim txtCol() As TextBox
    ''' <summary>
    ''' Indexed by column ordinal (0 to 8), so only the slots listed in intCol are filled; a slot
    ''' left Nothing means the table has no such column, which disables its box and keeps it out of
    ''' the save.
    ''' </summary>
    Dim strNomCol(8) As String       'nombre de cada columna según la base
    Dim bolExisteRegistro As Boolean

    Private Sub frmAnv_ManParametros_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Must be built before Leer_Parametros, which walks txtCol in step with intCol.
        txtCol = New TextBox() {txtVecRep, txtVecPrm, txtIva, txtClaveLoc, txtNombreLoc, txtTab, txtRpPlu}
        Leer_Parametros()
        Dim claLogo As New claseLogoSierra
        claLogo.clase_ExhibeLogo()
        ' Logo and icon failures are swallowed separately, so a missing logo does not stop the
        ' icon from loading.
        Try
            PicLogo.Image = claLogo.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = claLogo.clase_icon
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Leer_Parametros()
        Dim cnnBDAnv As New SqlConnection(modstrcnnBDANV)
        Try
            cnnBDAnv.Open()
            Dim cmdPrm As New SqlCommand("SELECT * FROM AnvPrm WHERE AnvPrm_Clave = @Clave", cnnBDAnv)
            cmdPrm.Parameters.AddWithValue("@Clave", strClaveParametros)
            Using darPrm As SqlDataReader = cmdPrm.ExecuteReader()
                For intI As Integer = 0 To intCol.Length - 1
                    ' GetName works from the result's schema, so the column names are found even
                    ' when no row has the key; an ordinal at or past FieldCount leaves the slot
                    ' Nothing.
                    If intCol(intI) < darPrm.FieldCount Then strNomCol(intCol(intI)) = darPrm.GetName(intCol(intI))
                    txtCol(intI).Enabled = strNomCol(intCol(intI)) IsNot Nothing
                Next
                ' Whether the row exists decides UPDATE or INSERT when saving.
                bolExisteRegistro = darPrm.Read()
                If bolExisteRegistro Then
                    For intI As Integer = 0 To intCol.Length - 1
                        ' TrimEnd strips fixed-width padding; a null column gives an empty box
                        ' because DBNull.ToString returns "".
                        If strNomCol(intCol(intI)) IsNot Nothing Then txtCol(intI).Text = darPrm(intCol(intI)).ToString.TrimEnd
                    Next
                End If
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cnnBDAnv.Close()
        End Try
    End Sub

    Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        ' IVA is checked first, so CDec further down never sees non-numeric text.
        If Not IsNumeric(txtIva.Text) Then
            ErrorProv.SetError(txtIva, "Sólo números")
            txtIva.Focus()
            Exit Sub
        End If
        ErrorProv.SetError(txtIva, "")
        Dim cmdPrm As New SqlCommand
        Dim strCols As String = "", strVals As String = "", strSet As String = ""
        For intI As Integer = 0 To intCol.Length - 1
            If strNomCol(intCol(intI)) IsNot Nothing Then
                Dim strValor As String = txtCol(intI).Text
                ' IVA is sent with the invariant culture, so a value typed as "16,5" under a
                ' comma-decimal culture is sent as "16.5".
                If txtCol(intI) Is txtIva Then strValor = CDec(strValor).ToString(Globalization.CultureInfo.InvariantCulture)
                ' Column names come from the table's own schema and values go through parameters
                ' named by ordinal, e.g. ordinal 3 becomes @p3.
                strCols &= ", " & strNomCol(intCol(intI))
                strVals &= ", @p" & intCol(intI)
                strSet &= ", " & strNomCol(intCol(intI)) & " = @p" & intCol(intI)
                cmdPrm.Parameters.AddWithValue("@p" & intCol(intI), strValor)
            End If
        Next
        ' Empty only when no column name was read, for example when the read at load failed.
        If strSet = "" Then Exit Sub        'no se pudo leer la tabla
        cmdPrm.Parameters.AddWithValue("@Clave", strClaveParametros)
        If bolExisteRegistro Then
            ' Substring(2) drops the leading ", " that the loop puts before every assignment.
            cmdPrm.CommandText = "UPDATE AnvPrm SET " & strSet.Substring(2) & " WHERE AnvPrm_Clave = @Clave"
        Else
            ' With ordinals 1 to 3 present this yields "(AnvPrm_Clave, name1, name2, name3) VALUES
            ' (@Clave, @p1, @p2, @p3)", the names being those read at load.
            cmdPrm.CommandText = "INSERT INTO AnvPrm (AnvPrm_Clave" & strCols & ") VALUES (@Clave" & strVals & ")"
        End If
        Dim cnnBDAnv As New SqlConnection(modstrcnnBDANV)
        Try
            cnnBDAnv.Open()
            cmdPrm.Connection = cnnBDAnv
            cmdPrm.ExecuteNonQuery()
            ' After a successful INSERT the row exists, so the next save from this form is an
            ' UPDATE.
            bolExisteRegistro = True
            ' The save is logged as a modification through the shared strTipo and strActividad
            ' before Registra_seguridad runs.
            strTipo = "M"
            strActividad = "Modificación de parámetros"
            Registra_seguridad()
            Beep()
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cnnBDAnv.Close()
        End Try
    End Sub

End Class
