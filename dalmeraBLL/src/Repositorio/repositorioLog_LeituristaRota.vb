Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `log_leiturista_rota`: routes sent to readers through the reading app.
    ''' </summary>
    Public Class repositorioLog_LeituristaRota
        Inherits repositorioBase

        Public Sub Insert(obj As entidadeLog_LeituristaRota)
            Inserir("log_leiturista_rota", New With {obj.IdLeiturista, obj.Rota, obj.DataEnvio})
        End Sub

        ''' <summary>The routes sent between DATAINICIAL and DATAFINAL with the reader's name, by date: the report's rows.</summary>
        Public Function SelectRelLog(obj As entidadeLog_LeituristaRota) As DataTable
            Return ConsultarTabela("SELECT `l`.`Rota`, `l`.`IdLeiturista`, `r`.`NomeLeiturista`, `l`.`DataEnvio` FROM `log_leiturista_rota` `l` " &
                                   "LEFT JOIN `leiturista` `r` ON `r`.`IdLeiturista` = `l`.`IdLeiturista` WHERE DATE(`l`.`DataEnvio`) BETWEEN @DATAINICIAL AND @DATAFINAL " &
                                   "ORDER BY `l`.`DataEnvio`, `l`.`Rota`", New With {obj.DATAINICIAL, obj.DATAFINAL})
        End Function
    End Class
End Namespace
