Imports System.Windows.Forms
Imports dalmera.BLL.Repositorio
Imports dalmera.UI.Desktop
Imports Xunit

' The database's functions (database/817_funcoes.sql) through the screens and queries that call them, in the running
' program (Programa), on invoices of their own of the seeded unit 071.01.000001 (ids 99090x).
<Collection("Programa")>
Public Class FuncoesBancoTests
    Private ReadOnly p As Programa

    Public Sub New(p As Programa)
        Me.p = p
    End Sub

    Private Shared Sub Faturas(ParamArray valores() As String)
        repositorioBase.Executar("DELETE FROM `nf` WHERE `numnf` BETWEEN 990900 AND 990999")
        For Each v In valores
            repositorioBase.Executar("INSERT INTO `nf` (`numnf`, `mesano`, `mesano_ref`, `anomes_fat`, `zona`, `livro`, `conta`, `unid_id`, `cons_id`, `grupo`, `ta`, `codclas`, " &
                                     "`flgst`, `dataleitant`, `dataleit`, `dataem`, `itensserv`, `cancelada_numnf`, `cancelada_mesano`) VALUES " & v)
        Next
    End Sub

    ' Consulta Média: the average and the last consumptions of the unit before the month, over its invoices not
    ' cancelled, each in the month it was first billed (the rebill 990903 of 11/2019 counts as 10/2019); months before
    ' the invoices of the seed and of the other tests.
    <Fact>
    Public Sub ConsultaMedia_MediaEUltimosConsumosPeloMesOriginal()
        Faturas("(990901, '09/2019', 201909, 201909, '071', '01', '000001', 710001, 710001, 'B', '01B100', '9101', 'P', '2019-08-01', '2019-09-01', '2019-09-05', '030201008?100$;', NULL, NULL)",
                "(990902, '10/2019', 201910, 201910, '071', '01', '000001', 710001, 710001, 'B', '01B100', '9101', 'C', '2019-09-01', '2019-10-01', '2019-10-05', '030201008?900$;', NULL, NULL)",
                "(990903, '11/2019', 201911, 201911, '071', '01', '000001', 710001, 710001, 'B', '01B100', '9101', '', '2019-09-01', '2019-10-01', '2019-11-05', '030201008?300$;', 990902, '10/2019')")
        Try
            p.Menu("mnuRelatorios_Faturas_ConsultaMedia")
            Dim tela = p.Tela("frmPesquisaConsumoMedia")
            p.Ui(Sub()
                     CType(Programa.Controle(tela, "dtpMesAno"), DateTimePicker).Value = #11/1/2019#
                     Programa.Controle(tela, "cmbRota").Text = "0710"
                 End Sub)
            p.Post(Sub() CType(Programa.Controle(tela, "btPesquisar"), Button).PerformClick())
            p.Esperar(Function() Programa.Aberta("FrmBarraProgressoGenerica") Is Nothing AndAlso TypeOf CType(Programa.Controle(tela, "dtgResult"), DataGridView).DataSource Is DataTable)
            p.Ui(Sub()
                     Dim linha = CType(CType(Programa.Controle(tela, "dtgResult"), DataGridView).DataSource, DataTable).Select("conta = '000001'").Single()
                     Assert.Equal(200D, Convert.ToDecimal(linha("media")))
                     Assert.Equal("10/2019: 300 | 09/2019: 100", linha("UltimosConsumos"))
                     tela.Close()
                 End Sub)
        Finally
            Faturas()
        End Try
    End Sub

    ' Transferência Tusd (Novo): the tariffs of the reading period, each in proportion to its days (16 at the seeded 800
    ' and 14 at 600 R$/MWh give 0,706667 R$/kWh); the TUSD and TE parts likewise (the seeded TUSD 300, TE 500 then 300).
    <Fact>
    Public Sub TransferenciaTusd_TarifaProporcionalAosDiasDoPeriodo()
        Const Minhas As String = "DELETE FROM `tarifa` WHERE `num` IN ('01B1011101', '01B1011301') AND `referencia` = '2026-11-01'"
        repositorioBase.Executar(Minhas)
        repositorioBase.Executar("INSERT INTO `tarifa` (`num`, `referencia`, `valor`) VALUES ('01B1011101', '2026-11-01', 600), ('01B1011301', '2026-11-01', 300)")
        Faturas("(990904, '11/2026', 202611, 202611, '071', '01', '000001', 710001, 710001, 'B', '01B100', '9101', '', '2026-10-16', '2026-11-15', '2026-11-16', '030201009?100$;030202009?55$;', NULL, NULL)")
        Try
            p.Menu("mnuRelatorio_Outros_MediaTusdNovo")
            Dim tela = p.Tela("frmRelTransferenciaTusd")
            p.Ui(Sub() Programa.Controle(tela, "dtpMesAnoDe").Text = "11/2026")
            p.Post(Sub() CType(Programa.Controle(tela, "btnProcessarDados"), Button).PerformClick())
            p.Esperar(Function() Programa.Aberta("FrmBarraProgressoGenerica") Is Nothing AndAlso CType(Programa.Controle(tela, "btnImprimir"), Button).Enabled)
            Dim tarifas = repositorioBase.ConsultarTabela("SELECT `tarifa_total`, `tarifa_tusd`, `tarifa_te` FROM `aux_media_tusd_tarifas` WHERE `dataleit` = '2026-11-15'").Rows(0)
            Assert.Equal({0.706667D, 0.3D, 0.406667D}, {tarifas(0), tarifas(1), tarifas(2)}.Select(Function(v) Convert.ToDecimal(v)).ToArray())
            p.Ui(Sub() tela.Close())
        Finally
            Faturas()
            repositorioBase.Executar(Minhas)
        End Try
    End Sub

    ' The queries of the TSEE DMR (the address without accents, the unit's UTM coordinates as latitude and longitude)
    ' and of the NF3e's identification (the access key's modulo-11 check digit).
    <Fact>
    Public Sub DmrEIdentificacaoNF3e_EnderecoSemAcentosEDigitoDaChave()
        repositorioBase.Executar("UPDATE `uc_faturamento` SET `end` = 'RUA SÃO JOÃO' WHERE `id` = 710001")
        repositorioBase.Executar($"INSERT INTO `{gstrBDCMelreLia}`.`uc` (`unid_id_fatwin`, `nox`, `noy`) VALUES (710001, '597000', '8275000')")
        Faturas("(990905, '11/2026', 202611, 202611, '071', '01', '000001', 710001, 710001, 'B', '01B100', '9105', '', '2026-10-16', '2026-11-15', '2026-11-16', '030201009?100$;', NULL, NULL)")
        Try
            p.Menu("mnuMovimentacaoArquivos_EmissaoTseeDmr")
            Dim tela = p.Tela("frmEmissaoTseeDmr_v2")
            p.Ui(Sub()
                     CType(Programa.Controle(tela, "dtpMesAno"), DateTimePicker).Value = #11/1/2026#
                     Dim dmr = CType(tela.GetType().GetMethod("Retorna_DMR_Anual").Invoke(tela, Nothing), DataTable)
                     Assert.Equal("RUA SAO JOAO, 71", dmr.Select("numnf = 990905").Single()("logradouro"))
                     Dim novo = CType(tela.GetType().GetMethod("Retorna_DMR_Novo").Invoke(tela, Nothing), DataTable).Select("CodUC = '07101000001'").Single()
                     Assert.Equal({"-15,600936", "-56,095193"}, {novo("MdaLatitudeUC"), novo("MdaLongitudeUC")})
                     tela.Close()
                 End Sub)
            Dim ide = BuscaDadosNF3e("ide", "990905", "202611").Rows(0)
            Dim chave = CStr(ide("chNF3e"))
            Dim soma = Enumerable.Range(0, 43).Sum(Function(i) CInt(chave(42 - i).ToString()) * (2 + i Mod 8))
            Assert.Equal(If(soma Mod 11 < 2, 0, 11 - soma Mod 11).ToString(), chave.Substring(43))
        Finally
            Faturas()
            repositorioBase.Executar("UPDATE `uc_faturamento` SET `end` = 'RUA DAS PALMEIRAS' WHERE `id` = 710001")
            repositorioBase.Executar($"DELETE FROM `{gstrBDCMelreLia}`.`uc` WHERE `unid_id_fatwin` = 710001")
        End Try
    End Sub

    ' BuscaValorItem, as the reports call it on an invoice's items: the entries whose code starts with the search
    ' are summed, and the excluded code 0302080099 adds nothing, also when it follows another entry.
    <Fact>
    Public Sub BuscaValorItem_CodigoExcluidoNaoSomaOValorDaEntradaAnterior()
        Assert.Equal(5.0, BuscaValorItem("0302080090?5$;0302080099?3$;", "030208"))
    End Sub

    ' CalcConsumoLido, as Leitura Manual calls it: a meter of two digits that turned past 99 (95, then 5) consumed 10.
    <Fact>
    Public Sub CalcConsumoLido_MedidorDeDoisDigitosQueVirou()
        Assert.Equal(10.0, CalcConsumoLido(95, 5, 1, 0, 0, 0))
    End Sub

    ' The start's database update (db_update.txt in the program's folder): a block whose statement ends with "/"
    ' stores its number at "--- END", so the next start does not run it again.
    <Fact>
    Public Sub AtualizaBancoDeDados_GuardaONumeroDoBlocoTerminadoEmBarra()
        Dim app = GetType(frmLogin).Assembly.GetType("dalmera.UI.Desktop.My.MyProject").GetProperty("Application", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public).GetValue(Nothing)
        Dim pasta = CType(app.GetType().GetProperty("Info").GetValue(app), ApplicationServices.AssemblyInfo).DirectoryPath
        Dim arquivo = IO.Path.Combine(pasta, "db_update.txt")
        IO.File.WriteAllLines(arquivo, {"--- BEG # 0001", "UPDATE `configuracoes` SET `valor_padrao` = '0' WHERE `nome` = 'sistema.versaoBancoDados'", "/", "--- END"})
        Try
            p.Ui(Sub() AtualizaBancoDeDados())
            Assert.Equal("1", CStr(GetConfig("sistema.versaoBancoDados")))
        Finally
            IO.File.Delete(arquivo)
            repositorioBase.Executar("UPDATE `configuracoes` SET `valor` = '0' WHERE `nome` = 'sistema.versaoBancoDados'")
        End Try
    End Sub

    ' DownloadFile, as the update at the start calls it: a server that sends the file in chunks (no length) gives
    ' the whole file.
    <Fact>
    Public Sub DownloadFile_RespostaEmPartesGravaOArquivoInteiro()
        Dim conteudo = Text.Encoding.ASCII.GetBytes(New String("x"c, 20000))
        Dim ouvinte As New Net.HttpListener()
        Dim porta = 18000 + New Random().Next(1000)
        ouvinte.Prefixes.Add($"http://127.0.0.1:{porta}/")
        ouvinte.Start()
        Dim servidor = Threading.Tasks.Task.Run(Sub()
                                                    Dim contexto = ouvinte.GetContext()
                                                    contexto.Response.SendChunked = True
                                                    contexto.Response.OutputStream.Write(conteudo, 0, conteudo.Length)
                                                    contexto.Response.Close()
                                                End Sub)
        Dim destino = IO.Path.Combine(IO.Path.GetTempPath(), "download_teste_" & Date.Now.Ticks)
        Try
            Dim retorno = p.Ui(Function() DownloadFile($"http://127.0.0.1:{porta}/update.dat", destino))
            Assert.Equal("", retorno)
            Assert.Equal(conteudo, IO.File.ReadAllBytes(destino))
        Finally
            ouvinte.Close()
            IO.File.Delete(destino)
        End Try
    End Sub

    ' ValidaBandeira, as the start and Faturamento Grupo A call it: the flag in force here (AMARELA 1,5) is the central
    ' table's low-income flag of the same date (VERDE 1,0, low income AMARELA 1,5), so the two agree.
    <Fact>
    Public Sub ValidaBandeira_BandeiraIgualABaixaRendaDaCentral()
        Dim central = repositorioBase.NomeTabela("selteza", "bandeiras")
        Dim limpar = Sub()
                         repositorioBase.Executar("DELETE FROM `bandeiras` WHERE `id` = 99701")
                         repositorioBase.Executar($"DELETE FROM {central} WHERE `id` = 99701")
                         repositorioBase.Executar("DELETE FROM `tipo_bandeira` WHERE `id` IN (99701, 99702)")
                     End Sub
        limpar()
        repositorioBase.Executar("INSERT INTO `tipo_bandeira` (`id`, `descricao`) VALUES (99701, 'VERDE'), (99702, 'AMARELA')")
        repositorioBase.Executar("INSERT INTO `bandeiras` (`id`, `idtipo_bandeira`, `vigencia`, `valor`, `aprovacao`) VALUES (99701, 99702, '2026-12-01', 1.5, 1)")
        repositorioBase.Executar($"INSERT INTO {central} (`id`, `idtipo_bandeira`, `valor`, `idtipo_bandeira_bx`, `valor_bx`, `vigencia`, `aprovacao`) VALUES (99701, 99701, 1.0, 99702, 1.5, '2026-12-01', 1)")
        Try
            Assert.True(p.Ui(Function() ValidaBandeira()))
        Finally
            limpar()
        End Try
    End Sub

    ' PegaCargaInstalada, as Cadastro de Unidades Consumidoras shows it: quantity times the equipment's load, summed;
    ' an equipment no longer in the list of loads adds nothing (3 x 100 W, then 2 of a removed one: 300).
    <Fact>
    Public Sub PegaCargaInstalada_EquipamentoSemCargaNaoRepeteOAnterior()
        Dim limpar = Sub()
                         repositorioBase.Executar("DELETE FROM `cargaunid` WHERE `unid_id` = 998001")
                         repositorioBase.Executar("DELETE FROM `cargaequip` WHERE `cod_equipamento` IN (99801, 99802)")
                     End Sub
        limpar()
        repositorioBase.Executar("INSERT INTO `cargaequip` (`cod_equipamento`, `equipamento`, `carga`) VALUES (99801, 'GELADEIRA', 100)")
        repositorioBase.Executar("INSERT INTO `cargaunid` (`unid_id`, `grupo`, `cod_equipamento`, `qtd`) VALUES (998001, 'B', 99801, 3), (998001, 'B', 99802, 2)")
        Try
            Assert.Equal(300.0, PegaCargaInstalada(998001, "B"))
        Finally
            limpar()
        End Try
    End Sub

    ' GetMsgBaixaRenda, as the invoices call it with the month (yyyyMM): the low-income notice of the unit's group in
    ' the month's schedule, its %AAAA% the year and %DD/MM/AAAA% the schedule's update deadline.
    <Fact>
    Public Sub GetMsgBaixaRenda_AnoDoAvisoComQuatroDigitos()
        Dim limpar = Sub()
                         repositorioBase.Executar("DELETE FROM `caduni_dados` WHERE `ano_mes` = 203203 AND `id_caduni_grupos` = 99901")
                         repositorioBase.Executar("DELETE FROM `caduni_cronograma` WHERE `ano` = 2032 AND `id_caduni_grupos` = 99901")
                         repositorioBase.Executar("DELETE FROM `caduni_grupos_mensagens` WHERE `ano` = 2032 AND `id_caduni_grupos` = 99901")
                     End Sub
        limpar()
        repositorioBase.Executar("INSERT INTO `caduni_dados` (`ano_mes`, `zona`, `livro`, `conta`, `id_caduni_grupos`, `data_inicio_mensagem`, `data_limite_atualizacao`) " &
                                 "VALUES (203203, '071', '01', '000001', 99901, '2032-03-01', '2032-04-30')")
        repositorioBase.Executar("INSERT INTO `caduni_cronograma` (`ano`, `id_caduni_grupos`, `id_caduni_processos`, `dt_anomes_inicio_mensagem`, `dt_limite_atualizacao`, `dt_anomes_cancelamento`) " &
                                 "VALUES (2032, 99901, 99902, '2032-03-01', '2032-04-30', '2032-06-01')")
        repositorioBase.Executar("INSERT INTO `caduni_grupos_mensagens` (`ano`, `id_caduni_grupos`, `id_caduni_processos`, `id_caduni_tipos_mensagens`, `descricao_caduni_mensagens`) " &
                                 "VALUES (2032, 99901, 99902, 1, 'Atualize o cadastro de %AAAA% até %DD/MM/AAAA%.')")
        Try
            Assert.Equal("Atualize o cadastro de 2032 até 30/04/2032.", GetMsgBaixaRenda(203203, "071", "01", "000001", #3/15/2032#))
        Finally
            limpar()
        End Try
    End Sub

    ' FormataData, as Devoluções formats its date field (day, month and year typed without separators): a day past
    ' the month's end becomes the last day of that month in the year typed (31022024: 29/02/2024, a leap year).
    <Fact>
    Public Sub FormataData_UltimoDiaDoMesNoAnoDigitado()
        Assert.Equal("29/02/2024", p.Ui(Function() FormataData(New TextBox With {.Text = "31022024"}, 2)))
    End Sub
End Class
