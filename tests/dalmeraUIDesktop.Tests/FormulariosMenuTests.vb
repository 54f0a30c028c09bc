' Drives the running desktop program through its main menu as a user would, with one check for
' every screen plus two end-to-end checks of single screens. Abrir posts the click on a menu item
' and waits until the handler has returned or a screen has finished loading. It then names the
' first screen opened, closes and disposes everything that opened, and collects the error boxes
' and exceptions that came after the click. The menu test runs Abrir for each item in turn,
' starting the program again whenever an item ended it, and holds the results against
' AindaAbremComErro in both directions. The other two tests fill in one screen each and check the
' file or report it produces; the report test first inserts its rows by SQL and removes them
' afterwards.
Imports System.Windows.Forms
Imports Xunit

' Every screen of frmPrincipal's menu opens from its item in the program started as suporte (runs of its own:
' Programa), as a user opens it: the item's handler builds it, its InitializeComponent and Load run, its resources load, and it shows no
' error box (the texts of the program's Catch blocks: "Ocorreu o Erro: ...", "Ocorreu um Erro Inesperado...",
' "... Erro ...") and no exception escapes its handler or ends the program (which then starts again for the next item). A failure
' names the screen (or the item, when none opened) and the box's text.
Public Class FormulariosMenuTests

    ' The items whose handler opens a screen (not Baixar Pix Fatura Mobile and Gerar Reaviso Automático, which run their
    ' jobs in a window).
    Private Shared ReadOnly ItensDoMenu As String() = {
        "mnuCadastros_UnidadesConsumidoras", "mnuCadastros_Enderecos_Cidades", "mnuCadastros_Enderecos_Distritos",
        "mnuCadastros_Enderecos_Bairros", "mnuCadastros_Enderecos_Logradouros",
        "mnuCadastros_Enderecos_Transferencias", "mnuCadastros_Auxiliares_Bancos", "mnuCadastros_Auxiliares_Classes",
        "mnuCadastros_Auxiliares_Cargas", "mnuCadastros_Auxiliares_ConveniosTaxasDiversos",
        "mnuCadastros_Auxiliares_Executores", "mnuCadastros_Auxiliares_Feriados",
        "mnuCadastros_Auxiliares_Ocorrecias", "mnuCadastros_Auxiliares_MensagensPadroesFaturas",
        "mnuCadastros_Auxiliares_Tensao", "mnuCadastros_Auxiliares_Regiao", "mnuCadastros_Auxiliares_Rota",
        "mnuCadastros_Auxiliares_Leiturista", "mnuCadastros_Auxiliares_CadContasContabilizacao",
        "mnuCadastros_Auxiliares_CADRNF", "mnuCadastros_Auxiliares_PrecosMae", "mnuCadastros_Auxiliares_ContratoskWh",
        "mnuCadastros_Auxiliares_ControleUltrapassagemDevolucao", "mnuCadastros_Auxiliares_IluminacaoPublica",
        "mnuCadastros_Auxiliares_NovaTarifas", "mnuCadastros_Auxiliares_Tarifas", "mnuCadastros_Auxiliares_Tributos",
        "mnuCadastros_Auxiliares_CorrecaoMonetaria", "mnuCadastros_Auxiliares_CadastroClasseCodigos",
        "mnuCadastros_IndicadoresContinuidade_TabelaMetasDICFICDMIC",
        "mnuCadastros_IndicadoresContinuidade_ImportarIndicadores", "mnuCadastros_Medicao_Auxiliar_Fabricantes",
        "mnuCadastros_Medicao_Auxiliar_Situacao", "mnuCadastros_Medicao_Auxiliar_Disjuntor",
        "mnuCadastros_Medicao_Auxiliar_BobinaCorrente", "mnuCadastros_Medicao_Auxiliar_BobinaTensao",
        "nuCadastros_Medicao_Auxiliar_TipoPadraoMedicao", "mnuCadastros_Medicao_Auxiliar_TipoGrandezaMedicao",
        "mnuCadastros_Medicao_Auxiliar_TipoFases", "mnuCadastros_Medicao_Auxiliar_TipoMedidor",
        "mnuCadastros_Medicao_Medidor", "mnuCadastros_Medicao_Ramal_Ramal", "mnuCadastros_Medicao_ImprimeFichaUCBT",
        "mnuCadastros_Medicao_ConsultaAlteracoes", "mnuCadastros_Medicao_ExportaImprimeDadosMedicao",
        "mnuCadastros_Comercial_Classificacao_Grupos", "mnuCadastros_Comercial_Classificacao_Tipos",
        "mnuCadastros_Comercial_Setores_Grupos", "mnuCadastros_Comercial_Setores_Setor",
        "mnuCadastros_Comercial_Setores_Usuarios", "mnuCadastros_Comercial_Bandeiras_TipoBandeira",
        "mnuCadastros_Comercial_Bandeiras_Bandeiras", "mnuNewCadastros_Comercial_Bandeiras_TipoBandeira",
        "mnuNewCadastros_Comercial_Bandeiras_Bandeiras", "mnuLeiturasFaturamento_GrupoA_Calculo",
        "mnuLeiturasFaturamento_GrupoA_ImportarLeituras", "mnuLeiturasFaturamento_GrupoB_CadernoLeitura",
        "mnuLeiturasFaturamento_GrupoB_EnviarReceberDadosPalm",
        "mnuLeiturasFaturamento_GrupoB_AnalizeProcessamentoFaturas", "mnuLeiturasFaturamento_GrupoB_FaturaAvulsa",
        "mnuLeiturasFaturamento_GrupoB_AutoLeitura", "mnuLeiturasFaturamento_GrupoB_RefaturamentoCanceladas",
        "mnuLeiturasFaturamento_GrupoB_RelatorioOcorrencias", "mnuLeiturasFaturamento_GrupoB_AnaliseLeituraMedia",
        "mnuLeiturasFaturamento_GrupoB_EnviarRotaParaLeituraDoAPP", "mnuLeiturasFaturamento_GrupoB_FatPorAgrup",
        "FaturaFinalToolStripMenuItem", "mnuLeiturasFaturamento_DeclaracaoQuitacao", "ReavisoToolStripMenuItem",
        "mnuLeiturasFaturamento_CalculoFaturaComplementar", "mnuLeiturasFaturamento_ImpressaoFaturas",
        "mnuLeiturasFaturamento_FaturaEmail", "mnuLeiturasFaturamento_CalculoNivelTensao",
        "mnuLeiturasFaturamento_ReorganizarRotas", "mnuLeiturasFaturamento_CancelamentoFaturas",
        "mnuLeiturasFaturamento_Finalizar_Rota", "mnuLeiturasFaturamento_Finalizar_Mes",
        "mnuMovimentacaoArquivos_Bancos_Remessa", "mnuMovimentacaoArquivos_Bancos_Boleto",
        "mnuMovimentacaoArquivos_Bancos_Boleto_Pagos_Pix", "mnuMovimentacaoArquivos_CriacaoPixECodigoBarras",
        "mnuMovimentacaoArquivos_RetornoBanco", "mnuMovimentacaoArquivos_Bancos_ConsultaBoleto",
        "mnuMovimentacaoArquivos_Bancos_Liberar_Fatura_Mobile",
        "mnuMovimentacaoArquivos_Grafica",
        "mnuMovimentacaoArquivos_CargasSGD", "mnuMovimentacaoArquivos_ExportaMaioresDevedores",
        "mnuMovimentacaoArquivos_ArquivoAneel", "mnuMovimentacaoArquivos_NIS",
        "mnuMovimentacaoArquivos_ControleSubvencao", "mnuMovimentacaoArquivos_SorteioUnidadesConsumidoras",
        "mnuMovimentacaoArquivos_RessarcimentoIndicadores", "mnuMovimentacaoArquivos_RessarcimentoIndicadoresTotal",
        "mnuMovimentacaoArquivos_RessarcimentoIndicadoresTotalAno", "mnuMovimentacaoArquivos_Convenio115",
        "mnuMovimentacaoArquivos_EnviarDadosConsLivresSef", "mnuMovimentacaoArquivos_ImportarDadosConsLivresSef",
        "mnuMovimentacaoArquivos_EnviarBxRendaJul2010", "mnuMovimentacaoArquivos_EmissaoTseeDmr",
        "mnuMovimentacaoArquivos_ExportaFaturas", "mnuMovimentacaoArquivos_ExportaDadosAna",
        "mnuMovimentacaoArquivos_ExportaSubvencoes", "mnuMovimentacaoArquivos_NF3E_Exportar",
        "mnuMovimentacaoArquivos_NF3E_Cancelar", "mnuMovimentacaoArquivos_NF3E_Consultar",
        "mnuMovimentacaoConsultarFaturaPendente", "mnuMovimentacaoArquivos_NF3E_Substituir",
        "mnuMovimentacaoArquivos_ExportaRelatorios", "mnuMovimentacaoArquivos_ExportarDevec",
        "mnuRecebimentos_DebitoContaCorrente_Remessa", "mnuRecebimentos_DebitoContaCorrente_Boleto",
        "mnuRecebimentos_DiretoArrecadadores", "MenuArrecadacaoManual", "mnuRecebimentos_Devolucoes",
        "mnuAtendimentoComercialUC_Faturamentos",
        "mnuAtendimentoComercial_DeclaracaoQuitacaoAnualDebitos", "mnuAtendimentoComercial_ReavisoCorte_Reaviso",
        "mnuAtendimentoComercial_ReavisoCorte_ConfereReaviso", "mnuAtendimentoComercial_ReavisoCorte_RegistroEntrega",
        "mnuAtendimentoComercial_ReavisoCorte_Corte", "mnuAtendimentoComercial_ReavisoCorte_RegistrarCorte",
        "mnuAtendimentoComercial_ReavisoCorte_RegistrarCorteEspecial",
        "mnuAtendimentoComercial_ReavisoCorte_RelatorioControleReavisos",
        "mnuAtendimentoComercial_ReavisoCorte_RelatorioReavisosEstatistico",
        "mnuAtendimentoComercial_ControleCadUnico", "mnuRelatorio_ConferenciaFaturamento",
        "mnuRelatorio_Fechamento_TotalFaturamentoMes911", "mnuRelatorio_Fechamento_TotalFaturamentoAnual",
        "mnuRelatorio_Fechamento_ReativosDemandaUltrapassagem", "mnuRelatorio_Fechamento_ReceitaBandeiras",
        "mnuRelatorio_Fechamento_IcmsSpeedFiscal", "mnuRelatorio_Fechamento_RendaNaoFaturada",
        "mnuRelatorio_Fechamento_RetencoesPeriodo", "mnuRelatorio_Fechamento_Samp945",
        "mnuRelatorio_Fechamento_TotalConsumidoresBaixaRendaMes", "mnuRelatorio_Fechamento_EmissaoPlanilhaBaixaRenda",
        "mnuRelatorio_Fechamento_EmissaoPlanilhaAnexoVI", "mnuRelatorio_Fechamento_TotalFaturamentoMesVw",
        "mnuRelatorios_Faturas_Canceladas", "mnuRelatorio_UC_Sem_Fatura", "mnuRelatorio_AcimaAbaixoDaMedia",
        "mnuRelatorios_Faturas_ConsultaMedia", "mnuRelatorio_Conferencia_Consumo", "mnuRelatorio_DataDeLeitura",
        "FaturasCanceladasToolStripMenuItem", "mnuRelatorio_Arrecadacao_Recebimentos98",
        "mnuRelatorio_Arrecadacao_RecebimentosDia", "mnuRelatorio_Arrecadacao_RecebimentosDiaBanco",
        "mnuRelatorio_Arrecadacao_RecebimentosDiaBancoClasse", "mnuRelatorio_Arrecadacao_DuplicidadePagamento",
        "FaturasPagasBancosToolStripMenuItem", "mnuRelatorio_Arrecadacao_Recebimentos",
        "mnuRelatorio_EmAbertos_ConsumidoresAbertoMes_Novo", "mnuRelatorio_EmAbertos_ConsumidoresAbertoPeriodo",
        "mnuRelatorio_EmAbertos_TotalVencidosVencer", "mnuRelatorio_EmAbertos_ConsumidoresVencimento",
        "mnuRelatorio_Terceiros_IluminacaoPublica", "mnuRelatorio_Terceiros_Convenios",
        "mnuRelatorio_Servicos_ServicosTaxados", "mnuRelatorio_Servicos_ConveniosDiversos",
        "mnuRelatorio_Outros_PCLD_Novo", "mnuRelatorio_Outros_ReservaPDD", "mnuRelatorio_Outros_Reserva",
        "mnuRelatorio_Outros_ReservaSintetico", "mnuRelatorio_Outros_Mercado",
        "mnuRelatorio_Outros_EstatisticaOperacao", "mnuRelatorio_Outros_Diversos",
        "mnuRelatorio_Outros_DesligadosLigadosFase", "mnuRelatorio_Outros_MediaTusd",
        "mnuRelatorio_Outros_MediaTusdNovo", "mnuRelatorio_Outros_Nis",
        "mnuRelatorio_Outros_Reclamacoes_ReclamacaoGeral", "mnuRelatorio_Outros_OrdemServico",
        "mnuRelatorio_Outros_Medidores", "mnuRelatorio_Outros_Pee", "mnuRelatorio_Outros_Gtf",
        "mnuRelatorio_Outros_LactoCvTxDv", "mnuRelatorio_Outros_PEE_Periodo", "mnuRelatorio_Outros_BonusItaipu",
        "mnuRelatorio_Outros_MediaConsumos", "mnuRelatorio_Outros_Inadimplencia", "mnuRelatorio_Outros_EnvioEmail",
        "mnuRelatorio_MicroGeracao_Movimentacao", "mnuRelatorio_MicrogeradorXVinculados",
        "mnuRelatorio_Outros_Consumidores", "mnuRelatorio_Outros_LogLeituristaRota",
        "mnuRelatorio_Outros_Parcelamento", "mnuFerramentas_Utilitarios_EditorConfiguracoes",
        "mnuFerramentas_Controle_Usuarios", "mnuFerramentas_Controle_Permissoes",
        "mnuFerramentas_BancoDados_Configurar", "mnuFerramentas_BancoDados_Backup",
        "mnuFerramentas_BancoDados_RestaurarBackup", "mnuFerramentas_BancoDados_ExecutaComandos",
        "mnuFerramentas_FazerBackupBancoDados", "mnuFerramentas_Faturamento_VoltarFaturaArrecadacao",
        "mnuFerramentas_Faturamento_VoltarFaturaArrecadacao_A_IP", "mnuFerramentas_Faturamento_IsentaMultaJuroCM",
        "mnuFerramentas_Faturamento_ConveniosDiversosTaxas", "mnuFerramentas_Faturamento_MetaDesconto",
        "mnuFerramentas_Faturamento_Fotos", "mnuFerramentas_Faturamento_GerencialMelreLia",
        "mnuFerramentas_ExportaContabilidade", "mnuFerramentas_Servicos", "SaldoMovimentaçãoToolStripMenuItem",
        "mnuFerramentas_Email", "TestesToolStripMenuItem"}

    ' The screens (or items, where none opens) that still show an error box or end the program: frmCadastroPermissaoMenu's
    ' box is uxtheme.dll's SetWindowTheme, which Mono lacks. A screen leaves the list when it opens clean: the test fails
    ' while it stays on it.
    Private Shared ReadOnly AindaAbremComErro As String() = {"frmCadastroPermissaoMenu"}

    ' Clicks the item and waits for its screen, its Load ended (Show returns after Load; ShowDialog once the screen is
    ' closed; a Load that asks for a file or folder is closed in its dialog), closes what it opened; returns the
    ' screen's name and the error boxes and exception it gave.
    Private Shared Function Abrir(p As Programa, principal As Form, nome As String) As (String, List(Of String))
        ' The lambda reads the open forms again on every call, so each check sees screens opened
        ' or closed since the last one; the main form and message boxes are left out, so an error
        ' box alone never counts as the item's screen.
        Dim telas As Func(Of List(Of Form)) = Function() Programa.Abertas().Where(Function(f) f IsNot principal AndAlso f.GetType().Name <> "MessageBoxForm").ToList()
        ' The item is found by its name among the MenuPrincipal strip's items, reading the
        ' controls through Ui.
        Dim opcao = p.Ui(Function() Programa.Item(CType(Programa.Controle(principal, "MenuPrincipal"), MenuStrip).Items, nome))
        ' Marks where this item's boxes begin: if earlier items left 12 texts, only texts from
        ' index 12 on are checked at the end.
        Dim antes = p.Caixas.Textos.Count
        ' Set by the posted click once the handler returns or throws; the waits below read it from
        ' the test's side.
        Dim terminou As Boolean = False
        ' Stays the item's name when no screen is found, so a failure still names something.
        Dim tela As String = nome
        Dim erros As New List(Of String)
        ' Posted rather than run through Ui, because a handler that calls ShowDialog only returns
        ' once its screen is closed, and the closing is done below while it waits.
        p.Post(Sub()
                   Try
                       opcao.PerformClick()
                   Catch ex As Exception
                       ' An exception that escapes the handler is kept as its type and message
                       ' instead of reaching the program.
                       erros.Add(ex.GetType().Name & ": " & ex.Message)
                   Finally
                       ' Set in Finally so that the waits also end when the handler throws.
                       terminou = True
                   End Try
               End Sub)
        Try
            Try
                ' Ends as soon as the handler has returned, or a screen is open while Carregando
                ' reports false; a TimeoutException is swallowed so that a slow or stuck screen is
                ' still named and closed.
                p.Esperar(Function() terminou OrElse (telas().Any() AndAlso Not Programa.Carregando()), 20)
            Catch ex As TimeoutException
            End Try
            ' frmAguarde is skipped so that a waiting form shown during loading is not taken for
            ' the screen; with no form left, ?. gives Nothing and If falls back to the item's
            ' name.
            tela = p.Ui(Function() If(telas().FirstOrDefault(Function(f) f.GetType().Name <> "frmAguarde")?.GetType().Name, nome))
            ' Gathers every form closed across the repeated checks, so each can be disposed once
            ' afterwards.
            Dim fechadas As New HashSet(Of Form)
            p.Esperar(Function()
                          ' Reversed so the newest form, such as a dialog over its screen, closes
                          ' before the one beneath it; ToList takes a copy before Close changes
                          ' the open forms.
                          telas().AsEnumerable().Reverse().ToList().ForEach(Sub(f)
                                                                                fechadas.Add(f)
                                                                                f.Close()
                                                                            End Sub)
                          ' Both conditions are needed: a ShowDialog screen keeps its handler
                          ' running until it is closed, and closing repeats until the handler is
                          ' done and nothing else is open.
                          Return terminou AndAlso Not telas().Any()
                      End Function)
            ' A modal screen is not disposed by its Close: left to the finalizer, Mono's Form.Dispose lays out its
            ' owner's controls off the program's thread and throws, which ends the test run.
            p.Ui(Sub() fechadas.ToList().ForEach(Sub(f) f.Dispose()))
        Catch ex As Exception
            ' A failure while waiting, closing or disposing is recorded with its inner exception's
            ' message added when there is one.
            erros.Add(ex.Message & If(ex.InnerException Is Nothing, "", " (" & ex.InnerException.Message & ")"))
        End Try
        ' Only this item's boxes whose text starts with "Ocorreu" or contains "Erro" count, placed
        ' ahead of the exceptions; a plain confirmation box is ignored.
        erros.InsertRange(0, p.Caixas.Textos.Skip(antes).Where(Function(t) t.StartsWith("Ocorreu") OrElse t.Contains("Erro")).ToList())
        ' Item1 is the screen's name (or the item's), Item2 its errors, empty when it opened with
        ' no box.
        Return (tela, erros)
    End Function

    ''' <summary>
    ''' One fact covers every item, so one started program serves many items and is replaced only
    ''' when an item ends it.
    ''' </summary>
    <Fact>
    Public Sub CadaTelaDoMenu_AbreSemCaixaDeErro()
        Dim falhas As New List(Of String)
        ' Each screen counts once: a screen reached from two items reports only its first failure.
        ' The final check also reads this set to learn which listed screens really failed.
        Dim comErro As New HashSet(Of String)
        Dim p As Programa = Nothing
        Dim principal As Form = Nothing
        Try
            For Each nome In ItensDoMenu
                ' Started on the first item and again after any item that ended the program, so
                ' one crash does not fail every later item.
                If p Is Nothing OrElse p.Terminou Then
                    ' The ended program is disposed before its replacement starts.
                    p?.Dispose()
                    p = New Programa("suporte", "suporte")
                    ' Taken again for each new program, because Abrir leaves the main form out by
                    ' reference.
                    principal = p.Principal()
                End If
                Dim aberta As (String, List(Of String))
                Try
                    ' An exception outside Abrir's own Catch, such as from finding the item, is
                    ' recorded against the item's name.
                    aberta = Abrir(p, principal, nome)
                Catch ex As Exception
                    aberta = (nome, New List(Of String) From {ex.Message})
                End Try
                ' Add returns False for a name already seen, and AndAlso stops there. A screen on
                ' AindaAbremComErro is still added to comErro but is not reported; for example,
                ' frmCadastroPermissaoMenu with its box goes into comErro only.
                If aberta.Item2.Any() AndAlso comErro.Add(aberta.Item1) AndAlso Not AindaAbremComErro.Contains(aberta.Item1) Then
                    ' The failure line is the name and then every error, joined with " | ".
                    falhas.Add(aberta.Item1 & ": " & String.Join(" | ", aberta.Item2))
                End If
            Next
        Finally
            ' In Finally so that the last program is disposed even when the loop throws.
            p?.Dispose()
        End Try
        ' The reverse check: a listed screen that gave no error is absent from comErro, so Except
        ' keeps it and it is reported. The list can therefore only shrink.
        falhas.AddRange(AindaAbremComErro.Except(comErro).Select(Function(t) t & ": abre sem caixa de erro: tirar de AindaAbremComErro"))
        ' Every failure goes into one message, one per line, so a single run lists all the screens
        ' that broke.
        Assert.True(falhas.Count = 0, String.Join(Environment.NewLine, falhas))
    End Sub

    ' Sorteio: a month chosen after the screen opened names the file generated, in the folder given.
    <Fact>
    Public Sub Sorteio_ArquivoComONomeDoMesEscolhido()
        ' CreateDirectory also returns a folder that already exists; FullName gives the absolute
        ' path used in the file names.
        Dim destino = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "FormulariosMenuTests", "sorteio")).FullName
        ' A month before the current one, so its file name differs from the one built from today's
        ' date.
        Dim mes = Date.Today.AddMonths(-1)
        ' yyyyMM gives six digits, the four of the year and then the two of the month, between
        ' "SORTEIO_" and ".TXT".
        Dim arquivo = Function(m As Date) IO.Path.Combine(destino, "SORTEIO_" & m.ToString("yyyyMM") & ".TXT")
        ' Leftovers of an earlier run are removed so the Exists checks reflect only this run;
        ' File.Delete does nothing when the file is absent.
        IO.File.Delete(arquivo(mes))
        IO.File.Delete(arquivo(Date.Today))
        Using p As New Programa()
            p.Menu("mnuMovimentacaoArquivos_SorteioUnidadesConsumidoras")
            Dim tela = p.Tela("frmSortConsum")
            p.Ui(Sub()
                     Using tela
                         ' The folder as the folder dialog puts it, before the name built on load.
                         Dim caminho = Programa.Controle(tela, "txtDir")
                         ' Keeps the text from its last backslash on and puts destino before it;
                         ' if the text held no backslash, LastIndexOf would give -1 and Substring
                         ' would throw.
                         caminho.Text = destino & caminho.Text.Substring(caminho.Text.LastIndexOf("\"c))
                         ' Set after load, so the file name must follow this month and not the one
                         ' the screen started with.
                         CType(Programa.Controle(tela, "DTPMesAno"), DateTimePicker).Value = mes
                         ' The click runs inside the same Ui call and inside Using, so the screen
                         ' is disposed only after the file is generated.
                         CType(Programa.Controle(tela, "cmdGerar"), Button).PerformClick()
                     End Using
                 End Sub)
            ' Checked once Ui has returned, so any box raised by the generation is already in
            ' Caixas.
            Assert.DoesNotContain(p.Caixas.Textos, Function(t) t.StartsWith("Ocorreu"))
        End Using
        ' The chosen month's file must exist, and the name built from today's date at load must
        ' not.
        Assert.True(IO.File.Exists(arquivo(mes)))
        Assert.False(IO.File.Exists(arquivo(Date.Today)))
    End Sub

    ' Solicitação de Serviço from Faturamentos (frmArrec) of the group A unit 085.01.000001 (route 0850), whose one neighbour
    ' is on the next route: registering a request prints the order of service with that neighbour as the next one, its other
    ' columns in their places and the company's logo. The service, its executor and the neighbour go in by SQL.
    <Fact>
    Public Sub SolicitacaoServico_OrdemDeServicoComOVizinhoPosteriorEOLogo()
        ' One statement removes every row this test adds: the neighbour 990091, the service
        ' 9040000091, the executor 9901 and the requests of 'SOLICITANTE TESTE'. It runs before
        ' the inserts and again in Finally.
        Const apagar As String = "DELETE FROM `uc_faturamento` WHERE `id` = 990091; DELETE FROM `codigos` WHERE `num` = '9040000091'; " &
                                 "DELETE FROM `executor` WHERE `cod` = 9901; DELETE FROM `solserv` WHERE `nomesol` = 'SOLICITANTE TESTE'"
        ' Clears the rows of an interrupted earlier run, so the inserts cannot collide with them.
        dalmera.BLL.Repositorio.repositorioBase.Executar(apagar)
        ' The neighbour is on route 0851, the one after the searched unit's 0850, at sequence 1;
        ' its name 'VIZINHO POSTERIOR' and eletr 'M991' are what the report must show.
        dalmera.BLL.Repositorio.repositorioBase.Executar(
            "INSERT INTO `codigos` (`num`, `descri`, `valor`, `situacao`, `flgproc`) VALUES ('9040000091', 'VISTORIA TESTE', '10', 'A', 'O'); " &
            "INSERT INTO `executor` (`cod`, `descricao`) VALUES (9901, 'EXECUTOR TESTE'); " &
            "INSERT INTO `uc_faturamento` (`id`, `unid_id`, `cons_id`, `zona`, `livro`, `conta`, `rota`, `sequencia`, `grupo`, `nome`, `eletr`) " &
            "VALUES (990091, 990091, 5, '991', '01', '000091', '0851', 1, 'A', 'VIZINHO POSTERIOR', 'M991')")
        ' The rows are removed in Finally even when an assertion or the program fails.
        Try
            Using p As New Programa()
                p.Menu("mnuAtendimentoComercialUC_Faturamentos")
                Dim arrec = p.Tela("frmArrec")
                p.Ui(Sub() CType(Programa.Controle(arrec, "cmdLocalizar"), Button).PerformClick())
                Dim busca = p.Tela("frmLocalizaUnidade")
                p.Ui(Sub()
                         ' Option 1 of cmbOpcoes, with zone 085, book 01 and account 000001 typed,
                         ' searches for the unit 085.01.000001.
                         CType(Programa.Controle(busca, "cmbOpcoes"), ComboBox).SelectedIndex = 1
                         Programa.Controle(busca, "txtZona").Text = "085"
                         Programa.Controle(busca, "txtLivro").Text = "01"
                         Programa.Controle(busca, "txtConta").Text = "000001"
                         CType(Programa.Controle(busca, "cmdLocalizar"), Button).PerformClick()
                         Dim lista = CType(Programa.Controle(busca, "lvwLocalizaUnidades"), ListView)
                         ' The first result becomes the focused item before the double click,
                         ' which is raised by reflection because OnDoubleClick is protected.
                         lista.FocusedItem = lista.Items(0)
                         GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(lista, {EventArgs.Empty})
                     End Sub)
                ' The button's click as the user's (Mono's PerformClick does nothing here: the button cannot take the focus).
                p.Post(Sub() GetType(Button).GetMethod("OnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(Programa.Controle(arrec, "cmdServicos"), {EventArgs.Empty}))
                Dim tela = p.Tela("frmSolServ")
                p.Ui(Sub() Programa.Controle(tela, "txtNomeSol").Text = "SOLICITANTE TESTE")
                ' No to "Deseja cadastrar a carga instalada...?": the order of service is printed at once.
                p.Caixas.Resposta = DialogResult.No
                ' Relatorio is handed the register button and returns the printed report's data
                ' tables, looked up by name below.
                Dim tabelas = p.Relatorio(CType(Programa.Controle(tela, "cbtReg"), Button))
                ' Reset to None so that no later box is answered No.
                p.Caixas.Resposta = DialogResult.None
                p.Fechar()
                ' Modal screens are not disposed by their Close (see Abrir).
                p.Ui(Sub()
                         ' Disposed on the program's side through Ui, the owner's controls being
                         ' laid out there.
                         tela.Dispose()
                         arrec.Dispose()
                     End Sub)
                ' Single throws unless exactly one REL_OS_ARREC table came back; its first row
                ' holds the order of service.
                Dim os = tabelas.Single(Function(t) t.TableName = "REL_OS_ARREC").Rows(0)
                ' NOMEANT is empty because no neighbour comes before the unit, NOMEPOS and MEDPOS
                ' come from the inserted row, and TP_LIGACAO is "A"; Select keeps the columns in
                ' the order of the expected values.
                Assert.Equal({"", "VIZINHO POSTERIOR", "M991", "A"}, {"NOMEANT", "NOMEPOS", "MEDPOS", "TP_LIGACAO"}.Select(Function(c) os(c).ToString()))
                ' A non-empty IMAGEM byte array shows that the logo reached the report.
                Assert.NotEmpty(CType(os("IMAGEM"), Byte()))
                Assert.DoesNotContain(p.Caixas.Textos, Function(t) t.StartsWith("Ocorreu"))
            End Using
        Finally
            ' Cleanup runs even when the program or an assertion failed, so the next run starts
            ' without these rows.
            dalmera.BLL.Repositorio.repositorioBase.Executar(apagar)
        End Try
    End Sub

End Class
