''' <summary>
''' The parameters of a PIX query page: its pagination.
''' </summary>
Public Class entidadeConsultarPixPorDataSicoobParametros
    Public Property paginacao As entidadeConsultarPixPorDataSicoobPaginacao
End Class
