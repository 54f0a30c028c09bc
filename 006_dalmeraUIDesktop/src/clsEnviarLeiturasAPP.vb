Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE

''' <summary>
''' The routes of the month's readings (leitmensal) and the reading app (the database agenciavirtual):
''' sends a route's units, meters and registers to the app, brings back what the app read, and takes a
''' route back from the app. Failures are kept in erro, which frmEnviarRotasAPP reads after each run.
''' </summary>
Public Class clsEnviarLeiturasAPP

    Public erro As Boolean
    Public frmVerifContaGBNovo As frmVerifContaGBNovo
    Public dteEmissao As Date
    Public dteApresentacao As Date
    Public dteProximaLeitura As Date
    Public blnCalcularFatura As Boolean
    Public blnGerarPix As Boolean

    Private ReadOnly repAgencia As New repositorioAgenciaVirtual

    ''' <summary>Each route of the month: its readings, those sent to the app, those the app read and those brought back.</summary>
    Public Function BuscarRotas() As DataTable
        Dim rotaItem As String = repositorioBase.NomeTabela("agenciavirtual", "dm_rotaitem")
        Return repositorioBase.ConsultarTabela(
            "SELECT `l`.`rota` AS `Rota`, COUNT(*) AS `Qtd. Leituras`, " &
            "       IFNULL(`a`.`enviadas`, 0) AS `Qtd. Enviadas`, IFNULL(`a`.`realizadas`, 0) AS `Qtd. Realizadas`, IFNULL(`a`.`recebidas`, 0) AS `Qtd. Recebidas` " &
            "  FROM (SELECT LEFT(`rota`, 4) AS `rota` FROM `leitmensal`) `l` " &
            "  LEFT JOIN (SELECT `RotaId`, COUNT(*) AS `enviadas`, SUM(`TipoOcorrenciaId` IS NOT NULL OR `Sincronizado` = 1) AS `realizadas`, SUM(`Sincronizado` = 1) AS `recebidas` " &
            "               FROM " & rotaItem & " GROUP BY `RotaId`) `a` ON `a`.`RotaId` = `l`.`rota` " &
            " GROUP BY `l`.`rota`, `a`.`enviadas`, `a`.`realizadas`, `a`.`recebidas` ORDER BY `l`.`rota`")
    End Function

    ''' <summary>
    ''' Sends the route's units to the app (a route item with its consumer, meter and the common register
    ''' with the previous reading) and writes the billing dates of the screen on the route's readings. A
    ''' route already in the app is not sent again.
    ''' </summary>
    Public Sub PopularAgenciaVirtual(ByVal strRota As String)
        Try
            Dim rotaItem As String = repositorioBase.NomeTabela("agenciavirtual", "dm_rotaitem")
            If repositorioBase.ConsultarTabela("SELECT `Id` FROM " & rotaItem & " WHERE `RotaId` = @rota LIMIT 1", New With {.rota = strRota}).Rows.Count > 0 Then Exit Sub

            repositorioBase.Executar("UPDATE `leitmensal` SET `dt_faturamento` = @emissao, `dt_aprest` = @apresentacao, `dt_proxima_leit` = @proxima WHERE LEFT(`rota`, 4) = @rota",
                                     New With {.emissao = dteEmissao, .apresentacao = dteApresentacao, .proxima = dteProximaLeitura, .rota = strRota})

            Dim dtLeituras As DataTable = repositorioBase.ConsultarTabela(
                "SELECT `zona`, `livro`, `conta`, `cons_id`, `unid_id`, `nome`, `seq`, `classe`, `sit`, `endereco`, `municip`, `medidor`, `leit_ant`, `const`, `media` " &
                "  FROM `leitmensal` WHERE LEFT(`rota`, 4) = @rota ORDER BY `seq`", New With {.rota = strRota})

            For Each linha As DataRow In dtLeituras.Rows
                Dim item As New entidadeDm_RotaItem With {.RotaId = strRota, .Sincronizado = 0}
                repAgencia.InsertRotaItem(item)

                repAgencia.InsertConsumidor(New entidadeDm_Consumidor With {
                    .RotaItemId = item.Id, .Consumidor = Valor(linha("cons_id")), .UC = Valor(linha("unid_id")),
                    .Nome = Convert.ToString(linha("nome")), .Sequencia = Convert.ToString(linha("seq")),
                    .Zona = Convert.ToString(linha("zona")), .Livro = Convert.ToString(linha("livro")), .Conta = Convert.ToString(linha("conta")),
                    .Classe = Convert.ToString(linha("classe")), .Situacao = Convert.ToString(linha("sit")),
                    .EnderecoRua = Convert.ToString(linha("endereco")), .EnderecoCidade = Convert.ToString(linha("municip")),
                    .MediaConsumoMensal = Valor(linha("media"))})

                Dim medidor As New entidadeDm_Medidor With {.RotaItemId = item.Id, .Numero = Convert.ToString(linha("medidor"))}
                repAgencia.InsertMedidor(medidor)

                repAgencia.InsertMedidorCanal(New entidadeDm_medidorcanal With {
                    .MedidorId = medidor.Id, .Canal = 3, .CanalAtivo = 1,
                    .CanalFatorMultiplicacao = If(IsDBNull(linha("const")), 1, CDbl(linha("const"))),
                    .CanalLeituraAnterior = If(IsDBNull(linha("leit_ant")), 0, CDbl(linha("leit_ant")))})
            Next
        Catch ex As Exception
            erro = True
        End Try
    End Sub

    ''' <summary>Writes the readings the app sent back for the route (common, peak, intermediate, off-peak, irrigation, reverse) on leitmensal.</summary>
    Public Sub AtualizarDadosLeitura(ByVal strRota As String)
        Try
            For Each lido As entidadeAgenciaVirtual In repAgencia.SelectRetornoAPP(New entidadeAgenciaVirtual With {.ROTAS = "'" & strRota.Replace("'", "''") & "'"})
                repositorioBase.Executar(
                    "UPDATE `leitmensal` SET `leit_atual` = IFNULL(@comum, `leit_atual`), `leitura_atual_ponta` = IFNULL(@ponta, `leitura_atual_ponta`), " &
                    " `leitura_atual_intermediario` = IFNULL(@intermediario, `leitura_atual_intermediario`), `leitura_atual_fora_ponta` = IFNULL(@foraponta, `leitura_atual_fora_ponta`), " &
                    " `leit_irrigante_atual` = IFNULL(@irrigante, `leit_irrigante_atual`), `leit_reverso_atual` = IFNULL(@reverso, `leit_reverso_atual`), " &
                    " `ocorrenc` = IFNULL(@ocorrencia, `ocorrenc`), `dt_leit` = IFNULL(@data, `dt_leit`) " &
                    " WHERE `zona` = @zona AND `livro` = @livro AND `conta` = @conta",
                    New With {.comum = lido.canal_003_comum_leitura_atual, .ponta = lido.canal_004_ponta_leitura_atual,
                              .intermediario = lido.canal_006_intermediario_leitura_atual, .foraponta = lido.canal_008_foraponta_leitura_atual,
                              .irrigante = lido.canal_006_irrigante_leitura_atual,
                              .reverso = If(lido.canal_055_reverso_leitura_atual, lido.canal_103_reverso_leitura_atual),
                              .ocorrencia = lido.TipoOcorrenciaId, .data = lido.Atualizacao,
                              .zona = lido.Zona, .livro = lido.Livro, .conta = lido.Conta})
            Next
        Catch ex As Exception
            erro = True
        End Try
    End Sub

    ''' <summary>Takes the route back from the app: its items, consumers, meters, registers and photos leave agenciavirtual.</summary>
    Public Sub DesbloquearRota(ByVal strRota As String)
        Try
            Dim rotaItem As String = repositorioBase.NomeTabela("agenciavirtual", "dm_rotaitem")
            Dim medidor As String = repositorioBase.NomeTabela("agenciavirtual", "dm_medidor")
            Dim itens As String = "(SELECT `Id` FROM " & rotaItem & " WHERE `RotaId` = @rota)"
            repositorioBase.Executar("DELETE FROM " & repositorioBase.NomeTabela("agenciavirtual", "dm_medidorcanal") & " WHERE `MedidorId` IN (SELECT `Id` FROM " & medidor & " WHERE `RotaItemId` IN " & itens & ")", New With {.rota = strRota})
            For Each tabela In {"dm_foto", "dm_medidor", "dm_consumidor"}
                repositorioBase.Executar("DELETE FROM " & repositorioBase.NomeTabela("agenciavirtual", tabela) & " WHERE `RotaItemId` IN " & itens, New With {.rota = strRota})
            Next
            repositorioBase.Executar("DELETE FROM " & rotaItem & " WHERE `RotaId` = @rota", New With {.rota = strRota})
        Catch ex As Exception
            erro = True
        End Try
    End Sub

    Private Shared Function Valor(ByVal campo As Object) As Integer?
        If IsDBNull(campo) OrElse Not IsNumeric(campo) Then Return Nothing
        Return CInt(campo)
    End Function

End Class
