''' <summary>
''' A group A invoice laid out for print (the columns of `temp_fatura_a`) as the API hands it on.
''' </summary>
Public Class entidadeTempFaturaAPIA
    Inherits entidadeTempFaturaA
End Class
