Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `cadrev_dados`: registration reviews of the accounts.
    ''' </summary>
    Public Class repositorioCadrevDados
        Inherits repositorioBase

        ''' <summary>The reviews of the account (ZONA, LIVRO, CONTA) with REVISADO as set whose deadline DATA_FINAL is not before the given date.</summary>
        Public Function [Select](obj As entidadeCadrevDados) As List(Of entidadeCadrevDados)
            Return Consultar(Of entidadeCadrevDados)("SELECT * FROM `cadrev_dados` WHERE `zona` = @ZONA AND `livro` = @LIVRO AND `conta` = @CONTA " &
                                                     "AND `revisado` = @REVISADO AND `data_final` >= @DATA_FINAL ORDER BY `data_final`", obj)
        End Function
    End Class
End Namespace
