''' <summary>
''' A row of `gd_tipo` (the distributed-generation type and profile of a unit, as the screens write them); CONS_ID and
''' UNID_ID are Object: the consumer register hands on the consumer number as typed, the invoice print the print
''' table's values.
''' </summary>
Public Class entidadeGDTipo
    Public Property TIPO As String
    Public Property CONTA As String
    Public Property CONS_ID As Object
    Public Property ZONA As String
    Public Property LIVRO As String
    Public Property UNID_ID As Object
    Public Property PERFIL As String
    Public Property DATA_CADASTRO As Date?
End Class
