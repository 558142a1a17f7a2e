''' <summary>
''' Shows the rows of the view vwAnual for the report key in modRepP in a grid, and works out an
''' average of the non-zero values for each of the twelve columns a01 to a12, plus one overall
''' average. On load, Exhibe_grid fetches the rows and binds them to the grid. Procesa_grid then
''' walks that bound view to build the averages, writes them to the labels and to the shared array
''' modDecTot, and rebinds the grid. The print button gives the same view to the report form through
''' modDataView and then logs the action. Module-level values such as modRepP, modTitRep, modRep and
''' modDataView carry data between this form and others.
''' </summary>
Public Class frmAnv_Anual3

    Inherits System.Windows.Forms.Form

    Private cnnBDANV As New SqlClient.SqlConnection
    Private cnnBDAnvfac As New SqlClient.SqlConnection
    Private dapVenta As New SqlClient.SqlDataAdapter
    Private dasVenta As New DataSet
    Private cmdVenta As New SqlClient.SqlCommand
    Private strVenta As String
    Private davVenta As New DataView
    Private datVenta As New DataTable


    Private strFiltro As String
    Private intI As Integer
    Private intJ As Integer
    Private intRenglon As Integer = -1
    Private intCol As Integer = -1
    Private intColAnt As Integer = -1
    Private strColSort As String
    ''' <summary>
    ''' For each column, at indexes 1 to 12 (index 0 is not used), decTot holds the running sum and
    ''' intTot the count of non-zero cells. After Calcula_totales, decTot holds the column averages
    ''' instead.
    ''' </summary>
    Private decTot(12) As Decimal
    Private intTot(12) As Integer
    Private intAnual As Integer
    ''' <summary>
    ''' Upper bound that Inicializa_tot uses when it resets the sums and counts.
    ''' </summary>
    Private intMax As Integer = 12
    Private decAnual As Decimal
    Private ctrStrTot(14) As String
    Private strFilFecha As String
    Private strFilLoc As String
    Private strFilTipo As String
    Private strImpIni, strImpFin, strFacIni, strFacFin, strLoc As String
    Private strTot, strInt As String

    Private Sub frmAnv_Anual3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        modStrFiltro = ""
        modStrSort = ""
        modStrFactura = ""

        ' Exhibe_grid must run first: it binds the view to the grid, and Calcula_totales then
        ' moves the grid's current row through that view.
        Exhibe_grid()
        Procesa_grid()

        lblTitRep.Text = modTitRep
        Dim clase As claseResizeForm
        clase = New claseResizeForm

        clase.ResizeForm(Me, mWidht, mHeight)
        ' ResizeGrid takes no argument, so mGrd is set to this grid before it is called.
        mGrd = grdVenta
        clase.ResizeGrid()

        CenterToScreen()

        Dim claseLogo As New claseLogoSierra
        claseLogo.clase_ExhibeLogo()
        ' If the logo or icon fails to load, the error is ignored and the form still opens without
        ' it.
        Try
            PicLogo.Image = claseLogo.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = claseLogo.clase_icon
        Catch ex As Exception

        End Try

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub grdventa_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdVenta.Click, grdVenta.DoubleClick
        'Seleccion del renglon completo
        ' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
        If Renglon_Actual(grdVenta) <> -1 Then
            grdVenta.Select(grdVenta.CurrentRowIndex)
        End If

    End Sub

    Private Sub Procesa_grid()

        Ejecuta_Proceso()

        grdVenta.DataSource = davVenta

    End Sub

    Private Sub Ejecuta_Proceso()

        Inicializa_Totales()
        Calcula_totales()
        Exhibe_Totales()

    End Sub

    Private Sub Calcula_totales()

        ' Sums and counts are reset on every run, so repeated processing never adds onto old
        ' results.
        Inicializa_tot()

        ' This is the row count of the view. With zero rows the loop does not run, so every
        ' average and the overall value stay 0.
        intJ = Val(davVenta.Count.ToString)

        For intI = 1 To intJ

            ' The grid's current row is also used as the index into davVenta. This works because
            ' the grid is bound to that same view, so positions match even after the grid has been
            ' sorted.
            grdVenta.CurrentRowIndex = intI - 1

            ' Each column has its own Try, so a cell that cannot be converted, such as a null, is
            ' skipped without affecting the other columns. Zero cells are left out of both the sum
            ' and the count, so they do not pull the averages down.
            Try
                If Val(davVenta.Item(grdVenta.CurrentRowIndex).Item("a01")) <> 0 Then
                    decTot(1) += (CDec(davVenta.Item(grdVenta.CurrentRowIndex).Item("a01").ToString))
                    intTot(1) += 1
                End If
            Catch ex As Exception

            End Try

            Try
                If Val(davVenta.Item(grdVenta.CurrentRowIndex).Item("a02")) <> 0 Then
                    decTot(2) += (CDec(davVenta.Item(grdVenta.CurrentRowIndex).Item("a02").ToString))
                    intTot(2) += 1
                    strTot = decTot(2).ToString
                    strInt = intTot(2).ToString
                End If
            Catch ex As Exception

            End Try

            Try
                If Val(davVenta.Item(grdVenta.CurrentRowIndex).Item("a03")) <> 0 Then
                    decTot(3) += (CDec(davVenta.Item(grdVenta.CurrentRowIndex).Item("a03").ToString))
                    intTot(3) += 1
                End If
            Catch ex As Exception

            End Try

            Try
                If Val(davVenta.Item(grdVenta.CurrentRowIndex).Item("a04")) <> 0 Then
                    decTot(4) += (CDec(davVenta.Item(grdVenta.CurrentRowIndex).Item("a04").ToString))
                    intTot(4) += 1
                End If
            Catch ex As Exception

            End Try

            Try
                If Val(davVenta.Item(grdVenta.CurrentRowIndex).Item("a05")) <> 0 Then
                    decTot(5) += (CDec(davVenta.Item(grdVenta.CurrentRowIndex).Item("a05").ToString))
                    intTot(5) += 1
                End If
            Catch ex As Exception

            End Try

            Try
                If Val(davVenta.Item(grdVenta.CurrentRowIndex).Item("a06")) <> 0 Then
                    decTot(6) += (CDec(davVenta.Item(grdVenta.CurrentRowIndex).Item("a06").ToString))
                    intTot(6) += 1
                End If
            Catch ex As Exception

            End Try

            Try
                If Val(davVenta.Item(grdVenta.CurrentRowIndex).Item("a07")) <> 0 Then
                    decTot(7) += (CDec(davVenta.Item(grdVenta.CurrentRowIndex).Item("a07").ToString))
                    intTot(7) += 1
                End If
            Catch ex As Exception

            End Try

            Try
                If Val(davVenta.Item(grdVenta.CurrentRowIndex).Item("a08")) <> 0 Then
                    decTot(8) += (CDec(davVenta.Item(grdVenta.CurrentRowIndex).Item("a08").ToString))
                    intTot(8) += 1
                End If
            Catch ex As Exception

            End Try

            Try
                If Val(davVenta.Item(grdVenta.CurrentRowIndex).Item("a09")) <> 0 Then
                    decTot(9) += (CDec(davVenta.Item(grdVenta.CurrentRowIndex).Item("a09").ToString))
                    intTot(9) += 1
                End If
            Catch ex As Exception

            End Try

            Try
                If Val(davVenta.Item(grdVenta.CurrentRowIndex).Item("a10")) <> 0 Then
                    decTot(10) += (CDec(davVenta.Item(grdVenta.CurrentRowIndex).Item("a10").ToString))
                    intTot(10) += 1
                End If
            Catch ex As Exception

            End Try

            Try
                If Val(davVenta.Item(grdVenta.CurrentRowIndex).Item("a11")) <> 0 Then
                    decTot(11) += (CDec(davVenta.Item(grdVenta.CurrentRowIndex).Item("a11").ToString))
                    intTot(11) += 1
                End If
            Catch ex As Exception

            End Try

            Try
                If Val(davVenta.Item(grdVenta.CurrentRowIndex).Item("a12")) <> 0 Then
                    decTot(12) += (CDec(davVenta.Item(grdVenta.CurrentRowIndex).Item("a12").ToString))
                    intTot(12) += 1
                End If
            Catch ex As Exception

            End Try

        Next

        decAnual = 0
        intAnual = 0

        ' The overall sum and count are taken before the per-column division. The overall value is
        ' therefore the mean of all non-zero cells, weighted by how many each column has. Example:
        ' a01 has 100 and 200, a02 has 60. The a01 average is 150 and the a02 average is 60, while
        ' the overall value is (300+60)/3 = 120, not (150+60)/2 = 105.
        For intI = 1 To 12
            strTot = decTot(intI).ToString
            strInt = intTot(intI).ToString
            If intTot(intI) <> 0 Then
                decAnual += (decTot(intI))
                intAnual += intTot(intI)
            End If
        Next
        ' A column with no non-zero cells keeps 0 and is never divided, which avoids division by
        ' zero.
        For intI = 1 To 12
            If intTot(intI) <> 0 Then
                strTot = decTot(intI).ToString
                strInt = intTot(intI).ToString
                decTot(intI) = decTot(intI) / intTot(intI)
            End If
        Next
        If intAnual <> 0 Then
            decAnual = decAnual / intAnual
        End If
        ' Copies the averages into modDecTot 1 to 12, with the overall value at 13, so other code
        ' can read them.
        For intI = 1 To 12
            modDecTot(intI) = decTot(intI)
        Next
        modDecTot(13) = decAnual

    End Sub

    Private Sub Exhibe_Totales()

        ' "#,##0.00" adds group separators and two decimals, so 1234.5 shows as 1,234.50 under the
        ' current culture's symbols.
        lbl01.Text = Format(decTot(1), "#,##0.00").ToString
        lbl02.Text = Format(decTot(2), "#,##0.00").ToString
        lbl03.Text = Format(decTot(3), "#,##0.00").ToString
        lbl04.Text = Format(decTot(4), "#,##0.00").ToString
        lbl05.Text = Format(decTot(5), "#,##0.00").ToString
        lbl06.Text = Format(decTot(6), "#,##0.00").ToString
        lbl07.Text = Format(decTot(7), "#,##0.00").ToString
        lbl08.Text = Format(decTot(8), "#,##0.00").ToString
        lbl09.Text = Format(decTot(9), "#,##0.00").ToString
        lbl10.Text = Format(decTot(10), "#,##0.00").ToString
        lbl11.Text = Format(decTot(11), "#,##0.00").ToString
        lbl12.Text = Format(decTot(12), "#,##0.00").ToString
        lblAnual.Text = Format(decAnual, "#,##0.00").ToString

    End Sub

    ''' <summary>
    ''' Blanks the labels before the totals are recalculated and displayed again.
    ''' </summary>
    Private Sub Inicializa_Totales()

        lbl01.Text = ""
        lbl02.Text = ""
        lbl03.Text = ""
        lbl04.Text = ""
        lbl05.Text = ""
        lbl06.Text = ""
        lbl07.Text = ""
        lbl08.Text = ""
        lbl09.Text = ""
        lbl10.Text = ""
        lbl11.Text = ""
        lbl12.Text = ""
        lblAnual.Text = ""

    End Sub

    Private Sub Exhibe_grid()


        Try
            cnnBDANV.ConnectionString = modstrcnnBDANV
            cnnBDANV.Open()

            ' The report key is passed as the parameter @aRep. A blank modRepP sends DBNull
            ' instead of an empty string.
            strVenta = "SELECT * FROM vwAnual WHERE aRep = @aRep"
            dapVenta.SelectCommand = New SqlClient.SqlCommand(strVenta, cnnBDANV)
            If modRepP.Trim = "" Then
                dapVenta.SelectCommand.Parameters.AddWithValue("@aRep", DBNull.Value)
            Else
                dapVenta.SelectCommand.Parameters.AddWithValue("@aRep", modRepP.Trim)
            End If
            dasVenta = New DataSet
            ' Fill puts the result in the table "grdVenta". That table's DefaultView becomes
            ' davVenta, which both Calcula_totales and the print button read.
            dapVenta.Fill(dasVenta, "grdVenta")
            datVenta = dasVenta.Tables("grdVenta")

            If Not (dasVenta Is Nothing) Then
                davVenta = New DataView
                davVenta = dasVenta.Tables("grdVenta").DefaultView
                grdVenta.DataSource = (davVenta)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Finally
            ' Runs whether or not the fill succeeded: the adapter and connection are released, and
            ' the rows stay reachable through davVenta.
            dapVenta.Dispose()
            dasVenta.Dispose()
            cnnBDANV.Close()
            cnnBDANV.Dispose()
        End Try

    End Sub

    Private Sub Inicializa_tot()

        For intI = 1 To intMax
            decTot(intI) = 0
            intTot(intI) = 0
        Next

    End Sub

    ''' <summary>
    ''' Builds a quoted SQL literal. A blank value gives the bare word NULL; otherwise single quotes
    ''' are doubled and outer spaces removed, so " O'Hara " becomes 'O''Hara'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String

        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" & strValor.Trim & "'"
        End If

    End Function

    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click

        Dim forma As frmAnv_ImpReportes

        Try
            ' modRep and modDataView are set before the report form is opened, so they are already
            ' in place while it runs modally.
            modRep = 67
            modDataView = davVenta
            forma = New frmAnv_ImpReportes
            forma.ShowDialog()
            forma.Dispose()

            'Se registra en la bitacora de seguridad
            strTipo = "R"
            strActividad = "Reporte: Anual - " & modTitRep
            Registra_seguridad()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

End Class
