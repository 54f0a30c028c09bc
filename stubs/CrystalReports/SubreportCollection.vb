' Stand-in for the subreports collection of the Crystal Reports runtime (not available here). With no .rpt
' that declares them, a subreport comes to be the first time the program names it; names are compared
' without case.
Namespace CrystalDecisions.CrystalReports.Engine

    Public Class SubreportCollection

        Private ReadOnly _relatorios As New Dictionary(Of String, ReportDocument)(StringComparer.OrdinalIgnoreCase)
        Private ReadOnly _ordem As New List(Of ReportDocument)

        Default Public ReadOnly Property Item(ByVal name As String) As ReportDocument
            Get
                Dim relatorio As ReportDocument = Nothing
                If Not _relatorios.TryGetValue(name, relatorio) Then
                    relatorio = New ReportDocument(name)
                    _relatorios.Add(name, relatorio)
                    _ordem.Add(relatorio)
                End If
                Return relatorio
            End Get
        End Property

        Friend ReadOnly Property Relatorios() As IEnumerable(Of ReportDocument)
            Get
                Return _ordem
            End Get
        End Property

    End Class

End Namespace
