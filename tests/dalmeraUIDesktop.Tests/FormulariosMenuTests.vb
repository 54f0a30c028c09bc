Imports System.Threading
Imports System.Windows.Forms
Imports dalmera.UI.Desktop
Imports Xunit

' Every screen that frmPrincipal's menu opens (the classes its handlers create) constructs under Mono and Xvfb: its
' InitializeComponent runs, its resources load. Caixas answers any message box a constructor shows.
Public Class FormulariosMenuTests

    Private Shared ReadOnly FormulariosDoMenu As String() = {
        "FrmBarraProgressoGenerica", "FrmEnviarBcos", "FrmEnviarBcosPix", "FrmImportaLeiturasGrupoA", "FrmPDD",
        "FrmRecebimentos", "FrmRelConsumBaixaRenda", "FrmRelPDD", "FrmRelRecebDiaBanco", "FrmRelRecebDiaBancoClasse",
        "FrmRelRecebDiario", "FrmServicos", "frmAnaliseLeituraMedia", "frmArquivoDevec", "frmArrec",
        "frmAutoLeitura", "frmCadUniDados", "frmCadastroBairros", "frmCadastroBandeiras",
        "frmCadastroBobinaCorrente", "frmCadastroBobinaTensao", "frmCadastroCidades", "frmCadastroClasses",
        "frmCadastroClassificacaoGrupos", "frmCadastroClassificacaoTipos", "frmCadastroCodigoClasse",
        "frmCadastroConsumidor", "frmCadastroContasContabilizacao", "frmCadastroContasRNF", "frmCadastroContratos",
        "frmCadastroConvenios", "frmCadastroDisjuntor", "frmCadastroDistritos", "frmCadastroEquipamentosCargas",
        "frmCadastroExecutores", "frmCadastroFabricantes", "frmCadastroFeriados", "frmCadastroIluminacaoPublica",
        "frmCadastroIndiceCM", "frmCadastroLeituristas", "frmCadastroLogradouros", "frmCadastroMedidores",
        "frmCadastroMensagens", "frmCadastroMetasIndicadores", "frmCadastroNovaTarifas", "frmCadastroOcorrencias",
        "frmCadastroPermissaoMenu", "frmCadastroPrecosMae", "frmCadastroRamal", "frmCadastroRegiao",
        "frmCadastroRota", "frmCadastroSetoresDet", "frmCadastroSetoresGrupos", "frmCadastroSetoresUsuarios",
        "frmCadastroSituacao", "frmCadastroTarifas", "frmCadastroTensao", "frmCadastroTipoBandeira",
        "frmCadastroTipoFases", "frmCadastroTipoGrandezaMedicao", "frmCadastroTipoMedidor",
        "frmCadastroTipoPadraoMedicao", "frmCadastroTransferencias", "frmCadastroTributos", "frmCadastroUsuarios",
        "frmCalcNivelTensao", "frmCalculoFaturaComplementar", "frmCancelaNF", "frmCancelarNF3E", "frmConfereReaviso",
        "frmConfig", "frmConfiguracaoEmail", "frmConfirmaCorte", "frmConfirmaCorteEspecial", "frmConfirmaEntrega",
        "frmConsultaBoletoHibridoBancos", "frmConsultaFaturas", "frmConsultaNF3e", "frmConsultaNF3ePendente",
        "frmControleUltrapassagemDevolucao", "frmConvenio115SC", "frmConvenios", "frmCortes",
        "frmDeclaracaoQuitacao", "frmDesFaturamento", "frmDesFaturamento_A_IP", "frmDevolucao", "frmEmailEnvio",
        "frmEmissaoBaixaRenda", "frmEmissaoBaixaRendaVI", "frmEmissaoBxRJul2010", "frmEmissaoRessInd",
        "frmEmissaoRessIndTot", "frmEmissaoRessIndTotatlizadorAnual", "frmEmissaoSubvencao", "frmEmissaoTseeDmr_v2",
        "frmEnviarDadosLivreSef", "frmEnviarNis", "frmEnviarRotasAPP", "frmEnvioFaturaEmail_v2", "frmEnvioGrafica",
        "frmEnvioSGD", "frmExportaANA", "frmExportaArquivoDevec", "frmExportaContabilidade", "frmExportaFaturamento",
        "frmExportaMaioresDevedores", "frmExportaNF3E", "frmExportaRelatorios", "frmExportaSubvencoes",
        "frmFaturaAvulsa", "frmFaturamentoGrupoA", "frmFechamentoFaturamento911", "frmFinalizarMes",
        "frmFinalizarRota", "frmGDCompensacao", "frmGaleriaFotosAnteriores", "frmGerenciador_Link_Center_v2",
        "frmGridCadastros", "frmImpFat", "frmImportarDadosLivreSef", "frmImpressaoFaturas_v2",
        "frmIndicadorContinuidade", "frmIsento", "frmLeituraManual", "frmLiberarFaturaMobileProcessamento",
        "frmMetaDesconto", "frmMySqlBackUp", "frmMySqlBackupBD", "frmMySqlConfig", "frmMySqlExecuteCommand",
        "frmMySqlRestore", "frmPalm", "frmPesquisaConsumoMedia", "frmReaviso", "frmRecArq", "frmRecMan",
        "frmRecebimentos98Abertos96", "frmRelAbertos", "frmRelConferenciaConsumo", "frmRelConsumVencto",
        "frmRelConsumoMedia", "frmRelConvenios", "frmRelDesligados", "frmRelDivConvTax", "frmRelDiversos",
        "frmRelDuplicidadePagto", "frmRelEFechamento", "frmRelEFechamentoVw", "frmRelEstatisticaOperacao_Novo",
        "frmRelFaturasCanceladas", "frmRelFaturasPagas", "frmRelFaturasPorAgrupamento", "frmRelGtf",
        "frmRelIcmsPisCofins_v2", "frmRelIluminacao", "frmRelInadimplencia", "frmRelItaipuRepasse",
        "frmRelLactoCvTxDv", "frmRelLeituraMensal", "frmRelLeituristaRota", "frmRelMediaConsumo", "frmRelMediaTusd",
        "frmRelMedidores", "frmRelMercado", "frmRelMicrogeracaoXVinculados", "frmRelMovimentacaoMicrogeracao",
        "frmRelNis", "frmRelNovoPDD", "frmRelOcorrencias", "frmRelOrdemServico", "frmRelParcelamento", "frmRelPee",
        "frmRelPeePeriodo", "frmRelQuantidadesConsumidores", "frmRelReativosDemandaUltrap_Novo", "frmRelReavisos",
        "frmRelReavisosEstatistico", "frmRelReceitaBandeira", "frmRelReclamacao", "frmRelRendaNaoFaturadaNovo",
        "frmRelRetencoes", "frmRelSampNovo", "frmRelTransferenciaTusd", "frmRelUCSemFatura",
        "frmRelatorioMedidoresLevantamento", "frmReorganizarRotas", "frmRetornoBancos", "frmSortConsum",
        "frmSubstituirNF3e", "frmTeste_Funcoes", "frmVenc", "frmVerifContaGBNovo", "frmVisAuditoriaTabelas",
        "frmVisualizaDadosMedicao"}

    ' The two the menu builds with an argument, as frmPrincipal builds them.
    Private Shared Function Criar(tipo As Type) As Form
        Select Case tipo.Name
            Case "frmGridCadastros" : Return New frmGridCadastros(dalmera.Domain.[Enum].EModoFormulario.Consultar)
            Case "frmCadastroPermissaoMenu" : Return New frmCadastroPermissaoMenu(New MenuStrip())
            Case Else : Return CType(Activator.CreateInstance(tipo, True), Form)
        End Select
    End Function

    <Fact>
    Public Sub CadaFormularioDoMenu_Constroi()
        Dim tipos = GetType(frmPrincipal).Assembly.GetTypes().Where(Function(t) GetType(Form).IsAssignableFrom(t)).ToList()
        Dim falhas As New List(Of String)
        Dim execucao As New Thread(
            Sub()
                Using New Caixas()
                    For Each nome In FormulariosDoMenu
                        Dim tipo = tipos.FirstOrDefault(Function(t) String.Equals(t.Name, nome, StringComparison.OrdinalIgnoreCase))
                        If tipo Is Nothing Then
                            falhas.Add(nome & ": não existe")
                            Continue For
                        End If
                        Try
                            Using formulario = Criar(tipo)
                                formulario.CreateControl()
                            End Using
                        Catch ex As Exception
                            falhas.Add(nome & ": " & If(ex.InnerException, ex).Message)
                        End Try
                    Next
                End Using
            End Sub)
        execucao.SetApartmentState(ApartmentState.STA)
        execucao.Start()
        Assert.True(execucao.Join(TimeSpan.FromMinutes(5)), "a criação dos formulários não terminou")
        Assert.Empty(falhas)
    End Sub

End Class
