Partial Class frmFaturamentoGrupoA
    Inherits System.Windows.Forms.Form

    'NOTA: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.grpPrincipal = New dalmera.UI.Desktop.RoundRectGroupBox()
        Me.tlpPrincipal = New System.Windows.Forms.TableLayoutPanel()
        Me.grpDadosConsumidor = New System.Windows.Forms.GroupBox()
        Me.tlpDadosConsumidor = New System.Windows.Forms.TableLayoutPanel()
        Me.txtClasse = New System.Windows.Forms.TextBox()
        Me.txtTA = New System.Windows.Forms.TextBox()
        Me.txtConsumidor = New System.Windows.Forms.TextBox()
        Me.lblMesAno = New System.Windows.Forms.Label()
        Me.lblIdentificacaoConsumidor = New System.Windows.Forms.Label()
        Me.txtConta = New System.Windows.Forms.TextBox()
        Me.txtZona = New System.Windows.Forms.TextBox()
        Me.txtLivro = New System.Windows.Forms.TextBox()
        Me.txtMesAno = New dalmera.UI.Desktop.dtpAnoMes()
        Me.tlpPrincipalLinhaII = New System.Windows.Forms.TableLayoutPanel()
        Me.grpDatasFaturamento = New System.Windows.Forms.GroupBox()
        Me.tlpDatasFaturamento = New System.Windows.Forms.TableLayoutPanel()
        Me.lblDataEmissao = New System.Windows.Forms.Label()
        Me.txtDataEmissao = New System.Windows.Forms.TextBox()
        Me.lblDataVencimento = New System.Windows.Forms.Label()
        Me.lblDataProximaLeitura = New System.Windows.Forms.Label()
        Me.txtDataProximaLeitura = New System.Windows.Forms.TextBox()
        Me.txtDataVencimento = New System.Windows.Forms.TextBox()
        Me.txtDataLeituraAtual = New System.Windows.Forms.TextBox()
        Me.lblDataLeituraAtual = New System.Windows.Forms.Label()
        Me.lblDataApresentacao = New System.Windows.Forms.Label()
        Me.txtDataApresentacao = New System.Windows.Forms.TextBox()
        Me.txtDataLeituraAnterior = New System.Windows.Forms.TextBox()
        Me.lblDataLeituraAnterior = New System.Windows.Forms.Label()
        Me.grpConstantes = New System.Windows.Forms.GroupBox()
        Me.lblConstanteKVArh = New System.Windows.Forms.Label()
        Me.tlpConstantes = New System.Windows.Forms.TableLayoutPanel()
        Me.lblForaPontaAux = New System.Windows.Forms.Label()
        Me.txtConstantekWFP = New System.Windows.Forms.TextBox()
        Me.txtConstantekWhP = New System.Windows.Forms.TextBox()
        Me.lblPontaAux0 = New System.Windows.Forms.Label()
        Me.txtConstanteKVArhFP = New System.Windows.Forms.TextBox()
        Me.txtConstanteKVArhP = New System.Windows.Forms.TextBox()
        Me.txtConstantekWhFP = New System.Windows.Forms.TextBox()
        Me.txtConstantekWP = New System.Windows.Forms.TextBox()
        Me.lblConstantekWh = New System.Windows.Forms.Label()
        Me.lblConstantekW = New System.Windows.Forms.Label()
        Me.grpOutros = New System.Windows.Forms.GroupBox()
        Me.lblAtualAux5 = New System.Windows.Forms.Label()
        Me.lblAnteriorAux5 = New System.Windows.Forms.Label()
        Me.tlpOutros = New System.Windows.Forms.TableLayoutPanel()
        Me.lblDemandaContratadaP = New System.Windows.Forms.Label()
        Me.txtkWContratadaAnteriorFP = New System.Windows.Forms.TextBox()
        Me.lblkWContratadaGeracao = New System.Windows.Forms.Label()
        Me.txtkWContratadaGeracao = New System.Windows.Forms.TextBox()
        Me.txtkWContratadaAnteriorP = New System.Windows.Forms.TextBox()
        Me.txtkWContratadaP = New System.Windows.Forms.TextBox()
        Me.txtPerdas = New System.Windows.Forms.TextBox()
        Me.lblDemandaContratadaFP = New System.Windows.Forms.Label()
        Me.lblPerdas = New System.Windows.Forms.Label()
        Me.txtkWContratadaFP = New System.Windows.Forms.TextBox()
        Me.tlpLinhaIII = New System.Windows.Forms.TableLayoutPanel()
        Me.grpLeituras = New System.Windows.Forms.GroupBox()
        Me.tabLeituras = New System.Windows.Forms.TabControl()
        Me.pageConsumos = New System.Windows.Forms.TabPage()
        Me.grpHorosazonal = New System.Windows.Forms.GroupBox()
        Me.panelConsumos = New System.Windows.Forms.Panel()
        Me.grpAutoProdutor = New System.Windows.Forms.GroupBox()
        Me.tlpAutoProdutor = New System.Windows.Forms.TableLayoutPanel()
        Me.lblReferenciaAutoProducao = New System.Windows.Forms.Label()
        Me.txtQtdGeracao = New System.Windows.Forms.TextBox()
        Me.lblAutoprodutorGeracao = New System.Windows.Forms.Label()
        Me.txtReferenciaAutoprodutor = New dalmera.UI.Desktop.dtpAnoMes()
        Me.lblConsumoPontaReferenciaAnteriorAP = New System.Windows.Forms.Label()
        Me.lblConsumoForaPontaReferenciaAnteriorAP = New System.Windows.Forms.Label()
        Me.txtConsumoPontaReferenciaAnteriorAP = New System.Windows.Forms.TextBox()
        Me.txtConsumoForaPontaReferenciaAnteriorAP = New System.Windows.Forms.TextBox()
        Me.grpAlocacaoAutoProdutor = New System.Windows.Forms.GroupBox()
        Me.btnAddGeracao = New System.Windows.Forms.Button()
        Me.dgvGeracao = New System.Windows.Forms.DataGridView()
        Me.chkAlocarMesesAnteriores = New System.Windows.Forms.CheckBox()
        Me.grpHorosazonalParcialmenteCativo = New System.Windows.Forms.GroupBox()
        Me.tlpParcialmenteCativo = New System.Windows.Forms.TableLayoutPanel()
        Me.lblMWhMedio = New System.Windows.Forms.Label()
        Me.txtMWhMedio = New System.Windows.Forms.TextBox()
        Me.txtMWhHoras = New System.Windows.Forms.TextBox()
        Me.lblMWhHoras = New System.Windows.Forms.Label()
        Me.grpHorosazonalKVAr = New System.Windows.Forms.GroupBox()
        Me.lblResiduoAux4 = New System.Windows.Forms.Label()
        Me.tlpDemandaReativa = New System.Windows.Forms.TableLayoutPanel()
        Me.txtResiduoDemandaReativaFP = New System.Windows.Forms.TextBox()
        Me.lblDemandaReativoP = New System.Windows.Forms.Label()
        Me.txtResiduoDemandaReativaP = New System.Windows.Forms.TextBox()
        Me.txtDemandaReativaAnteriorP = New System.Windows.Forms.TextBox()
        Me.txtDemandaReativaAtualP = New System.Windows.Forms.TextBox()
        Me.lblDemandaReativoFP = New System.Windows.Forms.Label()
        Me.txtDemandaReativaAtualFP = New System.Windows.Forms.TextBox()
        Me.txtDemandaReativaAnteriorFP = New System.Windows.Forms.TextBox()
        Me.txtDemandaReativaP = New System.Windows.Forms.TextBox()
        Me.txtDemandaReativaFP = New System.Windows.Forms.TextBox()
        Me.lblConsumoAux4 = New System.Windows.Forms.Label()
        Me.lblAtualAux4 = New System.Windows.Forms.Label()
        Me.lblAnteriorAux4 = New System.Windows.Forms.Label()
        Me.grpHorosazonalKVArh = New System.Windows.Forms.GroupBox()
        Me.lblResiduoAux3 = New System.Windows.Forms.Label()
        Me.tlpHorosazonalKVArh = New System.Windows.Forms.TableLayoutPanel()
        Me.txtResiduoConsumoReativoFP = New System.Windows.Forms.TextBox()
        Me.lblConsumoReativoP = New System.Windows.Forms.Label()
        Me.txtResiduoConsumoReativoP = New System.Windows.Forms.TextBox()
        Me.txtConsumoReativoAnteriorP = New System.Windows.Forms.TextBox()
        Me.txtConsumoReativoAtualP = New System.Windows.Forms.TextBox()
        Me.lvlReativoFP = New System.Windows.Forms.Label()
        Me.txtConsumoReativoAtualFP = New System.Windows.Forms.TextBox()
        Me.txtConsumoReativoAnteriorFP = New System.Windows.Forms.TextBox()
        Me.txtConsumoReativoP = New System.Windows.Forms.TextBox()
        Me.txtConsumoReativoFP = New System.Windows.Forms.TextBox()
        Me.lblConsumoAux3 = New System.Windows.Forms.Label()
        Me.lblAtualAux3 = New System.Windows.Forms.Label()
        Me.lblAnteriorAux3 = New System.Windows.Forms.Label()
        Me.grpHorosazonalkW = New System.Windows.Forms.GroupBox()
        Me.lblConsumoAux2 = New System.Windows.Forms.Label()
        Me.lblResiduoAux2 = New System.Windows.Forms.Label()
        Me.lblAnteriorAux2 = New System.Windows.Forms.Label()
        Me.lblAtualAux2 = New System.Windows.Forms.Label()
        Me.tlpHorosazonalkW = New System.Windows.Forms.TableLayoutPanel()
        Me.lblDemandaP = New System.Windows.Forms.Label()
        Me.txtDemandaAnteriorP = New System.Windows.Forms.TextBox()
        Me.txtResiduoDemandaFP = New System.Windows.Forms.TextBox()
        Me.txtResiduoDemandaP = New System.Windows.Forms.TextBox()
        Me.txtDemandaAtualP = New System.Windows.Forms.TextBox()
        Me.lblDemandaFP = New System.Windows.Forms.Label()
        Me.txtDemandaAtualFP = New System.Windows.Forms.TextBox()
        Me.txtDemandaAnteriorFP = New System.Windows.Forms.TextBox()
        Me.txtDemandaP = New System.Windows.Forms.TextBox()
        Me.txtDemandaFP = New System.Windows.Forms.TextBox()
        Me.grpHorosazonalSCEE = New System.Windows.Forms.GroupBox()
        Me.lblConsumoAux1 = New System.Windows.Forms.Label()
        Me.lblResiduoAux1 = New System.Windows.Forms.Label()
        Me.lblAtualAux1 = New System.Windows.Forms.Label()
        Me.tlpHorosazonalSCEE = New System.Windows.Forms.TableLayoutPanel()
        Me.lblInjetadoP = New System.Windows.Forms.Label()
        Me.txtInjetadoAnteriorP = New System.Windows.Forms.TextBox()
        Me.txtInjetadoAtualP = New System.Windows.Forms.TextBox()
        Me.lblInjetadoFP = New System.Windows.Forms.Label()
        Me.txtResiduoInjetadoFP = New System.Windows.Forms.TextBox()
        Me.txtInjetadoAtualFP = New System.Windows.Forms.TextBox()
        Me.txtResiduoInjetadoP = New System.Windows.Forms.TextBox()
        Me.txtInjetadoAnteriorFP = New System.Windows.Forms.TextBox()
        Me.txtInjetadoP = New System.Windows.Forms.TextBox()
        Me.txtInjetadoFP = New System.Windows.Forms.TextBox()
        Me.lblAnteriorAux1 = New System.Windows.Forms.Label()
        Me.grpHorosazonalkWh = New System.Windows.Forms.GroupBox()
        Me.lblResiduoAux0 = New System.Windows.Forms.Label()
        Me.tlpHorosazonalkWh = New System.Windows.Forms.TableLayoutPanel()
        Me.lblLeituraP = New System.Windows.Forms.Label()
        Me.txtLeituraAnteriorP = New System.Windows.Forms.TextBox()
        Me.txtLeituraAtualP = New System.Windows.Forms.TextBox()
        Me.lblLeituraFP = New System.Windows.Forms.Label()
        Me.txtLeituraAtualFP = New System.Windows.Forms.TextBox()
        Me.txtLeituraAnteriorFP = New System.Windows.Forms.TextBox()
        Me.txtConsumoP = New System.Windows.Forms.TextBox()
        Me.txtConsumoFP = New System.Windows.Forms.TextBox()
        Me.txtResiduoP = New System.Windows.Forms.TextBox()
        Me.txtResiduoFP = New System.Windows.Forms.TextBox()
        Me.lblConsumoAux0 = New System.Windows.Forms.Label()
        Me.lblAnteriorAux0 = New System.Windows.Forms.Label()
        Me.lblAtualAux0 = New System.Windows.Forms.Label()
        Me.lblPeriodoTeste = New System.Windows.Forms.Label()
        Me.pageCCEE = New System.Windows.Forms.TabPage()
        Me.grpCCEE = New System.Windows.Forms.GroupBox()
        Me.grpImpostos = New System.Windows.Forms.GroupBox()
        Me.lblValorImpostos = New System.Windows.Forms.Label()
        Me.lblBaseImpostos = New System.Windows.Forms.Label()
        Me.lblAliquotaImpostos = New System.Windows.Forms.Label()
        Me.tlpImpostos = New System.Windows.Forms.TableLayoutPanel()
        Me.lblPISST = New System.Windows.Forms.Label()
        Me.txtValorICMSST = New System.Windows.Forms.TextBox()
        Me.lblCOFINSST = New System.Windows.Forms.Label()
        Me.txtValorCOFINSST = New System.Windows.Forms.TextBox()
        Me.txtBaseICMSST = New System.Windows.Forms.TextBox()
        Me.txtValorPISST = New System.Windows.Forms.TextBox()
        Me.lblICMSST = New System.Windows.Forms.Label()
        Me.txtAliqICMSST = New System.Windows.Forms.TextBox()
        Me.txtBaseCOFINSST = New System.Windows.Forms.TextBox()
        Me.txtAliqPISST = New System.Windows.Forms.TextBox()
        Me.txtAliqCOFINSST = New System.Windows.Forms.TextBox()
        Me.txtBasePISST = New System.Windows.Forms.TextBox()
        Me.grpPrecoMedio = New System.Windows.Forms.GroupBox()
        Me.tlpPrecoMedio = New System.Windows.Forms.TableLayoutPanel()
        Me.txtValorICMSAuxiliar = New System.Windows.Forms.TextBox()
        Me.lblValorICMSAuxiliar = New System.Windows.Forms.Label()
        Me.lblBaseICMSAuxiliar = New System.Windows.Forms.Label()
        Me.lblReferenciaPrecoMedio = New System.Windows.Forms.Label()
        Me.txtReferenciaPrecoMedio = New System.Windows.Forms.TextBox()
        Me.lblEnergiaComprada = New System.Windows.Forms.Label()
        Me.txtEnergiaComprada = New System.Windows.Forms.TextBox()
        Me.lblPrecoMedio = New System.Windows.Forms.Label()
        Me.txtPrecoMedio = New System.Windows.Forms.TextBox()
        Me.lblConsumoTotalPrecoMedio = New System.Windows.Forms.Label()
        Me.txtConsumoTotalPrecoMedio = New System.Windows.Forms.TextBox()
        Me.txtBaseICMSAuxiliar = New System.Windows.Forms.TextBox()
        Me.grpDescontosCCEEAnterior = New System.Windows.Forms.GroupBox()
        Me.lblPercentualCCEE2 = New System.Windows.Forms.Label()
        Me.tlpDescontosCCEEAnterior = New System.Windows.Forms.TableLayoutPanel()
        Me.txtQtdEnergiaDescontoReal = New System.Windows.Forms.TextBox()
        Me.lblDescontoProvisorioEnergiaAnterior = New System.Windows.Forms.Label()
        Me.txtQtdDemandaDescontoRealPonta = New System.Windows.Forms.TextBox()
        Me.lblDescontoProvisorioDemandaPonta = New System.Windows.Forms.Label()
        Me.txtPercentualDescontoProvisorioEnergiaAnterior = New System.Windows.Forms.TextBox()
        Me.txtPercentualDescontoProvisorioDemandaAnterior = New System.Windows.Forms.TextBox()
        Me.txtQtdDemandaDescontoRealForaPonta = New System.Windows.Forms.TextBox()
        Me.lblQtdConsumoDescontoProvisorio = New System.Windows.Forms.Label()
        Me.grpDescontosCCEE = New System.Windows.Forms.GroupBox()
        Me.lblReferenciaCCEE = New System.Windows.Forms.Label()
        Me.tlpDescontosCCEE = New System.Windows.Forms.TableLayoutPanel()
        Me.txtDescontoRealEnergia = New System.Windows.Forms.TextBox()
        Me.txtDescontoProvisorioDemanda = New System.Windows.Forms.TextBox()
        Me.lblDescontoProvisorioEnergia = New System.Windows.Forms.Label()
        Me.lblDescontoProvisorioDemanda = New System.Windows.Forms.Label()
        Me.lblDescontoRealEnergia = New System.Windows.Forms.Label()
        Me.txtDescontoProvisorioEnergia = New System.Windows.Forms.TextBox()
        Me.txtReferenciaDescontoProvisorioEnergia = New System.Windows.Forms.TextBox()
        Me.txtReferenciaDescontoProvisorioDemanda = New System.Windows.Forms.TextBox()
        Me.txtReferenciaDescontoRealEnergia = New System.Windows.Forms.TextBox()
        Me.txtReferenciaDescontoRealDemanda = New System.Windows.Forms.TextBox()
        Me.txtDescontoRealDemanda = New System.Windows.Forms.TextBox()
        Me.lblDescontoRealDemanda = New System.Windows.Forms.Label()
        Me.lblPercentualCCEE1 = New System.Windows.Forms.Label()
        Me.tlpItensConsumidoresBotoes = New System.Windows.Forms.TableLayoutPanel()
        Me.panelButtons = New System.Windows.Forms.Panel()
        Me.btnSalvarLeituras = New System.Windows.Forms.Button()
        Me.btnCalcularFatura = New System.Windows.Forms.Button()
        Me.btnSalvarFatura = New System.Windows.Forms.Button()
        Me.btnCadastroPercentualConsumidorLivres = New System.Windows.Forms.Button()
        Me.btnPrecoMedio = New System.Windows.Forms.Button()
        Me.btnImprimirFatura = New System.Windows.Forms.Button()
        Me.grpItensFaturados = New System.Windows.Forms.GroupBox()
        Me.tlpItensFaturados = New System.Windows.Forms.TableLayoutPanel()
        Me.dgvItensFaturados = New System.Windows.Forms.DataGridView()
        Me.tlpTotalizadores = New System.Windows.Forms.TableLayoutPanel()
        Me.lblValorPISST = New System.Windows.Forms.Label()
        Me.lblValorPIS = New System.Windows.Forms.Label()
        Me.lblTotalPIS = New System.Windows.Forms.Label()
        Me.lblValorCOFINS = New System.Windows.Forms.Label()
        Me.lblTotalCOFINS = New System.Windows.Forms.Label()
        Me.lblValorICMS = New System.Windows.Forms.Label()
        Me.lblTotalICMS = New System.Windows.Forms.Label()
        Me.lblValorICMSST = New System.Windows.Forms.Label()
        Me.lblTotalICMSST = New System.Windows.Forms.Label()
        Me.lblValorCOFINSST = New System.Windows.Forms.Label()
        Me.lblTotalCOFINSST = New System.Windows.Forms.Label()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.lblTotalPISST = New System.Windows.Forms.Label()
        Me.lblValorTotal = New System.Windows.Forms.Label()
        Me.grpConsumidores = New System.Windows.Forms.GroupBox()
        Me.dgvConsumidores = New System.Windows.Forms.DataGridView()
        Me.panelHeader = New System.Windows.Forms.FlowLayoutPanel()
        Me.pbxHeader = New System.Windows.Forms.PictureBox()
        Me.lblHeader = New System.Windows.Forms.Label()
        Me.btnRecalcularTodas = New System.Windows.Forms.Button()
        Me.grpPrincipal.SuspendLayout()
        Me.tlpPrincipal.SuspendLayout()
        Me.grpDadosConsumidor.SuspendLayout()
        Me.tlpDadosConsumidor.SuspendLayout()
        Me.tlpPrincipalLinhaII.SuspendLayout()
        Me.grpDatasFaturamento.SuspendLayout()
        Me.tlpDatasFaturamento.SuspendLayout()
        Me.grpConstantes.SuspendLayout()
        Me.tlpConstantes.SuspendLayout()
        Me.grpOutros.SuspendLayout()
        Me.tlpOutros.SuspendLayout()
        Me.tlpLinhaIII.SuspendLayout()
        Me.grpLeituras.SuspendLayout()
        Me.tabLeituras.SuspendLayout()
        Me.pageConsumos.SuspendLayout()
        Me.grpHorosazonal.SuspendLayout()
        Me.panelConsumos.SuspendLayout()
        Me.grpAutoProdutor.SuspendLayout()
        Me.tlpAutoProdutor.SuspendLayout()
        Me.grpAlocacaoAutoProdutor.SuspendLayout()
        CType(Me.dgvGeracao, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpHorosazonalParcialmenteCativo.SuspendLayout()
        Me.tlpParcialmenteCativo.SuspendLayout()
        Me.grpHorosazonalKVAr.SuspendLayout()
        Me.tlpDemandaReativa.SuspendLayout()
        Me.grpHorosazonalKVArh.SuspendLayout()
        Me.tlpHorosazonalKVArh.SuspendLayout()
        Me.grpHorosazonalkW.SuspendLayout()
        Me.tlpHorosazonalkW.SuspendLayout()
        Me.grpHorosazonalSCEE.SuspendLayout()
        Me.tlpHorosazonalSCEE.SuspendLayout()
        Me.grpHorosazonalkWh.SuspendLayout()
        Me.tlpHorosazonalkWh.SuspendLayout()
        Me.pageCCEE.SuspendLayout()
        Me.grpCCEE.SuspendLayout()
        Me.grpImpostos.SuspendLayout()
        Me.tlpImpostos.SuspendLayout()
        Me.grpPrecoMedio.SuspendLayout()
        Me.tlpPrecoMedio.SuspendLayout()
        Me.grpDescontosCCEEAnterior.SuspendLayout()
        Me.tlpDescontosCCEEAnterior.SuspendLayout()
        Me.grpDescontosCCEE.SuspendLayout()
        Me.tlpDescontosCCEE.SuspendLayout()
        Me.tlpItensConsumidoresBotoes.SuspendLayout()
        Me.panelButtons.SuspendLayout()
        Me.grpItensFaturados.SuspendLayout()
        Me.tlpItensFaturados.SuspendLayout()
        CType(Me.dgvItensFaturados, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tlpTotalizadores.SuspendLayout()
        Me.grpConsumidores.SuspendLayout()
        CType(Me.dgvConsumidores, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelHeader.SuspendLayout()
        CType(Me.pbxHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpPrincipal
        '
        Me.grpPrincipal.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpPrincipal.Controls.Add(Me.tlpPrincipal)
        Me.grpPrincipal.Location = New System.Drawing.Point(12, 63)
        Me.grpPrincipal.Name = "grpPrincipal"
        Me.grpPrincipal.Padding = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.grpPrincipal.Size = New System.Drawing.Size(1160, 686)
        Me.grpPrincipal.TabIndex = 33
        Me.grpPrincipal.TabStop = False
        Me.grpPrincipal.Text = "RoundRectGroupBox1"
        '
        'tlpPrincipal
        '
        Me.tlpPrincipal.ColumnCount = 1
        Me.tlpPrincipal.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpPrincipal.Controls.Add(Me.grpDadosConsumidor, 0, 0)
        Me.tlpPrincipal.Controls.Add(Me.tlpPrincipalLinhaII, 0, 1)
        Me.tlpPrincipal.Controls.Add(Me.tlpLinhaIII, 0, 2)
        Me.tlpPrincipal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpPrincipal.Location = New System.Drawing.Point(3, 13)
        Me.tlpPrincipal.Name = "tlpPrincipal"
        Me.tlpPrincipal.RowCount = 3
        Me.tlpPrincipal.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpPrincipal.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpPrincipal.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpPrincipal.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpPrincipal.Size = New System.Drawing.Size(1154, 670)
        Me.tlpPrincipal.TabIndex = 0
        '
        'grpDadosConsumidor
        '
        Me.grpDadosConsumidor.BackColor = System.Drawing.SystemColors.Control
        Me.grpDadosConsumidor.Controls.Add(Me.tlpDadosConsumidor)
        Me.grpDadosConsumidor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpDadosConsumidor.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpDadosConsumidor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpDadosConsumidor.Location = New System.Drawing.Point(3, 3)
        Me.grpDadosConsumidor.Name = "grpDadosConsumidor"
        Me.grpDadosConsumidor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grpDadosConsumidor.Size = New System.Drawing.Size(1148, 75)
        Me.grpDadosConsumidor.TabIndex = 1
        Me.grpDadosConsumidor.TabStop = False
        Me.grpDadosConsumidor.Text = "Dados"
        '
        'tlpDadosConsumidor
        '
        Me.tlpDadosConsumidor.ColumnCount = 6
        Me.tlpDadosConsumidor.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpDadosConsumidor.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpDadosConsumidor.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpDadosConsumidor.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpDadosConsumidor.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpDadosConsumidor.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpDadosConsumidor.Controls.Add(Me.txtClasse, 4, 1)
        Me.tlpDadosConsumidor.Controls.Add(Me.txtTA, 5, 0)
        Me.tlpDadosConsumidor.Controls.Add(Me.txtConsumidor, 4, 0)
        Me.tlpDadosConsumidor.Controls.Add(Me.lblMesAno, 0, 0)
        Me.tlpDadosConsumidor.Controls.Add(Me.lblIdentificacaoConsumidor, 0, 1)
        Me.tlpDadosConsumidor.Controls.Add(Me.txtConta, 3, 1)
        Me.tlpDadosConsumidor.Controls.Add(Me.txtZona, 1, 1)
        Me.tlpDadosConsumidor.Controls.Add(Me.txtLivro, 2, 1)
        Me.tlpDadosConsumidor.Controls.Add(Me.txtMesAno, 1, 0)
        Me.tlpDadosConsumidor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpDadosConsumidor.Location = New System.Drawing.Point(3, 17)
        Me.tlpDadosConsumidor.Name = "tlpDadosConsumidor"
        Me.tlpDadosConsumidor.RowCount = 2
        Me.tlpDadosConsumidor.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpDadosConsumidor.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpDadosConsumidor.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpDadosConsumidor.Size = New System.Drawing.Size(1142, 55)
        Me.tlpDadosConsumidor.TabIndex = 9
        '
        'txtClasse
        '
        Me.txtClasse.AcceptsReturn = True
        Me.txtClasse.BackColor = System.Drawing.SystemColors.Control
        Me.txtClasse.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tlpDadosConsumidor.SetColumnSpan(Me.txtClasse, 2)
        Me.txtClasse.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtClasse.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtClasse.Enabled = False
        Me.txtClasse.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtClasse.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtClasse.Location = New System.Drawing.Point(207, 30)
        Me.txtClasse.MaxLength = 0
        Me.txtClasse.Multiline = True
        Me.txtClasse.Name = "txtClasse"
        Me.txtClasse.ReadOnly = True
        Me.txtClasse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtClasse.Size = New System.Drawing.Size(932, 22)
        Me.txtClasse.TabIndex = 8
        Me.txtClasse.TabStop = False
        '
        'txtTA
        '
        Me.txtTA.AcceptsReturn = True
        Me.txtTA.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtTA.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTA.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTA.Enabled = False
        Me.txtTA.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTA.Location = New System.Drawing.Point(1071, 3)
        Me.txtTA.MaxLength = 0
        Me.txtTA.Multiline = True
        Me.txtTA.Name = "txtTA"
        Me.txtTA.ReadOnly = True
        Me.txtTA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTA.Size = New System.Drawing.Size(68, 21)
        Me.txtTA.TabIndex = 7
        Me.txtTA.TabStop = False
        Me.txtTA.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtConsumidor
        '
        Me.txtConsumidor.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtConsumidor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtConsumidor.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtConsumidor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtConsumidor.Enabled = False
        Me.txtConsumidor.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.txtConsumidor.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtConsumidor.Location = New System.Drawing.Point(207, 3)
        Me.txtConsumidor.MaxLength = 0
        Me.txtConsumidor.Multiline = True
        Me.txtConsumidor.Name = "txtConsumidor"
        Me.txtConsumidor.ReadOnly = True
        Me.txtConsumidor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtConsumidor.Size = New System.Drawing.Size(858, 21)
        Me.txtConsumidor.TabIndex = 6
        Me.txtConsumidor.TabStop = False
        Me.txtConsumidor.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblMesAno
        '
        Me.lblMesAno.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblMesAno.AutoSize = True
        Me.lblMesAno.BackColor = System.Drawing.SystemColors.Control
        Me.lblMesAno.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMesAno.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMesAno.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMesAno.Location = New System.Drawing.Point(23, 7)
        Me.lblMesAno.Name = "lblMesAno"
        Me.lblMesAno.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMesAno.Size = New System.Drawing.Size(53, 13)
        Me.lblMesAno.TabIndex = 0
        Me.lblMesAno.Text = "Mês/Ano:"
        '
        'lblIdentificacaoConsumidor
        '
        Me.lblIdentificacaoConsumidor.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblIdentificacaoConsumidor.AutoSize = True
        Me.lblIdentificacaoConsumidor.BackColor = System.Drawing.SystemColors.Control
        Me.lblIdentificacaoConsumidor.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblIdentificacaoConsumidor.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIdentificacaoConsumidor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblIdentificacaoConsumidor.Location = New System.Drawing.Point(3, 34)
        Me.lblIdentificacaoConsumidor.Name = "lblIdentificacaoConsumidor"
        Me.lblIdentificacaoConsumidor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblIdentificacaoConsumidor.Size = New System.Drawing.Size(73, 13)
        Me.lblIdentificacaoConsumidor.TabIndex = 2
        Me.lblIdentificacaoConsumidor.Text = "Identificação:"
        '
        'txtConta
        '
        Me.txtConta.AcceptsReturn = True
        Me.txtConta.BackColor = System.Drawing.SystemColors.Window
        Me.txtConta.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtConta.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtConta.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtConta.Location = New System.Drawing.Point(152, 30)
        Me.txtConta.MaxLength = 6
        Me.txtConta.Name = "txtConta"
        Me.txtConta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtConta.Size = New System.Drawing.Size(49, 21)
        Me.txtConta.TabIndex = 5
        Me.txtConta.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtZona
        '
        Me.txtZona.AcceptsReturn = True
        Me.txtZona.BackColor = System.Drawing.SystemColors.Window
        Me.txtZona.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtZona.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtZona.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtZona.Location = New System.Drawing.Point(82, 30)
        Me.txtZona.MaxLength = 3
        Me.txtZona.Name = "txtZona"
        Me.txtZona.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtZona.Size = New System.Drawing.Size(33, 21)
        Me.txtZona.TabIndex = 3
        Me.txtZona.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtLivro
        '
        Me.txtLivro.AcceptsReturn = True
        Me.txtLivro.BackColor = System.Drawing.SystemColors.Window
        Me.txtLivro.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLivro.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLivro.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLivro.Location = New System.Drawing.Point(121, 30)
        Me.txtLivro.MaxLength = 2
        Me.txtLivro.Name = "txtLivro"
        Me.txtLivro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLivro.Size = New System.Drawing.Size(25, 21)
        Me.txtLivro.TabIndex = 4
        Me.txtLivro.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtMesAno
        '
        Me.tlpDadosConsumidor.SetColumnSpan(Me.txtMesAno, 3)
        Me.txtMesAno.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtMesAno.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMesAno.Location = New System.Drawing.Point(81, 3)
        Me.txtMesAno.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.txtMesAno.MaximumSize = New System.Drawing.Size(119, 21)
        Me.txtMesAno.MinimumSize = New System.Drawing.Size(72, 20)
        Me.txtMesAno.Name = "txtMesAno"
        Me.txtMesAno.Size = New System.Drawing.Size(119, 21)
        Me.txtMesAno.TabIndex = 1
        '
        'tlpPrincipalLinhaII
        '
        Me.tlpPrincipalLinhaII.ColumnCount = 4
        Me.tlpPrincipalLinhaII.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpPrincipalLinhaII.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpPrincipalLinhaII.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpPrincipalLinhaII.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpPrincipalLinhaII.Controls.Add(Me.grpDatasFaturamento, 0, 0)
        Me.tlpPrincipalLinhaII.Controls.Add(Me.grpConstantes, 1, 0)
        Me.tlpPrincipalLinhaII.Controls.Add(Me.grpOutros, 2, 0)
        Me.tlpPrincipalLinhaII.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpPrincipalLinhaII.Location = New System.Drawing.Point(3, 84)
        Me.tlpPrincipalLinhaII.Name = "tlpPrincipalLinhaII"
        Me.tlpPrincipalLinhaII.RowCount = 2
        Me.tlpPrincipalLinhaII.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpPrincipalLinhaII.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpPrincipalLinhaII.Size = New System.Drawing.Size(1148, 81)
        Me.tlpPrincipalLinhaII.TabIndex = 2
        '
        'grpDatasFaturamento
        '
        Me.grpDatasFaturamento.BackColor = System.Drawing.SystemColors.Control
        Me.grpDatasFaturamento.Controls.Add(Me.tlpDatasFaturamento)
        Me.grpDatasFaturamento.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpDatasFaturamento.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpDatasFaturamento.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpDatasFaturamento.Location = New System.Drawing.Point(3, 3)
        Me.grpDatasFaturamento.Name = "grpDatasFaturamento"
        Me.grpDatasFaturamento.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grpDatasFaturamento.Size = New System.Drawing.Size(460, 78)
        Me.grpDatasFaturamento.TabIndex = 2
        Me.grpDatasFaturamento.TabStop = False
        Me.grpDatasFaturamento.Text = "Datas Faturamento"
        '
        'tlpDatasFaturamento
        '
        Me.tlpDatasFaturamento.ColumnCount = 6
        Me.tlpDatasFaturamento.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpDatasFaturamento.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpDatasFaturamento.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpDatasFaturamento.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpDatasFaturamento.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpDatasFaturamento.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpDatasFaturamento.Controls.Add(Me.lblDataEmissao, 0, 0)
        Me.tlpDatasFaturamento.Controls.Add(Me.txtDataEmissao, 1, 0)
        Me.tlpDatasFaturamento.Controls.Add(Me.lblDataVencimento, 4, 0)
        Me.tlpDatasFaturamento.Controls.Add(Me.lblDataProximaLeitura, 4, 1)
        Me.tlpDatasFaturamento.Controls.Add(Me.txtDataProximaLeitura, 5, 1)
        Me.tlpDatasFaturamento.Controls.Add(Me.txtDataVencimento, 5, 0)
        Me.tlpDatasFaturamento.Controls.Add(Me.txtDataLeituraAtual, 3, 1)
        Me.tlpDatasFaturamento.Controls.Add(Me.lblDataLeituraAtual, 2, 1)
        Me.tlpDatasFaturamento.Controls.Add(Me.lblDataApresentacao, 2, 0)
        Me.tlpDatasFaturamento.Controls.Add(Me.txtDataApresentacao, 3, 0)
        Me.tlpDatasFaturamento.Controls.Add(Me.txtDataLeituraAnterior, 1, 1)
        Me.tlpDatasFaturamento.Controls.Add(Me.lblDataLeituraAnterior, 0, 1)
        Me.tlpDatasFaturamento.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpDatasFaturamento.Location = New System.Drawing.Point(3, 17)
        Me.tlpDatasFaturamento.Name = "tlpDatasFaturamento"
        Me.tlpDatasFaturamento.RowCount = 3
        Me.tlpDatasFaturamento.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpDatasFaturamento.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpDatasFaturamento.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpDatasFaturamento.Size = New System.Drawing.Size(454, 58)
        Me.tlpDatasFaturamento.TabIndex = 34
        '
        'lblDataEmissao
        '
        Me.lblDataEmissao.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblDataEmissao.AutoSize = True
        Me.lblDataEmissao.BackColor = System.Drawing.SystemColors.Control
        Me.lblDataEmissao.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDataEmissao.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDataEmissao.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDataEmissao.Location = New System.Drawing.Point(28, 7)
        Me.lblDataEmissao.Name = "lblDataEmissao"
        Me.lblDataEmissao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDataEmissao.Size = New System.Drawing.Size(49, 13)
        Me.lblDataEmissao.TabIndex = 0
        Me.lblDataEmissao.Text = "Emissão:"
        '
        'txtDataEmissao
        '
        Me.txtDataEmissao.AcceptsReturn = True
        Me.txtDataEmissao.BackColor = System.Drawing.SystemColors.Window
        Me.txtDataEmissao.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDataEmissao.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtDataEmissao.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDataEmissao.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDataEmissao.Location = New System.Drawing.Point(83, 3)
        Me.txtDataEmissao.MaxLength = 10
        Me.txtDataEmissao.Name = "txtDataEmissao"
        Me.txtDataEmissao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDataEmissao.Size = New System.Drawing.Size(70, 21)
        Me.txtDataEmissao.TabIndex = 1
        Me.txtDataEmissao.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblDataVencimento
        '
        Me.lblDataVencimento.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblDataVencimento.AutoSize = True
        Me.lblDataVencimento.BackColor = System.Drawing.SystemColors.Control
        Me.lblDataVencimento.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDataVencimento.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDataVencimento.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDataVencimento.Location = New System.Drawing.Point(308, 7)
        Me.lblDataVencimento.Name = "lblDataVencimento"
        Me.lblDataVencimento.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDataVencimento.Size = New System.Drawing.Size(66, 13)
        Me.lblDataVencimento.TabIndex = 4
        Me.lblDataVencimento.Text = "Vencimento:"
        '
        'lblDataProximaLeitura
        '
        Me.lblDataProximaLeitura.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblDataProximaLeitura.AutoSize = True
        Me.lblDataProximaLeitura.BackColor = System.Drawing.SystemColors.Control
        Me.lblDataProximaLeitura.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDataProximaLeitura.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDataProximaLeitura.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDataProximaLeitura.Location = New System.Drawing.Point(301, 34)
        Me.lblDataProximaLeitura.Name = "lblDataProximaLeitura"
        Me.lblDataProximaLeitura.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDataProximaLeitura.Size = New System.Drawing.Size(73, 13)
        Me.lblDataProximaLeitura.TabIndex = 10
        Me.lblDataProximaLeitura.Text = "Próx. Leitura:"
        '
        'txtDataProximaLeitura
        '
        Me.txtDataProximaLeitura.AcceptsReturn = True
        Me.txtDataProximaLeitura.BackColor = System.Drawing.SystemColors.Window
        Me.txtDataProximaLeitura.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDataProximaLeitura.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtDataProximaLeitura.Enabled = False
        Me.txtDataProximaLeitura.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDataProximaLeitura.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDataProximaLeitura.Location = New System.Drawing.Point(380, 30)
        Me.txtDataProximaLeitura.MaxLength = 0
        Me.txtDataProximaLeitura.Name = "txtDataProximaLeitura"
        Me.txtDataProximaLeitura.ReadOnly = True
        Me.txtDataProximaLeitura.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDataProximaLeitura.Size = New System.Drawing.Size(71, 21)
        Me.txtDataProximaLeitura.TabIndex = 11
        Me.txtDataProximaLeitura.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtDataVencimento
        '
        Me.txtDataVencimento.AcceptsReturn = True
        Me.txtDataVencimento.BackColor = System.Drawing.SystemColors.Window
        Me.txtDataVencimento.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDataVencimento.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtDataVencimento.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDataVencimento.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDataVencimento.Location = New System.Drawing.Point(380, 3)
        Me.txtDataVencimento.MaxLength = 10
        Me.txtDataVencimento.Name = "txtDataVencimento"
        Me.txtDataVencimento.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDataVencimento.Size = New System.Drawing.Size(71, 21)
        Me.txtDataVencimento.TabIndex = 5
        Me.txtDataVencimento.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtDataLeituraAtual
        '
        Me.txtDataLeituraAtual.AcceptsReturn = True
        Me.txtDataLeituraAtual.BackColor = System.Drawing.SystemColors.Window
        Me.txtDataLeituraAtual.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDataLeituraAtual.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtDataLeituraAtual.Enabled = False
        Me.txtDataLeituraAtual.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDataLeituraAtual.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDataLeituraAtual.Location = New System.Drawing.Point(225, 30)
        Me.txtDataLeituraAtual.MaxLength = 10
        Me.txtDataLeituraAtual.Name = "txtDataLeituraAtual"
        Me.txtDataLeituraAtual.ReadOnly = True
        Me.txtDataLeituraAtual.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDataLeituraAtual.Size = New System.Drawing.Size(70, 21)
        Me.txtDataLeituraAtual.TabIndex = 9
        Me.txtDataLeituraAtual.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblDataLeituraAtual
        '
        Me.lblDataLeituraAtual.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblDataLeituraAtual.AutoSize = True
        Me.lblDataLeituraAtual.BackColor = System.Drawing.SystemColors.Control
        Me.lblDataLeituraAtual.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDataLeituraAtual.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDataLeituraAtual.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDataLeituraAtual.Location = New System.Drawing.Point(159, 34)
        Me.lblDataLeituraAtual.Name = "lblDataLeituraAtual"
        Me.lblDataLeituraAtual.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDataLeituraAtual.Size = New System.Drawing.Size(60, 13)
        Me.lblDataLeituraAtual.TabIndex = 8
        Me.lblDataLeituraAtual.Text = "Leit. Atual:"
        '
        'lblDataApresentacao
        '
        Me.lblDataApresentacao.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblDataApresentacao.AutoSize = True
        Me.lblDataApresentacao.BackColor = System.Drawing.SystemColors.Control
        Me.lblDataApresentacao.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDataApresentacao.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDataApresentacao.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDataApresentacao.Location = New System.Drawing.Point(160, 7)
        Me.lblDataApresentacao.Name = "lblDataApresentacao"
        Me.lblDataApresentacao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDataApresentacao.Size = New System.Drawing.Size(59, 13)
        Me.lblDataApresentacao.TabIndex = 2
        Me.lblDataApresentacao.Text = "Apresent.:"
        '
        'txtDataApresentacao
        '
        Me.txtDataApresentacao.AcceptsReturn = True
        Me.txtDataApresentacao.BackColor = System.Drawing.SystemColors.Window
        Me.txtDataApresentacao.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDataApresentacao.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtDataApresentacao.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDataApresentacao.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDataApresentacao.Location = New System.Drawing.Point(225, 3)
        Me.txtDataApresentacao.MaxLength = 0
        Me.txtDataApresentacao.Name = "txtDataApresentacao"
        Me.txtDataApresentacao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDataApresentacao.Size = New System.Drawing.Size(70, 21)
        Me.txtDataApresentacao.TabIndex = 3
        Me.txtDataApresentacao.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtDataLeituraAnterior
        '
        Me.txtDataLeituraAnterior.AcceptsReturn = True
        Me.txtDataLeituraAnterior.BackColor = System.Drawing.SystemColors.Window
        Me.txtDataLeituraAnterior.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDataLeituraAnterior.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtDataLeituraAnterior.Enabled = False
        Me.txtDataLeituraAnterior.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDataLeituraAnterior.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDataLeituraAnterior.Location = New System.Drawing.Point(83, 30)
        Me.txtDataLeituraAnterior.MaxLength = 10
        Me.txtDataLeituraAnterior.Name = "txtDataLeituraAnterior"
        Me.txtDataLeituraAnterior.ReadOnly = True
        Me.txtDataLeituraAnterior.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDataLeituraAnterior.Size = New System.Drawing.Size(70, 21)
        Me.txtDataLeituraAnterior.TabIndex = 7
        Me.txtDataLeituraAnterior.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblDataLeituraAnterior
        '
        Me.lblDataLeituraAnterior.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblDataLeituraAnterior.AutoSize = True
        Me.lblDataLeituraAnterior.BackColor = System.Drawing.SystemColors.Control
        Me.lblDataLeituraAnterior.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDataLeituraAnterior.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDataLeituraAnterior.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDataLeituraAnterior.Location = New System.Drawing.Point(3, 34)
        Me.lblDataLeituraAnterior.Name = "lblDataLeituraAnterior"
        Me.lblDataLeituraAnterior.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDataLeituraAnterior.Size = New System.Drawing.Size(74, 13)
        Me.lblDataLeituraAnterior.TabIndex = 6
        Me.lblDataLeituraAnterior.Text = "Leit. Anterior:"
        '
        'grpConstantes
        '
        Me.grpConstantes.BackColor = System.Drawing.SystemColors.Control
        Me.grpConstantes.Controls.Add(Me.lblConstanteKVArh)
        Me.grpConstantes.Controls.Add(Me.tlpConstantes)
        Me.grpConstantes.Controls.Add(Me.lblConstantekWh)
        Me.grpConstantes.Controls.Add(Me.lblConstantekW)
        Me.grpConstantes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpConstantes.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpConstantes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpConstantes.Location = New System.Drawing.Point(469, 3)
        Me.grpConstantes.Name = "grpConstantes"
        Me.grpConstantes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grpConstantes.Size = New System.Drawing.Size(279, 78)
        Me.grpConstantes.TabIndex = 3
        Me.grpConstantes.TabStop = False
        Me.grpConstantes.Text = "F.M:"
        '
        'lblConstanteKVArh
        '
        Me.lblConstanteKVArh.AutoSize = True
        Me.lblConstanteKVArh.BackColor = System.Drawing.SystemColors.Control
        Me.lblConstanteKVArh.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblConstanteKVArh.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConstanteKVArh.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblConstanteKVArh.Location = New System.Drawing.Point(224, 0)
        Me.lblConstanteKVArh.Name = "lblConstanteKVArh"
        Me.lblConstanteKVArh.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblConstanteKVArh.Size = New System.Drawing.Size(41, 13)
        Me.lblConstanteKVArh.TabIndex = 2
        Me.lblConstanteKVArh.Text = "KVArh"
        '
        'tlpConstantes
        '
        Me.tlpConstantes.ColumnCount = 4
        Me.tlpConstantes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpConstantes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpConstantes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpConstantes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpConstantes.Controls.Add(Me.lblForaPontaAux, 0, 1)
        Me.tlpConstantes.Controls.Add(Me.txtConstantekWFP, 2, 1)
        Me.tlpConstantes.Controls.Add(Me.txtConstantekWhP, 1, 0)
        Me.tlpConstantes.Controls.Add(Me.lblPontaAux0, 0, 0)
        Me.tlpConstantes.Controls.Add(Me.txtConstanteKVArhFP, 3, 1)
        Me.tlpConstantes.Controls.Add(Me.txtConstanteKVArhP, 3, 0)
        Me.tlpConstantes.Controls.Add(Me.txtConstantekWhFP, 1, 1)
        Me.tlpConstantes.Controls.Add(Me.txtConstantekWP, 2, 0)
        Me.tlpConstantes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpConstantes.Location = New System.Drawing.Point(3, 17)
        Me.tlpConstantes.Name = "tlpConstantes"
        Me.tlpConstantes.RowCount = 3
        Me.tlpConstantes.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpConstantes.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpConstantes.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpConstantes.Size = New System.Drawing.Size(273, 58)
        Me.tlpConstantes.TabIndex = 34
        '
        'lblForaPontaAux
        '
        Me.lblForaPontaAux.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblForaPontaAux.AutoSize = True
        Me.lblForaPontaAux.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblForaPontaAux.Location = New System.Drawing.Point(3, 34)
        Me.lblForaPontaAux.Name = "lblForaPontaAux"
        Me.lblForaPontaAux.Size = New System.Drawing.Size(60, 13)
        Me.lblForaPontaAux.TabIndex = 38
        Me.lblForaPontaAux.Text = "Fora Ponta"
        '
        'txtConstantekWFP
        '
        Me.txtConstantekWFP.AcceptsReturn = True
        Me.txtConstantekWFP.BackColor = System.Drawing.SystemColors.Control
        Me.txtConstantekWFP.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtConstantekWFP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtConstantekWFP.Enabled = False
        Me.txtConstantekWFP.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtConstantekWFP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtConstantekWFP.Location = New System.Drawing.Point(138, 30)
        Me.txtConstantekWFP.MaxLength = 0
        Me.txtConstantekWFP.Name = "txtConstantekWFP"
        Me.txtConstantekWFP.ReadOnly = True
        Me.txtConstantekWFP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtConstantekWFP.Size = New System.Drawing.Size(63, 21)
        Me.txtConstantekWFP.TabIndex = 9
        Me.txtConstantekWFP.TabStop = False
        Me.txtConstantekWFP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtConstantekWhP
        '
        Me.txtConstantekWhP.AcceptsReturn = True
        Me.txtConstantekWhP.BackColor = System.Drawing.SystemColors.Control
        Me.txtConstantekWhP.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtConstantekWhP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtConstantekWhP.Enabled = False
        Me.txtConstantekWhP.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtConstantekWhP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtConstantekWhP.Location = New System.Drawing.Point(69, 3)
        Me.txtConstantekWhP.MaxLength = 0
        Me.txtConstantekWhP.Name = "txtConstantekWhP"
        Me.txtConstantekWhP.ReadOnly = True
        Me.txtConstantekWhP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtConstantekWhP.Size = New System.Drawing.Size(63, 21)
        Me.txtConstantekWhP.TabIndex = 4
        Me.txtConstantekWhP.TabStop = False
        Me.txtConstantekWhP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblPontaAux0
        '
        Me.lblPontaAux0.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblPontaAux0.AutoSize = True
        Me.lblPontaAux0.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPontaAux0.Location = New System.Drawing.Point(28, 7)
        Me.lblPontaAux0.Name = "lblPontaAux0"
        Me.lblPontaAux0.Size = New System.Drawing.Size(35, 13)
        Me.lblPontaAux0.TabIndex = 37
        Me.lblPontaAux0.Text = "Ponta"
        '
        'txtConstanteKVArhFP
        '
        Me.txtConstanteKVArhFP.AcceptsReturn = True
        Me.txtConstanteKVArhFP.BackColor = System.Drawing.SystemColors.Control
        Me.txtConstanteKVArhFP.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtConstanteKVArhFP.Enabled = False
        Me.txtConstanteKVArhFP.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtConstanteKVArhFP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtConstanteKVArhFP.Location = New System.Drawing.Point(207, 30)
        Me.txtConstanteKVArhFP.MaxLength = 0
        Me.txtConstanteKVArhFP.Name = "txtConstanteKVArhFP"
        Me.txtConstanteKVArhFP.ReadOnly = True
        Me.txtConstanteKVArhFP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtConstanteKVArhFP.Size = New System.Drawing.Size(63, 21)
        Me.txtConstanteKVArhFP.TabIndex = 10
        Me.txtConstanteKVArhFP.TabStop = False
        Me.txtConstanteKVArhFP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtConstanteKVArhP
        '
        Me.txtConstanteKVArhP.AcceptsReturn = True
        Me.txtConstanteKVArhP.BackColor = System.Drawing.SystemColors.Control
        Me.txtConstanteKVArhP.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtConstanteKVArhP.Enabled = False
        Me.txtConstanteKVArhP.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtConstanteKVArhP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtConstanteKVArhP.Location = New System.Drawing.Point(207, 3)
        Me.txtConstanteKVArhP.MaxLength = 0
        Me.txtConstanteKVArhP.Name = "txtConstanteKVArhP"
        Me.txtConstanteKVArhP.ReadOnly = True
        Me.txtConstanteKVArhP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtConstanteKVArhP.Size = New System.Drawing.Size(63, 21)
        Me.txtConstanteKVArhP.TabIndex = 6
        Me.txtConstanteKVArhP.TabStop = False
        Me.txtConstanteKVArhP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtConstantekWhFP
        '
        Me.txtConstantekWhFP.AcceptsReturn = True
        Me.txtConstantekWhFP.BackColor = System.Drawing.SystemColors.Control
        Me.txtConstantekWhFP.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtConstantekWhFP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtConstantekWhFP.Enabled = False
        Me.InitializeComponentPart2()
        Me.InitializeComponentPart3()
        Me.InitializeComponentPart4()
    End Sub

End Class
