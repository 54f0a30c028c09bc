' Stand-in for the report definition of the Crystal Reports runtime (not available here): the sections and
' report objects whose format the program sets. With no .rpt behind it, a section or object comes to be the
' first time it is asked for, by position or by name, and keeps the format set on it.
Namespace CrystalDecisions.CrystalReports.Engine

    Public Class ReportDefinition

        Private ReadOnly _secoes As New SectionCollection()
        Private ReadOnly _objetos As New ReportObjectCollection()

        Public ReadOnly Property Sections() As SectionCollection
            Get
                Return _secoes
            End Get
        End Property

        Public ReadOnly Property ReportObjects() As ReportObjectCollection
            Get
                Return _objetos
            End Get
        End Property

    End Class

    Public Class SectionCollection

        Private ReadOnly _secoes As New List(Of Section)

        Default Public ReadOnly Property Item(ByVal index As Integer) As Section
            Get
                ' An index past the end adds numbered sections up to it (index 2 on none gives
                ' Section1 to Section3), where the Crystal Reports runtime fails on a section the
                ' report lacks.
                While _secoes.Count <= index
                    _secoes.Add(New Section("Section" & (_secoes.Count + 1)))
                End While
                Return _secoes(index)
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal name As String) As Section
            Get
                ' A section made here also takes the next index.
                Dim secao As Section = _secoes.Find(Function(s) String.Equals(s.Name, name, StringComparison.OrdinalIgnoreCase))
                If secao Is Nothing Then
                    secao = New Section(name)
                    _secoes.Add(secao)
                End If
                Return secao
            End Get
        End Property

    End Class

    Public Class Section

        Private ReadOnly _formato As New SectionFormat()

        Friend Sub New(ByVal nome As String)
            Name = nome
        End Sub

        Public ReadOnly Property Name() As String

        Public ReadOnly Property SectionFormat() As SectionFormat
            Get
                Return _formato
            End Get
        End Property

    End Class

    Public Class SectionFormat
        Public Property EnableSuppress() As Boolean
        Public Property EnableNewPageBefore() As Boolean
        Public Property BackgroundColor() As Color = Color.White
    End Class

    Public Class ReportObjectCollection

        Private ReadOnly _objetos As New Dictionary(Of String, ReportObject)(StringComparer.OrdinalIgnoreCase)

        Default Public ReadOnly Property Item(ByVal name As String) As ReportObject
            Get
                Dim objeto As ReportObject = Nothing
                If Not _objetos.TryGetValue(name, objeto) Then
                    objeto = New ReportObject()
                    _objetos.Add(name, objeto)
                End If
                Return objeto
            End Get
        End Property

    End Class

    Public Class ReportObject

        Private ReadOnly _formato As New ObjectFormat()

        Public ReadOnly Property ObjectFormat() As ObjectFormat
            Get
                Return _formato
            End Get
        End Property

    End Class

    Public Class ObjectFormat
        Public Property EnableSuppress() As Boolean
    End Class

End Namespace
