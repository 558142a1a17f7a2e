' Fills a custom sales report grid month by month. The report key typed in txtRep selects rows
' from vwRpx. Calcular_Ventas then queries AnvVtaPlu for each row and each month up to the one
' chosen in cmbMes, writing units or amounts into columns a01 to a12 and their sum into a13. Rows
' are walked by moving grdCdx.CurrentRowIndex, the shared cursor that Asignar_Valores,
' Proceso_Calcular, Asignar_mes and Asigna_Total all read. GpoD group totals are rebuilt each
' month, so a total row counts only detail rows of its group placed above it in aPos order.
' Printing and charting pass the DataView to frmAnv_ImpReportes through module variables.
Option Explicit On 

Imports System.Data.SqlClient
Imports System.String
Imports System.Text
Imports System.Globalization.CultureInfo
Imports System.Diagnostics

Public Class frmAnv_ConsultarVtasPer3
    Inherits System.Windows.Forms.Form

    Dim claExhibeLogo As New claseExhibeLogo 'para exhibir el logo
    Dim frmConsulta As New frmAnv_ConsultarCatPlus 'instanciar el formulario en cuestión

    Dim cnnBDAnv As New SqlConnection 'connection a la base de datos
    Dim cnnBDAnvRef As New SqlConnection 'connection a la base de datos
    Dim cnnBDAnvSum As New SqlConnection 'connection a la base de datos
    ''' <summary>
    ''' Set when a sum query fails, so Calcular_Sum shows only the first error of a calculation run;
    ''' Calcular_Ventas clears it before the month loop.
    ''' </summary>
    Dim bolErrSum As Boolean
    Dim cnnBDAnvFec As New SqlConnection 'connection a la base de datos
    Dim cnnBDAnvRep As New SqlConnection 'connection a la base de datos

    Dim dapCdx As New SqlDataAdapter 'dataadapter
    Dim cmdCdx As New SqlCommand 'command que ejecuta la cadena
    Dim dasCdx As New DataSet 'dataset para recibir datos
    Dim davCdx As New DataView 'dataview de aaaare
    Dim davCdx2 As New DataView 'dataview de aaaare
    Dim datCdx As New DataTable 'tabla que se exhibe
    Dim strCdx As String 'string de asignacion

    Dim dapCdx3 As New SqlDataAdapter 'dataadapter
    Dim cmdCdx3 As New SqlCommand 'command que ejecuta la cadena
    Dim dasCdx3 As New DataSet 'dataset para recibir datos
    ''' <summary>
    ''' References of a type 4 row, replaced by Cargar_Ref each time such a row is processed.
    ''' </summary>
    Dim davCdx3 As New DataView 'dataview de aaaare
    Dim datCdx3 As New DataTable 'tabla que se exhibe
    Dim strCdx3 As String 'string de asignacion

    Dim dapAnv As New SqlDataAdapter 'dataadapter para actualizar
    Dim cmdAnv As New SqlCommand
    Dim dasAnv As New DataSet
    Dim davAnv As New DataView
    Dim datAnv As New DataTable
    Dim darAnv As SqlDataReader
    Dim strAnv As String

    Dim dapRepPer As New SqlDataAdapter 'dataadapter para actualizar
    Dim cmdRepPer As New SqlCommand
    Dim dasRepPer As New DataSet
    Dim davRepPer As New DataView
    Dim datRepPer As New DataTable
    Dim darRepPer As SqlDataReader
    Dim strRepPer As String

    Private strDatos As String 'almacena las cuentas contables, para filtro en el datagrid
    Dim cmdDatos As New SqlCommand 'command que ejecuta la cadena
    Dim strSum As String 'almacena las cuentas contables, para filtro en el datagrid
    Dim cmdSum As New SqlCommand 'command que ejecuta la cadena

    Dim strClaveParametros As String
    Dim intMensaje As Integer
    Dim intI As Integer
    Dim respuesta As Object
    Dim MsgErr(10) As String 'mensajes de error
    Dim bolNuevoCdx As Boolean 'si es un alta
    Dim intReg As Integer 'validar si aún existen registros
    Dim strCtaContab As String 'para modificar el registro
    Dim bolExisteMay As Boolean 'si existe la cta contable
    Dim bolExisteRepPer As Boolean 'si existe la cta contable
    Dim decDebe As Decimal
    Dim decHaber As Decimal
    Dim strI As String
    Dim decTot As Decimal
    Dim decRes As Decimal
    Dim intJ, intM, intL, intP, intK As Integer
    Dim dr1, dr2 As DataRow
    Dim strCta1, strNom1, strTot1, strCta2, strNom2, strTot2 As String
    Dim strCta, strNom, strCtaX, strNumX As String
    Dim strReg1, strReg2, strNum1, strNum2 As String
    Dim strFor, strFor1, strFor2 As String
    Dim strCtaMay, strNomMay As String
    Dim strRep, strNomRep As String

    Dim decSum As Decimal
    Dim strSig, strFiltro As String
    Dim decSubTot(100) As Decimal
    Dim decRub(3) As Decimal
    Dim decRubro, decAct, decPas, decCap As Decimal
    Dim intSubTot As Integer = 0
    Dim intCRI As Integer

    Dim bolRegGrd As Boolean
    Dim bolExiste As Boolean
    Dim bolValFor As Boolean
    ''' <summary>
    ''' Drive of the current directory plus a fixed folder: with a current directory of D:\work, Mid
    ''' keeps "D:" and the path becomes "D:\TrfAnv".
    ''' </summary>
    Public strPathAnv As String = Mid(CurDir(), 1, 2) & "\TrfAnv"
    Public strPluToCsv As String = "PLUtoCSV.csv"


    Dim proLoc As Process = New Process


    Dim intMax As Integer
    Dim intMes As Integer
    Dim intRef As Integer
    Dim intS As Integer

    Dim strLinea, strNumPlu, strNomPlu, strNcoPlu As String 'precios plu
    Dim strFilFec As String 'FILTRO POR FECHAS
    Dim strPlu As String


    Dim intCon, intGpo, intGpo1, intGpo2, intGpo3, intDias, intConPrm As Integer
    Dim intMaxMes As Integer
    Dim datFecha As Date
    Dim strTip1, strGpo1, strPlu1, strDes1 As String
    Dim strTip2, strGpo2, strPlu2, strDes2 As String
    Dim strTip3, strGpo3, strPlu3, strDes3 As String
    Dim strDiaSem, strFechaG As String
    Dim strMes As String

    Dim strPluX, strDesPluX As String
    Dim decDia1, decMes1, decAno1 As Decimal
    Dim decDia2, decMes2, decAno2 As Decimal
    Dim decDia3, decMes3, decAno3 As Decimal
    Dim decDia, decMes, decAno As Decimal
    ''' <summary>
    ''' One accumulator per group number 0 to 999, indexed by the row's aGpo through intGpo1, so
    ''' aGpo has to stay within that range.
    ''' </summary>
    Dim GpoD(999) As Decimal, GpoM(999) As Decimal, GpoA(999) As Decimal
    Dim decTotD, decTotM, decTotA As Decimal
    Dim decVta, decPer, decPrm As Decimal

    Dim datFecha1, datFecha2 As Date
    Dim decDiaR, decMesR, decAnoR As Decimal
    Dim decUni, decImp As Decimal

    ''' <summary>
    ''' True only while Load runs, so the combo boxes set there do not reload the report; their
    ''' SelectedIndexChanged handlers act once it is False.
    ''' </summary>
    Dim bLoad As Boolean = True

    Dim claRegSeg As New claseRegistraSeguridad

    Private Sub frmCnt_CrearBalGrlC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        strClaveParametros = "0001"
        ' Binds the grid to the rows of report key AAA before the user picks a report; unlike the
        ' query in Exhibe_reporte, this one has no ORDER BY.
        strCdx = "SELECT * FROM vwRpx WHERE aRpe = " & PreparaStr("AAA")
        Exhibe_Grid()
        Inicializar_Variables()
        ' Must run before the picker and label lines below, because it sets datFecha2, modFec1,
        ' modFec2, intDias and the picker's MinDate and MaxDate.
        Calcular_RangoFechas()
        dtpFecVta.Value = datFecha2
        lblFec.Text = "Ventas registradas Del " & modFec1 & " al " & modFec2 & "    " & intDias.ToString & " días"
        cmbOpc.SelectedIndex = 0
        ImprimirToolStripButton.Enabled = False
        ImprimirToolStripButton.Enabled = False
        CalcularToolStripButton1.Enabled = False
        strPluX = ""
        strDesPluX = ""
        Try
            ' SelectedIndex is zero-based, so a last sale in March selects index 2 and a
            ' calculation then covers months 1 to 3; an out-of-range index falls back to the first
            ' entry.
            cmbMes.SelectedIndex = Month(datFecha2) - 1
        Catch exc As Exception
            cmbMes.SelectedIndex = 0
        End Try


        ' From here on, changing cmbOpc or cmbMes reloads the report.
        bLoad = False

        'Para Manejo de Tamaño de Formas
        Dim myResize As New claseResizeForm()
        myResize.ResizeForm(Me, mWidht, mHeight)

        '/* Trasladamos el tamaño del grid al procedimiento del módulo. Solo
        '/* si existe un grid en la forma.
        mGrd = grdCdx
        myResize.ResizeGrid()


        Me.CenterToScreen()
        Dim claLogo As New claseLogoSierra
        claLogo.clase_ExhibeLogo()
        Try
            PicLogo.Image = claLogo.clase_picLogo1c
        Catch exc As Exception

        End Try
        Try
            Me.Icon = claLogo.clase_icon
        Catch exc As Exception

        End Try
        txtRep.Focus()
        txtRep.Focus()
    End Sub

    Private Sub Calcular_Ventas()
        ' Runs only when the report has rows; otherwise the buttons are left as they are.
        If davCdx.Count > 0 Then
            ' One progress step per row per month: 20 rows with cmbMes at index 2 (three months)
            ' give a maximum of 60.
            intMax = davCdx.Count * (cmbMes.SelectedIndex + 1)
            Parametros_ProgressBar()

            cnnBDAnvSum.ConnectionString = modstrcnnBDANV
            ' This one connection stays open for every Calcular_Sum call of the run and is closed
            ' in the Finally below.
            cnnBDAnvSum.Open()
            Try
            bolErrSum = False

            For intMes = 1 To cmbMes.SelectedIndex + 1
                ' Group totals restart from zero for each month, so a total row's month 2 column
                ' holds only month 2 sums.
                Inicializar_Variables()
                '/* recorre los registros del datagrid
                For intI = 0 To davCdx.Count - 1
                    PBar1.PerformStep()

                    ' Moving the grid's current row is how the row is chosen: the helpers read
                    ' davCdx at grdCdx.CurrentRowIndex, not at intI.
                    grdCdx.CurrentRowIndex = intI

                    Asignar_Valores()
                    Proceso_Calcular()
                Next
            Next


            ' Runs after all months, so each row's a13 adds the month columns just written.
            Calcula_total()

            Finally
            cnnBDAnvSum.Close()
            cnnBDAnvSum.Dispose()
            End Try
            PBar1.Visible = False
            ' After a run, printing and charting are offered and Calculate is disabled, which
            ' ImprimirToolStripButton_Click reads as the rows being already calculated.
            ImprimirToolStripButton.Enabled = True
            GraficaToolStripButton.Enabled = True
            CalcularToolStripButton1.Enabled = False
        End If
    End Sub
    Private Sub Calcula_total()


        '/* recorre los registros del datagrid
        intK = 0
        For intI = 0 To davCdx.Count - 1
            decSum = 0
            For intMes = 1 To cmbMes.SelectedIndex + 1
                ' Builds the column name with two digits: intMes 7 gives "a07", 12 gives "a12".
                strMes = "a" & StrDup(2 - Len(intMes.ToString), "0") & intMes.ToString
                ' Reads the row at the grid's current index, not intI. The index starts at the
                ' last row left by Calcular_Ventas and moves to intI after each row, so the last
                ' row is totalled first, then rows 0 onward, each once.
                decSum = decSum + CDec(davCdx(grdCdx.CurrentRowIndex)(strMes))
            Next
            davCdx(grdCdx.CurrentRowIndex)("a13") = decSum
            grdCdx.CurrentRowIndex = intI
            intK = intK + 1
            grdCdx.UnSelect(grdCdx.CurrentRowIndex)
        Next


    End Sub

    Private Sub Proceso_Calcular()
        ' Calcular_Unidades and Calcular_Importe read strPlu, so the row's code is copied there
        ' first; the type 4 branch later overwrites it with each reference code.
        strPlu = strPlu1
        ' aTip picks the row's role: 0 sums sales of its own code, 1 shows its group's running
        ' total, 2 and 3 show 0, and 4 sums the codes listed for it in vwRef; any other value
        ' leaves the month column untouched.
        Select Case strTip1
            Case CInt(0)
                '/* es un plu normal
                '/* acumula en subtotales y encabezados
                Select Case cmbOpc.SelectedIndex
                    Case 0
                        Calcular_Unidades()
                        ' Every summed detail also feeds its group. Rows summing 40 and 60 in
                        ' group 3, followed by a type 1 row of group 3, give that row 100.
                        GpoD(intGpo1) += decSum
                    Case 1
                        Calcular_Importe()
                        GpoD(intGpo1) += decSum
                End Select
                Asignar_mes()

            Case CInt(1)
                ' Uses GpoD as it stands at this point of the row walk, so only rows of the group
                ' above this one count.
                Asigna_Total()


            Case CInt(2), CInt(3)
                '/* columnas calculadas del anterior no se calculan
                '/* se exhibe 0
                Select Case intMes
                    Case 1
                        davCdx(grdCdx.CurrentRowIndex)("a01") = 0
                    Case 2
                        davCdx(grdCdx.CurrentRowIndex)("a02") = 0
                    Case 3
                        davCdx(grdCdx.CurrentRowIndex)("a03") = 0
                    Case 4
                        davCdx(grdCdx.CurrentRowIndex)("a04") = 0
                    Case 5
                        davCdx(grdCdx.CurrentRowIndex)("a05") = 0
                    Case 6
                        davCdx(grdCdx.CurrentRowIndex)("a06") = 0
                    Case 7
                        davCdx(grdCdx.CurrentRowIndex)("a07") = 0
                    Case 8
                        davCdx(grdCdx.CurrentRowIndex)("a08") = 0
                    Case 9
                        davCdx(grdCdx.CurrentRowIndex)("a09") = 0
                    Case 10
                        davCdx(grdCdx.CurrentRowIndex)("a10") = 0
                    Case 11
                        davCdx(grdCdx.CurrentRowIndex)("a11") = 0
                    Case 12
                        davCdx(grdCdx.CurrentRowIndex)("a12") = 0
                End Select

            Case CInt(4)
                ' Looks up references whose aCve equals the row's code, reading strPlu before the
                ' loop below changes it.
                Cargar_Ref()
                If davCdx3.Count > 0 Then
                    decDiaR = 0
                    ' Each reference is summed separately and added both to the group and to
                    ' decDiaR: references summing 10 and 5 add 15 to GpoD and put 15 in the month
                    ' column.
                    For intRef = 0 To davCdx3.Count - 1
                        strPlu = davCdx3(intRef)("aPlu").Trim
                        Select Case cmbOpc.SelectedIndex
                            Case 0
                                Calcular_Unidades()
                                GpoD(intGpo1) += decSum
                            Case 1
                                Calcular_Importe()
                                GpoD(intGpo1) += decSum
                        End Select
                        decDiaR += decSum
                    Next
                    ' Asignar_mes writes decSum, so the combined reference total is moved into it;
                    ' with no references the month column is not written.
                    decSum = decDiaR
                    Asignar_mes()

                End If


        End Select
    End Sub
    Private Sub Asignar_mes()
        ' Writes decSum into the current month's column, a01 for intMes 1 through a12 for 12, on
        ' the row at grdCdx.CurrentRowIndex.
        Select Case intMes
            Case 1
                davCdx(grdCdx.CurrentRowIndex)("a01") = decSum
            Case 2
                davCdx(grdCdx.CurrentRowIndex)("a02") = decSum
            Case 3
                davCdx(grdCdx.CurrentRowIndex)("a03") = decSum
            Case 4
                davCdx(grdCdx.CurrentRowIndex)("a04") = decSum
            Case 5
                davCdx(grdCdx.CurrentRowIndex)("a05") = decSum
            Case 6
                davCdx(grdCdx.CurrentRowIndex)("a06") = decSum
            Case 7
                davCdx(grdCdx.CurrentRowIndex)("a07") = decSum
            Case 8
                davCdx(grdCdx.CurrentRowIndex)("a08") = decSum
            Case 9
                davCdx(grdCdx.CurrentRowIndex)("a09") = decSum
            Case 10
                davCdx(grdCdx.CurrentRowIndex)("a10") = decSum
            Case 11
                davCdx(grdCdx.CurrentRowIndex)("a11") = decSum
            Case 12
                davCdx(grdCdx.CurrentRowIndex)("a12") = decSum
        End Select
    End Sub

    Private Sub Asigna_Total()
        ' Same month-to-column mapping as Asignar_mes, but it writes the group accumulator
        ' GpoD(intGpo1) instead of decSum.
        Select Case intMes
            Case 1
                davCdx(grdCdx.CurrentRowIndex)("a01") = GpoD(intGpo1)
            Case 2
                davCdx(grdCdx.CurrentRowIndex)("a02") = GpoD(intGpo1)
            Case 3
                davCdx(grdCdx.CurrentRowIndex)("a03") = GpoD(intGpo1)
            Case 4
                davCdx(grdCdx.CurrentRowIndex)("a04") = GpoD(intGpo1)
            Case 5
                davCdx(grdCdx.CurrentRowIndex)("a05") = GpoD(intGpo1)
            Case 6
                davCdx(grdCdx.CurrentRowIndex)("a06") = GpoD(intGpo1)
            Case 7
                davCdx(grdCdx.CurrentRowIndex)("a07") = GpoD(intGpo1)
            Case 8
                davCdx(grdCdx.CurrentRowIndex)("a08") = GpoD(intGpo1)
            Case 9
                davCdx(grdCdx.CurrentRowIndex)("a09") = GpoD(intGpo1)
            Case 10
                davCdx(grdCdx.CurrentRowIndex)("a10") = GpoD(intGpo1)
            Case 11
                davCdx(grdCdx.CurrentRowIndex)("a11") = GpoD(intGpo1)
            Case 12
                davCdx(grdCdx.CurrentRowIndex)("a12") = GpoD(intGpo1)
        End Select
    End Sub

    Private Sub Calcular_Unidades()
        ' The code length picks the hierarchy level: 1 character filters on AnvVtaPlu_Sup, 2 on
        ' _Cat, 3 on _Sub and 5 on _Plu.
        Select Case Len(strPlu)
            Case 1
                ' Units count only sale lines with a positive amount, and the month is matched by
                ' number alone with no year condition, so every stored year of that month adds in.
                strSum = "SELECT SUM(AnvVtaPlu_VtaUnidades) FROM AnvVtaPlu WHERE AnvVtaPlu_Sup = " & PreparaStr(strPlu) & " AND AnvVtaPlu_VtaImporte > " & PreparaStr(0) & " AND MONTH(AnvVtaPlu_Fecha) = " & PreparaStr(intMes.ToString)
            Case 2
                strSum = "SELECT SUM(AnvVtaPlu_VtaUnidades) FROM AnvVtaPlu WHERE AnvVtaPlu_Cat = " & PreparaStr(strPlu) & " AND AnvVtaPlu_VtaImporte > " & PreparaStr(0) & " AND MONTH(AnvVtaPlu_Fecha) = " & PreparaStr(intMes.ToString)
            Case 3
                strSum = "SELECT SUM(AnvVtaPlu_VtaUnidades) FROM AnvVtaPlu WHERE AnvVtaPlu_Sub = " & PreparaStr(strPlu) & " AND AnvVtaPlu_VtaImporte > " & PreparaStr(0) & " AND MONTH(AnvVtaPlu_Fecha) = " & PreparaStr(intMes.ToString)
            Case 5
                strSum = "SELECT SUM(AnvVtaPlu_VtaUnidades) FROM AnvVtaPlu WHERE AnvVtaPlu_Plu = " & PreparaStr(strPlu) & " AND AnvVtaPlu_VtaImporte > " & PreparaStr(0) & " AND MONTH(AnvVtaPlu_Fecha) = " & PreparaStr(intMes.ToString)
        End Select
        Calcular_Sum()
    End Sub

    Private Sub Calcular_Importe()
        Select Case Len(strPlu)
            Case 1
                ' Unlike the unit sums, amounts take every sale line of the month whatever its
                ' amount.
                strSum = "SELECT SUM(AnvVtaPlu_VtaImporte) FROM AnvVtaPlu WHERE AnvVtaPlu_Sup = " & PreparaStr(strPlu) & " AND MONTH(AnvVtaPlu_Fecha) = " & PreparaStr(intMes.ToString)
            Case 2
                strSum = "SELECT SUM(AnvVtaPlu_VtaImporte) FROM AnvVtaPlu WHERE AnvVtaPlu_Cat = " & PreparaStr(strPlu) & " AND MONTH(AnvVtaPlu_Fecha) = " & PreparaStr(intMes.ToString)
            Case 3
                strSum = "SELECT SUM(AnvVtaPlu_VtaImporte) FROM AnvVtaPlu WHERE AnvVtaPlu_Sub = " & PreparaStr(strPlu) & " AND MONTH(AnvVtaPlu_Fecha) = " & PreparaStr(intMes.ToString)
            Case 5
                strSum = "SELECT SUM(AnvVtaPlu_VtaImporte) FROM AnvVtaPlu WHERE AnvVtaPlu_Plu = " & PreparaStr(strPlu) & " AND MONTH(AnvVtaPlu_Fecha) = " & PreparaStr(intMes.ToString)
        End Select
        Calcular_Sum()
    End Sub

    Private Sub Calcular_Sum()
        '/* ejecuta command
        cmdSum = New SqlCommand(strSum, cnnBDAnvSum)
        Try
            Dim objTotal As Object
            '/* recupera las ventas 
            objTotal = cmdSum.ExecuteScalar()
            ' SUM over no rows returns NULL, shown as 0. A failed query also gives 0, and its
            ' error is shown once per calculation.
            If IsDBNull(objTotal) Then
                decSum = 0
            Else
                decSum = CDec(objTotal)
            End If
        Catch exc As Exception
            decSum = 0
            If Not bolErrSum Then
                bolErrSum = True
                MessageBox.Show(exc.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End Try
    End Sub
    Private Sub Cargar_Ref()
        Try
            '/* para ver si existe 
            dasCdx3.Clear()

            '/* inicializa la conexion
            cnnBDAnvRef.ConnectionString = modstrcnnBDANV
            '/* abre la conexion
            cnnBDAnvRef.Open()

            ' Reference codes come back ordered by aPlu, keyed on the row's own code in strPlu.
            strCdx3 = "SELECT * FROM vwRef WHERE aCve = " & PreparaStr(strPlu) & " ORDER BY aPlu "
            '/*  a procesar
            dapCdx3 = New SqlDataAdapter(strCdx3, cnnBDAnvRef)
            ' A new DataSet per call keeps each row's reference list apart from the previous
            ' row's.
            dasCdx3 = New DataSet
            dapCdx3.Fill(dasCdx3, "tabCdx3")

            If dasCdx3 IsNot Nothing Then
                ' The references are shown in grdcdx3 and also kept in davCdx3 for
                ' Proceso_Calcular.
                grdcdx3.DataSource = dasCdx3.Tables("tabCdx3")
                davCdx3 = dasCdx3.Tables("tabCdx3").DefaultView
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Finally
            '/* termina proceso
            dapCdx3.Dispose()
            dasCdx3.Dispose()

            '/* cierra la conexion
            cnnBDAnvRef.Close()
            cnnBDAnvRef.Dispose()
        End Try
    End Sub

    Private Sub Asignar_Valores()
        ' Each column is read in its own Try, so a missing or null value gets a default rather
        ' than stopping the run: aCon 0, aTip "0" (a normal code row), aGpo "000", and aPlu and
        ' aDes empty.
        Try
            intCon = CInt(davCdx(grdCdx.CurrentRowIndex)("aCon"))
        Catch exc As Exception
            intCon = 0
        End Try
        Try
            strTip1 = CStr(davCdx(grdCdx.CurrentRowIndex)("aTip"))
        Catch exc As Exception
            strTip1 = "0"
        End Try
        Try
            strGpo1 = CStr(davCdx(grdCdx.CurrentRowIndex)("aGpo"))
        Catch exc As Exception
            strGpo1 = "000"
        End Try
        ' Outside any Try, so a non-numeric aGpo raises here; the default "000" becomes group 0.
        intGpo1 = CInt(strGpo1)
        Try
            ' Trimmed because the code's length selects the query level in Calcular_Unidades and
            ' Calcular_Importe: "12 " would otherwise be read as a 3-character code.
            strPlu1 = davCdx(grdCdx.CurrentRowIndex)("aPlu").trim
        Catch exc As Exception
            strPlu1 = ""
        End Try
        Try
            strDes1 = davCdx(grdCdx.CurrentRowIndex)("aDes").trim
        Catch exc As Exception
            strDes1 = ""
        End Try
    End Sub
    Private Sub Inicializar_Variables()
        '/* recorre los registros del datagrid
        intI = 0
        ' Clears all 1000 slots of the three group arrays (indexes 0 to 999) and leaves intI at
        ' 1000, which the For loops that follow reassign.
        Do
            GpoD(intI) = 0
            GpoM(intI) = 0
            GpoA(intI) = 0
            intI += 1
        Loop While intI <= 999
        decTotD = 0
        decTotM = 0
        decTotA = 0
    End Sub

    Private Sub Exhibe_Grid()
        ' Runs whatever strCdx holds, so callers set strCdx first; the grid, davCdx and datCdx are
        ' then replaced with the result.
        Try
            '/* para ver si existe 
            dasCdx = New DataSet
            '/* inicializa la conexion
            cnnBDAnv.ConnectionString = modstrcnnBDANV
            '/* abre la conexion
            cnnBDAnv.Open()
            '/*  a procesar
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDAnv)
            ' dasCdx is new, so the rows of the new report replace those of the previous one
            ' instead of being added to them, and the grid binds to a table with its rows.
            dapCdx.Fill(dasCdx, "tabCdx")
            datCdx = dasCdx.Tables("tabCdx")
            davCdx = New DataView
            davCdx = dasCdx.Tables("tabCdx").DefaultView
            grdCdx.DataSource = davCdx
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            '/* termina proceso
            dapCdx.Dispose()

            '/* cierra la conexion
            cnnBDAnv.Close()
            cnnBDAnv.Dispose()
        End Try
        ' The row count label and the print button follow the view bound to the grid.
        lblReg.Text = davCdx.Count.ToString
        If davCdx.Count > 0 Then
            ImprimirToolStripButton.Enabled = True
            ImprimirToolStripButton.Enabled = True
        Else
            ImprimirToolStripButton.Enabled = False
            ImprimirToolStripButton.Enabled = False
        End If

    End Sub

    Private Sub Calcular_RangoFechas()
        Try
            '/* inicializa la conexion
            cnnBDAnvFec.ConnectionString = modstrcnnBDANV
            '/* abre la conexion
            cnnBDAnvFec.Open()

            '/* Obtiene la fecha inicial    
            strAnv = "SELECT MIN(AnvVtaTot_Fecha) FROM AnvVtaTot"
            cmdAnv = New SqlCommand(strAnv, cnnBDAnvFec)
            Try
                ' A failed or null MIN falls back to today; the MAX below does the same, so an
                ' empty table gives a one-day range.
                datFecha1 = CDate(cmdAnv.ExecuteScalar())
            Catch exc As Exception
                datFecha1 = Today
            End Try

            '/* Obtiene la fecha final
            strAnv = "SELECT MAX(AnvVtaTot_Fecha) FROM AnvVtaTot"
            cmdAnv = New SqlCommand(strAnv, cnnBDAnvFec)
            Try
                datFecha2 = CDate(cmdAnv.ExecuteScalar())
            Catch exc As Exception
                datFecha2 = Today
            End Try
            ''* asigna la fechas para imprimir en reportes
            modFec1 = datFecha1.ToShortDateString
            modFec2 = datFecha2.ToShortDateString
            '/* determina rango de fechas disponibles para hacer alguna consulta
            dtpFecVta.MinDate = datFecha1
            dtpFecVta.MaxDate = datFecha2

            '/* recupera los días de ventas almacenados
            strAnv = "SELECT COUNT(AnvVtaTot_Fecha) FROM AnvVtaTot"
            cmdAnv = New SqlCommand(strAnv, cnnBDAnvFec)
            Try
                Dim objTotal As Object
                objTotal = cmdAnv.ExecuteScalar()
                If IsDBNull(objTotal) Then
                    intDias = 0
                Else
                    intDias = CInt(objTotal)
                End If
            Catch exc As Exception
                intDias = 0
            End Try

        Catch exc As Exception
            ' If the connection cannot be opened, the date fields keep their earlier values and
            ' Load still uses them.
            Exit Sub
        Finally
            '/* cierra la conexion
            cnnBDAnvFec.Close()
            cnnBDAnvFec.Dispose()
        End Try
    End Sub

    Private Function PreparaStr(ByVal strValor As String) As String
        ' Blank input gives the bare word NULL, without quotes, so the result can stand as a SQL
        ' literal either way.
        If strValor.Trim = "" Then
            Return "NULL"
        End If
        '/* reemplaza los apostrofes sencillos para que no marque error el preparado
        strValor = Strings.Replace(strValor, "'", "''")
        ' Apostrophes are doubled and the result is trimmed and quoted: "a'b " becomes 'a''b', and
        ' the number 0 passed in becomes '0'.
        Return "'" & strValor.Trim & "'"
    End Function


    Private Sub Alta_CatPlu()

        Try
            ' VALUES has no column list, so the three values fill AnvCatPlu in its column order;
            ' blank fields become NULL through PreparaStr.
            strAnv = "INSERT INTO AnvCatPlu VALUES (" & PreparaStr(strNumPlu) & "," & PreparaStr(strNomPlu) & "," & PreparaStr(strNcoPlu) & ")"

            '/* lo asigna a un atributo
            dapAnv.InsertCommand = New SqlCommand(strAnv, cnnBDAnv)

            ' The statement runs through Actualiza_CatPlu, which executes strDatos on cnnBDAnv;
            ' that connection has to be open when this is called, since neither method opens it.
            strDatos = strAnv
            '/* actualiza clientes
            Actualiza_CatPlu()
        Catch exc As Exception
            MessageBox.Show(exc.Message)
        Finally
            dapAnv.Dispose()
        End Try
    End Sub

    Private Sub Actualiza_CatPlu()
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDAnv)
            '/* actualiza clientes
            cmdDatos.ExecuteNonQuery()
        Catch exc As Exception
            MessageBox.Show(exc.Message)
        Finally
            '/* limpiar  los objetos que se usaron 
            cmdDatos.Dispose()
        End Try
    End Sub

    Private Function EliminaComillas(ByVal strValor As String) As String
        ' Blank input gives "NULL"; otherwise apostrophes are dropped instead of doubled as in
        ' PreparaStr: "a'b " gives "ab".
        If strValor.Trim = "" Then
            Return "NULL"
        End If
        '/* elimina comillas evita error al insertar cadena con apostrofo sencillo 
        Return Strings.Replace(strValor, "'", "").Trim
    End Function

    Private Sub Parametros_ProgressBar()
        ' Uses intMax set by the caller, with a step of 1, so each PerformStep covers one row of
        ' one month.
        PBar1.Visible = True
        '/* minimo = 0
        PBar1.Minimum = 0
        '/* máximo los registros del grid
        PBar1.Maximum = intMax
        '/* paso llenado en 0
        PBar1.Value = 0
        '/* incrmento 1
        PBar1.Step = 1
    End Sub
    Private Sub txtRep_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRep.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtRep.Text) <> txtRep.MaxLength Then
                ' Left-pads with zeros to three characters: "7" becomes "007". The text change
                ' fires TextChanged, which loads the report once the length equals MaxLength.
                txtRep.Text = StrDup(3 - Len(txtRep.Text.Trim), "0") & txtRep.Text.Trim
            End If
        End If
    End Sub

    Private Sub txtRep_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRep.KeyPress
        ' Enter, Tab and Escape are marked handled so they add no character; digits and control
        ' keys such as Backspace pass, and anything else is dropped.
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = vbTab Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) Then
                Exit Sub
            Else
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub txtRep_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRep.TextChanged
        ' Loads only when the key is complete, so partial typing does not query the database.
        If Len(txtRep.Text) = txtRep.MaxLength Then
            Exhibe_reporte()
        End If

    End Sub


    Private Sub Exhibe_reporte()
        ' Leer_RepPer sets bolExisteRepPer and strNomRep, which are used here and in the print
        ' title.
        Leer_RepPer()
        If bolExisteRepPer Then
            strRep = txtRep.Text.Trim
            ' Rows come ordered by aPos, the order that the group totals in Proceso_Calcular rely
            ' on.
            strCdx = "SELECT * FROM vwRpx WHERE aRpe = " & PreparaStr(txtRep.Text) & " ORDER BY aPos"
            Exhibe_Grid()
            ' Freshly loaded rows hold no calculated values yet, so printing and charting wait for
            ' Calculate.
            ImprimirToolStripButton.Enabled = False
            GraficaToolStripButton.Enabled = False
            CalcularToolStripButton1.Enabled = True
        Else
            Beep()
            ErrorProv.SetError(txtRep, "No existe el reporte")
            ImprimirToolStripButton.Enabled = False
            ImprimirToolStripButton.Enabled = False
            CalcularToolStripButton1.Enabled = False
            txtRep.Focus()
        End If
    End Sub

    Private Sub Leer_RepPer()
        strNomRep = ""
        Try

            bolExisteRepPer = False


            '/* inicializa la conexion
            cnnBDAnvRep.ConnectionString = modstrcnnBDANV
            '/* abre la conexion
            cnnBDAnvRep.Open()

            strRepPer = "SELECT * FROM AnvRpe WHERE AnvRpe_Cve = " & PreparaStr(txtRep.Text)
            '/* recupera los registros de clientes para el grid de captura
            cmdRepPer = New SqlCommand(strRepPer, cnnBDAnvRep)
            dapRepPer.SelectCommand = New SqlCommand(strRepPer, cnnBDAnvRep)
            '/* ejecuta reader
            darRepPer = cmdRepPer.ExecuteReader()
            '/* si existe
            If darRepPer.HasRows Then
                If darRepPer.Read() Then
                    ' The report name is taken from the second column of AnvRpe (index 1).
                    strNomRep = darRepPer.GetString(1).Trim
                    bolExisteRepPer = True
                End If
            End If

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally

            '/* termina proceso
            cmdRepPer.Dispose()
            dapRepPer.Dispose()
            ' The reader is closed only if one was opened; the connection is closed after it.
            If darRepPer IsNot Nothing Then
                darRepPer.Close()
            End If
            '/* cierra la conexion
            cnnBDAnvRep.Close()
            cnnBDAnvRep.Dispose()

        End Try
    End Sub


    Private Sub ConsultarReportesPersonalizadosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarReportesPersonalizadosToolStripMenuItem.Click
        Dim frmCon As New frmAnv_ConsultarRepPer
        frmCon.ShowDialog()
        ' modRepPer is read after the dialog closes; a non-empty value is placed in txtRep, whose
        ' TextChanged then loads that report.
        If modRepPer = "" Then
            txtRep.Focus()
        Else
            txtRep.Text = modRepPer
        End If
    End Sub

    Private Sub cmbOpc_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbOpc.SelectedIndexChanged
        If bLoad = False Then
            ' Reloading replaces the computed columns, so switching between units and amounts
            ' requires a new calculation.
            Exhibe_reporte()
        End If


        Select Case cmbOpc.SelectedIndex
            Case 0
                grdCdx.CaptionText = "REPORTE   PERSONALIZADO   DE   VENTAS   EN   UNIDADES"
            Case 1
                grdCdx.CaptionText = "REPORTE   PERSONALIZADO   DE   VENTAS   EN   IMPORTE"
        End Select
    End Sub

    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.Click
        ' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
        If Renglon_Actual(grdCdx) <> -1 Then
            Try
                ' Keeps the row's code and description for the chart title in
                ' GraficaToolStripButton_Click.
                strPluX = davCdx(grdCdx.CurrentRowIndex)("aPlu")
                strDesPluX = davCdx(grdCdx.CurrentRowIndex)("aDes")
                grdCdx.Select(grdCdx.CurrentRowIndex)
            Catch exc As Exception

            End Try
        End If
    End Sub

    Private Sub cmbMes_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMes.SelectedIndexChanged
        If bLoad = False Then
            ' Changing the month range also reloads the report, so Calculate is offered again for
            ' the new range.
            Exhibe_reporte()
        End If

        Select Case cmbOpc.SelectedIndex
            Case 0
                grdCdx.CaptionText = "REPORTE   PERSONALIZADO   DE   VENTAS   EN   UNIDADES"
            Case 1
                grdCdx.CaptionText = "REPORTE   PERSONALIZADO   DE   VENTAS   EN   IMPORTE"
        End Select

    End Sub

    Private Sub ImprimirToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        ' If Calculate is still enabled, the loaded rows have not been calculated, so the
        ' calculation runs before printing.
        If CalcularToolStripButton1.Enabled Then
            Calcular_Ventas()
        End If

        Try
            modRep = 95
            mTipRep = 4
            modFechas = ""
            strDiaSem = WeekdayName(Weekday(dtpFecVta.Value.Date, FirstDayOfWeek.Sunday), False, FirstDayOfWeek.System).ToString
            ' Report title: key, name, then a units or amount label followed by modAno.
            modFechas = txtRep.Text & " " & strNomRep & "    -    "
            Select Case cmbOpc.SelectedIndex
                Case 0
                    modFechas = modFechas & "VENTAS ANUAL EN UNIDADES " & modAno
                Case 1
                    modFechas = modFechas & "VENTAS NETAS ANUAL EN IMPORTE " & modAno
            End Select
            ' The report form receives the grid's DataView through modDataView, with the
            ' calculated month columns.
            modDataView = davCdx

            Dim frmImp As New frmAnv_ImpReportes
            frmImp.ShowDialog()
            frmImp.Dispose()

            ' strTipo and strActividad describe the action for Registra_seguridad.
            strTipo = "R"
            strActividad = "Reporte personalizado: " & strRep & " " & strNomRep & "      Ventas anual"
            Registra_seguridad()

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        End Try
        Cursor.Current = Cursors.Default
        txtRep.Focus()
    End Sub

    Private Sub GraficaToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GraficaToolStripButton.Click
        ' Charting needs a selected row to take its aCon.
        ' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
        If Renglon_Actual(grdCdx) = -1 Then
            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor

        modRep = 95
        mTipRep = 5

        modTit = strPluX & " " & strDesPluX

        intS = grdCdx.CurrentRowIndex

        ' Clone copies only the schema, and ImportRow then copies each row of the view, so the
        ' chart works on a separate table and filtering it leaves the grid unchanged.
        datCdx = davCdx.Table.Clone()
        For intI = 0 To davCdx.Count - 1
            datCdx.ImportRow(davCdx(intI).Row)
        Next
        davCdx2 = New DataView
        davCdx2 = datCdx.DefaultView
        ' Keeps the rows that share the selected row's aCon: aCon 12 gives the filter (aCon =
        ' '12').
        strFiltro = "(aCon = " & PreparaStr(davCdx(grdCdx.CurrentRowIndex)("aCon").ToString.Trim) & ")"
        davCdx2.RowFilter = strFiltro

        Select Case cmbOpc.SelectedIndex
            Case 0
                ' mMsg passes the units or amount choice to the report form along with its caption
                ' text.
                mMsg = "0"
                mMsgUniImp = "VENTAS ANUAL EN UNIDADES"
            Case 1
                mMsg = "1"
                mMsgUniImp = "VENTAS NETAS ANUAL EN IMPORTE"
        End Select
        modDataView = davCdx2

        Dim frmImp As New frmAnv_ImpReportes
        frmImp.ShowDialog()
        frmImp.Dispose()

        strTipo = "R"
        strActividad = "Reporte personalizado gráfica: " & strRep & " " & strNomRep & "      " & strPluX & "  " & strDesPluX & "      Ventas anual " & modAno
        Registra_seguridad()

        Cursor.Current = Cursors.Default
        txtRep.Focus()
    End Sub

    Private Sub CalcularToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CalcularToolStripButton1.Click
        Cursor.Current = Cursors.WaitCursor

        ' Always recalculates, unlike the print button, which calculates only when Calculate is
        ' still enabled.
        Calcular_Ventas()

        Cursor.Current = Cursors.Default
        txtRep.Focus()
    End Sub
End Class
