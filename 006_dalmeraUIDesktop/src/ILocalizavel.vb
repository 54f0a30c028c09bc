''' <summary>
''' Declares forward and backward searches for a text, each returning a Boolean result.
''' </summary>
Public Interface ILocalizavel
    Function LocalizarProximo(texto As String) As Boolean
    Function LocalizarAnterior(texto As String) As Boolean
End Interface
