Imports System.Data.SqlClient


Public Class frmAnv_ConsultarGruposPdv

    'Definicion del tipo de conexion
    Private cnnBDAnv As New SqlConnection
    'Definición de variables para dar de alta o modificar
    Private cmdDatos As New SqlCommand
    Private strDatos As String
    'Variables para conectarse a la tabla 
    Private dapVenta As New SqlDataAdapter
    Private dasVenta As New DataSet
    Private cmdVenta As New SqlCommand
    Private strVenta As String
    Private davVenta As New DataView
    Private datVenta As New DataTable
    'Definicion del tipo de conexion
    Private dapCdx As New SqlDataAdapter
    Private dasCdx As New DataSet
    Private cmdCdx As New SqlCommand
    Private strCdx As String

    'Variables para conectarse a la tabla Operador
    Private davCdx As New DataView
    Private datCdx As New DataTable
    Private DarCdx As SqlDataReader
    Private bolExisteRegistro As Boolean
    Private intMensaje As Integer
    Private Respuesta As Object
    Private bolError As Boolean
    Private intI As Integer
    Private strTemporal As String
    Private MsgErr(10) As String
    Private toolTip As New System.Windows.Forms.ToolTip()
    Private strNumRps, strFechag, strHorag As String
    Private strCt1, strCt2, strDes As String
    Private intCRI As Integer

    Private bolNvoCdx As Boolean

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        'Agregar cualquier inicialización después de la llamada a InitializeComponent()

    End Sub

#End Region

    Private Sub frmAnv_ManAltaSalones_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Cleared first, so closing without a choice never returns a code from an earlier lookup.
        modClave = ""
        Exhibe_grid()
        Msg_Error() 'Mensajes de error de cajas de texto y su llamado

        '-------INICIALIZA TAMAÑO DE VENTANA-----------
        Dim ResizeForm As New claseResizeForm
        ResizeForm.ResizeForm(Me, mWidht, mHeight)
        mGrd = grdCdx
        ResizeForm.ResizeGrid()

        Me.CenterToScreen()

        'Coloca logo empresarial ------------------------
        Dim cLogoSierra As New claseLogoSierra
        cLogoSierra.clase_ExhibeLogo()
        'Asigna logo a forma
        Try
            PicLogo.Image = cLogoSierra.clase_picLogo1c
        Catch ex As Exception

        End Try

        'Asigna ícono a forma
        Try
            Me.Icon = cLogoSierra.clase_icon
        Catch ex As Exception

        End Try

    End Sub


    Private Sub frmCnr_AltaSalones_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed

    End Sub

    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.Click

        ' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
        If Renglon_Actual(grdCdx) <> -1 Then
            grdCdx.Select(grdCdx.CurrentRowIndex)
        End If


    End Sub
    Private Sub grdCdx_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.DoubleClick
        ' A double-click on an empty grid neither returns a choice nor closes the form.
        ' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
        If Renglon_Actual(grdCdx) <> -1 Then
            Asigna_campos()
            Me.Close()
        End If
    End Sub

    Private Sub Exhibe_grid()

        Try


            cnnBDAnv.ConnectionString = modstrcnnBDANV
            cnnBDAnv.Open()


            ' The aliases aGpo and aDes must match the columns' MappingName and the names read in
            ' Asigna_campos. The table name "tabCdx" must match the table style's MappingName, or
            ' the column layout is not applied.
            strCdx = "SELECT AnvGpoPdv_Cve AS aGpo, AnvGpoPdv_Des AS aDes FROM   AnvGpoPdv"


            dapCdx = New SqlDataAdapter(strCdx, cnnBDAnv)
            dasCdx = New DataSet()
            dapCdx.Fill(dasCdx, "tabCdx")
            If Not dasCdx Is Nothing Then
                grdCdx.DataSource = dasCdx.Tables("tabCdx")
                davCdx = dasCdx.Tables("tabCdx").DefaultView

                ' CurrentRowIndex is -1 when the query returns no rows. Row 0 is selected only
                ' when one exists.
                ' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
                If Renglon_Actual(grdCdx) <> -1 Then
                    grdCdx.Select(0)
                End If


            End If
        Catch err As Exception
            MessageBox.Show(err.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDAnv.Close()
            cnnBDAnv.Dispose()
        End Try
        ' Runs after the Try, so the count is shown even when loading failed.
        lblReg.Text = davCdx.Count.ToString
    End Sub


    Private Sub Actualiza_datos()
        Try
            cnnBDAnv.ConnectionString = modstrcnnBDANV
            cnnBDAnv.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDAnv)

            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDAnv.Close()
        End Try
    End Sub
    Private Sub Asigna_campos()

        ' The grid is bound to the table, so it shows that table's DefaultView, the same object as
        ' davCdx. A grid row index therefore points at the same row even after the user sorts by a
        ' column header.
        modClave = davCdx(grdCdx.CurrentRowIndex)("aGpo").ToString.Trim
        modNol = davCdx(grdCdx.CurrentRowIndex)("aDes").ToString.Trim

    End Sub

    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            ' Quotes are doubled so the value fits a SQL literal: "O'Hara " becomes 'O''Hara'. A
            ' blank value becomes unquoted NULL.
            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim & "'"
        End If
    End Function

    Private Function ValidaCampos() As Boolean
        ValidaCampos = True

    End Function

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
    ''' With no current row, Asigna_campos fails on index -1, and the empty Catch leaves the form
    ''' open with nothing chosen.
    ''' </summary>
    Private Sub InsertarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertarToolStripButton.Click
        Try
            Asigna_campos()
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub

End Class
