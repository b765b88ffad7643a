' Stand-in for CrystalDecisions.Shared: the export formats, sort direction and option types that
' the report code names.

Namespace CrystalDecisions.Shared

    Public Enum ExportFormatType
        PortableDocFormat
        Excel
        WordForWindows
        RichText
        HTML32
        HTML40
    End Enum

    Public Enum SortDirection
        AscendingOrder
    End Enum

    Public Class PageMargins
    End Class

    Public Class ExportOptions
    End Class

    Public Class DiskFileDestinationOptions
    End Class

    Public Class ParameterDiscreteValue
    End Class

    Public Class ParameterValues
    End Class

    Public Class TableLogOnInfo
    End Class

End Namespace
