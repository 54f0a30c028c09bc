Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The reading app's database (the setting table_agenciavirtual): the routes sent to the app (dm_rotaitem with the unit,
    ''' meter and registers of each item) and what it returns (the registers' current readings, occurrences, photos).
    ''' </summary>
    Public Class repositorioAgenciaVirtual
        Inherits repositorioBase

        Private Shared Function Tabela(nome As String) As String
            Return NomeTabela("agenciavirtual", nome)
        End Function

        ''' <summary>The month close clears what was sent to and returned by the app (the closed month istrMesAno is done).</summary>
        Public Sub TruncateAgenciaVirtual(mesAno As String)
            For Each nome In {"dm_foto", "dm_medidorcanal", "dm_medidor", "dm_consumidor", "dm_rotaitem"}
                Executar("DELETE FROM " & Tabela(nome))
            Next
        End Sub

        ''' <summary>Sends a route item; its Id is set from the new row.</summary>
        Public Sub InsertRotaItem(obj As entidadeDm_RotaItem)
            obj.Id = CInt(Inserir(Tabela("dm_rotaitem"), New With {obj.RotaId, obj.TipoOcorrenciaId, obj.StatusRotaItemId, obj.Sincronizado}))
        End Sub

        Public Sub InsertConsumidor(obj As entidadeDm_Consumidor)
            obj.Id = Nothing
            obj.Id = CInt(Inserir(Tabela("dm_consumidor"), obj))
        End Sub

        ''' <summary>Sends the meter of a route item; its Id is set from the new row (the screen reuses one entity for
        ''' every unit, so the previous row's Id is not written again; the same for the consumer and the channel).</summary>
        Public Sub InsertMedidor(obj As entidadeDm_Medidor)
            obj.Id = Nothing
            obj.Id = CInt(Inserir(Tabela("dm_medidor"), obj))
        End Sub

        Public Sub InsertMedidorCanal(obj As entidadeDm_medidorcanal)
            obj.Id = Nothing
            obj.Id = CInt(Inserir(Tabela("dm_medidorcanal"), obj))
        End Sub

        ''' <summary>The routes already sent to the app, once each.</summary>
        Public Function SelectRotasProcessadas(obj As entidadeDm_RotaItem) As List(Of entidadeDm_RotaItem)
            Return Consultar(Of entidadeDm_RotaItem)("SELECT DISTINCT `RotaId` FROM " & Tabela("dm_rotaitem") & " ORDER BY `RotaId`")
        End Function

        ''' <summary>
        ''' The items of the routes listed in ROTAS (a quoted list) that the app synchronized back, each with its unit, meter
        ''' and the current reading of each register (channel 3 common, 4 peak, 6 irrigation or intermediate, 8 off-peak,
        ''' 55 and 103 reverse).
        ''' </summary>
        Public Function SelectRetornoAPP(obj As entidadeAgenciaVirtual) As List(Of entidadeAgenciaVirtual)
            Dim canal = Function(nome As String, condicao As String) "MAX(CASE WHEN " & condicao & " THEN `mc`.`CanalLeituraAtual` END) AS `" & nome & "`"
            Return Consultar(Of entidadeAgenciaVirtual)(
                "SELECT `ri`.`Id` AS `RotaItemId`, `ri`.`RotaId`, `m`.`Id` AS `MedidorId`, `c`.`Zona`, `c`.`Livro`, `c`.`Conta`, `c`.`Consumidor`, `c`.`UC`, " &
                "`ri`.`TipoOcorrenciaId`, `ri`.`Media`, `ri`.`Atualizacao`, " &
                String.Join(", ", {canal("CanalLeituraAtual", "`mc`.`Canal` = 3"), canal("canal_003_comum_leitura_atual", "`mc`.`Canal` = 3"),
                                   canal("canal_004_ponta_leitura_atual", "`mc`.`Canal` = 4"),
                                   canal("canal_006_irrigante_leitura_atual", "`mc`.`Canal` = 6 AND `mc`.`irrigacao_agricultura` = 1"),
                                   canal("canal_006_intermediario_leitura_atual", "`mc`.`Canal` = 6 AND IFNULL(`mc`.`irrigacao_agricultura`, 0) = 0"),
                                   canal("canal_008_foraponta_leitura_atual", "`mc`.`Canal` = 8"), canal("canal_055_reverso_leitura_atual", "`mc`.`Canal` = 55"),
                                   canal("canal_103_reverso_leitura_atual", "`mc`.`Canal` = 103")}) &
                " FROM " & Tabela("dm_rotaitem") & " `ri` JOIN " & Tabela("dm_consumidor") & " `c` ON `c`.`RotaItemId` = `ri`.`Id` " &
                "JOIN " & Tabela("dm_medidor") & " `m` ON `m`.`RotaItemId` = `ri`.`Id` LEFT JOIN " & Tabela("dm_medidorcanal") & " `mc` ON `mc`.`MedidorId` = `m`.`Id` " &
                "WHERE `ri`.`RotaId` IN (" & obj.ROTAS & ") AND `ri`.`Sincronizado` = 1 " &
                "GROUP BY `ri`.`Id`, `ri`.`RotaId`, `m`.`Id`, `c`.`Zona`, `c`.`Livro`, `c`.`Conta`, `c`.`Consumidor`, `c`.`UC`, `ri`.`TipoOcorrenciaId`, `ri`.`Media`, `ri`.`Atualizacao` " &
                "ORDER BY `ri`.`RotaId`, `c`.`Sequencia`")
        End Function

        ''' <summary>The photos the app took of the route item RotaItemId.</summary>
        Public Function SelectFotosRotaId(obj As entidadeAgenciaVirtual) As List(Of entidadeAgenciaVirtualFoto)
            Return Consultar(Of entidadeAgenciaVirtualFoto)("SELECT * FROM " & Tabela("dm_foto") & " WHERE `RotaItemId` = @RotaItemId", New With {obj.RotaItemId})
        End Function
    End Class
End Namespace
