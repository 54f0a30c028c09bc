''' <summary>
''' A row of `gd_tipo` (the distributed-generation type and profile of a unit, as the screens write them).
''' </summary>
Public Class entidadeGDTipo
    Public Property TIPO As String
    Public Property CONTA As String
    Public Property CONS_ID As Integer?
    Public Property ZONA As String
    Public Property LIVRO As String
    Public Property UNID_ID As Integer?
    Public Property PERFIL As String
    Public Property DATA_CADASTRO As Date?
End Class
