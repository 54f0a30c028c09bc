Imports dalmera.Util

Partial Class frmPrincipal
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrincipal))
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.BarraEstado = New System.Windows.Forms.StatusStrip()
        Me.labelHost = New System.Windows.Forms.ToolStripStatusLabel()
        Me.labelHostname = New System.Windows.Forms.ToolStripStatusLabel()
        Me.labelSeparador1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.labelDBase = New System.Windows.Forms.ToolStripStatusLabel()
        Me.labelNomeDatabase = New System.Windows.Forms.ToolStripStatusLabel()
        Me.labelSeparador3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.labelUsuario = New System.Windows.Forms.ToolStripStatusLabel()
        Me.labelUsername = New System.Windows.Forms.ToolStripStatusLabel()
        Me.labelSeparador2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.labelEmpresa = New System.Windows.Forms.ToolStripStatusLabel()
        Me.labelNomeEmpresa = New System.Windows.Forms.ToolStripStatusLabel()
        Me.labelSpring = New System.Windows.Forms.ToolStripStatusLabel()
        Me.labelVersao = New System.Windows.Forms.ToolStripStatusLabel()
        Me.labelVersaoSistema = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.txtMsgNF3e = New System.Windows.Forms.TextBox()
        Me.MenuPrincipal = New System.Windows.Forms.MenuStrip()
        Me.mnuCadastros = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCadastros_UnidadesConsumidoras = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCadastros_Enderecos = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCadastros_Enderecos_Cidades = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCadastros_Enderecos_Distritos = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCadastros_Enderecos_Bairros = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCadastros_Enderecos_Logradouros = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCadastros_Enderecos_Transferencias = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCadastros_Auxiliares = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCadastros_Auxiliares_Bancos = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCadastros_Auxiliares_Classes = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCadastros_Auxiliares_Cargas = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCadastros_Auxiliares_ConveniosTaxasDiversos = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCadastros_Auxiliares_Executores = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCadastros_Auxiliares_Feriados = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCadastros_Auxiliares_Ocorrecias = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCadastros_Auxiliares_MensagensPadroesFaturas = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCadastros_Auxiliares_Tensao = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCadastros_Auxiliares_Regiao = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCadastros_Auxiliares_Rota = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCadastros_Auxiliares_Leiturista = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCadastros_Auxiliares_CadContasContabilizacao = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCadastros_Auxiliares_CADRNF = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCadastros_Auxiliares_Separador001 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCadastros_Auxiliares_PrecosMae = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCadastros_Auxiliares_ContratoskWh = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCadastros_Auxiliares_ControleUltrapassagemDevolucao = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCadastros_Auxiliares_Separador002 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCadastros_Auxiliares_IluminacaoPublica = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCadastros_Auxiliares_NovaTarifas = New System.Windows.Forms.ToolStripMenuItem()
        Me.DescontosGDToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCadastros_Auxiliares_Tarifas = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCadastros_Auxiliares_Tributos = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCadastros_Auxiliares_CorrecaoMonetaria = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCadastros_Auxiliares_CadastroClasseCodigos = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCadastros_IndicadoresContinuidade = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCadastros_IndicadoresContinuidade_TabelaMetasDICFICDMIC = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCadastros_IndicadoresContinuidade_ImportarIndicadores = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCadastros_Medicao = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCadastros_Medicao_Auxiliar = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCadastros_Medicao_Auxiliar_Fabricantes = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCadastros_Medicao_Auxiliar_Situacao = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCadastros_Medicao_Auxiliar_Disjuntor = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCadastros_Medicao_Auxiliar_BobinaCorrente = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCadastros_Medicao_Auxiliar_BobinaTensao = New System.Windows.Forms.ToolStripMenuItem()
        Me.nuCadastros_Medicao_Auxiliar_TipoPadraoMedicao = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCadastros_Medicao_Auxiliar_TipoGrandezaMedicao = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCadastros_Medicao_Auxiliar_TipoFases = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCadastros_Medicao_Auxiliar_TipoMedidor = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCadastros_Medicao_Medidor = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCadastros_Medicao_Ramal = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCadastros_Medicao_Ramal_Ramal = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCadastros_Medicao_ImprimeFichaUCBT = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCadastros_Medicao_ConsultaAlteracoes = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCadastros_Medicao_ExportaImprimeDadosMedicao = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCadastros_Comercial = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCadastros_Comercial_Classificacao = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCadastros_Comercial_Classificacao_Grupos = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCadastros_Comercial_Classificacao_Tipos = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCadastros_Comercial_Setores = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCadastros_Comercial_Setores_Grupos = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCadastros_Comercial_Setores_Setor = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCadastros_Comercial_Setores_Usuarios = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCadastros_Comercial_Bandeiras = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCadastros_Comercial_Bandeiras_TipoBandeira = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCadastros_Comercial_Bandeiras_Bandeiras = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNewCadastros = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNewCadastros_Comercial = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNewCadastros_Comercial_Bandeiras = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNewCadastros_Comercial_Bandeiras_TipoBandeira = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNewCadastros_Comercial_Bandeiras_Bandeiras = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLeiturasFaturamento = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLeiturasFaturamento_GrupoA = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLeiturasFaturamento_GrupoA_Calculo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLeiturasFaturamento_GrupoA_ImportarLeituras = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLeiturasFaturamento_GrupoB = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLeiturasFaturamento_GrupoB_CadernoLeitura = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLeiturasFaturamento_GrupoB_EnviarReceberDadosPalm = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLeiturasFaturamento_GrupoB_AnalizeProcessamentoFaturas = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLeiturasFaturamento_GrupoB_FaturaAvulsa = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLeiturasFaturamento_GrupoB_AutoLeitura = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLeiturasFaturamento_GrupoB_RefaturamentoCanceladas = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLeiturasFaturamento_GrupoB_RelatorioOcorrencias = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLeiturasFaturamento_GrupoB_AnaliseLeituraMedia = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLeiturasFaturamento_GrupoB_EnviarRotaParaLeituraDoAPP = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLeiturasFaturamento_GrupoB_FatPorAgrup = New System.Windows.Forms.ToolStripMenuItem()
        Me.FaturaFinalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLeiturasFaturamento_DeclaracaoQuitacao = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ReavisoECorteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReavisoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLeiturasFaturamento_CalculoFaturaComplementar = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLeiturasFaturamento_ImpressaoFaturas = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLeiturasFaturamento_FaturaEmail = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLeiturasFaturamento_CalculoNivelTensao = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuLeiturasFaturamento_ReorganizarRotas = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLeiturasFaturamento_CancelamentoFaturas = New System.Windows.Forms.ToolStripMenuItem()
        Me.IniciarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLeiturasFaturamento_Finalizar = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLeiturasFaturamento_Finalizar_Rota = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLeiturasFaturamento_Finalizar_Mes = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiArquivos = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMovimentacaoArquivos_Bancos = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMovimentacaoArquivos_Bancos_Remessa = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMovimentacaoArquivos_Bancos_Boleto = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMovimentacaoArquivos_Bancos_Boleto_Pagos_Pix = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMovimentacaoArquivos_CriacaoPixECodigoBarras = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMovimentacaoArquivos_RetornoBanco = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMovimentacaoArquivos_Bancos_ConsultaBoleto = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMovimentacaoArquivos_Bancos_Liberar_Fatura_Mobile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMovimentacaoArquivos_Bancos_Baixar_Pix_Fatura_Mobile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMovimentacaoArquivos_Grafica = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMovimentacaoArquivos_CargasSGD = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMovimentacaoArquivos_ExportaMaioresDevedores = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMovimentacaoArquivos_ArquivoAneel = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuMovimentacaoArquivos_NIS = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMovimentacaoArquivos_ControleSubvencao = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMovimentacaoArquivos_SorteioUnidadesConsumidoras = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMovimentacaoArquivos_RessarcimentoIndicadores = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMovimentacaoArquivos_RessarcimentoIndicadoresTotal = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMovimentacaoArquivos_RessarcimentoIndicadoresTotalAno = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuMovimentacaoArquivos_Convenio115 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMovimentacaoArquivos_EnviarDadosConsLivresSef = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMovimentacaoArquivos_ImportarDadosConsLivresSef = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMovimentacaoArquivos_EnviarBxRendaJul2010 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMovimentacaoArquivos_EmissaoTseeDmr = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMovimentacaoArquivos_ExportaFaturas = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMovimentacaoArquivos_ExportaDadosAna = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMovimentacaoArquivos_ExportaSubvencoes = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMovimentacaoArquivos_NF3E = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMovimentacaoArquivos_NF3E_Exportar = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMovimentacaoArquivos_NF3E_Cancelar = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMovimentacaoArquivos_NF3E_Consultar = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMovimentacaoConsultarFaturaPendente = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMovimentacaoArquivos_NF3E_Substituir = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMovimentacaoArquivos_ExportaRelatorios = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMovimentacaoArquivos_ExportarDevec = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiArrecadacao = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRecebimentos_DebitoContaCorrente = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRecebimentos_DebitoContaCorrente_Remessa = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRecebimentos_DebitoContaCorrente_Boleto = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRecebimentos_DiretoArrecadadores = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuArrecadacaoManual = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRecebimentos_Devolucoes = New System.Windows.Forms.ToolStripMenuItem()
        Me.GerarReavisoAutomáticoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAtendimentoComercial = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAtendimentoComercialUC_Faturamentos = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAtendimentoComercial_DeclaracaoQuitacaoAnualDebitos = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAtendimentoComercial_ReavisoCorte = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAtendimentoComercial_ReavisoCorte_Reaviso = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAtendimentoComercial_ReavisoCorte_ConfereReaviso = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAtendimentoComercial_ReavisoCorte_RegistroEntrega = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAtendimentoComercial_ReavisoCorte_Corte = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAtendimentoComercial_ReavisoCorte_RegistrarCorte = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAtendimentoComercial_ReavisoCorte_RegistrarCorteEspecial = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAtendimentoComercial_ReavisoCorte_RelatorioControleReavisos = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAtendimentoComercial_ReavisoCorte_RelatorioReavisosEstatistico = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAtendimentoComercial_ControleCadUnico = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRelatorio = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRelatorio_ConferenciaFaturamento = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRelatorio_Fechamento = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRelatorio_Fechamento_TotalFaturamentoMes911 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRelatorio_Fechamento_TotalFaturamentoAnual = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRelatorio_Fechamento_ReativosDemandaUltrapassagem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRelatorio_Fechamento_ReceitaBandeiras = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuRelatorio_Fechamento_IcmsSpeedFiscal = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRelatorio_Fechamento_RendaNaoFaturada = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRelatorio_Fechamento_RetencoesPeriodo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRelatorio_Fechamento_Samp945 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRelatorio_Fechamento_TotalConsumidoresBaixaRendaMes = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRelatorio_Fechamento_EmissaoPlanilhaBaixaRenda = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRelatorio_Fechamento_EmissaoPlanilhaAnexoVI = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRelatorio_Fechamento_TotalFaturamentoMesVw = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRelatorios_Faturas = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRelatorios_Faturas_Canceladas = New System.Windows.Forms.ToolStripMenuItem()
        Me.RecebimentoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FaturamentoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRelatorio_UC_Sem_Fatura = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRelatorio_AcimaAbaixoDaMedia = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRelatorios_Faturas_ConsultaMedia = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRelatorio_Conferencia_Consumo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRelatorio_DataDeLeitura = New System.Windows.Forms.ToolStripMenuItem()
        Me.FaturasCanceladasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRelatorio_Arrecadacao = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRelatorio_Arrecadacao_Recebimentos98 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRelatorio_Arrecadacao_RecebimentosDia = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRelatorio_Arrecadacao_RecebimentosDiaBanco = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRelatorio_Arrecadacao_RecebimentosDiaBancoClasse = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRelatorio_Arrecadacao_DuplicidadePagamento = New System.Windows.Forms.ToolStripMenuItem()
        Me.FaturasPagasBancosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRelatorio_Arrecadacao_Recebimentos = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRelatorio_EmAbertos = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRelatorio_EmAbertos_ConsumidoresAbertoMes_Novo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRelatorio_EmAbertos_ConsumidoresAbertoPeriodo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRelatorio_EmAbertos_TotalVencidosVencer = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRelatorio_EmAbertos_ConsumidoresVencimento = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRelatorio_Terceiros = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRelatorio_Terceiros_IluminacaoPublica = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRelatorio_Terceiros_Convenios = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRelatorio_Servicos = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRelatorio_Servicos_ServicosTaxados = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRelatorio_Servicos_ConveniosDiversos = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRelatorio_Outros = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRelatorio_Outros_PCLD_Novo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRelatorio_Outros_ReservaPDD = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRelatorio_Outros_Reserva = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRelatorio_Outros_ReservaSintetico = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRelatorio_Outros_Mercado = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRelatorio_Outros_EstatisticaOperacao = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRelatorio_Outros_Diversos = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRelatorio_Outros_DesligadosLigadosFase = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRelatorio_Outros_MediaTusd = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRelatorio_Outros_MediaTusdNovo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRelatorio_Outros_Nis = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRelatorio_Outros_Reclamacoes = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRelatorio_Outros_Reclamacoes_ReclamacaoGeral = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRelatorio_Outros_Reclamacoes_ReclamacaoEstatistica = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRelatorio_Outros_Reclamacoes_ReclamacaoTotalUC = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRelatorio_Outros_OrdemServico = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRelatorio_Outros_Medidores = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRelatorio_Outros_Pee = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRelatorio_Outros_Gtf = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRelatorio_Outros_LactoCvTxDv = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRelatorio_Outros_PEE_Periodo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRelatorio_Outros_BonusItaipu = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRelatorio_Outros_MediaConsumos = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRelatorio_Outros_Inadimplencia = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRelatorio_Outros_EnvioEmail = New System.Windows.Forms.ToolStripMenuItem()
        Me.MicroGeraçãoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRelatorio_MicroGeracao_Movimentacao = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRelatorio_MicrogeradorXVinculados = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRelatorio_Outros_Consumidores = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRelatorio_Outros_LogLeituristaRota = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRelatorio_Outros_Parcelamento = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFerramentas = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFerramentas_Utilitarios = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFerramentas_Utilitarios_EditorConfiguracoes = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFerramentas_Controle = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFerramentas_Controle_Usuarios = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFerramentas_Controle_Permissoes = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFerramentas_BancoDados = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFerramentas_BancoDados_Configurar = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFerramentas_BancoDados_Backup = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFerramentas_BancoDados_RestaurarBackup = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFerramentas_BancoDados_ExecutaComandos = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFerramentas_FazerBackupBancoDados = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFerramentas_Faturamento_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFerramentas_Faturamento_VoltarFaturaArrecadacao = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFerramentas_Faturamento_VoltarFaturaArrecadacao_A_IP = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFerramentas_Faturamento_IsentaMultaJuroCM = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFerramentas_Faturamento_ConveniosDiversosTaxas = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFerramentas_Faturamento_MetaDesconto = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFerramentas_Faturamento_Fotos = New System.Windows.Forms.ToolStripMenuItem()
        Me.PesquisaDeCálculoGrupoBToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFerramentas_Faturamento = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFerramentas_Faturamento_ImportaMelreLia = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFerramentas_Faturamento_GerencialMelreLia = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuFerramentasConverteDadosFatwin = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFerramentas_ExportaContabilidade = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFerramentas_Servicos = New System.Windows.Forms.ToolStripMenuItem()
        Me.MicroGeraçãoToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaldoMovimentaçãoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFerramentas_Email = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuManutencao = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuManutencao_GerarUpdate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuManutencao_VerificaAtualizacao = New System.Windows.Forms.ToolStripMenuItem()
        Me.TestesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSair = New System.Windows.Forms.ToolStripMenuItem()
        Me.TimerCheckUpdate = New System.Windows.Forms.Timer(Me.components)
        Me.TimerServico = New System.Windows.Forms.Timer(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuBarra = New System.Windows.Forms.ToolStrip()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.BarraEstado.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuPrincipal.SuspendLayout()
        Me.MenuBarra.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.BarraEstado, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel1, 0, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(4)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(880, 561)
        Me.TableLayoutPanel2.TabIndex = 12
        '
        'BarraEstado
        '
        Me.BarraEstado.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BarraEstado.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.BarraEstado.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.labelHost, Me.labelHostname, Me.labelSeparador1, Me.labelDBase, Me.labelNomeDatabase, Me.labelSeparador3, Me.labelUsuario, Me.labelUsername, Me.labelSeparador2, Me.labelEmpresa, Me.labelNomeEmpresa, Me.labelSpring, Me.labelVersao, Me.labelVersaoSistema})
        Me.BarraEstado.Location = New System.Drawing.Point(0, 539)
        Me.BarraEstado.Name = "BarraEstado"
        Me.BarraEstado.Padding = New System.Windows.Forms.Padding(2, 0, 14, 0)
        Me.BarraEstado.Size = New System.Drawing.Size(880, 22)
        Me.BarraEstado.TabIndex = 8
        Me.BarraEstado.Text = "StatusStrip1"
        '
        'labelHost
        '
        Me.labelHost.BackColor = System.Drawing.Color.Transparent
        Me.labelHost.Name = "labelHost"
        Me.labelHost.Size = New System.Drawing.Size(94, 17)
        Me.labelHost.Text = "Servidor MySQL:"
        '
        'labelHostname
        '
        Me.labelHostname.BackColor = System.Drawing.Color.Transparent
        Me.labelHostname.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.labelHostname.Name = "labelHostname"
        Me.labelHostname.Size = New System.Drawing.Size(12, 17)
        Me.labelHostname.Text = "-"
        '
        'labelSeparador1
        '
        Me.labelSeparador1.BackColor = System.Drawing.Color.Transparent
        Me.labelSeparador1.Name = "labelSeparador1"
        Me.labelSeparador1.Size = New System.Drawing.Size(22, 17)
        Me.labelSeparador1.Text = "     "
        '
        'labelDBase
        '
        Me.labelDBase.BackColor = System.Drawing.Color.Transparent
        Me.labelDBase.Name = "labelDBase"
        Me.labelDBase.Size = New System.Drawing.Size(95, 17)
        Me.labelDBase.Text = "Banco de Dados:"
        '
        'labelNomeDatabase
        '
        Me.labelNomeDatabase.BackColor = System.Drawing.Color.Transparent
        Me.labelNomeDatabase.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.labelNomeDatabase.Name = "labelNomeDatabase"
        Me.labelNomeDatabase.Size = New System.Drawing.Size(12, 17)
        Me.labelNomeDatabase.Text = "-"
        '
        'labelSeparador3
        '
        Me.labelSeparador3.BackColor = System.Drawing.Color.Transparent
        Me.labelSeparador3.Name = "labelSeparador3"
        Me.labelSeparador3.Size = New System.Drawing.Size(22, 17)
        Me.labelSeparador3.Text = "     "
        '
        'labelUsuario
        '
        Me.labelUsuario.BackColor = System.Drawing.Color.Transparent
        Me.labelUsuario.Name = "labelUsuario"
        Me.labelUsuario.Size = New System.Drawing.Size(50, 17)
        Me.labelUsuario.Text = "Usuário:"
        '
        'labelUsername
        '
        Me.labelUsername.BackColor = System.Drawing.Color.Transparent
        Me.labelUsername.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.labelUsername.Name = "labelUsername"
        Me.labelUsername.Size = New System.Drawing.Size(12, 17)
        Me.labelUsername.Text = "-"
        '
        'labelSeparador2
        '
        Me.labelSeparador2.BackColor = System.Drawing.Color.Transparent
        Me.labelSeparador2.Name = "labelSeparador2"
        Me.labelSeparador2.Size = New System.Drawing.Size(22, 17)
        Me.labelSeparador2.Text = "     "
        '
        'labelEmpresa
        '
        Me.labelEmpresa.BackColor = System.Drawing.Color.Transparent
        Me.labelEmpresa.Name = "labelEmpresa"
        Me.labelEmpresa.Size = New System.Drawing.Size(55, 17)
        Me.labelEmpresa.Text = "Empresa:"
        '
        'labelNomeEmpresa
        '
        Me.labelNomeEmpresa.BackColor = System.Drawing.Color.Transparent
        Me.labelNomeEmpresa.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.labelNomeEmpresa.Name = "labelNomeEmpresa"
        Me.labelNomeEmpresa.Size = New System.Drawing.Size(12, 17)
        Me.labelNomeEmpresa.Text = "-"
        '
        'labelSpring
        '
        Me.labelSpring.BackColor = System.Drawing.Color.Transparent
        Me.labelSpring.Name = "labelSpring"
        Me.labelSpring.Size = New System.Drawing.Size(400, 17)
        Me.labelSpring.Spring = True
        '
        'labelVersao
        '
        Me.labelVersao.BackColor = System.Drawing.Color.Transparent
        Me.labelVersao.Name = "labelVersao"
        Me.labelVersao.Size = New System.Drawing.Size(44, 17)
        Me.labelVersao.Text = "Versão:"
        '
        'labelVersaoSistema
        '
        Me.labelVersaoSistema.BackColor = System.Drawing.Color.Transparent
        Me.labelVersaoSistema.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.labelVersaoSistema.Name = "labelVersaoSistema"
        Me.labelVersaoSistema.Size = New System.Drawing.Size(12, 17)
        Me.labelVersaoSistema.Text = "-"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 320.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 348.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.PictureBox3, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.PictureBox2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.PictureBox1, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtMsgNF3e, 1, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 240.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(880, 539)
        Me.TableLayoutPanel1.TabIndex = 3
        '
        'PictureBox3
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.PictureBox3, 3)
        Me.PictureBox3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox3.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(880, 299)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox3.TabIndex = 4
        Me.PictureBox3.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox2.Location = New System.Drawing.Point(0, 299)
        Me.PictureBox2.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(320, 240)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 2
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(532, 424)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(348, 115)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'txtMsgNF3e
        '
        Me.txtMsgNF3e.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtMsgNF3e.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMsgNF3e.ForeColor = System.Drawing.Color.Red
        Me.txtMsgNF3e.Location = New System.Drawing.Point(324, 303)
        Me.txtMsgNF3e.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMsgNF3e.Name = "txtMsgNF3e"
        Me.txtMsgNF3e.Size = New System.Drawing.Size(204, 31)
        Me.txtMsgNF3e.TabIndex = 5
        Me.txtMsgNF3e.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'MenuPrincipal
        '
        Me.MenuPrincipal.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MenuPrincipal.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCadastros, Me.mnuNewCadastros, Me.mnuLeiturasFaturamento, Me.tsmiArquivos, Me.tsmiArrecadacao, Me.mnuAtendimentoComercial, Me.mnuRelatorio, Me.mnuFerramentas, Me.mnuManutencao, Me.mnuSair})
        Me.MenuPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.MenuPrincipal.Name = "MenuPrincipal"
        Me.MenuPrincipal.Padding = New System.Windows.Forms.Padding(4, 2, 0, 2)
        Me.MenuPrincipal.Size = New System.Drawing.Size(880, 24)
        Me.MenuPrincipal.TabIndex = 14
        Me.MenuPrincipal.Text = "MenuPrincipal"
        '
        'mnuCadastros
        '
        Me.mnuCadastros.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCadastros_UnidadesConsumidoras, Me.ToolStripSeparator2, Me.mnuCadastros_Enderecos, Me.mnuCadastros_Auxiliares, Me.mnuCadastros_IndicadoresContinuidade, Me.mnuCadastros_Medicao, Me.mnuCadastros_Comercial})
        Me.mnuCadastros.Name = "mnuCadastros"
        Me.mnuCadastros.Size = New System.Drawing.Size(71, 20)
        Me.mnuCadastros.Text = "Ca&dastros"
        '
        'mnuCadastros_UnidadesConsumidoras
        '
        Me.mnuCadastros_UnidadesConsumidoras.Name = "mnuCadastros_UnidadesConsumidoras"
        Me.mnuCadastros_UnidadesConsumidoras.Size = New System.Drawing.Size(226, 22)
        Me.mnuCadastros_UnidadesConsumidoras.Text = "Unidades Consumidoras"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(223, 6)
        '
        'mnuCadastros_Enderecos
        '
        Me.mnuCadastros_Enderecos.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCadastros_Enderecos_Cidades, Me.mnuCadastros_Enderecos_Distritos, Me.mnuCadastros_Enderecos_Bairros, Me.mnuCadastros_Enderecos_Logradouros, Me.mnuCadastros_Enderecos_Transferencias})
        Me.mnuCadastros_Enderecos.Name = "mnuCadastros_Enderecos"
        Me.mnuCadastros_Enderecos.Size = New System.Drawing.Size(226, 22)
        Me.mnuCadastros_Enderecos.Text = "Endereços"
        '
        'mnuCadastros_Enderecos_Cidades
        '
        Me.mnuCadastros_Enderecos_Cidades.Name = "mnuCadastros_Enderecos_Cidades"
        Me.mnuCadastros_Enderecos_Cidades.Size = New System.Drawing.Size(149, 22)
        Me.mnuCadastros_Enderecos_Cidades.Text = "Cidades"
        '
        'mnuCadastros_Enderecos_Distritos
        '
        Me.mnuCadastros_Enderecos_Distritos.Name = "mnuCadastros_Enderecos_Distritos"
        Me.mnuCadastros_Enderecos_Distritos.Size = New System.Drawing.Size(149, 22)
        Me.mnuCadastros_Enderecos_Distritos.Text = "Distritos"
        Me.mnuCadastros_Enderecos_Distritos.Visible = False
        '
        'mnuCadastros_Enderecos_Bairros
        '
        Me.mnuCadastros_Enderecos_Bairros.Name = "mnuCadastros_Enderecos_Bairros"
        Me.mnuCadastros_Enderecos_Bairros.Size = New System.Drawing.Size(149, 22)
        Me.mnuCadastros_Enderecos_Bairros.Text = "Bairros"
        Me.mnuCadastros_Enderecos_Bairros.Visible = False
        '
        'mnuCadastros_Enderecos_Logradouros
        '
        Me.mnuCadastros_Enderecos_Logradouros.Name = "mnuCadastros_Enderecos_Logradouros"
        Me.mnuCadastros_Enderecos_Logradouros.Size = New System.Drawing.Size(149, 22)
        Me.mnuCadastros_Enderecos_Logradouros.Text = "Logradouros"
        Me.mnuCadastros_Enderecos_Logradouros.Visible = False
        '
        'mnuCadastros_Enderecos_Transferencias
        '
        Me.mnuCadastros_Enderecos_Transferencias.Name = "mnuCadastros_Enderecos_Transferencias"
        Me.mnuCadastros_Enderecos_Transferencias.Size = New System.Drawing.Size(149, 22)
        Me.mnuCadastros_Enderecos_Transferencias.Text = "Transferências"
        Me.mnuCadastros_Enderecos_Transferencias.Visible = False
        '
        'mnuCadastros_Auxiliares
        '
        Me.mnuCadastros_Auxiliares.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCadastros_Auxiliares_Bancos, Me.mnuCadastros_Auxiliares_Classes, Me.mnuCadastros_Auxiliares_Cargas, Me.mnuCadastros_Auxiliares_ConveniosTaxasDiversos, Me.mnuCadastros_Auxiliares_Executores, Me.mnuCadastros_Auxiliares_Feriados, Me.mnuCadastros_Auxiliares_Ocorrecias, Me.mnuCadastros_Auxiliares_MensagensPadroesFaturas, Me.mnuCadastros_Auxiliares_Tensao, Me.mnuCadastros_Auxiliares_Regiao, Me.mnuCadastros_Auxiliares_Rota, Me.mnuCadastros_Auxiliares_Leiturista, Me.mnuCadastros_Auxiliares_CadContasContabilizacao, Me.mnuCadastros_Auxiliares_CADRNF, Me.tsmiCadastros_Auxiliares_Separador001, Me.mnuCadastros_Auxiliares_PrecosMae, Me.mnuCadastros_Auxiliares_ContratoskWh, Me.mnuCadastros_Auxiliares_ControleUltrapassagemDevolucao, Me.tsmiCadastros_Auxiliares_Separador002, Me.mnuCadastros_Auxiliares_IluminacaoPublica, Me.mnuCadastros_Auxiliares_NovaTarifas, Me.DescontosGDToolStripMenuItem, Me.mnuCadastros_Auxiliares_Tarifas, Me.mnuCadastros_Auxiliares_Tributos, Me.mnuCadastros_Auxiliares_CorrecaoMonetaria, Me.mnuCadastros_Auxiliares_CadastroClasseCodigos})
        Me.mnuCadastros_Auxiliares.Name = "mnuCadastros_Auxiliares"
        Me.mnuCadastros_Auxiliares.Size = New System.Drawing.Size(226, 22)
        Me.mnuCadastros_Auxiliares.Text = "Auxiliares"
        '
        'mnuCadastros_Auxiliares_Bancos
        '
        Me.mnuCadastros_Auxiliares_Bancos.Name = "mnuCadastros_Auxiliares_Bancos"
        Me.mnuCadastros_Auxiliares_Bancos.Size = New System.Drawing.Size(269, 22)
        Me.mnuCadastros_Auxiliares_Bancos.Text = "Bancos"
        '
        'mnuCadastros_Auxiliares_Classes
        '
        Me.mnuCadastros_Auxiliares_Classes.Name = "mnuCadastros_Auxiliares_Classes"
        Me.mnuCadastros_Auxiliares_Classes.Size = New System.Drawing.Size(269, 22)
        Me.mnuCadastros_Auxiliares_Classes.Text = "Classes"
        '
        'mnuCadastros_Auxiliares_Cargas
        '
        Me.mnuCadastros_Auxiliares_Cargas.Name = "mnuCadastros_Auxiliares_Cargas"
        Me.mnuCadastros_Auxiliares_Cargas.Size = New System.Drawing.Size(269, 22)
        Me.mnuCadastros_Auxiliares_Cargas.Text = "Equipamentos e Cargas"
        '
        'mnuCadastros_Auxiliares_ConveniosTaxasDiversos
        '
        Me.mnuCadastros_Auxiliares_ConveniosTaxasDiversos.Name = "mnuCadastros_Auxiliares_ConveniosTaxasDiversos"
        Me.mnuCadastros_Auxiliares_ConveniosTaxasDiversos.Size = New System.Drawing.Size(269, 22)
        Me.mnuCadastros_Auxiliares_ConveniosTaxasDiversos.Text = "Convênios, Taxas e Diversos"
        '
        'mnuCadastros_Auxiliares_Executores
        '
        Me.mnuCadastros_Auxiliares_Executores.Name = "mnuCadastros_Auxiliares_Executores"
        Me.mnuCadastros_Auxiliares_Executores.Size = New System.Drawing.Size(269, 22)
        Me.mnuCadastros_Auxiliares_Executores.Text = "Executores"
        '
        'mnuCadastros_Auxiliares_Feriados
        '
        Me.mnuCadastros_Auxiliares_Feriados.Name = "mnuCadastros_Auxiliares_Feriados"
        Me.mnuCadastros_Auxiliares_Feriados.Size = New System.Drawing.Size(269, 22)
        Me.mnuCadastros_Auxiliares_Feriados.Text = "&Feriados"
        '
        'mnuCadastros_Auxiliares_Ocorrecias
        '
        Me.mnuCadastros_Auxiliares_Ocorrecias.Name = "mnuCadastros_Auxiliares_Ocorrecias"
        Me.mnuCadastros_Auxiliares_Ocorrecias.Size = New System.Drawing.Size(269, 22)
        Me.mnuCadastros_Auxiliares_Ocorrecias.Text = "&Ocorrências"
        '
        'mnuCadastros_Auxiliares_MensagensPadroesFaturas
        '
        Me.mnuCadastros_Auxiliares_MensagensPadroesFaturas.Name = "mnuCadastros_Auxiliares_MensagensPadroesFaturas"
        Me.mnuCadastros_Auxiliares_MensagensPadroesFaturas.Size = New System.Drawing.Size(269, 22)
        Me.mnuCadastros_Auxiliares_MensagensPadroesFaturas.Text = "Mensagens Padrões para as Faturas"
        '
        'mnuCadastros_Auxiliares_Tensao
        '
        Me.mnuCadastros_Auxiliares_Tensao.Name = "mnuCadastros_Auxiliares_Tensao"
        Me.mnuCadastros_Auxiliares_Tensao.Size = New System.Drawing.Size(269, 22)
        Me.mnuCadastros_Auxiliares_Tensao.Text = "Tensão"
        '
        'mnuCadastros_Auxiliares_Regiao
        '
        Me.mnuCadastros_Auxiliares_Regiao.Name = "mnuCadastros_Auxiliares_Regiao"
        Me.mnuCadastros_Auxiliares_Regiao.Size = New System.Drawing.Size(269, 22)
        Me.mnuCadastros_Auxiliares_Regiao.Text = "Região"
        '
        'mnuCadastros_Auxiliares_Rota
        '
        Me.mnuCadastros_Auxiliares_Rota.Name = "mnuCadastros_Auxiliares_Rota"
        Me.mnuCadastros_Auxiliares_Rota.Size = New System.Drawing.Size(269, 22)
        Me.mnuCadastros_Auxiliares_Rota.Text = "Rota"
        '
        'mnuCadastros_Auxiliares_Leiturista
        '
        Me.mnuCadastros_Auxiliares_Leiturista.Name = "mnuCadastros_Auxiliares_Leiturista"
        Me.mnuCadastros_Auxiliares_Leiturista.Size = New System.Drawing.Size(269, 22)
        Me.mnuCadastros_Auxiliares_Leiturista.Text = "Leiturista"
        '
        'mnuCadastros_Auxiliares_CadContasContabilizacao
        '
        Me.mnuCadastros_Auxiliares_CadContasContabilizacao.Name = "mnuCadastros_Auxiliares_CadContasContabilizacao"
        Me.mnuCadastros_Auxiliares_CadContasContabilizacao.Size = New System.Drawing.Size(269, 22)
        Me.mnuCadastros_Auxiliares_CadContasContabilizacao.Text = "Cadastro Contas para Contabilização"
        '
        'mnuCadastros_Auxiliares_CADRNF
        '
        Me.mnuCadastros_Auxiliares_CADRNF.Name = "mnuCadastros_Auxiliares_CADRNF"
        Me.mnuCadastros_Auxiliares_CADRNF.Size = New System.Drawing.Size(269, 22)
        Me.mnuCadastros_Auxiliares_CADRNF.Text = "Cadastro Contas RNF"
        '
        'tsmiCadastros_Auxiliares_Separador001
        '
        Me.tsmiCadastros_Auxiliares_Separador001.Name = "tsmiCadastros_Auxiliares_Separador001"
        Me.tsmiCadastros_Auxiliares_Separador001.Size = New System.Drawing.Size(266, 6)
        '
        'mnuCadastros_Auxiliares_PrecosMae
        '
        Me.mnuCadastros_Auxiliares_PrecosMae.Name = "mnuCadastros_Auxiliares_PrecosMae"
        Me.mnuCadastros_Auxiliares_PrecosMae.Size = New System.Drawing.Size(269, 22)
        Me.mnuCadastros_Auxiliares_PrecosMae.Text = "Preços Mae"
        '
        'mnuCadastros_Auxiliares_ContratoskWh
        '
        Me.mnuCadastros_Auxiliares_ContratoskWh.Name = "mnuCadastros_Auxiliares_ContratoskWh"
        Me.mnuCadastros_Auxiliares_ContratoskWh.Size = New System.Drawing.Size(269, 22)
        Me.mnuCadastros_Auxiliares_ContratoskWh.Text = "Contratros kWh"
        '
        'mnuCadastros_Auxiliares_ControleUltrapassagemDevolucao
        '
        Me.mnuCadastros_Auxiliares_ControleUltrapassagemDevolucao.Name = "mnuCadastros_Auxiliares_ControleUltrapassagemDevolucao"
        Me.mnuCadastros_Auxiliares_ControleUltrapassagemDevolucao.Size = New System.Drawing.Size(269, 22)
        Me.mnuCadastros_Auxiliares_ControleUltrapassagemDevolucao.Text = "Controle Ultrapassagem e Devolução"
        '
        'tsmiCadastros_Auxiliares_Separador002
        '
        Me.tsmiCadastros_Auxiliares_Separador002.Name = "tsmiCadastros_Auxiliares_Separador002"
        Me.tsmiCadastros_Auxiliares_Separador002.Size = New System.Drawing.Size(266, 6)
        '
        'mnuCadastros_Auxiliares_IluminacaoPublica
        '
        Me.mnuCadastros_Auxiliares_IluminacaoPublica.Name = "mnuCadastros_Auxiliares_IluminacaoPublica"
        Me.mnuCadastros_Auxiliares_IluminacaoPublica.Size = New System.Drawing.Size(269, 22)
        Me.mnuCadastros_Auxiliares_IluminacaoPublica.Text = "Iluminação Pública"
        '
        'mnuCadastros_Auxiliares_NovaTarifas
        '
        Me.mnuCadastros_Auxiliares_NovaTarifas.Name = "mnuCadastros_Auxiliares_NovaTarifas"
        Me.mnuCadastros_Auxiliares_NovaTarifas.Size = New System.Drawing.Size(269, 22)
        Me.mnuCadastros_Auxiliares_NovaTarifas.Text = "Tarifas"
        '
        'DescontosGDToolStripMenuItem
        '
        Me.DescontosGDToolStripMenuItem.Name = "DescontosGDToolStripMenuItem"
        Me.DescontosGDToolStripMenuItem.Size = New System.Drawing.Size(269, 22)
        Me.DescontosGDToolStripMenuItem.Text = "Descontos GD"
        '
        'mnuCadastros_Auxiliares_Tarifas
        '
        Me.mnuCadastros_Auxiliares_Tarifas.Name = "mnuCadastros_Auxiliares_Tarifas"
        Me.mnuCadastros_Auxiliares_Tarifas.Size = New System.Drawing.Size(269, 22)
        Me.mnuCadastros_Auxiliares_Tarifas.Text = "Tarifas"
        Me.mnuCadastros_Auxiliares_Tarifas.Visible = False
        '
        'mnuCadastros_Auxiliares_Tributos
        '
        Me.mnuCadastros_Auxiliares_Tributos.Name = "mnuCadastros_Auxiliares_Tributos"
        Me.mnuCadastros_Auxiliares_Tributos.Size = New System.Drawing.Size(269, 22)
        Me.mnuCadastros_Auxiliares_Tributos.Text = "Tributos"
        '
        'mnuCadastros_Auxiliares_CorrecaoMonetaria
        '
        Me.mnuCadastros_Auxiliares_CorrecaoMonetaria.Name = "mnuCadastros_Auxiliares_CorrecaoMonetaria"
        Me.mnuCadastros_Auxiliares_CorrecaoMonetaria.Size = New System.Drawing.Size(269, 22)
        Me.mnuCadastros_Auxiliares_CorrecaoMonetaria.Text = "Correção Monetária"
        '
        'mnuCadastros_Auxiliares_CadastroClasseCodigos
        '
        Me.mnuCadastros_Auxiliares_CadastroClasseCodigos.Name = "mnuCadastros_Auxiliares_CadastroClasseCodigos"
        Me.mnuCadastros_Auxiliares_CadastroClasseCodigos.Size = New System.Drawing.Size(269, 22)
        Me.mnuCadastros_Auxiliares_CadastroClasseCodigos.Text = "Cadastro de Conta \ Código \ Classe"
        '
        'mnuCadastros_IndicadoresContinuidade
        '
        Me.mnuCadastros_IndicadoresContinuidade.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCadastros_IndicadoresContinuidade_TabelaMetasDICFICDMIC, Me.mnuCadastros_IndicadoresContinuidade_ImportarIndicadores})
        Me.mnuCadastros_IndicadoresContinuidade.Name = "mnuCadastros_IndicadoresContinuidade"
        Me.mnuCadastros_IndicadoresContinuidade.Size = New System.Drawing.Size(226, 22)
        Me.mnuCadastros_IndicadoresContinuidade.Text = "Indicadores de Continuidade"
        '
        'mnuCadastros_IndicadoresContinuidade_TabelaMetasDICFICDMIC
        '
        Me.mnuCadastros_IndicadoresContinuidade_TabelaMetasDICFICDMIC.Name = "mnuCadastros_IndicadoresContinuidade_TabelaMetasDICFICDMIC"
        Me.mnuCadastros_IndicadoresContinuidade_TabelaMetasDICFICDMIC.Size = New System.Drawing.Size(272, 22)
        Me.mnuCadastros_IndicadoresContinuidade_TabelaMetasDICFICDMIC.Text = "Tabela de Metas para DIC, FIC e DMIC"
        '
        'mnuCadastros_IndicadoresContinuidade_ImportarIndicadores
        '
        Me.mnuCadastros_IndicadoresContinuidade_ImportarIndicadores.Name = "mnuCadastros_IndicadoresContinuidade_ImportarIndicadores"
        Me.mnuCadastros_IndicadoresContinuidade_ImportarIndicadores.Size = New System.Drawing.Size(272, 22)
        Me.mnuCadastros_IndicadoresContinuidade_ImportarIndicadores.Text = "Importar Indicadores"
        '
        'mnuCadastros_Medicao
        '
        Me.mnuCadastros_Medicao.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCadastros_Medicao_Auxiliar, Me.mnuCadastros_Medicao_Medidor, Me.mnuCadastros_Medicao_Ramal, Me.mnuCadastros_Medicao_ImprimeFichaUCBT, Me.mnuCadastros_Medicao_ConsultaAlteracoes, Me.mnuCadastros_Medicao_ExportaImprimeDadosMedicao})
        Me.mnuCadastros_Medicao.Name = "mnuCadastros_Medicao"
        Me.mnuCadastros_Medicao.Size = New System.Drawing.Size(226, 22)
        Me.mnuCadastros_Medicao.Text = "Medição"
        '
        'mnuCadastros_Medicao_Auxiliar
        '
        Me.mnuCadastros_Medicao_Auxiliar.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCadastros_Medicao_Auxiliar_Fabricantes, Me.mnuCadastros_Medicao_Auxiliar_Situacao, Me.mnuCadastros_Medicao_Auxiliar_Disjuntor, Me.mnuCadastros_Medicao_Auxiliar_BobinaCorrente, Me.mnuCadastros_Medicao_Auxiliar_BobinaTensao, Me.nuCadastros_Medicao_Auxiliar_TipoPadraoMedicao, Me.mnuCadastros_Medicao_Auxiliar_TipoGrandezaMedicao, Me.mnuCadastros_Medicao_Auxiliar_TipoFases, Me.mnuCadastros_Medicao_Auxiliar_TipoMedidor})
        Me.mnuCadastros_Medicao_Auxiliar.Name = "mnuCadastros_Medicao_Auxiliar"
        Me.mnuCadastros_Medicao_Auxiliar.Size = New System.Drawing.Size(271, 22)
        Me.mnuCadastros_Medicao_Auxiliar.Text = "Auxiliar"
        '
        'mnuCadastros_Medicao_Auxiliar_Fabricantes
        '
        Me.mnuCadastros_Medicao_Auxiliar_Fabricantes.Name = "mnuCadastros_Medicao_Auxiliar_Fabricantes"
        Me.mnuCadastros_Medicao_Auxiliar_Fabricantes.Size = New System.Drawing.Size(231, 22)
        Me.mnuCadastros_Medicao_Auxiliar_Fabricantes.Text = "Fabricantes"
        '
        'mnuCadastros_Medicao_Auxiliar_Situacao
        '
        Me.mnuCadastros_Medicao_Auxiliar_Situacao.Name = "mnuCadastros_Medicao_Auxiliar_Situacao"
        Me.mnuCadastros_Medicao_Auxiliar_Situacao.Size = New System.Drawing.Size(231, 22)
        Me.mnuCadastros_Medicao_Auxiliar_Situacao.Text = "Situação"
        '
        'mnuCadastros_Medicao_Auxiliar_Disjuntor
        '
        Me.mnuCadastros_Medicao_Auxiliar_Disjuntor.Name = "mnuCadastros_Medicao_Auxiliar_Disjuntor"
        Me.mnuCadastros_Medicao_Auxiliar_Disjuntor.Size = New System.Drawing.Size(231, 22)
        Me.mnuCadastros_Medicao_Auxiliar_Disjuntor.Text = "Disjuntor"
        '
        'mnuCadastros_Medicao_Auxiliar_BobinaCorrente
        '
        Me.mnuCadastros_Medicao_Auxiliar_BobinaCorrente.Name = "mnuCadastros_Medicao_Auxiliar_BobinaCorrente"
        Me.mnuCadastros_Medicao_Auxiliar_BobinaCorrente.Size = New System.Drawing.Size(231, 22)
        Me.mnuCadastros_Medicao_Auxiliar_BobinaCorrente.Text = "Bobina de Corrente"
        '
        'mnuCadastros_Medicao_Auxiliar_BobinaTensao
        '
        Me.mnuCadastros_Medicao_Auxiliar_BobinaTensao.Name = "mnuCadastros_Medicao_Auxiliar_BobinaTensao"
        Me.mnuCadastros_Medicao_Auxiliar_BobinaTensao.Size = New System.Drawing.Size(231, 22)
        Me.mnuCadastros_Medicao_Auxiliar_BobinaTensao.Text = "Bobina de Tensão"
        '
        'nuCadastros_Medicao_Auxiliar_TipoPadraoMedicao
        '
        Me.nuCadastros_Medicao_Auxiliar_TipoPadraoMedicao.Name = "nuCadastros_Medicao_Auxiliar_TipoPadraoMedicao"
        Me.nuCadastros_Medicao_Auxiliar_TipoPadraoMedicao.Size = New System.Drawing.Size(231, 22)
        Me.nuCadastros_Medicao_Auxiliar_TipoPadraoMedicao.Text = "Tipo de Padrão da Medição"
        '
        'mnuCadastros_Medicao_Auxiliar_TipoGrandezaMedicao
        '
        Me.mnuCadastros_Medicao_Auxiliar_TipoGrandezaMedicao.Name = "mnuCadastros_Medicao_Auxiliar_TipoGrandezaMedicao"
        Me.mnuCadastros_Medicao_Auxiliar_TipoGrandezaMedicao.Size = New System.Drawing.Size(231, 22)
        Me.mnuCadastros_Medicao_Auxiliar_TipoGrandezaMedicao.Text = "Tipo de Grandeza de Medição"
        '
        'mnuCadastros_Medicao_Auxiliar_TipoFases
        '
        Me.mnuCadastros_Medicao_Auxiliar_TipoFases.Name = "mnuCadastros_Medicao_Auxiliar_TipoFases"
        Me.mnuCadastros_Medicao_Auxiliar_TipoFases.Size = New System.Drawing.Size(231, 22)
        Me.mnuCadastros_Medicao_Auxiliar_TipoFases.Text = "Tipo de Fases"
        '
        'mnuCadastros_Medicao_Auxiliar_TipoMedidor
        '
        Me.mnuCadastros_Medicao_Auxiliar_TipoMedidor.Name = "mnuCadastros_Medicao_Auxiliar_TipoMedidor"
        Me.mnuCadastros_Medicao_Auxiliar_TipoMedidor.Size = New System.Drawing.Size(231, 22)
        Me.mnuCadastros_Medicao_Auxiliar_TipoMedidor.Text = "Tipo de Medidor"
        '
        'mnuCadastros_Medicao_Medidor
        '
        Me.mnuCadastros_Medicao_Medidor.Name = "mnuCadastros_Medicao_Medidor"
        Me.mnuCadastros_Medicao_Medidor.Size = New System.Drawing.Size(271, 22)
        Me.mnuCadastros_Medicao_Medidor.Text = "Medidor"
        '
        'mnuCadastros_Medicao_Ramal
        '
        Me.mnuCadastros_Medicao_Ramal.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCadastros_Medicao_Ramal_Ramal})
        Me.mnuCadastros_Medicao_Ramal.Name = "mnuCadastros_Medicao_Ramal"
        Me.mnuCadastros_Medicao_Ramal.Size = New System.Drawing.Size(271, 22)
        Me.mnuCadastros_Medicao_Ramal.Text = "Ramal"
        '
        'mnuCadastros_Medicao_Ramal_Ramal
        '
        Me.mnuCadastros_Medicao_Ramal_Ramal.Name = "mnuCadastros_Medicao_Ramal_Ramal"
        Me.mnuCadastros_Medicao_Ramal_Ramal.Size = New System.Drawing.Size(107, 22)
        Me.mnuCadastros_Medicao_Ramal_Ramal.Text = "Ramal"
        '
        'mnuCadastros_Medicao_ImprimeFichaUCBT
        '
        Me.mnuCadastros_Medicao_ImprimeFichaUCBT.Name = "mnuCadastros_Medicao_ImprimeFichaUCBT"
        Me.mnuCadastros_Medicao_ImprimeFichaUCBT.Size = New System.Drawing.Size(271, 22)
        Me.mnuCadastros_Medicao_ImprimeFichaUCBT.Text = "Imprimi Ficha U.C.B.T."
        '
        'mnuCadastros_Medicao_ConsultaAlteracoes
        '
        Me.mnuCadastros_Medicao_ConsultaAlteracoes.Name = "mnuCadastros_Medicao_ConsultaAlteracoes"
        Me.mnuCadastros_Medicao_ConsultaAlteracoes.Size = New System.Drawing.Size(271, 22)
        Me.mnuCadastros_Medicao_ConsultaAlteracoes.Text = "Consulta Alterações"
        '
        'mnuCadastros_Medicao_ExportaImprimeDadosMedicao
        '
        Me.mnuCadastros_Medicao_ExportaImprimeDadosMedicao.Name = "mnuCadastros_Medicao_ExportaImprimeDadosMedicao"
        Me.mnuCadastros_Medicao_ExportaImprimeDadosMedicao.Size = New System.Drawing.Size(271, 22)
        Me.mnuCadastros_Medicao_ExportaImprimeDadosMedicao.Text = "Exporta e Imprime Dados de Medição"
        '
        'mnuCadastros_Comercial
        '
        Me.mnuCadastros_Comercial.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCadastros_Comercial_Classificacao, Me.mnuCadastros_Comercial_Setores, Me.mnuCadastros_Comercial_Bandeiras})
        Me.mnuCadastros_Comercial.Name = "mnuCadastros_Comercial"
        Me.mnuCadastros_Comercial.Size = New System.Drawing.Size(226, 22)
        Me.mnuCadastros_Comercial.Text = "Comercial"
        '
        'mnuCadastros_Comercial_Classificacao
        '
        Me.mnuCadastros_Comercial_Classificacao.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCadastros_Comercial_Classificacao_Grupos, Me.mnuCadastros_Comercial_Classificacao_Tipos})
        Me.mnuCadastros_Comercial_Classificacao.Name = "mnuCadastros_Comercial_Classificacao"
        Me.mnuCadastros_Comercial_Classificacao.Size = New System.Drawing.Size(142, 22)
        Me.mnuCadastros_Comercial_Classificacao.Text = "Classificação"
        '
        'mnuCadastros_Comercial_Classificacao_Grupos
        '
        Me.mnuCadastros_Comercial_Classificacao_Grupos.Name = "mnuCadastros_Comercial_Classificacao_Grupos"
        Me.mnuCadastros_Comercial_Classificacao_Grupos.Size = New System.Drawing.Size(112, 22)
        Me.mnuCadastros_Comercial_Classificacao_Grupos.Text = "Grupos"
        '
        'mnuCadastros_Comercial_Classificacao_Tipos
        '
        Me.mnuCadastros_Comercial_Classificacao_Tipos.Name = "mnuCadastros_Comercial_Classificacao_Tipos"
        Me.mnuCadastros_Comercial_Classificacao_Tipos.Size = New System.Drawing.Size(112, 22)
        Me.mnuCadastros_Comercial_Classificacao_Tipos.Text = "Tipos"
        '
        'mnuCadastros_Comercial_Setores
        '
        Me.mnuCadastros_Comercial_Setores.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCadastros_Comercial_Setores_Grupos, Me.mnuCadastros_Comercial_Setores_Setor, Me.mnuCadastros_Comercial_Setores_Usuarios})
        Me.mnuCadastros_Comercial_Setores.Name = "mnuCadastros_Comercial_Setores"
        Me.mnuCadastros_Comercial_Setores.Size = New System.Drawing.Size(142, 22)
        Me.mnuCadastros_Comercial_Setores.Text = "Setores"
        '
        'mnuCadastros_Comercial_Setores_Grupos
        '
        Me.mnuCadastros_Comercial_Setores_Grupos.Name = "mnuCadastros_Comercial_Setores_Grupos"
        Me.mnuCadastros_Comercial_Setores_Grupos.Size = New System.Drawing.Size(119, 22)
        Me.mnuCadastros_Comercial_Setores_Grupos.Text = "Grupos"
        '
        'mnuCadastros_Comercial_Setores_Setor
        '
        Me.mnuCadastros_Comercial_Setores_Setor.Name = "mnuCadastros_Comercial_Setores_Setor"
        Me.mnuCadastros_Comercial_Setores_Setor.Size = New System.Drawing.Size(119, 22)
        Me.mnuCadastros_Comercial_Setores_Setor.Text = "Setor"
        '
        'mnuCadastros_Comercial_Setores_Usuarios
        '
        Me.mnuCadastros_Comercial_Setores_Usuarios.Name = "mnuCadastros_Comercial_Setores_Usuarios"
        Me.mnuCadastros_Comercial_Setores_Usuarios.Size = New System.Drawing.Size(119, 22)
        Me.mnuCadastros_Comercial_Setores_Usuarios.Text = "Usuários"
        '
        'mnuCadastros_Comercial_Bandeiras
        '
        Me.mnuCadastros_Comercial_Bandeiras.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCadastros_Comercial_Bandeiras_TipoBandeira, Me.mnuCadastros_Comercial_Bandeiras_Bandeiras})
        Me.mnuCadastros_Comercial_Bandeiras.Name = "mnuCadastros_Comercial_Bandeiras"
        Me.mnuCadastros_Comercial_Bandeiras.Size = New System.Drawing.Size(142, 22)
        Me.mnuCadastros_Comercial_Bandeiras.Text = "Bandeiras"
        '
        'mnuCadastros_Comercial_Bandeiras_TipoBandeira
        '
        Me.mnuCadastros_Comercial_Bandeiras_TipoBandeira.Name = "mnuCadastros_Comercial_Bandeiras_TipoBandeira"
        Me.mnuCadastros_Comercial_Bandeiras_TipoBandeira.Size = New System.Drawing.Size(125, 22)
        Me.mnuCadastros_Comercial_Bandeiras_TipoBandeira.Text = "Tipos"
        '
        'mnuCadastros_Comercial_Bandeiras_Bandeiras
        '
        Me.mnuCadastros_Comercial_Bandeiras_Bandeiras.Name = "mnuCadastros_Comercial_Bandeiras_Bandeiras"
        Me.mnuCadastros_Comercial_Bandeiras_Bandeiras.Size = New System.Drawing.Size(125, 22)
        Me.mnuCadastros_Comercial_Bandeiras_Bandeiras.Text = "Bandeiras"
        '
        'mnuNewCadastros
        '
        Me.mnuNewCadastros.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNewCadastros_Comercial})
        Me.mnuNewCadastros.Name = "mnuNewCadastros"
        Me.mnuNewCadastros.Size = New System.Drawing.Size(98, 20)
        Me.mnuNewCadastros.Text = "New Ca&dastros"
        Me.mnuNewCadastros.Visible = False
        '
        'mnuNewCadastros_Comercial
        '
        Me.mnuNewCadastros_Comercial.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNewCadastros_Comercial_Bandeiras})
        Me.mnuNewCadastros_Comercial.Name = "mnuNewCadastros_Comercial"
        Me.mnuNewCadastros_Comercial.Size = New System.Drawing.Size(128, 22)
        Me.mnuNewCadastros_Comercial.Text = "Comercial"
        '
        'mnuNewCadastros_Comercial_Bandeiras
        '
        Me.mnuNewCadastros_Comercial_Bandeiras.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNewCadastros_Comercial_Bandeiras_TipoBandeira, Me.mnuNewCadastros_Comercial_Bandeiras_Bandeiras})
        Me.mnuNewCadastros_Comercial_Bandeiras.Name = "mnuNewCadastros_Comercial_Bandeiras"
        Me.mnuNewCadastros_Comercial_Bandeiras.Size = New System.Drawing.Size(125, 22)
        Me.mnuNewCadastros_Comercial_Bandeiras.Text = "Bandeiras"
        '
        'mnuNewCadastros_Comercial_Bandeiras_TipoBandeira
        '
        Me.mnuNewCadastros_Comercial_Bandeiras_TipoBandeira.Name = "mnuNewCadastros_Comercial_Bandeiras_TipoBandeira"
        Me.mnuNewCadastros_Comercial_Bandeiras_TipoBandeira.Size = New System.Drawing.Size(125, 22)
        Me.mnuNewCadastros_Comercial_Bandeiras_TipoBandeira.Text = "Tipos"
        '
        'mnuNewCadastros_Comercial_Bandeiras_Bandeiras
        '
        Me.mnuNewCadastros_Comercial_Bandeiras_Bandeiras.Name = "mnuNewCadastros_Comercial_Bandeiras_Bandeiras"
        Me.mnuNewCadastros_Comercial_Bandeiras_Bandeiras.Size = New System.Drawing.Size(125, 22)
        Me.mnuNewCadastros_Comercial_Bandeiras_Bandeiras.Text = "Bandeiras"
        '
        'mnuLeiturasFaturamento
        '
        Me.mnuLeiturasFaturamento.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuLeiturasFaturamento_GrupoA, Me.mnuLeiturasFaturamento_GrupoB, Me.mnuLeiturasFaturamento_DeclaracaoQuitacao, Me.ToolStripSeparator3, Me.ReavisoECorteToolStripMenuItem, Me.mnuLeiturasFaturamento_CalculoFaturaComplementar, Me.mnuLeiturasFaturamento_ImpressaoFaturas, Me.mnuLeiturasFaturamento_FaturaEmail, Me.mnuLeiturasFaturamento_CalculoNivelTensao, Me.ToolStripSeparator1, Me.mnuLeiturasFaturamento_ReorganizarRotas, Me.mnuLeiturasFaturamento_CancelamentoFaturas, Me.IniciarToolStripMenuItem, Me.mnuLeiturasFaturamento_Finalizar})
        Me.mnuLeiturasFaturamento.Name = "mnuLeiturasFaturamento"
        Me.mnuLeiturasFaturamento.Size = New System.Drawing.Size(133, 20)
        Me.mnuLeiturasFaturamento.Text = "Leituras/Fa&turamento"
        '
        'mnuLeiturasFaturamento_GrupoA
        '
        Me.mnuLeiturasFaturamento_GrupoA.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuLeiturasFaturamento_GrupoA_Calculo, Me.mnuLeiturasFaturamento_GrupoA_ImportarLeituras})
        Me.mnuLeiturasFaturamento_GrupoA.Name = "mnuLeiturasFaturamento_GrupoA"
        Me.mnuLeiturasFaturamento_GrupoA.Size = New System.Drawing.Size(216, 22)
        Me.mnuLeiturasFaturamento_GrupoA.Text = "Grupo A"
        '
        'mnuLeiturasFaturamento_GrupoA_Calculo
        '
        Me.mnuLeiturasFaturamento_GrupoA_Calculo.Name = "mnuLeiturasFaturamento_GrupoA_Calculo"
        Me.mnuLeiturasFaturamento_GrupoA_Calculo.Size = New System.Drawing.Size(159, 22)
        Me.mnuLeiturasFaturamento_GrupoA_Calculo.Text = "Calculo"
        '
        'mnuLeiturasFaturamento_GrupoA_ImportarLeituras
        '
        Me.mnuLeiturasFaturamento_GrupoA_ImportarLeituras.Name = "mnuLeiturasFaturamento_GrupoA_ImportarLeituras"
        Me.mnuLeiturasFaturamento_GrupoA_ImportarLeituras.Size = New System.Drawing.Size(159, 22)
        Me.mnuLeiturasFaturamento_GrupoA_ImportarLeituras.Text = "Importar Leitura"
        '
        'mnuLeiturasFaturamento_GrupoB
        '
        Me.mnuLeiturasFaturamento_GrupoB.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuLeiturasFaturamento_GrupoB_CadernoLeitura, Me.mnuLeiturasFaturamento_GrupoB_EnviarReceberDadosPalm, Me.mnuLeiturasFaturamento_GrupoB_AnalizeProcessamentoFaturas, Me.mnuLeiturasFaturamento_GrupoB_FaturaAvulsa, Me.mnuLeiturasFaturamento_GrupoB_AutoLeitura, Me.mnuLeiturasFaturamento_GrupoB_RefaturamentoCanceladas, Me.mnuLeiturasFaturamento_GrupoB_RelatorioOcorrencias, Me.mnuLeiturasFaturamento_GrupoB_AnaliseLeituraMedia, Me.mnuLeiturasFaturamento_GrupoB_EnviarRotaParaLeituraDoAPP, Me.mnuLeiturasFaturamento_GrupoB_FatPorAgrup, Me.FaturaFinalToolStripMenuItem})
        Me.mnuLeiturasFaturamento_GrupoB.Name = "mnuLeiturasFaturamento_GrupoB"
        Me.mnuLeiturasFaturamento_GrupoB.Size = New System.Drawing.Size(216, 22)
        Me.mnuLeiturasFaturamento_GrupoB.Text = "Grupo B"
        '
        'mnuLeiturasFaturamento_GrupoB_CadernoLeitura
        '
        Me.mnuLeiturasFaturamento_GrupoB_CadernoLeitura.Name = "mnuLeiturasFaturamento_GrupoB_CadernoLeitura"
        Me.mnuLeiturasFaturamento_GrupoB_CadernoLeitura.Size = New System.Drawing.Size(276, 22)
        Me.mnuLeiturasFaturamento_GrupoB_CadernoLeitura.Text = "Caderno de Leitura"
        '
        'mnuLeiturasFaturamento_GrupoB_EnviarReceberDadosPalm
        '
        Me.mnuLeiturasFaturamento_GrupoB_EnviarReceberDadosPalm.Name = "mnuLeiturasFaturamento_GrupoB_EnviarReceberDadosPalm"
        Me.mnuLeiturasFaturamento_GrupoB_EnviarReceberDadosPalm.Size = New System.Drawing.Size(276, 22)
        Me.mnuLeiturasFaturamento_GrupoB_EnviarReceberDadosPalm.Text = "Enviar/Receber Dados do Palm"
        Me.mnuLeiturasFaturamento_GrupoB_EnviarReceberDadosPalm.Visible = False
        '
        'mnuLeiturasFaturamento_GrupoB_AnalizeProcessamentoFaturas
        '
        Me.mnuLeiturasFaturamento_GrupoB_AnalizeProcessamentoFaturas.Name = "mnuLeiturasFaturamento_GrupoB_AnalizeProcessamentoFaturas"
        Me.mnuLeiturasFaturamento_GrupoB_AnalizeProcessamentoFaturas.Size = New System.Drawing.Size(276, 22)
        Me.mnuLeiturasFaturamento_GrupoB_AnalizeProcessamentoFaturas.Text = "Processamento de Faturas"
        '
        'mnuLeiturasFaturamento_GrupoB_FaturaAvulsa
        '
        Me.mnuLeiturasFaturamento_GrupoB_FaturaAvulsa.Name = "mnuLeiturasFaturamento_GrupoB_FaturaAvulsa"
        Me.mnuLeiturasFaturamento_GrupoB_FaturaAvulsa.Size = New System.Drawing.Size(276, 22)
        Me.mnuLeiturasFaturamento_GrupoB_FaturaAvulsa.Text = "Fatura Avulsa"
        '
        'mnuLeiturasFaturamento_GrupoB_AutoLeitura
        '
        Me.mnuLeiturasFaturamento_GrupoB_AutoLeitura.Name = "mnuLeiturasFaturamento_GrupoB_AutoLeitura"
        Me.mnuLeiturasFaturamento_GrupoB_AutoLeitura.Size = New System.Drawing.Size(276, 22)
        Me.mnuLeiturasFaturamento_GrupoB_AutoLeitura.Text = "Auto Leitura"
        '
        'mnuLeiturasFaturamento_GrupoB_RefaturamentoCanceladas
        '
        Me.mnuLeiturasFaturamento_GrupoB_RefaturamentoCanceladas.Name = "mnuLeiturasFaturamento_GrupoB_RefaturamentoCanceladas"
        Me.mnuLeiturasFaturamento_GrupoB_RefaturamentoCanceladas.Size = New System.Drawing.Size(276, 22)
        Me.mnuLeiturasFaturamento_GrupoB_RefaturamentoCanceladas.Text = "Refaturamento de Canceladas"
        '
        'mnuLeiturasFaturamento_GrupoB_RelatorioOcorrencias
        '
        Me.mnuLeiturasFaturamento_GrupoB_RelatorioOcorrencias.Name = "mnuLeiturasFaturamento_GrupoB_RelatorioOcorrencias"
        Me.mnuLeiturasFaturamento_GrupoB_RelatorioOcorrencias.Size = New System.Drawing.Size(276, 22)
        Me.mnuLeiturasFaturamento_GrupoB_RelatorioOcorrencias.Text = "Relatório de Ocorrências"
        '
        'mnuLeiturasFaturamento_GrupoB_AnaliseLeituraMedia
        '
        Me.mnuLeiturasFaturamento_GrupoB_AnaliseLeituraMedia.Name = "mnuLeiturasFaturamento_GrupoB_AnaliseLeituraMedia"
        Me.mnuLeiturasFaturamento_GrupoB_AnaliseLeituraMedia.Size = New System.Drawing.Size(276, 22)
        Me.mnuLeiturasFaturamento_GrupoB_AnaliseLeituraMedia.Text = "Análise Leitura Média(of .padrão)"
        '
        'mnuLeiturasFaturamento_GrupoB_EnviarRotaParaLeituraDoAPP
        '
        Me.mnuLeiturasFaturamento_GrupoB_EnviarRotaParaLeituraDoAPP.Name = "mnuLeiturasFaturamento_GrupoB_EnviarRotaParaLeituraDoAPP"
        Me.mnuLeiturasFaturamento_GrupoB_EnviarRotaParaLeituraDoAPP.Size = New System.Drawing.Size(276, 22)
        Me.mnuLeiturasFaturamento_GrupoB_EnviarRotaParaLeituraDoAPP.Text = "Enviar Rota para Leitura do APP"
        '
        'mnuLeiturasFaturamento_GrupoB_FatPorAgrup
        '
        Me.mnuLeiturasFaturamento_GrupoB_FatPorAgrup.Name = "mnuLeiturasFaturamento_GrupoB_FatPorAgrup"
        Me.mnuLeiturasFaturamento_GrupoB_FatPorAgrup.Size = New System.Drawing.Size(276, 22)
        Me.mnuLeiturasFaturamento_GrupoB_FatPorAgrup.Text = "Relatório de Faturas Por Agrupamento"
        '
        'FaturaFinalToolStripMenuItem
        '
        Me.FaturaFinalToolStripMenuItem.Name = "FaturaFinalToolStripMenuItem"
        Me.FaturaFinalToolStripMenuItem.Size = New System.Drawing.Size(276, 22)
        Me.FaturaFinalToolStripMenuItem.Text = "Fatura Final"
        '
        'mnuLeiturasFaturamento_DeclaracaoQuitacao
        '
        Me.mnuLeiturasFaturamento_DeclaracaoQuitacao.Name = "mnuLeiturasFaturamento_DeclaracaoQuitacao"
        Me.mnuLeiturasFaturamento_DeclaracaoQuitacao.Size = New System.Drawing.Size(216, 22)
        Me.mnuLeiturasFaturamento_DeclaracaoQuitacao.Text = "Declaração de Quitação"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(213, 6)
        '
        'ReavisoECorteToolStripMenuItem
        '
        Me.ReavisoECorteToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ReavisoToolStripMenuItem})
        Me.ReavisoECorteToolStripMenuItem.Name = "ReavisoECorteToolStripMenuItem"
        Me.ReavisoECorteToolStripMenuItem.Size = New System.Drawing.Size(216, 22)
        Me.ReavisoECorteToolStripMenuItem.Text = "Reaviso e Corte"
        Me.ReavisoECorteToolStripMenuItem.Visible = False
        '
        'ReavisoToolStripMenuItem
        '
        Me.ReavisoToolStripMenuItem.Name = "ReavisoToolStripMenuItem"
        Me.ReavisoToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.ReavisoToolStripMenuItem.Text = "Reaviso..."
        '
        'mnuLeiturasFaturamento_CalculoFaturaComplementar
        '
        Me.mnuLeiturasFaturamento_CalculoFaturaComplementar.Name = "mnuLeiturasFaturamento_CalculoFaturaComplementar"
        Me.mnuLeiturasFaturamento_CalculoFaturaComplementar.Size = New System.Drawing.Size(216, 22)
        Me.mnuLeiturasFaturamento_CalculoFaturaComplementar.Text = "Fatura Complementar"
        Me.mnuLeiturasFaturamento_CalculoFaturaComplementar.Visible = False
        '
        'mnuLeiturasFaturamento_ImpressaoFaturas
        '
        Me.mnuLeiturasFaturamento_ImpressaoFaturas.Name = "mnuLeiturasFaturamento_ImpressaoFaturas"
        Me.mnuLeiturasFaturamento_ImpressaoFaturas.Size = New System.Drawing.Size(216, 22)
        Me.mnuLeiturasFaturamento_ImpressaoFaturas.Text = "Impressão de Faturas"
        '
        'mnuLeiturasFaturamento_FaturaEmail
        '
        Me.mnuLeiturasFaturamento_FaturaEmail.Name = "mnuLeiturasFaturamento_FaturaEmail"
        Me.mnuLeiturasFaturamento_FaturaEmail.Size = New System.Drawing.Size(216, 22)
        Me.mnuLeiturasFaturamento_FaturaEmail.Text = "Fatura por E-mail"
        '
        'mnuLeiturasFaturamento_CalculoNivelTensao
        '
        Me.mnuLeiturasFaturamento_CalculoNivelTensao.Name = "mnuLeiturasFaturamento_CalculoNivelTensao"
        Me.mnuLeiturasFaturamento_CalculoNivelTensao.Size = New System.Drawing.Size(216, 22)
        Me.mnuLeiturasFaturamento_CalculoNivelTensao.Text = "Calculo de Nível de Tensão"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(213, 6)
        '
        'mnuLeiturasFaturamento_ReorganizarRotas
        '
        Me.mnuLeiturasFaturamento_ReorganizarRotas.Name = "mnuLeiturasFaturamento_ReorganizarRotas"
        Me.mnuLeiturasFaturamento_ReorganizarRotas.Size = New System.Drawing.Size(216, 22)
        Me.mnuLeiturasFaturamento_ReorganizarRotas.Text = "Reorganizar Rotas"
        '
        'mnuLeiturasFaturamento_CancelamentoFaturas
        '
        Me.mnuLeiturasFaturamento_CancelamentoFaturas.Name = "mnuLeiturasFaturamento_CancelamentoFaturas"
        Me.mnuLeiturasFaturamento_CancelamentoFaturas.Size = New System.Drawing.Size(216, 22)
        Me.mnuLeiturasFaturamento_CancelamentoFaturas.Text = "Cancelamento de Faturas"
        '
        'IniciarToolStripMenuItem
        '
        Me.IniciarToolStripMenuItem.Name = "IniciarToolStripMenuItem"
        Me.IniciarToolStripMenuItem.Size = New System.Drawing.Size(216, 22)
        Me.IniciarToolStripMenuItem.Text = "Iniciar Faturamento"
        '
        'mnuLeiturasFaturamento_Finalizar
        '
        Me.mnuLeiturasFaturamento_Finalizar.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuLeiturasFaturamento_Finalizar_Rota, Me.mnuLeiturasFaturamento_Finalizar_Mes})
        Me.mnuLeiturasFaturamento_Finalizar.Name = "mnuLeiturasFaturamento_Finalizar"
        Me.mnuLeiturasFaturamento_Finalizar.Size = New System.Drawing.Size(216, 22)
        Me.mnuLeiturasFaturamento_Finalizar.Text = "Finalizar"
        '
        'mnuLeiturasFaturamento_Finalizar_Rota
        '
        Me.mnuLeiturasFaturamento_Finalizar_Rota.Name = "mnuLeiturasFaturamento_Finalizar_Rota"
        Me.mnuLeiturasFaturamento_Finalizar_Rota.Size = New System.Drawing.Size(115, 22)
        Me.mnuLeiturasFaturamento_Finalizar_Rota.Text = "De Rota"
        '
        'mnuLeiturasFaturamento_Finalizar_Mes
        '
        Me.mnuLeiturasFaturamento_Finalizar_Mes.Name = "mnuLeiturasFaturamento_Finalizar_Mes"
        Me.mnuLeiturasFaturamento_Finalizar_Mes.Size = New System.Drawing.Size(115, 22)
        Me.mnuLeiturasFaturamento_Finalizar_Mes.Text = "De Mês"
        '
        'tsmiArquivos
        '
        Me.tsmiArquivos.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMovimentacaoArquivos_Bancos, Me.mnuMovimentacaoArquivos_Grafica, Me.mnuMovimentacaoArquivos_CargasSGD, Me.mnuMovimentacaoArquivos_ExportaMaioresDevedores, Me.mnuMovimentacaoArquivos_ArquivoAneel, Me.ToolStripSeparator4, Me.mnuMovimentacaoArquivos_NIS, Me.mnuMovimentacaoArquivos_ControleSubvencao, Me.mnuMovimentacaoArquivos_SorteioUnidadesConsumidoras, Me.mnuMovimentacaoArquivos_RessarcimentoIndicadores, Me.mnuMovimentacaoArquivos_RessarcimentoIndicadoresTotal, Me.mnuMovimentacaoArquivos_RessarcimentoIndicadoresTotalAno, Me.ToolStripSeparator5, Me.mnuMovimentacaoArquivos_Convenio115, Me.mnuMovimentacaoArquivos_EnviarDadosConsLivresSef, Me.mnuMovimentacaoArquivos_ImportarDadosConsLivresSef, Me.mnuMovimentacaoArquivos_EnviarBxRendaJul2010, Me.mnuMovimentacaoArquivos_EmissaoTseeDmr, Me.mnuMovimentacaoArquivos_ExportaFaturas, Me.mnuMovimentacaoArquivos_ExportaDadosAna, Me.mnuMovimentacaoArquivos_ExportaSubvencoes, Me.mnuMovimentacaoArquivos_NF3E, Me.mnuMovimentacaoArquivos_ExportaRelatorios, Me.mnuMovimentacaoArquivos_ExportarDevec})
        Me.tsmiArquivos.Name = "tsmiArquivos"
        Me.tsmiArquivos.Size = New System.Drawing.Size(149, 20)
        Me.tsmiArquivos.Text = "&Movimentação Arquivos"
        '
        'mnuMovimentacaoArquivos_Bancos
        '
        Me.mnuMovimentacaoArquivos_Bancos.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMovimentacaoArquivos_Bancos_Remessa, Me.mnuMovimentacaoArquivos_Bancos_Boleto, Me.mnuMovimentacaoArquivos_Bancos_Boleto_Pagos_Pix, Me.mnuMovimentacaoArquivos_CriacaoPixECodigoBarras, Me.mnuMovimentacaoArquivos_RetornoBanco, Me.mnuMovimentacaoArquivos_Bancos_ConsultaBoleto, Me.mnuMovimentacaoArquivos_Bancos_Liberar_Fatura_Mobile, Me.mnuMovimentacaoArquivos_Bancos_Baixar_Pix_Fatura_Mobile})
        Me.mnuMovimentacaoArquivos_Bancos.Name = "mnuMovimentacaoArquivos_Bancos"
        Me.mnuMovimentacaoArquivos_Bancos.Size = New System.Drawing.Size(339, 22)
        Me.mnuMovimentacaoArquivos_Bancos.Text = "Bancos"
        '
        'mnuMovimentacaoArquivos_Bancos_Remessa
        '
        Me.mnuMovimentacaoArquivos_Bancos_Remessa.Name = "mnuMovimentacaoArquivos_Bancos_Remessa"
        Me.mnuMovimentacaoArquivos_Bancos_Remessa.Size = New System.Drawing.Size(291, 22)
        Me.mnuMovimentacaoArquivos_Bancos_Remessa.Text = "Remessa Débito"
        '
        'mnuMovimentacaoArquivos_Bancos_Boleto
        '
        Me.mnuMovimentacaoArquivos_Bancos_Boleto.Name = "mnuMovimentacaoArquivos_Bancos_Boleto"
        Me.mnuMovimentacaoArquivos_Bancos_Boleto.Size = New System.Drawing.Size(291, 22)
        Me.mnuMovimentacaoArquivos_Bancos_Boleto.Text = "Remessa Boleto"
        '
        'mnuMovimentacaoArquivos_Bancos_Boleto_Pagos_Pix
        '
        Me.mnuMovimentacaoArquivos_Bancos_Boleto_Pagos_Pix.Name = "mnuMovimentacaoArquivos_Bancos_Boleto_Pagos_Pix"
        Me.mnuMovimentacaoArquivos_Bancos_Boleto_Pagos_Pix.Size = New System.Drawing.Size(291, 22)
        Me.mnuMovimentacaoArquivos_Bancos_Boleto_Pagos_Pix.Text = "Remessa Boletos Pagos por Pix"
        '
        'mnuMovimentacaoArquivos_CriacaoPixECodigoBarras
        '
        Me.mnuMovimentacaoArquivos_CriacaoPixECodigoBarras.Name = "mnuMovimentacaoArquivos_CriacaoPixECodigoBarras"
        Me.mnuMovimentacaoArquivos_CriacaoPixECodigoBarras.Size = New System.Drawing.Size(291, 22)
        Me.mnuMovimentacaoArquivos_CriacaoPixECodigoBarras.Text = "Remessa Pix \ Boleto - Automático"
        '
        'mnuMovimentacaoArquivos_RetornoBanco
        '
        Me.mnuMovimentacaoArquivos_RetornoBanco.Name = "mnuMovimentacaoArquivos_RetornoBanco"
        Me.mnuMovimentacaoArquivos_RetornoBanco.Size = New System.Drawing.Size(291, 22)
        Me.mnuMovimentacaoArquivos_RetornoBanco.Text = "Retorno Banco"
        Me.mnuMovimentacaoArquivos_RetornoBanco.Visible = False
        '
        'mnuMovimentacaoArquivos_Bancos_ConsultaBoleto
        '
        Me.mnuMovimentacaoArquivos_Bancos_ConsultaBoleto.Name = "mnuMovimentacaoArquivos_Bancos_ConsultaBoleto"
        Me.mnuMovimentacaoArquivos_Bancos_ConsultaBoleto.Size = New System.Drawing.Size(291, 22)
        Me.mnuMovimentacaoArquivos_Bancos_ConsultaBoleto.Text = "Consulta Boleto"
        '
        'mnuMovimentacaoArquivos_Bancos_Liberar_Fatura_Mobile
        '
        Me.mnuMovimentacaoArquivos_Bancos_Liberar_Fatura_Mobile.Name = "mnuMovimentacaoArquivos_Bancos_Liberar_Fatura_Mobile"
        Me.mnuMovimentacaoArquivos_Bancos_Liberar_Fatura_Mobile.Size = New System.Drawing.Size(291, 22)
        Me.mnuMovimentacaoArquivos_Bancos_Liberar_Fatura_Mobile.Text = "Liberar Fatura Mobile p/ Processamento"
        '
        'mnuMovimentacaoArquivos_Bancos_Baixar_Pix_Fatura_Mobile
        '
        Me.mnuMovimentacaoArquivos_Bancos_Baixar_Pix_Fatura_Mobile.Name = "mnuMovimentacaoArquivos_Bancos_Baixar_Pix_Fatura_Mobile"
        Me.mnuMovimentacaoArquivos_Bancos_Baixar_Pix_Fatura_Mobile.Size = New System.Drawing.Size(291, 22)
        Me.mnuMovimentacaoArquivos_Bancos_Baixar_Pix_Fatura_Mobile.Text = "Baixar Pix de Faturas Mobile Pagas Boleto"
        '
        'mnuMovimentacaoArquivos_Grafica
        '
        Me.mnuMovimentacaoArquivos_Grafica.Name = "mnuMovimentacaoArquivos_Grafica"
        Me.mnuMovimentacaoArquivos_Grafica.Size = New System.Drawing.Size(339, 22)
        Me.mnuMovimentacaoArquivos_Grafica.Text = "Gráfica"
        '
        'mnuMovimentacaoArquivos_CargasSGD
        '
        Me.mnuMovimentacaoArquivos_CargasSGD.Name = "mnuMovimentacaoArquivos_CargasSGD"
        Me.mnuMovimentacaoArquivos_CargasSGD.Size = New System.Drawing.Size(339, 22)
        Me.mnuMovimentacaoArquivos_CargasSGD.Text = "Cargas SGD"
        '
        'mnuMovimentacaoArquivos_ExportaMaioresDevedores
        '
        Me.mnuMovimentacaoArquivos_ExportaMaioresDevedores.Name = "mnuMovimentacaoArquivos_ExportaMaioresDevedores"
        Me.mnuMovimentacaoArquivos_ExportaMaioresDevedores.Size = New System.Drawing.Size(339, 22)
        Me.mnuMovimentacaoArquivos_ExportaMaioresDevedores.Text = "Exporta Maiores Devedores"
        '
        'mnuMovimentacaoArquivos_ArquivoAneel
        '
        Me.mnuMovimentacaoArquivos_ArquivoAneel.Name = "mnuMovimentacaoArquivos_ArquivoAneel"
        Me.mnuMovimentacaoArquivos_ArquivoAneel.Size = New System.Drawing.Size(339, 22)
        Me.mnuMovimentacaoArquivos_ArquivoAneel.Text = "Envio Arquivo Devec"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(336, 6)
        '
        'mnuMovimentacaoArquivos_NIS
        '
        Me.mnuMovimentacaoArquivos_NIS.Name = "mnuMovimentacaoArquivos_NIS"
        Me.mnuMovimentacaoArquivos_NIS.Size = New System.Drawing.Size(339, 22)
        Me.mnuMovimentacaoArquivos_NIS.Text = "NIS"
        '
        'mnuMovimentacaoArquivos_ControleSubvencao
        '
        Me.mnuMovimentacaoArquivos_ControleSubvencao.Name = "mnuMovimentacaoArquivos_ControleSubvencao"
        Me.mnuMovimentacaoArquivos_ControleSubvencao.Size = New System.Drawing.Size(339, 22)
        Me.mnuMovimentacaoArquivos_ControleSubvencao.Text = "Controle Subvenções"
        '
        'mnuMovimentacaoArquivos_SorteioUnidadesConsumidoras
        '
        Me.mnuMovimentacaoArquivos_SorteioUnidadesConsumidoras.Name = "mnuMovimentacaoArquivos_SorteioUnidadesConsumidoras"
        Me.mnuMovimentacaoArquivos_SorteioUnidadesConsumidoras.Size = New System.Drawing.Size(339, 22)
        Me.mnuMovimentacaoArquivos_SorteioUnidadesConsumidoras.Text = "Sorteio das Unidades Consumidoras"
        '
        'mnuMovimentacaoArquivos_RessarcimentoIndicadores
        '
        Me.mnuMovimentacaoArquivos_RessarcimentoIndicadores.Name = "mnuMovimentacaoArquivos_RessarcimentoIndicadores"
        Me.mnuMovimentacaoArquivos_RessarcimentoIndicadores.Size = New System.Drawing.Size(339, 22)
        Me.mnuMovimentacaoArquivos_RessarcimentoIndicadores.Text = "Ressarcimento de Indicadores"
        '
        'mnuMovimentacaoArquivos_RessarcimentoIndicadoresTotal
        '
        Me.mnuMovimentacaoArquivos_RessarcimentoIndicadoresTotal.Name = "mnuMovimentacaoArquivos_RessarcimentoIndicadoresTotal"
        Me.mnuMovimentacaoArquivos_RessarcimentoIndicadoresTotal.Size = New System.Drawing.Size(339, 22)
        Me.mnuMovimentacaoArquivos_RessarcimentoIndicadoresTotal.Text = "Ressarcimento de Indicadores Totalizados(*)"
        '
        'mnuMovimentacaoArquivos_RessarcimentoIndicadoresTotalAno
        '
        Me.mnuMovimentacaoArquivos_RessarcimentoIndicadoresTotalAno.Name = "mnuMovimentacaoArquivos_RessarcimentoIndicadoresTotalAno"
        Me.mnuMovimentacaoArquivos_RessarcimentoIndicadoresTotalAno.Size = New System.Drawing.Size(339, 22)
        Me.mnuMovimentacaoArquivos_RessarcimentoIndicadoresTotalAno.Text = "Ressarcimento de Indicadores Totalizados por Ano"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(336, 6)
        '
        'mnuMovimentacaoArquivos_Convenio115
        '
        Me.mnuMovimentacaoArquivos_Convenio115.Name = "mnuMovimentacaoArquivos_Convenio115"
        Me.mnuMovimentacaoArquivos_Convenio115.Size = New System.Drawing.Size(339, 22)
        Me.mnuMovimentacaoArquivos_Convenio115.Text = "Convênio 115"
        Me.mnuMovimentacaoArquivos_Convenio115.Visible = False
        '
        'mnuMovimentacaoArquivos_EnviarDadosConsLivresSef
        '
        Me.mnuMovimentacaoArquivos_EnviarDadosConsLivresSef.Name = "mnuMovimentacaoArquivos_EnviarDadosConsLivresSef"
        Me.mnuMovimentacaoArquivos_EnviarDadosConsLivresSef.Size = New System.Drawing.Size(339, 22)
        Me.mnuMovimentacaoArquivos_EnviarDadosConsLivresSef.Text = "Enviar Dados Cons. Livres - SEF"
        '
        'mnuMovimentacaoArquivos_ImportarDadosConsLivresSef
        '
        Me.mnuMovimentacaoArquivos_ImportarDadosConsLivresSef.Name = "mnuMovimentacaoArquivos_ImportarDadosConsLivresSef"
        Me.mnuMovimentacaoArquivos_ImportarDadosConsLivresSef.Size = New System.Drawing.Size(339, 22)
        Me.mnuMovimentacaoArquivos_ImportarDadosConsLivresSef.Text = "Importar Dados Cons. Livres - SEF"
        '
        'mnuMovimentacaoArquivos_EnviarBxRendaJul2010
        '
        Me.mnuMovimentacaoArquivos_EnviarBxRendaJul2010.Name = "mnuMovimentacaoArquivos_EnviarBxRendaJul2010"
        Me.mnuMovimentacaoArquivos_EnviarBxRendaJul2010.Size = New System.Drawing.Size(339, 22)
        Me.mnuMovimentacaoArquivos_EnviarBxRendaJul2010.Text = "Enviar Bx Renda Jul2010 OFC 31/2013"
        '
        'mnuMovimentacaoArquivos_EmissaoTseeDmr
        '
        Me.mnuMovimentacaoArquivos_EmissaoTseeDmr.Name = "mnuMovimentacaoArquivos_EmissaoTseeDmr"
        Me.mnuMovimentacaoArquivos_EmissaoTseeDmr.Size = New System.Drawing.Size(339, 22)
        Me.mnuMovimentacaoArquivos_EmissaoTseeDmr.Text = "Emissão TSEE DMR (novo)"
        '
        'mnuMovimentacaoArquivos_ExportaFaturas
        '
        Me.mnuMovimentacaoArquivos_ExportaFaturas.Name = "mnuMovimentacaoArquivos_ExportaFaturas"
        Me.mnuMovimentacaoArquivos_ExportaFaturas.Size = New System.Drawing.Size(339, 22)
        Me.mnuMovimentacaoArquivos_ExportaFaturas.Text = "Exporta Faturas"
        '
        'mnuMovimentacaoArquivos_ExportaDadosAna
        '
        Me.mnuMovimentacaoArquivos_ExportaDadosAna.Name = "mnuMovimentacaoArquivos_ExportaDadosAna"
        Me.mnuMovimentacaoArquivos_ExportaDadosAna.Size = New System.Drawing.Size(339, 22)
        Me.mnuMovimentacaoArquivos_ExportaDadosAna.Text = "Exporta Dados A.N.A"
        '
        'mnuMovimentacaoArquivos_ExportaSubvencoes
        '
        Me.mnuMovimentacaoArquivos_ExportaSubvencoes.Name = "mnuMovimentacaoArquivos_ExportaSubvencoes"
        Me.mnuMovimentacaoArquivos_ExportaSubvencoes.Size = New System.Drawing.Size(339, 22)
        Me.mnuMovimentacaoArquivos_ExportaSubvencoes.Text = "Exporta Subvenções"
        '
        'mnuMovimentacaoArquivos_NF3E
        '
        Me.mnuMovimentacaoArquivos_NF3E.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMovimentacaoArquivos_NF3E_Exportar, Me.mnuMovimentacaoArquivos_NF3E_Cancelar, Me.mnuMovimentacaoArquivos_NF3E_Consultar, Me.mnuMovimentacaoConsultarFaturaPendente, Me.mnuMovimentacaoArquivos_NF3E_Substituir})
        Me.mnuMovimentacaoArquivos_NF3E.Name = "mnuMovimentacaoArquivos_NF3E"
        Me.mnuMovimentacaoArquivos_NF3E.Size = New System.Drawing.Size(339, 22)
        Me.mnuMovimentacaoArquivos_NF3E.Text = "NF3e"
        '
        'mnuMovimentacaoArquivos_NF3E_Exportar
        '
        Me.mnuMovimentacaoArquivos_NF3E_Exportar.Name = "mnuMovimentacaoArquivos_NF3E_Exportar"
        Me.mnuMovimentacaoArquivos_NF3E_Exportar.Size = New System.Drawing.Size(214, 22)
        Me.mnuMovimentacaoArquivos_NF3E_Exportar.Text = "Enviar"
        '
        'mnuMovimentacaoArquivos_NF3E_Cancelar
        '
        Me.mnuMovimentacaoArquivos_NF3E_Cancelar.Name = "mnuMovimentacaoArquivos_NF3E_Cancelar"
        Me.mnuMovimentacaoArquivos_NF3E_Cancelar.Size = New System.Drawing.Size(214, 22)
        Me.mnuMovimentacaoArquivos_NF3E_Cancelar.Text = "Cancelar"
        '
        'mnuMovimentacaoArquivos_NF3E_Consultar
        '
        Me.mnuMovimentacaoArquivos_NF3E_Consultar.Name = "mnuMovimentacaoArquivos_NF3E_Consultar"
        Me.mnuMovimentacaoArquivos_NF3E_Consultar.Size = New System.Drawing.Size(214, 22)
        Me.mnuMovimentacaoArquivos_NF3E_Consultar.Text = "Consultar"
        '
        'mnuMovimentacaoConsultarFaturaPendente
        '
        Me.mnuMovimentacaoConsultarFaturaPendente.Name = "mnuMovimentacaoConsultarFaturaPendente"
        Me.mnuMovimentacaoConsultarFaturaPendente.Size = New System.Drawing.Size(214, 22)
        Me.mnuMovimentacaoConsultarFaturaPendente.Text = "Consultar Fatura Pendente"
        '
        'mnuMovimentacaoArquivos_NF3E_Substituir
        '
        Me.mnuMovimentacaoArquivos_NF3E_Substituir.Name = "mnuMovimentacaoArquivos_NF3E_Substituir"
        Me.mnuMovimentacaoArquivos_NF3E_Substituir.Size = New System.Drawing.Size(214, 22)
        Me.mnuMovimentacaoArquivos_NF3E_Substituir.Text = "Substituir"
        '
        'mnuMovimentacaoArquivos_ExportaRelatorios
        '
        Me.mnuMovimentacaoArquivos_ExportaRelatorios.Name = "mnuMovimentacaoArquivos_ExportaRelatorios"
        Me.mnuMovimentacaoArquivos_ExportaRelatorios.Size = New System.Drawing.Size(339, 22)
        Me.mnuMovimentacaoArquivos_ExportaRelatorios.Text = "Exporta Relatórios de Fechamento"
        '
        'mnuMovimentacaoArquivos_ExportarDevec
        '
        Me.mnuMovimentacaoArquivos_ExportarDevec.Name = "mnuMovimentacaoArquivos_ExportarDevec"
        Me.mnuMovimentacaoArquivos_ExportarDevec.Size = New System.Drawing.Size(339, 22)
        Me.mnuMovimentacaoArquivos_ExportarDevec.Text = "Exportar DEVEC"
        '
        'tsmiArrecadacao
        '
        Me.tsmiArrecadacao.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRecebimentos_DebitoContaCorrente, Me.MenuArrecadacaoManual, Me.mnuRecebimentos_Devolucoes, Me.GerarReavisoAutomáticoToolStripMenuItem})
        Me.tsmiArrecadacao.Name = "tsmiArrecadacao"
        Me.tsmiArrecadacao.Size = New System.Drawing.Size(85, 20)
        Me.tsmiArrecadacao.Text = "Arrecadação"
        '
        'mnuRecebimentos_DebitoContaCorrente
        '
        Me.mnuRecebimentos_DebitoContaCorrente.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRecebimentos_DebitoContaCorrente_Remessa, Me.mnuRecebimentos_DebitoContaCorrente_Boleto, Me.mnuRecebimentos_DiretoArrecadadores})
        Me.mnuRecebimentos_DebitoContaCorrente.Name = "mnuRecebimentos_DebitoContaCorrente"
        Me.mnuRecebimentos_DebitoContaCorrente.Size = New System.Drawing.Size(211, 22)
        Me.mnuRecebimentos_DebitoContaCorrente.Text = "Retorno Arquivos"
        '
        'mnuRecebimentos_DebitoContaCorrente_Remessa
        '
        Me.mnuRecebimentos_DebitoContaCorrente_Remessa.Name = "mnuRecebimentos_DebitoContaCorrente_Remessa"
        Me.mnuRecebimentos_DebitoContaCorrente_Remessa.Size = New System.Drawing.Size(222, 22)
        Me.mnuRecebimentos_DebitoContaCorrente_Remessa.Text = "Retorno Débito Conta"
        '
        'mnuRecebimentos_DebitoContaCorrente_Boleto
        '
        Me.mnuRecebimentos_DebitoContaCorrente_Boleto.Name = "mnuRecebimentos_DebitoContaCorrente_Boleto"
        Me.mnuRecebimentos_DebitoContaCorrente_Boleto.Size = New System.Drawing.Size(222, 22)
        Me.mnuRecebimentos_DebitoContaCorrente_Boleto.Text = "Retorno Boleto"
        '
        'mnuRecebimentos_DiretoArrecadadores
        '
        Me.mnuRecebimentos_DiretoArrecadadores.Name = "mnuRecebimentos_DiretoArrecadadores"
        Me.mnuRecebimentos_DiretoArrecadadores.Size = New System.Drawing.Size(222, 22)
        Me.mnuRecebimentos_DiretoArrecadadores.Text = "Retorno Conta de Consumo"
        '
        'MenuArrecadacaoManual
        '
        Me.MenuArrecadacaoManual.Name = "MenuArrecadacaoManual"
        Me.MenuArrecadacaoManual.Size = New System.Drawing.Size(211, 22)
        Me.MenuArrecadacaoManual.Text = "Manual"
        '
        'mnuRecebimentos_Devolucoes
        '
        Me.mnuRecebimentos_Devolucoes.Name = "mnuRecebimentos_Devolucoes"
        Me.mnuRecebimentos_Devolucoes.Size = New System.Drawing.Size(211, 22)
        Me.mnuRecebimentos_Devolucoes.Text = "Devoluções"
        '
        'GerarReavisoAutomáticoToolStripMenuItem
        '
        Me.GerarReavisoAutomáticoToolStripMenuItem.Name = "GerarReavisoAutomáticoToolStripMenuItem"
        Me.GerarReavisoAutomáticoToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.GerarReavisoAutomáticoToolStripMenuItem.Text = "Gerar Reaviso Automático"
        '
        'mnuAtendimentoComercial
        '
        Me.mnuAtendimentoComercial.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAtendimentoComercialUC_Faturamentos, Me.mnuAtendimentoComercial_DeclaracaoQuitacaoAnualDebitos, Me.mnuAtendimentoComercial_ReavisoCorte, Me.mnuAtendimentoComercial_ControleCadUnico})
        Me.mnuAtendimentoComercial.Name = "mnuAtendimentoComercial"
        Me.mnuAtendimentoComercial.ShowShortcutKeys = False
        Me.mnuAtendimentoComercial.Size = New System.Drawing.Size(146, 20)
        Me.mnuAtendimentoComercial.Text = "&Atendimento Comercial"
        '
        'mnuAtendimentoComercialUC_Faturamentos
        '
        Me.mnuAtendimentoComercialUC_Faturamentos.Name = "mnuAtendimentoComercialUC_Faturamentos"
        Me.mnuAtendimentoComercialUC_Faturamentos.Size = New System.Drawing.Size(292, 22)
        Me.mnuAtendimentoComercialUC_Faturamentos.Text = "Grupo A - B"
        '
        'mnuAtendimentoComercial_DeclaracaoQuitacaoAnualDebitos
        '
        Me.mnuAtendimentoComercial_DeclaracaoQuitacaoAnualDebitos.Name = "mnuAtendimentoComercial_DeclaracaoQuitacaoAnualDebitos"
        Me.mnuAtendimentoComercial_DeclaracaoQuitacaoAnualDebitos.Size = New System.Drawing.Size(292, 22)
        Me.mnuAtendimentoComercial_DeclaracaoQuitacaoAnualDebitos.Text = "Declaração de Quitação Anual de Débitos"
        '
        'mnuAtendimentoComercial_ReavisoCorte
        '
        Me.mnuAtendimentoComercial_ReavisoCorte.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAtendimentoComercial_ReavisoCorte_Reaviso, Me.mnuAtendimentoComercial_ReavisoCorte_ConfereReaviso, Me.mnuAtendimentoComercial_ReavisoCorte_RegistroEntrega, Me.mnuAtendimentoComercial_ReavisoCorte_Corte, Me.mnuAtendimentoComercial_ReavisoCorte_RegistrarCorte, Me.mnuAtendimentoComercial_ReavisoCorte_RegistrarCorteEspecial, Me.mnuAtendimentoComercial_ReavisoCorte_RelatorioControleReavisos, Me.mnuAtendimentoComercial_ReavisoCorte_RelatorioReavisosEstatistico})
        Me.mnuAtendimentoComercial_ReavisoCorte.Name = "mnuAtendimentoComercial_ReavisoCorte"
        Me.mnuAtendimentoComercial_ReavisoCorte.Size = New System.Drawing.Size(292, 22)
        Me.mnuAtendimentoComercial_ReavisoCorte.Text = "Reaviso e Corte"
        '
        'mnuAtendimentoComercial_ReavisoCorte_Reaviso
        '
        Me.mnuAtendimentoComercial_ReavisoCorte_Reaviso.Name = "mnuAtendimentoComercial_ReavisoCorte_Reaviso"
        Me.mnuAtendimentoComercial_ReavisoCorte_Reaviso.Size = New System.Drawing.Size(251, 22)
        Me.mnuAtendimentoComercial_ReavisoCorte_Reaviso.Text = "Reaviso"
        '
        'mnuAtendimentoComercial_ReavisoCorte_ConfereReaviso
        '
        Me.mnuAtendimentoComercial_ReavisoCorte_ConfereReaviso.Name = "mnuAtendimentoComercial_ReavisoCorte_ConfereReaviso"
        Me.mnuAtendimentoComercial_ReavisoCorte_ConfereReaviso.Size = New System.Drawing.Size(251, 22)
        Me.mnuAtendimentoComercial_ReavisoCorte_ConfereReaviso.Text = "Confere Reaviso"
        '
        'mnuAtendimentoComercial_ReavisoCorte_RegistroEntrega
        '
        Me.mnuAtendimentoComercial_ReavisoCorte_RegistroEntrega.Name = "mnuAtendimentoComercial_ReavisoCorte_RegistroEntrega"
        Me.mnuAtendimentoComercial_ReavisoCorte_RegistroEntrega.Size = New System.Drawing.Size(251, 22)
        Me.mnuAtendimentoComercial_ReavisoCorte_RegistroEntrega.Text = "Registro de Entrega"
        '
        'mnuAtendimentoComercial_ReavisoCorte_Corte
        '
        Me.mnuAtendimentoComercial_ReavisoCorte_Corte.Name = "mnuAtendimentoComercial_ReavisoCorte_Corte"
        Me.mnuAtendimentoComercial_ReavisoCorte_Corte.Size = New System.Drawing.Size(251, 22)
        Me.mnuAtendimentoComercial_ReavisoCorte_Corte.Text = "Corte"
        '
        'mnuAtendimentoComercial_ReavisoCorte_RegistrarCorte
        '
        Me.mnuAtendimentoComercial_ReavisoCorte_RegistrarCorte.Name = "mnuAtendimentoComercial_ReavisoCorte_RegistrarCorte"
        Me.mnuAtendimentoComercial_ReavisoCorte_RegistrarCorte.Size = New System.Drawing.Size(251, 22)
        Me.mnuAtendimentoComercial_ReavisoCorte_RegistrarCorte.Text = "Registrar o Corte"
        '
        'mnuAtendimentoComercial_ReavisoCorte_RegistrarCorteEspecial
        '
        Me.mnuAtendimentoComercial_ReavisoCorte_RegistrarCorteEspecial.Name = "mnuAtendimentoComercial_ReavisoCorte_RegistrarCorteEspecial"
        Me.mnuAtendimentoComercial_ReavisoCorte_RegistrarCorteEspecial.Size = New System.Drawing.Size(251, 22)
        Me.mnuAtendimentoComercial_ReavisoCorte_RegistrarCorteEspecial.Text = "Registrar o Corte Especial"
        '
        'mnuAtendimentoComercial_ReavisoCorte_RelatorioControleReavisos
        '
        Me.mnuAtendimentoComercial_ReavisoCorte_RelatorioControleReavisos.Name = "mnuAtendimentoComercial_ReavisoCorte_RelatorioControleReavisos"
        Me.mnuAtendimentoComercial_ReavisoCorte_RelatorioControleReavisos.Size = New System.Drawing.Size(251, 22)
        Me.mnuAtendimentoComercial_ReavisoCorte_RelatorioControleReavisos.Text = "Relatório de Controle dos Reaviso"
        '
        'mnuAtendimentoComercial_ReavisoCorte_RelatorioReavisosEstatistico
        '
        Me.mnuAtendimentoComercial_ReavisoCorte_RelatorioReavisosEstatistico.Name = "mnuAtendimentoComercial_ReavisoCorte_RelatorioReavisosEstatistico"
        Me.mnuAtendimentoComercial_ReavisoCorte_RelatorioReavisosEstatistico.Size = New System.Drawing.Size(251, 22)
        Me.mnuAtendimentoComercial_ReavisoCorte_RelatorioReavisosEstatistico.Text = "Relatório Estátistico de Reaviso"
        '
        'mnuAtendimentoComercial_ControleCadUnico
        '
        Me.mnuAtendimentoComercial_ControleCadUnico.Name = "mnuAtendimentoComercial_ControleCadUnico"
        Me.mnuAtendimentoComercial_ControleCadUnico.Size = New System.Drawing.Size(292, 22)
        Me.mnuAtendimentoComercial_ControleCadUnico.Text = "Controle CadÚnico"
        '
        'mnuRelatorio
        '
        Me.mnuRelatorio.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRelatorio_ConferenciaFaturamento, Me.mnuRelatorio_Fechamento, Me.mnuRelatorios_Faturas, Me.mnuRelatorio_Arrecadacao, Me.mnuRelatorio_EmAbertos, Me.mnuRelatorio_Terceiros, Me.mnuRelatorio_Servicos, Me.mnuRelatorio_Outros})
        Me.mnuRelatorio.Name = "mnuRelatorio"
        Me.mnuRelatorio.Size = New System.Drawing.Size(71, 20)
        Me.mnuRelatorio.Text = "Relatórios"
        '
        'mnuRelatorio_ConferenciaFaturamento
        '
        Me.mnuRelatorio_ConferenciaFaturamento.Name = "mnuRelatorio_ConferenciaFaturamento"
        Me.mnuRelatorio_ConferenciaFaturamento.Size = New System.Drawing.Size(226, 22)
        Me.mnuRelatorio_ConferenciaFaturamento.Text = "Conferência do Faturamento"
        '
        'mnuRelatorio_Fechamento
        '
        Me.mnuRelatorio_Fechamento.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRelatorio_Fechamento_TotalFaturamentoMes911, Me.mnuRelatorio_Fechamento_TotalFaturamentoAnual, Me.mnuRelatorio_Fechamento_ReativosDemandaUltrapassagem, Me.mnuRelatorio_Fechamento_ReceitaBandeiras, Me.ToolStripSeparator6, Me.mnuRelatorio_Fechamento_IcmsSpeedFiscal, Me.mnuRelatorio_Fechamento_RendaNaoFaturada, Me.mnuRelatorio_Fechamento_RetencoesPeriodo, Me.mnuRelatorio_Fechamento_Samp945, Me.mnuRelatorio_Fechamento_TotalConsumidoresBaixaRendaMes, Me.mnuRelatorio_Fechamento_EmissaoPlanilhaBaixaRenda, Me.mnuRelatorio_Fechamento_EmissaoPlanilhaAnexoVI, Me.mnuRelatorio_Fechamento_TotalFaturamentoMesVw})
        Me.mnuRelatorio_Fechamento.Name = "mnuRelatorio_Fechamento"
        Me.mnuRelatorio_Fechamento.Size = New System.Drawing.Size(226, 22)
        Me.mnuRelatorio_Fechamento.Text = "Fechamento"
        '
        'mnuRelatorio_Fechamento_TotalFaturamentoMes911
        '
        Me.mnuRelatorio_Fechamento_TotalFaturamentoMes911.Name = "mnuRelatorio_Fechamento_TotalFaturamentoMes911"
        Me.mnuRelatorio_Fechamento_TotalFaturamentoMes911.Size = New System.Drawing.Size(308, 22)
        Me.mnuRelatorio_Fechamento_TotalFaturamentoMes911.Text = "Faturamento 9.11 (Novo)"
        '
        'mnuRelatorio_Fechamento_TotalFaturamentoAnual
        '
        Me.mnuRelatorio_Fechamento_TotalFaturamentoAnual.Name = "mnuRelatorio_Fechamento_TotalFaturamentoAnual"
        Me.mnuRelatorio_Fechamento_TotalFaturamentoAnual.Size = New System.Drawing.Size(308, 22)
        Me.mnuRelatorio_Fechamento_TotalFaturamentoAnual.Text = "Faturamento Anual"
        '
        'mnuRelatorio_Fechamento_ReativosDemandaUltrapassagem
        '
        Me.mnuRelatorio_Fechamento_ReativosDemandaUltrapassagem.Name = "mnuRelatorio_Fechamento_ReativosDemandaUltrapassagem"
        Me.mnuRelatorio_Fechamento_ReativosDemandaUltrapassagem.Size = New System.Drawing.Size(308, 22)
        Me.mnuRelatorio_Fechamento_ReativosDemandaUltrapassagem.Text = "Reativos e Demanda Ultrapassagem"
        Me.mnuRelatorio_Fechamento_ReativosDemandaUltrapassagem.Visible = False
        '
        'mnuRelatorio_Fechamento_ReceitaBandeiras
        '
        Me.mnuRelatorio_Fechamento_ReceitaBandeiras.Name = "mnuRelatorio_Fechamento_ReceitaBandeiras"
        Me.mnuRelatorio_Fechamento_ReceitaBandeiras.Size = New System.Drawing.Size(308, 22)
        Me.mnuRelatorio_Fechamento_ReceitaBandeiras.Text = "Receita Bandeiras"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(305, 6)
        '
        'mnuRelatorio_Fechamento_IcmsSpeedFiscal
        '
        Me.mnuRelatorio_Fechamento_IcmsSpeedFiscal.Name = "mnuRelatorio_Fechamento_IcmsSpeedFiscal"
        Me.mnuRelatorio_Fechamento_IcmsSpeedFiscal.Size = New System.Drawing.Size(308, 22)
        Me.mnuRelatorio_Fechamento_IcmsSpeedFiscal.Text = "Icms Speed Fiscal"
        '
        'mnuRelatorio_Fechamento_RendaNaoFaturada
        '
        Me.mnuRelatorio_Fechamento_RendaNaoFaturada.Name = "mnuRelatorio_Fechamento_RendaNaoFaturada"
        Me.mnuRelatorio_Fechamento_RendaNaoFaturada.Size = New System.Drawing.Size(308, 22)
        Me.mnuRelatorio_Fechamento_RendaNaoFaturada.Text = "Renda Não Faturada"
        '
        'mnuRelatorio_Fechamento_RetencoesPeriodo
        '
        Me.mnuRelatorio_Fechamento_RetencoesPeriodo.Name = "mnuRelatorio_Fechamento_RetencoesPeriodo"
        Me.mnuRelatorio_Fechamento_RetencoesPeriodo.Size = New System.Drawing.Size(308, 22)
        Me.mnuRelatorio_Fechamento_RetencoesPeriodo.Text = "Retenções por Período"
        '
        'mnuRelatorio_Fechamento_Samp945
        '
        Me.mnuRelatorio_Fechamento_Samp945.Name = "mnuRelatorio_Fechamento_Samp945"
        Me.mnuRelatorio_Fechamento_Samp945.Size = New System.Drawing.Size(308, 22)
        Me.mnuRelatorio_Fechamento_Samp945.Text = "Samp"
        '
        'mnuRelatorio_Fechamento_TotalConsumidoresBaixaRendaMes
        '
        Me.mnuRelatorio_Fechamento_TotalConsumidoresBaixaRendaMes.Name = "mnuRelatorio_Fechamento_TotalConsumidoresBaixaRendaMes"
        Me.mnuRelatorio_Fechamento_TotalConsumidoresBaixaRendaMes.Size = New System.Drawing.Size(308, 22)
        Me.mnuRelatorio_Fechamento_TotalConsumidoresBaixaRendaMes.Text = "Total de Consumidores Baixa Renda Por Mês"
        '
        'mnuRelatorio_Fechamento_EmissaoPlanilhaBaixaRenda
        '
        Me.mnuRelatorio_Fechamento_EmissaoPlanilhaBaixaRenda.Name = "mnuRelatorio_Fechamento_EmissaoPlanilhaBaixaRenda"
        Me.mnuRelatorio_Fechamento_EmissaoPlanilhaBaixaRenda.Size = New System.Drawing.Size(308, 22)
        Me.mnuRelatorio_Fechamento_EmissaoPlanilhaBaixaRenda.Text = "Emissão de Planilha de Baixa Renda"
        '
        'mnuRelatorio_Fechamento_EmissaoPlanilhaAnexoVI
        '
        Me.mnuRelatorio_Fechamento_EmissaoPlanilhaAnexoVI.Name = "mnuRelatorio_Fechamento_EmissaoPlanilhaAnexoVI"
        Me.mnuRelatorio_Fechamento_EmissaoPlanilhaAnexoVI.Size = New System.Drawing.Size(308, 22)
        Me.mnuRelatorio_Fechamento_EmissaoPlanilhaAnexoVI.Text = "Emissão de Planilha Anexo VI"
        '
        'mnuRelatorio_Fechamento_TotalFaturamentoMesVw
        '
        Me.mnuRelatorio_Fechamento_TotalFaturamentoMesVw.Name = "mnuRelatorio_Fechamento_TotalFaturamentoMesVw"
        Me.mnuRelatorio_Fechamento_TotalFaturamentoMesVw.Size = New System.Drawing.Size(308, 22)
        Me.mnuRelatorio_Fechamento_TotalFaturamentoMesVw.Text = "Faturamento Vw"
        Me.mnuRelatorio_Fechamento_TotalFaturamentoMesVw.Visible = False
        '
        'mnuRelatorios_Faturas
        '
        Me.mnuRelatorios_Faturas.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRelatorios_Faturas_Canceladas, Me.RecebimentoToolStripMenuItem, Me.FaturamentoToolStripMenuItem, Me.mnuRelatorio_UC_Sem_Fatura, Me.mnuRelatorio_AcimaAbaixoDaMedia, Me.mnuRelatorios_Faturas_ConsultaMedia, Me.mnuRelatorio_Conferencia_Consumo, Me.mnuRelatorio_DataDeLeitura, Me.FaturasCanceladasToolStripMenuItem})
        Me.mnuRelatorios_Faturas.Name = "mnuRelatorios_Faturas"
        Me.mnuRelatorios_Faturas.Size = New System.Drawing.Size(226, 22)
        Me.mnuRelatorios_Faturas.Text = "&Faturas"
        '
        'mnuRelatorios_Faturas_Canceladas
        '
        Me.mnuRelatorios_Faturas_Canceladas.Name = "mnuRelatorios_Faturas_Canceladas"
        Me.mnuRelatorios_Faturas_Canceladas.Size = New System.Drawing.Size(216, 22)
        Me.mnuRelatorios_Faturas_Canceladas.Text = "Faturas por Filtro"
        '
        'RecebimentoToolStripMenuItem
        '
        Me.RecebimentoToolStripMenuItem.Name = "RecebimentoToolStripMenuItem"
        Me.RecebimentoToolStripMenuItem.Size = New System.Drawing.Size(216, 22)
        Me.RecebimentoToolStripMenuItem.Text = "&Recebidas/A Receber..."
        Me.RecebimentoToolStripMenuItem.Visible = False
        '
        'FaturamentoToolStripMenuItem
        '
        Me.FaturamentoToolStripMenuItem.Name = "FaturamentoToolStripMenuItem"
        Me.FaturamentoToolStripMenuItem.Size = New System.Drawing.Size(216, 22)
        Me.FaturamentoToolStripMenuItem.Text = "&Faturamento..."
        Me.FaturamentoToolStripMenuItem.Visible = False
        '
        'mnuRelatorio_UC_Sem_Fatura
        '
        Me.mnuRelatorio_UC_Sem_Fatura.Name = "mnuRelatorio_UC_Sem_Fatura"
        Me.mnuRelatorio_UC_Sem_Fatura.Size = New System.Drawing.Size(216, 22)
        Me.mnuRelatorio_UC_Sem_Fatura.Text = "UC Sem Fatura..."
        '
        'mnuRelatorio_AcimaAbaixoDaMedia
        '
        Me.mnuRelatorio_AcimaAbaixoDaMedia.Name = "mnuRelatorio_AcimaAbaixoDaMedia"
        Me.mnuRelatorio_AcimaAbaixoDaMedia.Size = New System.Drawing.Size(216, 22)
        Me.mnuRelatorio_AcimaAbaixoDaMedia.Text = "Acima \ Abaixo da Media..."
        '
        'mnuRelatorios_Faturas_ConsultaMedia
        '
        Me.mnuRelatorios_Faturas_ConsultaMedia.Name = "mnuRelatorios_Faturas_ConsultaMedia"
        Me.mnuRelatorios_Faturas_ConsultaMedia.Size = New System.Drawing.Size(216, 22)
        Me.mnuRelatorios_Faturas_ConsultaMedia.Text = "Consulta Média"
        '
        'mnuRelatorio_Conferencia_Consumo
        '
        Me.mnuRelatorio_Conferencia_Consumo.Name = "mnuRelatorio_Conferencia_Consumo"
        Me.mnuRelatorio_Conferencia_Consumo.Size = New System.Drawing.Size(216, 22)
        Me.mnuRelatorio_Conferencia_Consumo.Text = "Consumo..."
        '
        'mnuRelatorio_DataDeLeitura
        '
        Me.mnuRelatorio_DataDeLeitura.Name = "mnuRelatorio_DataDeLeitura"
        Me.mnuRelatorio_DataDeLeitura.Size = New System.Drawing.Size(216, 22)
        Me.mnuRelatorio_DataDeLeitura.Text = "Data de leitura"
        '
        'FaturasCanceladasToolStripMenuItem
        '
        Me.FaturasCanceladasToolStripMenuItem.Name = "FaturasCanceladasToolStripMenuItem"
        Me.FaturasCanceladasToolStripMenuItem.Size = New System.Drawing.Size(216, 22)
        Me.FaturasCanceladasToolStripMenuItem.Text = "Faturas Canceladas"
        '
        'mnuRelatorio_Arrecadacao
        '
        Me.mnuRelatorio_Arrecadacao.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRelatorio_Arrecadacao_Recebimentos98, Me.mnuRelatorio_Arrecadacao_RecebimentosDia, Me.mnuRelatorio_Arrecadacao_RecebimentosDiaBanco, Me.mnuRelatorio_Arrecadacao_RecebimentosDiaBancoClasse, Me.mnuRelatorio_Arrecadacao_DuplicidadePagamento, Me.FaturasPagasBancosToolStripMenuItem, Me.mnuRelatorio_Arrecadacao_Recebimentos})
        Me.mnuRelatorio_Arrecadacao.Name = "mnuRelatorio_Arrecadacao"
        Me.mnuRelatorio_Arrecadacao.Size = New System.Drawing.Size(226, 22)
        Me.mnuRelatorio_Arrecadacao.Text = "Arrecadação"
        '
        'mnuRelatorio_Arrecadacao_Recebimentos98
        '
        Me.mnuRelatorio_Arrecadacao_Recebimentos98.Name = "mnuRelatorio_Arrecadacao_Recebimentos98"
        Me.mnuRelatorio_Arrecadacao_Recebimentos98.Size = New System.Drawing.Size(261, 22)
        Me.mnuRelatorio_Arrecadacao_Recebimentos98.Text = "Recebimentos 9.8 (Novo)"
        '
        'mnuRelatorio_Arrecadacao_RecebimentosDia
        '
        Me.mnuRelatorio_Arrecadacao_RecebimentosDia.Name = "mnuRelatorio_Arrecadacao_RecebimentosDia"
        Me.mnuRelatorio_Arrecadacao_RecebimentosDia.Size = New System.Drawing.Size(261, 22)
        Me.mnuRelatorio_Arrecadacao_RecebimentosDia.Text = "Recebimento por Dia"
        '
        'mnuRelatorio_Arrecadacao_RecebimentosDiaBanco
        '
        Me.mnuRelatorio_Arrecadacao_RecebimentosDiaBanco.Name = "mnuRelatorio_Arrecadacao_RecebimentosDiaBanco"
        Me.mnuRelatorio_Arrecadacao_RecebimentosDiaBanco.Size = New System.Drawing.Size(261, 22)
        Me.mnuRelatorio_Arrecadacao_RecebimentosDiaBanco.Text = "Recebimentos por Dia e Por Banco"
        '
        'mnuRelatorio_Arrecadacao_RecebimentosDiaBancoClasse
        '
        Me.mnuRelatorio_Arrecadacao_RecebimentosDiaBancoClasse.Name = "mnuRelatorio_Arrecadacao_RecebimentosDiaBancoClasse"
        Me.mnuRelatorio_Arrecadacao_RecebimentosDiaBancoClasse.Size = New System.Drawing.Size(261, 22)
        Me.mnuRelatorio_Arrecadacao_RecebimentosDiaBancoClasse.Text = "Recebimento por Dia\Banco\Classe"
        '
        'mnuRelatorio_Arrecadacao_DuplicidadePagamento
        '
        Me.mnuRelatorio_Arrecadacao_DuplicidadePagamento.Name = "mnuRelatorio_Arrecadacao_DuplicidadePagamento"
        Me.mnuRelatorio_Arrecadacao_DuplicidadePagamento.Size = New System.Drawing.Size(261, 22)
        Me.mnuRelatorio_Arrecadacao_DuplicidadePagamento.Text = "Duplicidade"
        '
        'FaturasPagasBancosToolStripMenuItem
        '
        Me.FaturasPagasBancosToolStripMenuItem.Name = "FaturasPagasBancosToolStripMenuItem"
        Me.FaturasPagasBancosToolStripMenuItem.Size = New System.Drawing.Size(261, 22)
        Me.FaturasPagasBancosToolStripMenuItem.Text = "Faturas Pagas - Bancos"
        '
        'mnuRelatorio_Arrecadacao_Recebimentos
        '
        Me.mnuRelatorio_Arrecadacao_Recebimentos.Name = "mnuRelatorio_Arrecadacao_Recebimentos"
        Me.mnuRelatorio_Arrecadacao_Recebimentos.Size = New System.Drawing.Size(261, 22)
        Me.mnuRelatorio_Arrecadacao_Recebimentos.Text = "Recebimentos 9.8 (Antigo)"
        '
        'mnuRelatorio_EmAbertos
        '
        Me.mnuRelatorio_EmAbertos.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRelatorio_EmAbertos_ConsumidoresAbertoMes_Novo, Me.mnuRelatorio_EmAbertos_ConsumidoresAbertoPeriodo, Me.mnuRelatorio_EmAbertos_TotalVencidosVencer, Me.mnuRelatorio_EmAbertos_ConsumidoresVencimento})
        Me.mnuRelatorio_EmAbertos.Name = "mnuRelatorio_EmAbertos"
        Me.mnuRelatorio_EmAbertos.Size = New System.Drawing.Size(226, 22)
        Me.mnuRelatorio_EmAbertos.Text = "Em Abertos"
        '
        'mnuRelatorio_EmAbertos_ConsumidoresAbertoMes_Novo
        '
        Me.mnuRelatorio_EmAbertos_ConsumidoresAbertoMes_Novo.Name = "mnuRelatorio_EmAbertos_ConsumidoresAbertoMes_Novo"
        Me.mnuRelatorio_EmAbertos_ConsumidoresAbertoMes_Novo.Size = New System.Drawing.Size(310, 22)
        Me.mnuRelatorio_EmAbertos_ConsumidoresAbertoMes_Novo.Text = "Consumidores em Aberto no Mês 9.6 (Novo)"
        '
        'mnuRelatorio_EmAbertos_ConsumidoresAbertoPeriodo
        '
        Me.mnuRelatorio_EmAbertos_ConsumidoresAbertoPeriodo.Name = "mnuRelatorio_EmAbertos_ConsumidoresAbertoPeriodo"
        Me.mnuRelatorio_EmAbertos_ConsumidoresAbertoPeriodo.Size = New System.Drawing.Size(310, 22)
        Me.mnuRelatorio_EmAbertos_ConsumidoresAbertoPeriodo.Text = "Consumidores em Aberto no Período"
        '
        'mnuRelatorio_EmAbertos_TotalVencidosVencer
        '
        Me.mnuRelatorio_EmAbertos_TotalVencidosVencer.Name = "mnuRelatorio_EmAbertos_TotalVencidosVencer"
        Me.mnuRelatorio_EmAbertos_TotalVencidosVencer.Size = New System.Drawing.Size(310, 22)
        Me.mnuRelatorio_EmAbertos_TotalVencidosVencer.Text = "Total de Vencidos e a Vencer"
        '
        'mnuRelatorio_EmAbertos_ConsumidoresVencimento
        '
        Me.mnuRelatorio_EmAbertos_ConsumidoresVencimento.Name = "mnuRelatorio_EmAbertos_ConsumidoresVencimento"
        Me.mnuRelatorio_EmAbertos_ConsumidoresVencimento.Size = New System.Drawing.Size(310, 22)
        Me.mnuRelatorio_EmAbertos_ConsumidoresVencimento.Text = "Consumidor por Vencimento"
        '
        'mnuRelatorio_Terceiros
        '
        Me.mnuRelatorio_Terceiros.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRelatorio_Terceiros_IluminacaoPublica, Me.mnuRelatorio_Terceiros_Convenios})
        Me.mnuRelatorio_Terceiros.Name = "mnuRelatorio_Terceiros"
        Me.mnuRelatorio_Terceiros.Size = New System.Drawing.Size(226, 22)
        Me.mnuRelatorio_Terceiros.Text = "Terceiros"
        '
        'mnuRelatorio_Terceiros_IluminacaoPublica
        '
        Me.mnuRelatorio_Terceiros_IluminacaoPublica.Name = "mnuRelatorio_Terceiros_IluminacaoPublica"
        Me.mnuRelatorio_Terceiros_IluminacaoPublica.Size = New System.Drawing.Size(175, 22)
        Me.mnuRelatorio_Terceiros_IluminacaoPublica.Text = "Iluminação Publica"
        '
        'mnuRelatorio_Terceiros_Convenios
        '
        Me.mnuRelatorio_Terceiros_Convenios.Name = "mnuRelatorio_Terceiros_Convenios"
        Me.mnuRelatorio_Terceiros_Convenios.Size = New System.Drawing.Size(175, 22)
        Me.mnuRelatorio_Terceiros_Convenios.Text = "Convênios"
        '
        'mnuRelatorio_Servicos
        '
        Me.mnuRelatorio_Servicos.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRelatorio_Servicos_ServicosTaxados, Me.mnuRelatorio_Servicos_ConveniosDiversos})
        Me.mnuRelatorio_Servicos.Name = "mnuRelatorio_Servicos"
        Me.mnuRelatorio_Servicos.Size = New System.Drawing.Size(226, 22)
        Me.mnuRelatorio_Servicos.Text = "Serviços"
        '
        'mnuRelatorio_Servicos_ServicosTaxados
        '
        Me.mnuRelatorio_Servicos_ServicosTaxados.Name = "mnuRelatorio_Servicos_ServicosTaxados"
        Me.mnuRelatorio_Servicos_ServicosTaxados.Size = New System.Drawing.Size(220, 22)
        Me.mnuRelatorio_Servicos_ServicosTaxados.Text = "Serviços Taxados"
        '
        'mnuRelatorio_Servicos_ConveniosDiversos
        '
        Me.mnuRelatorio_Servicos_ConveniosDiversos.Name = "mnuRelatorio_Servicos_ConveniosDiversos"
        Me.mnuRelatorio_Servicos_ConveniosDiversos.Size = New System.Drawing.Size(220, 22)
        Me.mnuRelatorio_Servicos_ConveniosDiversos.Text = "Convênios, Diversos e Taxas"
        '
        'mnuRelatorio_Outros
        '
        Me.mnuRelatorio_Outros.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRelatorio_Outros_PCLD_Novo, Me.mnuRelatorio_Outros_ReservaPDD, Me.mnuRelatorio_Outros_Reserva, Me.mnuRelatorio_Outros_ReservaSintetico, Me.mnuRelatorio_Outros_Mercado, Me.mnuRelatorio_Outros_EstatisticaOperacao, Me.mnuRelatorio_Outros_Diversos, Me.mnuRelatorio_Outros_DesligadosLigadosFase, Me.mnuRelatorio_Outros_MediaTusd, Me.mnuRelatorio_Outros_MediaTusdNovo, Me.mnuRelatorio_Outros_Nis, Me.mnuRelatorio_Outros_Reclamacoes, Me.mnuRelatorio_Outros_OrdemServico, Me.mnuRelatorio_Outros_Medidores, Me.mnuRelatorio_Outros_Pee, Me.mnuRelatorio_Outros_Gtf, Me.mnuRelatorio_Outros_LactoCvTxDv, Me.mnuRelatorio_Outros_PEE_Periodo, Me.mnuRelatorio_Outros_BonusItaipu, Me.mnuRelatorio_Outros_MediaConsumos, Me.mnuRelatorio_Outros_Inadimplencia, Me.mnuRelatorio_Outros_EnvioEmail, Me.MicroGeraçãoToolStripMenuItem, Me.mnuRelatorio_Outros_Consumidores, Me.mnuRelatorio_Outros_LogLeituristaRota, Me.mnuRelatorio_Outros_Parcelamento})
        Me.mnuRelatorio_Outros.Name = "mnuRelatorio_Outros"
        Me.mnuRelatorio_Outros.Size = New System.Drawing.Size(226, 22)
        Me.mnuRelatorio_Outros.Text = "Outros"
        '
        'mnuRelatorio_Outros_PCLD_Novo
        '
        Me.mnuRelatorio_Outros_PCLD_Novo.Name = "mnuRelatorio_Outros_PCLD_Novo"
        Me.mnuRelatorio_Outros_PCLD_Novo.Size = New System.Drawing.Size(237, 22)
        Me.mnuRelatorio_Outros_PCLD_Novo.Text = "PCLD (Novo)"
        '
        'mnuRelatorio_Outros_ReservaPDD
        '
        Me.mnuRelatorio_Outros_ReservaPDD.Name = "mnuRelatorio_Outros_ReservaPDD"
        Me.mnuRelatorio_Outros_ReservaPDD.Size = New System.Drawing.Size(237, 22)
        Me.mnuRelatorio_Outros_ReservaPDD.Text = "Reserva - PCLD"
        '
        'mnuRelatorio_Outros_Reserva
        '
        Me.mnuRelatorio_Outros_Reserva.Name = "mnuRelatorio_Outros_Reserva"
        Me.mnuRelatorio_Outros_Reserva.Size = New System.Drawing.Size(237, 22)
        Me.mnuRelatorio_Outros_Reserva.Text = "Reserva"
        '
        'mnuRelatorio_Outros_ReservaSintetico
        '
        Me.mnuRelatorio_Outros_ReservaSintetico.Name = "mnuRelatorio_Outros_ReservaSintetico"
        Me.mnuRelatorio_Outros_ReservaSintetico.Size = New System.Drawing.Size(237, 22)
        Me.mnuRelatorio_Outros_ReservaSintetico.Text = "Reserva Sintético - PCLD"
        '
        'mnuRelatorio_Outros_Mercado
        '
        Me.mnuRelatorio_Outros_Mercado.Name = "mnuRelatorio_Outros_Mercado"
        Me.mnuRelatorio_Outros_Mercado.Size = New System.Drawing.Size(237, 22)
        Me.mnuRelatorio_Outros_Mercado.Text = "Mercado"
        Me.mnuRelatorio_Outros_Mercado.Visible = False
        '
        'mnuRelatorio_Outros_EstatisticaOperacao
        '
        Me.mnuRelatorio_Outros_EstatisticaOperacao.Name = "mnuRelatorio_Outros_EstatisticaOperacao"
        Me.mnuRelatorio_Outros_EstatisticaOperacao.Size = New System.Drawing.Size(237, 22)
        Me.mnuRelatorio_Outros_EstatisticaOperacao.Text = "Estatística de Operacão (Novo)"
        '
        'mnuRelatorio_Outros_Diversos
        '
        Me.mnuRelatorio_Outros_Diversos.Name = "mnuRelatorio_Outros_Diversos"
        Me.mnuRelatorio_Outros_Diversos.Size = New System.Drawing.Size(237, 22)
        Me.mnuRelatorio_Outros_Diversos.Text = "Diversos"
        '
        'mnuRelatorio_Outros_DesligadosLigadosFase
        '
        Me.mnuRelatorio_Outros_DesligadosLigadosFase.Name = "mnuRelatorio_Outros_DesligadosLigadosFase"
        Me.mnuRelatorio_Outros_DesligadosLigadosFase.Size = New System.Drawing.Size(237, 22)
        Me.mnuRelatorio_Outros_DesligadosLigadosFase.Text = "Desligados e Ligados por Fase"
        '
        'mnuRelatorio_Outros_MediaTusd
        '
        Me.mnuRelatorio_Outros_MediaTusd.Name = "mnuRelatorio_Outros_MediaTusd"
        Me.mnuRelatorio_Outros_MediaTusd.Size = New System.Drawing.Size(237, 22)
        Me.mnuRelatorio_Outros_MediaTusd.Text = "Transferência Tusd"
        '
        'mnuRelatorio_Outros_MediaTusdNovo
        '
        Me.mnuRelatorio_Outros_MediaTusdNovo.Name = "mnuRelatorio_Outros_MediaTusdNovo"
        Me.mnuRelatorio_Outros_MediaTusdNovo.Size = New System.Drawing.Size(237, 22)
        Me.mnuRelatorio_Outros_MediaTusdNovo.Text = "Transferência Tusd (Novo)"
        '
        'mnuRelatorio_Outros_Nis
        '
        Me.mnuRelatorio_Outros_Nis.Name = "mnuRelatorio_Outros_Nis"
        Me.mnuRelatorio_Outros_Nis.Size = New System.Drawing.Size(237, 22)
        Me.mnuRelatorio_Outros_Nis.Text = "NIS"
        '
        'mnuRelatorio_Outros_Reclamacoes
        '
        Me.mnuRelatorio_Outros_Reclamacoes.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRelatorio_Outros_Reclamacoes_ReclamacaoGeral, Me.mnuRelatorio_Outros_Reclamacoes_ReclamacaoEstatistica, Me.mnuRelatorio_Outros_Reclamacoes_ReclamacaoTotalUC})
        Me.mnuRelatorio_Outros_Reclamacoes.Name = "mnuRelatorio_Outros_Reclamacoes"
        Me.mnuRelatorio_Outros_Reclamacoes.Size = New System.Drawing.Size(237, 22)
        Me.mnuRelatorio_Outros_Reclamacoes.Text = "Reclamações"
        Me.mnuRelatorio_Outros_Reclamacoes.Visible = False
        '
        'mnuRelatorio_Outros_Reclamacoes_ReclamacaoGeral
        '
        Me.mnuRelatorio_Outros_Reclamacoes_ReclamacaoGeral.Name = "mnuRelatorio_Outros_Reclamacoes_ReclamacaoGeral"
        Me.mnuRelatorio_Outros_Reclamacoes_ReclamacaoGeral.Size = New System.Drawing.Size(193, 22)
        Me.mnuRelatorio_Outros_Reclamacoes_ReclamacaoGeral.Text = "Reclamação Geral"
        '
        'mnuRelatorio_Outros_Reclamacoes_ReclamacaoEstatistica
        '
        Me.mnuRelatorio_Outros_Reclamacoes_ReclamacaoEstatistica.Name = "mnuRelatorio_Outros_Reclamacoes_ReclamacaoEstatistica"
        Me.mnuRelatorio_Outros_Reclamacoes_ReclamacaoEstatistica.Size = New System.Drawing.Size(193, 22)
        Me.mnuRelatorio_Outros_Reclamacoes_ReclamacaoEstatistica.Text = "Reclamação Estatistica"
        '
        'mnuRelatorio_Outros_Reclamacoes_ReclamacaoTotalUC
        '
        Me.mnuRelatorio_Outros_Reclamacoes_ReclamacaoTotalUC.Name = "mnuRelatorio_Outros_Reclamacoes_ReclamacaoTotalUC"
        Me.mnuRelatorio_Outros_Reclamacoes_ReclamacaoTotalUC.Size = New System.Drawing.Size(193, 22)
        Me.mnuRelatorio_Outros_Reclamacoes_ReclamacaoTotalUC.Text = "Reclamação Total U.C"
        '
        'mnuRelatorio_Outros_OrdemServico
        '
        Me.mnuRelatorio_Outros_OrdemServico.Name = "mnuRelatorio_Outros_OrdemServico"
        Me.mnuRelatorio_Outros_OrdemServico.Size = New System.Drawing.Size(237, 22)
        Me.mnuRelatorio_Outros_OrdemServico.Text = "Ordem de Serviço"
        Me.mnuRelatorio_Outros_OrdemServico.Visible = False
        '
        'mnuRelatorio_Outros_Medidores
        '
        Me.mnuRelatorio_Outros_Medidores.Name = "mnuRelatorio_Outros_Medidores"
        Me.mnuRelatorio_Outros_Medidores.Size = New System.Drawing.Size(237, 22)
        Me.mnuRelatorio_Outros_Medidores.Text = "Medidores"
        '
        'mnuRelatorio_Outros_Pee
        '
        Me.mnuRelatorio_Outros_Pee.Name = "mnuRelatorio_Outros_Pee"
        Me.mnuRelatorio_Outros_Pee.Size = New System.Drawing.Size(237, 22)
        Me.mnuRelatorio_Outros_Pee.Text = "P.E.E"
        '
        'mnuRelatorio_Outros_Gtf
        '
        Me.mnuRelatorio_Outros_Gtf.Name = "mnuRelatorio_Outros_Gtf"
        Me.mnuRelatorio_Outros_Gtf.Size = New System.Drawing.Size(237, 22)
        Me.mnuRelatorio_Outros_Gtf.Text = "G.T.F"
        '
        'mnuRelatorio_Outros_LactoCvTxDv
        '
        Me.mnuRelatorio_Outros_LactoCvTxDv.Name = "mnuRelatorio_Outros_LactoCvTxDv"
        Me.mnuRelatorio_Outros_LactoCvTxDv.Size = New System.Drawing.Size(237, 22)
        Me.mnuRelatorio_Outros_LactoCvTxDv.Text = "Lancto. Conv. Div. e taxas"
        '
        'mnuRelatorio_Outros_PEE_Periodo
        '
        Me.mnuRelatorio_Outros_PEE_Periodo.Name = "mnuRelatorio_Outros_PEE_Periodo"
        Me.mnuRelatorio_Outros_PEE_Periodo.Size = New System.Drawing.Size(237, 22)
        Me.mnuRelatorio_Outros_PEE_Periodo.Text = "P.E.E Período"
        '
        'mnuRelatorio_Outros_BonusItaipu
        '
        Me.mnuRelatorio_Outros_BonusItaipu.Name = "mnuRelatorio_Outros_BonusItaipu"
        Me.mnuRelatorio_Outros_BonusItaipu.Size = New System.Drawing.Size(237, 22)
        Me.mnuRelatorio_Outros_BonusItaipu.Text = "Bônus Itaipu"
        '
        'mnuRelatorio_Outros_MediaConsumos
        '
        Me.mnuRelatorio_Outros_MediaConsumos.Name = "mnuRelatorio_Outros_MediaConsumos"
        Me.mnuRelatorio_Outros_MediaConsumos.Size = New System.Drawing.Size(237, 22)
        Me.mnuRelatorio_Outros_MediaConsumos.Text = "Média de Consumo"
        '
        'mnuRelatorio_Outros_Inadimplencia
        '
        Me.mnuRelatorio_Outros_Inadimplencia.Name = "mnuRelatorio_Outros_Inadimplencia"
        Me.mnuRelatorio_Outros_Inadimplencia.Size = New System.Drawing.Size(237, 22)
        Me.mnuRelatorio_Outros_Inadimplencia.Text = "Inadimplência"
        '
        'mnuRelatorio_Outros_EnvioEmail
        '
        Me.mnuRelatorio_Outros_EnvioEmail.Name = "mnuRelatorio_Outros_EnvioEmail"
        Me.mnuRelatorio_Outros_EnvioEmail.Size = New System.Drawing.Size(237, 22)
        Me.mnuRelatorio_Outros_EnvioEmail.Text = "Envio Email"
        '
        'MicroGeraçãoToolStripMenuItem
        '
        Me.MicroGeraçãoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRelatorio_MicroGeracao_Movimentacao, Me.mnuRelatorio_MicrogeradorXVinculados})
        Me.MicroGeraçãoToolStripMenuItem.Name = "MicroGeraçãoToolStripMenuItem"
        Me.MicroGeraçãoToolStripMenuItem.Size = New System.Drawing.Size(237, 22)
        Me.MicroGeraçãoToolStripMenuItem.Text = "Micro Geração"
        '
        'mnuRelatorio_MicroGeracao_Movimentacao
        '
        Me.mnuRelatorio_MicroGeracao_Movimentacao.Name = "mnuRelatorio_MicroGeracao_Movimentacao"
        Me.mnuRelatorio_MicroGeracao_Movimentacao.Size = New System.Drawing.Size(217, 22)
        Me.mnuRelatorio_MicroGeracao_Movimentacao.Text = "Movimentação"
        '
        'mnuRelatorio_MicrogeradorXVinculados
        '
        Me.mnuRelatorio_MicrogeradorXVinculados.Name = "mnuRelatorio_MicrogeradorXVinculados"
        Me.mnuRelatorio_MicrogeradorXVinculados.Size = New System.Drawing.Size(217, 22)
        Me.mnuRelatorio_MicrogeradorXVinculados.Text = "Microgerador X Vinculados"
        '
        'mnuRelatorio_Outros_Consumidores
        '
        Me.mnuRelatorio_Outros_Consumidores.Name = "mnuRelatorio_Outros_Consumidores"
        Me.mnuRelatorio_Outros_Consumidores.Size = New System.Drawing.Size(237, 22)
        Me.mnuRelatorio_Outros_Consumidores.Text = "Quantidades de Consumidores"
        '
        'mnuRelatorio_Outros_LogLeituristaRota
        '
        Me.mnuRelatorio_Outros_LogLeituristaRota.Name = "mnuRelatorio_Outros_LogLeituristaRota"
        Me.mnuRelatorio_Outros_LogLeituristaRota.Size = New System.Drawing.Size(237, 22)
        Me.mnuRelatorio_Outros_LogLeituristaRota.Text = "Leiturista por Rota"
        '
        'mnuRelatorio_Outros_Parcelamento
        '
        Me.mnuRelatorio_Outros_Parcelamento.Name = "mnuRelatorio_Outros_Parcelamento"
        Me.mnuRelatorio_Outros_Parcelamento.Size = New System.Drawing.Size(237, 22)
        Me.mnuRelatorio_Outros_Parcelamento.Text = "Parcelamentos"
        '
        'mnuFerramentas
        '
        Me.mnuFerramentas.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFerramentas_Utilitarios, Me.mnuFerramentas_Controle, Me.mnuFerramentas_BancoDados, Me.mnuFerramentas_FazerBackupBancoDados, Me.mnuFerramentas_Faturamento_2, Me.PesquisaDeCálculoGrupoBToolStripMenuItem, Me.mnuFerramentas_Faturamento, Me.MenuFerramentasConverteDadosFatwin, Me.mnuFerramentas_ExportaContabilidade, Me.mnuFerramentas_Servicos, Me.MicroGeraçãoToolStripMenuItem1, Me.mnuFerramentas_Email})
        Me.mnuFerramentas.Name = "mnuFerramentas"
        Me.mnuFerramentas.ShowShortcutKeys = False
        Me.mnuFerramentas.Size = New System.Drawing.Size(84, 20)
        Me.mnuFerramentas.Text = "&Ferramentas"
        '
        'mnuFerramentas_Utilitarios
        '
        Me.mnuFerramentas_Utilitarios.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFerramentas_Utilitarios_EditorConfiguracoes})
        Me.mnuFerramentas_Utilitarios.Name = "mnuFerramentas_Utilitarios"
        Me.mnuFerramentas_Utilitarios.Size = New System.Drawing.Size(262, 22)
        Me.mnuFerramentas_Utilitarios.Text = "Utilitários"
        '
        'mnuFerramentas_Utilitarios_EditorConfiguracoes
        '
        Me.mnuFerramentas_Utilitarios_EditorConfiguracoes.Name = "mnuFerramentas_Utilitarios_EditorConfiguracoes"
        Me.mnuFerramentas_Utilitarios_EditorConfiguracoes.Size = New System.Drawing.Size(201, 22)
        Me.mnuFerramentas_Utilitarios_EditorConfiguracoes.Text = "Editor de Configurações"
        '
        'mnuFerramentas_Controle
        '
        Me.mnuFerramentas_Controle.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFerramentas_Controle_Usuarios, Me.mnuFerramentas_Controle_Permissoes})
        Me.mnuFerramentas_Controle.Name = "mnuFerramentas_Controle"
        Me.mnuFerramentas_Controle.Size = New System.Drawing.Size(262, 22)
        Me.mnuFerramentas_Controle.Text = "Controle"
        '
        'mnuFerramentas_Controle_Usuarios
        '
        Me.mnuFerramentas_Controle_Usuarios.Name = "mnuFerramentas_Controle_Usuarios"
        Me.mnuFerramentas_Controle_Usuarios.Size = New System.Drawing.Size(133, 22)
        Me.mnuFerramentas_Controle_Usuarios.Text = "Usuários"
        '
        'mnuFerramentas_Controle_Permissoes
        '
        Me.mnuFerramentas_Controle_Permissoes.Name = "mnuFerramentas_Controle_Permissoes"
        Me.mnuFerramentas_Controle_Permissoes.Size = New System.Drawing.Size(133, 22)
        Me.mnuFerramentas_Controle_Permissoes.Text = "Permissões"
        '
        'mnuFerramentas_BancoDados
        '
        Me.mnuFerramentas_BancoDados.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFerramentas_BancoDados_Configurar, Me.mnuFerramentas_BancoDados_Backup, Me.mnuFerramentas_BancoDados_RestaurarBackup, Me.mnuFerramentas_BancoDados_ExecutaComandos})
        Me.mnuFerramentas_BancoDados.Name = "mnuFerramentas_BancoDados"
        Me.mnuFerramentas_BancoDados.Size = New System.Drawing.Size(262, 22)
        Me.mnuFerramentas_BancoDados.Text = "&Banco de Dados"
        '
        'mnuFerramentas_BancoDados_Configurar
        '
        Me.mnuFerramentas_BancoDados_Configurar.Name = "mnuFerramentas_BancoDados_Configurar"
        Me.mnuFerramentas_BancoDados_Configurar.Size = New System.Drawing.Size(179, 22)
        Me.mnuFerramentas_BancoDados_Configurar.Text = "&Configurar..."
        '
        'mnuFerramentas_BancoDados_Backup
        '
        Me.mnuFerramentas_BancoDados_Backup.Name = "mnuFerramentas_BancoDados_Backup"
        Me.mnuFerramentas_BancoDados_Backup.Size = New System.Drawing.Size(179, 22)
        Me.mnuFerramentas_BancoDados_Backup.Text = "&Back-up..."
        '
        'mnuFerramentas_BancoDados_RestaurarBackup
        '
        Me.mnuFerramentas_BancoDados_RestaurarBackup.Name = "mnuFerramentas_BancoDados_RestaurarBackup"
        Me.mnuFerramentas_BancoDados_RestaurarBackup.Size = New System.Drawing.Size(179, 22)
        Me.mnuFerramentas_BancoDados_RestaurarBackup.Text = "&Restaurar Back-up..."
        '
        'mnuFerramentas_BancoDados_ExecutaComandos
        '
        Me.mnuFerramentas_BancoDados_ExecutaComandos.Name = "mnuFerramentas_BancoDados_ExecutaComandos"
        Me.mnuFerramentas_BancoDados_ExecutaComandos.Size = New System.Drawing.Size(179, 22)
        Me.mnuFerramentas_BancoDados_ExecutaComandos.Text = "Executa Comandos"
        '
        'mnuFerramentas_FazerBackupBancoDados
        '
        Me.mnuFerramentas_FazerBackupBancoDados.Name = "mnuFerramentas_FazerBackupBancoDados"
        Me.mnuFerramentas_FazerBackupBancoDados.Size = New System.Drawing.Size(262, 22)
        Me.mnuFerramentas_FazerBackupBancoDados.Text = "Fazer Back-up do Banco de Dados..."
        '
        'mnuFerramentas_Faturamento_2
        '
        Me.mnuFerramentas_Faturamento_2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFerramentas_Faturamento_VoltarFaturaArrecadacao, Me.mnuFerramentas_Faturamento_VoltarFaturaArrecadacao_A_IP, Me.mnuFerramentas_Faturamento_IsentaMultaJuroCM, Me.mnuFerramentas_Faturamento_ConveniosDiversosTaxas, Me.mnuFerramentas_Faturamento_MetaDesconto, Me.mnuFerramentas_Faturamento_Fotos})
        Me.mnuFerramentas_Faturamento_2.Name = "mnuFerramentas_Faturamento_2"
        Me.mnuFerramentas_Faturamento_2.Size = New System.Drawing.Size(262, 22)
        Me.mnuFerramentas_Faturamento_2.Text = "Faturamento"
        '
        'mnuFerramentas_Faturamento_VoltarFaturaArrecadacao
        '
        Me.mnuFerramentas_Faturamento_VoltarFaturaArrecadacao.Name = "mnuFerramentas_Faturamento_VoltarFaturaArrecadacao"
        Me.mnuFerramentas_Faturamento_VoltarFaturaArrecadacao.Size = New System.Drawing.Size(293, 22)
        Me.mnuFerramentas_Faturamento_VoltarFaturaArrecadacao.Text = "Voltar Fatura da Arrecadação"
        '
        'mnuFerramentas_Faturamento_VoltarFaturaArrecadacao_A_IP
        '
        Me.mnuFerramentas_Faturamento_VoltarFaturaArrecadacao_A_IP.Name = "mnuFerramentas_Faturamento_VoltarFaturaArrecadacao_A_IP"
        Me.mnuFerramentas_Faturamento_VoltarFaturaArrecadacao_A_IP.Size = New System.Drawing.Size(293, 22)
        Me.mnuFerramentas_Faturamento_VoltarFaturaArrecadacao_A_IP.Text = "Voltar Fatura da Arrecadação Grupo A / IP"
        '
        'mnuFerramentas_Faturamento_IsentaMultaJuroCM
        '
        Me.mnuFerramentas_Faturamento_IsentaMultaJuroCM.Name = "mnuFerramentas_Faturamento_IsentaMultaJuroCM"
        Me.mnuFerramentas_Faturamento_IsentaMultaJuroCM.Size = New System.Drawing.Size(293, 22)
        Me.mnuFerramentas_Faturamento_IsentaMultaJuroCM.Text = "Isenta Multa/Juros/CM"
        '
        'mnuFerramentas_Faturamento_ConveniosDiversosTaxas
        '
        Me.mnuFerramentas_Faturamento_ConveniosDiversosTaxas.Name = "mnuFerramentas_Faturamento_ConveniosDiversosTaxas"
        Me.mnuFerramentas_Faturamento_ConveniosDiversosTaxas.Size = New System.Drawing.Size(293, 22)
        Me.mnuFerramentas_Faturamento_ConveniosDiversosTaxas.Text = "Convênio, Diversos e Taxas. "
        '
        'mnuFerramentas_Faturamento_MetaDesconto
        '
        Me.mnuFerramentas_Faturamento_MetaDesconto.Name = "mnuFerramentas_Faturamento_MetaDesconto"
        Me.mnuFerramentas_Faturamento_MetaDesconto.Size = New System.Drawing.Size(293, 22)
        Me.mnuFerramentas_Faturamento_MetaDesconto.Text = "Meta de Redução Mensal"
        '
        'mnuFerramentas_Faturamento_Fotos
        '
        Me.mnuFerramentas_Faturamento_Fotos.Name = "mnuFerramentas_Faturamento_Fotos"
        Me.mnuFerramentas_Faturamento_Fotos.Size = New System.Drawing.Size(293, 22)
        Me.mnuFerramentas_Faturamento_Fotos.Text = "Foto Evidência na Leitura"
        '
        'PesquisaDeCálculoGrupoBToolStripMenuItem
        '
        Me.PesquisaDeCálculoGrupoBToolStripMenuItem.Name = "PesquisaDeCálculoGrupoBToolStripMenuItem"
        Me.PesquisaDeCálculoGrupoBToolStripMenuItem.Size = New System.Drawing.Size(262, 22)
        Me.PesquisaDeCálculoGrupoBToolStripMenuItem.Text = "&Pesquisa de Cálculo (Grupo B)..."
        Me.PesquisaDeCálculoGrupoBToolStripMenuItem.Visible = False
        '
        'mnuFerramentas_Faturamento
        '
        Me.mnuFerramentas_Faturamento.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFerramentas_Faturamento_ImportaMelreLia, Me.mnuFerramentas_Faturamento_GerencialMelreLia})
        Me.mnuFerramentas_Faturamento.Name = "mnuFerramentas_Faturamento"
        Me.mnuFerramentas_Faturamento.Size = New System.Drawing.Size(262, 22)
        Me.mnuFerramentas_Faturamento.Text = "Ferramenta"
        '
        'mnuFerramentas_Faturamento_ImportaMelreLia
        '
        Me.mnuFerramentas_Faturamento_ImportaMelreLia.Name = "mnuFerramentas_Faturamento_ImportaMelreLia"
        Me.mnuFerramentas_Faturamento_ImportaMelreLia.Size = New System.Drawing.Size(184, 22)
        Me.mnuFerramentas_Faturamento_ImportaMelreLia.Text = "Importar MelreLia"
        '
        'mnuFerramentas_Faturamento_GerencialMelreLia
        '
        Me.mnuFerramentas_Faturamento_GerencialMelreLia.Name = "mnuFerramentas_Faturamento_GerencialMelreLia"
        Me.mnuFerramentas_Faturamento_GerencialMelreLia.Size = New System.Drawing.Size(184, 22)
        Me.mnuFerramentas_Faturamento_GerencialMelreLia.Text = "Gerenciar MelreLia"
        '
        'MenuFerramentasConverteDadosFatwin
        '
        Me.MenuFerramentasConverteDadosFatwin.Name = "MenuFerramentasConverteDadosFatwin"
        Me.MenuFerramentasConverteDadosFatwin.Size = New System.Drawing.Size(262, 22)
        Me.MenuFerramentasConverteDadosFatwin.Text = "Converte Dados Fatwin"
        Me.MenuFerramentasConverteDadosFatwin.Visible = False
        '
        'mnuFerramentas_ExportaContabilidade
        '
        Me.mnuFerramentas_ExportaContabilidade.Name = "mnuFerramentas_ExportaContabilidade"
        Me.mnuFerramentas_ExportaContabilidade.Size = New System.Drawing.Size(262, 22)
        Me.mnuFerramentas_ExportaContabilidade.Text = "Exporta Contabilidade"
        '
        'mnuFerramentas_Servicos
        '
        Me.mnuFerramentas_Servicos.Name = "mnuFerramentas_Servicos"
        Me.mnuFerramentas_Servicos.Size = New System.Drawing.Size(262, 22)
        Me.mnuFerramentas_Servicos.Text = "Serviço - Arrecadação Automática"
        '
        'MicroGeraçãoToolStripMenuItem1
        '
        Me.MicroGeraçãoToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SaldoMovimentaçãoToolStripMenuItem})
        Me.MicroGeraçãoToolStripMenuItem1.Name = "MicroGeraçãoToolStripMenuItem1"
        Me.MicroGeraçãoToolStripMenuItem1.Size = New System.Drawing.Size(262, 22)
        Me.MicroGeraçãoToolStripMenuItem1.Text = "Micro Geração"
        '
        'SaldoMovimentaçãoToolStripMenuItem
        '
        Me.SaldoMovimentaçãoToolStripMenuItem.Name = "SaldoMovimentaçãoToolStripMenuItem"
        Me.SaldoMovimentaçãoToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.SaldoMovimentaçãoToolStripMenuItem.Text = "Saldo Movimentação"
        '
        'mnuFerramentas_Email
        '
        Me.mnuFerramentas_Email.Name = "mnuFerramentas_Email"
        Me.mnuFerramentas_Email.Size = New System.Drawing.Size(262, 22)
        Me.mnuFerramentas_Email.Text = "Configurações de E-mail"
        '
        'mnuManutencao
        '
        Me.mnuManutencao.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuManutencao_GerarUpdate, Me.mnuManutencao_VerificaAtualizacao, Me.TestesToolStripMenuItem})
        Me.mnuManutencao.Name = "mnuManutencao"
        Me.mnuManutencao.Size = New System.Drawing.Size(86, 20)
        Me.mnuManutencao.Text = "&Manutenção"
        '
        'mnuManutencao_GerarUpdate
        '
        Me.mnuManutencao_GerarUpdate.Name = "mnuManutencao_GerarUpdate"
        Me.mnuManutencao_GerarUpdate.Size = New System.Drawing.Size(183, 22)
        Me.mnuManutencao_GerarUpdate.Text = "Gerar update.dat..."
        '
        'mnuManutencao_VerificaAtualizacao
        '
        Me.mnuManutencao_VerificaAtualizacao.Name = "mnuManutencao_VerificaAtualizacao"
        Me.mnuManutencao_VerificaAtualizacao.Size = New System.Drawing.Size(183, 22)
        Me.mnuManutencao_VerificaAtualizacao.Text = "Verifica atualização..."
        '
        'TestesToolStripMenuItem
        '
        Me.TestesToolStripMenuItem.Name = "TestesToolStripMenuItem"
        Me.TestesToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.TestesToolStripMenuItem.Text = "Testes"
        '
        'mnuSair
        '
        Me.mnuSair.Name = "mnuSair"
        Me.mnuSair.Size = New System.Drawing.Size(38, 20)
        Me.mnuSair.Text = "&Sair"
        '
        'TimerCheckUpdate
        '
        Me.TimerCheckUpdate.Interval = 1000
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 25)
        '
        'MenuBarra
        '
        Me.MenuBarra.BackColor = System.Drawing.Color.Transparent
        Me.MenuBarra.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MenuBarra.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator7})
        Me.MenuBarra.Location = New System.Drawing.Point(0, 24)
        Me.MenuBarra.Name = "MenuBarra"
        Me.MenuBarra.Padding = New System.Windows.Forms.Padding(0, 0, 2, 0)
        Me.MenuBarra.Size = New System.Drawing.Size(880, 25)
        Me.MenuBarra.TabIndex = 13
        Me.MenuBarra.Text = "ToolStripEx1"
        '
        'frmPrincipal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(880, 561)
        Me.Controls.Add(Me.MenuBarra)
        Me.Controls.Add(Me.MenuPrincipal)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmPrincipal"
        Me.Text = "FatD - Módulo de Faturamento Distribuição"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.BarraEstado.ResumeLayout(False)
        Me.BarraEstado.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuPrincipal.ResumeLayout(False)
        Me.MenuPrincipal.PerformLayout()
        Me.MenuBarra.ResumeLayout(False)
        Me.MenuBarra.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
