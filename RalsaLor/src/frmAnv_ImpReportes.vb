#Region " Imports"
Imports System.Data
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Windows.Forms
#End Region
Partial Public Class frmAnv_ImpReportes
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents CrystalReportViewer1 As CrystalDecisions.Windows.Forms.CrystalReportViewer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.CrystalReportViewer1 = New CrystalDecisions.Windows.Forms.CrystalReportViewer
        Me.SuspendLayout()
        '
        'CrystalReportViewer1
        '
        Me.CrystalReportViewer1.ActiveViewIndex = -1
        Me.CrystalReportViewer1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CrystalReportViewer1.DisplayGroupTree = False
        Me.CrystalReportViewer1.Location = New System.Drawing.Point(0, 0)
        Me.CrystalReportViewer1.Name = "CrystalReportViewer1"
        Me.CrystalReportViewer1.SelectionFormula = ""
        Me.CrystalReportViewer1.ShowCloseButton = False
        Me.CrystalReportViewer1.ShowGroupTreeButton = False
        Me.CrystalReportViewer1.ShowRefreshButton = False
        Me.CrystalReportViewer1.Size = New System.Drawing.Size(1003, 668)
        Me.CrystalReportViewer1.TabIndex = 0
        Me.CrystalReportViewer1.ViewTimeSelectionFormula = ""
        '
        'frmAnv_ImpReportes
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1000, 668)
        Me.Controls.Add(Me.CrystalReportViewer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAnv_ImpReportes"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Análisis de Ventas - Imprimir"
        Me.ResumeLayout(False)

    End Sub

    ''' <summary>
    ''' These field initializers run when the form is constructed, so every report object below
    ''' exists before Load.
    ''' </summary>
    Dim cnnBDCNR As New SqlConnection
    Dim dapLoc As New SqlDataAdapter
    Dim dasLoc As New DataSet
    Dim datLoc As New DataTable
    Dim strLoc As String

    'Reporte1 = Cortesia y Cancelaciones 827
    Dim cyrReporte4 As New cyrCorCan
    'Reporte2 = Detallado por Local
    Dim cyrReporte6 As New cyrDetalleLoc
    'Reporte3 = Grafica de Ventas Totales
    Dim cyrReporte7 As New cyrGrafVtas2
    'Reporte5 = Cortesia y Cancelaciones por Local
    Dim cyrReporte9 As New cyrCorCanLoc
    'Reporte6 = Venta por Tipo de Establecimiento
    Dim cyrReporte10 As New cyrTipoLoc
    'Reporte7 = Informacion General de Plus
    Dim cyrReporte11 As New cyrPlusSup
    Dim cyrReporte12 As New cyrPlusCat
    Dim cyrReporte13 As New cyrPlusSub
    Dim cyrReporte15 As New cyrPlus2

    'Reporte8 = Detallado de Plus por Mes
    Dim cyrReporte16 As New cyrFecPluMro
    'Reporte9 = Grafica por Mes
    Dim cyrReporte17 As New cyrGrafFecPluMro
    'Reporte10 = Informacion General de Menu
    Dim cyrReporte18 As New cyrMros
    Dim cyrReporte19 As New cyrMrosCancPro
    Dim cyrReporte20 As New cyrMroSup
    Dim cyrReporte21 As New cyrMroCat
    Dim cyrReporte22 As New cyrMroSub
    Dim cyrReporte23 As New cyrMroPlu
    'Reporte11 = Detallado por Menu y Mes
    Dim cyrReporte24 As New cyrFecMroPlu
    'Reporte12 = Grafica por Mes
    Dim cyrReporte25 As New cyrGrafFecMroPlu
    'Reporte13 = Informacion General por Hora
    Dim cyrReporte27 As New cyrHorSup
    Dim cyrReporte28 As New cyrHorCat
    Dim cyrReporte29 As New cyrHorSub
    Dim cyrReporte30 As New cyrHorPlu
    'Reporte 14=Detallado por Mes y Superfamilia
    Dim cyrReporte31 As New cyrFecSup
    Dim cyrReporte32 As New cyrGrafFecSup
    Dim cyrReporte33 As New cyrGrafFecSup2
    'Reporte 15=Detallado por Mes y Categoria
    Dim cyrReporte34 As New cyrFecCat
    Dim cyrReporte35 As New cyrGrafFecCat
    Dim cyrReporte36 As New cyrGrafFecCat2
    'Reporte 16=Detallado por Mes y Subcategoria
    Dim cyrReporte37 As New cyrFecSub
    Dim cyrReporte38 As New cyrGrafFecSub
    Dim cyrReporte39 As New cyrGrafFecSub2
    'Reporte15=Detallado por Mes y Plus
    Dim cyrReporte41 As New cyrGrafFecPlu
    Dim cyrReporte42 As New cyrGrafFecPlu2
    Dim cyrReporte43 As New cyrFecPlu1
    Dim cyrReporte44 As New cyrFecPluc1
    Dim cyrReporte45 As New cyrFecPlu2
    Dim cyrReporte46 As New cyrFecPluc2
    Dim cyrReporte48 As New cyrFecPluc3
    Dim cyrReporte49 As New cyrFecPluc4
    Dim cyrReporte50 As New cyrFecPlu
    Dim cyrReporte51 As New cyrFecPlucr1
    Dim cyrReporte52 As New cyrFecPlucr2
    Dim cyrReporte53 As New cyrFecPlucr3
    'Reporte16 = Menu vs Fecha
    'Reporte17 = Grafica por MEnu Vs Fecha
    Dim cyrReporte55 As New cyrGrafFecMro
    Dim cyrReporte56 As New cyrGrafFecMro2
    Dim cyrReporte58 As New cyrGrafFecHor
    Dim cyrReporte59 As New cyrGrafFecHor2
    'Reporte 18=Detallado por Mes y Local
    Dim cyrReporte60 As New cyrFecLoc
    Dim cyrReporte61 As New cyrGrafFecLoc
    Dim cyrReporte62 As New cyrGrafFecLoc2
    'Reporte 19=Detallado por Mes y Tipo Local
    Dim cyrReporte64 As New cyrGrafFecTip
    'Reporte 20=General 6 últimos meses
    Dim cyrReporte66 As New cyrAnual
    Dim cyrReporte67 As New cyrAnual3
    Dim cyrReporte68 As New cyrAnual2
    Dim cyrReporte69 As New cyrAnual2zro
    'Reporte 21= Grafica Concepto en mes
    Dim cyrReporte70 As New cyrAnualRep
    Dim cyrReporte71 As New cyrGrafAnualConc
    Dim cyrReporte72 As New cyrGrafAnualConc2
    Dim cyrReporte73 As New cyrAnualHor
    Dim cyrReporte74 As New cyrGrafAnualHoraConc
    ''' <summary>
    ''' This is a second, separate instance of the same report type as cyrReporte72.
    ''' </summary>
    Dim cyrReporte75 As New cyrGrafAnualConc2
    'Reporte 22= Grafica Vta SUP en mes
    Dim cyrReporte77 As New cyrGrafAnualPluConc
    Dim cyrReporte78 As New cyrGrafAnualPluConc2
    'Reporte23= Titulos 
    Dim cyrReporte79 As New cyrTit
    'Reporte 24=Hora
    Dim cyrReporte80 As New cyrHor
    'Reporte 25=Cats
    Dim cyrReporte81 As New cyrCatSup
    Dim cyrReporte82 As New cyrCatCat
    Dim cyrReporte83 As New cyrCatSub
    Dim cyrReporte84 As New cyrCatPlus
    'Reporte5=corcan
    Dim cyrReporte85 As New cyrRepLoc
    'Reporte29=Pagos
    Dim cyrReporte86 As New cyrPagos2
    'Reporte 30=Altos Movimientos
    Dim cyrReporte87 As New cyrAltoMov
    'Reporte 31 Promotores de Ventas
    Dim cyrReporte88 As New cyrPromotVta
    'Reporte 32 Seguridad
    Dim cyrReporte90 As New cyrRepSeguridad
    'Reporte 33 Control de Usuarios
    Dim cyrReporte91 As New cyrRepUsuarios
    'Reporte 34 Promotores de Ventas Detallados
    Dim cyrReporte92 As New cyrPromVtaDet
    Dim cyrReporte93 As New cyrPromRes
    'Reporte 35 Cancelaciones Gerenciales
    Dim cyrReporte94 As New cyrCancGte
    'Reporte 36 Altos Movimientos Anulaciones
    Dim cyrReporte96 As New cyrPromAnu
    'Reporte 37 Meseros
    Dim cyrReporte97 As New cyrMeseros

    Dim davCdx As New DataView
    Dim datTabla As New DataTable
    Dim datTabla2 As New DataTable
    Dim datTabla3 As New DataTable
    Dim intI As Integer
    Dim strMon As String
    'Nombre de la empresa
    Dim NombreEmpresa As Module1.RegEmpresa
    Dim strFecVta As String
    Dim strPdf As String
    Dim strPF As String
    Dim strReporte As String
    Dim strNombreEmpresa As String
    'Encabezado sin la sucursal, para devolverlo al cerrar (ExhibeReporte usa strNombreEmpresa)
    Dim strEmpresaSinLoc As String

    Private Sub frmCnt_ImpReportes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The wait cursor covers only the heading change and report loading. It is reset before
        ' resizing.
        Cursor.Current = Cursors.WaitCursor
        'Busca los Program Files
        strPF = System.Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then
            strPF = System.Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = System.Environment.GetEnvironmentVariable("programfiles")
        End If
        ' Save the plain heading before adding the branch, so that Closed can put it back. The
        ' Closed handler restores only under the same non-empty modNombreLoc test. If modNombreLoc
        ' changes while this form is open, the heading is either not restored or is set from an
        ' unsaved value. Example: "Empresa" with branch "012" "Centro" becomes "Empresa  -  012
        ' Centro".
        If modNombreLoc <> "" Then
            strEmpresaSinLoc = modNombreEmpresa
            modNombreEmpresa = modNombreEmpresa + "  -  " + modClaveLoc + " " + modNombreLoc
        End If
        ' This runs after the heading is extended, so anything it reads from modNombreEmpresa
        ' already carries the branch suffix.
        ExhibeReporte()
        Cursor.Current = Cursors.Default
        Dim ob As New claseResizeForm()
        ' Resize before centring, because CenterToScreen places the form by its current size.
        ob.ResizeForm(Me, mWidht, mHeight)
        ' Visualizo el formulario
        Me.CenterToScreen()
        Dim CLasesita As claseLogoSierra
        CLasesita = New claseLogoSierra()
        CLasesita.clase_ExhibeLogo()

        Try
            ' If the logo class gives no usable icon, the form keeps its default icon and loading
            ' continues.
            Icon = CLasesita.clase_icon
        Catch ex As Exception

        End Try

    End Sub

    Private Sub frmCnt_ImpReportes_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' This must use the same condition as Load so that the saved heading is only written back
        ' when Load actually replaced it.
        If modNombreLoc <> "" Then
            modNombreEmpresa = strEmpresaSinLoc
        End If
        Dim intRep As Integer = modRep
    End Sub


End Class
