Partial Class frmCalculoFaturaComplementar
	Inherits System.Windows.Forms.Form
#Region "Código gerado pelo Windows Form Designer"
	<System.Diagnostics.DebuggerStepThrough()>
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCalculoFaturaComplementar))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.chkvencimento_proximo_mes = New System.Windows.Forms.CheckBox
		Me.txtIdClasse = New System.Windows.Forms.TextBox
		Me.txtIdBanco = New System.Windows.Forms.TextBox
		Me.mfgGradeItensFaturados = New AxMSFlexGridLib.AxMSFlexGrid
		Me._fmeAux_0 = New System.Windows.Forms.GroupBox
		Me.txtGrupo = New System.Windows.Forms.TextBox
		Me.txtNome = New System.Windows.Forms.TextBox
		Me.txtTA = New System.Windows.Forms.TextBox
		Me.txtZona = New System.Windows.Forms.TextBox
		Me.txtLivro = New System.Windows.Forms.TextBox
		Me.txtConta = New System.Windows.Forms.TextBox
		Me.txtMesAno = New System.Windows.Forms.TextBox
		Me.opbGrupoA = New System.Windows.Forms.RadioButton
		Me.opbGrupoB = New System.Windows.Forms.RadioButton
		Me.txtRota = New System.Windows.Forms.TextBox
		Me.txtSituacao = New System.Windows.Forms.TextBox
		Me.txtNrFatComp = New System.Windows.Forms.TextBox
		Me.cmdLocalizarFaturaComplementar = New System.Windows.Forms.Button
		Me.txtNumNf = New System.Windows.Forms.TextBox
		Me._lblAux_1 = New System.Windows.Forms.Label
		Me._lblAux_0 = New System.Windows.Forms.Label
		Me._lblAux_33 = New System.Windows.Forms.Label
		Me._lblAux_32 = New System.Windows.Forms.Label
		Me._lblAux_49 = New System.Windows.Forms.Label
		Me.mfgGradeComplementaresItens = New AxMSFlexGridLib.AxMSFlexGrid
		Me.cmdGravaDados = New System.Windows.Forms.Button
		Me.cmdFechar = New System.Windows.Forms.Button
		Me.cmdGravarFatura = New System.Windows.Forms.Button
		Me.cmdImpFaturas = New System.Windows.Forms.Button
		Me._fmeAux_6 = New System.Windows.Forms.GroupBox
		Me.mfgGradeComplementaresDados = New AxMSFlexGridLib.AxMSFlexGrid
		Me._fmeAux_1 = New System.Windows.Forms.GroupBox
		Me.txtId_Fatura_Complementar_Dados = New System.Windows.Forms.TextBox
		Me.txtMesAnoRef = New System.Windows.Forms.TextBox
		Me.txtDt_Faturamento = New System.Windows.Forms.TextBox
		Me.txtDt_Leit_Atual = New System.Windows.Forms.TextBox
		Me.txtDt_Leit_Anterior = New System.Windows.Forms.TextBox
		Me.txtDt_Vencto = New System.Windows.Forms.TextBox
		Me.txtDt_Apresenta = New System.Windows.Forms.TextBox
		Me.txtDt_Prox_Leit = New System.Windows.Forms.TextBox
		Me._lblAux_60 = New System.Windows.Forms.Label
		Me._lblAux_23 = New System.Windows.Forms.Label
		Me._lblAux_2 = New System.Windows.Forms.Label
		Me._lblAux_4 = New System.Windows.Forms.Label
		Me._lblAux_5 = New System.Windows.Forms.Label
		Me._lblAux_6 = New System.Windows.Forms.Label
		Me._lblAux_3 = New System.Windows.Forms.Label
		Me._lblAux_7 = New System.Windows.Forms.Label
		Me.sstItens = New System.Windows.Forms.TabControl
		Me._sstItens_TabPage0 = New System.Windows.Forms.TabPage
		Me._sstItens_TabPage1 = New System.Windows.Forms.TabPage
		Me._sstItens_TabPage2 = New System.Windows.Forms.TabPage
		Me._sstItens_TabPage3 = New System.Windows.Forms.TabPage
		Me._fmeAux_3 = New System.Windows.Forms.GroupBox
		Me.txtTabCod_IdBaseIcms1 = New System.Windows.Forms.TextBox
		Me.txtTabCod_IdBasePis = New System.Windows.Forms.TextBox
		Me.txtTabCod_IdBaseCofins = New System.Windows.Forms.TextBox
		Me.txtVlrBaseIcms1_Nova = New System.Windows.Forms.TextBox
		Me.txtVlrBasePis_Nova = New System.Windows.Forms.TextBox
		Me.txtVlrBaseCofins_Nova = New System.Windows.Forms.TextBox
		Me.txtVlrBaseIcms1_Anterior = New System.Windows.Forms.TextBox
		Me.txtVlrBasePis_Anterior = New System.Windows.Forms.TextBox
		Me.txtVlrBaseCofins_Anterior = New System.Windows.Forms.TextBox
		Me.txtVlrBaseIcms1 = New System.Windows.Forms.TextBox
		Me.txtVlrBasePis = New System.Windows.Forms.TextBox
		Me.txtVlrBaseCofins = New System.Windows.Forms.TextBox
		Me.txtTabCod_IdBaseIcms2 = New System.Windows.Forms.TextBox
		Me.txtVlrBaseIcms2_Nova = New System.Windows.Forms.TextBox
		Me.txtVlrBaseIcms2_Anterior = New System.Windows.Forms.TextBox
		Me.txtVlrBaseIcms2 = New System.Windows.Forms.TextBox
		Me._lblAux_8 = New System.Windows.Forms.Label
		Me._lblAux_9 = New System.Windows.Forms.Label
		Me._lblAux_10 = New System.Windows.Forms.Label
		Me._lblAux_14 = New System.Windows.Forms.Label
		Me._lblAux_15 = New System.Windows.Forms.Label
		Me._lblAux_16 = New System.Windows.Forms.Label
		Me._lblAux_17 = New System.Windows.Forms.Label
		Me._lblAux_18 = New System.Windows.Forms.Label
		Me._lblAux_19 = New System.Windows.Forms.Label
		Me._lblAux_20 = New System.Windows.Forms.Label
		Me._lblAux_21 = New System.Windows.Forms.Label
		Me._lblAux_22 = New System.Windows.Forms.Label
		Me._lblAux_48 = New System.Windows.Forms.Label
		Me._lblAux_51 = New System.Windows.Forms.Label
		Me._lblAux_52 = New System.Windows.Forms.Label
		Me._fmeAux_4 = New System.Windows.Forms.GroupBox
		Me.txtTabCod_IdAliqCofins = New System.Windows.Forms.TextBox
		Me.txtTabCod_IdAliqPis = New System.Windows.Forms.TextBox
		Me.txtTabCod_IdAliqIcms2 = New System.Windows.Forms.TextBox
		Me.txtTabCod_IdAliqIcms1 = New System.Windows.Forms.TextBox
		Me.txtVlrAliquotaIcms1 = New System.Windows.Forms.TextBox
		Me.txtVlrAliquotaPis = New System.Windows.Forms.TextBox
		Me.txtVlrAliquotaCofins = New System.Windows.Forms.TextBox
		Me.txtVlrAliquotaIcms2 = New System.Windows.Forms.TextBox
		Me._fmeAux_2 = New System.Windows.Forms.GroupBox
		Me.txtVlrCofins = New System.Windows.Forms.TextBox
		Me.txtVlrPis = New System.Windows.Forms.TextBox
		Me.txtVlrIcms1 = New System.Windows.Forms.TextBox
		Me.txtTabCod_IdVlrCofins = New System.Windows.Forms.TextBox
		Me.txtTabCod_IdVlrPis = New System.Windows.Forms.TextBox
		Me.txtTabCod_IdVlrIcms1 = New System.Windows.Forms.TextBox
		Me.txtTabCod_IdVlrIcms2 = New System.Windows.Forms.TextBox
		Me.txtVlrIcms2 = New System.Windows.Forms.TextBox
		Me.txtVlrIcms2_Anterior = New System.Windows.Forms.TextBox
		Me.txtVlrIcms2_Nova = New System.Windows.Forms.TextBox
		Me.txtVlrCofins_Anterior = New System.Windows.Forms.TextBox
		Me.txtVlrPis_Anterior = New System.Windows.Forms.TextBox
		Me.txtVlrIcms1_Anterior = New System.Windows.Forms.TextBox
		Me.txtVlrCofins_Nova = New System.Windows.Forms.TextBox
		Me.txtVlrPis_Nova = New System.Windows.Forms.TextBox
		Me.txtVlrIcms1_Nova = New System.Windows.Forms.TextBox
		Me._lblAux_11 = New System.Windows.Forms.Label
		Me._lblAux_12 = New System.Windows.Forms.Label
		Me._lblAux_13 = New System.Windows.Forms.Label
		Me._lblAux_37 = New System.Windows.Forms.Label
		Me._lblAux_40 = New System.Windows.Forms.Label
		Me._lblAux_41 = New System.Windows.Forms.Label
		Me._lblAux_42 = New System.Windows.Forms.Label
		Me._lblAux_43 = New System.Windows.Forms.Label
		Me._lblAux_44 = New System.Windows.Forms.Label
		Me._lblAux_45 = New System.Windows.Forms.Label
		Me._lblAux_46 = New System.Windows.Forms.Label
		Me._lblAux_47 = New System.Windows.Forms.Label
		Me._lblAux_50 = New System.Windows.Forms.Label
		Me._lblAux_53 = New System.Windows.Forms.Label
		Me._lblAux_54 = New System.Windows.Forms.Label
		Me.cmdGradeIncluirTributacao = New System.Windows.Forms.Button
		Me._fmeAux_5 = New System.Windows.Forms.GroupBox
		Me.txtRefIcms2 = New System.Windows.Forms.TextBox
		Me.txtRefIcms1 = New System.Windows.Forms.TextBox
		Me.txtRefPis = New System.Windows.Forms.TextBox
		Me.txtRefCofins = New System.Windows.Forms.TextBox
		Me._lblAux_58 = New System.Windows.Forms.Label
		Me._lblAux_57 = New System.Windows.Forms.Label
		Me._lblAux_56 = New System.Windows.Forms.Label
		Me._lblAux_55 = New System.Windows.Forms.Label
		Me._sstItens_TabPage4 = New System.Windows.Forms.TabPage
		Me._fmeAux_7 = New System.Windows.Forms.GroupBox
		Me.mfgGradeItensFaturas = New AxMSFlexGridLib.AxMSFlexGrid
		Me.lblTotalLiq = New System.Windows.Forms.Label
		Me.lblTotal = New System.Windows.Forms.Label
		Me._lblAux_39 = New System.Windows.Forms.Label
		Me._lblAux_38 = New System.Windows.Forms.Label
		Me._sstItens_TabPage5 = New System.Windows.Forms.TabPage
		Me.fmeDadosUc = New System.Windows.Forms.GroupBox
		Me._fmeAux_9 = New System.Windows.Forms.GroupBox
		Me.chktarifa_branca = New System.Windows.Forms.CheckBox
		Me.chkleitura_demanda = New System.Windows.Forms.CheckBox
		Me.chkmicro_geracao = New System.Windows.Forms.CheckBox
		Me.chkleitura_reativo = New System.Windows.Forms.CheckBox
		Me.chkparcialmente_cativo = New System.Windows.Forms.CheckBox
		Me.chklivre_especial = New System.Windows.Forms.CheckBox
		Me.chkicms_demanda_lida = New System.Windows.Forms.CheckBox
		Me.chkaliquota_diferenciada = New System.Windows.Forms.CheckBox
		Me.chkisento_reativo = New System.Windows.Forms.CheckBox
		Me.chkirrigacao_aquicultura = New System.Windows.Forms.CheckBox
		Me.chkicms_demanda_isenta = New System.Windows.Forms.CheckBox
		Me.chkencargos = New System.Windows.Forms.CheckBox
		Me.chkqh = New System.Windows.Forms.CheckBox
		Me.chkicms_diferido = New System.Windows.Forms.CheckBox
		Me.chkisento_icms = New System.Windows.Forms.CheckBox
		Me.chkisento_iluminacao = New System.Windows.Forms.CheckBox
		Me.chklivre_verde = New System.Windows.Forms.CheckBox
		Me.chklivre_leitura_consumo = New System.Windows.Forms.CheckBox
		Me.chkisento_icms_tusd = New System.Windows.Forms.CheckBox
		Me.txtDescrClasse = New System.Windows.Forms.TextBox
		Me.txtFase = New System.Windows.Forms.TextBox
		Me.txtBancoAgencia = New System.Windows.Forms.TextBox
		Me.txtBancoCC = New System.Windows.Forms.TextBox
		Me.txtDesBanco = New System.Windows.Forms.TextBox
		Me.txtRegiao = New System.Windows.Forms.TextBox
		Me.txtTensao = New System.Windows.Forms.TextBox
		Me.txtCpfCnpjC = New System.Windows.Forms.TextBox
		Me.txtCpfCnpjUC = New System.Windows.Forms.TextBox
		Me.txtUnid_Id = New System.Windows.Forms.TextBox
		Me.txtCons_Id = New System.Windows.Forms.TextBox
		Me.txtCfop = New System.Windows.Forms.TextBox
		Me._lblAux_59 = New System.Windows.Forms.Label
		Me._lblAux_26 = New System.Windows.Forms.Label
		Me._lblAux_30 = New System.Windows.Forms.Label
		Me._lblAux_27 = New System.Windows.Forms.Label
		Me._lblAux_29 = New System.Windows.Forms.Label
		Me._lblAux_28 = New System.Windows.Forms.Label
		Me._lblAux_31 = New System.Windows.Forms.Label
		Me._lblAux_34 = New System.Windows.Forms.Label
		Me._lblAux_35 = New System.Windows.Forms.Label
		Me._lblAux_36 = New System.Windows.Forms.Label
		Me._lblAux_25 = New System.Windows.Forms.Label
		Me._lblAux_24 = New System.Windows.Forms.Label
		Me.lblStatus = New System.Windows.Forms.Label
		Me.fmeAux = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(Me.components)
		Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
		CType(Me.mfgGradeItensFaturados, System.ComponentModel.ISupportInitialize).BeginInit()
		Me._fmeAux_0.SuspendLayout()
		CType(Me.mfgGradeComplementaresItens, System.ComponentModel.ISupportInitialize).BeginInit()
		Me._fmeAux_6.SuspendLayout()
		CType(Me.mfgGradeComplementaresDados, System.ComponentModel.ISupportInitialize).BeginInit()
		Me._fmeAux_1.SuspendLayout()
		Me.sstItens.SuspendLayout()
		Me._sstItens_TabPage3.SuspendLayout()
		Me._fmeAux_3.SuspendLayout()
		Me._fmeAux_4.SuspendLayout()
		Me._fmeAux_2.SuspendLayout()
		Me._fmeAux_5.SuspendLayout()
		Me._sstItens_TabPage4.SuspendLayout()
		Me._fmeAux_7.SuspendLayout()
		CType(Me.mfgGradeItensFaturas, System.ComponentModel.ISupportInitialize).BeginInit()
		Me._sstItens_TabPage5.SuspendLayout()
		Me.fmeDadosUc.SuspendLayout()
		Me._fmeAux_9.SuspendLayout()
		CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'chkvencimento_proximo_mes
		'
		Me.chkvencimento_proximo_mes.BackColor = System.Drawing.SystemColors.Control
		Me.chkvencimento_proximo_mes.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkvencimento_proximo_mes.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkvencimento_proximo_mes.Location = New System.Drawing.Point(399, 14)
		Me.chkvencimento_proximo_mes.Name = "chkvencimento_proximo_mes"
		Me.chkvencimento_proximo_mes.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkvencimento_proximo_mes.Size = New System.Drawing.Size(119, 23)
		Me.chkvencimento_proximo_mes.TabIndex = 174
		Me.chkvencimento_proximo_mes.Text = "Vecto Próx. Mês"
		Me.ToolTip1.SetToolTip(Me.chkvencimento_proximo_mes, "Enviar Vencimento p/ Próximo Mês")
		Me.chkvencimento_proximo_mes.UseVisualStyleBackColor = False
		'
		'txtIdClasse
		'
		Me.txtIdClasse.AcceptsReturn = True
		Me.txtIdClasse.BackColor = System.Drawing.SystemColors.Control
		Me.txtIdClasse.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtIdClasse.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtIdClasse.Location = New System.Drawing.Point(67, 45)
		Me.txtIdClasse.MaxLength = 0
		Me.txtIdClasse.Name = "txtIdClasse"
		Me.txtIdClasse.ReadOnly = True
		Me.txtIdClasse.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtIdClasse.Size = New System.Drawing.Size(41, 21)
		Me.txtIdClasse.TabIndex = 143
		Me.txtIdClasse.TabStop = False
		Me.txtIdClasse.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		Me.ToolTip1.SetToolTip(Me.txtIdClasse, "ZONA LIVRO CONTA")
		'
		'txtIdBanco
		'
		Me.txtIdBanco.AcceptsReturn = True
		Me.txtIdBanco.BackColor = System.Drawing.SystemColors.Control
		Me.txtIdBanco.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtIdBanco.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtIdBanco.Location = New System.Drawing.Point(67, 74)
		Me.txtIdBanco.MaxLength = 0
		Me.txtIdBanco.Name = "txtIdBanco"
		Me.txtIdBanco.ReadOnly = True
		Me.txtIdBanco.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtIdBanco.Size = New System.Drawing.Size(41, 21)
		Me.txtIdBanco.TabIndex = 148
		Me.txtIdBanco.TabStop = False
		Me.txtIdBanco.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		Me.ToolTip1.SetToolTip(Me.txtIdBanco, "ZONA LIVRO CONTA")
		'
		'mfgGradeItensFaturados
		'
		Me.mfgGradeItensFaturados.Location = New System.Drawing.Point(808, 3)
		Me.mfgGradeItensFaturados.Name = "mfgGradeItensFaturados"
		Me.mfgGradeItensFaturados.OcxState = CType(resources.GetObject("mfgGradeItensFaturados.OcxState"), System.Windows.Forms.AxHost.State)
		Me.mfgGradeItensFaturados.Size = New System.Drawing.Size(29, 33)
		Me.mfgGradeItensFaturados.TabIndex = 181
		Me.mfgGradeItensFaturados.Visible = False
		'
		'_fmeAux_0
		'
		Me._fmeAux_0.BackColor = System.Drawing.SystemColors.Control
		Me._fmeAux_0.Controls.Add(Me.txtGrupo)
		Me._fmeAux_0.Controls.Add(Me.txtNome)
		Me._fmeAux_0.Controls.Add(Me.txtTA)
		Me._fmeAux_0.Controls.Add(Me.txtZona)
		Me._fmeAux_0.Controls.Add(Me.txtLivro)
		Me._fmeAux_0.Controls.Add(Me.txtConta)
		Me._fmeAux_0.Controls.Add(Me.txtMesAno)
		Me._fmeAux_0.Controls.Add(Me.opbGrupoA)
		Me._fmeAux_0.Controls.Add(Me.opbGrupoB)
		Me._fmeAux_0.Controls.Add(Me.txtRota)
		Me._fmeAux_0.Controls.Add(Me.txtSituacao)
		Me._fmeAux_0.Controls.Add(Me.txtNrFatComp)
		Me._fmeAux_0.Controls.Add(Me.cmdLocalizarFaturaComplementar)
		Me._fmeAux_0.Controls.Add(Me.txtNumNf)
		Me._fmeAux_0.Controls.Add(Me._lblAux_1)
		Me._fmeAux_0.Controls.Add(Me._lblAux_0)
		Me._fmeAux_0.Controls.Add(Me._lblAux_33)
		Me._fmeAux_0.Controls.Add(Me._lblAux_32)
		Me._fmeAux_0.Controls.Add(Me._lblAux_49)
		Me._fmeAux_0.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._fmeAux_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAux.SetIndex(Me._fmeAux_0, CType(0, Short))
		Me._fmeAux_0.Location = New System.Drawing.Point(2, 34)
		Me._fmeAux_0.Name = "_fmeAux_0"
		Me._fmeAux_0.Padding = New System.Windows.Forms.Padding(0)
		Me._fmeAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fmeAux_0.Size = New System.Drawing.Size(959, 63)
		Me._fmeAux_0.TabIndex = 0
		Me._fmeAux_0.TabStop = False
		Me._fmeAux_0.Text = "Dados"
		'
		'txtGrupo
		'
		Me.txtGrupo.AcceptsReturn = True
		Me.txtGrupo.BackColor = System.Drawing.SystemColors.Control
		Me.txtGrupo.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtGrupo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtGrupo.Location = New System.Drawing.Point(872, 12)
		Me.txtGrupo.MaxLength = 0
		Me.txtGrupo.Name = "txtGrupo"
		Me.txtGrupo.ReadOnly = True
		Me.txtGrupo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtGrupo.Size = New System.Drawing.Size(33, 21)
		Me.txtGrupo.TabIndex = 8
		Me.txtGrupo.TabStop = False
		Me.txtGrupo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtNome
		'
		Me.txtNome.AcceptsReturn = True
		Me.txtNome.BackColor = System.Drawing.SystemColors.Control
		Me.txtNome.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNome.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNome.Location = New System.Drawing.Point(379, 12)
		Me.txtNome.MaxLength = 0
		Me.txtNome.Name = "txtNome"
		Me.txtNome.ReadOnly = True
		Me.txtNome.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNome.Size = New System.Drawing.Size(493, 21)
		Me.txtNome.TabIndex = 7
		Me.txtNome.TabStop = False
		'
		'txtTA
		'
		Me.txtTA.AcceptsReturn = True
		Me.txtTA.BackColor = System.Drawing.SystemColors.Control
		Me.txtTA.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTA.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTA.Location = New System.Drawing.Point(905, 12)
		Me.txtTA.MaxLength = 0
		Me.txtTA.Name = "txtTA"
		Me.txtTA.ReadOnly = True
		Me.txtTA.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTA.Size = New System.Drawing.Size(49, 21)
		Me.txtTA.TabIndex = 9
		Me.txtTA.TabStop = False
		Me.txtTA.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtZona
		'
		Me.txtZona.AcceptsReturn = True
		Me.txtZona.BackColor = System.Drawing.SystemColors.Window
		Me.txtZona.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtZona.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtZona.Location = New System.Drawing.Point(268, 12)
		Me.txtZona.MaxLength = 0
		Me.txtZona.Name = "txtZona"
		Me.txtZona.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtZona.Size = New System.Drawing.Size(33, 21)
		Me.txtZona.TabIndex = 4
		Me.txtZona.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtLivro
		'
		Me.txtLivro.AcceptsReturn = True
		Me.txtLivro.BackColor = System.Drawing.SystemColors.Window
		Me.txtLivro.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtLivro.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtLivro.Location = New System.Drawing.Point(300, 12)
		Me.txtLivro.MaxLength = 0
		Me.txtLivro.Name = "txtLivro"
		Me.txtLivro.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtLivro.Size = New System.Drawing.Size(25, 21)
		Me.txtLivro.TabIndex = 5
		Me.txtLivro.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtConta
		'
		Me.txtConta.AcceptsReturn = True
		Me.txtConta.BackColor = System.Drawing.SystemColors.Window
		Me.txtConta.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtConta.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtConta.Location = New System.Drawing.Point(324, 12)
		Me.txtConta.MaxLength = 0
		Me.txtConta.Name = "txtConta"
		Me.txtConta.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtConta.Size = New System.Drawing.Size(49, 21)
		Me.txtConta.TabIndex = 6
		Me.txtConta.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtMesAno
		'
		Me.txtMesAno.AcceptsReturn = True
		Me.txtMesAno.BackColor = System.Drawing.SystemColors.Window
		Me.txtMesAno.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtMesAno.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMesAno.Location = New System.Drawing.Point(73, 38)
		Me.txtMesAno.MaxLength = 7
		Me.txtMesAno.Name = "txtMesAno"
		Me.txtMesAno.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtMesAno.Size = New System.Drawing.Size(81, 21)
		Me.txtMesAno.TabIndex = 11
		Me.txtMesAno.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'opbGrupoA
		'
		Me.opbGrupoA.BackColor = System.Drawing.SystemColors.Control
		Me.opbGrupoA.Checked = True
		Me.opbGrupoA.Cursor = System.Windows.Forms.Cursors.Default
		Me.opbGrupoA.ForeColor = System.Drawing.SystemColors.ControlText
		Me.opbGrupoA.Location = New System.Drawing.Point(6, 12)
		Me.opbGrupoA.Name = "opbGrupoA"
		Me.opbGrupoA.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.opbGrupoA.Size = New System.Drawing.Size(79, 17)
		Me.opbGrupoA.TabIndex = 1
		Me.opbGrupoA.TabStop = True
		Me.opbGrupoA.Text = "Grupo A"
		Me.opbGrupoA.UseVisualStyleBackColor = False
		'
		'opbGrupoB
		'
		Me.opbGrupoB.BackColor = System.Drawing.SystemColors.Control
		Me.opbGrupoB.Cursor = System.Windows.Forms.Cursors.Default
		Me.opbGrupoB.ForeColor = System.Drawing.SystemColors.ControlText
		Me.opbGrupoB.Location = New System.Drawing.Point(91, 12)
		Me.opbGrupoB.Name = "opbGrupoB"
		Me.opbGrupoB.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.opbGrupoB.Size = New System.Drawing.Size(89, 17)
		Me.opbGrupoB.TabIndex = 2
		Me.opbGrupoB.TabStop = True
		Me.opbGrupoB.Text = "Grupo B"
		Me.opbGrupoB.UseVisualStyleBackColor = False
		'
		'txtRota
		'
		Me.txtRota.AcceptsReturn = True
		Me.txtRota.BackColor = System.Drawing.SystemColors.Control
		Me.txtRota.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtRota.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtRota.Location = New System.Drawing.Point(715, 38)
		Me.txtRota.MaxLength = 0
		Me.txtRota.Name = "txtRota"
		Me.txtRota.ReadOnly = True
		Me.txtRota.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtRota.Size = New System.Drawing.Size(71, 21)
		Me.txtRota.TabIndex = 17
		Me.txtRota.TabStop = False
		Me.txtRota.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtSituacao
		'
		Me.txtSituacao.AcceptsReturn = True
		Me.txtSituacao.BackColor = System.Drawing.SystemColors.Control
		Me.txtSituacao.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtSituacao.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtSituacao.Location = New System.Drawing.Point(856, 38)
		Me.txtSituacao.MaxLength = 0
		Me.txtSituacao.Name = "txtSituacao"
		Me.txtSituacao.ReadOnly = True
		Me.txtSituacao.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtSituacao.Size = New System.Drawing.Size(98, 21)
		Me.txtSituacao.TabIndex = 19
		Me.txtSituacao.TabStop = False
		Me.txtSituacao.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtNrFatComp
		'
		Me.txtNrFatComp.AcceptsReturn = True
		Me.txtNrFatComp.BackColor = System.Drawing.SystemColors.Window
		Me.txtNrFatComp.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNrFatComp.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNrFatComp.Location = New System.Drawing.Point(296, 38)
		Me.txtNrFatComp.MaxLength = 7
		Me.txtNrFatComp.Name = "txtNrFatComp"
		Me.txtNrFatComp.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNrFatComp.Size = New System.Drawing.Size(81, 21)
		Me.txtNrFatComp.TabIndex = 14
		Me.txtNrFatComp.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'cmdLocalizarFaturaComplementar
		'
		Me.cmdLocalizarFaturaComplementar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdLocalizarFaturaComplementar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdLocalizarFaturaComplementar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdLocalizarFaturaComplementar.Image = CType(resources.GetObject("cmdLocalizarFaturaComplementar.Image"), System.Drawing.Image)
		Me.cmdLocalizarFaturaComplementar.Location = New System.Drawing.Point(159, 36)
		Me.cmdLocalizarFaturaComplementar.Name = "cmdLocalizarFaturaComplementar"
		Me.cmdLocalizarFaturaComplementar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdLocalizarFaturaComplementar.Size = New System.Drawing.Size(29, 26)
		Me.cmdLocalizarFaturaComplementar.TabIndex = 12
		Me.cmdLocalizarFaturaComplementar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdLocalizarFaturaComplementar.UseVisualStyleBackColor = False
		'
		'txtNumNf
		'
		Me.txtNumNf.AcceptsReturn = True
		Me.txtNumNf.BackColor = System.Drawing.SystemColors.Control
		Me.txtNumNf.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNumNf.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNumNf.Location = New System.Drawing.Point(379, 38)
		Me.txtNumNf.MaxLength = 0
		Me.txtNumNf.Name = "txtNumNf"
		Me.txtNumNf.ReadOnly = True
		Me.txtNumNf.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNumNf.Size = New System.Drawing.Size(103, 21)
		Me.txtNumNf.TabIndex = 15
		Me.txtNumNf.TabStop = False
		Me.txtNumNf.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'_lblAux_1
		'
		Me._lblAux_1.AutoSize = True
		Me._lblAux_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_1, CType(1, Short))
		Me._lblAux_1.Location = New System.Drawing.Point(177, 14)
		Me._lblAux_1.Name = "_lblAux_1"
		Me._lblAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_1.Size = New System.Drawing.Size(84, 13)
		Me._lblAux_1.TabIndex = 3
		Me._lblAux_1.Text = "Identificação:"
		'
		'_lblAux_0
		'
		Me._lblAux_0.AutoSize = True
		Me._lblAux_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_0, CType(0, Short))
		Me._lblAux_0.Location = New System.Drawing.Point(6, 42)
		Me._lblAux_0.Name = "_lblAux_0"
		Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_0.Size = New System.Drawing.Size(61, 13)
		Me._lblAux_0.TabIndex = 10
		Me._lblAux_0.Text = "Mês/Ano:"
		'
		'_lblAux_33
		'
		Me._lblAux_33.AutoSize = True
		Me._lblAux_33.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_33.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_33.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblAux.SetIndex(Me._lblAux_33, CType(33, Short))
		Me._lblAux_33.Location = New System.Drawing.Point(672, 42)
		Me._lblAux_33.Name = "_lblAux_33"
		Me._lblAux_33.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_33.Size = New System.Drawing.Size(37, 13)
		Me._lblAux_33.TabIndex = 16
		Me._lblAux_33.Text = "Rota:"
		'
		'_lblAux_32
		'
		Me._lblAux_32.AutoSize = True
		Me._lblAux_32.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_32.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_32.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblAux.SetIndex(Me._lblAux_32, CType(32, Short))
		Me._lblAux_32.Location = New System.Drawing.Point(792, 42)
		Me._lblAux_32.Name = "_lblAux_32"
		Me._lblAux_32.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_32.Size = New System.Drawing.Size(59, 13)
		Me._lblAux_32.TabIndex = 18
		Me._lblAux_32.Text = "Situação:"
		'
		'_lblAux_49
		'
		Me._lblAux_49.AutoSize = True
		Me._lblAux_49.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_49.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_49.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_49, CType(49, Short))
		Me._lblAux_49.Location = New System.Drawing.Point(220, 42)
		Me._lblAux_49.Name = "_lblAux_49"
		Me._lblAux_49.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_49.Size = New System.Drawing.Size(70, 13)
		Me._lblAux_49.TabIndex = 13
		Me._lblAux_49.Text = "Nro. Comp.:"
		'
		'mfgGradeComplementaresItens
		'
		Me.mfgGradeComplementaresItens.Location = New System.Drawing.Point(839, 3)
		Me.mfgGradeComplementaresItens.Name = "mfgGradeComplementaresItens"
		Me.mfgGradeComplementaresItens.OcxState = CType(resources.GetObject("mfgGradeComplementaresItens.OcxState"), System.Windows.Forms.AxHost.State)
		Me.mfgGradeComplementaresItens.Size = New System.Drawing.Size(29, 33)
		Me.mfgGradeComplementaresItens.TabIndex = 182
		Me.mfgGradeComplementaresItens.Visible = False
		'
		'cmdGravaDados
		'
		Me.cmdGravaDados.BackColor = System.Drawing.SystemColors.Control
		Me.cmdGravaDados.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdGravaDados.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdGravaDados.Location = New System.Drawing.Point(82, 3)
		Me.cmdGravaDados.Name = "cmdGravaDados"
		Me.cmdGravaDados.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdGravaDados.Size = New System.Drawing.Size(78, 25)
		Me.cmdGravaDados.TabIndex = 178
		Me.cmdGravaDados.Text = "&Salva Dados"
		Me.cmdGravaDados.UseVisualStyleBackColor = False
		'
		'cmdFechar
		'
		Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdFechar.Location = New System.Drawing.Point(245, 3)
		Me.cmdFechar.Name = "cmdFechar"
		Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdFechar.Size = New System.Drawing.Size(73, 25)
		Me.cmdFechar.TabIndex = 180
		Me.cmdFechar.Text = "&Fechar"
		Me.cmdFechar.UseVisualStyleBackColor = False
		'
		'cmdGravarFatura
		'
		Me.cmdGravarFatura.BackColor = System.Drawing.SystemColors.Control
		Me.cmdGravarFatura.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdGravarFatura.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdGravarFatura.Location = New System.Drawing.Point(166, 3)
		Me.cmdGravarFatura.Name = "cmdGravarFatura"
		Me.cmdGravarFatura.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdGravarFatura.Size = New System.Drawing.Size(73, 25)
		Me.cmdGravarFatura.TabIndex = 177
		Me.cmdGravarFatura.Text = "F&atura"
		Me.cmdGravarFatura.UseVisualStyleBackColor = False
		'
		'cmdImpFaturas
		'
		Me.cmdImpFaturas.BackColor = System.Drawing.SystemColors.Control
		Me.cmdImpFaturas.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdImpFaturas.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdImpFaturas.Location = New System.Drawing.Point(3, 3)
		Me.cmdImpFaturas.Name = "cmdImpFaturas"
		Me.cmdImpFaturas.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdImpFaturas.Size = New System.Drawing.Size(73, 25)
		Me.cmdImpFaturas.TabIndex = 179
		Me.cmdImpFaturas.Text = "Fa&turas"
		Me.cmdImpFaturas.UseVisualStyleBackColor = False
		'
		'_fmeAux_6
		'
		Me._fmeAux_6.BackColor = System.Drawing.SystemColors.Control
		Me._fmeAux_6.Controls.Add(Me.mfgGradeComplementaresDados)
		Me._fmeAux_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAux.SetIndex(Me._fmeAux_6, CType(6, Short))
		Me._fmeAux_6.Location = New System.Drawing.Point(2, 103)
		Me._fmeAux_6.Name = "_fmeAux_6"
		Me._fmeAux_6.Padding = New System.Windows.Forms.Padding(0)
		Me._fmeAux_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fmeAux_6.Size = New System.Drawing.Size(572, 144)
		Me._fmeAux_6.TabIndex = 20
		Me._fmeAux_6.TabStop = False
		'
		'mfgGradeComplementaresDados
		'
		Me.mfgGradeComplementaresDados.Location = New System.Drawing.Point(3, 11)
		Me.mfgGradeComplementaresDados.Name = "mfgGradeComplementaresDados"
		Me.mfgGradeComplementaresDados.OcxState = CType(resources.GetObject("mfgGradeComplementaresDados.OcxState"), System.Windows.Forms.AxHost.State)
		Me.mfgGradeComplementaresDados.Size = New System.Drawing.Size(567, 130)
		Me.mfgGradeComplementaresDados.TabIndex = 21
		'
		'_fmeAux_1
		'
		Me._fmeAux_1.BackColor = System.Drawing.SystemColors.Control
		Me._fmeAux_1.Controls.Add(Me.txtId_Fatura_Complementar_Dados)
		Me._fmeAux_1.Controls.Add(Me.txtMesAnoRef)
		Me._fmeAux_1.Controls.Add(Me.txtDt_Faturamento)
		Me._fmeAux_1.Controls.Add(Me.txtDt_Leit_Atual)
		Me._fmeAux_1.Controls.Add(Me.txtDt_Leit_Anterior)
		Me._fmeAux_1.Controls.Add(Me.txtDt_Vencto)
		Me._fmeAux_1.Controls.Add(Me.txtDt_Apresenta)
		Me._fmeAux_1.Controls.Add(Me.txtDt_Prox_Leit)
		Me._fmeAux_1.Controls.Add(Me._lblAux_60)
		Me._fmeAux_1.Controls.Add(Me._lblAux_23)
		Me._fmeAux_1.Controls.Add(Me._lblAux_2)
		Me._fmeAux_1.Controls.Add(Me._lblAux_4)
		Me._fmeAux_1.Controls.Add(Me._lblAux_5)
		Me._fmeAux_1.Controls.Add(Me._lblAux_6)
		Me._fmeAux_1.Controls.Add(Me._lblAux_3)
		Me._fmeAux_1.Controls.Add(Me._lblAux_7)
		Me._fmeAux_1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._fmeAux_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAux.SetIndex(Me._fmeAux_1, CType(1, Short))
		Me._fmeAux_1.Location = New System.Drawing.Point(575, 103)
		Me._fmeAux_1.Name = "_fmeAux_1"
		Me._fmeAux_1.Padding = New System.Windows.Forms.Padding(0)
		Me._fmeAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fmeAux_1.Size = New System.Drawing.Size(384, 144)
		Me._fmeAux_1.TabIndex = 22
		Me._fmeAux_1.TabStop = False
		Me._fmeAux_1.Text = "Datas"
		'
		'txtId_Fatura_Complementar_Dados
		'
		Me.txtId_Fatura_Complementar_Dados.AcceptsReturn = True
		Me.txtId_Fatura_Complementar_Dados.BackColor = System.Drawing.SystemColors.Control
		Me.txtId_Fatura_Complementar_Dados.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtId_Fatura_Complementar_Dados.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtId_Fatura_Complementar_Dados.Location = New System.Drawing.Point(102, 44)
		Me.txtId_Fatura_Complementar_Dados.MaxLength = 0
		Me.txtId_Fatura_Complementar_Dados.Name = "txtId_Fatura_Complementar_Dados"
		Me.txtId_Fatura_Complementar_Dados.ReadOnly = True
		Me.txtId_Fatura_Complementar_Dados.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtId_Fatura_Complementar_Dados.Size = New System.Drawing.Size(76, 21)
		Me.txtId_Fatura_Complementar_Dados.TabIndex = 26
		Me.txtId_Fatura_Complementar_Dados.TabStop = False
		Me.txtId_Fatura_Complementar_Dados.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtMesAnoRef
		'
		Me.txtMesAnoRef.AcceptsReturn = True
		Me.txtMesAnoRef.BackColor = System.Drawing.SystemColors.Window
		Me.txtMesAnoRef.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtMesAnoRef.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMesAnoRef.Location = New System.Drawing.Point(102, 16)
		Me.txtMesAnoRef.MaxLength = 7
		Me.txtMesAnoRef.Name = "txtMesAnoRef"
		Me.txtMesAnoRef.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtMesAnoRef.Size = New System.Drawing.Size(76, 21)
		Me.txtMesAnoRef.TabIndex = 24
		Me.txtMesAnoRef.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtDt_Faturamento
		'
		Me.txtDt_Faturamento.AcceptsReturn = True
		Me.txtDt_Faturamento.BackColor = System.Drawing.SystemColors.Window
		Me.txtDt_Faturamento.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDt_Faturamento.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDt_Faturamento.Location = New System.Drawing.Point(102, 73)
		Me.txtDt_Faturamento.MaxLength = 10
		Me.txtDt_Faturamento.Name = "txtDt_Faturamento"
		Me.txtDt_Faturamento.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDt_Faturamento.Size = New System.Drawing.Size(76, 21)
		Me.txtDt_Faturamento.TabIndex = 28
		Me.txtDt_Faturamento.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtDt_Leit_Atual
		'
		Me.txtDt_Leit_Atual.AcceptsReturn = True
		Me.txtDt_Leit_Atual.BackColor = System.Drawing.SystemColors.Window
		Me.txtDt_Leit_Atual.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDt_Leit_Atual.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDt_Leit_Atual.Location = New System.Drawing.Point(302, 16)
		Me.txtDt_Leit_Atual.MaxLength = 10
		Me.txtDt_Leit_Atual.Name = "txtDt_Leit_Atual"
		Me.txtDt_Leit_Atual.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDt_Leit_Atual.Size = New System.Drawing.Size(76, 21)
		Me.txtDt_Leit_Atual.TabIndex = 32
		Me.txtDt_Leit_Atual.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtDt_Leit_Anterior
		'
		Me.txtDt_Leit_Anterior.AcceptsReturn = True
		Me.txtDt_Leit_Anterior.BackColor = System.Drawing.SystemColors.Window
		Me.txtDt_Leit_Anterior.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDt_Leit_Anterior.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDt_Leit_Anterior.Location = New System.Drawing.Point(302, 45)
		Me.txtDt_Leit_Anterior.MaxLength = 10
		Me.txtDt_Leit_Anterior.Name = "txtDt_Leit_Anterior"
		Me.txtDt_Leit_Anterior.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDt_Leit_Anterior.Size = New System.Drawing.Size(76, 21)
		Me.txtDt_Leit_Anterior.TabIndex = 34
		Me.txtDt_Leit_Anterior.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtDt_Vencto
		'
		Me.txtDt_Vencto.AcceptsReturn = True
		Me.txtDt_Vencto.BackColor = System.Drawing.SystemColors.Window
		Me.txtDt_Vencto.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDt_Vencto.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDt_Vencto.Location = New System.Drawing.Point(302, 101)
		Me.txtDt_Vencto.MaxLength = 10
		Me.txtDt_Vencto.Name = "txtDt_Vencto"
		Me.txtDt_Vencto.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDt_Vencto.Size = New System.Drawing.Size(76, 21)
		Me.txtDt_Vencto.TabIndex = 38
		Me.txtDt_Vencto.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtDt_Apresenta
		'
		Me.txtDt_Apresenta.AcceptsReturn = True
		Me.txtDt_Apresenta.BackColor = System.Drawing.SystemColors.Window
		Me.txtDt_Apresenta.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDt_Apresenta.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDt_Apresenta.Location = New System.Drawing.Point(102, 101)
		Me.txtDt_Apresenta.MaxLength = 0
		Me.txtDt_Apresenta.Name = "txtDt_Apresenta"
		Me.txtDt_Apresenta.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDt_Apresenta.Size = New System.Drawing.Size(76, 21)
		Me.txtDt_Apresenta.TabIndex = 30
		Me.txtDt_Apresenta.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtDt_Prox_Leit
		'
		Me.txtDt_Prox_Leit.AcceptsReturn = True
		Me.txtDt_Prox_Leit.BackColor = System.Drawing.SystemColors.Window
		Me.txtDt_Prox_Leit.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDt_Prox_Leit.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDt_Prox_Leit.Location = New System.Drawing.Point(302, 73)
		Me.txtDt_Prox_Leit.MaxLength = 0
		Me.txtDt_Prox_Leit.Name = "txtDt_Prox_Leit"
		Me.txtDt_Prox_Leit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDt_Prox_Leit.Size = New System.Drawing.Size(76, 21)
		Me.txtDt_Prox_Leit.TabIndex = 36
		Me.txtDt_Prox_Leit.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'_lblAux_60
		'
		Me._lblAux_60.AutoSize = True
		Me._lblAux_60.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_60.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_60.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_60, CType(60, Short))
		Me._lblAux_60.Location = New System.Drawing.Point(7, 47)
		Me._lblAux_60.Name = "_lblAux_60"
		Me._lblAux_60.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_60.Size = New System.Drawing.Size(69, 13)
		Me._lblAux_60.TabIndex = 25
		Me._lblAux_60.Text = "Seq.Comp.:"
		'
		'_lblAux_23
		'
		Me._lblAux_23.AutoSize = True
		Me._lblAux_23.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_23.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_23.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_23, CType(23, Short))
		Me._lblAux_23.Location = New System.Drawing.Point(7, 19)
		Me._lblAux_23.Name = "_lblAux_23"
		Me._lblAux_23.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_23.Size = New System.Drawing.Size(71, 13)
		Me._lblAux_23.TabIndex = 23
		Me._lblAux_23.Text = "Referência:"
		'
		'_lblAux_2
		'
		Me._lblAux_2.AutoSize = True
		Me._lblAux_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_2, CType(2, Short))
		Me._lblAux_2.Location = New System.Drawing.Point(7, 76)
		Me._lblAux_2.Name = "_lblAux_2"
		Me._lblAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_2.Size = New System.Drawing.Size(84, 13)
		Me._lblAux_2.TabIndex = 27
		Me._lblAux_2.Text = "Faturamento:"
		'
		'_lblAux_4
		'
		Me._lblAux_4.AutoSize = True
		Me._lblAux_4.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_4, CType(4, Short))
		Me._lblAux_4.Location = New System.Drawing.Point(199, 19)
		Me._lblAux_4.Name = "_lblAux_4"
		Me._lblAux_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_4.Size = New System.Drawing.Size(83, 13)
		Me._lblAux_4.TabIndex = 31
		Me._lblAux_4.Text = "Leitura Atual:"
		'
		'_lblAux_5
		'
		Me._lblAux_5.AutoSize = True
		Me._lblAux_5.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_5, CType(5, Short))
		Me._lblAux_5.Location = New System.Drawing.Point(199, 47)
		Me._lblAux_5.Name = "_lblAux_5"
		Me._lblAux_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_5.Size = New System.Drawing.Size(100, 13)
		Me._lblAux_5.TabIndex = 33
		Me._lblAux_5.Text = "Leitura Anterior:"
		'
		'_lblAux_6
		'
		Me._lblAux_6.AutoSize = True
		Me._lblAux_6.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_6, CType(6, Short))
		Me._lblAux_6.Location = New System.Drawing.Point(199, 104)
		Me._lblAux_6.Name = "_lblAux_6"
		Me._lblAux_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_6.Size = New System.Drawing.Size(77, 13)
		Me._lblAux_6.TabIndex = 37
		Me._lblAux_6.Text = "Vencimento:"
		'
		'_lblAux_3
		'
		Me._lblAux_3.AutoSize = True
		Me._lblAux_3.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_3, CType(3, Short))
		Me._lblAux_3.Location = New System.Drawing.Point(7, 104)
		Me._lblAux_3.Name = "_lblAux_3"
		Me._lblAux_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_3.Size = New System.Drawing.Size(89, 13)
		Me._lblAux_3.TabIndex = 29
		Me._lblAux_3.Text = "Apresentação:"
		'
		'_lblAux_7
		'
		Me._lblAux_7.AutoSize = True
		Me._lblAux_7.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_7.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_7, CType(7, Short))
		Me._lblAux_7.Location = New System.Drawing.Point(199, 76)
		Me._lblAux_7.Name = "_lblAux_7"
		Me._lblAux_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_7.Size = New System.Drawing.Size(100, 13)
		Me._lblAux_7.TabIndex = 35
		Me._lblAux_7.Text = "Próxima Leitura:"
		'
		'sstItens
		'
		Me.sstItens.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
		Me.sstItens.Controls.Add(Me._sstItens_TabPage0)
		Me.sstItens.Controls.Add(Me._sstItens_TabPage1)
		Me.sstItens.Controls.Add(Me._sstItens_TabPage2)
		Me.sstItens.Controls.Add(Me._sstItens_TabPage3)
		Me.sstItens.Controls.Add(Me._sstItens_TabPage4)
		Me.sstItens.Controls.Add(Me._sstItens_TabPage5)
		Me.sstItens.ItemSize = New System.Drawing.Size(42, 18)
		Me.sstItens.Location = New System.Drawing.Point(5, 250)
		Me.sstItens.Name = "sstItens"
		Me.sstItens.SelectedIndex = 4
		Me.sstItens.Size = New System.Drawing.Size(1000, 324)
		Me.sstItens.TabIndex = 39
		'
		'_sstItens_TabPage0
		'
		Me._sstItens_TabPage0.Location = New System.Drawing.Point(4, 22)
		Me._sstItens_TabPage0.Name = "_sstItens_TabPage0"
		Me._sstItens_TabPage0.Size = New System.Drawing.Size(951, 289)
		Me._sstItens_TabPage0.TabIndex = 0
		Me._sstItens_TabPage0.Text = "Consumos"
		'
		'_sstItens_TabPage1
		'
		Me._sstItens_TabPage1.Location = New System.Drawing.Point(4, 22)
		Me._sstItens_TabPage1.Name = "_sstItens_TabPage1"
		Me._sstItens_TabPage1.Size = New System.Drawing.Size(951, 289)
		Me._sstItens_TabPage1.TabIndex = 1
		Me._sstItens_TabPage1.Text = "Demandas"
		'
		'_sstItens_TabPage2
		'
		Me._sstItens_TabPage2.Location = New System.Drawing.Point(4, 22)
		Me._sstItens_TabPage2.Name = "_sstItens_TabPage2"
		Me._sstItens_TabPage2.Size = New System.Drawing.Size(951, 289)
		Me._sstItens_TabPage2.TabIndex = 2
		Me._sstItens_TabPage2.Text = "Diversos"
		'
		'_sstItens_TabPage3
		'
		Me._sstItens_TabPage3.Controls.Add(Me._fmeAux_3)
		Me._sstItens_TabPage3.Controls.Add(Me._fmeAux_4)
		Me._sstItens_TabPage3.Controls.Add(Me._fmeAux_2)
		Me._sstItens_TabPage3.Controls.Add(Me.cmdGradeIncluirTributacao)
		Me._sstItens_TabPage3.Controls.Add(Me._fmeAux_5)
		Me._sstItens_TabPage3.Location = New System.Drawing.Point(4, 22)
		Me._sstItens_TabPage3.Name = "_sstItens_TabPage3"
		Me._sstItens_TabPage3.Size = New System.Drawing.Size(992, 289)
		Me._sstItens_TabPage3.TabIndex = 3
		Me._sstItens_TabPage3.Text = "Tributação"
		'
		'_fmeAux_3
		'
		Me._fmeAux_3.BackColor = System.Drawing.SystemColors.Control
		Me._fmeAux_3.Controls.Add(Me.txtTabCod_IdBaseIcms1)
		Me._fmeAux_3.Controls.Add(Me.txtTabCod_IdBasePis)
		Me._fmeAux_3.Controls.Add(Me.txtTabCod_IdBaseCofins)
		Me._fmeAux_3.Controls.Add(Me.txtVlrBaseIcms1_Nova)
		Me._fmeAux_3.Controls.Add(Me.txtVlrBasePis_Nova)
		Me._fmeAux_3.Controls.Add(Me.txtVlrBaseCofins_Nova)
		Me._fmeAux_3.Controls.Add(Me.txtVlrBaseIcms1_Anterior)
		Me._fmeAux_3.Controls.Add(Me.txtVlrBasePis_Anterior)
		Me._fmeAux_3.Controls.Add(Me.txtVlrBaseCofins_Anterior)
		Me._fmeAux_3.Controls.Add(Me.txtVlrBaseIcms1)
		Me._fmeAux_3.Controls.Add(Me.txtVlrBasePis)
		Me._fmeAux_3.Controls.Add(Me.txtVlrBaseCofins)
		Me._fmeAux_3.Controls.Add(Me.txtTabCod_IdBaseIcms2)
		Me._fmeAux_3.Controls.Add(Me.txtVlrBaseIcms2_Nova)
		Me._fmeAux_3.Controls.Add(Me.txtVlrBaseIcms2_Anterior)
		Me._fmeAux_3.Controls.Add(Me.txtVlrBaseIcms2)
		Me._fmeAux_3.Controls.Add(Me._lblAux_8)
		Me._fmeAux_3.Controls.Add(Me._lblAux_9)
		Me._fmeAux_3.Controls.Add(Me._lblAux_10)
		Me._fmeAux_3.Controls.Add(Me._lblAux_14)
		Me._fmeAux_3.Controls.Add(Me._lblAux_15)
		Me._fmeAux_3.Controls.Add(Me._lblAux_16)
		Me._fmeAux_3.Controls.Add(Me._lblAux_17)
		Me._fmeAux_3.Controls.Add(Me._lblAux_18)
		Me._fmeAux_3.Controls.Add(Me._lblAux_19)
		Me._fmeAux_3.Controls.Add(Me._lblAux_20)
		Me._fmeAux_3.Controls.Add(Me._lblAux_21)
		Me._fmeAux_3.Controls.Add(Me._lblAux_22)
		Me._fmeAux_3.Controls.Add(Me._lblAux_48)
		Me._fmeAux_3.Controls.Add(Me._lblAux_51)
		Me._fmeAux_3.Controls.Add(Me._lblAux_52)
		Me._fmeAux_3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._fmeAux_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAux.SetIndex(Me._fmeAux_3, CType(3, Short))
		Me._fmeAux_3.Location = New System.Drawing.Point(2, 4)
		Me._fmeAux_3.Name = "_fmeAux_3"
		Me._fmeAux_3.Padding = New System.Windows.Forms.Padding(0)
		Me._fmeAux_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fmeAux_3.Size = New System.Drawing.Size(407, 137)
		Me._fmeAux_3.TabIndex = 40
		Me._fmeAux_3.TabStop = False
		Me._fmeAux_3.Text = "Base"
		'
		'txtTabCod_IdBaseIcms1
		'
		Me.txtTabCod_IdBaseIcms1.AcceptsReturn = True
		Me.txtTabCod_IdBaseIcms1.BackColor = System.Drawing.SystemColors.Control
		Me.txtTabCod_IdBaseIcms1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTabCod_IdBaseIcms1.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtTabCod_IdBaseIcms1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTabCod_IdBaseIcms1.Location = New System.Drawing.Point(48, 26)
		Me.txtTabCod_IdBaseIcms1.MaxLength = 11
		Me.txtTabCod_IdBaseIcms1.Name = "txtTabCod_IdBaseIcms1"
		Me.txtTabCod_IdBaseIcms1.ReadOnly = True
		Me.txtTabCod_IdBaseIcms1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTabCod_IdBaseIcms1.Size = New System.Drawing.Size(68, 18)
		Me.txtTabCod_IdBaseIcms1.TabIndex = 45
		Me.txtTabCod_IdBaseIcms1.TabStop = False
		Me.txtTabCod_IdBaseIcms1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtTabCod_IdBasePis
		'
		Me.txtTabCod_IdBasePis.AcceptsReturn = True
		Me.txtTabCod_IdBasePis.BackColor = System.Drawing.SystemColors.Control
		Me.txtTabCod_IdBasePis.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTabCod_IdBasePis.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtTabCod_IdBasePis.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTabCod_IdBasePis.Location = New System.Drawing.Point(48, 84)
		Me.txtTabCod_IdBasePis.MaxLength = 11
		Me.txtTabCod_IdBasePis.Name = "txtTabCod_IdBasePis"
		Me.txtTabCod_IdBasePis.ReadOnly = True
		Me.txtTabCod_IdBasePis.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTabCod_IdBasePis.Size = New System.Drawing.Size(68, 18)
		Me.txtTabCod_IdBasePis.TabIndex = 59
		Me.txtTabCod_IdBasePis.TabStop = False
		Me.txtTabCod_IdBasePis.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtTabCod_IdBaseCofins
		'
		Me.txtTabCod_IdBaseCofins.AcceptsReturn = True
		Me.txtTabCod_IdBaseCofins.BackColor = System.Drawing.SystemColors.Control
		Me.txtTabCod_IdBaseCofins.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTabCod_IdBaseCofins.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtTabCod_IdBaseCofins.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTabCod_IdBaseCofins.Location = New System.Drawing.Point(48, 113)
		Me.txtTabCod_IdBaseCofins.MaxLength = 11
		Me.txtTabCod_IdBaseCofins.Name = "txtTabCod_IdBaseCofins"
		Me.txtTabCod_IdBaseCofins.ReadOnly = True
		Me.txtTabCod_IdBaseCofins.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTabCod_IdBaseCofins.Size = New System.Drawing.Size(68, 18)
		Me.txtTabCod_IdBaseCofins.TabIndex = 66
		Me.txtTabCod_IdBaseCofins.TabStop = False
		Me.txtTabCod_IdBaseCofins.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtVlrBaseIcms1_Nova
		'
		Me.txtVlrBaseIcms1_Nova.AcceptsReturn = True
		Me.txtVlrBaseIcms1_Nova.BackColor = System.Drawing.SystemColors.Window
		Me.txtVlrBaseIcms1_Nova.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtVlrBaseIcms1_Nova.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtVlrBaseIcms1_Nova.Location = New System.Drawing.Point(123, 23)
		Me.txtVlrBaseIcms1_Nova.MaxLength = 11
		Me.txtVlrBaseIcms1_Nova.Name = "txtVlrBaseIcms1_Nova"
		Me.txtVlrBaseIcms1_Nova.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtVlrBaseIcms1_Nova.Size = New System.Drawing.Size(77, 21)
		Me.txtVlrBaseIcms1_Nova.TabIndex = 46
		Me.txtVlrBaseIcms1_Nova.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtVlrBasePis_Nova
		'
		Me.txtVlrBasePis_Nova.AcceptsReturn = True
		Me.txtVlrBasePis_Nova.BackColor = System.Drawing.SystemColors.Window
		Me.txtVlrBasePis_Nova.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtVlrBasePis_Nova.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtVlrBasePis_Nova.Location = New System.Drawing.Point(123, 81)
		Me.txtVlrBasePis_Nova.MaxLength = 11
		Me.txtVlrBasePis_Nova.Name = "txtVlrBasePis_Nova"
		Me.txtVlrBasePis_Nova.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtVlrBasePis_Nova.Size = New System.Drawing.Size(77, 21)
		Me.txtVlrBasePis_Nova.TabIndex = 60
		Me.txtVlrBasePis_Nova.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtVlrBaseCofins_Nova
		'
		Me.txtVlrBaseCofins_Nova.AcceptsReturn = True
		Me.txtVlrBaseCofins_Nova.BackColor = System.Drawing.SystemColors.Window
		Me.txtVlrBaseCofins_Nova.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtVlrBaseCofins_Nova.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtVlrBaseCofins_Nova.Location = New System.Drawing.Point(123, 110)
		Me.txtVlrBaseCofins_Nova.MaxLength = 11
		Me.txtVlrBaseCofins_Nova.Name = "txtVlrBaseCofins_Nova"
		Me.txtVlrBaseCofins_Nova.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtVlrBaseCofins_Nova.Size = New System.Drawing.Size(77, 21)
		Me.txtVlrBaseCofins_Nova.TabIndex = 67
		Me.txtVlrBaseCofins_Nova.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtVlrBaseIcms1_Anterior
		'
		Me.txtVlrBaseIcms1_Anterior.AcceptsReturn = True
		Me.txtVlrBaseIcms1_Anterior.BackColor = System.Drawing.SystemColors.Window
		Me.txtVlrBaseIcms1_Anterior.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtVlrBaseIcms1_Anterior.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtVlrBaseIcms1_Anterior.Location = New System.Drawing.Point(214, 23)
		Me.txtVlrBaseIcms1_Anterior.MaxLength = 11
		Me.txtVlrBaseIcms1_Anterior.Name = "txtVlrBaseIcms1_Anterior"
		Me.txtVlrBaseIcms1_Anterior.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtVlrBaseIcms1_Anterior.Size = New System.Drawing.Size(86, 21)
		Me.txtVlrBaseIcms1_Anterior.TabIndex = 48
		Me.txtVlrBaseIcms1_Anterior.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtVlrBasePis_Anterior
		'
		Me.txtVlrBasePis_Anterior.AcceptsReturn = True
		Me.txtVlrBasePis_Anterior.BackColor = System.Drawing.SystemColors.Window
		Me.txtVlrBasePis_Anterior.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtVlrBasePis_Anterior.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtVlrBasePis_Anterior.Location = New System.Drawing.Point(214, 81)
		Me.txtVlrBasePis_Anterior.MaxLength = 11
		Me.txtVlrBasePis_Anterior.Name = "txtVlrBasePis_Anterior"
		Me.txtVlrBasePis_Anterior.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtVlrBasePis_Anterior.Size = New System.Drawing.Size(86, 21)
		Me.txtVlrBasePis_Anterior.TabIndex = 62
		Me.txtVlrBasePis_Anterior.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtVlrBaseCofins_Anterior
		'
		Me.txtVlrBaseCofins_Anterior.AcceptsReturn = True
		Me.txtVlrBaseCofins_Anterior.BackColor = System.Drawing.SystemColors.Window
		Me.txtVlrBaseCofins_Anterior.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtVlrBaseCofins_Anterior.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtVlrBaseCofins_Anterior.Location = New System.Drawing.Point(214, 110)
		Me.txtVlrBaseCofins_Anterior.MaxLength = 11
		Me.txtVlrBaseCofins_Anterior.Name = "txtVlrBaseCofins_Anterior"
		Me.txtVlrBaseCofins_Anterior.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtVlrBaseCofins_Anterior.Size = New System.Drawing.Size(86, 21)
		Me.txtVlrBaseCofins_Anterior.TabIndex = 69
		Me.txtVlrBaseCofins_Anterior.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtVlrBaseIcms1
		'
		Me.txtVlrBaseIcms1.AcceptsReturn = True
		Me.txtVlrBaseIcms1.BackColor = System.Drawing.SystemColors.Window
		Me.txtVlrBaseIcms1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtVlrBaseIcms1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtVlrBaseIcms1.Location = New System.Drawing.Point(315, 23)
		Me.txtVlrBaseIcms1.MaxLength = 11
		Me.txtVlrBaseIcms1.Name = "txtVlrBaseIcms1"
		Me.txtVlrBaseIcms1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtVlrBaseIcms1.Size = New System.Drawing.Size(88, 21)
		Me.txtVlrBaseIcms1.TabIndex = 50
		Me.txtVlrBaseIcms1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtVlrBasePis
		'
		Me.txtVlrBasePis.AcceptsReturn = True
		Me.txtVlrBasePis.BackColor = System.Drawing.SystemColors.Window
		Me.txtVlrBasePis.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtVlrBasePis.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtVlrBasePis.Location = New System.Drawing.Point(315, 81)
		Me.txtVlrBasePis.MaxLength = 11
		Me.txtVlrBasePis.Name = "txtVlrBasePis"
		Me.txtVlrBasePis.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtVlrBasePis.Size = New System.Drawing.Size(88, 21)
		Me.txtVlrBasePis.TabIndex = 64
		Me.txtVlrBasePis.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtVlrBaseCofins
		'
		Me.txtVlrBaseCofins.AcceptsReturn = True
		Me.txtVlrBaseCofins.BackColor = System.Drawing.SystemColors.Window
		Me.txtVlrBaseCofins.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtVlrBaseCofins.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtVlrBaseCofins.Location = New System.Drawing.Point(315, 110)
		Me.txtVlrBaseCofins.MaxLength = 11
		Me.txtVlrBaseCofins.Name = "txtVlrBaseCofins"
		Me.txtVlrBaseCofins.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtVlrBaseCofins.Size = New System.Drawing.Size(88, 21)
		Me.txtVlrBaseCofins.TabIndex = 71
		Me.txtVlrBaseCofins.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtTabCod_IdBaseIcms2
		'
		Me.txtTabCod_IdBaseIcms2.AcceptsReturn = True
		Me.txtTabCod_IdBaseIcms2.BackColor = System.Drawing.SystemColors.Control
		Me.txtTabCod_IdBaseIcms2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTabCod_IdBaseIcms2.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtTabCod_IdBaseIcms2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTabCod_IdBaseIcms2.Location = New System.Drawing.Point(48, 55)
		Me.txtTabCod_IdBaseIcms2.MaxLength = 11
		Me.txtTabCod_IdBaseIcms2.Name = "txtTabCod_IdBaseIcms2"
		Me.txtTabCod_IdBaseIcms2.ReadOnly = True
		Me.txtTabCod_IdBaseIcms2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTabCod_IdBaseIcms2.Size = New System.Drawing.Size(68, 18)
		Me.txtTabCod_IdBaseIcms2.TabIndex = 52
		Me.txtTabCod_IdBaseIcms2.TabStop = False
		Me.txtTabCod_IdBaseIcms2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtVlrBaseIcms2_Nova
		'
		Me.txtVlrBaseIcms2_Nova.AcceptsReturn = True
		Me.txtVlrBaseIcms2_Nova.BackColor = System.Drawing.SystemColors.Window
		Me.txtVlrBaseIcms2_Nova.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtVlrBaseIcms2_Nova.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtVlrBaseIcms2_Nova.Location = New System.Drawing.Point(123, 52)
		Me.txtVlrBaseIcms2_Nova.MaxLength = 11
		Me.txtVlrBaseIcms2_Nova.Name = "txtVlrBaseIcms2_Nova"
		Me.txtVlrBaseIcms2_Nova.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtVlrBaseIcms2_Nova.Size = New System.Drawing.Size(77, 21)
		Me.txtVlrBaseIcms2_Nova.TabIndex = 53
		Me.txtVlrBaseIcms2_Nova.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtVlrBaseIcms2_Anterior
		'
		Me.txtVlrBaseIcms2_Anterior.AcceptsReturn = True
		Me.txtVlrBaseIcms2_Anterior.BackColor = System.Drawing.SystemColors.Window
		Me.txtVlrBaseIcms2_Anterior.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtVlrBaseIcms2_Anterior.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtVlrBaseIcms2_Anterior.Location = New System.Drawing.Point(214, 52)
		Me.txtVlrBaseIcms2_Anterior.MaxLength = 11
		Me.txtVlrBaseIcms2_Anterior.Name = "txtVlrBaseIcms2_Anterior"
		Me.txtVlrBaseIcms2_Anterior.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtVlrBaseIcms2_Anterior.Size = New System.Drawing.Size(86, 21)
		Me.txtVlrBaseIcms2_Anterior.TabIndex = 55
		Me.txtVlrBaseIcms2_Anterior.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtVlrBaseIcms2
		'
		Me.txtVlrBaseIcms2.AcceptsReturn = True
		Me.txtVlrBaseIcms2.BackColor = System.Drawing.SystemColors.Window
		Me.txtVlrBaseIcms2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtVlrBaseIcms2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtVlrBaseIcms2.Location = New System.Drawing.Point(315, 52)
		Me.txtVlrBaseIcms2.MaxLength = 11
		Me.txtVlrBaseIcms2.Name = "txtVlrBaseIcms2"
		Me.txtVlrBaseIcms2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtVlrBaseIcms2.Size = New System.Drawing.Size(88, 21)
		Me.txtVlrBaseIcms2.TabIndex = 57
		Me.txtVlrBaseIcms2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'_lblAux_8
		'
		Me._lblAux_8.AutoSize = True
		Me._lblAux_8.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_8.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_8.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_8, CType(8, Short))
		Me._lblAux_8.Location = New System.Drawing.Point(4, 27)
		Me._lblAux_8.Name = "_lblAux_8"
		Me._lblAux_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_8.Size = New System.Drawing.Size(38, 13)
		Me._lblAux_8.TabIndex = 44
		Me._lblAux_8.Text = "Icms:"
		'
		'_lblAux_9
		'
		Me._lblAux_9.AutoSize = True
		Me._lblAux_9.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_9.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_9.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_9, CType(9, Short))
		Me._lblAux_9.Location = New System.Drawing.Point(4, 85)
		Me._lblAux_9.Name = "_lblAux_9"
		Me._lblAux_9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_9.Size = New System.Drawing.Size(26, 13)
		Me._lblAux_9.TabIndex = 58
		Me._lblAux_9.Text = "Pis:"
		'
		'_lblAux_10
		'
		Me._lblAux_10.AutoSize = True
		Me._lblAux_10.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_10.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_10.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_10, CType(10, Short))
		Me._lblAux_10.Location = New System.Drawing.Point(4, 114)
		Me._lblAux_10.Name = "_lblAux_10"
		Me._lblAux_10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_10.Size = New System.Drawing.Size(44, 13)
		Me._lblAux_10.TabIndex = 65
		Me._lblAux_10.Text = "Cofins:"
		'
		'_lblAux_14
		'
		Me._lblAux_14.AutoSize = True
		Me._lblAux_14.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_14.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_14.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblAux_14.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_14, CType(14, Short))
		Me._lblAux_14.Location = New System.Drawing.Point(200, 26)
		Me._lblAux_14.Name = "_lblAux_14"
		Me._lblAux_14.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_14.Size = New System.Drawing.Size(12, 14)
		Me._lblAux_14.TabIndex = 47
		Me._lblAux_14.Text = "-"
		Me._lblAux_14.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_lblAux_15
		'
		Me._lblAux_15.AutoSize = True
		Me._lblAux_15.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_15.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_15.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblAux_15.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_15, CType(15, Short))
		Me._lblAux_15.Location = New System.Drawing.Point(200, 85)
		Me._lblAux_15.Name = "_lblAux_15"
		Me._lblAux_15.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_15.Size = New System.Drawing.Size(12, 14)
		Me._lblAux_15.TabIndex = 61
		Me._lblAux_15.Text = "-"
		Me._lblAux_15.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_lblAux_16
		'
		Me._lblAux_16.AutoSize = True
		Me._lblAux_16.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_16.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_16.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblAux_16.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_16, CType(16, Short))
		Me._lblAux_16.Location = New System.Drawing.Point(200, 113)
		Me._lblAux_16.Name = "_lblAux_16"
		Me._lblAux_16.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_16.Size = New System.Drawing.Size(12, 14)
		Me._lblAux_16.TabIndex = 68
		Me._lblAux_16.Text = "-"
		Me._lblAux_16.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_lblAux_17
		'
		Me._lblAux_17.AutoSize = True
		Me._lblAux_17.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_17.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_17.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblAux_17.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_17, CType(17, Short))
		Me._lblAux_17.Location = New System.Drawing.Point(300, 26)
		Me._lblAux_17.Name = "_lblAux_17"
		Me._lblAux_17.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_17.Size = New System.Drawing.Size(17, 14)
		Me._lblAux_17.TabIndex = 49
		Me._lblAux_17.Text = "="
		Me._lblAux_17.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_lblAux_18
		'
		Me._lblAux_18.AutoSize = True
		Me._lblAux_18.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_18.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_18.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblAux_18.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_18, CType(18, Short))
		Me._lblAux_18.Location = New System.Drawing.Point(300, 85)
		Me._lblAux_18.Name = "_lblAux_18"
		Me._lblAux_18.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_18.Size = New System.Drawing.Size(17, 14)
		Me._lblAux_18.TabIndex = 63
		Me._lblAux_18.Text = "="
		Me._lblAux_18.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_lblAux_19
		'
		Me._lblAux_19.AutoSize = True
		Me._lblAux_19.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_19.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_19.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblAux_19.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_19, CType(19, Short))
		Me._lblAux_19.Location = New System.Drawing.Point(300, 113)
		Me._lblAux_19.Name = "_lblAux_19"
		Me._lblAux_19.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_19.Size = New System.Drawing.Size(17, 14)
		Me._lblAux_19.TabIndex = 70
		Me._lblAux_19.Text = "="
		Me._lblAux_19.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_lblAux_20
		'
		Me._lblAux_20.AutoSize = True
		Me._lblAux_20.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_20.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_20.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_20, CType(20, Short))
		Me._lblAux_20.Location = New System.Drawing.Point(4, 56)
		Me._lblAux_20.Name = "_lblAux_20"
		Me._lblAux_20.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_20.Size = New System.Drawing.Size(38, 13)
		Me._lblAux_20.TabIndex = 51
		Me._lblAux_20.Text = "Icms:"
		'
		'_lblAux_21
		'
		Me._lblAux_21.AutoSize = True
		Me._lblAux_21.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_21.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_21.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblAux_21.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_21, CType(21, Short))
		Me._lblAux_21.Location = New System.Drawing.Point(200, 55)
		Me._lblAux_21.Name = "_lblAux_21"
		Me._lblAux_21.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_21.Size = New System.Drawing.Size(12, 14)
		Me._lblAux_21.TabIndex = 54
		Me._lblAux_21.Text = "-"
		Me._lblAux_21.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_lblAux_22
		'
		Me._lblAux_22.AutoSize = True
		Me._lblAux_22.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_22.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_22.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblAux_22.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_22, CType(22, Short))
		Me._lblAux_22.Location = New System.Drawing.Point(300, 55)
		Me._lblAux_22.Name = "_lblAux_22"
		Me._lblAux_22.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_22.Size = New System.Drawing.Size(17, 14)
		Me._lblAux_22.TabIndex = 56
		Me._lblAux_22.Text = "="
		Me._lblAux_22.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_lblAux_48
		'
		Me._lblAux_48.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_48.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_48.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblAux_48.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_48, CType(48, Short))
		Me._lblAux_48.Location = New System.Drawing.Point(116, 8)
		Me._lblAux_48.Name = "_lblAux_48"
		Me._lblAux_48.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_48.Size = New System.Drawing.Size(93, 13)
		Me._lblAux_48.TabIndex = 41
		Me._lblAux_48.Text = "Novo Valor"
		Me._lblAux_48.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_lblAux_51
		'
		Me._lblAux_51.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_51.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_51.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblAux_51.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_51, CType(51, Short))
		Me._lblAux_51.Location = New System.Drawing.Point(212, 8)
		Me._lblAux_51.Name = "_lblAux_51"
		Me._lblAux_51.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_51.Size = New System.Drawing.Size(93, 13)
		Me._lblAux_51.TabIndex = 42
		Me._lblAux_51.Text = "Valor Anterior"
		Me._lblAux_51.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_lblAux_52
		'
		Me._lblAux_52.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_52.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_52.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblAux_52.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_52, CType(52, Short))
		Me._lblAux_52.Location = New System.Drawing.Point(313, 8)
		Me._lblAux_52.Name = "_lblAux_52"
		Me._lblAux_52.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_52.Size = New System.Drawing.Size(93, 13)
		Me._lblAux_52.TabIndex = 43
		Me._lblAux_52.Text = "Diferença"
		Me._lblAux_52.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_fmeAux_4
		'
		Me._fmeAux_4.BackColor = System.Drawing.SystemColors.Control
		Me._fmeAux_4.Controls.Add(Me.txtTabCod_IdAliqCofins)
		Me._fmeAux_4.Controls.Add(Me.txtTabCod_IdAliqPis)
		Me._fmeAux_4.Controls.Add(Me.txtTabCod_IdAliqIcms2)
		Me._fmeAux_4.Controls.Add(Me.txtTabCod_IdAliqIcms1)
		Me._fmeAux_4.Controls.Add(Me.txtVlrAliquotaIcms1)
		Me._fmeAux_4.Controls.Add(Me.txtVlrAliquotaPis)
		Me._fmeAux_4.Controls.Add(Me.txtVlrAliquotaCofins)
		Me._fmeAux_4.Controls.Add(Me.txtVlrAliquotaIcms2)
		Me._fmeAux_4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._fmeAux_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAux.SetIndex(Me._fmeAux_4, CType(4, Short))
		Me._fmeAux_4.Location = New System.Drawing.Point(415, 4)
		Me._fmeAux_4.Name = "_fmeAux_4"
		Me._fmeAux_4.Padding = New System.Windows.Forms.Padding(0)
		Me._fmeAux_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fmeAux_4.Size = New System.Drawing.Size(145, 137)
		Me._fmeAux_4.TabIndex = 72
		Me._fmeAux_4.TabStop = False
		Me._fmeAux_4.Text = "Aliquotas"
		'
		'txtTabCod_IdAliqCofins
		'
		Me.txtTabCod_IdAliqCofins.AcceptsReturn = True
		Me.txtTabCod_IdAliqCofins.BackColor = System.Drawing.SystemColors.Control
		Me.txtTabCod_IdAliqCofins.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTabCod_IdAliqCofins.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtTabCod_IdAliqCofins.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTabCod_IdAliqCofins.Location = New System.Drawing.Point(14, 110)
		Me.txtTabCod_IdAliqCofins.MaxLength = 11
		Me.txtTabCod_IdAliqCofins.Name = "txtTabCod_IdAliqCofins"
		Me.txtTabCod_IdAliqCofins.ReadOnly = True
		Me.txtTabCod_IdAliqCofins.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTabCod_IdAliqCofins.Size = New System.Drawing.Size(57, 18)
		Me.txtTabCod_IdAliqCofins.TabIndex = 79
		Me.txtTabCod_IdAliqCofins.TabStop = False
		Me.txtTabCod_IdAliqCofins.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtTabCod_IdAliqPis
		'
		Me.txtTabCod_IdAliqPis.AcceptsReturn = True
		Me.txtTabCod_IdAliqPis.BackColor = System.Drawing.SystemColors.Control
		Me.txtTabCod_IdAliqPis.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTabCod_IdAliqPis.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtTabCod_IdAliqPis.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTabCod_IdAliqPis.Location = New System.Drawing.Point(14, 81)
		Me.txtTabCod_IdAliqPis.MaxLength = 11
		Me.txtTabCod_IdAliqPis.Name = "txtTabCod_IdAliqPis"
		Me.txtTabCod_IdAliqPis.ReadOnly = True
		Me.txtTabCod_IdAliqPis.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTabCod_IdAliqPis.Size = New System.Drawing.Size(57, 18)
		Me.txtTabCod_IdAliqPis.TabIndex = 77
		Me.txtTabCod_IdAliqPis.TabStop = False
		Me.txtTabCod_IdAliqPis.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtTabCod_IdAliqIcms2
		'
		Me.txtTabCod_IdAliqIcms2.AcceptsReturn = True
		Me.txtTabCod_IdAliqIcms2.BackColor = System.Drawing.SystemColors.Control
		Me.txtTabCod_IdAliqIcms2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTabCod_IdAliqIcms2.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtTabCod_IdAliqIcms2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTabCod_IdAliqIcms2.Location = New System.Drawing.Point(14, 52)
		Me.txtTabCod_IdAliqIcms2.MaxLength = 11
		Me.txtTabCod_IdAliqIcms2.Name = "txtTabCod_IdAliqIcms2"
		Me.txtTabCod_IdAliqIcms2.ReadOnly = True
		Me.txtTabCod_IdAliqIcms2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTabCod_IdAliqIcms2.Size = New System.Drawing.Size(57, 18)
		Me.txtTabCod_IdAliqIcms2.TabIndex = 75
		Me.txtTabCod_IdAliqIcms2.TabStop = False
		Me.txtTabCod_IdAliqIcms2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtTabCod_IdAliqIcms1
		'
		Me.txtTabCod_IdAliqIcms1.AcceptsReturn = True
		Me.txtTabCod_IdAliqIcms1.BackColor = System.Drawing.SystemColors.Control
		Me.txtTabCod_IdAliqIcms1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTabCod_IdAliqIcms1.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtTabCod_IdAliqIcms1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTabCod_IdAliqIcms1.Location = New System.Drawing.Point(14, 23)
		Me.txtTabCod_IdAliqIcms1.MaxLength = 11
		Me.txtTabCod_IdAliqIcms1.Name = "txtTabCod_IdAliqIcms1"
		Me.txtTabCod_IdAliqIcms1.ReadOnly = True
		Me.txtTabCod_IdAliqIcms1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTabCod_IdAliqIcms1.Size = New System.Drawing.Size(57, 18)
		Me.txtTabCod_IdAliqIcms1.TabIndex = 73
		Me.txtTabCod_IdAliqIcms1.TabStop = False
		Me.txtTabCod_IdAliqIcms1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtVlrAliquotaIcms1
		'
		Me.txtVlrAliquotaIcms1.AcceptsReturn = True
		Me.txtVlrAliquotaIcms1.BackColor = System.Drawing.SystemColors.Window
		Me.txtVlrAliquotaIcms1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtVlrAliquotaIcms1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtVlrAliquotaIcms1.Location = New System.Drawing.Point(80, 23)
		Me.txtVlrAliquotaIcms1.MaxLength = 11
		Me.txtVlrAliquotaIcms1.Name = "txtVlrAliquotaIcms1"
		Me.txtVlrAliquotaIcms1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtVlrAliquotaIcms1.Size = New System.Drawing.Size(54, 21)
		Me.txtVlrAliquotaIcms1.TabIndex = 74
		Me.txtVlrAliquotaIcms1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtVlrAliquotaPis
		'
		Me.txtVlrAliquotaPis.AcceptsReturn = True
		Me.txtVlrAliquotaPis.BackColor = System.Drawing.SystemColors.Window
		Me.txtVlrAliquotaPis.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtVlrAliquotaPis.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtVlrAliquotaPis.Location = New System.Drawing.Point(80, 81)
		Me.txtVlrAliquotaPis.MaxLength = 11
		Me.txtVlrAliquotaPis.Name = "txtVlrAliquotaPis"
		Me.txtVlrAliquotaPis.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtVlrAliquotaPis.Size = New System.Drawing.Size(54, 21)
		Me.txtVlrAliquotaPis.TabIndex = 78
		Me.txtVlrAliquotaPis.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtVlrAliquotaCofins
		'
		Me.txtVlrAliquotaCofins.AcceptsReturn = True
		Me.txtVlrAliquotaCofins.BackColor = System.Drawing.SystemColors.Window
		Me.txtVlrAliquotaCofins.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtVlrAliquotaCofins.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtVlrAliquotaCofins.Location = New System.Drawing.Point(80, 110)
		Me.txtVlrAliquotaCofins.MaxLength = 11
		Me.txtVlrAliquotaCofins.Name = "txtVlrAliquotaCofins"
		Me.txtVlrAliquotaCofins.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtVlrAliquotaCofins.Size = New System.Drawing.Size(54, 21)
		Me.txtVlrAliquotaCofins.TabIndex = 80
		Me.txtVlrAliquotaCofins.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtVlrAliquotaIcms2
		'
		Me.txtVlrAliquotaIcms2.AcceptsReturn = True
		Me.txtVlrAliquotaIcms2.BackColor = System.Drawing.SystemColors.Window
		Me.txtVlrAliquotaIcms2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtVlrAliquotaIcms2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtVlrAliquotaIcms2.Location = New System.Drawing.Point(80, 52)
		Me.txtVlrAliquotaIcms2.MaxLength = 11
		Me.txtVlrAliquotaIcms2.Name = "txtVlrAliquotaIcms2"
		Me.txtVlrAliquotaIcms2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtVlrAliquotaIcms2.Size = New System.Drawing.Size(54, 21)
		Me.txtVlrAliquotaIcms2.TabIndex = 76
		Me.txtVlrAliquotaIcms2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'_fmeAux_2
		'
		Me._fmeAux_2.BackColor = System.Drawing.SystemColors.Control
		Me._fmeAux_2.Controls.Add(Me.txtVlrCofins)
		Me._fmeAux_2.Controls.Add(Me.txtVlrPis)
		Me._fmeAux_2.Controls.Add(Me.txtVlrIcms1)
		Me._fmeAux_2.Controls.Add(Me.txtTabCod_IdVlrCofins)
		Me._fmeAux_2.Controls.Add(Me.txtTabCod_IdVlrPis)
		Me._fmeAux_2.Controls.Add(Me.txtTabCod_IdVlrIcms1)
		Me._fmeAux_2.Controls.Add(Me.txtTabCod_IdVlrIcms2)
		Me._fmeAux_2.Controls.Add(Me.txtVlrIcms2)
		Me._fmeAux_2.Controls.Add(Me.txtVlrIcms2_Anterior)
		Me._fmeAux_2.Controls.Add(Me.txtVlrIcms2_Nova)
		Me._fmeAux_2.Controls.Add(Me.txtVlrCofins_Anterior)
		Me._fmeAux_2.Controls.Add(Me.txtVlrPis_Anterior)
		Me._fmeAux_2.Controls.Add(Me.txtVlrIcms1_Anterior)
		Me._fmeAux_2.Controls.Add(Me.txtVlrCofins_Nova)
		Me._fmeAux_2.Controls.Add(Me.txtVlrPis_Nova)
		Me._fmeAux_2.Controls.Add(Me.txtVlrIcms1_Nova)
		Me._fmeAux_2.Controls.Add(Me._lblAux_11)
		Me._fmeAux_2.Controls.Add(Me._lblAux_12)
		Me._fmeAux_2.Controls.Add(Me._lblAux_13)
		Me._fmeAux_2.Controls.Add(Me._lblAux_37)
		Me._fmeAux_2.Controls.Add(Me._lblAux_40)
		Me._fmeAux_2.Controls.Add(Me._lblAux_41)
		Me._fmeAux_2.Controls.Add(Me._lblAux_42)
		Me._fmeAux_2.Controls.Add(Me._lblAux_43)
		Me._fmeAux_2.Controls.Add(Me._lblAux_44)
		Me._fmeAux_2.Controls.Add(Me._lblAux_45)
		Me._fmeAux_2.Controls.Add(Me._lblAux_46)
		Me._fmeAux_2.Controls.Add(Me._lblAux_47)
		Me._fmeAux_2.Controls.Add(Me._lblAux_50)
		Me._fmeAux_2.Controls.Add(Me._lblAux_53)
		Me._fmeAux_2.Controls.Add(Me._lblAux_54)
		Me._fmeAux_2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._fmeAux_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAux.SetIndex(Me._fmeAux_2, CType(2, Short))
		Me._fmeAux_2.Location = New System.Drawing.Point(566, 4)
		Me._fmeAux_2.Name = "_fmeAux_2"
		Me._fmeAux_2.Padding = New System.Windows.Forms.Padding(0)
		Me._fmeAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fmeAux_2.Size = New System.Drawing.Size(413, 137)
		Me._fmeAux_2.TabIndex = 81
		Me._fmeAux_2.TabStop = False
		Me._fmeAux_2.Text = "Valores"
		'
		'txtVlrCofins
		'
		Me.txtVlrCofins.AcceptsReturn = True
		Me.txtVlrCofins.BackColor = System.Drawing.SystemColors.Window
		Me.txtVlrCofins.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtVlrCofins.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtVlrCofins.Location = New System.Drawing.Point(320, 110)
		Me.txtVlrCofins.MaxLength = 11
		Me.txtVlrCofins.Name = "txtVlrCofins"
		Me.txtVlrCofins.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtVlrCofins.Size = New System.Drawing.Size(90, 21)
		Me.txtVlrCofins.TabIndex = 112
		Me.txtVlrCofins.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtVlrPis
		'
		Me.txtVlrPis.AcceptsReturn = True
		Me.txtVlrPis.BackColor = System.Drawing.SystemColors.Window
		Me.txtVlrPis.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtVlrPis.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtVlrPis.Location = New System.Drawing.Point(320, 81)
		Me.txtVlrPis.MaxLength = 11
		Me.txtVlrPis.Name = "txtVlrPis"
		Me.txtVlrPis.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtVlrPis.Size = New System.Drawing.Size(90, 21)
		Me.txtVlrPis.TabIndex = 105
		Me.txtVlrPis.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtVlrIcms1
		'
		Me.txtVlrIcms1.AcceptsReturn = True
		Me.txtVlrIcms1.BackColor = System.Drawing.SystemColors.Window
		Me.txtVlrIcms1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtVlrIcms1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtVlrIcms1.Location = New System.Drawing.Point(320, 23)
		Me.txtVlrIcms1.MaxLength = 11
		Me.txtVlrIcms1.Name = "txtVlrIcms1"
		Me.txtVlrIcms1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtVlrIcms1.Size = New System.Drawing.Size(90, 21)
		Me.txtVlrIcms1.TabIndex = 91
		Me.txtVlrIcms1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtTabCod_IdVlrCofins
		'
		Me.txtTabCod_IdVlrCofins.AcceptsReturn = True
		Me.txtTabCod_IdVlrCofins.BackColor = System.Drawing.SystemColors.Control
		Me.txtTabCod_IdVlrCofins.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTabCod_IdVlrCofins.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtTabCod_IdVlrCofins.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTabCod_IdVlrCofins.Location = New System.Drawing.Point(48, 110)
		Me.txtTabCod_IdVlrCofins.MaxLength = 11
		Me.txtTabCod_IdVlrCofins.Name = "txtTabCod_IdVlrCofins"
		Me.txtTabCod_IdVlrCofins.ReadOnly = True
		Me.txtTabCod_IdVlrCofins.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTabCod_IdVlrCofins.Size = New System.Drawing.Size(59, 18)
		Me.txtTabCod_IdVlrCofins.TabIndex = 107
		Me.txtTabCod_IdVlrCofins.TabStop = False
		Me.txtTabCod_IdVlrCofins.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtTabCod_IdVlrPis
		'
		Me.txtTabCod_IdVlrPis.AcceptsReturn = True
		Me.txtTabCod_IdVlrPis.BackColor = System.Drawing.SystemColors.Control
		Me.txtTabCod_IdVlrPis.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTabCod_IdVlrPis.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtTabCod_IdVlrPis.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTabCod_IdVlrPis.Location = New System.Drawing.Point(48, 81)
		Me.txtTabCod_IdVlrPis.MaxLength = 11
		Me.txtTabCod_IdVlrPis.Name = "txtTabCod_IdVlrPis"
		Me.txtTabCod_IdVlrPis.ReadOnly = True
		Me.txtTabCod_IdVlrPis.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTabCod_IdVlrPis.Size = New System.Drawing.Size(59, 18)
		Me.txtTabCod_IdVlrPis.TabIndex = 100
		Me.txtTabCod_IdVlrPis.TabStop = False
		Me.txtTabCod_IdVlrPis.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtTabCod_IdVlrIcms1
		'
		Me.txtTabCod_IdVlrIcms1.AcceptsReturn = True
		Me.txtTabCod_IdVlrIcms1.BackColor = System.Drawing.SystemColors.Control
		Me.txtTabCod_IdVlrIcms1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTabCod_IdVlrIcms1.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtTabCod_IdVlrIcms1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTabCod_IdVlrIcms1.Location = New System.Drawing.Point(48, 23)
		Me.txtTabCod_IdVlrIcms1.MaxLength = 11
		Me.txtTabCod_IdVlrIcms1.Name = "txtTabCod_IdVlrIcms1"
		Me.txtTabCod_IdVlrIcms1.ReadOnly = True
		Me.txtTabCod_IdVlrIcms1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTabCod_IdVlrIcms1.Size = New System.Drawing.Size(59, 18)
		Me.txtTabCod_IdVlrIcms1.TabIndex = 86
		Me.txtTabCod_IdVlrIcms1.TabStop = False
		Me.txtTabCod_IdVlrIcms1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtTabCod_IdVlrIcms2
		'
		Me.txtTabCod_IdVlrIcms2.AcceptsReturn = True
		Me.txtTabCod_IdVlrIcms2.BackColor = System.Drawing.SystemColors.Control
		Me.txtTabCod_IdVlrIcms2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTabCod_IdVlrIcms2.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtTabCod_IdVlrIcms2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTabCod_IdVlrIcms2.Location = New System.Drawing.Point(48, 52)
		Me.txtTabCod_IdVlrIcms2.MaxLength = 11
		Me.txtTabCod_IdVlrIcms2.Name = "txtTabCod_IdVlrIcms2"
		Me.txtTabCod_IdVlrIcms2.ReadOnly = True
		Me.txtTabCod_IdVlrIcms2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTabCod_IdVlrIcms2.Size = New System.Drawing.Size(59, 18)
		Me.txtTabCod_IdVlrIcms2.TabIndex = 93
		Me.txtTabCod_IdVlrIcms2.TabStop = False
		Me.txtTabCod_IdVlrIcms2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtVlrIcms2
		'
		Me.txtVlrIcms2.AcceptsReturn = True
		Me.txtVlrIcms2.BackColor = System.Drawing.SystemColors.Window
		Me.txtVlrIcms2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtVlrIcms2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtVlrIcms2.Location = New System.Drawing.Point(320, 52)
		Me.txtVlrIcms2.MaxLength = 11
		Me.txtVlrIcms2.Name = "txtVlrIcms2"
		Me.txtVlrIcms2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtVlrIcms2.Size = New System.Drawing.Size(90, 21)
		Me.txtVlrIcms2.TabIndex = 98
		Me.txtVlrIcms2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtVlrIcms2_Anterior
		'
		Me.txtVlrIcms2_Anterior.AcceptsReturn = True
		Me.txtVlrIcms2_Anterior.BackColor = System.Drawing.SystemColors.Window
		Me.txtVlrIcms2_Anterior.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtVlrIcms2_Anterior.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtVlrIcms2_Anterior.Location = New System.Drawing.Point(217, 52)
		Me.txtVlrIcms2_Anterior.MaxLength = 11
		Me.txtVlrIcms2_Anterior.Name = "txtVlrIcms2_Anterior"
		Me.txtVlrIcms2_Anterior.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtVlrIcms2_Anterior.Size = New System.Drawing.Size(90, 21)
		Me.txtVlrIcms2_Anterior.TabIndex = 96
		Me.txtVlrIcms2_Anterior.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtVlrIcms2_Nova
		'
		Me.txtVlrIcms2_Nova.AcceptsReturn = True
		Me.txtVlrIcms2_Nova.BackColor = System.Drawing.SystemColors.Window
		Me.txtVlrIcms2_Nova.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtVlrIcms2_Nova.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtVlrIcms2_Nova.Location = New System.Drawing.Point(113, 52)
		Me.txtVlrIcms2_Nova.MaxLength = 11
		Me.txtVlrIcms2_Nova.Name = "txtVlrIcms2_Nova"
		Me.txtVlrIcms2_Nova.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtVlrIcms2_Nova.Size = New System.Drawing.Size(87, 21)
		Me.txtVlrIcms2_Nova.TabIndex = 94
		Me.txtVlrIcms2_Nova.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtVlrCofins_Anterior
		'
		Me.txtVlrCofins_Anterior.AcceptsReturn = True
		Me.txtVlrCofins_Anterior.BackColor = System.Drawing.SystemColors.Window
		Me.txtVlrCofins_Anterior.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtVlrCofins_Anterior.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtVlrCofins_Anterior.Location = New System.Drawing.Point(217, 110)
		Me.txtVlrCofins_Anterior.MaxLength = 11
		Me.txtVlrCofins_Anterior.Name = "txtVlrCofins_Anterior"
		Me.txtVlrCofins_Anterior.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtVlrCofins_Anterior.Size = New System.Drawing.Size(90, 21)
		Me.txtVlrCofins_Anterior.TabIndex = 110
		Me.txtVlrCofins_Anterior.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtVlrPis_Anterior
		'
		Me.txtVlrPis_Anterior.AcceptsReturn = True
		Me.txtVlrPis_Anterior.BackColor = System.Drawing.SystemColors.Window
		Me.txtVlrPis_Anterior.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtVlrPis_Anterior.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtVlrPis_Anterior.Location = New System.Drawing.Point(217, 81)
		Me.txtVlrPis_Anterior.MaxLength = 11
		Me.txtVlrPis_Anterior.Name = "txtVlrPis_Anterior"
		Me.txtVlrPis_Anterior.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtVlrPis_Anterior.Size = New System.Drawing.Size(90, 21)
		Me.txtVlrPis_Anterior.TabIndex = 103
		Me.txtVlrPis_Anterior.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtVlrIcms1_Anterior
		'
		Me.txtVlrIcms1_Anterior.AcceptsReturn = True
		Me.txtVlrIcms1_Anterior.BackColor = System.Drawing.SystemColors.Window
		Me.txtVlrIcms1_Anterior.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtVlrIcms1_Anterior.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtVlrIcms1_Anterior.Location = New System.Drawing.Point(217, 23)
		Me.txtVlrIcms1_Anterior.MaxLength = 11
		Me.txtVlrIcms1_Anterior.Name = "txtVlrIcms1_Anterior"
		Me.txtVlrIcms1_Anterior.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtVlrIcms1_Anterior.Size = New System.Drawing.Size(90, 21)
		Me.txtVlrIcms1_Anterior.TabIndex = 89
		Me.txtVlrIcms1_Anterior.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtVlrCofins_Nova
		'
		Me.txtVlrCofins_Nova.AcceptsReturn = True
		Me.txtVlrCofins_Nova.BackColor = System.Drawing.SystemColors.Window
		Me.txtVlrCofins_Nova.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtVlrCofins_Nova.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtVlrCofins_Nova.Location = New System.Drawing.Point(113, 110)
		Me.txtVlrCofins_Nova.MaxLength = 11
		Me.txtVlrCofins_Nova.Name = "txtVlrCofins_Nova"
		Me.txtVlrCofins_Nova.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtVlrCofins_Nova.Size = New System.Drawing.Size(87, 21)
		Me.txtVlrCofins_Nova.TabIndex = 108
		Me.txtVlrCofins_Nova.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtVlrPis_Nova
		'
		Me.txtVlrPis_Nova.AcceptsReturn = True
		Me.txtVlrPis_Nova.BackColor = System.Drawing.SystemColors.Window
		Me.txtVlrPis_Nova.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtVlrPis_Nova.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtVlrPis_Nova.Location = New System.Drawing.Point(113, 81)
		Me.txtVlrPis_Nova.MaxLength = 11
		Me.txtVlrPis_Nova.Name = "txtVlrPis_Nova"
		Me.txtVlrPis_Nova.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtVlrPis_Nova.Size = New System.Drawing.Size(87, 21)
		Me.txtVlrPis_Nova.TabIndex = 101
		Me.txtVlrPis_Nova.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtVlrIcms1_Nova
		'
		Me.txtVlrIcms1_Nova.AcceptsReturn = True
		Me.txtVlrIcms1_Nova.BackColor = System.Drawing.SystemColors.Window
		Me.txtVlrIcms1_Nova.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtVlrIcms1_Nova.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtVlrIcms1_Nova.Location = New System.Drawing.Point(113, 23)
		Me.txtVlrIcms1_Nova.MaxLength = 11
		Me.txtVlrIcms1_Nova.Name = "txtVlrIcms1_Nova"
		Me.txtVlrIcms1_Nova.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtVlrIcms1_Nova.Size = New System.Drawing.Size(87, 21)
		Me.txtVlrIcms1_Nova.TabIndex = 87
		Me.txtVlrIcms1_Nova.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'_lblAux_11
		'
		Me._lblAux_11.AutoSize = True
		Me._lblAux_11.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_11.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_11.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_11, CType(11, Short))
		Me._lblAux_11.Location = New System.Drawing.Point(4, 114)
		Me._lblAux_11.Name = "_lblAux_11"
		Me._lblAux_11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_11.Size = New System.Drawing.Size(44, 13)
		Me._lblAux_11.TabIndex = 106
		Me._lblAux_11.Text = "Cofins:"
		'
		'_lblAux_12
		'
		Me._lblAux_12.AutoSize = True
		Me._lblAux_12.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_12.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_12.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_12, CType(12, Short))
		Me._lblAux_12.Location = New System.Drawing.Point(4, 85)
		Me._lblAux_12.Name = "_lblAux_12"
		Me._lblAux_12.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_12.Size = New System.Drawing.Size(26, 13)
		Me._lblAux_12.TabIndex = 99
		Me._lblAux_12.Text = "Pis:"
		'
		'_lblAux_13
		'
		Me._lblAux_13.AutoSize = True
		Me._lblAux_13.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_13.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_13.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_13, CType(13, Short))
		Me._lblAux_13.Location = New System.Drawing.Point(4, 27)
		Me._lblAux_13.Name = "_lblAux_13"
		Me._lblAux_13.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_13.Size = New System.Drawing.Size(38, 13)
		Me._lblAux_13.TabIndex = 85
		Me._lblAux_13.Text = "Icms:"
		'
		'_lblAux_37
		'
		Me._lblAux_37.AutoSize = True
		Me._lblAux_37.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_37.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_37.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_37, CType(37, Short))
		Me._lblAux_37.Location = New System.Drawing.Point(4, 56)
		Me._lblAux_37.Name = "_lblAux_37"
		Me._lblAux_37.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_37.Size = New System.Drawing.Size(38, 13)
		Me._lblAux_37.TabIndex = 92
		Me._lblAux_37.Text = "Icms:"
		'
		'_lblAux_40
		'
		Me._lblAux_40.AutoSize = True
		Me._lblAux_40.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_40.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_40.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblAux_40.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_40, CType(40, Short))
		Me._lblAux_40.Location = New System.Drawing.Point(307, 56)
		Me._lblAux_40.Name = "_lblAux_40"
		Me._lblAux_40.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_40.Size = New System.Drawing.Size(17, 14)
		Me._lblAux_40.TabIndex = 97
		Me._lblAux_40.Text = "="
		Me._lblAux_40.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_lblAux_41
		'
		Me._lblAux_41.AutoSize = True
		Me._lblAux_41.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_41.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_41.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblAux_41.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_41, CType(41, Short))
		Me._lblAux_41.Location = New System.Drawing.Point(200, 56)
		Me._lblAux_41.Name = "_lblAux_41"
		Me._lblAux_41.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_41.Size = New System.Drawing.Size(20, 14)
		Me._lblAux_41.TabIndex = 95
		Me._lblAux_41.Text = " - "
		Me._lblAux_41.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_lblAux_42
		'
		Me._lblAux_42.AutoSize = True
		Me._lblAux_42.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_42.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_42.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblAux_42.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_42, CType(42, Short))
		Me._lblAux_42.Location = New System.Drawing.Point(307, 114)
		Me._lblAux_42.Name = "_lblAux_42"
		Me._lblAux_42.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_42.Size = New System.Drawing.Size(17, 14)
		Me._lblAux_42.TabIndex = 111
		Me._lblAux_42.Text = "="
		Me._lblAux_42.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_lblAux_43
		'
		Me._lblAux_43.AutoSize = True
		Me._lblAux_43.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_43.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_43.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblAux_43.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_43, CType(43, Short))
		Me._lblAux_43.Location = New System.Drawing.Point(307, 85)
		Me._lblAux_43.Name = "_lblAux_43"
		Me._lblAux_43.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_43.Size = New System.Drawing.Size(17, 14)
		Me._lblAux_43.TabIndex = 104
		Me._lblAux_43.Text = "="
		Me._lblAux_43.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_lblAux_44
		'
		Me._lblAux_44.AutoSize = True
		Me._lblAux_44.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_44.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_44.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblAux_44.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_44, CType(44, Short))
		Me._lblAux_44.Location = New System.Drawing.Point(307, 27)
		Me._lblAux_44.Name = "_lblAux_44"
		Me._lblAux_44.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_44.Size = New System.Drawing.Size(17, 14)
		Me._lblAux_44.TabIndex = 90
		Me._lblAux_44.Text = "="
		Me._lblAux_44.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_lblAux_45
		'
		Me._lblAux_45.AutoSize = True
		Me._lblAux_45.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_45.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_45.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblAux_45.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_45, CType(45, Short))
		Me._lblAux_45.Location = New System.Drawing.Point(200, 114)
		Me._lblAux_45.Name = "_lblAux_45"
		Me._lblAux_45.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_45.Size = New System.Drawing.Size(20, 14)
		Me._lblAux_45.TabIndex = 109
		Me._lblAux_45.Text = " - "
		Me._lblAux_45.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_lblAux_46
		'
		Me._lblAux_46.AutoSize = True
		Me._lblAux_46.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_46.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_46.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblAux_46.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_46, CType(46, Short))
		Me._lblAux_46.Location = New System.Drawing.Point(200, 85)
		Me._lblAux_46.Name = "_lblAux_46"
		Me._lblAux_46.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_46.Size = New System.Drawing.Size(20, 14)
		Me._lblAux_46.TabIndex = 102
		Me._lblAux_46.Text = " - "
		Me._lblAux_46.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_lblAux_47
		'
		Me._lblAux_47.AutoSize = True
		Me._lblAux_47.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_47.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_47.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblAux_47.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_47, CType(47, Short))
		Me._lblAux_47.Location = New System.Drawing.Point(200, 27)
		Me._lblAux_47.Name = "_lblAux_47"
		Me._lblAux_47.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_47.Size = New System.Drawing.Size(20, 14)
		Me._lblAux_47.TabIndex = 88
		Me._lblAux_47.Text = " - "
		Me._lblAux_47.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_lblAux_50
		'
		Me._lblAux_50.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_50.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_50.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblAux_50.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_50, CType(50, Short))
		Me._lblAux_50.Location = New System.Drawing.Point(107, 8)
		Me._lblAux_50.Name = "_lblAux_50"
		Me._lblAux_50.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_50.Size = New System.Drawing.Size(93, 13)
		Me._lblAux_50.TabIndex = 82
		Me._lblAux_50.Text = "Novo Valor"
		Me._lblAux_50.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_lblAux_53
		'
		Me._lblAux_53.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_53.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_53.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblAux_53.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_53, CType(53, Short))
		Me._lblAux_53.Location = New System.Drawing.Point(214, 8)
		Me._lblAux_53.Name = "_lblAux_53"
		Me._lblAux_53.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_53.Size = New System.Drawing.Size(93, 13)
		Me._lblAux_53.TabIndex = 83
		Me._lblAux_53.Text = "Valor Anterior"
		Me._lblAux_53.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_lblAux_54
		'
		Me._lblAux_54.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_54.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_54.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblAux_54.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_54, CType(54, Short))
		Me._lblAux_54.Location = New System.Drawing.Point(317, 8)
		Me._lblAux_54.Name = "_lblAux_54"
		Me._lblAux_54.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_54.Size = New System.Drawing.Size(93, 13)
		Me._lblAux_54.TabIndex = 84
		Me._lblAux_54.Text = "Diferença"
		Me._lblAux_54.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'cmdGradeIncluirTributacao
		'
		Me.cmdGradeIncluirTributacao.BackColor = System.Drawing.SystemColors.Control
		Me.cmdGradeIncluirTributacao.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdGradeIncluirTributacao.DialogResult = System.Windows.Forms.DialogResult.None
		Me.cmdGradeIncluirTributacao.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdGradeIncluirTributacao.Location = New System.Drawing.Point(877, 167)
		Me.cmdGradeIncluirTributacao.Name = "cmdGradeIncluirTributacao"
		Me.cmdGradeIncluirTributacao.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdGradeIncluirTributacao.Size = New System.Drawing.Size(73, 25)
		Me.cmdGradeIncluirTributacao.TabIndex = 122
		Me.cmdGradeIncluirTributacao.Text = "Adicionar"
		Me.cmdGradeIncluirTributacao.UseVisualStyleBackColor = False
		'
		'_fmeAux_5
		'
		Me._fmeAux_5.BackColor = System.Drawing.SystemColors.Control
		Me._fmeAux_5.Controls.Add(Me.txtRefIcms2)
		Me._fmeAux_5.Controls.Add(Me.txtRefIcms1)
		Me._fmeAux_5.Controls.Add(Me.txtRefPis)
		Me._fmeAux_5.Controls.Add(Me.txtRefCofins)
		Me._fmeAux_5.Controls.Add(Me._lblAux_58)
		Me._fmeAux_5.Controls.Add(Me._lblAux_57)
		Me._fmeAux_5.Controls.Add(Me._lblAux_56)
		Me._fmeAux_5.Controls.Add(Me._lblAux_55)
		Me._fmeAux_5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._fmeAux_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAux.SetIndex(Me._fmeAux_5, CType(5, Short))
		Me._fmeAux_5.Location = New System.Drawing.Point(5, 145)
		Me._fmeAux_5.Name = "_fmeAux_5"
		Me._fmeAux_5.Padding = New System.Windows.Forms.Padding(0)
		Me._fmeAux_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fmeAux_5.Size = New System.Drawing.Size(847, 137)
		Me._fmeAux_5.TabIndex = 113
		Me._fmeAux_5.TabStop = False
		Me._fmeAux_5.Text = "Referências"
		'
		'txtRefIcms2
		'
		Me.txtRefIcms2.AcceptsReturn = True
		Me.txtRefIcms2.BackColor = System.Drawing.SystemColors.Control
		Me.txtRefIcms2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtRefIcms2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtRefIcms2.Location = New System.Drawing.Point(61, 52)
		Me.txtRefIcms2.MaxLength = 100
		Me.txtRefIcms2.Name = "txtRefIcms2"
		Me.txtRefIcms2.ReadOnly = True
		Me.txtRefIcms2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtRefIcms2.Size = New System.Drawing.Size(781, 21)
		Me.txtRefIcms2.TabIndex = 117
		Me.txtRefIcms2.TabStop = False
		'
		'txtRefIcms1
		'
		Me.txtRefIcms1.AcceptsReturn = True
		Me.txtRefIcms1.BackColor = System.Drawing.SystemColors.Control
		Me.txtRefIcms1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtRefIcms1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtRefIcms1.Location = New System.Drawing.Point(61, 23)
		Me.txtRefIcms1.MaxLength = 100
		Me.txtRefIcms1.Name = "txtRefIcms1"
		Me.txtRefIcms1.ReadOnly = True
		Me.txtRefIcms1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtRefIcms1.Size = New System.Drawing.Size(781, 21)
		Me.txtRefIcms1.TabIndex = 115
		Me.txtRefIcms1.TabStop = False
		'
		'txtRefPis
		'
		Me.txtRefPis.AcceptsReturn = True
		Me.txtRefPis.BackColor = System.Drawing.SystemColors.Control
		Me.txtRefPis.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtRefPis.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtRefPis.Location = New System.Drawing.Point(61, 81)
		Me.txtRefPis.MaxLength = 100
		Me.txtRefPis.Name = "txtRefPis"
		Me.txtRefPis.ReadOnly = True
		Me.txtRefPis.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtRefPis.Size = New System.Drawing.Size(781, 21)
		Me.txtRefPis.TabIndex = 119
		Me.txtRefPis.TabStop = False
		'
		'txtRefCofins
		'
		Me.txtRefCofins.AcceptsReturn = True
		Me.txtRefCofins.BackColor = System.Drawing.SystemColors.Control
		Me.txtRefCofins.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtRefCofins.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtRefCofins.Location = New System.Drawing.Point(61, 110)
		Me.txtRefCofins.MaxLength = 100
		Me.txtRefCofins.Name = "txtRefCofins"
		Me.txtRefCofins.ReadOnly = True
		Me.txtRefCofins.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtRefCofins.Size = New System.Drawing.Size(781, 21)
		Me.txtRefCofins.TabIndex = 121
		Me.txtRefCofins.TabStop = False
		'
		'_lblAux_58
		'
		Me._lblAux_58.AutoSize = True
		Me._lblAux_58.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_58.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_58.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_58, CType(58, Short))
		Me._lblAux_58.Location = New System.Drawing.Point(5, 27)
		Me._lblAux_58.Name = "_lblAux_58"
		Me._lblAux_58.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_58.Size = New System.Drawing.Size(38, 13)
		Me._lblAux_58.TabIndex = 114
		Me._lblAux_58.Text = "Icms:"
		'
		'_lblAux_57
		'
		Me._lblAux_57.AutoSize = True
		Me._lblAux_57.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_57.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_57.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_57, CType(57, Short))
		Me._lblAux_57.Location = New System.Drawing.Point(5, 85)
		Me._lblAux_57.Name = "_lblAux_57"
		Me._lblAux_57.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_57.Size = New System.Drawing.Size(26, 13)
		Me._lblAux_57.TabIndex = 118
		Me._lblAux_57.Text = "Pis:"
		'
		'_lblAux_56
		'
		Me._lblAux_56.AutoSize = True
		Me._lblAux_56.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_56.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_56.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_56, CType(56, Short))
		Me._lblAux_56.Location = New System.Drawing.Point(5, 114)
		Me._lblAux_56.Name = "_lblAux_56"
		Me._lblAux_56.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_56.Size = New System.Drawing.Size(44, 13)
		Me._lblAux_56.TabIndex = 120
		Me._lblAux_56.Text = "Cofins:"
		'
		'_lblAux_55
		'
		Me._lblAux_55.AutoSize = True
		Me._lblAux_55.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_55.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_55.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_55, CType(55, Short))
		Me._lblAux_55.Location = New System.Drawing.Point(5, 56)
		Me._lblAux_55.Name = "_lblAux_55"
		Me._lblAux_55.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_55.Size = New System.Drawing.Size(38, 13)
		Me._lblAux_55.TabIndex = 116
		Me._lblAux_55.Text = "Icms:"
		'
		'_sstItens_TabPage4
		'
		Me._sstItens_TabPage4.Controls.Add(Me._fmeAux_7)
		Me._sstItens_TabPage4.Location = New System.Drawing.Point(4, 22)
		Me._sstItens_TabPage4.Name = "_sstItens_TabPage4"
		Me._sstItens_TabPage4.Size = New System.Drawing.Size(992, 298)
		Me._sstItens_TabPage4.TabIndex = 4
		Me._sstItens_TabPage4.Text = "Visualização"
		'
		'_fmeAux_7
		'
		Me._fmeAux_7.BackColor = System.Drawing.SystemColors.Control
		Me._fmeAux_7.Controls.Add(Me.mfgGradeItensFaturas)
		Me._fmeAux_7.Controls.Add(Me.lblTotalLiq)
		Me._fmeAux_7.Controls.Add(Me.lblTotal)
		Me._fmeAux_7.Controls.Add(Me._lblAux_39)
		Me._fmeAux_7.Controls.Add(Me._lblAux_38)
		Me._fmeAux_7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._fmeAux_7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAux.SetIndex(Me._fmeAux_7, CType(7, Short))
		Me._fmeAux_7.Location = New System.Drawing.Point(3, 11)
		Me._fmeAux_7.Name = "_fmeAux_7"
		Me._fmeAux_7.Padding = New System.Windows.Forms.Padding(0)
		Me._fmeAux_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fmeAux_7.Size = New System.Drawing.Size(986, 284)
		Me._fmeAux_7.TabIndex = 123
		Me._fmeAux_7.TabStop = False
		Me._fmeAux_7.Text = "Vizualização do cálculo"
		'
		'mfgGradeItensFaturas
		'
		Me.mfgGradeItensFaturas.Location = New System.Drawing.Point(-3, 15)
		Me.mfgGradeItensFaturas.Name = "mfgGradeItensFaturas"
		Me.mfgGradeItensFaturas.OcxState = CType(resources.GetObject("mfgGradeItensFaturas.OcxState"), System.Windows.Forms.AxHost.State)
		Me.mfgGradeItensFaturas.Size = New System.Drawing.Size(986, 244)
		Me.mfgGradeItensFaturas.TabIndex = 124
		'
		'lblTotalLiq
		'
		Me.lblTotalLiq.AutoSize = True
		Me.lblTotalLiq.BackColor = System.Drawing.Color.Transparent
		Me.lblTotalLiq.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTotalLiq.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTotalLiq.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblTotalLiq.Location = New System.Drawing.Point(935, 264)
		Me.lblTotalLiq.Name = "lblTotalLiq"
		Me.lblTotalLiq.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTotalLiq.Size = New System.Drawing.Size(31, 13)
		Me.lblTotalLiq.TabIndex = 128
		Me.lblTotalLiq.Text = "0,00"
		Me.lblTotalLiq.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblTotal
		'
		Me.lblTotal.AutoSize = True
		Me.lblTotal.BackColor = System.Drawing.Color.Transparent
		Me.lblTotal.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTotal.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTotal.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblTotal.Location = New System.Drawing.Point(444, 264)
		Me.lblTotal.Name = "lblTotal"
		Me.lblTotal.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTotal.Size = New System.Drawing.Size(31, 13)
		Me.lblTotal.TabIndex = 126
		Me.lblTotal.Text = "0,00"
		Me.lblTotal.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'_lblAux_39
		'
		Me._lblAux_39.BackColor = System.Drawing.Color.Transparent
		Me._lblAux_39.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me._lblAux_39.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_39.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblAux_39.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblAux.SetIndex(Me._lblAux_39, CType(39, Short))
		Me._lblAux_39.Location = New System.Drawing.Point(6, 262)
		Me._lblAux_39.Name = "_lblAux_39"
		Me._lblAux_39.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_39.Size = New System.Drawing.Size(473, 17)
		Me._lblAux_39.TabIndex = 125
		Me._lblAux_39.Text = " Valor Total (R$):"
		'
		'_lblAux_38
		'
		Me._lblAux_38.BackColor = System.Drawing.Color.Transparent
		Me._lblAux_38.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me._lblAux_38.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_38.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblAux_38.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblAux.SetIndex(Me._lblAux_38, CType(38, Short))
		Me._lblAux_38.Location = New System.Drawing.Point(498, 262)
		Me._lblAux_38.Name = "_lblAux_38"
		Me._lblAux_38.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_38.Size = New System.Drawing.Size(472, 17)
		Me._lblAux_38.TabIndex = 127
		Me._lblAux_38.Text = " Valor Liquido (R$):"
		'
		'_sstItens_TabPage5
		'
		Me._sstItens_TabPage5.Controls.Add(Me.fmeDadosUc)
		Me._sstItens_TabPage5.Location = New System.Drawing.Point(4, 22)
		Me._sstItens_TabPage5.Name = "_sstItens_TabPage5"
		Me._sstItens_TabPage5.Size = New System.Drawing.Size(992, 298)
		Me._sstItens_TabPage5.TabIndex = 5
		Me._sstItens_TabPage5.Text = "Dados U.C."
		'
		'fmeDadosUc
		'
		Me.fmeDadosUc.BackColor = System.Drawing.SystemColors.Control
		Me.fmeDadosUc.Controls.Add(Me._fmeAux_9)
		Me.fmeDadosUc.Controls.Add(Me.txtIdClasse)
		Me.fmeDadosUc.Controls.Add(Me.txtDescrClasse)
		Me.fmeDadosUc.Controls.Add(Me.txtFase)
		Me.fmeDadosUc.Controls.Add(Me.txtBancoAgencia)
		Me.fmeDadosUc.Controls.Add(Me.txtBancoCC)
		Me.fmeDadosUc.Controls.Add(Me.txtDesBanco)
		Me.fmeDadosUc.Controls.Add(Me.txtRegiao)
		Me.fmeDadosUc.Controls.Add(Me.txtIdBanco)
		Me.fmeDadosUc.Controls.Add(Me.txtTensao)
		Me.fmeDadosUc.Controls.Add(Me.txtCpfCnpjC)
		Me.fmeDadosUc.Controls.Add(Me.txtCpfCnpjUC)
		Me.fmeDadosUc.Controls.Add(Me.txtUnid_Id)
		Me.fmeDadosUc.Controls.Add(Me.txtCons_Id)
		Me.fmeDadosUc.Controls.Add(Me.txtCfop)
		Me.fmeDadosUc.Controls.Add(Me._lblAux_59)
		Me.fmeDadosUc.Controls.Add(Me._lblAux_26)
		Me.fmeDadosUc.Controls.Add(Me._lblAux_30)
		Me.fmeDadosUc.Controls.Add(Me._lblAux_27)
		Me.fmeDadosUc.Controls.Add(Me._lblAux_29)
		Me.fmeDadosUc.Controls.Add(Me._lblAux_28)
		Me.fmeDadosUc.Controls.Add(Me._lblAux_31)
		Me.fmeDadosUc.Controls.Add(Me._lblAux_34)
		Me.fmeDadosUc.Controls.Add(Me._lblAux_35)
		Me.fmeDadosUc.Controls.Add(Me._lblAux_36)
		Me.fmeDadosUc.Controls.Add(Me._lblAux_25)
		Me.fmeDadosUc.Controls.Add(Me._lblAux_24)
		Me.fmeDadosUc.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeDadosUc.Location = New System.Drawing.Point(3, 3)
		Me.fmeDadosUc.Name = "fmeDadosUc"
		Me.fmeDadosUc.Padding = New System.Windows.Forms.Padding(0)
		Me.fmeDadosUc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fmeDadosUc.Size = New System.Drawing.Size(986, 288)
		Me.fmeDadosUc.TabIndex = 129
		Me.fmeDadosUc.TabStop = False
		Me.fmeDadosUc.Text = "Dados Unidade Consumidora / Consumidor"
		'
		'_fmeAux_9
		'
		Me._fmeAux_9.BackColor = System.Drawing.SystemColors.Control
		Me._fmeAux_9.Controls.Add(Me.chktarifa_branca)
		Me._fmeAux_9.Controls.Add(Me.chkleitura_demanda)
		Me._fmeAux_9.Controls.Add(Me.chkmicro_geracao)
		Me._fmeAux_9.Controls.Add(Me.chkleitura_reativo)
		Me._fmeAux_9.Controls.Add(Me.chkparcialmente_cativo)
		Me._fmeAux_9.Controls.Add(Me.chklivre_especial)
		Me._fmeAux_9.Controls.Add(Me.chkicms_demanda_lida)
		Me._fmeAux_9.Controls.Add(Me.chkaliquota_diferenciada)
		Me._fmeAux_9.Controls.Add(Me.chkisento_reativo)
		Me._fmeAux_9.Controls.Add(Me.chkirrigacao_aquicultura)
		Me._fmeAux_9.Controls.Add(Me.chkicms_demanda_isenta)
		Me._fmeAux_9.Controls.Add(Me.chkencargos)
		Me._fmeAux_9.Controls.Add(Me.chkqh)
		Me._fmeAux_9.Controls.Add(Me.chkicms_diferido)
		Me._fmeAux_9.Controls.Add(Me.chkisento_icms)
		Me._fmeAux_9.Controls.Add(Me.chkisento_iluminacao)
		Me._fmeAux_9.Controls.Add(Me.chkvencimento_proximo_mes)
		Me._fmeAux_9.Controls.Add(Me.chklivre_verde)
		Me._fmeAux_9.Controls.Add(Me.chklivre_leitura_consumo)
		Me._fmeAux_9.Controls.Add(Me.chkisento_icms_tusd)
		Me._fmeAux_9.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAux.SetIndex(Me._fmeAux_9, CType(9, Short))
		Me._fmeAux_9.Location = New System.Drawing.Point(1, 101)
		Me._fmeAux_9.Name = "_fmeAux_9"
		Me._fmeAux_9.Padding = New System.Windows.Forms.Padding(0)
		Me._fmeAux_9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fmeAux_9.Size = New System.Drawing.Size(981, 178)
		Me._fmeAux_9.TabIndex = 156
		Me._fmeAux_9.TabStop = False
		Me._fmeAux_9.Text = "Parâmetros"
		'
		'chktarifa_branca
		'
		Me.chktarifa_branca.BackColor = System.Drawing.SystemColors.Control
		Me.chktarifa_branca.Cursor = System.Windows.Forms.Cursors.Default
		Me.chktarifa_branca.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chktarifa_branca.Location = New System.Drawing.Point(134, 63)
		Me.chktarifa_branca.Name = "chktarifa_branca"
		Me.chktarifa_branca.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chktarifa_branca.Size = New System.Drawing.Size(102, 23)
		Me.chktarifa_branca.TabIndex = 171
		Me.chktarifa_branca.Text = "Tarifa Branca"
		Me.chktarifa_branca.UseVisualStyleBackColor = False
		'
		'chkleitura_demanda
		'
		Me.chkleitura_demanda.BackColor = System.Drawing.SystemColors.Control
		Me.chkleitura_demanda.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkleitura_demanda.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkleitura_demanda.Location = New System.Drawing.Point(135, 42)
		Me.chkleitura_demanda.Name = "chkleitura_demanda"
		Me.chkleitura_demanda.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkleitura_demanda.Size = New System.Drawing.Size(103, 19)
		Me.chkleitura_demanda.TabIndex = 160
		Me.chkleitura_demanda.Text = "Leit. Demanda"
		Me.chkleitura_demanda.UseVisualStyleBackColor = False
		'
		'chkmicro_geracao
		'
		Me.chkmicro_geracao.BackColor = System.Drawing.SystemColors.Control
		Me.chkmicro_geracao.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkmicro_geracao.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkmicro_geracao.Location = New System.Drawing.Point(267, 132)
		Me.chkmicro_geracao.Name = "chkmicro_geracao"
		Me.chkmicro_geracao.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkmicro_geracao.Size = New System.Drawing.Size(108, 24)
		Me.chkmicro_geracao.TabIndex = 172
		Me.chkmicro_geracao.Text = "Micro Geração"
		Me.chkmicro_geracao.UseVisualStyleBackColor = False
		'
		'chkleitura_reativo
		'
		Me.chkleitura_reativo.BackColor = System.Drawing.SystemColors.Control
		Me.chkleitura_reativo.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkleitura_reativo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkleitura_reativo.Location = New System.Drawing.Point(2, 36)
		Me.chkleitura_reativo.Name = "chkleitura_reativo"
		Me.chkleitura_reativo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkleitura_reativo.Size = New System.Drawing.Size(90, 28)
		Me.chkleitura_reativo.TabIndex = 159
		Me.chkleitura_reativo.Text = "Leit. Reativo"
		Me.chkleitura_reativo.UseVisualStyleBackColor = False
		'
		'chkparcialmente_cativo
		'
		Me.chkparcialmente_cativo.BackColor = System.Drawing.SystemColors.Control
		Me.chkparcialmente_cativo.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkparcialmente_cativo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkparcialmente_cativo.Location = New System.Drawing.Point(267, 113)
		Me.chkparcialmente_cativo.Name = "chkparcialmente_cativo"
		Me.chkparcialmente_cativo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkparcialmente_cativo.Size = New System.Drawing.Size(102, 17)
		Me.chkparcialmente_cativo.TabIndex = 170
		Me.chkparcialmente_cativo.Text = "Parcial.Cativo"
		Me.chkparcialmente_cativo.UseVisualStyleBackColor = False
		'
		'chklivre_especial
		'
		Me.chklivre_especial.BackColor = System.Drawing.SystemColors.Control
		Me.chklivre_especial.Cursor = System.Windows.Forms.Cursors.Default
		Me.chklivre_especial.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chklivre_especial.Location = New System.Drawing.Point(267, 88)
		Me.chklivre_especial.Name = "chklivre_especial"
		Me.chklivre_especial.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chklivre_especial.Size = New System.Drawing.Size(95, 20)
		Me.chklivre_especial.TabIndex = 168
		Me.chklivre_especial.Text = "Livre Especial"
		Me.chklivre_especial.UseVisualStyleBackColor = False
		'
		'chkicms_demanda_lida
		'
		Me.chkicms_demanda_lida.BackColor = System.Drawing.SystemColors.Control
		Me.chkicms_demanda_lida.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkicms_demanda_lida.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkicms_demanda_lida.Location = New System.Drawing.Point(134, 137)
		Me.chkicms_demanda_lida.Name = "chkicms_demanda_lida"
		Me.chkicms_demanda_lida.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkicms_demanda_lida.Size = New System.Drawing.Size(120, 18)
		Me.chkicms_demanda_lida.TabIndex = 164
		Me.chkicms_demanda_lida.Text = "Icms Dem.Lida"
		Me.chkicms_demanda_lida.UseVisualStyleBackColor = False
		'
		'chkaliquota_diferenciada
		'
		Me.chkaliquota_diferenciada.BackColor = System.Drawing.SystemColors.Control
		Me.chkaliquota_diferenciada.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkaliquota_diferenciada.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkaliquota_diferenciada.Location = New System.Drawing.Point(267, 14)
		Me.chkaliquota_diferenciada.Name = "chkaliquota_diferenciada"
		Me.chkaliquota_diferenciada.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkaliquota_diferenciada.Size = New System.Drawing.Size(95, 26)
		Me.chkaliquota_diferenciada.TabIndex = 166
		Me.chkaliquota_diferenciada.Text = "Aliquota Dif."
		Me.chkaliquota_diferenciada.UseVisualStyleBackColor = False
		'
		'chkisento_reativo
		'
		Me.chkisento_reativo.BackColor = System.Drawing.SystemColors.Control
		Me.chkisento_reativo.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkisento_reativo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkisento_reativo.Location = New System.Drawing.Point(2, 15)
		Me.chkisento_reativo.Name = "chkisento_reativo"
		Me.chkisento_reativo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkisento_reativo.Size = New System.Drawing.Size(106, 28)
		Me.chkisento_reativo.TabIndex = 157
		Me.chkisento_reativo.Text = "Isento Reativo"
		Me.chkisento_reativo.UseVisualStyleBackColor = False
		'
		'chkirrigacao_aquicultura
		'
		Me.chkirrigacao_aquicultura.BackColor = System.Drawing.SystemColors.Control
		Me.chkirrigacao_aquicultura.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkirrigacao_aquicultura.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkirrigacao_aquicultura.Location = New System.Drawing.Point(134, 86)
		Me.chkirrigacao_aquicultura.Name = "chkirrigacao_aquicultura"
		Me.chkirrigacao_aquicultura.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkirrigacao_aquicultura.Size = New System.Drawing.Size(129, 23)
		Me.chkirrigacao_aquicultura.TabIndex = 173
		Me.chkirrigacao_aquicultura.Text = "Irrig./Aquicultor"
		Me.chkirrigacao_aquicultura.UseVisualStyleBackColor = False
		'
		'chkicms_demanda_isenta
		'
		Me.chkicms_demanda_isenta.BackColor = System.Drawing.SystemColors.Control
		Me.chkicms_demanda_isenta.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkicms_demanda_isenta.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkicms_demanda_isenta.Location = New System.Drawing.Point(2, 84)
		Me.chkicms_demanda_isenta.Name = "chkicms_demanda_isenta"
		Me.chkicms_demanda_isenta.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkicms_demanda_isenta.Size = New System.Drawing.Size(126, 28)
		Me.chkicms_demanda_isenta.TabIndex = 163
		Me.chkicms_demanda_isenta.Text = "Icms Dem. Isenta"
		Me.chkicms_demanda_isenta.UseVisualStyleBackColor = False
		'
		'chkencargos
		'
		Me.chkencargos.BackColor = System.Drawing.SystemColors.Control
		Me.chkencargos.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkencargos.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkencargos.Location = New System.Drawing.Point(399, 36)
		Me.chkencargos.Name = "chkencargos"
		Me.chkencargos.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkencargos.Size = New System.Drawing.Size(90, 31)
		Me.chkencargos.TabIndex = 176
		Me.chkencargos.Text = "Encargos"
		Me.chkencargos.UseVisualStyleBackColor = False
		'
		'chkqh
		'
		Me.chkqh.BackColor = System.Drawing.SystemColors.Control
		Me.chkqh.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkqh.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkqh.Location = New System.Drawing.Point(267, 41)
		Me.chkqh.Name = "chkqh"
		Me.chkqh.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkqh.Size = New System.Drawing.Size(72, 19)
		Me.chkqh.TabIndex = 175
		Me.chkqh.Text = "QH"
		Me.chkqh.UseVisualStyleBackColor = False
		'
		'chkicms_diferido
		'
		Me.chkicms_diferido.BackColor = System.Drawing.SystemColors.Control
		Me.chkicms_diferido.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkicms_diferido.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkicms_diferido.Location = New System.Drawing.Point(2, 109)
		Me.chkicms_diferido.Name = "chkicms_diferido"
		Me.chkicms_diferido.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkicms_diferido.Size = New System.Drawing.Size(103, 28)
		Me.chkicms_diferido.TabIndex = 165
		Me.chkicms_diferido.Text = "Icms Diferido"
		Me.chkicms_diferido.UseVisualStyleBackColor = False
		'
		'chkisento_icms
		'
		Me.chkisento_icms.BackColor = System.Drawing.SystemColors.Control
		Me.chkisento_icms.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkisento_icms.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkisento_icms.Location = New System.Drawing.Point(2, 60)
		Me.chkisento_icms.Name = "chkisento_icms"
		Me.chkisento_icms.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkisento_icms.Size = New System.Drawing.Size(109, 28)
		Me.chkisento_icms.TabIndex = 161
		Me.chkisento_icms.Text = "Isento ICMS"
		Me.chkisento_icms.UseVisualStyleBackColor = False
		'
		'chkisento_iluminacao
		'
		Me.chkisento_iluminacao.BackColor = System.Drawing.SystemColors.Control
		Me.chkisento_iluminacao.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkisento_iluminacao.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkisento_iluminacao.Location = New System.Drawing.Point(267, 60)
		Me.chkisento_iluminacao.Name = "chkisento_iluminacao"
		Me.chkisento_iluminacao.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkisento_iluminacao.Size = New System.Drawing.Size(126, 30)
		Me.chkisento_iluminacao.TabIndex = 158
		Me.chkisento_iluminacao.Text = "Isento Iluminação"
		Me.chkisento_iluminacao.UseVisualStyleBackColor = False
		'
		'chklivre_verde
		'
		Me.chklivre_verde.BackColor = System.Drawing.SystemColors.Control
		Me.chklivre_verde.Cursor = System.Windows.Forms.Cursors.Default
		Me.chklivre_verde.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chklivre_verde.Location = New System.Drawing.Point(135, 14)
		Me.chklivre_verde.Name = "chklivre_verde"
		Me.chklivre_verde.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chklivre_verde.Size = New System.Drawing.Size(113, 28)
		Me.chklivre_verde.TabIndex = 169
		Me.chklivre_verde.Text = "Livre Tar.Verde"
		Me.chklivre_verde.UseVisualStyleBackColor = False
		'
		'chklivre_leitura_consumo
		'
		Me.chklivre_leitura_consumo.BackColor = System.Drawing.SystemColors.Control
		Me.chklivre_leitura_consumo.Cursor = System.Windows.Forms.Cursors.Default
		Me.chklivre_leitura_consumo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chklivre_leitura_consumo.Location = New System.Drawing.Point(2, 132)
		Me.chklivre_leitura_consumo.Name = "chklivre_leitura_consumo"
		Me.chklivre_leitura_consumo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chklivre_leitura_consumo.Size = New System.Drawing.Size(102, 28)
		Me.chklivre_leitura_consumo.TabIndex = 167
		Me.chklivre_leitura_consumo.Text = "Livre Leit.kWh"
		Me.chklivre_leitura_consumo.UseVisualStyleBackColor = False
		'
		'chkisento_icms_tusd
		'
		Me.chkisento_icms_tusd.BackColor = System.Drawing.SystemColors.Control
		Me.chkisento_icms_tusd.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkisento_icms_tusd.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkisento_icms_tusd.Location = New System.Drawing.Point(134, 113)
		Me.chkisento_icms_tusd.Name = "chkisento_icms_tusd"
		Me.chkisento_icms_tusd.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkisento_icms_tusd.Size = New System.Drawing.Size(128, 21)
		Me.chkisento_icms_tusd.TabIndex = 162
		Me.chkisento_icms_tusd.Text = "Isento ICMS TUSD"
		Me.chkisento_icms_tusd.UseVisualStyleBackColor = False
		'
		'txtDescrClasse
		'
		Me.txtDescrClasse.AcceptsReturn = True
		Me.txtDescrClasse.BackColor = System.Drawing.SystemColors.Control
		Me.txtDescrClasse.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDescrClasse.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDescrClasse.Location = New System.Drawing.Point(110, 45)
		Me.txtDescrClasse.MaxLength = 0
		Me.txtDescrClasse.Name = "txtDescrClasse"
		Me.txtDescrClasse.ReadOnly = True
		Me.txtDescrClasse.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDescrClasse.Size = New System.Drawing.Size(609, 21)
		Me.txtDescrClasse.TabIndex = 144
		Me.txtDescrClasse.TabStop = False
		'
		'txtFase
		'
		Me.txtFase.AcceptsReturn = True
		Me.txtFase.BackColor = System.Drawing.SystemColors.Control
		Me.txtFase.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtFase.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtFase.Location = New System.Drawing.Point(477, 19)
		Me.txtFase.MaxLength = 0
		Me.txtFase.Name = "txtFase"
		Me.txtFase.ReadOnly = True
		Me.txtFase.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtFase.Size = New System.Drawing.Size(98, 21)
		Me.txtFase.TabIndex = 137
		Me.txtFase.TabStop = False
		Me.txtFase.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtBancoAgencia
		'
		Me.txtBancoAgencia.AcceptsReturn = True
		Me.txtBancoAgencia.BackColor = System.Drawing.SystemColors.Control
		Me.txtBancoAgencia.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtBancoAgencia.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtBancoAgencia.Location = New System.Drawing.Point(505, 74)
		Me.txtBancoAgencia.MaxLength = 0
		Me.txtBancoAgencia.Name = "txtBancoAgencia"
		Me.txtBancoAgencia.ReadOnly = True
		Me.txtBancoAgencia.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtBancoAgencia.Size = New System.Drawing.Size(41, 21)
		Me.txtBancoAgencia.TabIndex = 151
		Me.txtBancoAgencia.TabStop = False
		'
		'txtBancoCC
		'
		Me.txtBancoCC.AcceptsReturn = True
		Me.txtBancoCC.BackColor = System.Drawing.SystemColors.Control
		Me.txtBancoCC.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtBancoCC.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtBancoCC.Location = New System.Drawing.Point(598, 74)
		Me.txtBancoCC.MaxLength = 0
		Me.txtBancoCC.Name = "txtBancoCC"
		Me.txtBancoCC.ReadOnly = True
		Me.txtBancoCC.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtBancoCC.Size = New System.Drawing.Size(121, 21)
		Me.txtBancoCC.TabIndex = 153
		Me.txtBancoCC.TabStop = False
		'
		'txtDesBanco
		'
		Me.txtDesBanco.AcceptsReturn = True
		Me.txtDesBanco.BackColor = System.Drawing.SystemColors.Control
		Me.txtDesBanco.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDesBanco.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDesBanco.Location = New System.Drawing.Point(110, 74)
		Me.txtDesBanco.MaxLength = 0
		Me.txtDesBanco.Name = "txtDesBanco"
		Me.txtDesBanco.ReadOnly = True
		Me.txtDesBanco.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDesBanco.Size = New System.Drawing.Size(354, 21)
		Me.txtDesBanco.TabIndex = 149
		Me.txtDesBanco.TabStop = False
		Me.txtDesBanco.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtRegiao
		'
		Me.txtRegiao.AcceptsReturn = True
		Me.txtRegiao.BackColor = System.Drawing.SystemColors.Control
		Me.txtRegiao.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtRegiao.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtRegiao.Location = New System.Drawing.Point(331, 19)
		Me.txtRegiao.MaxLength = 0
		Me.txtRegiao.Name = "txtRegiao"
		Me.txtRegiao.ReadOnly = True
		Me.txtRegiao.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtRegiao.Size = New System.Drawing.Size(103, 21)
		Me.txtRegiao.TabIndex = 135
		Me.txtRegiao.TabStop = False
		'
		'txtTensao
		'
		Me.txtTensao.AcceptsReturn = True
		Me.txtTensao.BackColor = System.Drawing.SystemColors.Control
		Me.txtTensao.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTensao.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTensao.Location = New System.Drawing.Point(630, 19)
		Me.txtTensao.MaxLength = 0
		Me.txtTensao.Name = "txtTensao"
		Me.txtTensao.ReadOnly = True
		Me.txtTensao.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTensao.Size = New System.Drawing.Size(89, 21)
		Me.txtTensao.TabIndex = 139
		Me.txtTensao.TabStop = False
		Me.txtTensao.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtCpfCnpjC
		'
		Me.txtCpfCnpjC.AcceptsReturn = True
		Me.txtCpfCnpjC.BackColor = System.Drawing.SystemColors.Control
		Me.txtCpfCnpjC.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtCpfCnpjC.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCpfCnpjC.Location = New System.Drawing.Point(815, 45)
		Me.txtCpfCnpjC.MaxLength = 18
		Me.txtCpfCnpjC.Name = "txtCpfCnpjC"
		Me.txtCpfCnpjC.ReadOnly = True
		Me.txtCpfCnpjC.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtCpfCnpjC.Size = New System.Drawing.Size(129, 21)
		Me.txtCpfCnpjC.TabIndex = 146
		Me.txtCpfCnpjC.TabStop = False
		Me.txtCpfCnpjC.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtCpfCnpjUC
		'
		Me.txtCpfCnpjUC.AcceptsReturn = True
		Me.txtCpfCnpjUC.BackColor = System.Drawing.SystemColors.Control
		Me.txtCpfCnpjUC.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtCpfCnpjUC.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCpfCnpjUC.Location = New System.Drawing.Point(815, 74)
		Me.txtCpfCnpjUC.MaxLength = 18
		Me.txtCpfCnpjUC.Name = "txtCpfCnpjUC"
		Me.txtCpfCnpjUC.ReadOnly = True
		Me.txtCpfCnpjUC.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtCpfCnpjUC.Size = New System.Drawing.Size(129, 21)
		Me.txtCpfCnpjUC.TabIndex = 155
		Me.txtCpfCnpjUC.TabStop = False
		Me.txtCpfCnpjUC.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtUnid_Id
		'
		Me.txtUnid_Id.AcceptsReturn = True
		Me.txtUnid_Id.BackColor = System.Drawing.SystemColors.Control
		Me.txtUnid_Id.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtUnid_Id.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtUnid_Id.Location = New System.Drawing.Point(205, 19)
		Me.txtUnid_Id.MaxLength = 11
		Me.txtUnid_Id.Name = "txtUnid_Id"
		Me.txtUnid_Id.ReadOnly = True
		Me.txtUnid_Id.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtUnid_Id.Size = New System.Drawing.Size(73, 21)
		Me.txtUnid_Id.TabIndex = 133
		Me.txtUnid_Id.TabStop = False
		Me.txtUnid_Id.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtCons_Id
		'
		Me.txtCons_Id.AcceptsReturn = True
		Me.txtCons_Id.BackColor = System.Drawing.SystemColors.Control
		Me.txtCons_Id.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtCons_Id.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCons_Id.Location = New System.Drawing.Point(67, 19)
		Me.txtCons_Id.MaxLength = 11
		Me.txtCons_Id.Name = "txtCons_Id"
		Me.txtCons_Id.ReadOnly = True
		Me.txtCons_Id.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtCons_Id.Size = New System.Drawing.Size(73, 21)
		Me.txtCons_Id.TabIndex = 131
		Me.txtCons_Id.TabStop = False
		Me.txtCons_Id.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtCfop
		'
		Me.txtCfop.AcceptsReturn = True
		Me.txtCfop.BackColor = System.Drawing.SystemColors.Control
		Me.txtCfop.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtCfop.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCfop.Location = New System.Drawing.Point(815, 19)
		Me.txtCfop.MaxLength = 11
		Me.txtCfop.Name = "txtCfop"
		Me.txtCfop.ReadOnly = True
		Me.txtCfop.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtCfop.Size = New System.Drawing.Size(73, 21)
		Me.txtCfop.TabIndex = 141
		Me.txtCfop.TabStop = False
		Me.txtCfop.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'_lblAux_59
		'
		Me._lblAux_59.AutoSize = True
		Me._lblAux_59.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_59.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_59.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblAux.SetIndex(Me._lblAux_59, CType(59, Short))
		Me._lblAux_59.Location = New System.Drawing.Point(757, 23)
		Me._lblAux_59.Name = "_lblAux_59"
		Me._lblAux_59.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_59.Size = New System.Drawing.Size(50, 13)
		Me._lblAux_59.TabIndex = 140
		Me._lblAux_59.Text = "C.F.O.P:"
		'
		'_lblAux_26
		'
		Me._lblAux_26.AutoSize = True
		Me._lblAux_26.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_26.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_26.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblAux.SetIndex(Me._lblAux_26, CType(26, Short))
		Me._lblAux_26.Location = New System.Drawing.Point(4, 49)
		Me._lblAux_26.Name = "_lblAux_26"
		Me._lblAux_26.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_26.Size = New System.Drawing.Size(42, 13)
		Me._lblAux_26.TabIndex = 142
		Me._lblAux_26.Text = "Classe:"
		'
		'_lblAux_30
		'
		Me._lblAux_30.AutoSize = True
		Me._lblAux_30.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_30.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_30.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblAux.SetIndex(Me._lblAux_30, CType(30, Short))
		Me._lblAux_30.Location = New System.Drawing.Point(442, 23)
		Me._lblAux_30.Name = "_lblAux_30"
		Me._lblAux_30.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_30.Size = New System.Drawing.Size(34, 13)
		Me._lblAux_30.TabIndex = 136
		Me._lblAux_30.Text = "Fase:"
		'
		'_lblAux_27
		'
		Me._lblAux_27.AutoSize = True
		Me._lblAux_27.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_27.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_27.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_27, CType(27, Short))
		Me._lblAux_27.Location = New System.Drawing.Point(4, 78)
		Me._lblAux_27.Name = "_lblAux_27"
		Me._lblAux_27.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_27.Size = New System.Drawing.Size(40, 13)
		Me._lblAux_27.TabIndex = 147
		Me._lblAux_27.Text = "Banco:"
		'
		'_lblAux_29
		'
		Me._lblAux_29.AutoSize = True
		Me._lblAux_29.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_29.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_29.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_29, CType(29, Short))
		Me._lblAux_29.Location = New System.Drawing.Point(561, 78)
		Me._lblAux_29.Name = "_lblAux_29"
		Me._lblAux_29.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_29.Size = New System.Drawing.Size(37, 13)
		Me._lblAux_29.TabIndex = 152
		Me._lblAux_29.Text = "C./C.:"
		'
		'_lblAux_28
		'
		Me._lblAux_28.AutoSize = True
		Me._lblAux_28.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_28.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_28.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_28, CType(28, Short))
		Me._lblAux_28.Location = New System.Drawing.Point(473, 78)
		Me._lblAux_28.Name = "_lblAux_28"
		Me._lblAux_28.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_28.Size = New System.Drawing.Size(28, 13)
		Me._lblAux_28.TabIndex = 150
		Me._lblAux_28.Text = "Ag.:"
		'
		'_lblAux_31
		'
		Me._lblAux_31.AutoSize = True
		Me._lblAux_31.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_31.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_31.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblAux.SetIndex(Me._lblAux_31, CType(31, Short))
		Me._lblAux_31.Location = New System.Drawing.Point(286, 23)
		Me._lblAux_31.Name = "_lblAux_31"
		Me._lblAux_31.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_31.Size = New System.Drawing.Size(44, 13)
		Me._lblAux_31.TabIndex = 134
		Me._lblAux_31.Text = "Região:"
		'
		'_lblAux_34
		'
		Me._lblAux_34.AutoSize = True
		Me._lblAux_34.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_34.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_34.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblAux.SetIndex(Me._lblAux_34, CType(34, Short))
		Me._lblAux_34.Location = New System.Drawing.Point(583, 23)
		Me._lblAux_34.Name = "_lblAux_34"
		Me._lblAux_34.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_34.Size = New System.Drawing.Size(46, 13)
		Me._lblAux_34.TabIndex = 138
		Me._lblAux_34.Text = "Tensão:"
		'
		'_lblAux_35
		'
		Me._lblAux_35.AutoSize = True
		Me._lblAux_35.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_35.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_35.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_35, CType(35, Short))
		Me._lblAux_35.Location = New System.Drawing.Point(757, 49)
		Me._lblAux_35.Name = "_lblAux_35"
		Me._lblAux_35.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_35.Size = New System.Drawing.Size(59, 13)
		Me._lblAux_35.TabIndex = 145
		Me._lblAux_35.Text = "CPF/CNPJ:"
		'
		'_lblAux_36
		'
		Me._lblAux_36.AutoSize = True
		Me._lblAux_36.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_36.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_36.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_36, CType(36, Short))
		Me._lblAux_36.Location = New System.Drawing.Point(757, 78)
		Me._lblAux_36.Name = "_lblAux_36"
		Me._lblAux_36.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_36.Size = New System.Drawing.Size(59, 13)
		Me._lblAux_36.TabIndex = 154
		Me._lblAux_36.Text = "CPF/CNPJ:"
		'
		'_lblAux_25
		'
		Me._lblAux_25.AutoSize = True
		Me._lblAux_25.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_25.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_25.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_25, CType(25, Short))
		Me._lblAux_25.Location = New System.Drawing.Point(148, 23)
		Me._lblAux_25.Name = "_lblAux_25"
		Me._lblAux_25.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_25.Size = New System.Drawing.Size(56, 13)
		Me._lblAux_25.TabIndex = 132
		Me._lblAux_25.Text = "Cód.U.C.:"
		'
		'_lblAux_24
		'
		Me._lblAux_24.AutoSize = True
		Me._lblAux_24.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_24.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_24.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_24, CType(24, Short))
		Me._lblAux_24.Location = New System.Drawing.Point(4, 23)
		Me._lblAux_24.Name = "_lblAux_24"
		Me._lblAux_24.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_24.Size = New System.Drawing.Size(62, 13)
		Me._lblAux_24.TabIndex = 130
		Me._lblAux_24.Text = "Cód.Cons.:"
		'
		'lblStatus
		'
		Me.lblStatus.BackColor = System.Drawing.Color.Transparent
		Me.lblStatus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblStatus.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblStatus.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblStatus.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblStatus.Location = New System.Drawing.Point(2, 577)
		Me.lblStatus.Name = "lblStatus"
		Me.lblStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblStatus.Size = New System.Drawing.Size(999, 20)
		Me.lblStatus.TabIndex = 183
		Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'frmCalculoFaturaComplementar
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.cmdFechar
		Me.ClientSize = New System.Drawing.Size(1017, 608)
		Me.ControlBox = False
		Me.Controls.Add(Me.mfgGradeItensFaturados)
		Me.Controls.Add(Me._fmeAux_0)
		Me.Controls.Add(Me.mfgGradeComplementaresItens)
		Me.Controls.Add(Me.cmdGravaDados)
		Me.Controls.Add(Me.cmdFechar)
		Me.Controls.Add(Me.cmdGravarFatura)
		Me.Controls.Add(Me.cmdImpFaturas)
		Me.Controls.Add(Me._fmeAux_6)
		Me.Controls.Add(Me._fmeAux_1)
		Me.Controls.Add(Me.sstItens)
		Me.Controls.Add(Me.lblStatus)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmCalculoFaturaComplementar"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Calculo de Fatura Complementar"
		CType(Me.mfgGradeItensFaturados, System.ComponentModel.ISupportInitialize).EndInit()
		Me._fmeAux_0.ResumeLayout(False)
		Me._fmeAux_0.PerformLayout()
		CType(Me.mfgGradeComplementaresItens, System.ComponentModel.ISupportInitialize).EndInit()
		Me._fmeAux_6.ResumeLayout(False)
		CType(Me.mfgGradeComplementaresDados, System.ComponentModel.ISupportInitialize).EndInit()
		Me._fmeAux_1.ResumeLayout(False)
		Me._fmeAux_1.PerformLayout()
		Me.sstItens.ResumeLayout(False)
		Me._sstItens_TabPage3.ResumeLayout(False)
		Me._fmeAux_3.ResumeLayout(False)
		Me._fmeAux_3.PerformLayout()
		Me._fmeAux_4.ResumeLayout(False)
		Me._fmeAux_4.PerformLayout()
		Me._fmeAux_2.ResumeLayout(False)
		Me._fmeAux_2.PerformLayout()
		Me._fmeAux_5.ResumeLayout(False)
		Me._fmeAux_5.PerformLayout()
		Me._sstItens_TabPage4.ResumeLayout(False)
		Me._fmeAux_7.ResumeLayout(False)
		Me._fmeAux_7.PerformLayout()
		CType(Me.mfgGradeItensFaturas, System.ComponentModel.ISupportInitialize).EndInit()
		Me._sstItens_TabPage5.ResumeLayout(False)
		Me.fmeDadosUc.ResumeLayout(False)
		Me.fmeDadosUc.PerformLayout()
		Me._fmeAux_9.ResumeLayout(False)
		CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
#End Region 
End Class
