''' <summary>
''' A reference price (`preco_mae`): the lower and higher values of a reference date; REFERENCIA_OLD names the row an edit changes.
''' A field left Nothing is no filter.
''' </summary>
Public Class entidadePrecoMae
    Public Property REFERENCIA As Date?
    Public Property VALORMENOR As Double?
    Public Property VALORMAIOR As Double?
    Public Property REFERENCIA_OLD As Date?
End Class
