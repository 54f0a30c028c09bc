Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `declaracao_debito_faturas`: the invoices a yearly debt declaration lists.
    ''' </summary>
    Public Class repositorioDeclaracaoDebitoFaturas
        Inherits repositorioBase

        ''' <summary>The unit's declared invoices, by month.</summary>
        Public Function [Select](obj As entidadeDeclaracaoDebitoFaturas) As List(Of entidadeDeclaracaoDebitoFaturas)
            Return Selecionar(Of entidadeDeclaracaoDebitoFaturas)("declaracao_debito_faturas", New With {obj.CONS_ID, obj.ZONA, obj.LIVRO, obj.CONTA, obj.ANO}, "ORDER BY `ano`, `mesano`")
        End Function
    End Class
End Namespace
