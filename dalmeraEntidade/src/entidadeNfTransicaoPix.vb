''' <summary>
''' The PIX charge or hybrid slip of an invoice not yet closed: a row of `nftransicaopix`, the fields of entidadeNfPix.
''' A field left Nothing is no filter.
''' </summary>
Public Class entidadeNfTransicaoPix
    Inherits entidadeNfPix
End Class
