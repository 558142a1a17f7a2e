Imports System.ComponentModel
Imports System.Data.SqlClient


Public Class frmAnv_ConsultarGrupos
    Inherits System.Windows.Forms.Form

#Region " Código generado por el Diseñador de Windows Forms "

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        'Agregar cualquier inicialización después de la llamada a InitializeComponent()

    End Sub

#End Region

    'Conectar a la base de datos
    Dim cnnBDAnv As New SqlConnection
    Dim cmdDatos As New SqlCommand
    Dim strDatos As String
    'Constructor de la tabla, declaracion de variables publicas
    Dim dapVenta As New SqlDataAdapter
    Dim dasVenta As New DataSet
    Dim cmdVenta As New SqlCommand
    Dim strVenta As String
    Dim davVenta As New DataView
    Dim datVenta As New DataTable
    'Consulta los grupos
    Dim dapCdx As New SqlDataAdapter
    Dim dasCdx As New DataSet
    Dim cmdCdx As New SqlCommand
    Dim strCdx As String
    Dim davCdx As New DataView
    Dim datCdx As New DataTable
    Dim DarCdx As SqlDataReader
    Dim bolExisteRegistro As Boolean
    Dim intMensaje As Integer
    Dim Respuesta As Object
    Dim bolError As Boolean
    Dim intI As Integer
    Dim strTemporal As String
    Dim MsgErr(10) As String
    Dim toolTip As New System.Windows.Forms.ToolTip

    Dim strNumRps, strFechag, strHorag, strCt1, strCt2, strDes As String
    Dim intCRI As Integer
    Dim bolNvoCdx As Boolean

    Private Sub frmAnv_ManAltaSalones_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Cleared so a caller reading modClave after the form closes without a pick gets an empty
        ' key.
        modClave = ""
        Call Exhibe_grid()
        Msg_Error()
        'Ajustar la pantalla a la resolución del usuario
        Dim clasein As New claseResizeForm
        clasein.ResizeForm(Me, mWidht, mHeight)
        mGrd = grdCdx
        clasein.ResizeGrid()
        ' Centrar la pantalla al medio
        CenterToScreen()
        Dim logo As New claseLogoSierra
        logo.clase_ExhibeLogo()
        Try
            PicLogo.Image = logo.clase_picLogo1c
        Catch ex As Exception

        End Try
        Try
            Me.Icon = logo.clase_icon
        Catch ex As Exception

        End Try

    End Sub

    Private Sub frmCnr_AltaSalones_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed

    End Sub

    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.Click
        ' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
        If Renglon_Actual(grdCdx) = -1 Then
        Else
            grdCdx.Select(grdCdx.CurrentRowIndex)
        End If
    End Sub

    Private Sub grdCdx_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdCdx.DoubleClick
        ' CurrentRowIndex is -1 when the view has no rows, so a double-click on an empty grid does
        ' nothing.
        ' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
        If Renglon_Actual(grdCdx) = -1 Then
        Else
            Call Asigna_campos()
            Me.Close()
        End If
    End Sub

    Private Sub Exhibe_grid()
        Try
            cnnBDAnv.ConnectionString = modstrcnnBDANV
            cnnBDAnv.Open()
            strCdx = _
                "SELECT * " & _
                "FROM vwGpo "
            dapCdx = New SqlDataAdapter(strCdx, cnnBDAnv)
            dasCdx = New DataSet()
            'Llenar el DataSet.
            dapCdx.Fill(dasCdx, "tabCdx")
            'Ligar el DataGrid con el DataSet.
            If Not dasCdx Is Nothing Then
                ' The table name tabCdx must match the MappingName of DataGridTableStyle1, or the
                ' grid shows its default columns instead of No, Descripcion, De Cta and A Cta.
                grdCdx.DataSource = dasCdx.Tables("tabCdx")
                davCdx = dasCdx.Tables("tabCdx").DefaultView
                ' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
                If Renglon_Actual(grdCdx) = -1 Then
                Else
                    grdCdx.Select(0)
                End If

            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDAnv.Close()
            cnnBDAnv.Dispose()
        End Try
        ' The view still holds the loaded rows after the DataSet is disposed, so this is the
        ' number of groups shown.
        lblReg.Text = davCdx.Count.ToString
    End Sub


    Private Sub Actualiza_datos()
        Try
            cnnBDAnv.ConnectionString = modstrcnnBDANV
            cnnBDAnv.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDAnv)
            cmdDatos.ExecuteNonQuery()
        Catch exc As Exception
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDAnv.Close()
        End Try
    End Sub

    Private Sub Asigna_campos()
        ' Works by row index because the grid and davCdx share the table's DefaultView, so the
        ' positions still match after a header sort.
        modClave = davCdx.Item(grdCdx.CurrentRowIndex).Item("aCve").ToString.Trim
        modNol = davCdx.Item(grdCdx.CurrentRowIndex).Item("aDes").ToString.Trim
    End Sub

    ''' <summary>
    ''' A blank value becomes the unquoted word NULL; otherwise quotes are doubled before trimming
    ''' and wrapping, so " O'Neil " gives 'O''Neil'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim & "'"
        End If
    End Function


    Private Function ValidaCampos() As Boolean


        Return True
    End Function


    Private Sub Msg_Error()
        'Mensaje de error 0
        MsgErr(0) = "Este campo requiere información"
        'Mensaje de error 1
        MsgErr(1) = "No se permite la comilla"
        'Mensaje de error 2
        MsgErr(2) = "Sólo números"
        'Mensaje de error 3
        MsgErr(3) = "Sólo letras"
        'Mensaje de error 4
        MsgErr(4) = "Seleccione una fecha"
        'Mensaje de error 5
        MsgErr(5) = "Opción inválida"
        'Mensaje de error 6
        MsgErr(6) = "No existe la clave de ciudad"
        'Mensaje de error 7
        MsgErr(7) = "No existe la tabla de iva"
    End Sub

    Private Sub InsertarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertarToolStripButton.Click
        Try
            ' With no current row the lookup at index -1 throws, the empty Catch swallows it, and
            ' the form stays open with modClave unchanged.
            Asigna_campos()
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub


End Class
