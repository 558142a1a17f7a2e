' Lets the user review and edit AnvTit rows, each report with its order value (AnvTit_Ord) and
' selection flag (AnvTit_Sel), shown in a grid sorted by order and optionally filtered by that
' flag. Clicking a row copies its values into hidden editors; saving updates that row, reloads the
' grid, then copies the order and flag of reports 01 to 60 into the nine AnvTitConc rows of each
' report. The shared fields strRep, strOrd and strSel carry values between steps, so each step
' must set them before the update routines read them. A toolbar action overwrites every report
' with fixed defaults and propagates them the same way, and another sends the current view to a
' print form. Changes and prints are written to the security log.
Option Strict Off
Option Explicit On 

Imports System.Data.SqlClient
Imports System.Math

Public Class frmAnv_PerTit

    ''' <summary>
    ''' One connection object serves every query on this form. Each routine that opens it assigns
    ''' the connection string first, because other routines close and dispose it after use.
    ''' </summary>
    Dim cnnBDANV As New SqlConnection
    Dim cnnBDAnvfac As New SqlConnection
    Dim dapVenta As New SqlDataAdapter
    Dim dasVenta As New DataSet
    Dim cmdVenta As New SqlCommand
    Dim strVenta As String
    ''' <summary>
    ''' View bound to the grid. Exhibe_grid replaces it on each reload, Ejecuta_Proceso filters it,
    ''' and Asigna_campos and printing read from it.
    ''' </summary>
    Dim davVenta As New DataView
    Dim cmdDatos As New SqlCommand
    Dim darDatos As SqlDataReader
    Dim strDatos As String
    Dim dapAnv As New SqlDataAdapter
    Dim dasAnv As New DataSet
    Dim darAnv As SqlDataReader
    Dim cmdAnv As New SqlCommand
    Dim davAnv As New DataView
    Dim strAnv As String
    Dim strRep As String
    Dim Respuesta As Object
    Dim strFiltro As String
    Dim strI As String
    Dim intI As Integer
    Dim intJ As Integer
    Dim intRenglon As Integer = -1
    Dim intCol As Integer = -1
    Dim intColAnt As Integer = -1
    Dim strColSort As String
    Dim strOrd As String
    Dim strSel As String
    Dim decTot(12) As Decimal
    Dim intMax As Integer = 12
    Dim decAnual As Decimal
    Dim ctrStrTot(14) As String
    Dim strFilFecha As String
    Dim strFilLoc As String
    Dim strFilTipo As String
    Dim strFilSel As String
    Dim strImpIni As String
    Dim strImpFin As String
    Dim strFacIni As String
    Dim strFacFin As String
    Dim strLoc As String
    Dim strNom As String
    Dim StrNomL As String
    ''' <summary>
    ''' Set once a row is saved, so that closing the form writes a single modification log entry
    ''' however many rows were edited.
    ''' </summary>
    Dim bolStatusModif As Boolean = False
    Dim bolInstalarRep As Boolean
    ''' <summary>
    ''' The report number (1 to 60) and location digit (1 to 9) that Actualizar_Locs combines into
    ''' strRepLoc.
    ''' </summary>
    Dim intRep As Integer
    Dim intLoc As Integer
    Dim strRepLoc As String

#Region " Rutinas generales"
    Private Sub frmAnv_PerTit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Clears the module-level filter, sort and invoice strings, so nothing left over from
        ' another form reaches a later print.
        modStrFiltro = ""
        modStrSort = ""
        modStrFactura = ""
        ' Setting the index can raise SelectedIndexChanged, which loads the grid. The explicit
        ' Exhibe_grid call then loads it again.
        cmbSel.SelectedIndex = 0

        Call Exhibe_grid()

        ' The editors stay hidden until a grid row is chosen in Asigna_campos.
        lblDesc.Visible = False
        txtOrd.Visible = False
        nudSel.Visible = False
        btnActualizar.Visible = False
        gbxAct.Visible = False

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        'Colocar en el centro de la pantalla.
        Dim ClsResize As claseResizeForm = New claseResizeForm
        ClsResize.ResizeForm(Me, mWidht, mHeight)
        mGrd = Me.grdVenta
        ClsResize.ResizeGrid()
        Me.CenterToScreen()

        'Exhibe el logo.
        Dim ClsLogoSierra As claseLogoSierra
        ClsLogoSierra = New claseLogoSierra
        ClsLogoSierra.clase_ExhibeLogo()
        ' Any failure while assigning the logo or icon is swallowed, so the form still opens
        ' without them.
        Try
            PicLogo.Image = ClsLogoSierra.clase_picLogo1c
        Catch exc As Exception
        End Try

        'Asigna el ícono al formulario.
        Try
            Me.Icon = ClsLogoSierra.clase_icon
        Catch exc As Exception
        End Try
        txtOrd.Focus()
    End Sub

    Private Sub frmAnv_PerTit_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        ' The flag is set only by btnActualizar_Click. Installing the defaults writes its own log
        ' entry right away.
        If bolStatusModif = True Then
            strTipo = "M"
            strActividad = "Modificación: Se modificó reporte anual analítico concentrado"
            Call Registra_seguridad()
        End If
    End Sub

    Private Sub cmbSel_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSel.SelectedIndexChanged
        ' Reloading first removes any earlier RowFilter, because it builds a new view.
        ' Procesa_grid then filters only if an entry other than the first is chosen.
        Exhibe_grid()
        Procesa_grid()
    End Sub

    ''' <summary>
    ''' Handles both single and double click, so either one opens the selected row for editing.
    ''' </summary>
    Private Sub grdventa_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdVenta.Click, grdVenta.DoubleClick
        ' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
        If Renglon_Actual(grdVenta) <> -1 Then
            grdVenta.Select(grdVenta.CurrentRowIndex())
            Asigna_campos()
        End If
    End Sub

    Private Sub btnActualizar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnActualizar.Click
        ' Asigna_campos set strRep for the chosen row. Only order and flag are read back from the
        ' editors, so the report key cannot be changed here.
        strOrd = txtOrd.Text
        strSel = nudSel.Text
        Call Actualizar_AnvTit()
        bolStatusModif = True

        lblDesc.Text = ""
        txtOrd.Text = ""
        nudSel.Text = 1

        lblDesc.Visible = False
        txtOrd.Visible = False
        nudSel.Visible = False
        btnActualizar.Visible = False
        gbxAct.Visible = False
        ' Undoes the lock applied in Asigna_campos. The grid's row indexes stay consistent with
        ' the view while editing.
        cmbSel.Enabled = True
        Exhibe_grid()
        Procesa_grid()
        ' Runs after the grid reload and takes its values from the database, so every AnvTitConc
        ' row matches the saved AnvTit data, not just the edited report.
        Call Actualizar_Locs()
    End Sub

    ''' <summary>
    ''' Opens the connection once for all 60 × 9 = 540 updates, because Actualiza_datos2 expects an
    ''' already open connection. Example: intRep 7 gives strRep "07", and intLoc 3 then gives
    ''' strRepLoc "073". Afterwards strOrd and strSel hold report 60's values.
    ''' </summary>
    Private Sub Actualizar_Locs()
        cnnBDANV.ConnectionString = modstrcnnBDANV
        cnnBDANV.Open()
        intRep = 1
        Do While intRep <= 60
            strRep = Format(intRep, "00").ToString()
            ' Reloads strOrd and strSel from AnvTit for the current strRep. They are then reused
            ' unchanged for all nine locations.
            Call Leer_AnvTit()
            intLoc = 1
            Do While intLoc <= 9
                strRepLoc = strRep + intLoc.ToString()
                Call Actualiza_AnvTitConc()
                intLoc = intLoc + 1
            Loop
            intRep = intRep + 1
        Loop
        cnnBDANV.Close()
        cnnBDANV.Dispose()
    End Sub

#End Region

#Region " Subrutinas de lectura "

    Private Sub Leer_AnvTit()
        ' Cleared first, so a report with no AnvTit row leaves both empty. PreparaStr then turns
        ' them into NULL, and that report's AnvTitConc rows are set to NULL.
        strOrd = ""
        strSel = ""
        Try
            strAnv = "SELECT * FROM AnvTit WHERE AnvTit_Rep = " + PreparaStr(strRep)
            cmdDatos = New System.Data.SqlClient.SqlCommand(strAnv, cnnBDANV)
            darDatos = cmdDatos.ExecuteReader
            If darDatos.HasRows = True Then
                If darDatos.Read() = True Then
                    ' Reads by column position: the fourth and fifth columns of SELECT * are taken
                    ' as the order and flag, as strings.
                    strOrd = darDatos.GetString(3)
                    strSel = darDatos.GetString(4)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Finally
            cmdDatos.Dispose()
            darDatos.Close()
        End Try
    End Sub

    Private Sub Actualiza_AnvTitConc()
        Try
            ' The SQL text is passed through strDatos to Actualiza_datos2, which runs it on the
            ' connection Actualizar_Locs keeps open.
            strAnv = _
            "UPDATE AnvTitConc SET " + _
            "AnvTitConc_Ord = " + PreparaStr(strOrd) + " ," + _
            "AnvTitConc_Sel = " + PreparaStr(strSel) + _
            " WHERE AnvTitConc_RepLoc = " + PreparaStr(strRepLoc)
            dapAnv.UpdateCommand = New System.Data.SqlClient.SqlCommand(strAnv, cnnBDANV)
            strDatos = strAnv
            ' Actualiza_datos2 catches its own execution errors, so the catch below only sees
            ' failures while building the statement.
            Call Actualiza_datos2()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Finally
            dapAnv.Dispose()
        End Try
    End Sub

#End Region

#Region " Subrutinas generales "

    Private Sub Procesa_grid()
        Ejecuta_Proceso()
        grdVenta.DataSource = davVenta
    End Sub

    ''' <summary>
    ''' With the first combo entry (index 0) no filter is applied and modStrFiltro keeps its
    ''' previous value. Otherwise the chosen text becomes the filter, e.g. "1" gives (AnvTit_Sel =
    ''' '1').
    ''' </summary>
    Private Sub Ejecuta_Proceso()
        If cmbSel.SelectedIndex <> 0 Then
            strFilSel = "(AnvTit_Sel = " + PreparaStr(cmbSel.SelectedItem.ToString()) + ")"
            strFiltro = strFilSel
            davVenta.RowFilter = strFiltro
            modStrFiltro = strFiltro
        End If
    End Sub

    Private Sub Exhibe_grid()
        Try
            cnnBDANV.ConnectionString = modstrcnnBDANV
            cnnBDANV.Open()
            '' genera el SQL.
            strVenta = "SELECT * FROM AnvTit ORDER BY AnvTit_Ord"

            dapVenta.SelectCommand = New System.Data.SqlClient.SqlCommand(strVenta, cnnBDANV)
            dasVenta = New DataSet
            dapVenta.Fill(dasVenta, "grdVenta")

            If Not dasVenta Is Nothing Then
                davVenta = New DataView
                ' The grid is bound to the table's default view, so the RowFilter set in
                ' Ejecuta_Proceso works without another query.
                davVenta = dasVenta.Tables("grdVenta").DefaultView
                grdVenta.DataSource = davVenta
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Finally
            dapVenta.Dispose()
            dasVenta.Dispose()
            cnnBDANV.Close()
            cnnBDANV.Dispose()
        End Try
    End Sub

#End Region

#Region " Subrutinas de acceso a datos "

    ''' <summary>
    ''' Updates the single AnvTit row for strRep, using whatever strOrd and strSel hold at the
    ''' moment of the call. Blank values are stored as NULL by PreparaStr.
    ''' </summary>
    Private Sub Actualizar_AnvTit()
        Try
            strAnv = _
            "UPDATE AnvTit SET " + _
            "AnvTit_Ord = " + PreparaStr(strOrd) + " ," + _
            "AnvTit_Sel = " + PreparaStr(strSel) + _
            " WHERE Anvtit_Rep = " + PreparaStr(strRep)
            ' The statement that actually runs is the one Actualiza_datos builds from strDatos.
            dapAnv.UpdateCommand = New System.Data.SqlClient.SqlCommand(strAnv, cnnBDANV)
            strDatos = strAnv
            Call Actualiza_datos()
            Beep()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Finally
            dapAnv.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Opens and closes the connection around a single statement. It suits one-off updates, unlike
    ''' Actualiza_datos2, which expects the caller to manage the connection.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            cnnBDANV.ConnectionString = modstrcnnBDANV
            cnnBDANV.Open()
            cmdDatos = New System.Data.SqlClient.SqlCommand(strDatos, cnnBDANV)
            cmdDatos.ExecuteNonQuery()
        Catch e As Exception
            ' Errors are reported through the legacy Err object rather than the caught exception,
            ' and nothing is rethrown, so callers go on as if the update succeeded.
            MessageBox.Show("Error al actualizar datos:" + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDANV.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Does not open or close the connection. It must be called only while cnnBDANV is open, as it
    ''' is inside Actualizar_Locs.
    ''' </summary>
    Private Sub Actualiza_datos2()
        Try
            cmdDatos = New System.Data.SqlClient.SqlCommand(strDatos, cnnBDANV)
            cmdDatos.ExecuteNonQuery()
        Catch e As Exception
            MessageBox.Show("Error al actualizar datos:" + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

        End Try
    End Sub

#End Region

#Region " Subrutinas generales "

    ''' <summary>
    ''' Turns a value into an SQL literal. Blank or whitespace-only input becomes the unquoted word
    ''' NULL. Otherwise apostrophes are doubled and the trimmed text is quoted, e.g. "a'b " becomes
    ''' 'a''b'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        End If
        strValor = Replace(strValor, "'", "''")
        Return "'" + strValor.Trim + "'"
    End Function

#End Region

#Region " Asigna campos nuevos en producto "

    Private Sub Asigna_campos()
        cmbSel.Enabled = False

        lblDesc.Visible = True
        txtOrd.Visible = True
        nudSel.Visible = True
        btnActualizar.Visible = True
        gbxAct.Visible = True

        ' Every field comes from the view row at the grid's current index, so the filtered view
        ' and the grid must be in the same order.
        strRep = davVenta.Item(grdVenta.CurrentRowIndex()).Item("AnvTit_Rep").ToString.Trim
        lblDesc.Text = davVenta.Item(grdVenta.CurrentRowIndex()).Item("AnvTit_Nom").ToString.Trim
        txtOrd.Text = davVenta.Item(grdVenta.CurrentRowIndex()).Item("AnvTit_Ord").ToString.Trim
        nudSel.Text = davVenta.Item(grdVenta.CurrentRowIndex()).Item("AnvTit_Sel").ToString.Trim

    End Sub

#End Region

#Region " Grabar original "
    ''' <summary>
    ''' Writes a fixed order and flag for each report 01 to 60 in turn. Each call opens and closes
    ''' the connection through Actualiza_datos. Reports 52 to 60 get order "999" and flag "0", so
    ''' they sort after all others.
    ''' </summary>
    Private Sub Grabar_Original()

        strRep = "01"
        strOrd = "014"
        strSel = "1"
        Call Actualizar_AnvTit()
        strRep = "02"
        strOrd = "010"
        strSel = "1"
        Call Actualizar_AnvTit()
        strRep = "03"
        strOrd = "011"
        strSel = "1"
        Call Actualizar_AnvTit()
        strRep = "04"
        strOrd = "012"
        strSel = "1"
        Call Actualizar_AnvTit()
        strRep = "05"
        strOrd = "013"
        strSel = "1"
        Call Actualizar_AnvTit()

        strRep = "06"
        strOrd = "025"
        strSel = "1"
        Call Actualizar_AnvTit()
        strRep = "07"
        strOrd = "027"
        strSel = "1"
        Call Actualizar_AnvTit()
        strRep = "08"
        strOrd = "026"
        strSel = "1"
        Call Actualizar_AnvTit()

        strRep = "09"
        strOrd = "030"
        strSel = "1"
        Call Actualizar_AnvTit()
        strRep = "10"
        strOrd = "031"
        strSel = "1"
        Call Actualizar_AnvTit()
        strRep = "11"
        strOrd = "032"
        strSel = "0"
        Call Actualizar_AnvTit()
        strRep = "12"
        strOrd = "033"
        strSel = "1"
        Call Actualizar_AnvTit()
        strRep = "13"
        strOrd = "034"
        strSel = "1"
        Call Actualizar_AnvTit()
        strRep = "14"
        strOrd = "040"
        strSel = "1"
        Call Actualizar_AnvTit()
        strRep = "15"
        strOrd = "041"
        strSel = "1"
        Call Actualizar_AnvTit()
        strRep = "16"
        strOrd = "042"
        strSel = "1"
        Call Actualizar_AnvTit()

        strRep = "17"
        strOrd = "050"
        strSel = "1"
        Call Actualizar_AnvTit()
        strRep = "18"
        strOrd = "051"
        strSel = "1"
        Call Actualizar_AnvTit()
        strRep = "19"
        strOrd = "052"
        strSel = "1"
        Call Actualizar_AnvTit()
        strRep = "20"
        strOrd = "055"
        strSel = "0"
        Call Actualizar_AnvTit()
        strRep = "21"
        strOrd = "056"
        strSel = "0"
        Call Actualizar_AnvTit()
        strRep = "22"
        strOrd = "057"
        strSel = "0"
        Call Actualizar_AnvTit()

        strRep = "23"
        strOrd = "060"
        strSel = "1"
        Call Actualizar_AnvTit()
        strRep = "24"
        strOrd = "061"
        strSel = "1"
        Call Actualizar_AnvTit()
        strRep = "25"
        strOrd = "062"
        strSel = "1"
        Call Actualizar_AnvTit()

        strRep = "26"
        strOrd = "070"
        strSel = "1"
        Call Actualizar_AnvTit()
        strRep = "27"
        strOrd = "071"
        strSel = "1"
        Call Actualizar_AnvTit()
        strRep = "28"
        strOrd = "073"
        strSel = "1"
        Call Actualizar_AnvTit()
        strRep = "29"
        strOrd = "074"
        strSel = "1"
        Call Actualizar_AnvTit()
        strRep = "30"
        strOrd = "076"
        strSel = "0"
        Call Actualizar_AnvTit()
        strRep = "31"
        strOrd = "077"
        strSel = "0"
        Call Actualizar_AnvTit()
        strRep = "32"
        strOrd = "079"
        strSel = "1"
        Call Actualizar_AnvTit()
        strRep = "33"
        strOrd = "080"
        strSel = "1"
        Call Actualizar_AnvTit()

        strRep = "34"
        strOrd = "015"
        strSel = "1"
        Call Actualizar_AnvTit()
        strRep = "35"
        strOrd = "017"
        strSel = "1"
        Call Actualizar_AnvTit()
        strRep = "36"
        strOrd = "019"
        strSel = "0"
        Call Actualizar_AnvTit()
        strRep = "37"
        strOrd = "037"
        strSel = "1"
        Call Actualizar_AnvTit()
        strRep = "38"
        strOrd = "038"
        strSel = "1"
        Call Actualizar_AnvTit()
        strRep = "39"
        strOrd = "039"
        strSel = "0"
        Call Actualizar_AnvTit()
        strRep = "40"
        strOrd = "078"
        strSel = "0"
        Call Actualizar_AnvTit()
        strRep = "41"
        strOrd = "072"
        strSel = "1"
        Call Actualizar_AnvTit()
        strRep = "42"
        strOrd = "075"
        strSel = "1"
        Call Actualizar_AnvTit()

        strRep = "43"
        strOrd = "078"
        strSel = "0"
        Call Actualizar_AnvTit()
        strRep = "44"
        strOrd = "081"
        strSel = "0"
        Call Actualizar_AnvTit()
        strRep = "45"
        strOrd = "016"
        strSel = "1"
        Call Actualizar_AnvTit()
        strRep = "46"
        strOrd = "018"
        strSel = "1"
        Call Actualizar_AnvTit()
        strRep = "47"
        strOrd = "020"
        strSel = "0"
        Call Actualizar_AnvTit()
        strRep = "48"
        strOrd = "082"
        strSel = "0"
        Call Actualizar_AnvTit()
        strRep = "49"
        strOrd = "021"
        strSel = "1"
        Call Actualizar_AnvTit()
        strRep = "50"
        strOrd = "035"
        strSel = "1"
        Call Actualizar_AnvTit()

        strRep = "51"
        strOrd = "063"
        strSel = "1"
        Call Actualizar_AnvTit()

        strRep = "52"
        ' Several reports share "999", so their order relative to each other is not fixed by the
        ' ORDER BY.
        strOrd = "999"
        strSel = "0"
        Call Actualizar_AnvTit()
        strRep = "53"
        strOrd = "999"
        strSel = "0"
        Call Actualizar_AnvTit()
        strRep = "54"
        strOrd = "999"
        strSel = "0"
        Call Actualizar_AnvTit()
        strRep = "55"
        strOrd = "999"
        strSel = "0"
        Call Actualizar_AnvTit()
        strRep = "56"
        strOrd = "999"
        strSel = "0"
        Call Actualizar_AnvTit()
        strRep = "57"
        strOrd = "999"
        strSel = "0"
        Call Actualizar_AnvTit()
        strRep = "58"
        strOrd = "999"
        strSel = "0"
        Call Actualizar_AnvTit()
        strRep = "59"
        strOrd = "999"
        strSel = "0"
        Call Actualizar_AnvTit()
        strRep = "60"
        strOrd = "999"
        strSel = "0"
        Call Actualizar_AnvTit()

    End Sub
#End Region

    Private Sub InstalarToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InstalarToolStripButton1.Click
        ' The second button (No) is the default, so pressing Enter does not overwrite the custom
        ' setup. The DialogResult is compared with vbYes through late binding on the Object
        ' variable.
        Respuesta = MessageBox.Show("Desea Instalar reporte original anual analítico concentrado?" + Chr(13) + "Será sustituido el personalizado actual.", "Confirmar proceso!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
        If Respuesta = vbYes Then
            ' Defaults are written first, then the grid is reloaded, then they are copied to
            ' AnvTitConc. The copy reads back from AnvTit, so it has to follow the writes.
            Grabar_Original()
            Exhibe_grid()
            Procesa_grid()
            Call Actualizar_Locs()
            strTipo = "M"
            strActividad = "Modificación: Se instaló reporte original anual analítico concentrado"
            Call Registra_seguridad()
        End If
    End Sub

    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click

        ' If the index was not already 0, this raises SelectedIndexChanged, which reloads the grid
        ' before the explicit calls below load it again.
        cmbSel.SelectedIndex = 0

        Call Exhibe_grid()
        Call Procesa_grid()

    End Sub

    Private Sub ImprimirToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton1.Click
        Try
            ' The print form receives the current view, including any active Sel filter and sort,
            ' through module-level variables set before it opens.
            modRep = 79
            modDataView = davVenta
            Dim FrmImpRep As New frmAnv_ImpReportes()   'Seleccionar la ubicación del reporte en disco 
            FrmImpRep.ShowDialog()
            FrmImpRep.Dispose()

            ' The print is logged only after the print dialog closes without an exception.
            ' Exceptions are reported and nothing is logged.
            strTipo = "R"
            strActividad = "Reporte: Catálogo de reporte anual analítico concentrado"
            Call Registra_seguridad()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub
End Class
