' Rebuilds the form's sales view around a group list of PLUs. Asignar_Sta sets the aSta2 flag on
' each davVenta row whose aPlu appears in davGpo and copies the flagged rows into davVenta5. It
' then re-queries davVenta and appends every davVenta5 row to the new view before binding it to
' grdVenta. Both views come from the same aggregated SELECT over AnvVtaPluLoc. Inicia_DavVenta
' runs it on cnnBDANV and Inicia_DavVenta5 runs it on cnnBDANV5, and each sets bolFecha when it
' produces a view. All of this state lives in form fields that these routines share.
#Region " Option / Imports "

Option Explicit On 

Imports Microsoft.VisualBasic
Imports System
Imports System.Data.SqlClient
Imports ZipForge

#End Region

Partial Public Class frmAnv_FecPlu
    Inherits System.Windows.Forms.Form

#Region " Variables "

    ''' <summary>
    ''' Second connection, used only by Inicia_DavVenta5. Asignar_Sta gives it the same connection
    ''' string as cnnBDANV and opens it before the fill.
    ''' </summary>
    Private cnnBDANV5 As New SqlConnection
    ''' <summary>
    ''' Holds the aPlu of the sales row being matched. It is set to an empty string when the value
    ''' cannot be converted, which leaves that row unflagged.
    ''' </summary>
    Private strPlu As String

    '--- Tabla tblVenta ---
    Private dapVenta As New SqlDataAdapter
    ''' <summary>
    ''' Set behind davVenta, replaced on each Inicia_DavVenta call. Inicia_DavVenta5 also fills
    ''' tblVenta5 into whatever set this holds at that moment.
    ''' </summary>
    Private dasVenta As DataSet
    Private strVenta As String
    Private datVenta As DataTable

    '--- Tabla tblVenta5 ---
    Private dapVenta5 As New SqlDataAdapter
    ''' <summary>
    ''' Created and disposed on each Inicia_DavVenta5 call, but the fill there goes into dasVenta,
    ''' not into this set.
    ''' </summary>
    Private dasVenta5 As DataSet
    Private strVenta5 As String
    ''' <summary>
    ''' Buffer view over tblVenta5. It is set to Nothing when its fill fails, and Asignar_Sta checks
    ''' that to stop early.
    ''' </summary>
    Private davVenta5 As DataView
    Private datVenta5 As DataTable


    '--- Tabla Gpo ---
    Private strGpo As String
    ''' <summary>
    ''' Read by Asignar_Sta right after Carga_Gpo; only its aPlu column is compared.
    ''' </summary>
    Private davGpo As DataView

#End Region

    ''' <summary>
    ''' Flags sales rows whose aPlu is in the group list and buffers the flagged rows. It then
    ''' re-queries davVenta, appends the buffer and rebinds grdVenta.
    ''' </summary>
    Private Sub Asignar_Sta()
        '--- Planes ---
        For intI = 0 To davVenta.Count - 1
            ' Every flag is reset first so that rows matched in an earlier run do not stay marked.
            davVenta(intI).Item("aSta2") = "0"
        Next

        Carga_Gpo()
        ' With an empty strGpo no row is flagged, so the first copy adds nothing to davVenta5.
        If strGpo <> "" Then
            For intI = 0 To davVenta.Count - 1
                Try
                    ' A DBNull or unconvertible value throws here, and the catch turns it into an
                    ' empty PLU.
                    strPlu = CType(davVenta(intI).Item("aPlu"), String)
                Catch ex As Exception
                    strPlu = ""
                End Try
                If strPlu <> "" Then
                    ' Linear scan: 200 sales rows against 50 group rows take up to 10,000
                    ' comparisons. Exit For stops at the first match, so duplicate group entries
                    ' change nothing.
                    For intJ = 0 To davGpo.Count - 1
                        If strPlu = davGpo(intJ).Item("aPlu") Then
                            davVenta(intI).Item("aSta2") = "1"
                            Exit For
                        End If
                    Next
                End If
            Next
        End If

        ' Both connections must stay open through both fills below; they are closed at the end,
        ' whatever the outcome.
        Try
        ' Both connections are opened inside the Try, so the Finally closes them on every path,
        ' including the early Exit Sub. Each one takes modstrcnnBDANV right before its Open.
        cnnBDANV.ConnectionString = modstrcnnBDANV
        cnnBDANV.Open()

        cnnBDANV5.ConnectionString = modstrcnnBDANV
        cnnBDANV5.Open()
        ' This has to come before Inicia_DavVenta, because the flagged rows must be buffered
        ' before davVenta is replaced by the re-query.
        Inicia_DavVenta5()
        ' A failed fill leaves davVenta5 as Nothing. Leaving here skips both copies and the
        ' re-query, so davVenta keeps its rows with their new flags.
        If davVenta5 Is Nothing Then Exit Sub

        ' First copy: each row flagged "1" is appended to davVenta5 after the rows its own query
        ' returned. The copy goes field by field because the two views sit on different tables.
        For intI = 0 To davVenta.Count - 1
            If davVenta(intI).Item("aSta2") = "1" Then
                Try
                    ' The new row is committed to tblVenta5 by EndEdit. An exception on any field
                    ' is swallowed, and the loop moves on to the next row.
                    With davVenta5.AddNew
                        .BeginEdit()
                        .Item("aPlu") = davVenta(intI).Item("aPlu")
                        .Item("aSup") = davVenta(intI).Item("aSup")
                        .Item("aCat") = davVenta(intI).Item("aCat")
                        .Item("aSub") = davVenta(intI).Item("aSub")
                        .Item("aNol") = davVenta(intI).Item("aNol")
                        .Item("aNoc") = davVenta(intI).Item("aNoc")
                        .Item("aImp") = davVenta(intI).Item("aImp")
                        .Item("aIva") = davVenta(intI).Item("aIva")
                        .Item("aCan") = davVenta(intI).Item("aCan")
                        .Item("aCai") = davVenta(intI).Item("aCai")
                        .Item("aCau") = davVenta(intI).Item("aCau")
                        .Item("aCar") = davVenta(intI).Item("aCar")
                        .Item("aTot") = davVenta(intI).Item("aTot")
                        .Item("aPrp") = davVenta(intI).Item("aPrp")
                        .Item("aNSup") = davVenta(intI).Item("aNSup")
                        .Item("aNCat") = davVenta(intI).Item("aNCat")
                        .Item("aNSub") = davVenta(intI).Item("aNSub")
                        .Item("aExt") = davVenta(intI).Item("aExt")
                        .Item("aUti") = davVenta(intI).Item("aUti")
                        .Item("aCto") = davVenta(intI).Item("aCto")
                        .Item("aPre") = davVenta(intI).Item("aPre")
                        .Item("aDif") = davVenta(intI).Item("aDif")
                        .Item("aRea") = davVenta(intI).Item("aRea")
                        .Item("aIde") = davVenta(intI).Item("aIde")
                        .Item("aRea") = davVenta(intI).Item("aRea")
                        .Item("aSta") = davVenta(intI).Item("aSta")
                        .Item("aTip") = davVenta(intI).Item("aTip")
                        .Item("aLoc") = davVenta(intI).Item("aLoc")
                        ' aSta2 is carried over, so every copied row arrives flagged. aNomLoc is
                        ' not among the copied columns and is left unset.
                        .Item("aSta2") = davVenta(intI).Item("aSta2")
                        .EndEdit()
                    End With
                Catch ex As Exception
                End Try
            End If
        Next

        '//////////////////////////////////////////////////////////

        Inicia_DavVenta()

        ' Inicia_DavVenta has just replaced dasVenta and davVenta, but davVenta5 still refers to
        ' tblVenta5 in the earlier set. This second copy therefore appends all of its rows to the
        ' new view: its own query rows and the flagged copies alike.
        For intI = 0 To davVenta5.Count - 1
            Try
                With davVenta.AddNew
                    .BeginEdit()
                    .Item("aPlu") = davVenta5(intI).Item("aPlu")
                    .Item("aSup") = davVenta5(intI).Item("aSup")
                    .Item("aCat") = davVenta5(intI).Item("aCat")
                    .Item("aSub") = davVenta5(intI).Item("aSub")
                    .Item("aNol") = davVenta5(intI).Item("aNol")
                    .Item("aNoc") = davVenta5(intI).Item("aNoc")
                    .Item("aImp") = davVenta5(intI).Item("aImp")
                    .Item("aIva") = davVenta5(intI).Item("aIva")
                    .Item("aCan") = davVenta5(intI).Item("aCan")
                    .Item("aCai") = davVenta5(intI).Item("aCai")
                    .Item("aCau") = davVenta5(intI).Item("aCau")
                    .Item("aCar") = davVenta5(intI).Item("aCar")
                    .Item("aTot") = davVenta5(intI).Item("aTot")
                    .Item("aPrp") = davVenta5(intI).Item("aPrp")
                    .Item("aNSup") = davVenta5(intI).Item("aNSup")
                    .Item("aNCat") = davVenta5(intI).Item("aNCat")
                    .Item("aNSub") = davVenta5(intI).Item("aNSub")
                    .Item("aExt") = davVenta5(intI).Item("aExt")
                    .Item("aUti") = davVenta5(intI).Item("aUti")
                    .Item("aCto") = davVenta5(intI).Item("aCto")
                    .Item("aPre") = davVenta5(intI).Item("aPre")
                    .Item("aDif") = davVenta5(intI).Item("aDif")
                    .Item("aRea") = davVenta5(intI).Item("aRea")
                    .Item("aIde") = davVenta5(intI).Item("aIde")
                    .Item("aRea") = davVenta5(intI).Item("aRea")
                    .Item("aSta") = davVenta5(intI).Item("aSta")
                    .Item("aTip") = davVenta5(intI).Item("aTip")
                    .Item("aLoc") = davVenta5(intI).Item("aLoc")
                    .Item("aSta2") = davVenta5(intI).Item("aSta2")
                    .EndEdit()
                End With
            Catch ex As Exception
            End Try
        Next

        ' Binding the grid to the rebuilt view shows the appended rows. A binding failure is
        ' swallowed.
        Try
            grdVenta.DataSource = davVenta
        Catch ex As Exception
        End Try

        Finally
        ' This runs on every path out of the Try, including exceptions, so neither connection is
        ' left open.
        cnnBDANV.Close()
        cnnBDANV.Dispose()
        cnnBDANV5.Close()
        cnnBDANV5.Dispose()
        End Try
    End Sub


    ''' <summary>
    ''' Fills tblVenta5 through dapVenta5 on cnnBDANV5 and exposes it as davVenta5. On failure it
    ''' shows the message and sets davVenta5 to Nothing.
    ''' </summary>
    Private Sub Inicia_DavVenta5()
        '--- Tabla tblVenta5 ---
        Try
            ' Rows are grouped per PLU and names, and only PLUs equal to the fixed literal in the
            ' WHERE are returned. aSup, aSub and aCat take the first 1, 3 and 5 characters of the
            ' PLU, so "12345678" gives "1", "123" and "12345". The dash, zero and empty constants
            ' give the copied columns their types.
            strVenta5 = "SELECT AnvVtaPluLoc_Plu AS aPlu, " &
                        "SUBSTRING(AnvVtaPluLoc.AnvVtaPluLoc_Plu, 1, 1) AS aSup, " &
                        "SUBSTRING(AnvVtaPluLoc.AnvVtaPluLoc_Plu, 1, 5) AS aCat, " &
                        "SUBSTRING(AnvVtaPluLoc.AnvVtaPluLoc_Plu, 1, 3) AS aSub, " &
                        "AnvVtaPluLoc_NombLar AS aNol," &
                        "AnvVtaPluLoc_NombCor AS aNoc," &
                        "SUM(AnvVtaPluLoc_VtaImporte) AS aImp," &
                        "SUM(AnvVtaPluLoc_Iva) AS aIva," &
                        "SUM(AnvVtaPluLoc_VtaUnidades) AS aCan," &
                        "SUM(AnvVtaPluLoc_CancImporte) AS aCai," &
                        "SUM(AnvVtaPluLoc_CancUnidades) AS aCau," &
                        "SUM(AnvVtaPluLoc_CancRegs) AS aCar," &
                        "SUM(AnvVtaPluLoc_VtaImporte + AnvVtaPluLoc_Iva) AS aTot," &
                        "AVG((AnvVtaPluLoc_VtaImporte + AnvVtaPluLoc_Iva) / (AnvVtaPluLoc_VtaUnidades + .0001)) AS aPrp," &
                        "'-' AS aNSup," &
                        "'-' AS aNCat," &
                        "'-' AS aNSub," &
                        "0.0000 AS aExt," &
                        "0.0000 AS aUti," &
                        "0.0000 AS aCto," &
                        "0.0000 AS aPre," &
                        "0.0000 AS aDif," &
                        "0.0000 AS aRea," &
                        "0.0000 AS aIde," &
                        "0 as aSta," &
                        "'-' AS aTip," &
                        "'' AS aLoc," &
                        "'' AS aNomLoc," &
                        "0 as aSta2 " &
                        "FROM AnvVtaPluLoc " &
                        "WHERE AnvVtaPluLoc_PLU = 'xxxxx'  " &
                        "GROUP BY AnvVtaPluLoc_Plu,AnvVtaPluLoc_NombLar,AnvVtaPluLoc_NombCor "

        Catch ex As Exception
        End Try

        Try
            dapVenta5.SelectCommand = New SqlCommand(strVenta5, cnnBDANV5)
            dasVenta5 = New DataSet
            ' The table lands in dasVenta under the name tblVenta5. If dasVenta is Nothing, Fill
            ' throws and the Catch sets davVenta5 to Nothing.
            dapVenta5.Fill(dasVenta, "tblVenta5")
            datVenta5 = dasVenta.Tables("tblVenta5")
            If Not dasVenta5 Is Nothing Then
                davVenta5 = New DataView
                ' Rows added through the table's DefaultView go into tblVenta5 itself.
                davVenta5 = dasVenta.Tables("tblVenta5").DefaultView
                bolFecha = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
            davVenta5 = Nothing
        Finally
            dapVenta5.Dispose()
            dasVenta5.Dispose()
        End Try
    End Sub


    ''' <summary>
    ''' Re-runs the sales query on cnnBDANV into a new dasVenta and points davVenta at its tblVenta.
    ''' bolFecha is set on success.
    ''' </summary>
    Private Sub Inicia_DavVenta()
        '--- Tabla tblVenta ---
        Try
            ' aPrp averages the price per unit across source rows. It adds .0001 to units so that
            ' zero units do not divide by zero: an amount plus tax of 116 over 2 units gives
            ' 116/2.0001, about 57.997, and over 0 units gives 1,160,000.
            strVenta = "SELECT AnvVtaPluLoc_Plu AS aPlu, " &
                        "SUBSTRING(AnvVtaPluLoc.AnvVtaPluLoc_Plu, 1, 1) AS aSup, " &
                        "SUBSTRING(AnvVtaPluLoc.AnvVtaPluLoc_Plu, 1, 5) AS aCat, " &
                        "SUBSTRING(AnvVtaPluLoc.AnvVtaPluLoc_Plu, 1, 3) AS aSub, " &
                        "AnvVtaPluLoc_NombLar AS aNol," &
                        "AnvVtaPluLoc_NombCor AS aNoc," &
                        "SUM(AnvVtaPluLoc_VtaImporte) AS aImp," &
                        "SUM(AnvVtaPluLoc_Iva) AS aIva," &
                        "SUM(AnvVtaPluLoc_VtaUnidades) AS aCan," &
                        "SUM(AnvVtaPluLoc_CancImporte) AS aCai," &
                        "SUM(AnvVtaPluLoc_CancUnidades) AS aCau," &
                        "SUM(AnvVtaPluLoc_CancRegs) AS aCar," &
                        "SUM(AnvVtaPluLoc_VtaImporte + AnvVtaPluLoc_Iva) AS aTot," &
                        "AVG((AnvVtaPluLoc_VtaImporte + AnvVtaPluLoc_Iva) / (AnvVtaPluLoc_VtaUnidades + .0001)) AS aPrp," &
                        "'-' AS aNSup," &
                        "'-' AS aNCat," &
                        "'-' AS aNSub," &
                        "0.0000 AS aExt," &
                        "0.0000 AS aUti," &
                        "0.0000 AS aCto," &
                        "0.0000 AS aPre," &
                        "0.0000 AS aDif," &
                        "0.0000 AS aRea," &
                        "0.0000 AS aIde," &
                        "0 as aSta," &
                        "'-' AS aTip," &
                        "'' AS aLoc," &
                        "'' AS aNomLoc," &
                        "0 as aSta2 " &
                        "FROM AnvVtaPluLoc " &
                        "WHERE AnvVtaPluLoc_PLU = 'xxxxx'  " &
                        "GROUP BY AnvVtaPluLoc_Plu,AnvVtaPluLoc_NombLar,AnvVtaPluLoc_NombCor "

        Catch ex As Exception
        End Try

        Try
            dapVenta.SelectCommand = New SqlCommand(strVenta, cnnBDANV)
            dasVenta = New DataSet
            ' davVenta is reassigned only after this fill succeeds. On failure it keeps its
            ' previous view, while dasVenta already refers to the new, empty set.
            dapVenta.Fill(dasVenta, "tblVenta")
            datVenta = dasVenta.Tables("tblVenta")
            If Not dasVenta Is Nothing Then
                davVenta = New DataView
                davVenta = dasVenta.Tables("tblVenta").DefaultView
                bolFecha = True
            End If
        Catch ex As Exception
            ' Unlike Inicia_DavVenta5, a failure here does not clear davVenta. Asignar_Sta then
            ' appends the buffered rows to the previous view.
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapVenta.Dispose()
            dasVenta.Dispose()
        End Try
    End Sub
End Class
