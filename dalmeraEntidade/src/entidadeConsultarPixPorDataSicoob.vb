''' <summary>
''' A page of Sicoob's PIX charges of a period (JSON_PIX_* files written by the return service): the query's parameters and the charges.
''' </summary>
Public Class entidadeConsultarPixPorDataSicoob
    Public Property parametros As entidadeConsultarPixPorDataSicoobParametros
    Public Property cobs As List(Of entidadeConsultarPixPorDataSicoobCob)
End Class
