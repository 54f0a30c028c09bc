''' <summary>
''' A sector of a group: a row of `setores_det`. A field left Nothing is no filter.
''' </summary>
Public Class entidadeSetoresDet
    Public Property ID As Integer?
    Public Property IDSETORES_GRU As Integer?
    Public Property DESCRICAO As String
    Public Property SITUACAO As String
    Public Property IDUSUARIOS As Integer?
End Class
