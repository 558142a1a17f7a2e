''' <summary>Reglas de arranque que los dos programas revisan antes de operar.</summary>
Public Class ValidacionesTests

    ''' <summary>
    ''' Runs the date-format check under a copy of the given culture with its short date pattern
    ''' replaced, and restores the previous thread culture in Finally so later tests keep theirs
    ''' even if the check throws.
    ''' </summary>
    Private Shared Function Autoriza(ByVal cultura As String, ByVal formato As String) As Boolean
        Dim anterior = Thread.CurrentThread.CurrentCulture
        Dim ci = CType(New CultureInfo(cultura).Clone(), CultureInfo)
        ci.DateTimeFormat.ShortDatePattern = formato
        Thread.CurrentThread.CurrentCulture = ci
        Try
            Dim cla As New claseValidarFormatoFecha
            cla.ValidaFormatoFecha()
            Return cla.bolAutorizaFecha
        Finally
            Thread.CurrentThread.CurrentCulture = anterior
        End Try
    End Function

    <Fact>
    Public Sub FormatoDeFecha_SegunIdioma()
        mMet = 2 'ni mensaje ni bitácora
        ' Mexican Spanish needs day first and US English month first, while French accepts either
        ' order but not year first.
        Assert.True(Autoriza("es-MX", "dd/MM/yyyy"))
        Assert.False(Autoriza("es-MX", "MM/dd/yyyy"))
        Assert.True(Autoriza("en-US", "MM/dd/yyyy"))
        Assert.False(Autoriza("en-US", "dd/MM/yyyy"))
        Assert.True(Autoriza("fr-FR", "dd/MM/yyyy"))
        Assert.True(Autoriza("fr-FR", "MM/dd/yyyy"))
        Assert.False(Autoriza("fr-FR", "yyyy-MM-dd"))
    End Sub

    <Fact>
    Public Sub SinUtileriasInstaladas_MarcaElCierre()
        mMet = 2
        ' Cleared first so the assertion shows the check itself set the flag.
        mBolValUtiKeyDoc = False
        Dim cla As New claseValidaUtiKeyDoc
        cla.ValidarUtiKeyDoc()
        Assert.True(mBolValUtiKeyDoc)
    End Sub

End Class
