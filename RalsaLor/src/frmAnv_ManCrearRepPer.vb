' Maintains the rows of a custom sales report. The user picks a three-digit report code, and each
' row saved in AnvRpx under that code gets a position from 000 to 999, a row type (PLU, sales
' total, sales title, spacing or PLU group), a PLU or group key, a description and a group number.
' Typing a complete code looks it up in AnvRpe, AnvCatPlu or AnvGpo and leaves the answer in
' shared flags such as bolExiste and bolExisteRep, which callers read right after the lookup.
' Picking a grid row copies it into the editor and clears bolNuevoCdx, so the next save is an
' UPDATE keyed on intCon rather than an INSERT; every save or delete then refills the grid from
' vwRpx. Changing cmbCat empties AnvCatPlu and reloads it from a fixed-column CSV file under
' strPathAnv, keeping one connection open for the whole load, while the other database helpers
' open and dispose the shared connection themselves.
Option Explicit On
Imports System.data.SqlClient
Public Class frmAnv_ManCrearRepPer
    Inherits System.Windows.Forms.Form

    'Objetos
    Private claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' The lookup dialogs are created once with the form and shown modally again on each use; the
    ''' PLU and group lookups hand their choice back through modClave and modNol.
    ''' </summary>
    Private frmConsulta As New frmAnv_ConsultarCatPlus
    Private frmConGrupo As New frmAnv_ConsultarGrupos
    Private frmAltaGpo As New frmAnv_ManAltaGrupos

    'Conectores
    Private cnnBDAnv As New SqlConnection
    ''' <summary>
    ''' Separate connection used only by Leer_Reporte; cnnBDAnv serves every other query and write.
    ''' </summary>
    Private cnnBDRep As New SqlConnection

    ''' <summary>
    ''' The Cdx objects back the grid: strCdx holds its query, dasCdx the filled table named tabCdx,
    ''' and davCdx the view whose rows are read by grid row index.
    ''' </summary>
    Private dapCdx As New SqlDataAdapter
    Private cmdCdx As New SqlCommand
    Private dasCdx As New DataSet
    Private davCdx As New DataView
    Private datCdx As New DataTable
    Private strCdx As String

    ''' <summary>
    ''' The Rep objects serve only the report lookup in Leer_Reporte.
    ''' </summary>
    Private dapRep As New SqlDataAdapter
    Private cmdRep As New SqlCommand
    Private dasRep As New DataSet
    Private davRep As New DataView
    Private datRep As New DataTable
    Private darRep As SqlDataReader
    Private strRep As String

    ''' <summary>
    ''' Shared by the lookups and the writes; each call replaces strAnv and cmdAnv, so none of them
    ''' holds state between calls.
    ''' </summary>
    Private dapAnv As New SqlDataAdapter
    Private cmdAnv As New SqlCommand
    Private dasAnv As New DataSet
    Private davAnv As New DataView
    Private datAnv As New DataTable
    Private darAnv As SqlDataReader
    Private strAnv As String

    'Consultas
    Private strDatos As String
    ''' <summary>
    ''' cmdDatos runs whatever SQL the caller has just placed in strDatos, in Actualiza_DatosAnv and
    ''' Actualiza_CatPlu.
    ''' </summary>
    Private cmdDatos As New SqlCommand
    Private strClaveParametros As String
    Private intMensaje As Integer
    Private intI As Integer
    Private respuesta
    Private MsgErr(10) As String
    ''' <summary>
    ''' True while the editor holds a new entry that will be inserted; False after a grid row is
    ''' picked, which makes the next save an UPDATE keyed on intCon.
    ''' </summary>
    Private bolNuevoCdx As Boolean
    Private intReg As Integer
    Private strCtaContab As String
    Private bolExisteMay As Boolean
    Private decDebe, decHaber As Decimal
    Private strI As String
    Private decTot, decRes As Decimal
    Private intJ, intM, intL, intP As Integer
    Private dr1, dr2 As DataRow
    Private strCta1, strNom1, strTot1 As String
    Private strCta2, strNom2, strTot2 As String
    Private strCta, strNom As String
    Private strCtaX, strNumX As String
    Private strReg1, strReg2 As String
    Private strNum1, strNum2 As String
    Private strFor, strFor1, strFor2 As String
    Private strCtaMay, strNomMay As String
    Private decSum As Decimal
    Private strSig As String, strFiltro As String
    Private decSubTot(100) As Decimal
    Private decRub(3) As Decimal
    Private decRubro, decAct, decPas, decCap As Decimal
    ''' <summary>
    ''' strPlu is the key saved in AnvRpx_Plu: a PLU for row types 0 to 3, or a group key for type
    ''' 4.
    ''' </summary>
    Private strPlu, strPlu2, strPlu3 As String
    Private intSubTot As Integer = 0
    Private intCRI As Integer
    Private bolRegGrd As Boolean
    ''' <summary>
    ''' Result flag of Leer_Descripcion, Leer_DescripcionGrupo and Verificar_Pos; each resets it at
    ''' the start, so it must be read right after the call that set it.
    ''' </summary>
    Private bolExiste As Boolean
    Private bolValFor As Boolean
    ''' <summary>
    ''' Set only by Leer_Reporte when the report code exists and its name could be read.
    ''' </summary>
    Private bolExisteRep As Boolean

    'Art 14 Catálogo de Plus
    Public strPathAnv As String = Mid(CurDir(), 1, 2) & "\TrfAnv"
    ''' <summary>
    ''' File name of the PLU CSV inside strPathAnv, read by Calcular_registrosAscB and
    ''' Crear_Catalogo_plus.
    ''' </summary>
    Public strPluToCsv As String = "PLUtoCSV.csv"
    Private proLoc As New Process
    ''' <summary>
    ''' Line count of the CSV, header included, as left by Calcular_registrosAscB.
    ''' </summary>
    Private intMax As Integer
    Private strLinea, strNumPlu, strNomPlu, strNcoPlu As String
    ''' <summary>
    ''' Key of the row last picked in the grid; the UPDATE in Grabar_registro and the DELETE in
    ''' BorrarToolStripButton_Click both use it.
    ''' </summary>
    Private intCon As Integer
    'Art 15
    Private claRegSeg As New claseRegistraSeguridad

    ''' <summary>
    ''' Order matters here: the combos are filled before Proceso_inicializar selects index 0 in
    ''' them, and setting cmbCat.SelectedIndex to 0, when that changes the index, fires
    ''' cmbCat_SelectedIndexChanged, which can reload the whole PLU catalogue during start-up.
    ''' </summary>
    Private Sub frmCnt_CrearBalGrlC_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim claSeg As claseLogoSierra
        strClaveParametros = "0001"
        Cargar_Combos()
        Proceso_inicializar()

        ' PreparaStr turns "00" into the quoted literal '00', so this first fill shows the vwRpe
        ' rows whose aCve is 00 until a report is chosen.
        strCdx = "SELECT * FROM vwRpe" & " WHERE aCve = " & PreparaStr("00")

        Exhibe_Grid()

        cmbCat.SelectedIndex = 0

        ' Character 14 of modVecRep is tested both here and in Cargar_CatalogoPlus: when it is "1"
        ' the group box is hidden and the catalogue reload is skipped.
        If Mid(modVecRep, 14, 1) = "1" Then
            GroupBox5.Visible = False
        Else
            GroupBox5.Visible = True
        End If

        '======
        ' redimenciona el formulario del usario
        '
        Dim ClaseRf1 As New claseResizeForm()
        ClaseRf1.ResizeForm(Me, mWidht, mHeight)

        ' ResizeGrid takes no argument, so the grid is handed over through mGrd, which has to be
        ' set just before the call.
        mGrd = grdCdx
        ClaseRf1.ResizeGrid()

        Me.CenterToScreen()

        ' exhibe logotipo
        '
        claSeg = New claseLogoSierra
        claSeg.clase_ExhibeLogo()
        ' A missing logo or icon is ignored and the form keeps its designer image and icon.
        Try
            PicLogo.Image = claSeg.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = claSeg.clase_icon
        Catch ex As Exception
        End Try

        txtRep.Focus()

    End Sub

    ''' <summary>
    ''' The lookup runs only once the text length equals MaxLength; shorter text does nothing until
    ''' Enter pads it in txtPlu1_KeyDown.
    ''' </summary>
    Private Sub txtPlu1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPlu1.TextChanged
        If Len(txtPlu1.Text) = txtPlu1.MaxLength Then
            Try
                strNumPlu = txtPlu1.Text
            Catch ex As Exception
                strNumPlu = ""
            End Try
            If strNumPlu <> "" Then
                ' A PLU whose first digit is 9 is refused, just as Crear_Catalogo_plus never loads
                ' such PLUs into AnvCatPlu.
                If CDbl(Mid(strNumPlu, 1, 1)) <> 9 Then
                    ' Leer_Descripcion reads strNumPlu and leaves its answer in bolExiste and
                    ' strNomPlu.
                    Leer_Descripcion()
                    If bolExiste Then
                        txtDes1.Text = strNomPlu
                        ErrorProv.SetError(txtPlu1, "")
                        txtPlu1.Focus()
                    Else
                        Beep()
                        ErrorProv.SetError(txtPlu1, "No existe el plu...")
                        txtPlu1.Focus()
                    End If
                Else
                    Beep()
                    ErrorProv.SetError(txtPlu1, "Debe ser un Plu de venta..")
                    txtPlu1.Focus()
                End If
            Else
                Beep()
                ErrorProv.SetError(txtPlu1, "Debe indicar un Plu de venta..")
                txtPlu1.Focus()
            End If
        End If
    End Sub
    Private Sub txtPlu1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPlu1.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtPlu1.Text) <> 0 Then
                ' Pads the trimmed code with trailing spaces to five characters, e.g. "123"
                ' becomes "123  "; the change fires TextChanged again, and PreparaPrm trims the
                ' spaces off before the query.
                txtPlu1.Text = txtPlu1.Text.Trim & StrDup(5 - Len(txtPlu1.Text.Trim), " ")
            Else
                txtPlu1.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Enter, Tab and Escape are swallowed; digits and control characters such as backspace pass,
    ''' so only digits can be typed.
    ''' </summary>
    Private Sub txtPlu1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPlu1.KeyPress
        ' deshabilita Enter y permite solo numeros y retroceso
        If e.KeyChar = Chr(System.Windows.Forms.Keys.Return) Or e.KeyChar = Chr(System.Windows.Forms.Keys.Tab) Or e.KeyChar = Chr(System.Windows.Forms.Keys.Escape) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
            Else
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' The index is the row type that Grabar_registro saves as AnvRpx_Tip: 0 PLU, 1 sales total, 2
    ''' sales title, 3 spacing, 4 PLU group. Every case clears the key and description boxes, so
    ''' callers must set the type before filling them.
    ''' </summary>
    Private Sub cmbTip1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTip.SelectedIndexChanged
        Select Case cmbTip.SelectedIndex
            Case 0      ' Plu
                lblPlu1.Text = "Plu"
                txtPlu1.Text = ""
                txtPlu1.Enabled = True
                cmbGpo.Enabled = True
                txtDes1.Text = ""
                txtDes1.Enabled = False
                txtGpo1.Text = ""
                txtGpo1.Visible = False

            Case 1      ' Total de ventas
                lblPlu1.Text = "Plu"
                txtPlu1.Text = ""
                txtPlu1.Enabled = False
                cmbGpo.Enabled = True
                txtDes1.Text = ""
                txtDes1.Enabled = True
                txtGpo1.Text = ""
                txtGpo1.Visible = False

            Case 2      ' Titulo de venta
                lblPlu1.Text = "Plu"
                txtPlu1.Text = ""
                txtPlu1.Enabled = False
                cmbGpo.Enabled = True
                txtDes1.Text = ""
                txtDes1.Enabled = True
                txtGpo1.Text = ""
                txtGpo1.Visible = False

            Case 3      ' Espcio
                lblPlu1.Text = "Plu"
                txtPlu1.Text = ""
                txtPlu1.Enabled = False
                cmbGpo.Enabled = False
                txtDes1.Text = ""
                txtDes1.Enabled = False
                txtGpo1.Text = ""
                txtGpo1.Visible = False
            ' Only type 4 shows txtGpo1, and Asignar_strPlu then saves its group key in place of a
            ' PLU.
            Case 4      ' Grupo de plus
                lblPlu1.Text = "Grupo"
                txtPlu1.Text = ""
                txtPlu1.Enabled = False
                cmbGpo.Enabled = False
                txtDes1.Text = ""
                txtDes1.Enabled = False
                txtGpo1.Text = ""
                txtGpo1.Visible = True

        End Select
    End Sub
    Private Sub ConsultarPlusToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarPlusToolStripMenuItem.Click
        frmConsulta.ShowDialog()
        ' An empty modClave leaves the editor as it was; otherwise the key goes to txtPlu1, which
        ' can fire its lookup, and the name to txtDes1.
        If modClave = "" Then
            txtPlu1.Focus()
        Else
            txtPlu1.Text = modClave
            txtDes1.Text = modNol
        End If
    End Sub
    ''' <summary>
    ''' Handles both single and double clicks. Copies the current grid row into the editor and
    ''' clears bolNuevoCdx, so the next Guardar updates the row whose key is intCon instead of
    ''' inserting a new one.
    ''' </summary>
    Private Sub grdCdx_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.DoubleClick, grdCdx.Click
        intCRI = grdCdx.CurrentRowIndex
        ' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
        If Renglon_Actual(grdCdx) <> -1 Then grdCdx.CurrentRowIndex = intCRI
        If Val(davCdx.Count) > 0 Then
            Try
                ' A missing or null aCon falls back to 0, which is then the key used by a later
                ' update or delete.
                intCon = davCdx.Item(grdCdx.CurrentRowIndex).Item("aCon")
            Catch ex As Exception
                intCon = 0
            End Try
            Try
                ' cmbPos holds "000" to "999" in order, so a stored position such as "042"
                ' converts to index 42; any failure selects position 000.
                cmbPos.SelectedIndex = davCdx.Item(grdCdx.CurrentRowIndex).Item("aPos")
            Catch ex As Exception
                cmbPos.SelectedIndex = 0
            End Try
            Try
                ' The type is set before the key and description because
                ' cmbTip_SelectedIndexChanged clears txtPlu1, txtGpo1 and txtDes1.
                cmbTip.SelectedIndex = davCdx.Item(grdCdx.CurrentRowIndex).Item("aTip")
            Catch ex As Exception
                cmbTip.SelectedIndex = 0
            End Try
            Select Case cmbTip.SelectedIndex
                Case 0, 1, 2, 3
                    Try
                        txtPlu1.Text = davCdx.Item(grdCdx.CurrentRowIndex).Item("aPlu").ToString
                    Catch ex As Exception
                        txtPlu1.Text = ""
                    End Try
                ' For group rows the aPlu column holds the group key, so it goes to txtGpo1
                ' instead.
                Case 4
                    Try
                        txtGpo1.Text = davCdx.Item(grdCdx.CurrentRowIndex).Item("aPlu").ToString
                    Catch ex As Exception
                        txtGpo1.Text = ""
                    End Try
            End Select
            Try
                ' The stored description is written last, so it replaces whatever the key's
                ' TextChanged lookup may have just put in txtDes1.
                txtDes1.Text = davCdx.Item(grdCdx.CurrentRowIndex).Item("aDes").ToString
            Catch ex As Exception
                txtDes1.Text = ""
            End Try
            Try
                cmbGpo.SelectedIndex = davCdx.Item(grdCdx.CurrentRowIndex).Item("aGpo")
            Catch ex As Exception
                cmbGpo.SelectedIndex = 0
            End Try

            grdCdx.Select(grdCdx.CurrentRowIndex)
            bolNuevoCdx = False
            BorrarToolStripButton.Enabled = True
            cmbPos.Focus()
        End If

    End Sub

    Private Sub Cargar_CatalogoPlus()
        ' Runs Borrar_Catalogo_plus before Crear_Catalogo_plus, so the table is rebuilt from the
        ' file rather than appended to.
        If Mid(modVecRep, 14, 1) <> "1" Then
            Borrar_Catalogo_plus()
            Crear_Catalogo_plus()
        End If
    End Sub
    Private Sub Exhibe_Grid()

        Try
            ' Clearing first keeps the fill from appending to the rows already in tabCdx.
            dasCdx.Clear()
            cnnBDAnv.ConnectionString = modstrcnnBDANV
            cnnBDAnv.Open()
            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDAnv)
            dapCdx.SelectCommand.Parameters.Add(PreparaPrm("@Rpe", txtRep.Text))
            dapCdx.Fill(dasCdx, "tabCdx")
            If Not dasCdx Is Nothing Then
                grdCdx.DataSource = dasCdx.Tables("tabCdx")
                davCdx = dasCdx.Tables("tabCdx").DefaultView
                ' After a refill the last row is selected.
                ' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
                If Renglon_Actual(grdCdx) <> -1 Then
                    grdCdx.CurrentRowIndex = davCdx.Count - 1
                    grdCdx.Select(davCdx.Count - 1)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx.Dispose()
            cnnBDAnv.Close()
            cnnBDAnv.Dispose()
        End Try
        lblReg.Text = davCdx.Count.ToString
        ' lblReg shows the row count, and printing is enabled only when at least one row is
        ' present.
        If davCdx.Count > 0 Then
            ImprimirToolStripButton1.Enabled = True
        Else
            ImprimirToolStripButton1.Enabled = False
        End If


    End Sub
    ''' <summary>
    ''' Mirrors the save in the bound view: a new entry becomes an added row and an edit overwrites
    ''' the current row. GuardarToolStripButton_Click calls Exhibe_Grid right afterwards, which
    ''' rebinds the grid to a fresh fill.
    ''' </summary>
    Private Sub Registra_EnGrid()
        If bolNuevoCdx Then
            Try
                Dim drwx As DataRowView
                drwx = davCdx.AddNew
                drwx.BeginEdit()
                drwx.Item("aPos") = cmbPos.SelectedItem
                drwx.Item("aTip") = cmbTip.SelectedItem
                drwx.Item("aPlu") = txtPlu1.Text
                drwx.Item("aDes") = txtDes1.Text
                drwx.Item("aGpo") = cmbGpo.SelectedItem
                drwx.EndEdit()
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
        Else
            Try
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aPos") = cmbPos.SelectedItem
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aTip") = cmbTip.SelectedIndex
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aPlu") = txtPlu1.Text
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aDes") = txtDes1.Text
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aGpo") = cmbGpo.SelectedItem
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Looks up strNumPlu in AnvCatPlu; on a hit sets bolExiste and copies column 1 into strNomPlu
    ''' and column 2 into strNcoPlu. The ordinals depend on the table's column order, since the
    ''' query is SELECT *. A null column makes GetString throw, which is caught and gives an empty
    ''' string.
    ''' </summary>
    Private Sub Leer_Descripcion()
        Try
            bolExiste = False
            cnnBDAnv.ConnectionString = modstrcnnBDANV
            cnnBDAnv.Open()
            strAnv = "SELECT * FROM AnvCatPlu" _
                        & " WHERE AnvCat_Plu = @Plu"
            cmdAnv = New SqlClient.SqlCommand(strAnv, cnnBDAnv)
            cmdAnv.Parameters.Add(PreparaPrm("@Plu", strNumPlu))
            dapAnv.SelectCommand = New SqlClient.SqlCommand(strAnv, cnnBDAnv)
            darAnv = cmdAnv.ExecuteReader

            ' Avanza a siguiente registro solo si existe información...
            '
            If darAnv.HasRows Then

                ' Ubica si el registro existe...
                '
                If darAnv.Read() Then
                    Try
                        strNomPlu = darAnv.GetString(1).TrimEnd
                    Catch ex As Exception
                        strNomPlu = ""
                    End Try
                    Try
                        strNcoPlu = darAnv.GetString(2).TrimEnd
                    Catch ex As Exception
                        strNcoPlu = ""
                    End Try

                    bolExiste = True
                Else
                    ' registro no existe!... no hay información.... 
                End If
            Else
                ' registro no existe!... no hay información....
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            ' Every method that opens cnnBDAnv sets its ConnectionString first, which lets the
            ' same object be opened again after the Dispose here.
            cmdAnv.Dispose()
            dapAnv.Dispose()
            If darAnv IsNot Nothing Then darAnv.Close()
            cnnBDAnv.Close()
            cnnBDAnv.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Sets bolExiste when the selected position is already used in the report shown in txtRep;
    ''' GuardarToolStripButton_Click calls it only for new entries.
    ''' </summary>
    Private Sub Verificar_Pos()
        Try
            bolExiste = False
            cnnBDAnv.ConnectionString = modstrcnnBDANV
            cnnBDAnv.Open()
            ' The match is on the position within the report being edited.
            strAnv = "SELECT * FROM AnvRpx" _
                        & " WHERE AnvRpx_Pos = @Pos AND AnvRpx_Rpe = @Rpe"
            cmdAnv = New SqlClient.SqlCommand(strAnv, cnnBDAnv)
            cmdAnv.Parameters.Add(PreparaPrm("@Pos", cmbPos.SelectedItem))
            cmdAnv.Parameters.Add(PreparaPrm("@Rpe", txtRep.Text))
            dapAnv.SelectCommand = New SqlClient.SqlCommand(strAnv, cnnBDAnv)
            darAnv = cmdAnv.ExecuteReader

            ' Avanza a siguiente registro solo si existe información...
            '
            If darAnv.HasRows Then

                ' Ubica si el registro existe...
                '
                If darAnv.Read() Then
                    bolExiste = True
                Else
                    ' registro no existe!... no hay información.... 
                End If
            Else
                ' registro no existe!... no hay información....
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdAnv.Dispose()
            dapAnv.Dispose()
            If darAnv IsNot Nothing Then darAnv.Close()
            cnnBDAnv.Close()
            cnnBDAnv.Dispose()
        End Try
    End Sub

    Private Sub Grabar_registro()
        '
        '   INSERT DE DATOS
        '
        Asignar_strPlu()

        Try
            If Not bolNuevoCdx Then
                ' UPDATE si el registro ya existe
                '
                strAnv = "UPDATE AnvRpx SET AnvRpx_Rpe = @Rpe ,AnvRpx_Pos = @Pos" _
                            & " ,AnvRpx_Tip = @Tip ,AnvRpx_Plu = @Plu ,AnvRpx_Des = @Des" _
                            & " ,AnvRpx_Gpo = @Gpo" _
                            & " WHERE AnvRpx_Con = @Con"
                dapAnv.UpdateCommand = New SqlClient.SqlCommand(strAnv, cnnBDAnv)
                strDatos = strAnv
                ' The type is saved as the index text, e.g. "4" for a group row.
                ' Actualiza_DatosAnv shows its own errors and does not rethrow, so the audit step
                ' below still runs after a failed write.
                Actualiza_DatosAnv(PreparaPrm("@Rpe", txtRep.Text), PreparaPrm("@Pos", cmbPos.SelectedItem), _
                            PreparaPrm("@Tip", cmbTip.SelectedIndex.ToString), PreparaPrm("@Plu", strPlu), PreparaPrm("@Des", txtDes1.Text), _
                            PreparaPrm("@Gpo", cmbGpo.SelectedItem), PreparaPrm("@Con", intCon))
                ' strTipo and strActividad are set just before each Registra_seguridad call: M for
                ' a modification, A for a new entry, B for a deletion and R for a print.
                strTipo = "M"
                strActividad = "Modificación: Pos" & cmbPos.SelectedItem & "  T_" & cmbTip.SelectedIndex.ToString & "  P_" & txtPlu1.Text & "  G_" & cmbGpo.SelectedItem
                Registra_seguridad()
                Beep()
            Else
                ' INSERT  INTO Anv si el registro es nuevo
                '
                strAnv = "INSERT INTO AnvRpx VALUES (@Rpe,@Pos," _
                        & "@Tip,@Plu,@Des," _
                        & "@Gpo)"
                dapAnv.InsertCommand = New SqlClient.SqlCommand(strAnv, cnnBDAnv)
                strDatos = strAnv
                Actualiza_DatosAnv(PreparaPrm("@Rpe", txtRep.Text), PreparaPrm("@Pos", cmbPos.SelectedItem), _
                        PreparaPrm("@Tip", cmbTip.SelectedIndex.ToString), PreparaPrm("@Plu", strPlu), PreparaPrm("@Des", txtDes1.Text), _
                        PreparaPrm("@Gpo", cmbGpo.SelectedItem))
                strTipo = "A"
                strActividad = "Alta: Pos" & cmbPos.SelectedItem & "  T1_" & cmbTip.SelectedIndex.ToString & "  P1_" & strPlu & "  G1_" & cmbGpo.SelectedItem
                Registra_seguridad()
                Beep()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            dapAnv.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Types 0 to 3 take the key from txtPlu1 and type 4 from txtGpo1; with no type selected,
    ''' strPlu keeps its previous value.
    ''' </summary>
    Private Sub Asignar_strPlu()
        Select Case cmbTip.SelectedIndex
            Case 0, 1, 2, 3
                Try
                    strPlu = txtPlu1.Text
                Catch ex As Exception
                    strPlu = ""
                End Try
            Case 4
                Try
                    strPlu = txtGpo1.Text
                Catch ex As Exception
                    strPlu = ""
                End Try
        End Select
    End Sub
    ''' <summary>
    ''' Runs strDatos, set by the caller just before, on a connection it opens and disposes itself,
    ''' so no open connection is needed beforehand. The catalogue DELETE calls it with no
    ''' parameters. Errors are only shown, so callers cannot tell whether the statement ran.
    ''' </summary>
    Private Sub Actualiza_DatosAnv(ByVal ParamArray prmDatos() As SqlParameter)
        Try
            cnnBDAnv.ConnectionString = modstrcnnBDANV
            cnnBDAnv.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDAnv)
            cmdDatos.Parameters.AddRange(prmDatos)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDAnv.Close()
            cnnBDAnv.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Builds a quoted SQL literal: blank text gives the bare word NULL, single quotes are doubled
    ''' and the text is trimmed, e.g. " ab'c " becomes 'ab''c'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        End If
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"
    End Function
    ''' <summary>
    ''' Blank or whitespace-only values become DBNull and anything else is trimmed, e.g. "123  " is
    ''' sent as "123". Integer arguments such as intCon arrive converted to String.
    ''' </summary>
    Private Function PreparaPrm(ByVal strNombre As String, ByVal strValor As String) As SqlParameter
        If strValor.Trim = "" Then
            Return New SqlParameter(strNombre, DBNull.Value)
        End If
        Return New SqlParameter(strNombre, strValor.Trim)
    End Function
    ''' <summary>
    ''' Full reset for a new report: clears and re-enables the report code, disables fraCta until a
    ''' report is loaded, and sets bolNuevoCdx so the next save inserts. The grid keeps its rows.
    ''' </summary>
    Private Sub Proceso_inicializar()
        cmbPos.SelectedIndex = 0
        cmbTip.SelectedIndex = 0
        cmbGpo.SelectedIndex = 0
        txtPlu1.Text = ""
        txtDes1.Text = ""
        txtRep.Text = ""
        lblNomRep.Text = ""
        txtRep.Enabled = True
        fraCta.Enabled = False
        GroupBox5.Enabled = True
        ErrorProv.SetError(txtPlu1, "")
        bolNuevoCdx = True
        BorrarToolStripButton.Enabled = False
        txtRep.Focus()

    End Sub
    ''' <summary>
    ''' Partial reset after a save or delete: the report, position, type and group stay, only the
    ''' key and description boxes are cleared, and the editor returns to insert mode.
    ''' </summary>
    Private Sub Proceso_inicializar2()
        txtPlu1.Text = ""
        txtGpo1.Text = ""
        txtDes1.Text = ""
        ErrorProv.SetError(txtPlu1, "")
        bolNuevoCdx = True
        BorrarToolStripButton.Enabled = False
        txtRep.Focus()
    End Sub
    Private Sub Cargar_Combos()
        ' Adds "000" to "999", 1000 entries, to both combos, so each entry's index equals its
        ' number; grdCdx_DoubleClick and the position step in GuardarToolStripButton_Click rely on
        ' that.
        For intI = 0 To 999
            strI = Format(intI, "000").ToString
            cmbPos.Items.Add(strI)
            cmbGpo.Items.Add(strI)
        Next

    End Sub
    ''' <summary>
    ''' Empties the whole AnvCatPlu table before the reload. If the CSV cannot be read,
    ''' Crear_Catalogo_plus shows the error and the catalogue stays empty.
    ''' </summary>
    Private Sub Borrar_Catalogo_plus()
        Try
            strAnv = "DELETE FROM AnvCatPlu"
            dapAnv.DeleteCommand = New SqlClient.SqlCommand(strAnv, cnnBDAnv)
            strDatos = strAnv
            Actualiza_DatosAnv()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Reads the CSV line by line with fixed columns, skipping the first line: characters 1 to 5
    ''' are the PLU, 7 to 18 the short name and 20 to 43 the name. Lines whose PLU starts with 9 or
    ''' is not positive, or whose name is blank or the word NULL, are left out.
    ''' </summary>
    Private Sub Crear_Catalogo_plus()
        Calcular_registrosAscB()
        ChDir(strPathAnv)
        Try
            cnnBDAnv.ConnectionString = modstrcnnBDANV
            ' The connection stays open for the whole file because Alta_CatPlu and
            ' Actualiza_CatPlu reuse it without opening it.
            cnnBDAnv.Open()
            ' File number 3 is kept apart from number 1 in Calcular_registrosAscB; Finally closes
            ' it even after an error.
            FileOpen(3, strPathAnv & "\" & strPluToCsv, OpenMode.Input)
            intI = 0
            Do While Not EOF(3)
                strLinea = LineInput(3)
                intI += 1
                If intI > 1 Then
                    strNumPlu = Mid(strLinea, 1, 5).Trim
                    strNcoPlu = Mid(strLinea, 7, 12).Trim
                    strNcoPlu = EliminaComillas(strNcoPlu)
                    strNomPlu = Mid(strLinea, 20, 24).Trim
                    strNomPlu = EliminaComillas(strNomPlu)
                    ' A blank or non-numeric first character reads as 0 and the line is left out by
                    ' the Val(strNumPlu) > 0 test below, so the lines after it still load.
                    If Val(Mid(strNumPlu, 1, 1)) <> 9 Then
                        ' Index 0 loads only lines whose characters 2 and 3 are not "0", character
                        ' 64 is not "5" and character 7 is not "&"; index 1 loads every line that
                        ' passed the earlier tests.
                        Select Case cmbCat.SelectedIndex
                            Case 0 'Sin Modificadores
                                If Val(strNumPlu) > 0 Then
                                    If Mid(strLinea, 2, 1) <> "0" AndAlso Mid(strLinea, 3, 1) <> "0" AndAlso Mid(strLinea, 64, 1) <> "5" AndAlso Mid(strLinea, 7, 1) <> "&" Then
                                        If strNomPlu.Trim <> "NULL" Then
                                            Alta_CatPlu()
                                        End If
                                    End If
                                End If
                            Case 1 'Completo
                                If Val(strNumPlu) > 0 Then
                                    If strNomPlu.Trim <> "NULL" Then
                                        Alta_CatPlu()
                                    End If
                                End If
                        End Select
                    End If
                End If
            Loop
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            FileClose(3)
            cnnBDAnv.Close()
            cnnBDAnv.Dispose()
        End Try
        Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub
    Private Sub Calcular_registrosAscB()
        ' Counts every line, header included, into intReg and intMax; a read error is ignored and
        ' the count reached so far is kept.
        ChDir(strPathAnv)
        intReg = 0
        Try
            FileOpen(1, strPathAnv & "\" & strPluToCsv, OpenMode.Input)
            Do While Not EOF(1)
                strLinea = LineInput(1)
                intReg += 1
            Loop
        Catch ex As Exception
        Finally
            FileClose(1)
        End Try
        intMax = intReg
    End Sub
    ''' <summary>
    ''' Inserts the current strNumPlu, strNomPlu and strNcoPlu as one AnvCatPlu row; it must run
    ''' inside Crear_Catalogo_plus while cnnBDAnv is open.
    ''' </summary>
    Private Sub Alta_CatPlu()
        Try
            strAnv = "INSERT INTO AnvCatPlu VALUES (@Plu" _
                    & ",@Nom,@Nco)"
            dapAnv.InsertCommand = New SqlClient.SqlCommand(strAnv, cnnBDAnv)
            strDatos = strAnv
            Actualiza_CatPlu(PreparaPrm("@Plu", strNumPlu), PreparaPrm("@Nom", strNomPlu), PreparaPrm("@Nco", strNcoPlu))
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            dapAnv.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Unlike Actualiza_DatosAnv it neither opens nor closes the connection. An error on one line
    ''' is shown and the load goes on with the next line.
    ''' </summary>
    Private Sub Actualiza_CatPlu(ByVal ParamArray prmDatos() As SqlParameter)
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDAnv)
            cmdDatos.Parameters.AddRange(prmDatos)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Removes single quotes instead of escaping them and turns blank text into the word NULL,
    ''' which Crear_Catalogo_plus uses to skip nameless lines; e.g. "Pan 'x'" becomes "Pan x".
    ''' </summary>
    Private Function EliminaComillas(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        End If
        Return Replace(strValor, "'", "").Trim
    End Function
    ''' <summary>
    ''' Every change of cmbCat empties AnvCatPlu and rebuilds it with the chosen filter, so it may
    ''' take a while on a large file.
    ''' </summary>
    Private Sub cmbCat_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCat.SelectedIndexChanged
        Cursor.Current = Cursors.WaitCursor
        Cargar_CatalogoPlus()
        Beep()
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    Private Sub ToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem3.Click
        frmConGrupo.ShowDialog()
        ' Same hand-back as the PLU lookup: the group key lands in txtGpo1, which can fire its own
        ' lookup, and the name in txtDes1.
        If modClave = "" Then
            txtGpo1.Focus()
        Else
            txtGpo1.Text = modClave
            txtDes1.Text = modNol
        End If
    End Sub

    Private Sub AltaDeGruposToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AltaDeGruposToolStripMenuItem.Click
        frmAltaGpo.ShowDialog()
    End Sub

    Private Sub txtGpo1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGpo1.TextChanged
        ' Once the group box is full, the key is checked in AnvGpo; on success strPlu and the
        ' description are set at once.
        If Len(txtGpo1.Text) = txtGpo1.MaxLength Then
            strNumPlu = txtGpo1.Text
            Leer_DescripcionGrupo()
            If bolExiste Then
                strPlu = txtGpo1.Text
                txtDes1.Text = strNomPlu
                ErrorProv.SetError(txtGpo1, "")
                txtPlu1.Focus()
            Else
                ErrorProv.SetError(txtPlu1, "No existe el grupo...")
                txtGpo1.Focus()
            End If
        End If
    End Sub

    Private Sub txtGpo1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGpo1.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtGpo1.Text) <> 0 Then
                ' Left-pads with zeros to three digits, e.g. "7" becomes "007".
                txtGpo1.Text = StrDup(3 - Len(txtGpo1.Text.Trim), "0") & txtGpo1.Text.Trim
            Else
                txtGpo1.Focus()
            End If
        End If
    End Sub

    Private Sub txtGpo1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGpo1.KeyPress
        ' deshabilita Enter y permite solo numeros y retroceso
        If e.KeyChar = Chr(System.Windows.Forms.Keys.Return) Or e.KeyChar = Chr(System.Windows.Forms.Keys.Tab) Or e.KeyChar = Chr(System.Windows.Forms.Keys.Escape) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
            Else
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same pattern as Leer_Descripcion, against AnvGpo: sets bolExiste and puts column 1 in
    ''' strNomPlu; strNcoPlu is left unchanged.
    ''' </summary>
    Private Sub Leer_DescripcionGrupo()
        Try
            bolExiste = False
            cnnBDAnv.ConnectionString = modstrcnnBDANV
            cnnBDAnv.Open()
            strAnv = "SELECT * FROM AnvGpo" _
                        & " WHERE AnvGpo_Cve = @Cve"
            cmdAnv = New SqlClient.SqlCommand(strAnv, cnnBDAnv)
            cmdAnv.Parameters.Add(PreparaPrm("@Cve", strNumPlu))
            dapAnv.SelectCommand = New SqlClient.SqlCommand(strAnv, cnnBDAnv)
            darAnv = cmdAnv.ExecuteReader

            ' Avanza a siguiente registro solo si existe información...
            '
            If darAnv.HasRows Then

                ' Ubica si el registro existe...
                '
                If darAnv.Read() Then
                    Try
                        strNomPlu = darAnv.GetString(1).TrimEnd
                    Catch ex As Exception
                        strNomPlu = ""
                    End Try
                    bolExiste = True
                Else
                    ' registro no existe!... no hay información.... 
                End If
            Else
                ' registro no existe!... no hay información....
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdAnv.Dispose()
            dapAnv.Dispose()
            If darAnv IsNot Nothing Then darAnv.Close()
            cnnBDAnv.Close()
            cnnBDAnv.Dispose()
        End Try
    End Sub
    'Encabezado
    Private Sub ConsultarReportesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarReportesToolStripMenuItem.Click
        ' A new dialog is created each time; it returns the code in modRepPer and the name in
        ' modNomRepPer. Writing the code into txtRep can fire txtRep_TextChanged, which loads the
        ' report.
        Dim frmFrm As New frmAnv_ConsultarRepPer
        frmFrm.ShowDialog()
        If modRepPer = "" Then
            txtRep.Focus()
        Else
            txtRep.Text = modRepPer
            lblNomRep.Text = modNomRepPer
        End If

    End Sub

    Private Sub AltaDeReportesToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AltaDeReportesToolStripMenuItem.Click
        Dim frmFrm As New frmAnv_ManAltaRepPer
        frmFrm.ShowDialog()
        txtRep.Focus()
    End Sub

    Private Sub txtRep_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRep.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtRep.Text) <> 0 Then
                ' Left-pads the code to three digits, e.g. "5" becomes "005", so a short entry
                ' reaches the length txtRep_TextChanged waits for.
                txtRep.Text = StrDup(3 - Len(txtRep.Text), "0") & txtRep.Text
            End If
        End If
    End Sub
    Private Sub txtRep_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRep.KeyPress
        ' deshabilita Enter y permite solo numeros y retroceso
        If e.KeyChar = Chr(System.Windows.Forms.Keys.Return) Or e.KeyChar = Chr(System.Windows.Forms.Keys.Tab) Or e.KeyChar = Chr(System.Windows.Forms.Keys.Escape) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
            Else
                e.Handled = True
            End If
        End If
    End Sub
    Private Sub txtRep_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRep.TextChanged
        ' Loads a report only when the text fills the box and is exactly three characters. On
        ' success the code is locked, the editor frames and Guardar are enabled, and the grid
        ' shows that report's rows ordered by position.
        If Len(txtRep.Text) = txtRep.MaxLength Then
            If Len(txtRep.Text) = 3 Then
                Leer_Reporte()
                If bolExisteRep Then
                    txtRep.Enabled = False
                    Activar_Reporte(True)
                    NuevoToolStripButton.Enabled = True
                    strCdx = "SELECT * FROM vwRpx WHERE aRpe = @Rpe ORDER BY aPos"
                    Exhibe_Grid()
                    GuardarToolStripButton.Enabled = True
                    If davCdx.Count > 0 Then
                        ImprimirToolStripButton1.Enabled = True
                    Else
                        ImprimirToolStripButton1.Enabled = False
                    End If
                    cmbPos.Focus()
                Else
                    MessageBox.Show("No existe el reporte " & txtRep.Text, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtRep.Focus()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Uses its own connection and commands; bolExisteRep becomes True only when the row is found
    ''' and its column 1 name can be read into lblNomRep.
    ''' </summary>
    Private Sub Leer_Reporte()
        Try
            bolExisteRep = False
            cnnBDRep.ConnectionString = modstrcnnBDANV
            cnnBDRep.Open()
            strRep = "SELECT * FROM AnvRpe WHERE AnvRpe_Cve = @Cve"
            cmdRep = New SqlClient.SqlCommand(strRep, cnnBDRep)
            cmdRep.Parameters.Add(PreparaPrm("@Cve", txtRep.Text))
            dapRep.SelectCommand = New SqlClient.SqlCommand(strRep, cnnBDRep)
            darRep = cmdRep.ExecuteReader
            ' Avanza a siguiente registro solo si existe información...
            '
            If darRep.HasRows Then
                ' Ubica si el registro existe...
                '
                If darRep.Read() Then
                    Try
                        lblNomRep.Text = darRep.GetString(1).Trim
                        bolExisteRep = True
                    Catch ex As Exception
                    End Try
                Else
                    ' registro no existe!... no hay información.... 
                End If
            Else
                ' registro no existe!... no hay información....
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)

        Finally
            cmdRep.Dispose()
            dapRep.Dispose()
            If darRep IsNot Nothing Then darRep.Close()
            cnnBDRep.Close()
            cnnBDRep.Dispose()
        End Try
    End Sub
    Private Sub Activar_Reporte(ByVal bolValor As Boolean)
        fraCta.Enabled = bolValor
        fraCdx.Enabled = bolValor
    End Sub

    '========  Botones

    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Proceso_inicializar()
    End Sub

    Private Sub BorrarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BorrarToolStripButton.Click
        ' Deletes by the intCon of the row last clicked. The audit text uses whatever the editor
        ' fields show.
        ' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
        If Renglon_Actual(grdCdx) <> -1 Then
            respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
            If respuesta = vbYes Then
                Try
                    strAnv = "DELETE FROM AnvRpx" _
                            & " WHERE AnvRpx_Con = @Con"
                    dapAnv.DeleteCommand = New SqlClient.SqlCommand(strAnv, cnnBDAnv)
                    strDatos = strAnv
                    ' Only the database row is removed here; the view row is deleted below and the
                    ' grid is then refilled from vwRpx.
                    Actualiza_DatosAnv(PreparaPrm("@Con", intCon))
                    strTipo = "B"
                    strActividad = "Baja:" _
                       & " Pos" & cmbPos.SelectedItem & "  T_" & cmbTip.SelectedIndex.ToString _
                       & "  P_" & txtPlu1.Text & "  G_" & cmbGpo.SelectedItem
                    Registra_seguridad()
                    Beep()
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
                ' The view row is deleted at the current index before the refill rebinds the grid
                ' to a new table.
                davCdx.Delete(grdCdx.CurrentRowIndex)
                strCdx = "SELECT * FROM vwRpx WHERE aRpe = @Rpe ORDER BY aPos"
                Exhibe_Grid()
                Proceso_inicializar2()
                ' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
                If Renglon_Actual(grdCdx) <> -1 Then
                    grdCdx.CurrentRowIndex = davCdx.Count - 1
                    grdCdx.Select(davCdx.Count - 1)
                End If
            End If
            cmbPos.Focus()
        End If
    End Sub

    ''' <summary>
    ''' For new entries the position is checked first and a taken one stops the save. Then come the
    ''' database write, the view update, the refill and the partial reset, and the position moves
    ''' one step ahead, e.g. 041 to 042, stopping at 999.
    ''' </summary>
    Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        If bolNuevoCdx = True Then
            Verificar_Pos()
            If bolExiste Then
                Beep()
                MessageBox.Show("Esta posición ya está asignada...", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                cmbPos.Focus()
                Exit Sub
            End If
        End If
        Grabar_registro()
        Registra_EnGrid()
        strCdx = "SELECT * FROM vwRpx WHERE aRpe = @Rpe ORDER BY aPos"
        Exhibe_Grid()
        Proceso_inicializar2()
        If cmbPos.SelectedIndex < 999 Then
            cmbPos.SelectedIndex = cmbPos.SelectedIndex + 1
        End If

        ' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
        If Renglon_Actual(grdCdx) <> -1 Then
            grdCdx.CurrentRowIndex = davCdx.Count - 1
            grdCdx.Select(davCdx.Count - 1)
        End If
        cmbPos.Focus()
    End Sub

    ''' <summary>
    ''' Passes everything to frmAnv_ImpReportes through module values set before it is shown:
    ''' modRep, mTipRep, the title in mRep and the grid's view in modDataView. The audit entry is
    ''' written once the dialog has closed.
    ''' </summary>
    Private Sub ImprimirToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton1.Click
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Try
            modRep = 89
            mTipRep = 3
            mRep = txtRep.Text & " " & lblNomRep.Text
            modDataView = davCdx
            'Llama Listados
            Dim frmRep2 As New frmAnv_ImpReportes
            frmRep2.ShowDialog()
            frmRep2.Dispose()
            strTipo = "R"
            strActividad = "Reporte: Ventas personalizado. Estructura. "
            Registra_seguridad()
            'Fin de llamada
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens the sales query form modally; no module values are set here before it opens.
    ''' </summary>
    Private Sub Imprimir2ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Imprimir2ToolStripButton1.Click
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim frmImp As New frmAnv_ConsultarVtasPer
        frmImp.ShowDialog()
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

End Class
