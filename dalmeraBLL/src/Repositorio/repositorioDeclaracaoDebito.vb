Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `declaracao_debito`: units with a yearly debt declaration.
    ''' </summary>
    Public Class repositorioDeclaracaoDebito
        Inherits repositorioBase

        ''' <summary>One row, one column: how many declarations the unit has.</summary>
        Public Function SelectCount(obj As entidadeDeclaracaoDebito) As DataTable
            Return Contar("declaracao_debito", New With {obj.CONS_ID, obj.ZONA, obj.LIVRO, obj.CONTA, obj.ANO})
        End Function
    End Class
End Namespace
