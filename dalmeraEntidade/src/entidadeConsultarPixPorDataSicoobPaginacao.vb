''' <summary>
''' The pagination of a PIX query: the page returned (from 0) and the number of pages.
''' </summary>
Public Class entidadeConsultarPixPorDataSicoobPaginacao
    Public Property paginaAtual As Integer
    Public Property quantidadeDePaginas As Integer
End Class
