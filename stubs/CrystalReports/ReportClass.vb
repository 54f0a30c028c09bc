' Stand-in for CrystalDecisions.CrystalReports.Engine.ReportClass of the Crystal Reports runtime (not available
' here): the base of the generated report classes, which override the names of their embedded .rpt. There is
' no .rpt to load here; the resource name only names the report in the export and the viewer.
Namespace CrystalDecisions.CrystalReports.Engine

    Public Class ReportClass
        Inherits ReportDocument

        Private _resourceName As String
        Private _fullResourceName As String
        Private _newGenerator As Boolean

        Public Overridable Property ResourceName() As String
            Get
                Return _resourceName
            End Get
            Set(ByVal value As String)
                _resourceName = value
            End Set
        End Property

        Public Overridable Property FullResourceName() As String
            Get
                Return _fullResourceName
            End Get
            Set(ByVal value As String)
                _fullResourceName = value
            End Set
        End Property

        Public Overridable Property NewGenerator() As Boolean
            Get
                Return _newGenerator
            End Get
            Set(ByVal value As Boolean)
                _newGenerator = value
            End Set
        End Property

        Friend Overrides ReadOnly Property Nome() As String
            Get
                Return If(ResourceName, MyBase.Nome)
            End Get
        End Property

    End Class

End Namespace
