Partial Friend Class frmCadastroConsumidor
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCadastroConsumidor))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me._lblAux_172 = New System.Windows.Forms.Label()
        Me._lblAux_171 = New System.Windows.Forms.Label()
        Me.chkEntregaU = New System.Windows.Forms.CheckBox()
        Me._lblAux_107 = New System.Windows.Forms.Label()
        Me._lblAux_111 = New System.Windows.Forms.Label()
        Me._lblAux_110 = New System.Windows.Forms.Label()
        Me._lblAux_109 = New System.Windows.Forms.Label()
        Me._lblAux_108 = New System.Windows.Forms.Label()
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.txtIdLocalVotacao = New System.Windows.Forms.TextBox()
        Me.txtDsLocalVotacao = New System.Windows.Forms.TextBox()
        Me.cmdPesquisaUnidade = New System.Windows.Forms.Button()
        Me.cmdSalvarC = New System.Windows.Forms.Button()
        Me.cmdFechar = New System.Windows.Forms.Button()
        Me.cmdPesquisaConsumidor = New System.Windows.Forms.Button()
        Me.cmdNovoC = New System.Windows.Forms.Button()
        Me.gridUnid = New AxMSFlexGridLib.AxMSFlexGrid()
        Me.txtConsRegC = New System.Windows.Forms.TextBox()
        Me.txtNomeC = New System.Windows.Forms.TextBox()
        Me.txtMatriculaC = New System.Windows.Forms.TextBox()
        Me.txtDtCadastroC = New System.Windows.Forms.TextBox()
        Me.TabConsum = New System.Windows.Forms.TabControl()
        Me._TabConsum_TabPage0 = New System.Windows.Forms.TabPage()
        Me._fmeAuxConsumidor_1 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmbf600 = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtCpfC = New System.Windows.Forms.TextBox()
        Me.cmbEstCivilC = New System.Windows.Forms.ComboBox()
        Me.txtConjuge = New System.Windows.Forms.TextBox()
        Me.txtProfissaoC = New System.Windows.Forms.TextBox()
        Me.txtRgC = New System.Windows.Forms.TextBox()
        Me.txtCtpsC = New System.Windows.Forms.TextBox()
        Me.txtDtNasctoC = New System.Windows.Forms.TextBox()
        Me.txtCgcC = New System.Windows.Forms.TextBox()
        Me.txtInscC = New System.Windows.Forms.TextBox()
        Me.txtNomeMaeC = New System.Windows.Forms.TextBox()
        Me.txtNomePaiC = New System.Windows.Forms.TextBox()
        Me.txtTituloEleitorC = New System.Windows.Forms.TextBox()
        Me.opbJuridicaC = New System.Windows.Forms.RadioButton()
        Me.opbFisicaC = New System.Windows.Forms.RadioButton()
        Me._lblAux_22 = New System.Windows.Forms.Label()
        Me._lblAux_19 = New System.Windows.Forms.Label()
        Me._lblAux_31 = New System.Windows.Forms.Label()
        Me._lblAux_29 = New System.Windows.Forms.Label()
        Me._lblAux_30 = New System.Windows.Forms.Label()
        Me._lblAux_34 = New System.Windows.Forms.Label()
        Me._lblAux_27 = New System.Windows.Forms.Label()
        Me._lblAux_35 = New System.Windows.Forms.Label()
        Me._lblAux_33 = New System.Windows.Forms.Label()
        Me._lblAux_32 = New System.Windows.Forms.Label()
        Me._lblAux_28 = New System.Windows.Forms.Label()
        Me._fmeAuxConsumidor_0 = New System.Windows.Forms.GroupBox()
        Me.txtObsCons = New System.Windows.Forms.TextBox()
        Me.txtTelefoneC = New System.Windows.Forms.TextBox()
        Me.txtDDDTelC = New System.Windows.Forms.TextBox()
        Me.txtDDDFaxC = New System.Windows.Forms.TextBox()
        Me.txtFaxC = New System.Windows.Forms.TextBox()
        Me.txtNumeroC = New System.Windows.Forms.TextBox()
        Me.cmdBuscaEndCons = New System.Windows.Forms.Button()
        Me.txtDistritoC = New System.Windows.Forms.TextBox()
        Me.txtCidadeC = New System.Windows.Forms.TextBox()
        Me.txtLoteC = New System.Windows.Forms.TextBox()
        Me.txtQuadraC = New System.Windows.Forms.TextBox()
        Me.txtEndC = New System.Windows.Forms.TextBox()
        Me.txtEmailC = New System.Windows.Forms.TextBox()
        Me.txtBairroC = New System.Windows.Forms.TextBox()
        Me.txtUfC = New System.Windows.Forms.TextBox()
        Me.txtCepC = New System.Windows.Forms.TextBox()
        Me.txtComplementC = New System.Windows.Forms.TextBox()
        Me.txtCelC = New System.Windows.Forms.TextBox()
        Me.txtDDDCelC = New System.Windows.Forms.TextBox()
        Me.txtTelContatoC = New System.Windows.Forms.TextBox()
        Me.txtDDDTelContatoC = New System.Windows.Forms.TextBox()
        Me.txtNomeContatoC = New System.Windows.Forms.TextBox()
        Me._lblAux_24 = New System.Windows.Forms.Label()
        Me._lblAux_6 = New System.Windows.Forms.Label()
        Me._lblAux_10 = New System.Windows.Forms.Label()
        Me._lblAux_7 = New System.Windows.Forms.Label()
        Me._lblAux_9 = New System.Windows.Forms.Label()
        Me._lblAux_13 = New System.Windows.Forms.Label()
        Me._lblAux_11 = New System.Windows.Forms.Label()
        Me._lblAux_12 = New System.Windows.Forms.Label()
        Me._lblAux_8 = New System.Windows.Forms.Label()
        Me._lblAux_15 = New System.Windows.Forms.Label()
        Me._lblAux_17 = New System.Windows.Forms.Label()
        Me._lblAux_14 = New System.Windows.Forms.Label()
        Me._lblAux_5 = New System.Windows.Forms.Label()
        Me._lblAux_4 = New System.Windows.Forms.Label()
        Me._lblAux_25 = New System.Windows.Forms.Label()
        Me._lblAux_21 = New System.Windows.Forms.Label()
        Me._lblAux_20 = New System.Windows.Forms.Label()
        Me._TabConsum_TabPage1 = New System.Windows.Forms.TabPage()
        Me.txtSeqU = New System.Windows.Forms.TextBox()
        Me.chkenvioemail = New System.Windows.Forms.CheckBox()
        Me.cmdMGSefaz = New System.Windows.Forms.Button()
        Me.cmdAbreCadastroUnidadeConsumidoraCeg = New System.Windows.Forms.Button()
        Me.cmdControleDatas = New System.Windows.Forms.Button()
        Me.cmdLeituras = New System.Windows.Forms.Button()
        Me.cmdParametros = New System.Windows.Forms.Button()
        Me.cmdCobrancaJudicial = New System.Windows.Forms.Button()
        Me.cmdAbreMicroGeracaoDistribuida = New System.Windows.Forms.Button()
        Me.cmdGoogleMaps = New System.Windows.Forms.Button()
        Me.cmdImpContrato = New System.Windows.Forms.Button()
        Me.txtSgd = New System.Windows.Forms.TextBox()
        Me.cmdNovoU = New System.Windows.Forms.Button()
        Me.cmdSalvarU = New System.Windows.Forms.Button()
        Me.cmdExcluirU = New System.Windows.Forms.Button()
        Me.txtZonaU = New System.Windows.Forms.TextBox()
        Me.txtLivroU = New System.Windows.Forms.TextBox()
        Me.txtContaU = New System.Windows.Forms.TextBox()
        Me.cmbSituacaoU = New System.Windows.Forms.ComboBox()
        Me.txtRotaU = New System.Windows.Forms.TextBox()
        Me.txtNomeU = New System.Windows.Forms.TextBox()
        Me.cmdAnterior = New System.Windows.Forms.Button()
        Me.cmdProximo = New System.Windows.Forms.Button()
        Me.txtUnidIDU = New System.Windows.Forms.TextBox()
        Me.FrameGrupoAB = New System.Windows.Forms.GroupBox()
        Me.opbGrupoB = New System.Windows.Forms.RadioButton()
        Me.opbGrupoA = New System.Windows.Forms.RadioButton()
        Me.TabUnidCons = New System.Windows.Forms.TabControl()
        Me._TabUnidCons_TabPage0 = New System.Windows.Forms.TabPage()
        Me._lblAux_93 = New System.Windows.Forms.Label()
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me.txtDataReligacaoU = New System.Windows.Forms.TextBox()
        Me.txtDataCorteU = New System.Windows.Forms.TextBox()
        Me.txtDataDesligamentoU = New System.Windows.Forms.TextBox()
        Me.txtDataEntradaU = New System.Windows.Forms.TextBox()
        Me.txtDataLigacaoU = New System.Windows.Forms.TextBox()
        Me._lblAux_48 = New System.Windows.Forms.Label()
        Me._lblAux_47 = New System.Windows.Forms.Label()
        Me._lblAux_46 = New System.Windows.Forms.Label()
        Me._lblAux_45 = New System.Windows.Forms.Label()
        Me._lblAux_44 = New System.Windows.Forms.Label()
        Me._fmeAuxUcOutros_0 = New System.Windows.Forms.GroupBox()
        Me.txtInscEstadU = New System.Windows.Forms.TextBox()
        Me.txtCpfU = New System.Windows.Forms.TextBox()
        Me.txtRgU = New System.Windows.Forms.TextBox()
        Me.txtCnpjU = New System.Windows.Forms.TextBox()
        Me.opbFisicaU = New System.Windows.Forms.RadioButton()
        Me.opbJuridicaU = New System.Windows.Forms.RadioButton()
        Me._lblAux_63 = New System.Windows.Forms.Label()
        Me._lblAux_89 = New System.Windows.Forms.Label()
        Me._lblAux_91 = New System.Windows.Forms.Label()
        Me._lblAux_90 = New System.Windows.Forms.Label()
        Me._fmeAuxUcDados_2 = New System.Windows.Forms.GroupBox()
        Me.chkPeriodoTeste = New System.Windows.Forms.CheckBox()
        Me.txtDtDemandaContrU = New System.Windows.Forms.TextBox()
        Me.txtDemandaContrPU = New System.Windows.Forms.TextBox()
        Me.txtDemandaContrFPU = New System.Windows.Forms.TextBox()
        Me.txtDemandaAnteriorContrFPU = New System.Windows.Forms.TextBox()
        Me.txtDemandaAnteriorContrPU = New System.Windows.Forms.TextBox()
        Me.dtpPTesteMesAnoIni = New System.Windows.Forms.DateTimePicker()
        Me.dtpPTesteMesAnoFim = New System.Windows.Forms.DateTimePicker()
        Me._lblAux_122 = New System.Windows.Forms.Label()
        Me._lblAux_118 = New System.Windows.Forms.Label()
        Me._lblAux_174 = New System.Windows.Forms.Label()
        Me._lblAux_173 = New System.Windows.Forms.Label()
        Me._lblAux_162 = New System.Windows.Forms.Label()
        Me._lblAux_121 = New System.Windows.Forms.Label()
        Me._lblAux_120 = New System.Windows.Forms.Label()
        Me._lblAux_119 = New System.Windows.Forms.Label()
        Me._fmeAuxUcDados_1 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtConst = New System.Windows.Forms.TextBox()
        Me.txtIrr_hr_fim = New System.Windows.Forms.TextBox()
        Me.txtIrr_hr_ini = New System.Windows.Forms.TextBox()
        Me.txtUniversalNum = New System.Windows.Forms.TextBox()
        Me.cbxUniversalizacao = New System.Windows.Forms.ComboBox()
        Me.txtLatitude = New System.Windows.Forms.TextBox()
        Me.txtCiceU = New System.Windows.Forms.TextBox()
        Me.txtLongitude = New System.Windows.Forms.TextBox()
        Me.cmbConjuntoU = New System.Windows.Forms.ComboBox()
        Me.txtIdCcee = New System.Windows.Forms.TextBox()
        Me.cmbTensao = New System.Windows.Forms.ComboBox()
        Me.cmbRegiao = New System.Windows.Forms.ComboBox()
        Me.cmbFaseU = New System.Windows.Forms.ComboBox()
        Me.cmdCarga = New System.Windows.Forms.Button()
        Me.txtCargaU = New System.Windows.Forms.TextBox()
        Me.txtFpFixoU = New System.Windows.Forms.TextBox()
        Me.txtTipoUcU = New System.Windows.Forms.TextBox()
        Me.cmbDiaVencU = New System.Windows.Forms.ComboBox()
        Me.txtAreaU = New System.Windows.Forms.TextBox()
        Me.txtPerdasU = New System.Windows.Forms.TextBox()
        Me._lblAux_170 = New System.Windows.Forms.Label()
        Me._lblAux_54 = New System.Windows.Forms.Label()
        Me._lblAux_56 = New System.Windows.Forms.Label()
        Me._lblAux_53 = New System.Windows.Forms.Label()
        Me._lblAux_51 = New System.Windows.Forms.Label()
        Me._lblAux_59 = New System.Windows.Forms.Label()
        Me._lblAux_52 = New System.Windows.Forms.Label()
        Me._lblAux_49 = New System.Windows.Forms.Label()
        Me._lblAux_58 = New System.Windows.Forms.Label()
        Me._lblAux_62 = New System.Windows.Forms.Label()
        Me._lblAux_57 = New System.Windows.Forms.Label()
        Me._lblAux_60 = New System.Windows.Forms.Label()
        Me._lblAux_61 = New System.Windows.Forms.Label()
        Me._lblAux_55 = New System.Windows.Forms.Label()
        Me._lblAux_50 = New System.Windows.Forms.Label()
        Me._fmeAuxUcDados_0 = New System.Windows.Forms.GroupBox()
        Me.cmbClasseU = New System.Windows.Forms.ComboBox()
        Me.cmbTarifaGrBU = New System.Windows.Forms.ComboBox()
        Me.cmbTarifaGrAU = New System.Windows.Forms.ComboBox()
        Me._lblAux_42 = New System.Windows.Forms.Label()
        Me._lblAux_43 = New System.Windows.Forms.Label()
        Me.txtIdCnae = New System.Windows.Forms.TextBox()
        Me.cmdLocCnae = New System.Windows.Forms.Button()
        Me.txtNmCnae = New System.Windows.Forms.TextBox()
        Me.txtCdCnae = New System.Windows.Forms.TextBox()
        Me._TabUnidCons_TabPage1 = New System.Windows.Forms.TabPage()
        Me._fmeAuxUcEndereco_1 = New System.Windows.Forms.GroupBox()
        Me.txtDisEntregaU = New System.Windows.Forms.TextBox()
        Me.txtLotEntregaU = New System.Windows.Forms.TextBox()
        Me.txtQuaEntregaU = New System.Windows.Forms.TextBox()
        Me.txtComplEntregaU = New System.Windows.Forms.TextBox()
        Me.cmdBuscaEndEntrega = New System.Windows.Forms.Button()
        Me.txtNumEntregaU = New System.Windows.Forms.TextBox()
        Me.txtEndEntregaU = New System.Windows.Forms.TextBox()
        Me.txtCidEntregaU = New System.Windows.Forms.TextBox()
        Me.txtBaiEntregaU = New System.Windows.Forms.TextBox()
        Me.txtCepEntregaU = New System.Windows.Forms.TextBox()
        Me.cmbUfEntregaU = New System.Windows.Forms.ComboBox()
        Me._lblAux_88 = New System.Windows.Forms.Label()
        Me._lblAux_85 = New System.Windows.Forms.Label()
        Me._lblAux_82 = New System.Windows.Forms.Label()
        Me._lblAux_81 = New System.Windows.Forms.Label()
        Me._lblAux_80 = New System.Windows.Forms.Label()
        Me._lblAux_87 = New System.Windows.Forms.Label()
        Me._lblAux_79 = New System.Windows.Forms.Label()
        Me._lblAux_84 = New System.Windows.Forms.Label()
        Me._lblAux_83 = New System.Windows.Forms.Label()
        Me._lblAux_86 = New System.Windows.Forms.Label()
        Me._fmeAuxUcEndereco_0 = New System.Windows.Forms.GroupBox()
        Me.cmbBancoU = New System.Windows.Forms.ComboBox()
        Me.txtEndU = New System.Windows.Forms.TextBox()
        Me.cmdBuscaEndUnid = New System.Windows.Forms.Button()
        Me.txtNumeroU = New System.Windows.Forms.TextBox()
        Me.txtComplementU = New System.Windows.Forms.TextBox()
        Me.txtQuadraU = New System.Windows.Forms.TextBox()
        Me.txtLoteU = New System.Windows.Forms.TextBox()
        Me.txtCidadeU = New System.Windows.Forms.TextBox()
        Me.txtDistritoU = New System.Windows.Forms.TextBox()
        Me.txtUfU = New System.Windows.Forms.TextBox()
        Me.txtCepU = New System.Windows.Forms.TextBox()
        Me.txtBairroU = New System.Windows.Forms.TextBox()
        Me.txtAgencU = New System.Windows.Forms.TextBox()
        Me.txtccU = New System.Windows.Forms.TextBox()
        Me.txtDDDFoneU = New System.Windows.Forms.TextBox()
        Me.txtFoneU = New System.Windows.Forms.TextBox()
        Me._lblAux_66 = New System.Windows.Forms.Label()
        Me._lblAux_76 = New System.Windows.Forms.Label()
        Me._lblAux_77 = New System.Windows.Forms.Label()
        Me._lblAux_78 = New System.Windows.Forms.Label()
        Me._lblAux_68 = New System.Windows.Forms.Label()
        Me._lblAux_69 = New System.Windows.Forms.Label()
        Me._lblAux_64 = New System.Windows.Forms.Label()
        Me._lblAux_70 = New System.Windows.Forms.Label()
        Me._lblAux_71 = New System.Windows.Forms.Label()
        Me._lblAux_65 = New System.Windows.Forms.Label()
        Me._lblAux_72 = New System.Windows.Forms.Label()
        Me._lblAux_67 = New System.Windows.Forms.Label()
        Me._lblAux_73 = New System.Windows.Forms.Label()
        Me._lblAux_74 = New System.Windows.Forms.Label()
        Me._fmeAuxUcOutros_1 = New System.Windows.Forms.GroupBox()
        Me.cmdLimparAgrupamento = New System.Windows.Forms.Button()
        Me.cmdLocZlcAgrupa = New System.Windows.Forms.Button()
        Me.txtAgrupaConta = New System.Windows.Forms.TextBox()
        Me.txtAgrupaLivro = New System.Windows.Forms.TextBox()
        Me.txtAgrupaZona = New System.Windows.Forms.TextBox()
        Me.txtAgrupaNome = New System.Windows.Forms.TextBox()
        Me.txtAgrupaRota = New System.Windows.Forms.TextBox()
        Me._lblAux_92 = New System.Windows.Forms.Label()
        Me._lblAux_95 = New System.Windows.Forms.Label()
        Me._lblAux_96 = New System.Windows.Forms.Label()
        Me._fmeAuxUcOutros_2 = New System.Windows.Forms.GroupBox()
        Me.cmbAgrupa = New System.Windows.Forms.ComboBox()
        Me._TabUnidCons_TabPage2 = New System.Windows.Forms.TabPage()
        Me.txtHistoricoU = New System.Windows.Forms.TextBox()
        Me.txtObservacao = New System.Windows.Forms.TextBox()
        Me._lblAux_94 = New System.Windows.Forms.Label()
        Me._TabUnidCons_TabPage3 = New System.Windows.Forms.TabPage()
        Me._fmeMedidor_1 = New System.Windows.Forms.GroupBox()
        Me.txtModelo = New System.Windows.Forms.TextBox()
        Me.txtDisjuntorU = New System.Windows.Forms.TextBox()
        Me.txtTransfU = New System.Windows.Forms.TextBox()
        Me.cmbFaseLigU = New System.Windows.Forms.ComboBox()
        Me.txtDtaFabMedidorU = New System.Windows.Forms.TextBox()
        Me.txtDtaInstMedidorU = New System.Windows.Forms.TextBox()
        Me.txtMarcaU = New System.Windows.Forms.TextBox()
        Me.txtLacreU = New System.Windows.Forms.TextBox()
        Me._lblAux_101 = New System.Windows.Forms.Label()
        Me._lblAux_106 = New System.Windows.Forms.Label()
        Me._lblAux_105 = New System.Windows.Forms.Label()
        Me._lblAux_100 = New System.Windows.Forms.Label()
        Me._lblAux_103 = New System.Windows.Forms.Label()
        Me._lblAux_102 = New System.Windows.Forms.Label()
        Me._lblAux_104 = New System.Windows.Forms.Label()
        Me._fmeMedidor_0 = New System.Windows.Forms.GroupBox()
        Me.txtMedkWU = New System.Windows.Forms.TextBox()
        Me.txtMedkVArhU = New System.Windows.Forms.TextBox()
        Me.txtNumU = New System.Windows.Forms.TextBox()
        Me.txtMedkWhU = New System.Windows.Forms.TextBox()
        Me._lblAux_97 = New System.Windows.Forms.Label()
        Me._lblAux_98 = New System.Windows.Forms.Label()
        Me._lblAux_99 = New System.Windows.Forms.Label()
        Me._fmeMedidor_3 = New System.Windows.Forms.GroupBox()
        Me.cmdLocalizarMedidor = New System.Windows.Forms.Button()
        Me.txtIdMedidor = New System.Windows.Forms.TextBox()
        Me.cmbTipoMedidor = New System.Windows.Forms.ComboBox()
        Me.cmbCorrente = New System.Windows.Forms.ComboBox()
        Me.cmbAlimentador = New System.Windows.Forms.ComboBox()
        Me.cmbTipoPadraoMedicao = New System.Windows.Forms.ComboBox()
        Me.txtComprimento = New System.Windows.Forms.TextBox()
        Me.cmbCondutor = New System.Windows.Forms.ComboBox()
        Me._fmeMedidor_2 = New System.Windows.Forms.GroupBox()
        Me.fmeTP = New System.Windows.Forms.GroupBox()
        Me.txtTPRelacaoPrimaria = New System.Windows.Forms.TextBox()
        Me.txtTPRelacaoSecundaria = New System.Windows.Forms.TextBox()
        Me._lblAux_161 = New System.Windows.Forms.Label()
        Me.fmeTC = New System.Windows.Forms.GroupBox()
        Me.txtTCRelacaoSecundaria = New System.Windows.Forms.TextBox()
        Me.txtTCRelacaoPrimaria = New System.Windows.Forms.TextBox()
        Me._lblAux_160 = New System.Windows.Forms.Label()
        Me.opbIndireta = New System.Windows.Forms.RadioButton()
        Me.opbDireta = New System.Windows.Forms.RadioButton()
        Me.cmbTipoLigacaoU = New System.Windows.Forms.ComboBox()
        Me._lblAux_115 = New System.Windows.Forms.Label()
        Me._lblAux_116 = New System.Windows.Forms.Label()
        Me._lblAux_114 = New System.Windows.Forms.Label()
        Me._lblAux_113 = New System.Windows.Forms.Label()
        Me._lblAux_112 = New System.Windows.Forms.Label()
        Me._lblAux_117 = New System.Windows.Forms.Label()
        Me.labelStatus = New System.Windows.Forms.Label()
        Me._lblAux_165 = New System.Windows.Forms.Label()
        Me._lblAux_36 = New System.Windows.Forms.Label()
        Me._lblAux_37 = New System.Windows.Forms.Label()
        Me._lblAux_38 = New System.Windows.Forms.Label()
        Me._lblAux_40 = New System.Windows.Forms.Label()
        Me._lblAux_39 = New System.Windows.Forms.Label()
        Me._lblAux_41 = New System.Windows.Forms.Label()
        Me._lblAux_163 = New System.Windows.Forms.Label()
        Me._lblAux_0 = New System.Windows.Forms.Label()
        Me._lblAux_3 = New System.Windows.Forms.Label()
        Me._lblAux_1 = New System.Windows.Forms.Label()
        Me._lblAux_2 = New System.Windows.Forms.Label()
        Me.fmeAuxConsumidor = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(Me.components)
        Me.fmeAuxUcDados = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(Me.components)
        Me.fmeAuxUcEndereco = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(Me.components)
        Me.fmeAuxUcOutros = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(Me.components)
        Me.fmeMedidor = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(Me.components)
        Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.txtUCID = New System.Windows.Forms.TextBox()
        CType(Me.gridUnid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabConsum.SuspendLayout()
        Me._TabConsum_TabPage0.SuspendLayout()
        Me._fmeAuxConsumidor_1.SuspendLayout()
        Me._fmeAuxConsumidor_0.SuspendLayout()
        Me._TabConsum_TabPage1.SuspendLayout()
        Me.FrameGrupoAB.SuspendLayout()
        Me.TabUnidCons.SuspendLayout()
        Me._TabUnidCons_TabPage0.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me._fmeAuxUcOutros_0.SuspendLayout()
        Me._fmeAuxUcDados_2.SuspendLayout()
        Me._fmeAuxUcDados_1.SuspendLayout()
        Me._fmeAuxUcDados_0.SuspendLayout()
        Me._TabUnidCons_TabPage1.SuspendLayout()
        Me._fmeAuxUcEndereco_1.SuspendLayout()
        Me._fmeAuxUcEndereco_0.SuspendLayout()
        Me._fmeAuxUcOutros_1.SuspendLayout()
        Me._fmeAuxUcOutros_2.SuspendLayout()
        Me._TabUnidCons_TabPage2.SuspendLayout()
        Me._TabUnidCons_TabPage3.SuspendLayout()
        Me._fmeMedidor_1.SuspendLayout()
        Me._fmeMedidor_0.SuspendLayout()
        Me._fmeMedidor_3.SuspendLayout()
        Me._fmeMedidor_2.SuspendLayout()
        Me.fmeTP.SuspendLayout()
        Me.fmeTC.SuspendLayout()
        CType(Me.fmeAuxConsumidor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fmeAuxUcDados, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fmeAuxUcEndereco, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fmeAuxUcOutros, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fmeMedidor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        '_lblAux_172
        '
        Me._lblAux_172.AutoSize = True
        Me._lblAux_172.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_172.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_172.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_172, CType(172, Short))
        Me._lblAux_172.Location = New System.Drawing.Point(6, 174)
        Me._lblAux_172.Name = "_lblAux_172"
        Me._lblAux_172.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_172.Size = New System.Drawing.Size(64, 17)
        Me._lblAux_172.TabIndex = 298
        Me._lblAux_172.Text = "Nº Univ.:"
        Me.ToolTip1.SetToolTip(Me._lblAux_172, "Número Universalização")
        '
        '_lblAux_171
        '
        Me._lblAux_171.AutoSize = True
        Me._lblAux_171.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_171.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_171.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_171, CType(171, Short))
        Me._lblAux_171.Location = New System.Drawing.Point(6, 151)
        Me._lblAux_171.Name = "_lblAux_171"
        Me._lblAux_171.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_171.Size = New System.Drawing.Size(74, 17)
        Me._lblAux_171.TabIndex = 297
        Me._lblAux_171.Text = "Tipo Univ.:"
        Me.ToolTip1.SetToolTip(Me._lblAux_171, "Tipo de Universalização")
        '
        'chkEntregaU
        '
        Me.chkEntregaU.BackColor = System.Drawing.SystemColors.Control
        Me.chkEntregaU.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkEntregaU.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkEntregaU.Location = New System.Drawing.Point(5, -1)
        Me.chkEntregaU.Name = "chkEntregaU"
        Me.chkEntregaU.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkEntregaU.Size = New System.Drawing.Size(135, 16)
        Me.chkEntregaU.TabIndex = 174
        Me.chkEntregaU.Text = "Endereço de Entrega"
        Me.ToolTip1.SetToolTip(Me.chkEntregaU, "Marca com endereço de entrega diferente do local da instalação ")
        Me.chkEntregaU.UseVisualStyleBackColor = False
        '
        '_lblAux_107
        '
        Me._lblAux_107.AutoSize = True
        Me._lblAux_107.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_107.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_107.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_107, CType(107, Short))
        Me._lblAux_107.Location = New System.Drawing.Point(313, 114)
        Me._lblAux_107.Name = "_lblAux_107"
        Me._lblAux_107.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_107.Size = New System.Drawing.Size(61, 17)
        Me._lblAux_107.TabIndex = 219
        Me._lblAux_107.Text = "Fase Lig:"
        Me.ToolTip1.SetToolTip(Me._lblAux_107, "Fase Ligação")
        '
        '_lblAux_111
        '
        Me._lblAux_111.AutoSize = True
        Me._lblAux_111.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_111.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_111.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_111, CType(111, Short))
        Me._lblAux_111.Location = New System.Drawing.Point(169, 65)
        Me._lblAux_111.Name = "_lblAux_111"
        Me._lblAux_111.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_111.Size = New System.Drawing.Size(26, 17)
        Me._lblAux_111.TabIndex = 233
        Me._lblAux_111.Text = "(A)"
        Me.ToolTip1.SetToolTip(Me._lblAux_111, "Tipo Ligação")
        '
        '_lblAux_110
        '
        Me._lblAux_110.AutoSize = True
        Me._lblAux_110.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_110.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_110.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_110, CType(110, Short))
        Me._lblAux_110.Location = New System.Drawing.Point(4, 65)
        Me._lblAux_110.Name = "_lblAux_110"
        Me._lblAux_110.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_110.Size = New System.Drawing.Size(67, 17)
        Me._lblAux_110.TabIndex = 231
        Me._lblAux_110.Text = "Corrente:"
        Me.ToolTip1.SetToolTip(Me._lblAux_110, "Tipo Ligação")
        '
        '_lblAux_109
        '
        Me._lblAux_109.AutoSize = True
        Me._lblAux_109.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_109.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_109.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_109, CType(109, Short))
        Me._lblAux_109.Location = New System.Drawing.Point(4, 38)
        Me._lblAux_109.Name = "_lblAux_109"
        Me._lblAux_109.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_109.Size = New System.Drawing.Size(86, 17)
        Me._lblAux_109.TabIndex = 227
        Me._lblAux_109.Text = "Tipo Padrão:"
        Me.ToolTip1.SetToolTip(Me._lblAux_109, "Tipo Ligação")
        '
        '_lblAux_108
        '
        Me._lblAux_108.AutoSize = True
        Me._lblAux_108.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_108.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_108.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_108, CType(108, Short))
        Me._lblAux_108.Location = New System.Drawing.Point(3, 15)
        Me._lblAux_108.Name = "_lblAux_108"
        Me._lblAux_108.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_108.Size = New System.Drawing.Size(72, 17)
        Me._lblAux_108.TabIndex = 222
        Me._lblAux_108.Text = "Condutor:"
        Me.ToolTip1.SetToolTip(Me._lblAux_108, "Tipo Ligação")
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 17)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Size = New System.Drawing.Size(853, 175)
        Me.ShapeContainer1.TabIndex = 84
        Me.ShapeContainer1.TabStop = False
        '
        'txtIdLocalVotacao
        '
        Me.txtIdLocalVotacao.AcceptsReturn = True
        Me.txtIdLocalVotacao.BackColor = System.Drawing.SystemColors.Window
        Me.txtIdLocalVotacao.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtIdLocalVotacao.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtIdLocalVotacao.Location = New System.Drawing.Point(354, 7)
        Me.txtIdLocalVotacao.MaxLength = 4
        Me.txtIdLocalVotacao.Name = "txtIdLocalVotacao"
        Me.txtIdLocalVotacao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtIdLocalVotacao.Size = New System.Drawing.Size(43, 24)
        Me.txtIdLocalVotacao.TabIndex = 7
        Me.txtIdLocalVotacao.TabStop = False
        Me.txtIdLocalVotacao.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDsLocalVotacao
        '
        Me.txtDsLocalVotacao.AcceptsReturn = True
        Me.txtDsLocalVotacao.BackColor = System.Drawing.SystemColors.Window
        Me.txtDsLocalVotacao.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDsLocalVotacao.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDsLocalVotacao.Location = New System.Drawing.Point(399, 7)
        Me.txtDsLocalVotacao.MaxLength = 85
        Me.txtDsLocalVotacao.Name = "txtDsLocalVotacao"
        Me.txtDsLocalVotacao.ReadOnly = True
        Me.txtDsLocalVotacao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDsLocalVotacao.Size = New System.Drawing.Size(193, 24)
        Me.txtDsLocalVotacao.TabIndex = 8
        Me.txtDsLocalVotacao.TabStop = False
        '
        'cmdPesquisaUnidade
        '
        Me.cmdPesquisaUnidade.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPesquisaUnidade.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPesquisaUnidade.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPesquisaUnidade.Location = New System.Drawing.Point(427, 591)
        Me.cmdPesquisaUnidade.Name = "cmdPesquisaUnidade"
        Me.cmdPesquisaUnidade.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPesquisaUnidade.Size = New System.Drawing.Size(73, 25)
        Me.cmdPesquisaUnidade.TabIndex = 1
        Me.cmdPesquisaUnidade.Text = "&Unidade"
        Me.cmdPesquisaUnidade.UseVisualStyleBackColor = False
        '
        'cmdSalvarC
        '
        Me.cmdSalvarC.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSalvarC.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSalvarC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSalvarC.Location = New System.Drawing.Point(81, 593)
        Me.cmdSalvarC.Name = "cmdSalvarC"
        Me.cmdSalvarC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSalvarC.Size = New System.Drawing.Size(73, 25)
        Me.cmdSalvarC.TabIndex = 85
        Me.cmdSalvarC.Text = "&Salvar"
        Me.cmdSalvarC.UseVisualStyleBackColor = False
        '
        'cmdFechar
        '
        Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFechar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFechar.Location = New System.Drawing.Point(806, 591)
        Me.cmdFechar.Name = "cmdFechar"
        Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFechar.Size = New System.Drawing.Size(73, 25)
        Me.cmdFechar.TabIndex = 255
        Me.cmdFechar.Text = "&Fechar"
        Me.cmdFechar.UseVisualStyleBackColor = False
        '
        'cmdPesquisaConsumidor
        '
        Me.cmdPesquisaConsumidor.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPesquisaConsumidor.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPesquisaConsumidor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPesquisaConsumidor.Location = New System.Drawing.Point(354, 591)
        Me.cmdPesquisaConsumidor.Name = "cmdPesquisaConsumidor"
        Me.cmdPesquisaConsumidor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPesquisaConsumidor.Size = New System.Drawing.Size(73, 25)
        Me.cmdPesquisaConsumidor.TabIndex = 0
        Me.cmdPesquisaConsumidor.Text = "&Consumidor"
        Me.cmdPesquisaConsumidor.UseVisualStyleBackColor = False
        '
        'cmdNovoC
        '
        Me.cmdNovoC.BackColor = System.Drawing.SystemColors.Control
        Me.cmdNovoC.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdNovoC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdNovoC.Location = New System.Drawing.Point(8, 593)
        Me.cmdNovoC.Name = "cmdNovoC"
        Me.cmdNovoC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdNovoC.Size = New System.Drawing.Size(73, 25)
        Me.cmdNovoC.TabIndex = 84
        Me.cmdNovoC.Text = "&Novo"
        Me.cmdNovoC.UseVisualStyleBackColor = False
        '
        'gridUnid
        '
        Me.gridUnid.Location = New System.Drawing.Point(236, 593)
        Me.gridUnid.Name = "gridUnid"
        Me.gridUnid.OcxState = CType(resources.GetObject("gridUnid.OcxState"), System.Windows.Forms.AxHost.State)
        Me.gridUnid.Size = New System.Drawing.Size(57, 47)
        Me.gridUnid.TabIndex = 265
        Me.gridUnid.Visible = False
        '
        'txtConsRegC
        '
        Me.txtConsRegC.AcceptsReturn = True
        Me.txtConsRegC.BackColor = System.Drawing.SystemColors.Control
        Me.txtConsRegC.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtConsRegC.Enabled = False
        Me.txtConsRegC.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtConsRegC.Location = New System.Drawing.Point(64, 8)
        Me.txtConsRegC.MaxLength = 11
        Me.txtConsRegC.Name = "txtConsRegC"
        Me.txtConsRegC.ReadOnly = True
        Me.txtConsRegC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtConsRegC.Size = New System.Drawing.Size(73, 24)
        Me.txtConsRegC.TabIndex = 3
        Me.txtConsRegC.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtNomeC
        '
        Me.txtNomeC.AcceptsReturn = True
        Me.txtNomeC.BackColor = System.Drawing.SystemColors.Window
        Me.txtNomeC.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNomeC.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNomeC.Location = New System.Drawing.Point(64, 32)
        Me.txtNomeC.MaxLength = 85
        Me.txtNomeC.Name = "txtNomeC"
        Me.txtNomeC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNomeC.Size = New System.Drawing.Size(736, 24)
        Me.txtNomeC.TabIndex = 12
        '
        'txtMatriculaC
        '
        Me.txtMatriculaC.AcceptsReturn = True
        Me.txtMatriculaC.BackColor = System.Drawing.SystemColors.Window
        Me.txtMatriculaC.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMatriculaC.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMatriculaC.Location = New System.Drawing.Point(232, 8)
        Me.txtMatriculaC.MaxLength = 11
        Me.txtMatriculaC.Name = "txtMatriculaC"
        Me.txtMatriculaC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMatriculaC.Size = New System.Drawing.Size(81, 24)
        Me.txtMatriculaC.TabIndex = 5
        Me.txtMatriculaC.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtDtCadastroC
        '
        Me.txtDtCadastroC.AcceptsReturn = True
        Me.txtDtCadastroC.BackColor = System.Drawing.SystemColors.Window
        Me.txtDtCadastroC.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDtCadastroC.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDtCadastroC.Location = New System.Drawing.Point(695, 8)
        Me.txtDtCadastroC.MaxLength = 10
        Me.txtDtCadastroC.Name = "txtDtCadastroC"
        Me.txtDtCadastroC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDtCadastroC.Size = New System.Drawing.Size(105, 24)
        Me.txtDtCadastroC.TabIndex = 10
        Me.txtDtCadastroC.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TabConsum
        '
        Me.TabConsum.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.TabConsum.Controls.Add(Me._TabConsum_TabPage0)
        Me.TabConsum.Controls.Add(Me._TabConsum_TabPage1)
        Me.TabConsum.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabConsum.ItemSize = New System.Drawing.Size(42, 18)
        Me.TabConsum.Location = New System.Drawing.Point(5, 62)
        Me.TabConsum.Name = "TabConsum"
        Me.TabConsum.SelectedIndex = 0
        Me.TabConsum.Size = New System.Drawing.Size(881, 526)
        Me.TabConsum.TabIndex = 13
        Me.TabConsum.TabStop = False
        '
        '_TabConsum_TabPage0
        '
        Me._TabConsum_TabPage0.Controls.Add(Me._fmeAuxConsumidor_1)
        Me._TabConsum_TabPage0.Controls.Add(Me._fmeAuxConsumidor_0)
        Me._TabConsum_TabPage0.Location = New System.Drawing.Point(4, 22)
        Me._TabConsum_TabPage0.Name = "_TabConsum_TabPage0"
        Me._TabConsum_TabPage0.Size = New System.Drawing.Size(873, 500)
        Me._TabConsum_TabPage0.TabIndex = 0
        Me._TabConsum_TabPage0.Text = "Dados Gerais"
        '
        '_fmeAuxConsumidor_1
        '
        Me._fmeAuxConsumidor_1.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAuxConsumidor_1.Controls.Add(Me.Label2)
        Me._fmeAuxConsumidor_1.Controls.Add(Me.cmbf600)
        Me._fmeAuxConsumidor_1.Controls.Add(Me.Label1)
        Me._fmeAuxConsumidor_1.Controls.Add(Me.txtCpfC)
        Me._fmeAuxConsumidor_1.Controls.Add(Me.cmbEstCivilC)
        Me._fmeAuxConsumidor_1.Controls.Add(Me.txtConjuge)
        Me._fmeAuxConsumidor_1.Controls.Add(Me.txtProfissaoC)
        Me._fmeAuxConsumidor_1.Controls.Add(Me.txtRgC)
        Me._fmeAuxConsumidor_1.Controls.Add(Me.txtCtpsC)
        Me._fmeAuxConsumidor_1.Controls.Add(Me.txtDtNasctoC)
        Me._fmeAuxConsumidor_1.Controls.Add(Me.txtCgcC)
        Me._fmeAuxConsumidor_1.Controls.Add(Me.txtInscC)
        Me._fmeAuxConsumidor_1.Controls.Add(Me.txtNomeMaeC)
        Me._fmeAuxConsumidor_1.Controls.Add(Me.txtNomePaiC)
        Me._fmeAuxConsumidor_1.Controls.Add(Me.txtTituloEleitorC)
        Me._fmeAuxConsumidor_1.Controls.Add(Me.opbJuridicaC)
        Me._fmeAuxConsumidor_1.Controls.Add(Me.opbFisicaC)
        Me._fmeAuxConsumidor_1.Controls.Add(Me._lblAux_22)
        Me._fmeAuxConsumidor_1.Controls.Add(Me._lblAux_19)
        Me._fmeAuxConsumidor_1.Controls.Add(Me._lblAux_31)
        Me._fmeAuxConsumidor_1.Controls.Add(Me._lblAux_29)
        Me._fmeAuxConsumidor_1.Controls.Add(Me._lblAux_30)
        Me._fmeAuxConsumidor_1.Controls.Add(Me._lblAux_34)
        Me._fmeAuxConsumidor_1.Controls.Add(Me._lblAux_27)
        Me._fmeAuxConsumidor_1.Controls.Add(Me._lblAux_35)
        Me._fmeAuxConsumidor_1.Controls.Add(Me._lblAux_33)
        Me._fmeAuxConsumidor_1.Controls.Add(Me._lblAux_32)
        Me._fmeAuxConsumidor_1.Controls.Add(Me._lblAux_28)
        Me._fmeAuxConsumidor_1.Controls.Add(Me.ShapeContainer1)
        Me._fmeAuxConsumidor_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAuxConsumidor.SetIndex(Me._fmeAuxConsumidor_1, CType(1, Short))
        Me._fmeAuxConsumidor_1.Location = New System.Drawing.Point(8, 295)
        Me._fmeAuxConsumidor_1.Name = "_fmeAuxConsumidor_1"
        Me._fmeAuxConsumidor_1.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAuxConsumidor_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAuxConsumidor_1.Size = New System.Drawing.Size(853, 192)
        Me._fmeAuxConsumidor_1.TabIndex = 58
        Me._fmeAuxConsumidor_1.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(579, 157)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(179, 17)
        Me.Label2.TabIndex = 88
        Me.Label2.Text = "F600 Contrib. Retido Fonte:"
        '
        'cmbf600
        '
        Me.cmbf600.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbf600.FormattingEnabled = True
        Me.cmbf600.Items.AddRange(New Object() {"SIM", "NÃO"})
        Me.cmbf600.Location = New System.Drawing.Point(727, 153)
        Me.cmbf600.Name = "cmbf600"
        Me.cmbf600.Size = New System.Drawing.Size(103, 25)
        Me.cmbf600.TabIndex = 86
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(113, 75)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(56, 19)
        Me.Label1.TabIndex = 85
        Me.Label1.Text = "Cônjuge:"
        '
        'txtCpfC
        '
        Me.txtCpfC.AcceptsReturn = True
        Me.txtCpfC.BackColor = System.Drawing.SystemColors.Window
        Me.txtCpfC.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCpfC.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCpfC.Location = New System.Drawing.Point(181, 24)
        Me.txtCpfC.MaxLength = 14
        Me.txtCpfC.Name = "txtCpfC"
        Me.txtCpfC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCpfC.Size = New System.Drawing.Size(160, 24)
        Me.txtCpfC.TabIndex = 62
        Me.txtCpfC.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cmbEstCivilC
        '
        Me.cmbEstCivilC.BackColor = System.Drawing.SystemColors.Window
        Me.cmbEstCivilC.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbEstCivilC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEstCivilC.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbEstCivilC.Items.AddRange(New Object() {"", "S - Solteiro(a)", "C - Casado(a)", "D - Divorciado(a)", "V - Viúvo(a)", "O - Comcubinado(a)"})
        Me.cmbEstCivilC.Location = New System.Drawing.Point(181, 49)
        Me.cmbEstCivilC.Name = "cmbEstCivilC"
        Me.cmbEstCivilC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbEstCivilC.Size = New System.Drawing.Size(160, 25)
        Me.cmbEstCivilC.TabIndex = 68
        '
        'txtConjuge
        '
        Me.txtConjuge.AcceptsReturn = True
        Me.txtConjuge.BackColor = System.Drawing.SystemColors.Window
        Me.txtConjuge.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtConjuge.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtConjuge.Location = New System.Drawing.Point(181, 73)
        Me.txtConjuge.MaxLength = 85
        Me.txtConjuge.Name = "txtConjuge"
        Me.txtConjuge.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtConjuge.Size = New System.Drawing.Size(320, 24)
        Me.txtConjuge.TabIndex = 73
        '
        'txtProfissaoC
        '
        Me.txtProfissaoC.AcceptsReturn = True
        Me.txtProfissaoC.BackColor = System.Drawing.SystemColors.Window
        Me.txtProfissaoC.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtProfissaoC.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtProfissaoC.Location = New System.Drawing.Point(567, 73)
        Me.txtProfissaoC.MaxLength = 40
        Me.txtProfissaoC.Name = "txtProfissaoC"
        Me.txtProfissaoC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtProfissaoC.Size = New System.Drawing.Size(263, 24)
        Me.txtProfissaoC.TabIndex = 75
        '
        'txtRgC
        '
        Me.txtRgC.AcceptsReturn = True
        Me.txtRgC.BackColor = System.Drawing.SystemColors.Window
        Me.txtRgC.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRgC.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRgC.Location = New System.Drawing.Point(402, 24)
        Me.txtRgC.MaxLength = 25
        Me.txtRgC.Name = "txtRgC"
        Me.txtRgC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRgC.Size = New System.Drawing.Size(191, 24)
        Me.txtRgC.TabIndex = 64
        Me.txtRgC.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtCtpsC
        '
        Me.txtCtpsC.AcceptsReturn = True
        Me.txtCtpsC.BackColor = System.Drawing.SystemColors.Window
        Me.txtCtpsC.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCtpsC.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCtpsC.Location = New System.Drawing.Point(663, 24)
        Me.txtCtpsC.MaxLength = 11
        Me.txtCtpsC.Name = "txtCtpsC"
        Me.txtCtpsC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCtpsC.Size = New System.Drawing.Size(167, 24)
        Me.txtCtpsC.TabIndex = 66
        Me.txtCtpsC.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtDtNasctoC
        '
        Me.txtDtNasctoC.AcceptsReturn = True
        Me.txtDtNasctoC.BackColor = System.Drawing.SystemColors.Window
        Me.txtDtNasctoC.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDtNasctoC.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDtNasctoC.Location = New System.Drawing.Point(402, 49)
        Me.txtDtNasctoC.MaxLength = 10
        Me.txtDtNasctoC.Name = "txtDtNasctoC"
        Me.txtDtNasctoC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDtNasctoC.Size = New System.Drawing.Size(104, 24)
        Me.txtDtNasctoC.TabIndex = 70
        Me.txtDtNasctoC.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtCgcC
        '
        Me.txtCgcC.AcceptsReturn = True
        Me.txtCgcC.BackColor = System.Drawing.SystemColors.Window
        Me.txtCgcC.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCgcC.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCgcC.Location = New System.Drawing.Point(181, 153)
        Me.txtCgcC.MaxLength = 18
        Me.txtCgcC.Name = "txtCgcC"
        Me.txtCgcC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCgcC.Size = New System.Drawing.Size(160, 24)
        Me.txtCgcC.TabIndex = 81
        Me.txtCgcC.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtInscC
        '
        Me.txtInscC.AcceptsReturn = True
        Me.txtInscC.BackColor = System.Drawing.SystemColors.Window
        Me.txtInscC.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtInscC.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtInscC.Location = New System.Drawing.Point(400, 153)
        Me.txtInscC.MaxLength = 20
        Me.txtInscC.Name = "txtInscC"
        Me.txtInscC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtInscC.Size = New System.Drawing.Size(156, 24)
        Me.txtInscC.TabIndex = 83
        Me.txtInscC.Text = " "
        Me.txtInscC.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtNomeMaeC
        '
        Me.txtNomeMaeC.AcceptsReturn = True
        Me.txtNomeMaeC.BackColor = System.Drawing.SystemColors.Window
        Me.txtNomeMaeC.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNomeMaeC.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNomeMaeC.Location = New System.Drawing.Point(181, 123)
        Me.txtNomeMaeC.MaxLength = 60
        Me.txtNomeMaeC.Name = "txtNomeMaeC"
        Me.txtNomeMaeC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNomeMaeC.Size = New System.Drawing.Size(649, 24)
        Me.txtNomeMaeC.TabIndex = 79
        '
        'txtNomePaiC
        '
        Me.txtNomePaiC.AcceptsReturn = True
        Me.txtNomePaiC.BackColor = System.Drawing.SystemColors.Window
        Me.txtNomePaiC.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNomePaiC.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNomePaiC.Location = New System.Drawing.Point(181, 98)
        Me.txtNomePaiC.MaxLength = 60
        Me.txtNomePaiC.Name = "txtNomePaiC"
        Me.txtNomePaiC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNomePaiC.Size = New System.Drawing.Size(649, 24)
        Me.txtNomePaiC.TabIndex = 77
        '
        'txtTituloEleitorC
        '
        Me.txtTituloEleitorC.AcceptsReturn = True
        Me.txtTituloEleitorC.BackColor = System.Drawing.SystemColors.Window
        Me.txtTituloEleitorC.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTituloEleitorC.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTituloEleitorC.Location = New System.Drawing.Point(663, 49)
        Me.txtTituloEleitorC.MaxLength = 11
        Me.txtTituloEleitorC.Name = "txtTituloEleitorC"
        Me.txtTituloEleitorC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTituloEleitorC.Size = New System.Drawing.Size(167, 24)
        Me.txtTituloEleitorC.TabIndex = 72
        Me.txtTituloEleitorC.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'opbJuridicaC
        '
        Me.opbJuridicaC.BackColor = System.Drawing.SystemColors.Control
        Me.opbJuridicaC.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbJuridicaC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbJuridicaC.Location = New System.Drawing.Point(7, 145)
        Me.opbJuridicaC.Name = "opbJuridicaC"
        Me.opbJuridicaC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbJuridicaC.Size = New System.Drawing.Size(66, 25)
        Me.opbJuridicaC.TabIndex = 60
        Me.opbJuridicaC.Text = "Jurídica"
        Me.opbJuridicaC.UseVisualStyleBackColor = False
        '
        'opbFisicaC
        '
        Me.opbFisicaC.BackColor = System.Drawing.SystemColors.Control
        Me.opbFisicaC.Checked = True
        Me.opbFisicaC.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbFisicaC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbFisicaC.Location = New System.Drawing.Point(7, 66)
        Me.opbFisicaC.Name = "opbFisicaC"
        Me.opbFisicaC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbFisicaC.Size = New System.Drawing.Size(66, 24)
        Me.opbFisicaC.TabIndex = 59
        Me.opbFisicaC.TabStop = True
        Me.opbFisicaC.Text = "Física"
        Me.opbFisicaC.UseVisualStyleBackColor = False
        '
        '_lblAux_22
        '
        Me._lblAux_22.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_22.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_22, CType(22, Short))
        Me._lblAux_22.Location = New System.Drawing.Point(113, 52)
        Me._lblAux_22.Name = "_lblAux_22"
        Me._lblAux_22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_22.Size = New System.Drawing.Size(68, 18)
        Me._lblAux_22.TabIndex = 67
        Me._lblAux_22.Text = "Estado Civíl:"
        '
        '_lblAux_19
        '
        Me._lblAux_19.AutoSize = True
        Me._lblAux_19.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_19.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_19, CType(19, Short))
        Me._lblAux_19.Location = New System.Drawing.Point(506, 77)
        Me._lblAux_19.Name = "_lblAux_19"
        Me._lblAux_19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_19.Size = New System.Drawing.Size(67, 17)
        Me._lblAux_19.TabIndex = 74
        Me._lblAux_19.Text = "Profissão:"
        '
        '_lblAux_31
        '
        Me._lblAux_31.AutoSize = True
        Me._lblAux_31.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_31.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_31.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_31, CType(31, Short))
        Me._lblAux_31.Location = New System.Drawing.Point(605, 28)
        Me._lblAux_31.Name = "_lblAux_31"
        Me._lblAux_31.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_31.Size = New System.Drawing.Size(62, 17)
        Me._lblAux_31.TabIndex = 65
        Me._lblAux_31.Text = "C.T.P.S.:"
        '
        '_lblAux_29
        '
        Me._lblAux_29.AutoSize = True
        Me._lblAux_29.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_29.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_29.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_29, CType(29, Short))
        Me._lblAux_29.Location = New System.Drawing.Point(122, 28)
        Me._lblAux_29.Name = "_lblAux_29"
        Me._lblAux_29.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_29.Size = New System.Drawing.Size(49, 17)
        Me._lblAux_29.TabIndex = 61
        Me._lblAux_29.Text = "C.P.F.:"
        '
        '_lblAux_30
        '
        Me._lblAux_30.AutoSize = True
        Me._lblAux_30.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_30.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_30.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_30, CType(30, Short))
        Me._lblAux_30.Location = New System.Drawing.Point(369, 28)
        Me._lblAux_30.Name = "_lblAux_30"
        Me._lblAux_30.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_30.Size = New System.Drawing.Size(39, 17)
        Me._lblAux_30.TabIndex = 63
        Me._lblAux_30.Text = "R.G.:"
        '
        '_lblAux_34
        '
        Me._lblAux_34.AutoSize = True
        Me._lblAux_34.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_34.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_34.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_34, CType(34, Short))
        Me._lblAux_34.Location = New System.Drawing.Point(122, 157)
        Me._lblAux_34.Name = "_lblAux_34"
        Me._lblAux_34.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_34.Size = New System.Drawing.Size(61, 17)
        Me._lblAux_34.TabIndex = 80
        Me._lblAux_34.Text = "C.N.P.J.:"
        '
        '_lblAux_27
        '
        Me._lblAux_27.AutoSize = True
        Me._lblAux_27.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_27.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_27.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_27, CType(27, Short))
        Me._lblAux_27.Location = New System.Drawing.Point(354, 53)
        Me._lblAux_27.Name = "_lblAux_27"
        Me._lblAux_27.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_27.Size = New System.Drawing.Size(59, 17)
        Me._lblAux_27.TabIndex = 69
        Me._lblAux_27.Text = "Nascto.:"
        '
        '_lblAux_35
        '
        Me._lblAux_35.AutoSize = True
        Me._lblAux_35.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_35.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_35.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_35, CType(35, Short))
        Me._lblAux_35.Location = New System.Drawing.Point(355, 157)
        Me._lblAux_35.Name = "_lblAux_35"
        Me._lblAux_35.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_35.Size = New System.Drawing.Size(33, 17)
        Me._lblAux_35.TabIndex = 82
        Me._lblAux_35.Text = "I.E.:"
        '
        '_lblAux_33
        '
        Me._lblAux_33.AutoSize = True
        Me._lblAux_33.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_33.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_33.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_33, CType(33, Short))
        Me._lblAux_33.Location = New System.Drawing.Point(122, 127)
        Me._lblAux_33.Name = "_lblAux_33"
        Me._lblAux_33.RightToLeft = System.Windows.Forms.RightToLeft.No
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
    End Sub
#End Region
End Class
