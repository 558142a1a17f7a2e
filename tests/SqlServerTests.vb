''' <summary>El sustituto de SQL Server visto por System.Data.SqlClient, como se conectan los programas.</summary>
Public Class SqlServerTests

    Private Const strMenu As String = "002_RalsaLor/src/frmAnv_MenuPrincipal.7.vb"

    Private Shared Function Llenar(strBase As String, strSql As String, ParamArray prm As Object()) As DataTable
        Using cnn As New SqlConnection(Conexion(strBase))
            Dim dap As New SqlDataAdapter(strSql, cnn)
            For i = 0 To prm.Length - 1 Step 2
                dap.SelectCommand.Parameters.AddWithValue(CStr(prm(i)), prm(i + 1))
            Next
            Dim das As New DataSet
            dap.Fill(das, "tbl")
            Return das.Tables("tbl")
        End Using
    End Function

    Private Shared Sub BaseVentas()
        CrearBase("BDPruebaSql", SqlDelPrograma(strMenu, "CREATE TABLE AnvCta (AnvCta_Con"),
                  "CREATE TABLE AnvTit (AnvTit_Rep char(2), AnvTit_Nom char(20), AnvTit_Ord char(2), AnvTit_Sel char(1), AnvTit_SinDec smallint)",
                  "INSERT INTO AnvCta VALUES ('001','20240105','13:05','F1','C1','3','123.655','1')",
                  "INSERT INTO AnvCta VALUES ('002','20240210','14:00','F2','C2','2','10','2')")
    End Sub

    <Fact>
    Public Sub Lote_TiposYComparacionesComoSqlServer()
        BaseVentas()
        Dim t = Llenar("BDPruebaSql", "SELECT TOP 100 PERCENT AnvCta_Cve AS aCve, COUNT(AnvCta_Con) AS aNum, SUM(AnvCta_Per) AS aPer, " &
                       "SUM(AnvCta_Vta) AS aVta, MIN(AnvCta_Fec) AS aFec, MONTH(AnvCta_Fec) AS aMes, CAST(AnvCta_Vta AS int) AS aEnt " &
                       "FROM dbo.AnvCta WHERE AnvCta_Fec >= '20240105' AND MONTH(AnvCta_Fec) = '1' AND anvcta_cve = '001' AND AnvCta_Fol = 'f1' " &
                       "GROUP BY AnvCta_Cve, MONTH(AnvCta_Fec), AnvCta_Vta")
        Assert.Equal({"aCve", "aNum", "aPer", "aVta", "aFec", "aMes", "aEnt"}, t.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName))
        Assert.Equal({GetType(String), GetType(Integer), GetType(Integer), GetType(Decimal), GetType(Date), GetType(Integer), GetType(Integer)},
                     t.Columns.Cast(Of DataColumn).Select(Function(c) c.DataType))
        Assert.Equal({"001  ", 1, 3, 123.66D, #1/5/2024#, 1, 123}, t.Rows.Cast(Of DataRow).Single().ItemArray)
        Assert.Equal("123.66", t.Rows(0)("aVta").ToString())
    End Sub

    <Fact>
    Public Sub Parametros_SinTipoComoSqlServer()
        BaseVentas()
        Dim t = Llenar("BDPruebaSql", "SELECT * FROM AnvCta WHERE AnvCta_Per = @Per AND AnvCta_Fec <= @Fec AND NOT AnvCta_Loc = @Nulo",
                       "@Per", "2", "@Fec", "20240210", "@Nulo", DBNull.Value)
        Assert.Equal(0, t.Rows.Count)
        Assert.Equal("AnvCta_Con", t.Columns(0).ColumnName)
        t = Llenar("BDPruebaSql", "SELECT * FROM AnvCta WHERE AnvCta_Per = @Per AND AnvCta_Fec <= @Fec", "@Per", "2", "@Fec", "20240210")
        Assert.Equal({2, "002  ", #2/10/2024#, "14:00", "F2    ", "C2    ", 2, 10D, "2"}, t.Rows.Cast(Of DataRow).Single().ItemArray)
        ' Con parámetros (sp_executesql) ExecuteNonQuery da las filas borradas, como frmSeg_BorrarSeguridad las muestra
        Using cnn As New SqlConnection(Conexion("BDPruebaSql"))
            Dim cmd As New SqlCommand("DELETE FROM AnvCta WHERE AnvCta_Fec <= @Fec", cnn)
            cmd.Parameters.AddWithValue("@Fec", "20240210") : cnn.Open()
            Assert.Equal(2, cmd.ExecuteNonQuery())
        End Using
    End Sub

    <Fact>
    Public Sub Procedimiento_DelProgramaLlamadoPorSuNombre()
        BaseVentas()
        Ejecutar("BDPruebaSql", "CREATE TABLE AnvTitConc (AnvTitConc_RepLoc char(3), AnvTitConc_Rep char(2), AnvTitConc_Loc char(1), " &
                 String.Join(", ", Enumerable.Range(1, 12).Select(Function(m) "AnvTitConc_" & m.ToString("00") & " decimal (18,2)")) & ")")
        Ejecutar("BDPruebaSql", "INSERT INTO AnvTit VALUES ('01','Dias','01','1','1')")
        Ejecutar("BDPruebaSql", "INSERT INTO AnvTit VALUES ('02','Ventas','02','1','0')")
        Ejecutar("BDPruebaSql", "INSERT INTO AnvTitConc VALUES ('013','01','3','31.9','28','31','30','31','30','31','31','30','31','30','31')")
        Ejecutar("BDPruebaSql", "INSERT INTO AnvTitConc VALUES ('023','02','3','1234.5',NULL,'0','0','0','0','0','0','0','0','0','0')")
        Ejecutar("BDPruebaSql", "CREATE PROCEDURE sp_AcuTotLoc @vchAnvTitConc_Loc nvarchar(1) AS SELECT 1 AS a")
        Ejecutar("BDPruebaSql", SqlDelPrograma(strMenu, "ALTER PROCEDURE [dbo].[sp_AcuTotLoc]"))
        Dim t = Llenar("BDPruebaSql", "sp_AcuTotLoc '3'")
        Assert.Equal("aNom AnvTit_SinDec Ene Feb Mar Abr May Jun Jul Ago Sep Oct Nov Dic aTot", String.Join(" ", t.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName)))
        Assert.Equal({"Dias                ", CShort(1), "31", "28"}, t.Rows(0).ItemArray.Take(4))
        Assert.Equal("365", t.Rows(0)("aTot"))
        Assert.Equal({"1234.50", "0", "0.00", "0"}, {t.Rows(1)("Ene"), t.Rows(1)("Feb"), t.Rows(1)("Mar"), t.Rows(1)("aTot")})
    End Sub

    <Fact>
    Public Sub InsertSinColumnas_SaltaLaIdentidad()
        BaseVentas()
        Ejecutar("BDPruebaSql", "INSERT INTO AnvCta VALUES ('003','20240301','09:00','F3','C3','1','5.5','1')")
        Assert.Equal(3, Llenar("BDPruebaSql", "SELECT AnvCta_Con FROM AnvCta WHERE AnvCta_Cve = '003'").Rows(0)(0))
        Dim ex = Assert.Throws(Of SqlException)(Sub() Ejecutar("BDPruebaSql", "INSERT INTO AnvCta VALUES ('004','20240301','09:00','F3','C3','1','5.5','1','9')"))
        Assert.Equal("Column name or number of supplied values does not match table definition.", ex.Errors(0).Message)
    End Sub

    <Fact>
    Public Sub Errores_LleganComoSqlException()
        BaseVentas()
        Dim ex = Assert.Throws(Of SqlException)(Sub() Call New SqlConnection(Conexion("BDAnv_000999_1999")).Open())
        Assert.Contains("Cannot open database ""BDAnv_000999_1999""", ex.Message)
        ex = Assert.Throws(Of SqlException)(Sub() Llenar("BDPruebaSql", "SELECT AnvCta_Nada FROM AnvCta"))
        Assert.Equal("Invalid column name 'AnvCta_Nada'.", ex.Errors(0).Message)
        ex = Assert.Throws(Of SqlException)(Sub() Llenar("BDPruebaSql", "SELECT AnvCta_Vta / (AnvCta_Per - 2) AS a FROM AnvCta"))
        Assert.Equal("Divide by zero error encountered.", ex.Errors(0).Message)
        ex = Assert.Throws(Of SqlException)(Sub() Ejecutar("BDPruebaSql", SqlDelPrograma(strMenu, "CREATE TABLE AnvCta (AnvCta_Con")))
        Assert.Equal("There is already an object named 'AnvCta' in the database.", ex.Errors(0).Message)
    End Sub

End Class
