Imports System.Data.SqlClient
''' <summary>
''' Cierre anual: el año del sistema en el vector de SegAnos (4 posiciones por sistema, el que lee
''' el arranque) pasa al siguiente, y así las entradas siguientes operan en BDAnv_licencia_año
''' nuevo. La base del año nuevo se crea fuera del programa; sin ella, o antes de que termine el
''' año, no se cierra. El año cerrado conserva su base. mCieAnu queda en 1 al cerrar.
''' </summary>
Public Class frmAnv_ManCieAnu

    Dim strClaveAnos As String = "0001"
    Dim strVectorAnos As String = ""
    Dim intAno As Integer
    Dim strBDAnvNvo As String

    Private Sub frmAnv_ManCieAnu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Leer_VectorAnos()
        intAno = CInt(Val(Mid(strVectorAnos, 4 * (CInt(modSistema) - 1) + 1, 4)))
        strBDAnvNvo = "BDAnv_" & modClaveLicencia & "_" & (intAno + 1).ToString
        lblAno.Text = intAno.ToString
        lblAnoNvo.Text = (intAno + 1).ToString
        lblBD.Text = strBDAnvNvo
        'Acumular días anteriores no pasa de hoy, y sin la base del año nuevo el arranque no entra
        If intAno = 0 Then
            lblMsg.Text = "No hay año de operación en SegAnos"
        ElseIf intAno >= Today.Year Then
            lblMsg.Text = "El año " & intAno.ToString & " no ha terminado"
        ElseIf Not Existe_BDAnv() Then
            lblMsg.Text = "No existe la base de datos del año " & (intAno + 1).ToString
        Else
            lblMsg.Text = ""
        End If
        IniciarToolStripButton.Enabled = (lblMsg.Text = "")

        Dim formulario As New claseResizeForm
        formulario.ResizeForm(Me, mWidht, mHeight)
        Me.CenterToScreen()
        Dim a As New claseLogoSierra
        a.clase_ExhibeLogo()
        Try
            Me.PicLogo.Image = a.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = a.clase_icon
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Leer_VectorAnos()
        Dim cnnBDSeg As New SqlConnection(modstrCnnBDSEG)
        Try
            cnnBDSeg.Open()
            Dim cmdAnos As New SqlCommand("SELECT * FROM SegAnos WHERE SegAnos_Clave = @Clave", cnnBDSeg)
            cmdAnos.Parameters.AddWithValue("@Clave", strClaveAnos)
            Using darAnos As SqlDataReader = cmdAnos.ExecuteReader()
                If darAnos.Read() Then strVectorAnos = darAnos.GetString(1)
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cnnBDSeg.Close()
        End Try
    End Sub

    Private Function Existe_BDAnv() As Boolean
        Dim cnnBDAnv As New SqlConnection("Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & _
                                          ";Initial Catalog=" & strBDAnvNvo & ";POOLING=FALSE")
        Try
            cnnBDAnv.Open()
            Return True
        Catch ex As Exception
            Return False
        Finally
            cnnBDAnv.Close()
        End Try
    End Function

    Private Sub IniciarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IniciarToolStripButton.Click
        Mid(strVectorAnos, 4 * (CInt(modSistema) - 1) + 1, 4) = (intAno + 1).ToString
        Dim cnnBDSeg As New SqlConnection(modstrCnnBDSEG)
        Try
            cnnBDSeg.Open()
            Dim cmdAnos As New SqlCommand("UPDATE SegAnos SET SegAnos_VectorAnos = @Vector WHERE SegAnos_Clave = @Clave", cnnBDSeg)
            cmdAnos.Parameters.AddWithValue("@Vector", strVectorAnos)
            cmdAnos.Parameters.AddWithValue("@Clave", strClaveAnos)
            cmdAnos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Finally
            cnnBDSeg.Close()
        End Try
        mCieAnu = 1
        IniciarToolStripButton.Enabled = False
        lblMsg.Text = "Año " & intAno.ToString & " cerrado. Al volver a entrar el sistema opera en " & (intAno + 1).ToString
        strTipo = "P"
        strActividad = "Proceso: Cierre anual del año " & intAno.ToString
        Registra_seguridad()
    End Sub

End Class
