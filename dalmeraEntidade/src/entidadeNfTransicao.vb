''' <summary>
''' An invoice of a route before it is closed: a row of `nftransicao`, the columns of `nf` (where it goes when closed),
''' so it is an entidadeNf; MATRICULA is written by the billing analysis, Qtde holds a route's invoice count. A field
''' left Nothing is no filter.
''' </summary>
Public Class entidadeNfTransicao
    Inherits entidadeNf
    Public Property MATRICULA As String
    Public Property Qtde As Integer?
End Class
