Imports System.Data.SqlClient
''' <summary>
''' Año de operación: ofrece los años hasta el del vector de SegAnos (4 posiciones por sistema) y,
''' si existe la base BDAnv_licencia_año, deja el año en modAno y su conexión en modstrBDANV y
''' modstrcnnBDANV; regresa DialogResult.OK.
''' </summary>
Public Class frmAnv_AnoOperacion

    Private Sub frmAnv_AnoOperacion_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim intAnoVec As Integer = CInt(Val(Mid(Leer_VectorAnos(), 4 * (CInt(modSistema) - 1) + 1, 4)))
        If intAnoVec < 2000 Then intAnoVec = Today.Year
        For intAno As Integer = intAnoVec To 2000 Step -1
            cmbAno.Items.Add(intAno.ToString)
        Next
        cmbAno.SelectedItem = modAno        'el año en uso, si está en la lista
        If cmbAno.SelectedIndex = -1 Then cmbAno.SelectedIndex = 0

        Dim claLogo As New claseLogoSierra
        claLogo.clase_ExhibeLogo()
        Try
            PicLogo.Image = claLogo.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = claLogo.clase_icon
        Catch ex As Exception
        End Try
    End Sub

    Private Function Leer_VectorAnos() As String
        Dim cnnBDSeg As New SqlConnection(modstrCnnBDSEG)
        Try
            cnnBDSeg.Open()
            Dim cmdAnos As New SqlCommand("SELECT * FROM SegAnos WHERE SegAnos_Clave = @Clave", cnnBDSeg)
            cmdAnos.Parameters.AddWithValue("@Clave", "0001")
            Using darAnos As SqlDataReader = cmdAnos.ExecuteReader()
                If darAnos.Read() Then Return darAnos.GetString(1)
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cnnBDSeg.Close()
        End Try
        Return ""
    End Function

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        Dim strBDAnv As String = "BDAnv_" & modClaveLicencia & "_" & cmbAno.Text
        Dim strCnnBDAnv As String = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & _
                                    ";Initial Catalog=" & strBDAnv & ";POOLING=FALSE"
        Dim cnnBDAnv As New SqlConnection(strCnnBDAnv)
        Try
            cnnBDAnv.Open()            'sólo prueba que exista la base del año
        Catch ex As Exception
            Beep()
            ErrorProv.SetError(cmbAno, "No existe la base de datos del año " & cmbAno.Text)
            Exit Sub
        Finally
            cnnBDAnv.Close()
        End Try
        modAno = cmbAno.Text
        modstrBDANV = strBDAnv
        modstrcnnBDANV = strCnnBDAnv
        Me.DialogResult = DialogResult.OK
    End Sub

End Class
