''' <summary>
''' A row of `agrupa` (grouping codes): the combo of groupings binds CODIGO and DESCRICAO.
''' </summary>
Public Class entidadeAgrupa
    Public Property CODIGO As Integer?
    Public Property DESCRICAO As String
End Class
