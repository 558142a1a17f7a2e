' Suplente de CrystalDecisions.CrystalReports.Engine (motor de reportes Crystal Reports). No hay
' diseños .rpt: un reporte es su nombre de clase, los parámetros que recibe y la tabla que se le
' da. El visor (Viewer.vb) lo muestra así y ExportToDisk lo escribe como texto.
Namespace CrystalReports.Engine

    Public Class ReportDocument
        Inherits System.ComponentModel.Component

        Private datTabla As DataTable
        Private ReadOnly defDatos As New DataDefinition
        Private ReadOnly defReporte As New ReportDefinition

        Public ReadOnly Property DataDefinition As DataDefinition
            Get
                Return defDatos
            End Get
        End Property

        Public ReadOnly Property ReportDefinition As ReportDefinition
            Get
                Return defReporte
            End Get
        End Property

        Friend ReadOnly Property Tabla As DataTable
            Get
                Return datTabla
            End Get
        End Property

        Public Sub SetDataSource(ByVal dataTable As DataTable)
            datTabla = dataTable
        End Sub

        ' Un nombre nuevo se agrega; uno ya dado cambia de valor
        Public Sub SetParameterValue(ByVal name As String, ByVal val As Object)
            Dim par = defDatos.ParameterFields.Find(Function(p) String.Equals(p.Name, name, StringComparison.OrdinalIgnoreCase))
            If par Is Nothing Then
                par = New ParameterFieldDefinition(name)
                defDatos.ParameterFields.Add(par)
            End If
            par.Value = val
        End Sub

        ' Escribe como texto lo mismo que muestra el visor: encabezado, columnas y renglones
        Public Sub ExportToDisk(ByVal formatType As [Shared].ExportFormatType, ByVal fileName As String)
            Dim sb As New StringBuilder(Encabezado())
            If datTabla IsNot Nothing Then
                Dim lst As New List(Of String)
                For Each col As DataColumn In datTabla.Columns
                    lst.Add(col.ColumnName)
                Next
                sb.AppendLine().AppendLine(String.Join(vbTab, lst))
                For Each row As DataRow In datTabla.Rows
                    sb.AppendLine(String.Join(vbTab, Array.ConvertAll(row.ItemArray, Function(o) Convert.ToString(o))))
                Next
            End If
            File.WriteAllText(fileName, sb.ToString())
        End Sub

        ' Nombre del reporte y cada parámetro con su valor
        Friend Function Encabezado() As String
            Dim sb As New StringBuilder
            sb.AppendLine(Me.GetType().Name)
            For Each par In defDatos.ParameterFields
                sb.AppendLine(par.Name & ": " & Convert.ToString(par.Value))
            Next
            Return sb.ToString()
        End Function

    End Class

    ' Base de las clases cyr*
    Public Class ReportClass
        Inherits ReportDocument

        Public Overridable Property ResourceName As String
        Public Overridable Property NewGenerator As Boolean
        Public Overridable Property FullResourceName As String
    End Class

    Public Class ReportDefinition
        Public ReadOnly Property Sections As New Sections
    End Class

    ' Sin diseño .rpt no hay secciones
    Public Class Sections
        Inherits List(Of Section)
    End Class

    Public Class Section
    End Class

    Public Class DataDefinition
        Public ReadOnly Property ParameterFields As New ParameterFieldDefinitions
    End Class

    ' Los parámetros en el orden en que se dieron
    Public Class ParameterFieldDefinitions
        Inherits List(Of ParameterFieldDefinition)
    End Class

    Public Class ParameterFieldDefinition
        Implements [Shared].IParameterField

        Public Sub New(ByVal name As String)
            Me.Name = name
        End Sub

        Public ReadOnly Property Name As String Implements [Shared].IParameterField.Name
        Public Property Value As Object
    End Class

End Namespace
