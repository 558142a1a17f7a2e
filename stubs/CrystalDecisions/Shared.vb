' Suplente de CrystalDecisions.Shared (motor de reportes Crystal Reports): solo los tipos que
' usa RalsaLor.
Namespace [Shared]

    ' Formato de ExportToDisk; el suplente escribe texto sea cual sea el formato
    Public Enum ExportFormatType
        PortableDocFormat
    End Enum

    ' Solo se nombra en el ToolboxBitmap de las clases Cached*
    Public Class ExportOptions
    End Class

    ' Solo se nombra en GetCustomizedCacheKey de las clases Cached*
    Public Class RequestContext
    End Class

    ' Lo que devuelven las propiedades Parameter_Xxx de las clases cyr*
    Public Interface IParameterField
        ReadOnly Property Name As String
    End Interface

End Namespace
