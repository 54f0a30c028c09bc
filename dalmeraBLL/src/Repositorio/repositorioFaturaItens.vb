Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `fatura_itens` of the closing reports (their insert has no caller).
    ''' </summary>
    Public Class repositorioFaturaItens
        Inherits repositorioBase

        Public Sub Insert(obj As entidadeFaturaItens)
            Inserir("fatura_itens", obj)
        End Sub
    End Class
End Namespace
