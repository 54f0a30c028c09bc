Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `medidores_unidade_consumidora`: where a meter was installed, and when.
    ''' </summary>
    Public Class repositorioMedidoresUnidadeConsumidora
        Inherits repositorioBase

        ''' <summary>The installation history of the meter IDMEDIDOR, a row each, columns as the register shows them.</summary>
        Public Function SelectOthersTables(obj As entidadeMedidoresUnidadeConsumidora) As DataTable
            Return ConsultarTabela("SELECT `m`.`lancamento` AS `Lançamento`, `u`.`zona` AS `Zona`, `u`.`livro` AS `Livro`, `u`.`conta` AS `Conta`, `u`.`nome` AS `Nome`, " &
                                   "`s`.`descricao` AS `Situação`, `m`.`os_protocolo` AS `OS`, `m`.`observacao` AS `Observação` FROM `medidores_unidade_consumidora` `m` " &
                                   "LEFT JOIN `uc_faturamento` `u` ON `u`.`id` = `m`.`idunidade_consumidora` LEFT JOIN `situacao` `s` ON `s`.`id` = `m`.`idsituacao` " &
                                   "WHERE `m`.`idmedidor` = @IDMEDIDOR ORDER BY `m`.`lancamento` DESC", New With {obj.IDMEDIDOR})
        End Function

        ''' <summary>The installations of the meter IDMEDIDOR, latest first.</summary>
        Public Function SelectOthersTables_1(obj As entidadeMedidoresUnidadeConsumidora) As List(Of entidadeMedidoresUnidadeConsumidora)
            Return Selecionar(Of entidadeMedidoresUnidadeConsumidora)("medidores_unidade_consumidora", New With {obj.IDMEDIDOR}, "ORDER BY `lancamento` DESC")
        End Function
    End Class
End Namespace
