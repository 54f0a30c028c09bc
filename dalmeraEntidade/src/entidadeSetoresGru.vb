''' <summary>
''' A group of sectors: a row of `setores_gru`. A field left Nothing is no filter.
''' </summary>
Public Class entidadeSetoresGru
    Public Property ID As Integer?
    Public Property DESCRICAO As String
    Public Property SITUACAO As String
    Public Property IDUSUARIOS As Integer?
End Class
