' Stand-in for the CrystalDecisions.Shared types of the Crystal Reports runtime (not available here) that the
' program names: the export format, the paper orientation, and the export options and request context types.
Namespace CrystalDecisions.[Shared]

    Public Enum ExportFormatType
        PortableDocFormat
    End Enum

    Public Enum PaperOrientation
        DefaultPaperOrientation
    End Enum

    ''' <summary>Named only as the type whose resource gives the generated classes their toolbox bitmap.</summary>
    Public Class ExportOptions
    End Class

    ''' <summary>The request a cached report is asked for; the program reads nothing from it.</summary>
    Public Class RequestContext
    End Class

End Namespace
