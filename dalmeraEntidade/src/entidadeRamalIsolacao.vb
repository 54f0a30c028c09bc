''' <summary>
''' A row of `ramal_isolacao` (a service-line lookup of the line register). A field left Nothing is no filter.
''' </summary>
Public Class entidadeRamalIsolacao
    Public Property ID As Integer?
    Public Property DESCRICAO As String
    Public Property SITUACAO As String
    Public Property IDUSUARIOS As Integer?
End Class
