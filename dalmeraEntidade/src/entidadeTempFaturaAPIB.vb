''' <summary>
''' A group B invoice laid out for print (the columns of `temp_fatura`) as the API hands it on, with the unit's consumption
''' history (entidadeConsumos) that the invoice screen sets.
''' </summary>
Public Class entidadeTempFaturaAPIB
    Inherits entidadeTempFatura
    Public Property entidadeConsumos As entidadeConsumos
End Class
