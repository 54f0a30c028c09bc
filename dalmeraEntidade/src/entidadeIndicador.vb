''' <summary>
''' A row of `indicador` (continuity indicators DIC, FIC, DEC, FEC, DMIC, DICRI of a unit or of a group and
''' region a month, TIPO M: monthly): R* measured, V* paid back, M* limits; MESANOREF starts a range of months
''' that MESANO ends. Indicator values are Object: callers test them with IsDBNull.
''' </summary>
Public Class entidadeIndicador
    Public Property ZONA As String
    Public Property TIPO As String
    Public Property CONTA As String
    Public Property LIVRO As String
    Public Property GRUPO As String
    Public Property VCM As Object
    Public Property RDIC As Object
    Public Property RFIC As Object
    Public Property MESANO As String
    Public Property MESANOREF As String
    Public Property RDEC As Object
    Public Property RFEC As Object
    Public Property VFIC As Object
    Public Property VDIC As Object
    Public Property MFEC As Object
    Public Property MDIC As Object
    Public Property MDEC As Object
    Public Property MFIC As Object
    Public Property RDMIC As Object
    Public Property MDMIC As Object
    Public Property VDICRI As Object
    Public Property RDICRI As Object
    Public Property MDICRI As Object
    Public Property VDMIC As Object
    Public Property REGIAO As String
    Public Property TENSAO As String
    Public Property ID As Integer?
End Class
