Imports System.Data.SqlClient
Imports ComponentAce.Compression.ZipForge
Imports ComponentAce.Compression.Libs.ZLib
Imports System.IO.Compression
Imports System.Collections.Generic

Partial Public Class frmAnv_ManAcuDiaAntPdv
    Inherits System.Windows.Forms.Form

#Region " Código generado por el Diseñador de Windows Forms "

    ''' <summary>
    ''' Declared without New, components is Nothing until a container is assigned to it; once it
    ''' holds one, disposing that container disposes every component added to it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' With WithEvents, Handles clauses attach to whatever object the field holds at the moment.
    ''' Assigning a new object moves those handlers to it and detaches them from the old one.
    ''' </summary>
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' An ImageList stores each added image at its ImageSize, so a picture of another size is
    ''' scaled to fit, and indexes into Images start at 0.
    ''' </summary>
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' A ProgressBar throws ArgumentOutOfRangeException when Value is set below Minimum or above
    ''' Maximum; with the defaults 0 and 100, setting 101 throws instead of showing a full bar.
    ''' </summary>
    Friend WithEvents PBar1 As System.Windows.Forms.ProgressBar
    ''' <summary>
    ''' A DateTimePicker's Value carries a time of day as well as the date, so two pickers showing
    ''' the same day can hold unequal values; Value.Date compares whole days only.
    ''' </summary>
    Friend WithEvents dtpFecha1 As System.Windows.Forms.DateTimePicker
    ''' <summary>
    ''' Setting Value outside the picker's MinDate to MaxDate range throws
    ''' ArgumentOutOfRangeException, so a date copied in from elsewhere has to fall inside that
    ''' range.
    ''' </summary>
    Friend WithEvents dtpFecha2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    ''' <summary>
    ''' PBar2 is a separate ProgressBar with its own Minimum, Maximum and Value; changing one bar's
    ''' range leaves the other unchanged.
    ''' </summary>
    Friend WithEvents PBar2 As System.Windows.Forms.ProgressBar
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    ''' <summary>
    ''' Label text changed while the UI thread is busy in a long loop is not painted until the
    ''' thread returns to its message loop or Refresh is called on the label.
    ''' </summary>
    Friend WithEvents lblAcuDia As System.Windows.Forms.Label
    Friend WithEvents lblFecMsg As System.Windows.Forms.Label
    Friend WithEvents lblAvance As System.Windows.Forms.Label
    Friend WithEvents lblNumLoc As System.Windows.Forms.Label
    Friend WithEvents lblNomLoc As System.Windows.Forms.Label
    Friend WithEvents lblTitLoc As System.Windows.Forms.Label
    Friend WithEvents lblFec1 As System.Windows.Forms.Label
    Friend WithEvents lblFec2 As System.Windows.Forms.Label
    ''' <summary>
    ''' DataGrid is the older Windows Forms grid; it shows whatever DataSource it is given, such as
    ''' a DataTable, a DataView or a DataSet with a DataMember, and reflects later row changes in
    ''' that source.
    ''' </summary>
    Friend WithEvents grdCdx As System.Windows.Forms.DataGrid
    ''' <summary>
    ''' A ToolStrip keeps its items in its Items collection in display order; a separator only draws
    ''' a divider.
    ''' </summary>
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' A ToolStripButton raises its Click event on each press, and setting Enabled to False stops
    ''' it from raising Click.
    ''' </summary>
    Friend WithEvents AcumularToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents InstalarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' A PictureBox shows the Image assigned to it; with the default SizeMode of Normal the image
    ''' is drawn at full size from the top-left corner and clipped at the box's edges.
    ''' </summary>
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents lblDias As System.Windows.Forms.Label
#End Region

    ''' <summary>
    ''' claseExhibeLogo has no code here; this field is Nothing until an instance is assigned, so
    ''' any call through it before then throws NullReferenceException.
    ''' </summary>
    Private claExhibeLogo As claseExhibeLogo

    ''' <summary>
    ''' A SqlConnection without Multiple Active Result Sets allows only one open SqlDataReader at a
    ''' time. A reader left open on one of these connections blocks every other command on that same
    ''' connection until the reader is closed.
    ''' </summary>
    Private cnnBDAnv As SqlConnection
    ''' <summary>
    ''' Each connection field is Nothing until created, and calling Open on a SqlConnection that is
    ''' already open throws InvalidOperationException, so each one has to be closed before it is
    ''' opened again.
    ''' </summary>
    Private cnnBDOpe As SqlConnection
    Private cnnBDCdx2 As SqlConnection
    Private cnnBDCdx3 As SqlConnection
    Private cnnBDCta As SqlConnection
    Private cnnBDPag As SqlConnection
    ''' <summary>
    ''' SqlConnection implements IDisposable; Close returns the underlying connection to the pool
    ''' when pooling is on, and Dispose also closes it.
    ''' </summary>
    Private cnnBD As SqlConnection
    Private cnnBDAnv9 As SqlConnection
    Private cnnBDAnvMro As SqlConnection
    Private cnnBDAnvSal As SqlConnection
    Private cnnBDAnvSum As SqlConnection
    Private cnnBDAnvSum2 As SqlConnection

    ''' <summary>
    ''' Two connections opened with the same connection string are still separate objects, so each
    ''' can keep its own reader open at the same time.
    ''' </summary>
    Private cnnBDAnvPv As SqlConnection
    Private cnnBDAnvPv2 As SqlConnection
    Private cnnBDAnvPlu As SqlConnection
    Private cnnBDAnvFec As SqlConnection
    Private cnnBDMro As SqlConnection
    Private cnnBDRps As SqlConnection

    Private cnnBDAnvVod As SqlConnection
    Private cnnBDCat As SqlConnection
    Private cnnBDAnvPos As SqlConnection
    Private cnnBDSum As SqlConnection
    Private cnnBDCla As SqlConnection
    Private cnnBDPdv As SqlConnection
    Private cnnBDMca As SqlConnection
    Private cnnBDMot As SqlConnection
    Private cnnBDTipVta As SqlConnection
    Private cnnBDCdx As SqlConnection
    Private cnnBDPos As SqlConnection
    Private cnnBDLoc As SqlConnection
    Private cnnBDEmp As SqlConnection

    ''' <summary>
    ''' SqlDataAdapter.Fill opens its command's connection if it is closed and closes it again
    ''' afterwards, but leaves an already open connection open.
    ''' </summary>
    Private dapPdv As SqlDataAdapter
    Private strPdv As String
    ''' <summary>
    ''' A DataSet holds its tables in memory, apart from the server; changes to its rows reach the
    ''' database only through an adapter's Update.
    ''' </summary>
    Private dasTipVta As DataSet
    ''' <summary>
    ''' A SqlCommand's CommandTimeout defaults to 30 seconds; a query that runs longer throws
    ''' SqlException.
    ''' </summary>
    Private cmdTipVta As SqlCommand
    Private strTipVta As String
    ''' <summary>
    ''' A DataView shows its DataTable's rows live. Rows added, changed or deleted in the table
    ''' appear through the view, filtered and sorted by the view's own settings.
    ''' </summary>
    Private davTipVta As DataView
    ''' <summary>
    ''' Rows(0) on a DataTable with no rows throws IndexOutOfRangeException, so an empty result has
    ''' to be caught by checking Rows.Count first.
    ''' </summary>
    Private datTipVta As DataTable
    ''' <summary>
    ''' A SqlDataReader reads forward only and keeps its connection busy until Close is called. A
    ''' row cannot be read again once the reader has moved past it.
    ''' </summary>
    Private DarTipVta As SqlDataReader
    ''' <summary>
    ''' Each DataView keeps its own RowFilter and Sort; setting a filter on one view leaves other
    ''' views over the same table unchanged.
    ''' </summary>
    Private davCatTip As DataView
    Private davCatLoc As DataView
    Private davCatCla As DataView

    ''' <summary>
    ''' Fill adds rows to an existing DataTable rather than replacing them, so filling the same
    ''' DataSet twice without clearing it doubles the rows unless the table has a primary key to
    ''' merge on.
    ''' </summary>
    Private dapIns As SqlDataAdapter
    ''' <summary>
    ''' ExecuteNonQuery returns the number of rows affected for INSERT, UPDATE and DELETE, and -1
    ''' for most other statements.
    ''' </summary>
    Private cmdIns As SqlCommand
    ''' <summary>
    ''' Read returns False once no rows remain, and a column read by name gives DBNull.Value for a
    ''' SQL NULL, not Nothing.
    ''' </summary>
    Private darIns As SqlDataReader
    Private dasIns As DataSet
    Private strIns As String

    Private dapEmp As SqlDataAdapter
    Private dasEmp As DataSet
    Private cmdEmp As SqlCommand
    Private strEmp As String
    Private davEmp As DataView
    Private datEmp As DataTable
    Private DarEmp As SqlDataReader

    Private dapCdx As SqlDataAdapter
    Private dasCdx As DataSet
    Private cmdCdx As SqlCommand
    Private strCdx As String
    ''' <summary>
    ''' DataView.Count gives only the rows that pass the current RowFilter, so it can be smaller
    ''' than the table's Rows.Count; with a filter matching nothing it is 0.
    ''' </summary>
    Private davCdx As DataView
    Private datCdx As DataTable
    Private DarCdx As SqlDataReader

    Private dapCdx2 As SqlDataAdapter
    Private dasCdx2 As DataSet
    Private cmdCdx2 As SqlCommand
    Private strCdx2 As String
    Private davCdx2 As DataView
    Private datCdx2 As DataTable
    Private DarCdx2 As SqlDataReader

    Private dapCdx3 As SqlDataAdapter
    Private dasCdx3 As DataSet
    Private cmdCdx3 As SqlCommand
    Private strCdx3 As String
    Private davCdx3 As DataView
    Private datCdx3 As DataTable
    Private DarCdx3 As SqlDataReader

    Private dapMca As SqlDataAdapter
    Private cmdMca As SqlCommand
    Private darMca As SqlDataReader
    Private dasMca As DataSet
    Private strMca As String
    Private davMca As DataView
    ''' <summary>
    ''' DataTable.Select with a filter returns an array of the matching rows, and that array is
    ''' empty, not Nothing, when no row matches.
    ''' </summary>
    Private datMca As DataTable

    Private dapMot As SqlDataAdapter
    Private cmdMot As SqlCommand
    Private darMot As SqlDataReader
    Private dasMot As DataSet
    Private strMot As String
    Private davMot As DataView
    Private datMot As DataTable

    Private dapPos As SqlDataAdapter
    Private cmdPos As SqlCommand
    Private darPos As SqlDataReader
    Private dasPos As DataSet
    Private strPos As String
    ''' <summary>
    ''' DataView.Find searches on the columns named in Sort and returns -1 when no row matches;
    ''' calling it while Sort is empty throws.
    ''' </summary>
    Private davPos As DataView
    Private datPos As DataTable

    Private dapLoc As SqlDataAdapter
    Private cmdLoc As SqlCommand
    Private darLoc As SqlDataReader
    Private dasLoc As DataSet
    ''' <summary>
    ''' strLocX is a separate field from strLoc declared further down; the two names hold different
    ''' strings.
    ''' </summary>
    Private strLocX As String
    Private davLoc As DataView
    Private datLoc As DataTable

    ''' <summary>
    ''' ExecuteScalar returns the first column of the first row, Nothing when there are no rows and
    ''' DBNull.Value when that cell is NULL.
    ''' </summary>
    Private cmdCat As SqlCommand
    Private darCat As SqlDataReader
    Private dasCat As DataSet
    Private strCatV As String
    Private davCat As DataView
    Private datCat As DataTable

    Private dapCatPlu As SqlDataAdapter
    Private cmdCatPlu As SqlCommand
    Private darCatPlu As SqlDataReader
    Private dasCatPlu As DataSet
    Private davCatPlu As DataView
    Private datCatPlu As DataTable
    Private strCatPlu As String

    Private dapCta As SqlDataAdapter
    Private cmdCta As SqlCommand
    Private darCta As SqlDataReader
    Private dasCta As DataSet
    ''' <summary>
    ''' strCtaX is a separate field from strCta declared further down.
    ''' </summary>
    Private strCtaX As String
    Private davCta As DataView
    Private datCta As DataTable

    Private dapPag As SqlDataAdapter
    Private cmdPag As SqlCommand
    Private darPag As SqlDataReader
    Private dasPag As DataSet
    Private strPag As String
    Private davPag As DataView
    Private datPag As DataTable

    Private dapMro2 As SqlDataAdapter
    Private dasMro2 As DataSet
    Private cmdMro2 As SqlCommand
    Private strMro2 As String
    Private davMro2 As DataView
    Private datMro2 As DataTable
    Private DarMro2 As SqlDataReader

    Private cmdRps As SqlCommand
    Private dasRps As DataSet
    Private dapRps As SqlDataAdapter
    Private davRps As DataView
    Private DarRps As SqlDataReader
    Private strRps As String

    Private dapVenta As SqlDataAdapter
    Private dasVenta As DataSet
    Private cmdVenta As SqlCommand
    Private strVenta As String
    Private davVenta As DataView
    Private datVenta As DataTable

    Private dapAnv As SqlDataAdapter
    Private dasAnv As DataSet
    Private cmdAnv As SqlCommand
    Private strAnv As String

    Private cmdDatos As SqlCommand
    Private darDatos As SqlDataReader
    Private dapDatos As SqlDataAdapter
    Private strDatos As String

    Private cmdSum As SqlCommand
    Private dapSum As SqlDataAdapter
    Private strSum As String
    Private dasSum As DataSet
    Private davSum As DataView
    Private datSum As DataTable

    Private cmdVersion As SqlCommand
    Private dapVersion As SqlDataAdapter
    Private strVersion As String

    Private dapPlu As SqlDataAdapter
    Private dapMro As SqlDataAdapter
    Private dasMro As DataSet
    Private davMro As DataView
    Private darMro As SqlDataReader
    ''' <summary>
    ''' A DataColumn belongs to at most one DataTable; adding the same instance to a second table
    ''' throws ArgumentException.
    ''' </summary>
    Private dcMro As DataColumn

    ''' <summary>
    ''' Process implements IDisposable, and each instance holds an operating-system handle until it
    ''' is disposed.
    ''' </summary>
    Private proLoc As Process
    ''' <summary>
    ''' Process.Start returns a new Process, and WaitForExit blocks the calling thread until that
    ''' process ends, which freezes the form when called on the UI thread.
    ''' </summary>
    Private proLinea As Process

#Region " Dim ZipForge "
    ''' <summary>
    ''' Declared without New, ZipForge1 is Nothing until an instance is assigned to it.
    ''' </summary>
    Private ZipForge1 As ZipForge

    Private strZip As String
#End Region

    '***********Variables************
    Private bolExisteRegistro As Boolean
    ''' <summary>
    ''' Boolean fields start as False, so a flag that must be clear for each run has to be set back
    ''' to False before that run.
    ''' </summary>
    Private bolError As Boolean
    Private bolCanc As Boolean
    Private bolm As Boolean

    ''' <summary>
    ''' These counters are class-level fields, so they keep their values between calls and between
    ''' runs on the same form instance. A field that has to start at zero for each run must be set
    ''' back explicitly.
    ''' </summary>
    Private intI As Integer
    Private intJ As Integer
    Private intK As Integer
    Private intL As Integer
    Private intLinea As Integer
    Private intReg As Integer

    Private intPlu As Integer
    Private intTip As Integer
    Private intSalon As Integer
    Private intD As Integer
    Private intLoc As Integer
    Private intHor As Integer
    Private intClientes As Integer
    Private intCli As Integer
    Private intCuentas As Integer
    Private intNotas As Integer
    ''' <summary>
    ''' Though named like the Decimal fields, decVtaPlu is an Integer; converting a fraction into it
    ''' rounds to the nearest whole number with halves going to even, so 2.5 becomes 2 and 3.5
    ''' becomes 4.
    ''' </summary>
    Private decVtaPlu As Integer

    Private intCancReg As Integer
    Private intAjusReg As Integer
    Private intPluDif As Integer
    Private intSup As Integer

    ''' <summary>
    ''' An array declared without bounds is Nothing until ReDim runs, and indexing it or calling
    ''' UBound before then throws. For example, ReDim intPluLoc(4) gives five elements, 0 through 4,
    ''' all zero. ReDim Preserve keeps the values already stored, while a plain ReDim clears them.
    ''' </summary>
    Private intPluLoc() As Integer
    Private intCanReg() As Integer
    Private intAjuReg() As Integer
    Private intCue() As Integer
    Private intNot() As Integer
    Private intPer() As Integer
    Private intPagNum() As Integer
    ''' <summary>
    ''' intDiasAcum is a single Integer, not an array like the fields around it.
    ''' </summary>
    Private intDiasAcum As Integer
    Private intMax As Integer
    Private intPerTot As Integer
    Private intCueTot As Integer
    Private intNotTot As Integer
    Private intAjuRegTot As Integer
    Private intCanRegTot As Integer
    Private intPluDifTot As Integer
    ''' <summary>
    ''' In VB.NET one As clause types every name in the list, so all four are Integer, not just the
    ''' last.
    ''' </summary>
    Private intEfecNum, intTarjNum, intPropNum, intOtroNum As Integer
    Private intEfeNum() As Integer
    Private intTarNum() As Integer
    Private intProNum() As Integer
    Private intOtrNum() As Integer
    Private intPluDifTip() As Integer
    Private intPluTotTip() As Integer
    Private intDifTipo As Integer
    Private intMenTipo As Integer
    Private intPluTip() As Integer
    Private intMenTip() As Integer
    ''' <summary>
    ''' For a two-dimensional array, ReDim Preserve can change only the last bound. Changing the
    ''' first bound needs a plain ReDim, which sets every element back to zero.
    ''' </summary>
    Private intPluDifLocTip(,) As Integer
    ''' <summary>
    ''' For these arrays UBound takes a dimension number: after ReDim intPluTotLocTip(3, 5),
    ''' UBound(intPluTotLocTip, 1) is 3, UBound(intPluTotLocTip, 2) is 5, and the array has 4 × 6 =
    ''' 24 elements.
    ''' </summary>
    Private intPluTotLocTip(,) As Integer
    Private intPluLocTip(,) As Integer

    Private intRegPluCanc As Integer
    Private intRegPluCancA As Integer
    ''' <summary>
    ''' Integer arithmetic that goes past 2,147,483,647 throws OverflowException while overflow
    ''' checks are on, which is the VB.NET default.
    ''' </summary>
    Private intRegPluCancg As Integer

    ''' <summary>
    ''' Dim at class level declares a private field, the same as Private.
    ''' </summary>
    Dim strLoc As String
    Private strPlu As String
    Private strPluLoc As String
    Dim strNumPlu As String
    Dim strNomPlu As String
    Dim strNcoPlu As String
    Private strPluX As String
    Private strPluFecha As String
    Private strPluFechaLoc As String
    Private strLinea As String
    Private strLineaAsc As String
    Private strLineamenTip As String
    Private strLineaPlus As String
    Private strLineaRo As String
    Private strLineaNs As String
    Private strLineaCp As String
    Private strFolio As String
    Private strFolioDe As String
    Private strFolioA As String
    Private strFolioSt As String
    ''' <summary>
    ''' After ReDim strSupT(n), every element is Nothing rather than an empty string.
    ''' </summary>
    Private strSupT() As String

    ''' <summary>
    ''' String fields start as Nothing. Concatenation with &amp; treats Nothing as an empty string,
    ''' but calling a member such as Length or Trim on it throws NullReferenceException.
    ''' </summary>
    Private strFecha As String
    Private strFechag As String
    Private strLocFecha As String
    Private strLocPluFecha As String
    Private strTip As String

    Private strClaveLocPlu As String
    Private strTipFecha As String
    Private strLocTipFecha As String

    Private strCue As String
    Private strSup As String
    Private strCat As String
    Private strSub As String

    Private strNombLar As String

    ''' <summary>
    ''' Decimal keeps base-ten fractions exactly, so 0.1D + 0.2D equals 0.3D. Decimal fields start
    ''' at 0.
    ''' </summary>
    Private decPropImp As Decimal
    Private decCancImp As Decimal
    Private decCancPlu As Decimal
    Private decCanPlu As Decimal
    Private decImpPlu As Decimal
    Private decVtaImp As Decimal
    Private decIvaImp As Decimal
    Private decTotalIva As Decimal
    Private decPagos As Decimal

    ''' <summary>
    ''' ReDim on a Decimal array fills every element with 0D, so a running total kept in one of
    ''' these starts from zero after each plain ReDim.
    ''' </summary>
    Private decImp() As Decimal
    Private decUni() As Decimal
    Private decCanImp() As Decimal
    Private decCanUni() As Decimal
    Private decIva() As Decimal
    Private decPagImp() As Decimal
    Private decAbi() As Decimal
    Private decAjuImp() As Decimal
    Private decProImp() As Decimal
    Private decCamImp() As Decimal
    Private decTotImp() As Decimal
    Private decEfeImp() As Decimal
    Private decTarjImp() As Decimal
    Private decOtrImp() As Decimal
    Private decEfec As Decimal
    Private decTarj As Decimal
    Private decTarjTot As Decimal
    Private decOtro As Decimal
    Private decCamb As Decimal

    Dim decVtaTip() As Decimal
    Dim decDscTip() As Decimal
    Dim decDscLoc() As Decimal
    Dim decIvaTip() As Decimal
    Dim decPluTip() As Decimal
    ''' <summary>
    ''' decUniTip is a single Decimal, not an array, unlike the names around it.
    ''' </summary>
    Dim decUniTip As Decimal
    Dim decImpTem As Decimal

    Dim decVtaCla() As Decimal
    Dim decIvaCla() As Decimal
    Dim decPluCla() As Decimal

    ''' <summary>
    ''' These two-dimensional arrays take two subscripts, as in decVtaLocTip(i, j), and an index
    ''' past either dimension's upper bound throws IndexOutOfRangeException.
    ''' </summary>
    Dim decVtaLocTip(,) As Decimal
    Dim decDscLocTip(,) As Decimal
    Dim decIvaLocTip(,) As Decimal
    Dim decPluLocTip(,) As Decimal

    Dim decSubCalcLocTip(,) As Decimal
    Dim decIvaCalcLocTip(,) As Decimal
    Dim decIepsCalcLocTip(,) As Decimal
    Dim decDscCalcLocTip(,) As Decimal

    ''' <summary>
    ''' Every name in these lists is Decimal, not only the last one.
    ''' </summary>
    Dim decImpTotA, decImpPlug, decIvaPlug, decCanPlug, decImpPluCancg, decCanPluCancg As Decimal
    Dim decImpPluA, decIvaPluA, decCanPluA, decImpPluCanc, decCanPluCanc, decImpPluCancA, decCanPluCancA As Decimal

    Dim decVecVta() As Decimal
    Dim decVSub() As Decimal
    Dim decVIva() As Decimal
    Dim decVTot() As Decimal
    Dim decVTar() As Decimal
    Dim decVCai() As Decimal
    Dim decVCar() As Decimal
    Dim decVecEfe() As Decimal
    Dim decValor As Decimal
    Dim decVDia() As Decimal
    Dim decVCta() As Decimal
    Dim decVNot() As Decimal
    Dim decVCli() As Decimal
    Dim decVPlu() As Decimal
    Dim decVAli() As Decimal
    Dim decVBeb() As Decimal
    Dim decVOtr() As Decimal
    Dim decVPro() As Decimal
    Dim decVTan() As Decimal

    ''' <summary>
    ''' All seven names here are Decimal, as are decTot0 and decTot1.
    ''' </summary>
    Dim decIvaTot, decImpTot, decUniTot, decAjuImpTot, decProImpTot, decCanImpTot, decCanUniTot As Decimal
    Dim decTot0, decTot1 As Decimal

    Dim decAbie As Decimal

    Dim decImpTipo As Decimal
    Dim decIvaTipo As Decimal
    Dim decPluTipo As Decimal
    Private decVenta As Decimal
    Dim decImporte As Decimal

    Private strMroFecha As String
    Private strMro As String
    Private strNumMro As String
    Private strNomLar As String
    Private strNomCor As String
    Private strClasif As String
    Private decImpMroA As Decimal
    Private decIvaMroA As Decimal
    Private decCanMroA As Decimal
    Private decImpMroCancA As Decimal
    Private decCanMroCancA As Decimal
    Private decProMroA As Decimal
    Private decProNumMroA As Decimal
    Private decImpMroCanc As Decimal
    Private decCanMroCanc As Decimal
    Private intRegMroCancA As Integer

    Private intCtaMroA As Integer
    Private intNotMroA As Integer
    Private intPerMroA As Integer

    Private decImpMrog As Decimal
    Private decIvaMrog As Decimal
    Private decIepsMrog As Decimal
    Private decCanMrog As Decimal

    Private decImpMroCancg As Decimal
    Private decCanMroCancg As Decimal
    Private decIvaTotal As Decimal
    Private decTarNumMrog As Decimal
    Private decTarNumMroA As Decimal
    Private decTarImpMrog As Decimal
    Private decTarImpMroA As Decimal
    Private decTarImpMro As Decimal

    Private decProMrog As Decimal
    Private decProNumMrog As Decimal
    Private decImpMro As Decimal
    Private decCanMro As Decimal
    Private decPluTot As Decimal
    Private decProMro As Decimal
    Private decCta As Decimal

    Private decIvaX As Decimal
    Private intRegMroCancg As Integer
    Private intCtaMrog As Integer
    Private intNotMrog As Integer
    Private intPerMrog As Integer

    Private bolBanReg0 As Boolean

    ''' <summary>
    ''' Each name in this statement and in the three after it is Decimal, and the Private keyword at
    ''' the start applies to every name in each list.
    ''' </summary>
    Private decCanMroPluFecA, decImpMroPluFecA, decCanMroPluFec, decImpMroPluFec, decCanMroPluFecg, decImpMroPluFecg As Decimal
    Private decIvaMroPluFecA, decIvaMroPluFec, decIvaMroPluFecg As Decimal
    Private decCanHorPluFecA, decImpHorPluFecA, decCanHorPluFec, decImpHorPluFec, decCanHorPluFecg, decImpHorPluFecg As Decimal
    Private decIvaHorPluFecA, decIvaHorPluFec, decIvaHorPluFecg, decIepsHorPluFecg As Decimal

    Private strClaveMroPlu As String

    Private intPluDifMro As Integer

    Private intMes As Integer
    ''' <summary>
    ''' Because strHoraFec is a String, two values compare character by character, so "9:00" sorts
    ''' after "10:00"; only fixed-width, zero-padded text sorts in time order.
    ''' </summary>
    Private strHoraFec As String ' fecha y hora de un registro
    Private strHorFecLoc As String ' local con fecha y hora

    Private strHora As String
    Private strHor As String
    Private decImpHor As Decimal
    Private decIvaHor As Decimal

    Private decUniHor As Decimal
    Private decTotSub As Decimal
    Private decTotIva As Decimal
    Private decTotDsc As Decimal

    Private intCtaHor As Integer
    Private intNotHor As Integer
    Private intPerHor As Integer
    Private intRep As Integer
    Private decImpHorA As Decimal
    Private decIvaHorA As Decimal
    Private decUniHorA As Decimal

    Private decImpHorg As Decimal
    Private decIvaHorg As Decimal
    Private decIepsHorg As Decimal
    Private decUniHorg As Decimal

    Private decCobRp As Decimal

    Private decIvaPlu As Decimal
    Private decCtaAbi As Decimal
    Private decCtaAbiTot As Decimal

    Private intCtaHorA As Integer
    Private intNotHorA As Integer
    Private intPerHorA As Integer
    Private intCtaHorg As Integer
    Private intNotHorg As Integer
    Private intPerHorg As Integer
    Private intPtr As Integer
    Private intPtrA As Integer
    Private strRepDiaMes As String
    Private strRep As String
    Private strDia As String
    Private strMes As String
    Private strNol As String
    Private strNoc As String
    Private strMroAbr As String
    Private strCve As String
    Private strFil As String
    Private strDes1 As String
    Private strDes2 As String
    Private strRegistro As String
    Private strNum As String
    Private strRcd As String

    Private strNomCorR As String
    Private strClasifR As String

    ''' <summary>
    ''' Every name in this list is Date. Each one starts at Date.MinValue, not the current date,
    ''' until it is assigned.
    ''' </summary>
    Private datFecha, datFecha1, datFecha2, datFechaS, datFechaX As Date
    ''' <summary>
    ''' Although named with int, intFecha is a Long, a 64-bit integer whose largest value is
    ''' 9,223,372,036,854,775,807, so any eight-digit number fits with room to spare.
    ''' </summary>
    Private intFecha As Long
    Private intMaxFecha As Long

    Private strB10 As String
    Private strB40 As String
    Private decB10 As Decimal
    Private decP1 As Decimal
    Private decP2 As Decimal
    Private decP3 As Decimal
    Private decP4 As Decimal
    Private strPosb As String
    Private strPPosb As String
    Private strPosbxxx As String
    Private strPluToCsv As String
    Private strOrder1 As String

    Private strBKaaaammdd As String
    Private strAaaammdd As String
    Private strPathTrf As String
    Private strPathBak As String
    Private strPathCnr As String

    Private strNomSup() As String
    Private strNomCat() As String
    Private strNomSub() As String
    Private strNcoSup() As String
    Private strNcoCat() As String
    Private strNcoSub() As String

    Private strNomSupg As String
    Private strNomCatg As String
    Private strNomSubg As String
    Private strNcoSupg As String
    Private strNcoCatg As String
    Private strNcoSubg As String

    Private strClave As String
    Private ExisteCarpeta As Boolean
    Private bolVtaCero As Boolean

    ''' <summary>
    ''' All seven names here are String and start as Nothing.
    ''' </summary>
    Private strFuente, strPathFuente, strPathDestino, strDestino, strI, strJ, strArch As String
    Private strRepLoc, strHorLoc, strOrd As String
    Private StrSel As String
    Private intDias As Integer
    Private intZro As Integer
    Private intVtaZro As Integer
    Private intMro As Integer

    ''' <summary>
    ''' Both dr1 and dr2 are DataRow.
    ''' </summary>
    Private dr1, dr2 As DataRow
    ''' <summary>
    ''' Every name in this list is String.
    ''' </summary>
    Private strFue, strDes, str1, str2, strPath, strPathPos As String

    Private intBan As Integer
    Private strUni As String

    ''' <summary>
    ''' Every name here is String; the next statement's seven names are all Decimal, and the one
    ''' after it declares five Integer fields.
    ''' </summary>
    Private strPtrRp, strCtaRp, strFolioRp, strFechagRp, strHoraRp, strLocRp, strNumPluRp, strCveProVta As String
    Private strMroRp As String
    Private decVtaRp, decSubRp, decIvaRp, decImpX, decSum, decCor, decPorIva As Decimal
    Private intPerRp, intNumSa, intNotRp, intCta, intTabIva As Integer
    ''' <summary>
    ''' Double holds most decimal fractions only approximately; 0.1 + 0.2 as Double gives
    ''' 0.30000000000000004. A value moved from these into the Decimal fields carries that error
    ''' unless it is rounded first.
    ''' </summary>
    Private dblB10, dblP1, dblP2, dblP3, dblP4 As Double
    Private datFecRp As Date
    Private strSalon As String


    Private strCta1 As String
    Private strCta2 As String
    ''' <summary>
    ''' intCtas is a String despite its name; with Option Strict Off, using it in arithmetic
    ''' converts it at run time, and text that is not a number throws InvalidCastException.
    ''' </summary>
    Private intCtas As String
    ''' <summary>
    ''' intPersonas is likewise a String, with the same run-time conversion in arithmetic.
    ''' </summary>
    Private intPersonas As String
    Private strTabIva As String

    Private decVtaSal As Decimal
    Private decIvaSal As Decimal
    Private decVtaNet As Decimal
    Private intPerSal As Integer
    Private intCtaSal As Integer
    ''' <summary>
    ''' strCveSal is an Integer, so text converted into it becomes a number: "007" becomes 7 and the
    ''' leading zeros are lost, while non-numeric text throws InvalidCastException.
    ''' </summary>
    Private strCveSal As Integer
    Private decSubVta As Decimal
    Private decSubIva As Decimal
    Private intSubPer As Integer
    Private intSubCta As Integer
    ''' <summary>
    ''' Both intDia and intPluK are Integer.
    ''' </summary>
    Private intDia, intPluK As Integer

    'Validar Ventas a Cero
    Dim decVtaTem, decDscTem, decPorDsc, decTem As Decimal
    ''' <summary>
    ''' All ten names here are String.
    ''' </summary>
    Dim strCta, strMea, strMeo, strPtr, strCuarto, strTPos, strNot, strQty, strVod, strLocal As String
    Dim strGer, strNocPlu As String
    Dim strSpl As String
    Dim strMotCan As String
    ''' <summary>
    ''' decCan and decImpV are both Decimal, and so are decDes and decPro.
    ''' </summary>
    Dim decCan, decImpV As Decimal
    Dim decDes, decPro As Decimal

    Dim bolExistePos As Boolean
    Dim bolErrTransf As Boolean
    Private bolExisteArch As Boolean
    Private bolExisteMot As Boolean
    Private bolExisteEmp As Boolean
    Private bolExisteLoc As Boolean

    Private strFechaBk As String
    Private strSelCarp As String
    Private strConecBd As String
    Private strDesconecBD As String
    Private strCnnBd As String
    Private strCnnBDm As String
    Private strVec As String
    Private strMod As String
    Private strFiltro As String

    Private strMsgLog As String
    Private strVecPlu As String

    Private strNomEmp As String

    Private strAut As String

    ''' <summary>
    ''' Without New, every list named here is Nothing until it is created. Calling Add or Contains
    ''' before that throws NullReferenceException.
    ''' </summary>
    Private ListaPlus, ListaPlus1, ListaPlus2, ListaPlus3, ListaPlus4, ListaPlus5 As List(Of String)
    ''' <summary>
    ''' These four lists are also Nothing until created with New. Contains on a List(Of String)
    ''' checks items one by one with ordinal, case-sensitive equality, so "abc" and "ABC" are
    ''' different entries.
    ''' </summary>
    Private ListaPlus6, ListaPlus7, ListaPlus8, ListaPlus9 As List(Of String)

    Private intSleep As Integer

    ''' <summary>
    ''' All five names here are Decimal.
    ''' </summary>
    Private decSubT, decIvaT, decTotT, decDscT, decCanT As Decimal
    Private intTipT As Integer
    Private intSel As Integer
    Private intNum As Integer
    Private intCon As Integer
    Private intHom As Integer
    Private strVecSup As String
    Private strClaT As String
    Private strLocT As String
    Private strNomTipT As String
    Private strNomClaT As String
    Private strVecT As String
    Private strNomLT As String
    Private strNomCT As String
    Private strNomLocT As String

    Private strCvePos As String
    Private strCveEmp As String
    Private strNomPos As String
    Private strVerPdv As String

    Private decVtaTot As Decimal
    ''' <summary>
    ''' All nine names are Decimal and start at 0.
    ''' </summary>
    Private dec91, dec92, dec93, dec94, dec95, dec96, dec97, dec98, dec99 As Decimal
    Private decEnt, decSal, decCob, decPer As Decimal
    Private decSubCalc, decIvaCalc, decSub, decDscCalc As Decimal
    Private decHom, decMuj As Decimal
    Private strPluHom, strPluMuj As String

    ''' <summary>
    ''' All six names here are Decimal.
    ''' </summary>
    Private decTotVta, decTot, decTotCan, decCtoUni, decCtoPrm, decCam As Decimal

    Private decIepsCalc, decIepsPlug As Decimal
    Private decIepsMroPluFecg As Decimal
    Private decTotIeps As Decimal

    Private strAbr As String
    Private strCveLoc, strNomLoc As String
    Private strNumSku As String
    Private strClaveIns As String
    ''' <summary>
    ''' Each of these four is a Decimal array and stays Nothing until ReDim gives it bounds.
    ''' </summary>
    Private decSubCalcTip(), decIvaCalcTip(), decIepsCalcTip(), decDscCalcTip() As Decimal
    Private mPtr As Integer
    ''' <summary>
    ''' mdecSub, mdecIvaT and mdecTot are all Decimal.
    ''' </summary>
    Private mdecSub, mdecIvaT, mdecTot As Decimal

End Class
