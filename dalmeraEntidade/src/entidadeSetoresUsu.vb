''' <summary>
''' A user of a sector: a row of `setores_usu` (IDUSUARIOS_SET the user placed, IDUSUARIOS who saved it). A field left Nothing is no filter.
''' </summary>
Public Class entidadeSetoresUsu
    Public Property ID As Integer?
    Public Property IDSETORES_DET As Integer?
    Public Property IDSETORES_GRU As Integer?
    Public Property IDUSUARIOS_SET As Integer?
    Public Property NOME As String
    Public Property DESCRICAO As String
    Public Property SITUACAO As String
    Public Property IDUSUARIOS As Integer?
End Class
