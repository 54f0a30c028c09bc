Partial Class frmArrec
#Region "Código gerado pelo Windows Form Designer"
    Inherits System.Windows.Forms.Form

    'OBSERVAÇÃO: O procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmArrec))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtTarifa = New System.Windows.Forms.TextBox()
        Me.txtIdent = New System.Windows.Forms.TextBox()
        Me.txtClasse = New System.Windows.Forms.TextBox()
        Me.cmdBuscaEndUc = New System.Windows.Forms.Button()
        Me.cmdBuscaEndC = New System.Windows.Forms.Button()
        Me.cmdLimparAgrupamento = New System.Windows.Forms.Button()
        Me.cmdLocZlcAgrupa = New System.Windows.Forms.Button()
        Me.cmdCarga = New System.Windows.Forms.Button()
        Me.fmeAguarde = New System.Windows.Forms.Panel()
        Me._fmeAux_17 = New System.Windows.Forms.GroupBox()
        Me._lblAux_1 = New System.Windows.Forms.Label()
        Me._lblAux_0 = New System.Windows.Forms.Label()
        Me.fmeMotivo = New System.Windows.Forms.Panel()
        Me._fmeAux_2 = New System.Windows.Forms.GroupBox()
        Me._fmeAux_3 = New System.Windows.Forms.GroupBox()
        Me.cmdCancelaMotivo = New System.Windows.Forms.Button()
        Me.cmdGravaMotivo = New System.Windows.Forms.Button()
        Me.txtMotivo = New System.Windows.Forms.TextBox()
        Me.lblMotNumNf = New System.Windows.Forms.Label()
        Me.lblMotMesAno = New System.Windows.Forms.Label()
        Me._lblAuxi_99 = New System.Windows.Forms.Label()
        Me.fmePedidoDePrazo = New System.Windows.Forms.Panel()
        Me._fmeAux_11 = New System.Windows.Forms.GroupBox()
        Me._fmeAux_4 = New System.Windows.Forms.GroupBox()
        Me.cmdGravaPrazo = New System.Windows.Forms.Button()
        Me.cmdFecharPedidoPrazo = New System.Windows.Forms.Button()
        Me._fmeAux_6 = New System.Windows.Forms.GroupBox()
        Me.txtSolicitantePrazo = New System.Windows.Forms.TextBox()
        Me.dtpPrazo = New System.Windows.Forms.DateTimePicker()
        Me._lblAuxi_100 = New System.Windows.Forms.Label()
        Me._lblAuxi_101 = New System.Windows.Forms.Label()
        Me._fmeAux_5 = New System.Windows.Forms.GroupBox()
        Me.labelMesAno = New System.Windows.Forms.Label()
        Me._lblAuxi_96 = New System.Windows.Forms.Label()
        Me.labelNumNf = New System.Windows.Forms.Label()
        Me._lblAuxi_97 = New System.Windows.Forms.Label()
        Me.labelVencimento = New System.Windows.Forms.Label()
        Me._lblAuxi_98 = New System.Windows.Forms.Label()
        Me.labelValor = New System.Windows.Forms.Label()
        Me.labelStatusPrazo = New System.Windows.Forms.Label()
        Me._lblAuxi_95 = New System.Windows.Forms.Label()
        Me.fmeFaturas = New System.Windows.Forms.GroupBox()
        Me._fmeAux_7 = New System.Windows.Forms.GroupBox()
        Me.optEstornar = New System.Windows.Forms.RadioButton()
        Me.cmdFecharImp = New System.Windows.Forms.Button()
        Me.optDemon = New System.Windows.Forms.RadioButton()
        Me.optVia2 = New System.Windows.Forms.RadioButton()
        Me.optpPrz = New System.Windows.Forms.RadioButton()
        Me.cmdExecutar = New System.Windows.Forms.Button()
        Me.mfgFaturas = New AxMSFlexGridLib.AxMSFlexGrid()
        Me.txtRegistros = New System.Windows.Forms.TextBox()
        Me.fmeBotoes = New System.Windows.Forms.GroupBox()
        Me.cmdFechar = New System.Windows.Forms.Button()
        Me.cmdConvenios = New System.Windows.Forms.Button()
        Me.cmdNis = New System.Windows.Forms.Button()
        Me.cmdExtrato = New System.Windows.Forms.Button()
        Me.cmdProximo = New System.Windows.Forms.Button()
        Me.cmdHistorico = New System.Windows.Forms.Button()
        Me.cmdReclamacao = New System.Windows.Forms.Button()
        Me.cmdServicos = New System.Windows.Forms.Button()
        Me.cmdAnterior = New System.Windows.Forms.Button()
        Me.cmdSalvar = New System.Windows.Forms.Button()
        Me.cmdLocalizar = New System.Windows.Forms.Button()
        Me.SSTab1 = New System.Windows.Forms.TabControl()
        Me._SSTab1_TabPage0 = New System.Windows.Forms.TabPage()
        Me.txtAviso = New System.Windows.Forms.TextBox()
        Me._fmeAux_18 = New System.Windows.Forms.GroupBox()
        Me.txtCdCane = New System.Windows.Forms.TextBox()
        Me.txtRegiao = New System.Windows.Forms.TextBox()
        Me.txtFaseUc = New System.Windows.Forms.TextBox()
        Me.txtSituacao = New System.Windows.Forms.TextBox()
        Me.txtAg = New System.Windows.Forms.TextBox()
        Me.txtCC = New System.Windows.Forms.TextBox()
        Me.txtIdCnae = New System.Windows.Forms.TextBox()
        Me.txtDescrCnae = New System.Windows.Forms.TextBox()
        Me.txtBanco = New System.Windows.Forms.TextBox()
        Me._lblAuxi_19 = New System.Windows.Forms.Label()
        Me._lblAuxi_21 = New System.Windows.Forms.Label()
        Me._lblAuxi_102 = New System.Windows.Forms.Label()
        Me._lblAuxi_18 = New System.Windows.Forms.Label()
        Me._lblAuxi_23 = New System.Windows.Forms.Label()
        Me._lblAuxi_25 = New System.Windows.Forms.Label()
        Me._lblAuxi_24 = New System.Windows.Forms.Label()
        Me._lblAuxi_22 = New System.Windows.Forms.Label()
        Me._fmeAux_13 = New System.Windows.Forms.GroupBox()
        Me.txtDistritoU = New System.Windows.Forms.TextBox()
        Me.txtNumeroU = New System.Windows.Forms.TextBox()
        Me.txtCidadeU = New System.Windows.Forms.TextBox()
        Me.txtEndU = New System.Windows.Forms.TextBox()
        Me.txtQuadraU = New System.Windows.Forms.TextBox()
        Me.txtLoteU = New System.Windows.Forms.TextBox()
        Me.txtUfU = New System.Windows.Forms.TextBox()
        Me.txtCepU = New System.Windows.Forms.TextBox()
        Me.txtComplementoU = New System.Windows.Forms.TextBox()
        Me.txtBairroU = New System.Windows.Forms.TextBox()
        Me._lblAuxi_10 = New System.Windows.Forms.Label()
        Me._lblAuxi_12 = New System.Windows.Forms.Label()
        Me._lblAuxi_11 = New System.Windows.Forms.Label()
        Me._lblAuxi_8 = New System.Windows.Forms.Label()
        Me._lblAuxi_13 = New System.Windows.Forms.Label()
        Me._lblAuxi_14 = New System.Windows.Forms.Label()
        Me._lblAuxi_16 = New System.Windows.Forms.Label()
        Me._lblAuxi_17 = New System.Windows.Forms.Label()
        Me._lblAuxi_15 = New System.Windows.Forms.Label()
        Me._lblAuxi_9 = New System.Windows.Forms.Label()
        Me._fmeAux_12 = New System.Windows.Forms.GroupBox()
        Me.cmbDiaVenc = New System.Windows.Forms.ComboBox()
        Me.chkApSaude = New System.Windows.Forms.CheckBox()
        Me.txtNomeU = New System.Windows.Forms.TextBox()
        Me.txtRota = New System.Windows.Forms.TextBox()
        Me.txtRgU = New System.Windows.Forms.TextBox()
        Me.txtInscU = New System.Windows.Forms.TextBox()
        Me.txtNis = New System.Windows.Forms.TextBox()
        Me.txtCpfCnpjU = New System.Windows.Forms.TextBox()
        Me.txtDescrClasse = New System.Windows.Forms.TextBox()
        Me._lblAuxi_20 = New System.Windows.Forms.Label()
        Me._lblAuxi_2 = New System.Windows.Forms.Label()
        Me._lblAuxi_1 = New System.Windows.Forms.Label()
        Me._lblAuxi_0 = New System.Windows.Forms.Label()
        Me._lblAuxi_7 = New System.Windows.Forms.Label()
        Me._lblAuxi_4 = New System.Windows.Forms.Label()
        Me._lblAuxi_5 = New System.Windows.Forms.Label()
        Me._lblAuxi_6 = New System.Windows.Forms.Label()
        Me._lblAuxi_3 = New System.Windows.Forms.Label()
        Me._SSTab1_TabPage1 = New System.Windows.Forms.TabPage()
        Me._fmeAux_19 = New System.Windows.Forms.GroupBox()
        Me.txtObsCons = New System.Windows.Forms.TextBox()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.txtDddTel = New System.Windows.Forms.TextBox()
        Me.txtDddCel = New System.Windows.Forms.TextBox()
        Me.txtNomePai = New System.Windows.Forms.TextBox()
        Me.txtNomeMae = New System.Windows.Forms.TextBox()
        Me.txtDddFax = New System.Windows.Forms.TextBox()
        Me.txtTel = New System.Windows.Forms.TextBox()
        Me.txtCel = New System.Windows.Forms.TextBox()
        Me.txtFax = New System.Windows.Forms.TextBox()
        Me._lblAuxi_112 = New System.Windows.Forms.Label()
        Me._lblAuxi_49 = New System.Windows.Forms.Label()
        Me._lblAuxi_51 = New System.Windows.Forms.Label()
        Me._lblAuxi_54 = New System.Windows.Forms.Label()
        Me._lblAuxi_57 = New System.Windows.Forms.Label()
        Me._lblAuxi_50 = New System.Windows.Forms.Label()
        Me._lblAuxi_52 = New System.Windows.Forms.Label()
        Me._lblAuxi_53 = New System.Windows.Forms.Label()
        Me._lblAuxi_55 = New System.Windows.Forms.Label()
        Me._lblAuxi_56 = New System.Windows.Forms.Label()
        Me._fmeAux_15 = New System.Windows.Forms.GroupBox()
        Me.txtCepC = New System.Windows.Forms.TextBox()
        Me.txtUfC = New System.Windows.Forms.TextBox()
        Me.txtLoteC = New System.Windows.Forms.TextBox()
        Me.txtQuadraC = New System.Windows.Forms.TextBox()
        Me.txtEndC = New System.Windows.Forms.TextBox()
        Me.txtCidadeC = New System.Windows.Forms.TextBox()
        Me.txtBairroC = New System.Windows.Forms.TextBox()
        Me.txtNumeroC = New System.Windows.Forms.TextBox()
        Me.txtDistritoC = New System.Windows.Forms.TextBox()
        Me.txtComplementoC = New System.Windows.Forms.TextBox()
        Me._lblAuxi_48 = New System.Windows.Forms.Label()
        Me._lblAuxi_47 = New System.Windows.Forms.Label()
        Me._lblAuxi_45 = New System.Windows.Forms.Label()
        Me._lblAuxi_44 = New System.Windows.Forms.Label()
        Me._lblAuxi_39 = New System.Windows.Forms.Label()
        Me._lblAuxi_42 = New System.Windows.Forms.Label()
        Me._lblAuxi_40 = New System.Windows.Forms.Label()
        Me._lblAuxi_43 = New System.Windows.Forms.Label()
        Me._lblAuxi_41 = New System.Windows.Forms.Label()
        Me._lblAuxi_46 = New System.Windows.Forms.Label()
        Me._fmeAux_14 = New System.Windows.Forms.GroupBox()
        Me.txtNomeC = New System.Windows.Forms.TextBox()
        Me.txtConsId = New System.Windows.Forms.TextBox()
        Me.txtCpfCnpjC = New System.Windows.Forms.TextBox()
        Me.txtRgC = New System.Windows.Forms.TextBox()
        Me.txtInscC = New System.Windows.Forms.TextBox()
        Me._lblAuxi_34 = New System.Windows.Forms.Label()
        Me._lblAuxi_35 = New System.Windows.Forms.Label()
        Me._lblAuxi_38 = New System.Windows.Forms.Label()
        Me._lblAuxi_36 = New System.Windows.Forms.Label()
        Me._lblAuxi_37 = New System.Windows.Forms.Label()
        Me._SSTab1_TabPage2 = New System.Windows.Forms.TabPage()
        Me._fmeAux_20 = New System.Windows.Forms.GroupBox()
        Me.txtTotalPagas = New System.Windows.Forms.TextBox()
        Me.txtPagasVecto = New System.Windows.Forms.TextBox()
        Me.txtTotalPedPrazos = New System.Windows.Forms.TextBox()
        Me.txtPagasAtrazo = New System.Windows.Forms.TextBox()
        Me.txtPrazoAbertas = New System.Windows.Forms.TextBox()
        Me.txtPrazoPagas = New System.Windows.Forms.TextBox()
        Me._lblAuxi_115 = New System.Windows.Forms.Label()
        Me._lblAuxi_114 = New System.Windows.Forms.Label()
        Me._lblAuxi_113 = New System.Windows.Forms.Label()
        Me._lblAuxi_111 = New System.Windows.Forms.Label()
        Me._lblAuxi_104 = New System.Windows.Forms.Label()
        Me._lblAuxi_103 = New System.Windows.Forms.Label()
        Me._lblAuxi_106 = New System.Windows.Forms.Label()
        Me._lblAuxi_105 = New System.Windows.Forms.Label()
        Me._fmeAux_21 = New System.Windows.Forms.GroupBox()
        Me.txtObsUc = New System.Windows.Forms.TextBox()
        Me._fmeAux_22 = New System.Windows.Forms.GroupBox()
        Me.cmbAgrupa = New System.Windows.Forms.ComboBox()
        Me.txtAgrupaRota = New System.Windows.Forms.TextBox()
        Me.txtAgrupaNome = New System.Windows.Forms.TextBox()
        Me.txtAgrupaZona = New System.Windows.Forms.TextBox()
        Me.txtAgrupaLivro = New System.Windows.Forms.TextBox()
        Me.txtAgrupaConta = New System.Windows.Forms.TextBox()
        Me._lblAuxi_107 = New System.Windows.Forms.Label()
        Me._lblAuxi_109 = New System.Windows.Forms.Label()
        Me._lblAuxi_108 = New System.Windows.Forms.Label()
        Me._lblAuxi_110 = New System.Windows.Forms.Label()
        Me._fmeAux_16 = New System.Windows.Forms.GroupBox()
        Me.txtUfE = New System.Windows.Forms.TextBox()
        Me.txtEndE = New System.Windows.Forms.TextBox()
        Me.txtCidadeE = New System.Windows.Forms.TextBox()
        Me.txtBairroE = New System.Windows.Forms.TextBox()
        Me.txtCepE = New System.Windows.Forms.TextBox()
        Me.txtDistritoE = New System.Windows.Forms.TextBox()
        Me.txtNumeroE = New System.Windows.Forms.TextBox()
        Me.cmdBuscaEndCor = New System.Windows.Forms.Button()
        Me.txtComplementE = New System.Windows.Forms.TextBox()
        Me.txtLoteE = New System.Windows.Forms.TextBox()
        Me.txtQuadraE = New System.Windows.Forms.TextBox()
        Me._lblAuxi_62 = New System.Windows.Forms.Label()
        Me._lblAuxi_66 = New System.Windows.Forms.Label()
        Me._lblAuxi_58 = New System.Windows.Forms.Label()
        Me._lblAuxi_61 = New System.Windows.Forms.Label()
        Me._lblAuxi_59 = New System.Windows.Forms.Label()
        Me._lblAuxi_67 = New System.Windows.Forms.Label()
        Me._lblAuxi_60 = New System.Windows.Forms.Label()
        Me._lblAuxi_65 = New System.Windows.Forms.Label()
        Me._lblAuxi_64 = New System.Windows.Forms.Label()
        Me._lblAuxi_63 = New System.Windows.Forms.Label()
        Me._SSTab1_TabPage3 = New System.Windows.Forms.TabPage()
        Me.fmeAuxAH = New System.Windows.Forms.GroupBox()
        Me.txtGAHConstkWP = New System.Windows.Forms.TextBox()
        Me.txtGAHConstkWhP = New System.Windows.Forms.TextBox()
        Me.txtGAHConstkWhFP = New System.Windows.Forms.TextBox()
        Me.txtGAHConstkWFP = New System.Windows.Forms.TextBox()
        Me.txtGAHConstkVArhFP = New System.Windows.Forms.TextBox()
        Me.txtGAHConstkVArhP = New System.Windows.Forms.TextBox()
        Me._lblAuxi_88 = New System.Windows.Forms.Label()
        Me._lblAuxi_86 = New System.Windows.Forms.Label()
        Me._lblAuxi_87 = New System.Windows.Forms.Label()
        Me._lblAuxi_89 = New System.Windows.Forms.Label()
        Me._lblAuxi_91 = New System.Windows.Forms.Label()
        Me._lblAuxi_90 = New System.Windows.Forms.Label()
        Me.fmeAuxAC = New System.Windows.Forms.GroupBox()
        Me.txtGACConstkWh = New System.Windows.Forms.TextBox()
        Me.txtGACConstkW = New System.Windows.Forms.TextBox()
        Me.txtGACConstkVArh = New System.Windows.Forms.TextBox()
        Me._lblAuxi_93 = New System.Windows.Forms.Label()
        Me._lblAuxi_92 = New System.Windows.Forms.Label()
        Me._lblAuxi_94 = New System.Windows.Forms.Label()
        Me.fmeAuxB = New System.Windows.Forms.GroupBox()
        Me.txtGBConstKvarh = New System.Windows.Forms.TextBox()
        Me.txtGBConstante = New System.Windows.Forms.TextBox()
        Me._lblAuxi_84 = New System.Windows.Forms.Label()
        Me._lblAuxi_85 = New System.Windows.Forms.Label()
        Me._fmeAux_0 = New System.Windows.Forms.GroupBox()
        Me.txtPerdas = New System.Windows.Forms.TextBox()
        Me.txtLacre = New System.Windows.Forms.TextBox()
        Me.txtMarca = New System.Windows.Forms.TextBox()
        Me.txtDteFab = New System.Windows.Forms.TextBox()
        Me.txtDteInst = New System.Windows.Forms.TextBox()
        Me.txtMedkVArh = New System.Windows.Forms.TextBox()
        Me.txtMedkW = New System.Windows.Forms.TextBox()
        Me.txtMedkWh = New System.Windows.Forms.TextBox()
        Me._lblAuxi_81 = New System.Windows.Forms.Label()
        Me._lblAuxi_83 = New System.Windows.Forms.Label()
        Me._lblAuxi_82 = New System.Windows.Forms.Label()
        Me._lblAuxi_80 = New System.Windows.Forms.Label()
        Me._lblAuxi_79 = New System.Windows.Forms.Label()
        Me._lblAuxi_78 = New System.Windows.Forms.Label()
        Me._lblAuxi_77 = New System.Windows.Forms.Label()
        Me._lblAuxi_76 = New System.Windows.Forms.Label()
        Me._fmeAux_1 = New System.Windows.Forms.GroupBox()
        Me.txtCargaU = New System.Windows.Forms.TextBox()
        Me.txtFase = New System.Windows.Forms.TextBox()
        Me.txtTensao = New System.Windows.Forms.TextBox()
        Me.txtTrafo = New System.Windows.Forms.TextBox()
        Me.txtDisjuntor = New System.Windows.Forms.TextBox()
        Me.txtFaseLig = New System.Windows.Forms.TextBox()
        Me.txtTipoLig = New System.Windows.Forms.TextBox()
        Me.txtArea = New System.Windows.Forms.TextBox()
        Me._lblAuxi_75 = New System.Windows.Forms.Label()
        Me._lblAuxi_68 = New System.Windows.Forms.Label()
        Me._lblAuxi_69 = New System.Windows.Forms.Label()
        Me._lblAuxi_70 = New System.Windows.Forms.Label()
        Me._lblAuxi_71 = New System.Windows.Forms.Label()
        Me._lblAuxi_72 = New System.Windows.Forms.Label()
        Me._lblAuxi_73 = New System.Windows.Forms.Label()
        Me._lblAuxi_74 = New System.Windows.Forms.Label()
        Me.SSTab2 = New System.Windows.Forms.TabControl()
        Me._SSTab2_TabPage0 = New System.Windows.Forms.TabPage()
        Me.mfgAbertas = New AxMSFlexGridLib.AxMSFlexGrid()
        Me._fmeAux_8 = New System.Windows.Forms.GroupBox()
        Me.txtQtdeAberto = New System.Windows.Forms.TextBox()
        Me.txtValorAberto = New System.Windows.Forms.TextBox()
        Me._lblAuxi_26 = New System.Windows.Forms.Label()
        Me._lblAuxi_27 = New System.Windows.Forms.Label()
        Me._fmeAux_9 = New System.Windows.Forms.GroupBox()
        Me.txtValorReserva = New System.Windows.Forms.TextBox()
        Me.txtQtdeReserva = New System.Windows.Forms.TextBox()
        Me._lblAuxi_29 = New System.Windows.Forms.Label()
        Me._lblAuxi_28 = New System.Windows.Forms.Label()
        Me._SSTab2_TabPage1 = New System.Windows.Forms.TabPage()
        Me.mfgPagas = New AxMSFlexGridLib.AxMSFlexGrid()
        Me._SSTab2_TabPage2 = New System.Windows.Forms.TabPage()
        Me.mfgReserva = New AxMSFlexGridLib.AxMSFlexGrid()
        Me._SSTab2_TabPage3 = New System.Windows.Forms.TabPage()
        Me.lblOcorrencia = New System.Windows.Forms.Label()
        Me._fmeAux_10 = New System.Windows.Forms.GroupBox()
        Me.cmdExpRet = New System.Windows.Forms.Button()
        Me.txtMenor = New System.Windows.Forms.TextBox()
        Me.txtMaior = New System.Windows.Forms.TextBox()
        Me.cmbMeses = New System.Windows.Forms.ComboBox()
        Me.txtMedia = New System.Windows.Forms.TextBox()
        Me._lblAuxi_33 = New System.Windows.Forms.Label()
        Me._lblAuxi_32 = New System.Windows.Forms.Label()
        Me._lblAuxi_30 = New System.Windows.Forms.Label()
        Me._lblAuxi_31 = New System.Windows.Forms.Label()
        Me.mfgConsumos = New AxMSFlexGridLib.AxMSFlexGrid()
        Me._SSTab2_TabPage4 = New System.Windows.Forms.TabPage()
        Me._SSTab2_TabPage5 = New System.Windows.Forms.TabPage()
        Me.msfgSolServ = New AxMSFlexGridLib.AxMSFlexGrid()
        Me._SSTab2_TabPage6 = New System.Windows.Forms.TabPage()
        Me.msfgReclam = New AxMSFlexGridLib.AxMSFlexGrid()
        Me._SSTab2_TabPage7 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.mfgAbertasConsumidor = New AxMSFlexGridLib.AxMSFlexGrid()
        Me._fmeAux_23 = New System.Windows.Forms.GroupBox()
        Me.txtValorAbertoConsumidor = New System.Windows.Forms.TextBox()
        Me.txtQtdeAbertoConsumidor = New System.Windows.Forms.TextBox()
        Me._lblAuxi_117 = New System.Windows.Forms.Label()
        Me._lblAuxi_116 = New System.Windows.Forms.Label()
        Me.cmdBuscasFaturasAbertasConsumidor = New System.Windows.Forms.Button()
        Me.labelStatus = New System.Windows.Forms.Label()
        Me.fmeAux = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(Me.components)
        Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.lblAuxi = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.optGrupoA = New System.Windows.Forms.RadioButton()
        Me.optGrupoB = New System.Windows.Forms.RadioButton()
        Me.lblSGD = New System.Windows.Forms.Label()
        Me.txtSGD = New System.Windows.Forms.TextBox()
        Me.fmeAguarde.SuspendLayout()
        Me._fmeAux_17.SuspendLayout()
        Me.fmeMotivo.SuspendLayout()
        Me._fmeAux_2.SuspendLayout()
        Me._fmeAux_3.SuspendLayout()
        Me.fmePedidoDePrazo.SuspendLayout()
        Me._fmeAux_11.SuspendLayout()
        Me._fmeAux_4.SuspendLayout()
        Me._fmeAux_6.SuspendLayout()
        Me._fmeAux_5.SuspendLayout()
        Me.fmeFaturas.SuspendLayout()
        Me._fmeAux_7.SuspendLayout()
        CType(Me.mfgFaturas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fmeBotoes.SuspendLayout()
        Me.SSTab1.SuspendLayout()
        Me._SSTab1_TabPage0.SuspendLayout()
        Me._fmeAux_18.SuspendLayout()
        Me._fmeAux_13.SuspendLayout()
        Me._fmeAux_12.SuspendLayout()
        Me._SSTab1_TabPage1.SuspendLayout()
        Me._fmeAux_19.SuspendLayout()
        Me._fmeAux_15.SuspendLayout()
        Me._fmeAux_14.SuspendLayout()
        Me._SSTab1_TabPage2.SuspendLayout()
        Me._fmeAux_20.SuspendLayout()
        Me._fmeAux_21.SuspendLayout()
        Me._fmeAux_22.SuspendLayout()
        Me._fmeAux_16.SuspendLayout()
        Me._SSTab1_TabPage3.SuspendLayout()
        Me.fmeAuxAH.SuspendLayout()
        Me.fmeAuxAC.SuspendLayout()
        Me.fmeAuxB.SuspendLayout()
        Me._fmeAux_0.SuspendLayout()
        Me._fmeAux_1.SuspendLayout()
        Me.SSTab2.SuspendLayout()
        Me._SSTab2_TabPage0.SuspendLayout()
        CType(Me.mfgAbertas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._fmeAux_8.SuspendLayout()
        Me._fmeAux_9.SuspendLayout()
        Me._SSTab2_TabPage1.SuspendLayout()
        CType(Me.mfgPagas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._SSTab2_TabPage2.SuspendLayout()
        CType(Me.mfgReserva, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._SSTab2_TabPage3.SuspendLayout()
        Me._fmeAux_10.SuspendLayout()
        CType(Me.mfgConsumos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._SSTab2_TabPage5.SuspendLayout()
        CType(Me.msfgSolServ, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._SSTab2_TabPage6.SuspendLayout()
        CType(Me.msfgReclam, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._SSTab2_TabPage7.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.mfgAbertasConsumidor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._fmeAux_23.SuspendLayout()
        CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAuxi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtTarifa
        '
        Me.txtTarifa.AcceptsReturn = True
        Me.txtTarifa.BackColor = System.Drawing.SystemColors.Control
        Me.txtTarifa.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTarifa.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTarifa.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTarifa.Location = New System.Drawing.Point(501, 11)
        Me.txtTarifa.MaxLength = 0
        Me.txtTarifa.Name = "txtTarifa"
        Me.txtTarifa.ReadOnly = True
        Me.txtTarifa.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTarifa.Size = New System.Drawing.Size(25, 21)
        Me.txtTarifa.TabIndex = 62
        Me.txtTarifa.TabStop = False
        Me.txtTarifa.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtTarifa, "ZONA LIVRO CONTA")
        '
        'txtIdent
        '
        Me.txtIdent.AcceptsReturn = True
        Me.txtIdent.BackColor = System.Drawing.SystemColors.Control
        Me.txtIdent.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtIdent.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtIdent.Location = New System.Drawing.Point(57, 13)
        Me.txtIdent.MaxLength = 13
        Me.txtIdent.Name = "txtIdent"
        Me.txtIdent.ReadOnly = True
        Me.txtIdent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtIdent.Size = New System.Drawing.Size(97, 21)
        Me.txtIdent.TabIndex = 15
        Me.txtIdent.TabStop = False
        Me.txtIdent.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtIdent, "ZONA LIVRO CONTA")
        '
        'txtClasse
        '
        Me.txtClasse.AcceptsReturn = True
        Me.txtClasse.BackColor = System.Drawing.SystemColors.Control
        Me.txtClasse.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtClasse.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtClasse.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtClasse.Location = New System.Drawing.Point(57, 60)
        Me.txtClasse.MaxLength = 0
        Me.txtClasse.Name = "txtClasse"
        Me.txtClasse.ReadOnly = True
        Me.txtClasse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtClasse.Size = New System.Drawing.Size(41, 21)
        Me.txtClasse.TabIndex = 29
        Me.txtClasse.TabStop = False
        Me.txtClasse.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtClasse, "ZONA LIVRO CONTA")
        '
        'cmdBuscaEndUc
        '
        Me.cmdBuscaEndUc.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBuscaEndUc.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBuscaEndUc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBuscaEndUc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBuscaEndUc.Image = CType(resources.GetObject("cmdBuscaEndUc.Image"), System.Drawing.Image)
        Me.cmdBuscaEndUc.Location = New System.Drawing.Point(434, 17)
        Me.cmdBuscaEndUc.Name = "cmdBuscaEndUc"
        Me.cmdBuscaEndUc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBuscaEndUc.Size = New System.Drawing.Size(26, 25)
        Me.cmdBuscaEndUc.TabIndex = 38
        Me.cmdBuscaEndUc.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdBuscaEndUc, " Localiza endereço da u.c.")
        Me.cmdBuscaEndUc.UseVisualStyleBackColor = False
        '
        'cmdBuscaEndC
        '
        Me.cmdBuscaEndC.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBuscaEndC.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBuscaEndC.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBuscaEndC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBuscaEndC.Image = CType(resources.GetObject("cmdBuscaEndC.Image"), System.Drawing.Image)
        Me.cmdBuscaEndC.Location = New System.Drawing.Point(433, 9)
        Me.cmdBuscaEndC.Name = "cmdBuscaEndC"
        Me.cmdBuscaEndC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBuscaEndC.Size = New System.Drawing.Size(26, 25)
        Me.cmdBuscaEndC.TabIndex = 89
        Me.cmdBuscaEndC.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdBuscaEndC, " Localiza endereço do consumidor")
        Me.cmdBuscaEndC.UseVisualStyleBackColor = False
        '
        'cmdLimparAgrupamento
        '
        Me.cmdLimparAgrupamento.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLimparAgrupamento.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLimparAgrupamento.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLimparAgrupamento.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLimparAgrupamento.Image = CType(resources.GetObject("cmdLimparAgrupamento.Image"), System.Drawing.Image)
        Me.cmdLimparAgrupamento.Location = New System.Drawing.Point(192, 11)
        Me.cmdLimparAgrupamento.Name = "cmdLimparAgrupamento"
        Me.cmdLimparAgrupamento.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLimparAgrupamento.Size = New System.Drawing.Size(26, 25)
        Me.cmdLimparAgrupamento.TabIndex = 312
        Me.cmdLimparAgrupamento.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdLimparAgrupamento, " Limpa agrupamento")
        Me.cmdLimparAgrupamento.UseVisualStyleBackColor = False
        '
        'cmdLocZlcAgrupa
        '
        Me.cmdLocZlcAgrupa.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLocZlcAgrupa.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLocZlcAgrupa.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLocZlcAgrupa.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLocZlcAgrupa.Image = CType(resources.GetObject("cmdLocZlcAgrupa.Image"), System.Drawing.Image)
        Me.cmdLocZlcAgrupa.Location = New System.Drawing.Point(165, 11)
        Me.cmdLocZlcAgrupa.Name = "cmdLocZlcAgrupa"
        Me.cmdLocZlcAgrupa.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLocZlcAgrupa.Size = New System.Drawing.Size(26, 25)
        Me.cmdLocZlcAgrupa.TabIndex = 156
        Me.cmdLocZlcAgrupa.TabStop = False
        Me.cmdLocZlcAgrupa.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdLocZlcAgrupa, " Pesquisa agrupamento")
        Me.cmdLocZlcAgrupa.UseVisualStyleBackColor = False
        '
        'cmdCarga
        '
        Me.cmdCarga.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCarga.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCarga.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCarga.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCarga.Image = CType(resources.GetObject("cmdCarga.Image"), System.Drawing.Image)
        Me.cmdCarga.Location = New System.Drawing.Point(758, 34)
        Me.cmdCarga.Name = "cmdCarga"
        Me.cmdCarga.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCarga.Size = New System.Drawing.Size(26, 25)
        Me.cmdCarga.TabIndex = 197
        Me.cmdCarga.TabStop = False
        Me.cmdCarga.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdCarga, " Chama carga de equipamentos")
        Me.cmdCarga.UseVisualStyleBackColor = False
        '
        'fmeAguarde
        '
        Me.fmeAguarde.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.fmeAguarde.Controls.Add(Me._fmeAux_17)
        Me.fmeAguarde.Controls.Add(Me._lblAux_0)
        Me.fmeAguarde.Cursor = System.Windows.Forms.Cursors.Default
        Me.fmeAguarde.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fmeAguarde.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAguarde.Location = New System.Drawing.Point(669, 567)
        Me.fmeAguarde.Name = "fmeAguarde"
        Me.fmeAguarde.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmeAguarde.Size = New System.Drawing.Size(304, 99)
        Me.fmeAguarde.TabIndex = 308
        '
        '_fmeAux_17
        '
        Me._fmeAux_17.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_17.Controls.Add(Me._lblAux_1)
        Me._fmeAux_17.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._fmeAux_17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_17, CType(17, Short))
        Me._fmeAux_17.Location = New System.Drawing.Point(2, 21)
        Me._fmeAux_17.Name = "_fmeAux_17"
        Me._fmeAux_17.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_17.Size = New System.Drawing.Size(300, 76)
        Me._fmeAux_17.TabIndex = 309
        Me._fmeAux_17.TabStop = False
        Me._fmeAux_17.Text = "Selecione a ocorrência:"
        '
        '_lblAux_1
        '
        Me._lblAux_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_1.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAux_1.ForeColor = System.Drawing.Color.Red
        Me.lblAux.SetIndex(Me._lblAux_1, CType(1, Short))
        Me._lblAux_1.Location = New System.Drawing.Point(14, 8)
        Me._lblAux_1.Name = "_lblAux_1"
        Me._lblAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_1.Size = New System.Drawing.Size(269, 55)
        Me._lblAux_1.TabIndex = 311
        Me._lblAux_1.Text = "Aguarde buscando os dados da unidade consumidora"
        Me._lblAux_1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        '_lblAux_0
        '
        Me._lblAux_0.AutoSize = True
        Me._lblAux_0.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblAux.SetIndex(Me._lblAux_0, CType(0, Short))
        Me._lblAux_0.Location = New System.Drawing.Point(8, 3)
        Me._lblAux_0.Name = "_lblAux_0"
        Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_0.Size = New System.Drawing.Size(48, 13)
        Me._lblAux_0.TabIndex = 310
        Me._lblAux_0.Text = "Aguarde"
        '
        'fmeMotivo
        '
        Me.fmeMotivo.BackColor = System.Drawing.Color.White
        Me.fmeMotivo.Controls.Add(Me._fmeAux_2)
        Me.fmeMotivo.Cursor = System.Windows.Forms.Cursors.Default
        Me.fmeMotivo.Enabled = False
        Me.fmeMotivo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fmeMotivo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeMotivo.Location = New System.Drawing.Point(120, 720)
        Me.fmeMotivo.Name = "fmeMotivo"
        Me.fmeMotivo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmeMotivo.Size = New System.Drawing.Size(531, 163)
        Me.fmeMotivo.TabIndex = 299
        Me.fmeMotivo.Visible = False
        '
        '_fmeAux_2
        '
        Me._fmeAux_2.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me._fmeAux_2.Controls.Add(Me._fmeAux_3)
        Me._fmeAux_2.Controls.Add(Me._lblAuxi_99)
        Me._fmeAux_2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._fmeAux_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_2, CType(2, Short))
        Me._fmeAux_2.Location = New System.Drawing.Point(0, -4)
        Me._fmeAux_2.Name = "_fmeAux_2"
        Me._fmeAux_2.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_2.Size = New System.Drawing.Size(529, 161)
        Me._fmeAux_2.TabIndex = 300
        Me._fmeAux_2.TabStop = False
        '
        '_fmeAux_3
        '
        Me._fmeAux_3.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_3.Controls.Add(Me.cmdCancelaMotivo)
        Me._fmeAux_3.Controls.Add(Me.cmdGravaMotivo)
        Me._fmeAux_3.Controls.Add(Me.txtMotivo)
        Me._fmeAux_3.Controls.Add(Me.lblMotNumNf)
        Me._fmeAux_3.Controls.Add(Me.lblMotMesAno)
        Me._fmeAux_3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._fmeAux_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_3, CType(3, Short))
        Me._fmeAux_3.Location = New System.Drawing.Point(4, 20)
        Me._fmeAux_3.Name = "_fmeAux_3"
        Me._fmeAux_3.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_3.Size = New System.Drawing.Size(521, 137)
        Me._fmeAux_3.TabIndex = 301
        Me._fmeAux_3.TabStop = False
        '
        'cmdCancelaMotivo
        '
        Me.cmdCancelaMotivo.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancelaMotivo.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancelaMotivo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancelaMotivo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancelaMotivo.Location = New System.Drawing.Point(427, 109)
        Me.cmdCancelaMotivo.Name = "cmdCancelaMotivo"
        Me.cmdCancelaMotivo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancelaMotivo.Size = New System.Drawing.Size(89, 25)
        Me.cmdCancelaMotivo.TabIndex = 305
        Me.cmdCancelaMotivo.Text = "Cancela"
        Me.cmdCancelaMotivo.UseVisualStyleBackColor = False
        '
        'cmdGravaMotivo
        '
        Me.cmdGravaMotivo.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGravaMotivo.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdGravaMotivo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGravaMotivo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdGravaMotivo.Location = New System.Drawing.Point(338, 109)
        Me.cmdGravaMotivo.Name = "cmdGravaMotivo"
        Me.cmdGravaMotivo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdGravaMotivo.Size = New System.Drawing.Size(89, 25)
        Me.cmdGravaMotivo.TabIndex = 304
        Me.cmdGravaMotivo.Text = "Confirmar"
        Me.cmdGravaMotivo.UseVisualStyleBackColor = False
        '
        'txtMotivo
        '
        Me.txtMotivo.AcceptsReturn = True
        Me.txtMotivo.BackColor = System.Drawing.SystemColors.Window
        Me.txtMotivo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMotivo.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMotivo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMotivo.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtMotivo.Location = New System.Drawing.Point(4, 7)
        Me.txtMotivo.MaxLength = 0
        Me.txtMotivo.Name = "txtMotivo"
        Me.txtMotivo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMotivo.Size = New System.Drawing.Size(512, 23)
        Me.txtMotivo.TabIndex = 303
        '
        'lblMotNumNf
        '
        Me.lblMotNumNf.AutoSize = True
        Me.lblMotNumNf.BackColor = System.Drawing.SystemColors.Control
        Me.lblMotNumNf.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMotNumNf.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMotNumNf.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMotNumNf.Location = New System.Drawing.Point(8, 114)
        Me.lblMotNumNf.Name = "lblMotNumNf"
        Me.lblMotNumNf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMotNumNf.Size = New System.Drawing.Size(61, 13)
        Me.lblMotNumNf.TabIndex = 307
        Me.lblMotNumNf.Text = "000000000"
        Me.lblMotNumNf.Visible = False
        '
        'lblMotMesAno
        '
        Me.lblMotMesAno.AutoSize = True
        Me.lblMotMesAno.BackColor = System.Drawing.SystemColors.Control
        Me.lblMotMesAno.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMotMesAno.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMotMesAno.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMotMesAno.Location = New System.Drawing.Point(72, 114)
        Me.lblMotMesAno.Name = "lblMotMesAno"
        Me.lblMotMesAno.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMotMesAno.Size = New System.Drawing.Size(47, 13)
        Me.lblMotMesAno.TabIndex = 306
        Me.lblMotMesAno.Text = "00/0000"
        Me.lblMotMesAno.Visible = False
        '
        '_lblAuxi_99
        '
        Me._lblAuxi_99.BackColor = System.Drawing.Color.Transparent
        Me._lblAuxi_99.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAuxi_99.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblAuxi.SetIndex(Me._lblAuxi_99, CType(99, Short))
        Me._lblAuxi_99.Location = New System.Drawing.Point(5, 4)
        Me._lblAuxi_99.Name = "_lblAuxi_99"
        Me._lblAuxi_99.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAuxi_99.Size = New System.Drawing.Size(86, 13)
        Me._lblAuxi_99.TabIndex = 302
        Me._lblAuxi_99.Text = "Digite o Motivo"
        '
        'fmePedidoDePrazo
        '
        Me.fmePedidoDePrazo.BackColor = System.Drawing.Color.White
        Me.fmePedidoDePrazo.Controls.Add(Me._fmeAux_11)
        Me.fmePedidoDePrazo.Cursor = System.Windows.Forms.Cursors.Default
        Me.fmePedidoDePrazo.Enabled = False
        Me.fmePedidoDePrazo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fmePedidoDePrazo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmePedidoDePrazo.Location = New System.Drawing.Point(120, 552)
        Me.fmePedidoDePrazo.Name = "fmePedidoDePrazo"
        Me.fmePedidoDePrazo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmePedidoDePrazo.Size = New System.Drawing.Size(531, 163)
        Me.fmePedidoDePrazo.TabIndex = 278
        Me.fmePedidoDePrazo.Visible = False
        '
        '_fmeAux_11
        '
        Me._fmeAux_11.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me._fmeAux_11.Controls.Add(Me._fmeAux_4)
        Me._fmeAux_11.Controls.Add(Me._lblAuxi_95)
        Me._fmeAux_11.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._fmeAux_11.ForeColor = System.Drawing.Color.Black
        Me.fmeAux.SetIndex(Me._fmeAux_11, CType(11, Short))
        Me._fmeAux_11.Location = New System.Drawing.Point(0, 0)
        Me._fmeAux_11.Name = "_fmeAux_11"
        Me._fmeAux_11.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_11.Size = New System.Drawing.Size(529, 161)
        Me._fmeAux_11.TabIndex = 279
        Me._fmeAux_11.TabStop = False
        '
        '_fmeAux_4
        '
        Me._fmeAux_4.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_4.Controls.Add(Me.cmdGravaPrazo)
        Me._fmeAux_4.Controls.Add(Me.cmdFecharPedidoPrazo)
        Me._fmeAux_4.Controls.Add(Me._fmeAux_6)
        Me._fmeAux_4.Controls.Add(Me._fmeAux_5)
        Me._fmeAux_4.Controls.Add(Me.labelStatusPrazo)
        Me._fmeAux_4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._fmeAux_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_4, CType(4, Short))
        Me._fmeAux_4.Location = New System.Drawing.Point(4, 20)
        Me._fmeAux_4.Name = "_fmeAux_4"
        Me._fmeAux_4.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_4.Size = New System.Drawing.Size(521, 139)
        Me._fmeAux_4.TabIndex = 281
        Me._fmeAux_4.TabStop = False
        '
        'cmdGravaPrazo
        '
        Me.cmdGravaPrazo.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGravaPrazo.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdGravaPrazo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGravaPrazo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdGravaPrazo.Location = New System.Drawing.Point(335, 113)
        Me.cmdGravaPrazo.Name = "cmdGravaPrazo"
        Me.cmdGravaPrazo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdGravaPrazo.Size = New System.Drawing.Size(89, 25)
        Me.cmdGravaPrazo.TabIndex = 296
        Me.cmdGravaPrazo.Text = "Confirmar"
        Me.cmdGravaPrazo.UseVisualStyleBackColor = False
        '
        'cmdFecharPedidoPrazo
        '
        Me.cmdFecharPedidoPrazo.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFecharPedidoPrazo.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFecharPedidoPrazo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFecharPedidoPrazo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFecharPedidoPrazo.Location = New System.Drawing.Point(424, 113)
        Me.cmdFecharPedidoPrazo.Name = "cmdFecharPedidoPrazo"
        Me.cmdFecharPedidoPrazo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFecharPedidoPrazo.Size = New System.Drawing.Size(89, 25)
        Me.cmdFecharPedidoPrazo.TabIndex = 297
        Me.cmdFecharPedidoPrazo.Text = "Cancela"
        Me.cmdFecharPedidoPrazo.UseVisualStyleBackColor = False
        '
        '_fmeAux_6
        '
        Me._fmeAux_6.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_6.Controls.Add(Me.txtSolicitantePrazo)
        Me._fmeAux_6.Controls.Add(Me.dtpPrazo)
        Me._fmeAux_6.Controls.Add(Me._lblAuxi_100)
        Me._fmeAux_6.Controls.Add(Me._lblAuxi_101)
        Me._fmeAux_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_6, CType(6, Short))
        Me._fmeAux_6.Location = New System.Drawing.Point(192, 8)
        Me._fmeAux_6.Name = "_fmeAux_6"
        Me._fmeAux_6.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_6.Size = New System.Drawing.Size(321, 89)
        Me._fmeAux_6.TabIndex = 291
        Me._fmeAux_6.TabStop = False
        '
        'txtSolicitantePrazo
        '
        Me.txtSolicitantePrazo.AcceptsReturn = True
        Me.txtSolicitantePrazo.BackColor = System.Drawing.SystemColors.Window
        Me.txtSolicitantePrazo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSolicitantePrazo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSolicitantePrazo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSolicitantePrazo.Location = New System.Drawing.Point(104, 32)
        Me.txtSolicitantePrazo.MaxLength = 0
        Me.txtSolicitantePrazo.Name = "txtSolicitantePrazo"
        Me.txtSolicitantePrazo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSolicitantePrazo.Size = New System.Drawing.Size(209, 21)
        Me.txtSolicitantePrazo.TabIndex = 295
        '
        'dtpPrazo
        '
        Me.dtpPrazo.Location = New System.Drawing.Point(8, 32)
        Me.dtpPrazo.Name = "dtpPrazo"
        Me.dtpPrazo.Size = New System.Drawing.Size(89, 21)
        Me.dtpPrazo.TabIndex = 293
        '
        '_lblAuxi_100
        '
        Me._lblAuxi_100.AutoSize = True
        Me._lblAuxi_100.BackColor = System.Drawing.SystemColors.Control
        Me._lblAuxi_100.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAuxi_100.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAuxi_100.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAuxi.SetIndex(Me._lblAuxi_100, CType(100, Short))
        Me._lblAuxi_100.Location = New System.Drawing.Point(104, 16)
        Me._lblAuxi_100.Name = "_lblAuxi_100"
        Me._lblAuxi_100.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAuxi_100.Size = New System.Drawing.Size(60, 13)
        Me._lblAuxi_100.TabIndex = 294
        Me._lblAuxi_100.Text = "Solicitante:"
        '
        '_lblAuxi_101
        '
        Me._lblAuxi_101.AutoSize = True
        Me._lblAuxi_101.BackColor = System.Drawing.SystemColors.Control
        Me._lblAuxi_101.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAuxi_101.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAuxi_101.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAuxi.SetIndex(Me._lblAuxi_101, CType(101, Short))
        Me._lblAuxi_101.Location = New System.Drawing.Point(8, 16)
        Me._lblAuxi_101.Name = "_lblAuxi_101"
        Me._lblAuxi_101.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAuxi_101.Size = New System.Drawing.Size(62, 13)
        Me._lblAuxi_101.TabIndex = 292
        Me._lblAuxi_101.Text = "Nova Data:"
        '
        '_fmeAux_5
        '
        Me._fmeAux_5.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_5.Controls.Add(Me.labelMesAno)
        Me._fmeAux_5.Controls.Add(Me._lblAuxi_96)
        Me._fmeAux_5.Controls.Add(Me.labelNumNf)
        Me._fmeAux_5.Controls.Add(Me._lblAuxi_97)
        Me._fmeAux_5.Controls.Add(Me.labelVencimento)
        Me._fmeAux_5.Controls.Add(Me._lblAuxi_98)
        Me._fmeAux_5.Controls.Add(Me.labelValor)
        Me._fmeAux_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_5, CType(5, Short))
        Me._fmeAux_5.Location = New System.Drawing.Point(8, 8)
        Me._fmeAux_5.Name = "_fmeAux_5"
        Me._fmeAux_5.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_5.Size = New System.Drawing.Size(177, 89)
        Me._fmeAux_5.TabIndex = 282
        Me._fmeAux_5.TabStop = False
        Me._fmeAux_5.Text = "Dados da Fatura"
        '
        'labelMesAno
        '
        Me.labelMesAno.AutoSize = True
        Me.labelMesAno.BackColor = System.Drawing.SystemColors.Control
        Me.labelMesAno.Cursor = System.Windows.Forms.Cursors.Default
        Me.labelMesAno.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labelMesAno.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labelMesAno.Location = New System.Drawing.Point(130, 24)
        Me.labelMesAno.Name = "labelMesAno"
        Me.labelMesAno.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.labelMesAno.Size = New System.Drawing.Size(47, 13)
        Me.labelMesAno.TabIndex = 285
        Me.labelMesAno.Text = "00/0000"
        '
        '_lblAuxi_96
        '
        Me._lblAuxi_96.AutoSize = True
        Me._lblAuxi_96.BackColor = System.Drawing.SystemColors.Control
        Me._lblAuxi_96.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAuxi_96.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAuxi_96.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAuxi.SetIndex(Me._lblAuxi_96, CType(96, Short))
        Me._lblAuxi_96.Location = New System.Drawing.Point(6, 24)
        Me._lblAuxi_96.Name = "_lblAuxi_96"
        Me._lblAuxi_96.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAuxi_96.Size = New System.Drawing.Size(63, 13)
        Me._lblAuxi_96.TabIndex = 283
        Me._lblAuxi_96.Text = "Nota Fiscal:"
        '
        'labelNumNf
        '
        Me.labelNumNf.AutoSize = True
        Me.labelNumNf.BackColor = System.Drawing.SystemColors.Control
        Me.labelNumNf.Cursor = System.Windows.Forms.Cursors.Default
        Me.labelNumNf.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labelNumNf.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labelNumNf.Location = New System.Drawing.Point(66, 24)
        Me.labelNumNf.Name = "labelNumNf"
        Me.labelNumNf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.labelNumNf.Size = New System.Drawing.Size(61, 13)
        Me.labelNumNf.TabIndex = 284
        Me.labelNumNf.Text = "000000000"
        '
        '_lblAuxi_97
        '
        Me._lblAuxi_97.AutoSize = True
        Me._lblAuxi_97.BackColor = System.Drawing.SystemColors.Control
        Me._lblAuxi_97.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAuxi_97.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAuxi_97.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAuxi.SetIndex(Me._lblAuxi_97, CType(97, Short))
        Me._lblAuxi_97.Location = New System.Drawing.Point(6, 40)
        Me._lblAuxi_97.Name = "_lblAuxi_97"
        Me._lblAuxi_97.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAuxi_97.Size = New System.Drawing.Size(66, 13)
        Me._lblAuxi_97.TabIndex = 286
        Me._lblAuxi_97.Text = "Vencimento:"
        '
        'labelVencimento
        '
        Me.labelVencimento.AutoSize = True
        Me.labelVencimento.BackColor = System.Drawing.Color.Transparent
        Me.labelVencimento.Cursor = System.Windows.Forms.Cursors.Default
        Me.labelVencimento.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labelVencimento.ForeColor = System.Drawing.Color.Black
        Me.labelVencimento.Location = New System.Drawing.Point(76, 40)
        Me.labelVencimento.Name = "labelVencimento"
        Me.labelVencimento.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.labelVencimento.Size = New System.Drawing.Size(63, 13)
        Me.labelVencimento.TabIndex = 287
        Me.labelVencimento.Text = "00/00/0000"
        Me.labelVencimento.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_lblAuxi_98
        '
        Me._lblAuxi_98.AutoSize = True
        Me._lblAuxi_98.BackColor = System.Drawing.SystemColors.Control
        Me._lblAuxi_98.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAuxi_98.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblAuxi.SetIndex(Me._lblAuxi_98, CType(98, Short))
        Me._lblAuxi_98.Location = New System.Drawing.Point(6, 56)
        Me._lblAuxi_98.Name = "_lblAuxi_98"
        Me._lblAuxi_98.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAuxi_98.Size = New System.Drawing.Size(99, 13)
        Me._lblAuxi_98.TabIndex = 288
        Me._lblAuxi_98.Text = "Total a Pagar (R$):"
        '
        'labelValor
        '
        Me.labelValor.AutoSize = True
        Me.labelValor.BackColor = System.Drawing.Color.Transparent
        Me.labelValor.Cursor = System.Windows.Forms.Cursors.Default
        Me.labelValor.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.labelValor.Location = New System.Drawing.Point(5, 70)
        Me.labelValor.Name = "labelValor"
        Me.labelValor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.labelValor.Size = New System.Drawing.Size(13, 13)
        Me.labelValor.TabIndex = 289
        Me.labelValor.Text = "0"
        Me.labelValor.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'labelStatusPrazo
        '
        Me.labelStatusPrazo.AutoSize = True
        Me.labelStatusPrazo.BackColor = System.Drawing.SystemColors.Control
        Me.labelStatusPrazo.Cursor = System.Windows.Forms.Cursors.Default
        Me.labelStatusPrazo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labelStatusPrazo.Location = New System.Drawing.Point(16, 97)
        Me.labelStatusPrazo.Name = "labelStatusPrazo"
        Me.labelStatusPrazo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.labelStatusPrazo.Size = New System.Drawing.Size(146, 13)
        Me.labelStatusPrazo.TabIndex = 290
        Me.labelStatusPrazo.Text = "Status: Prazo não definido..."
        '
        '_lblAuxi_95
        '
        Me._lblAuxi_95.AutoSize = True
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
        InitializeComponentPart6()
    End Sub
#End Region

End Class
