Imports System.Data.SqlClient

''' <summary>
''' Costo de una receta básica (clave que empieza con "4") con sus ingredientes de vwCdx en BDOpe,
''' sumados como el costo de receta de quien la llama: aVol × (1 + aPde / 100) × aPan por
''' ingrediente y, para una básica dentro de otra, aVol × su costo / su factor (OpeBas, ordinal 9).
''' </summary>
Public Class claseCostoBasico
    'Declara variables
    Dim strClaveBasico As String
    Dim decCostoBasico As Decimal
    'final....

    Public Property ClaveBasico() As String
        Get
            ClaveBasico = strClaveBasico
        End Get
        Set(ByVal value As String)
            strClaveBasico = value
        End Set
    End Property

    Public ReadOnly Property CostoBasico() As Decimal
        Get
            CostoBasico = decCostoBasico
        End Get
    End Property

    ''' <summary>
    ''' Sin conexión o con error el costo queda en 0, como una receta sin ingredientes.
    ''' </summary>
    Public Sub Calcular_CostoBasico()
        Dim cnnBDOpe As New SqlConnection
        decCostoBasico = 0
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            decCostoBasico = Costo_Receta(cnnBDOpe, strClaveBasico)
        Catch ex As Exception
            decCostoBasico = 0
        Finally
            cnnBDOpe.Close()
        End Try
    End Sub

    Private Function Costo_Receta(ByVal cnnBDOpe As SqlConnection, ByVal strCve As String) As Decimal
        Dim dasCdx As New DataSet
        Dim dapCdx As New SqlDataAdapter("SELECT * FROM vwCdx WHERE aCve = @Cve", cnnBDOpe)
        Dim decPde, decCosto As Decimal
        dapCdx.SelectCommand.Parameters.AddWithValue("@Cve", strCve)
        dapCdx.Fill(dasCdx, "tabCdx")
        For Each dr As DataRow In dasCdx.Tables("tabCdx").Rows
            Try
                decPde = dr("aPde")
            Catch ex As Exception
                decPde = 0
            End Try
            If Mid(dr("aIns"), 1, 1) = "4" Then
                decCosto = decCosto + dr("aVol") * Costo_Receta(cnnBDOpe, dr("aIns")) / Leer_Factor(cnnBDOpe, dr("aIns"))
            Else
                decCosto = decCosto + dr("aVol") * (1 + (decPde / 100)) * dr("aPan")
            End If
        Next
        Costo_Receta = decCosto
    End Function

    ''' <summary>
    ''' Factor de la básica (OpeBas, ordinal 9); 1 si no hay renglón o no se puede leer.
    ''' </summary>
    Private Function Leer_Factor(ByVal cnnBDOpe As SqlConnection, ByVal strCve As String) As Decimal
        Dim cmdBas As New SqlCommand("SELECT * FROM OpeBas WHERE OpeBas_Cve = @Cve", cnnBDOpe)
        Leer_Factor = 1
        cmdBas.Parameters.AddWithValue("@Cve", strCve)
        Using darBas As SqlDataReader = cmdBas.ExecuteReader
            If darBas.Read Then
                Try
                    Leer_Factor = darBas.GetDecimal(9)
                Catch ex As Exception
                    Leer_Factor = 1
                End Try
            End If
        End Using
    End Function

End Class
