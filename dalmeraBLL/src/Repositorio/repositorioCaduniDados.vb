Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `caduni_dados`: social-tariff register updates owed by the accounts.
    ''' </summary>
    Public Class repositorioCaduniDados
        Inherits repositorioBase

        ''' <summary>The updates of the account (ZONA, LIVRO, CONTA) in ANO_MES whose deadline is not before DATA_LIMITE_ATUALIZACAO.</summary>
        Public Function [Select](obj As entidadeCaduniDados) As List(Of entidadeCaduniDados)
            Return Consultar(Of entidadeCaduniDados)("SELECT * FROM `caduni_dados` WHERE `ano_mes` = @ANO_MES AND `zona` = @ZONA AND `livro` = @LIVRO " &
                                                     "AND `conta` = @CONTA AND `data_limite_atualizacao` >= @DATA_LIMITE_ATUALIZACAO ORDER BY `id`", obj)
        End Function
    End Class
End Namespace
