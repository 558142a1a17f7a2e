Imports System.Data.SqlClient

' Declaraciones que las piezas de frmAnv_ManAcuDiaAnt usan y que sólo estaban en la copia hermana
' frmAnv_ManAcuDiaAntPdv.vb (fuera de la compilación); se toman de ahí con su mismo tipo.
Partial Public Class frmAnv_ManAcuDiaAnt

    ''' <summary>
    ''' Each connection is created empty along with the form, so its ConnectionString must be set
    ''' before Open. The three are separate objects, so opening one does not open the others.
    ''' </summary>
    Private cnnBDAnvSum2 As New SqlConnection
    Private cnnBDAnvPos As New SqlConnection
    Private cnnBDAnvFec As New SqlConnection
    ''' <summary>
    ''' Both adapters are created once per form and last as long as it does, so a command set on one
    ''' stays in place until it is replaced.
    ''' </summary>
    Private dapRps As New SqlDataAdapter
    Private strRps As String
    Private dapDatos As New SqlDataAdapter

    ''' <summary>
    ''' Boolean fields start False, Integer and Decimal fields start at 0, and String fields start
    ''' as Nothing until they are assigned.
    ''' </summary>
    Private bolCanc As Boolean
    Private bolBanReg0 As Boolean
    Private ExisteCarpeta As Boolean
    Private intCli As Integer
    ''' <summary>
    ''' An array declared without bounds is Nothing until a ReDim sizes it, so indexing any of these
    ''' arrays before that throws.
    ''' </summary>
    Private intPagNum() As Integer
    Private intPluDifTip() As Integer
    Private intPluTotTip() As Integer
    ''' <summary>
    ''' Two-dimensional: the ReDim must give both bounds before any element can be read or written.
    ''' </summary>
    Private intPluDifLocTip(,) As Integer
    Private intPluTotLocTip(,) As Integer
    Private intRegPluCancA As Integer

    Private strLineaAsc As String
    Private strLineamenTip As String
    Private strCue As String
    Private strClasif As String
    Private strClave As String
    Private strUni As String
    Private strHoraFec As String ' fecha y hora de un registro
    Private strHorFecLoc As String ' local con fecha y hora
    Private strHora As String
    Private strRepDiaMes As String
    Private strDia As String
    Private strMes As String
    Private strRegistro As String
    Private strNum As String
    Private strRcd As String
    Private strNomCorR As String
    Private strClasifR As String
    Private strNcoSup() As String
    Private strNcoCat() As String
    Private strNcoSub() As String
    ''' <summary>
    ''' One As clause at the end of a comma list types every name in it, so all four are String.
    ''' </summary>
    Private strFuente, strPathFuente, strPathDestino, strDestino As String

    Private decCamImp() As Decimal
    Private decTotImp() As Decimal
    Private decTarjTot As Decimal
    Private decCamb As Decimal
    ''' <summary>
    ''' Dim at class level inside a class declares a Private field, so these have the same access as
    ''' the Private fields above.
    ''' </summary>
    Dim decUniTip As Decimal
    Dim decImpTem As Decimal
    ''' <summary>
    ''' All seven names are Decimal through the single As clause at the end.
    ''' </summary>
    Dim decImpPluA, decIvaPluA, decCanPluA, decImpPluCanc, decCanPluCanc, decImpPluCancA, decCanPluCancA As Decimal
    ''' <summary>
    ''' Like the arrays above, each of these vectors stays Nothing until a ReDim sizes it.
    ''' </summary>
    Dim decVSub() As Decimal
    Dim decVIva() As Decimal
    Dim decVTot() As Decimal
    Dim decVTar() As Decimal
    Dim decVCai() As Decimal
    Dim decVCar() As Decimal
    Dim decVecEfe() As Decimal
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
    ''' Both names are Decimal because the one As clause covers the whole list.
    ''' </summary>
    Dim decTot0, decTot1 As Decimal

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
    Private decCanMrog As Decimal
    Private decImpMroCancg As Decimal
    Private decCanMroCancg As Decimal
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
    Private intRegMroCancg As Integer
    Private intCtaMrog As Integer
    Private intNotMrog As Integer
    Private intPerMrog As Integer

    ''' <summary>
    ''' All six names here, and the three on the next line, are Decimal through their shared As
    ''' clause.
    ''' </summary>
    Private decCanMroPluFecA, decImpMroPluFecA, decCanMroPluFec, decImpMroPluFec, decCanMroPluFecg, decImpMroPluFecg As Decimal
    Private decIvaMroPluFecA, decIvaMroPluFec, decIvaMroPluFecg As Decimal

    Private decImpHor As Decimal
    Private decIvaHor As Decimal
    Private decUniHor As Decimal
    Private decImpHorA As Decimal
    Private decIvaHorA As Decimal
    Private decUniHorA As Decimal
    Private decImpHorg As Decimal
    Private decIvaHorg As Decimal
    Private decUniHorg As Decimal
    Private intCtaHorA As Integer
    Private intNotHorA As Integer
    Private intPerHorA As Integer
    Private intCtaHorg As Integer
    Private intNotHorg As Integer
    Private intPerHorg As Integer

    ''' <summary>
    ''' All four are Decimal. datFecRp below holds the default Date value until it is assigned.
    ''' </summary>
    Private decSubRp, decIvaRp, decImpX, decCor As Decimal
    Private datFecRp As Date

    ' Salones (frmAnv_ManAcuDiaAntPdv.vb)
    Private intSalon As Integer
    Private strSalon As String
    Private strCta1 As String
    Private strCta2 As String
    Private decVtaSal As Decimal
    Private decIvaSal As Decimal
    Private intPerSal As Integer
    Private intCtaSal As Integer
    ''' <summary>
    ''' No DataTable is created here, so datSalon stays Nothing until a table is assigned, and
    ''' reading its rows before that throws.
    ''' </summary>
    Private datSalon As DataTable
    Private strLineaSal As String

End Class
