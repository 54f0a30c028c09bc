Partial Class frmCadastroMedidores
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCadastroMedidores))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.txtClasse = New System.Windows.Forms.TextBox
		Me.fmeHistorico = New System.Windows.Forms.GroupBox
		Me.lvwHistorico = New System.Windows.Forms.ListView
		Me.cmdFecharHistorico = New System.Windows.Forms.Button
		Me.cmdHistorico = New System.Windows.Forms.Button
		Me._fmeAux_3 = New System.Windows.Forms.GroupBox
		Me.cmdLocalizarRamal = New System.Windows.Forms.Button
		Me.txtIdRamal = New System.Windows.Forms.TextBox
		Me.txtUcGrupo = New System.Windows.Forms.TextBox
		Me.txtLacreU = New System.Windows.Forms.TextBox
		Me.txtUcFaseLigacao = New System.Windows.Forms.TextBox
		Me.txtUcConstKVArhP = New System.Windows.Forms.TextBox
		Me.txtUcConstKVArhFP = New System.Windows.Forms.TextBox
		Me.txtUcConstKWFP = New System.Windows.Forms.TextBox
		Me.txtUcConstKWhFP = New System.Windows.Forms.TextBox
		Me.txtUcConstKWhP = New System.Windows.Forms.TextBox
		Me.txtUcConstKWP = New System.Windows.Forms.TextBox
		Me.txtUcConstKVArh = New System.Windows.Forms.TextBox
		Me.txtUcConstKW = New System.Windows.Forms.TextBox
		Me.txtUcConstKWh = New System.Windows.Forms.TextBox
		Me.txtUcNome = New System.Windows.Forms.TextBox
		Me.txtUcTrafo = New System.Windows.Forms.TextBox
		Me.txtDescrClasse = New System.Windows.Forms.TextBox
		Me.txtLogNum = New System.Windows.Forms.TextBox
		Me.txtLogEnd = New System.Windows.Forms.TextBox
		Me.txtLogCom = New System.Windows.Forms.TextBox
		Me.txtLogQua = New System.Windows.Forms.TextBox
		Me.txtLogLot = New System.Windows.Forms.TextBox
		Me.txtLogCid = New System.Windows.Forms.TextBox
		Me.txtLogDis = New System.Windows.Forms.TextBox
		Me.txtLogUf = New System.Windows.Forms.TextBox
		Me.txtLogCep = New System.Windows.Forms.TextBox
		Me.txtLogBai = New System.Windows.Forms.TextBox
		Me.txtUcZona = New System.Windows.Forms.TextBox
		Me.txtUcLivro = New System.Windows.Forms.TextBox
		Me.txtUcConta = New System.Windows.Forms.TextBox
		Me.txtUcRota = New System.Windows.Forms.TextBox
		Me._lblAux_46 = New System.Windows.Forms.Label
		Me._lblAux_45 = New System.Windows.Forms.Label
		Me._lblAux_44 = New System.Windows.Forms.Label
		Me._lblAux_43 = New System.Windows.Forms.Label
		Me._lblAux_42 = New System.Windows.Forms.Label
		Me._lblAux_41 = New System.Windows.Forms.Label
		Me._lblAux_40 = New System.Windows.Forms.Label
		Me._lblAux_39 = New System.Windows.Forms.Label
		Me._lblAux_38 = New System.Windows.Forms.Label
		Me._lblAux_37 = New System.Windows.Forms.Label
		Me._lblAux_36 = New System.Windows.Forms.Label
		Me._lblAux_35 = New System.Windows.Forms.Label
		Me._lblAux_34 = New System.Windows.Forms.Label
		Me._lblAux_33 = New System.Windows.Forms.Label
		Me._lblAux_32 = New System.Windows.Forms.Label
		Me._lblAux_31 = New System.Windows.Forms.Label
		Me._lblAux_30 = New System.Windows.Forms.Label
		Me._lblAux_29 = New System.Windows.Forms.Label
		Me._lblAux_28 = New System.Windows.Forms.Label
		Me._lblAux_27 = New System.Windows.Forms.Label
		Me._lblAux_26 = New System.Windows.Forms.Label
		Me._lblAux_25 = New System.Windows.Forms.Label
		Me._lblAux_24 = New System.Windows.Forms.Label
		Me.cmdImprimir = New System.Windows.Forms.Button
		Me.cmdNovo = New System.Windows.Forms.Button
		Me.cmdExcluir = New System.Windows.Forms.Button
		Me.cmdLocalizar = New System.Windows.Forms.Button
		Me.cmdFechar = New System.Windows.Forms.Button
		Me.cmdSalvar = New System.Windows.Forms.Button
		Me.fmeCadastro = New System.Windows.Forms.GroupBox
		Me.cmdLocalizarSituacao = New System.Windows.Forms.Button
		Me.txtIdSituacao = New System.Windows.Forms.TextBox
		Me.txtDsSituacao = New System.Windows.Forms.TextBox
		Me.cmdLocalizarDisjuntor = New System.Windows.Forms.Button
		Me.txtIdDisjuntor = New System.Windows.Forms.TextBox
		Me.txtDsDisjuntor = New System.Windows.Forms.TextBox
		Me.cmdLocalizarTipoPadraoMedicao = New System.Windows.Forms.Button
		Me.txtIdTipoPadraoMedicao = New System.Windows.Forms.TextBox
		Me.txtDsTipoPadraoMedicao = New System.Windows.Forms.TextBox
		Me.cmdLocalizarTransformador = New System.Windows.Forms.Button
		Me.txtIdTransformador = New System.Windows.Forms.TextBox
		Me.txtDsTransformador = New System.Windows.Forms.TextBox
		Me._fmeAux_1 = New System.Windows.Forms.GroupBox
		Me.txtConstKWhP = New System.Windows.Forms.TextBox
		Me.txtConstKWhFP = New System.Windows.Forms.TextBox
		Me.txtConstKWP = New System.Windows.Forms.TextBox
		Me.txtConstKWFP = New System.Windows.Forms.TextBox
		Me.txtConstKVArhP = New System.Windows.Forms.TextBox
		Me.txtConstKVArhFP = New System.Windows.Forms.TextBox
		Me._lblAux_14 = New System.Windows.Forms.Label
		Me._lblAux_15 = New System.Windows.Forms.Label
		Me._lblAux_16 = New System.Windows.Forms.Label
		Me._lblAux_17 = New System.Windows.Forms.Label
		Me._lblAux_18 = New System.Windows.Forms.Label
		Me._lblAux_19 = New System.Windows.Forms.Label
		Me._fmeAux_0 = New System.Windows.Forms.GroupBox
		Me.txtConstKWh = New System.Windows.Forms.TextBox
		Me.txtConstKW = New System.Windows.Forms.TextBox
		Me.txtConstKVArh = New System.Windows.Forms.TextBox
		Me._lblAux_11 = New System.Windows.Forms.Label
		Me._lblAux_12 = New System.Windows.Forms.Label
		Me._lblAux_13 = New System.Windows.Forms.Label
		Me.cmbDigitos = New System.Windows.Forms.ComboBox
		Me.cmdLocalizarTipoFases = New System.Windows.Forms.Button
		Me.txtIdTipoFases = New System.Windows.Forms.TextBox
		Me.txtDsTipoFases = New System.Windows.Forms.TextBox
		Me.cmdLocalizarBobinaTensao = New System.Windows.Forms.Button
		Me.txtIdBobinaTensao = New System.Windows.Forms.TextBox
		Me.txtDsBobinaTensao = New System.Windows.Forms.TextBox
		Me.cmdLocalizarBobinaCorrente = New System.Windows.Forms.Button
		Me.txtIdBobinaCorrente = New System.Windows.Forms.TextBox
		Me.txtDsBobinaCorrente = New System.Windows.Forms.TextBox
		Me.cmdLocalizarFabricantes = New System.Windows.Forms.Button
		Me.txtIdFabricantes = New System.Windows.Forms.TextBox
		Me.txtDsFabricantes = New System.Windows.Forms.TextBox
		Me.txtDsTipoMedidor = New System.Windows.Forms.TextBox
		Me.txtIdTipoMedidor = New System.Windows.Forms.TextBox
		Me.cmdLocalizarTipoMedidor = New System.Windows.Forms.Button
		Me.txtId = New System.Windows.Forms.TextBox
		Me.txtNumero = New System.Windows.Forms.TextBox
		Me.dtpFabricacao = New System.Windows.Forms.DateTimePicker
		Me.txtModelo = New System.Windows.Forms.TextBox
		Me.txtDsTipoGrandezaMedida = New System.Windows.Forms.TextBox
		Me.txtIdTipoGrandezaMedida = New System.Windows.Forms.TextBox
		Me.cmdLocalizarTipoGrandezaMedida = New System.Windows.Forms.Button
		Me._fmeAux_2 = New System.Windows.Forms.GroupBox
		Me.chkFaseN = New System.Windows.Forms.CheckBox
		Me.chkFaseC = New System.Windows.Forms.CheckBox
		Me.chkFaseB = New System.Windows.Forms.CheckBox
		Me.chkFaseA = New System.Windows.Forms.CheckBox
		Me._lblAux_23 = New System.Windows.Forms.Label
		Me._lblAux_22 = New System.Windows.Forms.Label
		Me._lblAux_21 = New System.Windows.Forms.Label
		Me._lblAux_20 = New System.Windows.Forms.Label
		Me._lblAux_10 = New System.Windows.Forms.Label
		Me._lblAux_9 = New System.Windows.Forms.Label
		Me._lblAux_7 = New System.Windows.Forms.Label
		Me._lblAux_6 = New System.Windows.Forms.Label
		Me._lblAux_5 = New System.Windows.Forms.Label
		Me._lblAux_4 = New System.Windows.Forms.Label
		Me._lblAux_3 = New System.Windows.Forms.Label
		Me._lblAux_2 = New System.Windows.Forms.Label
		Me._lblAux_0 = New System.Windows.Forms.Label
		Me._lblAux_1 = New System.Windows.Forms.Label
		Me._lblAux_8 = New System.Windows.Forms.Label
		Me.lblSituacao = New System.Windows.Forms.Label
		Me.fmeAux = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(Me.components)
		Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
		Me.fmeHistorico.SuspendLayout()
		Me._fmeAux_3.SuspendLayout()
		Me.fmeCadastro.SuspendLayout()
		Me._fmeAux_1.SuspendLayout()
		Me._fmeAux_0.SuspendLayout()
		Me._fmeAux_2.SuspendLayout()
		CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'txtClasse
		'
		Me.txtClasse.AcceptsReturn = True
		Me.txtClasse.BackColor = System.Drawing.SystemColors.Control
		Me.txtClasse.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtClasse.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtClasse.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtClasse.Location = New System.Drawing.Point(5, 348)
		Me.txtClasse.MaxLength = 0
		Me.txtClasse.Name = "txtClasse"
		Me.txtClasse.ReadOnly = True
		Me.txtClasse.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtClasse.Size = New System.Drawing.Size(41, 21)
		Me.txtClasse.TabIndex = 115
		Me.txtClasse.TabStop = False
		Me.txtClasse.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.ToolTip1.SetToolTip(Me.txtClasse, "ZONA LIVRO CONTA")
		'
		'fmeHistorico
		'
		Me.fmeHistorico.BackColor = System.Drawing.SystemColors.Control
		Me.fmeHistorico.Controls.Add(Me.lvwHistorico)
		Me.fmeHistorico.Controls.Add(Me.cmdFecharHistorico)
		Me.fmeHistorico.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeHistorico.Location = New System.Drawing.Point(3, 1)
		Me.fmeHistorico.Name = "fmeHistorico"
		Me.fmeHistorico.Padding = New System.Windows.Forms.Padding(0)
		Me.fmeHistorico.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fmeHistorico.Size = New System.Drawing.Size(985, 586)
		Me.fmeHistorico.TabIndex = 135
		Me.fmeHistorico.TabStop = False
		Me.fmeHistorico.Text = "Histórico do Medidor"
		Me.fmeHistorico.Visible = False
		'
		'lvwHistorico
		'
		Me.lvwHistorico.BackColor = System.Drawing.SystemColors.Window
		Me.lvwHistorico.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lvwHistorico.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lvwHistorico.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lvwHistorico.FullRowSelect = True
		Me.lvwHistorico.GridLines = True
		Me.lvwHistorico.HideSelection = False
		Me.lvwHistorico.Location = New System.Drawing.Point(10, 54)
		Me.lvwHistorico.Name = "lvwHistorico"
		Me.lvwHistorico.Size = New System.Drawing.Size(964, 525)
		Me.lvwHistorico.TabIndex = 138
		Me.lvwHistorico.UseCompatibleStateImageBehavior = False
		Me.lvwHistorico.View = System.Windows.Forms.View.Details
		'
		'cmdFecharHistorico
		'
		Me.cmdFecharHistorico.BackColor = System.Drawing.SystemColors.Control
		Me.cmdFecharHistorico.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdFecharHistorico.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdFecharHistorico.Location = New System.Drawing.Point(902, 11)
		Me.cmdFecharHistorico.Name = "cmdFecharHistorico"
		Me.cmdFecharHistorico.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdFecharHistorico.Size = New System.Drawing.Size(73, 25)
		Me.cmdFecharHistorico.TabIndex = 137
		Me.cmdFecharHistorico.Text = "&Fechar"
		Me.cmdFecharHistorico.UseVisualStyleBackColor = False
		'
		'cmdHistorico
		'
		Me.cmdHistorico.BackColor = System.Drawing.SystemColors.Control
		Me.cmdHistorico.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdHistorico.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdHistorico.Location = New System.Drawing.Point(295, 1)
		Me.cmdHistorico.Name = "cmdHistorico"
		Me.cmdHistorico.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdHistorico.Size = New System.Drawing.Size(73, 25)
		Me.cmdHistorico.TabIndex = 134
		Me.cmdHistorico.Text = "&Histórico"
		Me.cmdHistorico.UseVisualStyleBackColor = False
		'
		'_fmeAux_3
		'
		Me._fmeAux_3.BackColor = System.Drawing.SystemColors.Control
		Me._fmeAux_3.Controls.Add(Me.cmdLocalizarRamal)
		Me._fmeAux_3.Controls.Add(Me.txtIdRamal)
		Me._fmeAux_3.Controls.Add(Me.txtUcGrupo)
		Me._fmeAux_3.Controls.Add(Me.txtLacreU)
		Me._fmeAux_3.Controls.Add(Me.txtUcFaseLigacao)
		Me._fmeAux_3.Controls.Add(Me.txtUcConstKVArhP)
		Me._fmeAux_3.Controls.Add(Me.txtUcConstKVArhFP)
		Me._fmeAux_3.Controls.Add(Me.txtUcConstKWFP)
		Me._fmeAux_3.Controls.Add(Me.txtUcConstKWhFP)
		Me._fmeAux_3.Controls.Add(Me.txtUcConstKWhP)
		Me._fmeAux_3.Controls.Add(Me.txtUcConstKWP)
		Me._fmeAux_3.Controls.Add(Me.txtUcConstKVArh)
		Me._fmeAux_3.Controls.Add(Me.txtUcConstKW)
		Me._fmeAux_3.Controls.Add(Me.txtUcConstKWh)
		Me._fmeAux_3.Controls.Add(Me.txtUcNome)
		Me._fmeAux_3.Controls.Add(Me.txtUcTrafo)
		Me._fmeAux_3.Controls.Add(Me.txtDescrClasse)
		Me._fmeAux_3.Controls.Add(Me.txtClasse)
		Me._fmeAux_3.Controls.Add(Me.txtLogNum)
		Me._fmeAux_3.Controls.Add(Me.txtLogEnd)
		Me._fmeAux_3.Controls.Add(Me.txtLogCom)
		Me._fmeAux_3.Controls.Add(Me.txtLogQua)
		Me._fmeAux_3.Controls.Add(Me.txtLogLot)
		Me._fmeAux_3.Controls.Add(Me.txtLogCid)
		Me._fmeAux_3.Controls.Add(Me.txtLogDis)
		Me._fmeAux_3.Controls.Add(Me.txtLogUf)
		Me._fmeAux_3.Controls.Add(Me.txtLogCep)
		Me._fmeAux_3.Controls.Add(Me.txtLogBai)
		Me._fmeAux_3.Controls.Add(Me.txtUcZona)
		Me._fmeAux_3.Controls.Add(Me.txtUcLivro)
		Me._fmeAux_3.Controls.Add(Me.txtUcConta)
		Me._fmeAux_3.Controls.Add(Me.txtUcRota)
		Me._fmeAux_3.Controls.Add(Me._lblAux_46)
		Me._fmeAux_3.Controls.Add(Me._lblAux_45)
		Me._fmeAux_3.Controls.Add(Me._lblAux_44)
		Me._fmeAux_3.Controls.Add(Me._lblAux_43)
		Me._fmeAux_3.Controls.Add(Me._lblAux_42)
		Me._fmeAux_3.Controls.Add(Me._lblAux_41)
		Me._fmeAux_3.Controls.Add(Me._lblAux_40)
		Me._fmeAux_3.Controls.Add(Me._lblAux_39)
		Me._fmeAux_3.Controls.Add(Me._lblAux_38)
		Me._fmeAux_3.Controls.Add(Me._lblAux_37)
		Me._fmeAux_3.Controls.Add(Me._lblAux_36)
		Me._fmeAux_3.Controls.Add(Me._lblAux_35)
		Me._fmeAux_3.Controls.Add(Me._lblAux_34)
		Me._fmeAux_3.Controls.Add(Me._lblAux_33)
		Me._fmeAux_3.Controls.Add(Me._lblAux_32)
		Me._fmeAux_3.Controls.Add(Me._lblAux_31)
		Me._fmeAux_3.Controls.Add(Me._lblAux_30)
		Me._fmeAux_3.Controls.Add(Me._lblAux_29)
		Me._fmeAux_3.Controls.Add(Me._lblAux_28)
		Me._fmeAux_3.Controls.Add(Me._lblAux_27)
		Me._fmeAux_3.Controls.Add(Me._lblAux_26)
		Me._fmeAux_3.Controls.Add(Me._lblAux_25)
		Me._fmeAux_3.Controls.Add(Me._lblAux_24)
		Me._fmeAux_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAux.SetIndex(Me._fmeAux_3, CType(3, Short))
		Me._fmeAux_3.Location = New System.Drawing.Point(553, 32)
		Me._fmeAux_3.Name = "_fmeAux_3"
		Me._fmeAux_3.Padding = New System.Windows.Forms.Padding(0)
		Me._fmeAux_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fmeAux_3.Size = New System.Drawing.Size(435, 529)
		Me._fmeAux_3.TabIndex = 82
		Me._fmeAux_3.TabStop = False
		Me._fmeAux_3.Text = "Dados da Unidade Consumidora"
		'
		'cmdLocalizarRamal
		'
		Me.cmdLocalizarRamal.BackColor = System.Drawing.SystemColors.Control
		Me.cmdLocalizarRamal.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdLocalizarRamal.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdLocalizarRamal.Image = CType(resources.GetObject("cmdLocalizarRamal.Image"), System.Drawing.Image)
		Me.cmdLocalizarRamal.Location = New System.Drawing.Point(137, 484)
		Me.cmdLocalizarRamal.Name = "cmdLocalizarRamal"
		Me.cmdLocalizarRamal.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdLocalizarRamal.Size = New System.Drawing.Size(29, 26)
		Me.cmdLocalizarRamal.TabIndex = 142
		Me.cmdLocalizarRamal.TabStop = False
		Me.cmdLocalizarRamal.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdLocalizarRamal.UseVisualStyleBackColor = False
		'
		'txtIdRamal
		'
		Me.txtIdRamal.AcceptsReturn = True
		Me.txtIdRamal.BackColor = System.Drawing.SystemColors.Control
		Me.txtIdRamal.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtIdRamal.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtIdRamal.Location = New System.Drawing.Point(47, 487)
		Me.txtIdRamal.MaxLength = 0
		Me.txtIdRamal.Name = "txtIdRamal"
		Me.txtIdRamal.ReadOnly = True
		Me.txtIdRamal.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtIdRamal.Size = New System.Drawing.Size(87, 21)
		Me.txtIdRamal.TabIndex = 141
		Me.txtIdRamal.TabStop = False
		Me.txtIdRamal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtUcGrupo
		'
		Me.txtUcGrupo.AcceptsReturn = True
		Me.txtUcGrupo.BackColor = System.Drawing.SystemColors.Control
		Me.txtUcGrupo.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtUcGrupo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtUcGrupo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtUcGrupo.Location = New System.Drawing.Point(343, 32)
		Me.txtUcGrupo.MaxLength = 0
		Me.txtUcGrupo.Name = "txtUcGrupo"
		Me.txtUcGrupo.ReadOnly = True
		Me.txtUcGrupo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtUcGrupo.Size = New System.Drawing.Size(71, 21)
		Me.txtUcGrupo.TabIndex = 138
		Me.txtUcGrupo.TabStop = False
		Me.txtUcGrupo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtLacreU
		'
		Me.txtLacreU.AcceptsReturn = True
		Me.txtLacreU.BackColor = System.Drawing.SystemColors.Control
		Me.txtLacreU.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtLacreU.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtLacreU.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtLacreU.Location = New System.Drawing.Point(47, 463)
		Me.txtLacreU.MaxLength = 100
		Me.txtLacreU.Name = "txtLacreU"
		Me.txtLacreU.ReadOnly = True
		Me.txtLacreU.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtLacreU.Size = New System.Drawing.Size(378, 21)
		Me.txtLacreU.TabIndex = 132
		Me.txtLacreU.TabStop = False
		'
		'txtUcFaseLigacao
		'
		Me.txtUcFaseLigacao.AcceptsReturn = True
		Me.txtUcFaseLigacao.BackColor = System.Drawing.SystemColors.Control
		Me.txtUcFaseLigacao.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtUcFaseLigacao.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtUcFaseLigacao.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtUcFaseLigacao.Location = New System.Drawing.Point(268, 32)
		Me.txtUcFaseLigacao.MaxLength = 0
		Me.txtUcFaseLigacao.Name = "txtUcFaseLigacao"
		Me.txtUcFaseLigacao.ReadOnly = True
		Me.txtUcFaseLigacao.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtUcFaseLigacao.Size = New System.Drawing.Size(71, 21)
		Me.txtUcFaseLigacao.TabIndex = 92
		Me.txtUcFaseLigacao.TabStop = False
		Me.txtUcFaseLigacao.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtUcConstKVArhP
		'
		Me.txtUcConstKVArhP.AcceptsReturn = True
		Me.txtUcConstKVArhP.BackColor = System.Drawing.SystemColors.Control
		Me.txtUcConstKVArhP.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtUcConstKVArhP.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtUcConstKVArhP.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtUcConstKVArhP.Location = New System.Drawing.Point(184, 435)
		Me.txtUcConstKVArhP.MaxLength = 0
		Me.txtUcConstKVArhP.Name = "txtUcConstKVArhP"
		Me.txtUcConstKVArhP.ReadOnly = True
		Me.txtUcConstKVArhP.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtUcConstKVArhP.Size = New System.Drawing.Size(97, 21)
		Me.txtUcConstKVArhP.TabIndex = 126
		Me.txtUcConstKVArhP.TabStop = False
		Me.txtUcConstKVArhP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtUcConstKVArhFP
		'
		Me.txtUcConstKVArhFP.AcceptsReturn = True
		Me.txtUcConstKVArhFP.BackColor = System.Drawing.SystemColors.Control
		Me.txtUcConstKVArhFP.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtUcConstKVArhFP.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtUcConstKVArhFP.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtUcConstKVArhFP.Location = New System.Drawing.Point(327, 435)
		Me.txtUcConstKVArhFP.MaxLength = 0
		Me.txtUcConstKVArhFP.Name = "txtUcConstKVArhFP"
		Me.txtUcConstKVArhFP.ReadOnly = True
		Me.txtUcConstKVArhFP.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtUcConstKVArhFP.Size = New System.Drawing.Size(97, 21)
		Me.txtUcConstKVArhFP.TabIndex = 130
		Me.txtUcConstKVArhFP.TabStop = False
		Me.txtUcConstKVArhFP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtUcConstKWFP
		'
		Me.txtUcConstKWFP.AcceptsReturn = True
		Me.txtUcConstKWFP.BackColor = System.Drawing.SystemColors.Control
		Me.txtUcConstKWFP.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtUcConstKWFP.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtUcConstKWFP.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtUcConstKWFP.Location = New System.Drawing.Point(327, 411)
		Me.txtUcConstKWFP.MaxLength = 0
		Me.txtUcConstKWFP.Name = "txtUcConstKWFP"
		Me.txtUcConstKWFP.ReadOnly = True
		Me.txtUcConstKWFP.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtUcConstKWFP.Size = New System.Drawing.Size(97, 21)
		Me.txtUcConstKWFP.TabIndex = 129
		Me.txtUcConstKWFP.TabStop = False
		Me.txtUcConstKWFP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtUcConstKWhFP
		'
		Me.txtUcConstKWhFP.AcceptsReturn = True
		Me.txtUcConstKWhFP.BackColor = System.Drawing.SystemColors.Control
		Me.txtUcConstKWhFP.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtUcConstKWhFP.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtUcConstKWhFP.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtUcConstKWhFP.Location = New System.Drawing.Point(327, 387)
		Me.txtUcConstKWhFP.MaxLength = 0
		Me.txtUcConstKWhFP.Name = "txtUcConstKWhFP"
		Me.txtUcConstKWhFP.ReadOnly = True
		Me.txtUcConstKWhFP.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtUcConstKWhFP.Size = New System.Drawing.Size(97, 21)
		Me.txtUcConstKWhFP.TabIndex = 128
		Me.txtUcConstKWhFP.TabStop = False
		Me.txtUcConstKWhFP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtUcConstKWhP
		'
		Me.txtUcConstKWhP.AcceptsReturn = True
		Me.txtUcConstKWhP.BackColor = System.Drawing.SystemColors.Control
		Me.txtUcConstKWhP.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtUcConstKWhP.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtUcConstKWhP.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtUcConstKWhP.Location = New System.Drawing.Point(184, 387)
		Me.txtUcConstKWhP.MaxLength = 0
		Me.txtUcConstKWhP.Name = "txtUcConstKWhP"
		Me.txtUcConstKWhP.ReadOnly = True
		Me.txtUcConstKWhP.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtUcConstKWhP.Size = New System.Drawing.Size(97, 21)
		Me.txtUcConstKWhP.TabIndex = 124
		Me.txtUcConstKWhP.TabStop = False
		Me.txtUcConstKWhP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtUcConstKWP
		'
		Me.txtUcConstKWP.AcceptsReturn = True
		Me.txtUcConstKWP.BackColor = System.Drawing.SystemColors.Control
		Me.txtUcConstKWP.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtUcConstKWP.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtUcConstKWP.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtUcConstKWP.Location = New System.Drawing.Point(184, 411)
		Me.txtUcConstKWP.MaxLength = 0
		Me.txtUcConstKWP.Name = "txtUcConstKWP"
		Me.txtUcConstKWP.ReadOnly = True
		Me.txtUcConstKWP.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtUcConstKWP.Size = New System.Drawing.Size(97, 21)
		Me.txtUcConstKWP.TabIndex = 125
		Me.txtUcConstKWP.TabStop = False
		Me.txtUcConstKWP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtUcConstKVArh
		'
		Me.txtUcConstKVArh.AcceptsReturn = True
		Me.txtUcConstKVArh.BackColor = System.Drawing.SystemColors.Control
		Me.txtUcConstKVArh.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtUcConstKVArh.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtUcConstKVArh.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtUcConstKVArh.Location = New System.Drawing.Point(48, 435)
		Me.txtUcConstKVArh.MaxLength = 0
		Me.txtUcConstKVArh.Name = "txtUcConstKVArh"
		Me.txtUcConstKVArh.ReadOnly = True
		Me.txtUcConstKVArh.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtUcConstKVArh.Size = New System.Drawing.Size(91, 21)
		Me.txtUcConstKVArh.TabIndex = 122
		Me.txtUcConstKVArh.TabStop = False
		Me.txtUcConstKVArh.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtUcConstKW
		'
		Me.txtUcConstKW.AcceptsReturn = True
		Me.txtUcConstKW.BackColor = System.Drawing.SystemColors.Control
		Me.txtUcConstKW.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtUcConstKW.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtUcConstKW.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtUcConstKW.Location = New System.Drawing.Point(48, 411)
		Me.txtUcConstKW.MaxLength = 0
		Me.txtUcConstKW.Name = "txtUcConstKW"
		Me.txtUcConstKW.ReadOnly = True
		Me.txtUcConstKW.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtUcConstKW.Size = New System.Drawing.Size(91, 21)
		Me.txtUcConstKW.TabIndex = 120
		Me.txtUcConstKW.TabStop = False
		Me.txtUcConstKW.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtUcConstKWh
		'
		Me.txtUcConstKWh.AcceptsReturn = True
		Me.txtUcConstKWh.BackColor = System.Drawing.SystemColors.Control
		Me.txtUcConstKWh.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtUcConstKWh.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtUcConstKWh.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtUcConstKWh.Location = New System.Drawing.Point(48, 387)
		Me.txtUcConstKWh.MaxLength = 0
		Me.txtUcConstKWh.Name = "txtUcConstKWh"
		Me.txtUcConstKWh.ReadOnly = True
		Me.txtUcConstKWh.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtUcConstKWh.Size = New System.Drawing.Size(91, 21)
		Me.txtUcConstKWh.TabIndex = 118
		Me.txtUcConstKWh.TabStop = False
		Me.txtUcConstKWh.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtUcNome
		'
		Me.txtUcNome.AcceptsReturn = True
		Me.txtUcNome.BackColor = System.Drawing.SystemColors.Control
		Me.txtUcNome.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtUcNome.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtUcNome.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtUcNome.Location = New System.Drawing.Point(5, 67)
		Me.txtUcNome.MaxLength = 85
		Me.txtUcNome.Name = "txtUcNome"
		Me.txtUcNome.ReadOnly = True
		Me.txtUcNome.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtUcNome.Size = New System.Drawing.Size(425, 21)
		Me.txtUcNome.TabIndex = 94
		Me.txtUcNome.TabStop = False
		'
		'txtUcTrafo
		'
		Me.txtUcTrafo.AcceptsReturn = True
		Me.txtUcTrafo.BackColor = System.Drawing.SystemColors.Control
		Me.txtUcTrafo.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtUcTrafo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtUcTrafo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtUcTrafo.Location = New System.Drawing.Point(194, 32)
		Me.txtUcTrafo.MaxLength = 0
		Me.txtUcTrafo.Name = "txtUcTrafo"
		Me.txtUcTrafo.ReadOnly = True
		Me.txtUcTrafo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtUcTrafo.Size = New System.Drawing.Size(71, 21)
		Me.txtUcTrafo.TabIndex = 90
		Me.txtUcTrafo.TabStop = False
		Me.txtUcTrafo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtDescrClasse
		'
		Me.txtDescrClasse.AcceptsReturn = True
		Me.txtDescrClasse.BackColor = System.Drawing.SystemColors.Control
		Me.txtDescrClasse.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDescrClasse.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtDescrClasse.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDescrClasse.Location = New System.Drawing.Point(48, 348)
		Me.txtDescrClasse.MaxLength = 0
		Me.txtDescrClasse.Name = "txtDescrClasse"
		Me.txtDescrClasse.ReadOnly = True
		Me.txtDescrClasse.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDescrClasse.Size = New System.Drawing.Size(382, 21)
		Me.txtDescrClasse.TabIndex = 116
		Me.txtDescrClasse.TabStop = False
		'
		'txtLogNum
		'
		Me.txtLogNum.AcceptsReturn = True
		Me.txtLogNum.BackColor = System.Drawing.SystemColors.Control
		Me.txtLogNum.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtLogNum.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtLogNum.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtLogNum.Location = New System.Drawing.Point(353, 125)
		Me.txtLogNum.MaxLength = 6
		Me.txtLogNum.Name = "txtLogNum"
		Me.txtLogNum.ReadOnly = True
		Me.txtLogNum.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtLogNum.Size = New System.Drawing.Size(77, 21)
		Me.txtLogNum.TabIndex = 98
		Me.txtLogNum.TabStop = False
		Me.txtLogNum.Tag = "unidb"
		Me.txtLogNum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtLogEnd
		'
		Me.txtLogEnd.AcceptsReturn = True
		Me.txtLogEnd.BackColor = System.Drawing.SystemColors.Control
		Me.txtLogEnd.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtLogEnd.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtLogEnd.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtLogEnd.Location = New System.Drawing.Point(5, 125)
		Me.txtLogEnd.MaxLength = 60
		Me.txtLogEnd.Name = "txtLogEnd"
		Me.txtLogEnd.ReadOnly = True
		Me.txtLogEnd.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtLogEnd.Size = New System.Drawing.Size(345, 21)
		Me.txtLogEnd.TabIndex = 96
		Me.txtLogEnd.TabStop = False
		Me.txtLogEnd.Tag = "unidb"
		'
		'txtLogCom
		'
		Me.txtLogCom.AcceptsReturn = True
		Me.txtLogCom.BackColor = System.Drawing.SystemColors.Control
		Me.txtLogCom.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtLogCom.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtLogCom.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtLogCom.Location = New System.Drawing.Point(5, 183)
		Me.txtLogCom.MaxLength = 100
		Me.txtLogCom.Name = "txtLogCom"
		Me.txtLogCom.ReadOnly = True
		Me.txtLogCom.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtLogCom.Size = New System.Drawing.Size(345, 21)
		Me.txtLogCom.TabIndex = 100
		Me.txtLogCom.TabStop = False
		'
		'txtLogQua
		'
		Me.txtLogQua.AcceptsReturn = True
		Me.txtLogQua.BackColor = System.Drawing.SystemColors.Control
		Me.txtLogQua.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtLogQua.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtLogQua.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtLogQua.Location = New System.Drawing.Point(353, 204)
		Me.txtLogQua.MaxLength = 6
		Me.txtLogQua.Name = "txtLogQua"
		Me.txtLogQua.ReadOnly = True
		Me.txtLogQua.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtLogQua.Size = New System.Drawing.Size(77, 21)
		Me.txtLogQua.TabIndex = 103
		Me.txtLogQua.TabStop = False
		Me.txtLogQua.Tag = "unidb"
		Me.txtLogQua.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtLogLot
		'
		Me.txtLogLot.AcceptsReturn = True
		Me.txtLogLot.BackColor = System.Drawing.SystemColors.Control
		Me.txtLogLot.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtLogLot.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtLogLot.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtLogLot.Location = New System.Drawing.Point(353, 183)
		Me.txtLogLot.MaxLength = 6
		Me.txtLogLot.Name = "txtLogLot"
		Me.txtLogLot.ReadOnly = True
		Me.txtLogLot.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtLogLot.Size = New System.Drawing.Size(77, 21)
		Me.txtLogLot.TabIndex = 102
		Me.txtLogLot.TabStop = False
		Me.txtLogLot.Tag = "unidb"
		Me.txtLogLot.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtLogCid
		'
		Me.txtLogCid.AcceptsReturn = True
		Me.txtLogCid.BackColor = System.Drawing.SystemColors.Control
		Me.txtLogCid.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtLogCid.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtLogCid.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtLogCid.Location = New System.Drawing.Point(5, 274)
		Me.txtLogCid.MaxLength = 60
		Me.txtLogCid.Name = "txtLogCid"
		Me.txtLogCid.ReadOnly = True
		Me.txtLogCid.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtLogCid.Size = New System.Drawing.Size(345, 21)
		Me.txtLogCid.TabIndex = 107
		Me.txtLogCid.TabStop = False
		Me.txtLogCid.Tag = "unidb"
		'
		'txtLogDis
		'
		Me.txtLogDis.AcceptsReturn = True
		Me.txtLogDis.BackColor = System.Drawing.SystemColors.Control
		Me.txtLogDis.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtLogDis.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtLogDis.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtLogDis.Location = New System.Drawing.Point(5, 309)
		Me.txtLogDis.MaxLength = 60
		Me.txtLogDis.Name = "txtLogDis"
		Me.txtLogDis.ReadOnly = True
		Me.txtLogDis.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtLogDis.Size = New System.Drawing.Size(345, 21)
		Me.txtLogDis.TabIndex = 111
		Me.txtLogDis.TabStop = False
		'
		'txtLogUf
		'
		Me.txtLogUf.AcceptsReturn = True
		Me.txtLogUf.BackColor = System.Drawing.SystemColors.Control
		Me.txtLogUf.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtLogUf.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtLogUf.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtLogUf.Location = New System.Drawing.Point(354, 309)
		Me.txtLogUf.MaxLength = 2
		Me.txtLogUf.Name = "txtLogUf"
		Me.txtLogUf.ReadOnly = True
		Me.txtLogUf.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtLogUf.Size = New System.Drawing.Size(33, 21)
		Me.txtLogUf.TabIndex = 113
		Me.txtLogUf.TabStop = False
		Me.txtLogUf.Tag = "unidb"
		Me.txtLogUf.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtLogCep
		'
		Me.txtLogCep.AcceptsReturn = True
		Me.txtLogCep.BackColor = System.Drawing.SystemColors.Control
		Me.txtLogCep.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtLogCep.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtLogCep.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtLogCep.Location = New System.Drawing.Point(353, 274)
		Me.txtLogCep.MaxLength = 10
		Me.txtLogCep.Name = "txtLogCep"
		Me.txtLogCep.ReadOnly = True
		Me.txtLogCep.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtLogCep.Size = New System.Drawing.Size(77, 21)
		Me.txtLogCep.TabIndex = 109
		Me.txtLogCep.TabStop = False
		Me.txtLogCep.Tag = "unidb"
		Me.txtLogCep.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtLogBai
		'
		Me.txtLogBai.AcceptsReturn = True
		Me.txtLogBai.BackColor = System.Drawing.SystemColors.Control
		Me.txtLogBai.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtLogBai.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtLogBai.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtLogBai.Location = New System.Drawing.Point(5, 239)
		Me.txtLogBai.MaxLength = 60
		Me.txtLogBai.Name = "txtLogBai"
		Me.txtLogBai.ReadOnly = True
		Me.txtLogBai.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtLogBai.Size = New System.Drawing.Size(425, 21)
		Me.txtLogBai.TabIndex = 105
		Me.txtLogBai.TabStop = False
		Me.txtLogBai.Tag = "unidb"
		'
		'txtUcZona
		'
		Me.txtUcZona.AcceptsReturn = True
		Me.txtUcZona.BackColor = System.Drawing.SystemColors.Control
		Me.txtUcZona.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtUcZona.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtUcZona.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtUcZona.Location = New System.Drawing.Point(5, 32)
		Me.txtUcZona.MaxLength = 3
		Me.txtUcZona.Name = "txtUcZona"
		Me.txtUcZona.ReadOnly = True
		Me.txtUcZona.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtUcZona.Size = New System.Drawing.Size(31, 21)
		Me.txtUcZona.TabIndex = 84
		Me.txtUcZona.TabStop = False
		Me.txtUcZona.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtUcLivro
		'
		Me.txtUcLivro.AcceptsReturn = True
		Me.txtUcLivro.BackColor = System.Drawing.SystemColors.Control
		Me.txtUcLivro.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtUcLivro.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtUcLivro.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtUcLivro.Location = New System.Drawing.Point(39, 32)
		Me.txtUcLivro.MaxLength = 2
		Me.txtUcLivro.Name = "txtUcLivro"
		Me.txtUcLivro.ReadOnly = True
		Me.txtUcLivro.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtUcLivro.Size = New System.Drawing.Size(25, 21)
		Me.txtUcLivro.TabIndex = 85
		Me.txtUcLivro.TabStop = False
		Me.txtUcLivro.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtUcConta
		'
		Me.txtUcConta.AcceptsReturn = True
		Me.txtUcConta.BackColor = System.Drawing.SystemColors.Control
		Me.txtUcConta.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtUcConta.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtUcConta.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtUcConta.Location = New System.Drawing.Point(67, 32)
		Me.txtUcConta.MaxLength = 6
		Me.txtUcConta.Name = "txtUcConta"
		Me.txtUcConta.ReadOnly = True
		Me.txtUcConta.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtUcConta.Size = New System.Drawing.Size(49, 21)
		Me.txtUcConta.TabIndex = 86
		Me.txtUcConta.TabStop = False
		Me.txtUcConta.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtUcRota
		'
		Me.txtUcRota.AcceptsReturn = True
		Me.txtUcRota.BackColor = System.Drawing.SystemColors.Control
		Me.txtUcRota.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtUcRota.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtUcRota.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtUcRota.Location = New System.Drawing.Point(120, 32)
		Me.txtUcRota.MaxLength = 0
		Me.txtUcRota.Name = "txtUcRota"
		Me.txtUcRota.ReadOnly = True
		Me.txtUcRota.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtUcRota.Size = New System.Drawing.Size(71, 21)
		Me.txtUcRota.TabIndex = 88
		Me.txtUcRota.TabStop = False
		Me.txtUcRota.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'_lblAux_46
		'
		Me._lblAux_46.AutoSize = True
		Me._lblAux_46.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_46.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_46.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_46, CType(46, Short))
		Me._lblAux_46.Location = New System.Drawing.Point(5, 490)
		Me._lblAux_46.Name = "_lblAux_46"
		Me._lblAux_46.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_46.Size = New System.Drawing.Size(40, 13)
		Me._lblAux_46.TabIndex = 140
		Me._lblAux_46.Text = "Ramal:"
		'
		'_lblAux_45
		'
		Me._lblAux_45.AutoSize = True
		Me._lblAux_45.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_45.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_45.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_45, CType(45, Short))
		Me._lblAux_45.Location = New System.Drawing.Point(342, 17)
		Me._lblAux_45.Name = "_lblAux_45"
		Me._lblAux_45.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_45.Size = New System.Drawing.Size(40, 13)
		Me._lblAux_45.TabIndex = 139
		Me._lblAux_45.Text = "Grupo:"
		'
		'_lblAux_44
		'
		Me._lblAux_44.AutoSize = True
		Me._lblAux_44.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_44.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_44.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_44, CType(44, Short))
		Me._lblAux_44.Location = New System.Drawing.Point(5, 467)
		Me._lblAux_44.Name = "_lblAux_44"
		Me._lblAux_44.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_44.Size = New System.Drawing.Size(42, 13)
		Me._lblAux_44.TabIndex = 131
		Me._lblAux_44.Text = "Lacres:"
		'
		'_lblAux_43
		'
		Me._lblAux_43.AutoSize = True
		Me._lblAux_43.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_43.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_43.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_43, CType(43, Short))
		Me._lblAux_43.Location = New System.Drawing.Point(268, 17)
		Me._lblAux_43.Name = "_lblAux_43"
		Me._lblAux_43.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_43.Size = New System.Drawing.Size(73, 13)
		Me._lblAux_43.TabIndex = 91
		Me._lblAux_43.Text = "Fase Ligação:"
		'
		'_lblAux_42
		'
		Me._lblAux_42.AutoSize = True
		Me._lblAux_42.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_42.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_42.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_42, CType(42, Short))
		Me._lblAux_42.Location = New System.Drawing.Point(329, 374)
		Me._lblAux_42.Name = "_lblAux_42"
		Me._lblAux_42.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_42.Size = New System.Drawing.Size(64, 13)
		Me._lblAux_42.TabIndex = 127
		Me._lblAux_42.Text = "Fora Ponta:"
		'
		'_lblAux_41
		'
		Me._lblAux_41.AutoSize = True
		Me._lblAux_41.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_41.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_41.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_41, CType(41, Short))
		Me._lblAux_41.Location = New System.Drawing.Point(187, 372)
		Me._lblAux_41.Name = "_lblAux_41"
		Me._lblAux_41.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_41.Size = New System.Drawing.Size(39, 13)
		Me._lblAux_41.TabIndex = 123
		Me._lblAux_41.Text = "Ponta:"
		'
		'_lblAux_40
		'
		Me._lblAux_40.AutoSize = True
		Me._lblAux_40.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_40.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_40.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_40, CType(40, Short))
		Me._lblAux_40.Location = New System.Drawing.Point(5, 439)
		Me._lblAux_40.Name = "_lblAux_40"
		Me._lblAux_40.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_40.Size = New System.Drawing.Size(40, 13)
		Me._lblAux_40.TabIndex = 121
		Me._lblAux_40.Text = "KVArh:"
		'
		'_lblAux_39
		'
		Me._lblAux_39.AutoSize = True
		Me._lblAux_39.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_39.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_39.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_39, CType(39, Short))
		Me._lblAux_39.Location = New System.Drawing.Point(5, 415)
		Me._lblAux_39.Name = "_lblAux_39"
		Me._lblAux_39.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_39.Size = New System.Drawing.Size(27, 13)
		Me._lblAux_39.TabIndex = 119
		Me._lblAux_39.Text = "KW:"
		'
		'_lblAux_38
		'
		Me._lblAux_38.AutoSize = True
		Me._lblAux_38.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_38.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_38.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_38, CType(38, Short))
		Me._lblAux_38.Location = New System.Drawing.Point(5, 391)
		Me._lblAux_38.Name = "_lblAux_38"
		Me._lblAux_38.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_38.Size = New System.Drawing.Size(33, 13)
		Me._lblAux_38.TabIndex = 117
		Me._lblAux_38.Text = "KWh:"
		'
		'_lblAux_37
		'
		Me._lblAux_37.AutoSize = True
		Me._lblAux_37.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_37.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_37.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_37, CType(37, Short))
		Me._lblAux_37.Location = New System.Drawing.Point(5, 333)
		Me._lblAux_37.Name = "_lblAux_37"
		Me._lblAux_37.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_37.Size = New System.Drawing.Size(42, 13)
		Me._lblAux_37.TabIndex = 114
		Me._lblAux_37.Text = "Classe:"
		'
		'_lblAux_36
		'
		Me._lblAux_36.AutoSize = True
		Me._lblAux_36.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_36.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_36.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_36, CType(36, Short))
		Me._lblAux_36.Location = New System.Drawing.Point(353, 295)
		Me._lblAux_36.Name = "_lblAux_36"
		Me._lblAux_36.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_36.Size = New System.Drawing.Size(32, 13)
		Me._lblAux_36.TabIndex = 112
		Me._lblAux_36.Text = "U.F.:"
		'
		'_lblAux_35
		'
		Me._lblAux_35.AutoSize = True
		Me._lblAux_35.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_35.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_35.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_35, CType(35, Short))
		Me._lblAux_35.Location = New System.Drawing.Point(5, 295)
		Me._lblAux_35.Name = "_lblAux_35"
		Me._lblAux_35.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_35.Size = New System.Drawing.Size(45, 13)
		Me._lblAux_35.TabIndex = 110
		Me._lblAux_35.Text = "Distrito:"
		'
		'_lblAux_34
		'
		Me._lblAux_34.AutoSize = True
		Me._lblAux_34.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_34.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_34.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_34, CType(34, Short))
		Me._lblAux_34.Location = New System.Drawing.Point(353, 260)
		Me._lblAux_34.Name = "_lblAux_34"
		Me._lblAux_34.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_34.Size = New System.Drawing.Size(42, 13)
		Me._lblAux_34.TabIndex = 108
		Me._lblAux_34.Text = "C.E.P.:"
		'
		'_lblAux_33
		'
		Me._lblAux_33.AutoSize = True
		Me._lblAux_33.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_33.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_33.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_33, CType(33, Short))
		Me._lblAux_33.Location = New System.Drawing.Point(5, 260)
		Me._lblAux_33.Name = "_lblAux_33"
		Me._lblAux_33.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_33.Size = New System.Drawing.Size(44, 13)
		Me._lblAux_33.TabIndex = 106
		Me._lblAux_33.Text = "Cidade:"
		'
		'_lblAux_32
		'
		Me._lblAux_32.AutoSize = True
		Me._lblAux_32.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_32.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_32.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_32, CType(32, Short))
		Me._lblAux_32.Location = New System.Drawing.Point(5, 225)
		Me._lblAux_32.Name = "_lblAux_32"
		Me._lblAux_32.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_32.Size = New System.Drawing.Size(39, 13)
		Me._lblAux_32.TabIndex = 104
		Me._lblAux_32.Text = "Bairro:"
		'
		'_lblAux_31
		'
		Me._lblAux_31.AutoSize = True
		Me._lblAux_31.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_31.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_31.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_31, CType(31, Short))
		Me._lblAux_31.Location = New System.Drawing.Point(353, 168)
		Me._lblAux_31.Name = "_lblAux_31"
		Me._lblAux_31.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_31.Size = New System.Drawing.Size(72, 13)
		Me._lblAux_31.TabIndex = 101
		Me._lblAux_31.Text = "Lote/Quadra:"
		'
		'_lblAux_30
		'
		Me._lblAux_30.AutoSize = True
		Me._lblAux_30.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_30.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_30.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_30, CType(30, Short))
		Me._lblAux_30.Location = New System.Drawing.Point(5, 168)
		Me._lblAux_30.Name = "_lblAux_30"
		Me._lblAux_30.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_30.Size = New System.Drawing.Size(76, 13)
		Me._lblAux_30.TabIndex = 99
		Me._lblAux_30.Text = "Complemento:"
		'
		'_lblAux_29
		'
		Me._lblAux_29.AutoSize = True
		Me._lblAux_29.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_29.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_29.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_29, CType(29, Short))
		Me._lblAux_29.Location = New System.Drawing.Point(353, 110)
		Me._lblAux_29.Name = "_lblAux_29"
		Me._lblAux_29.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_29.Size = New System.Drawing.Size(48, 13)
		Me._lblAux_29.TabIndex = 97
		Me._lblAux_29.Text = "Número:"
		'
		'_lblAux_28
		'
		Me._lblAux_28.AutoSize = True
		Me._lblAux_28.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_28.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_28.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_28, CType(28, Short))
		Me._lblAux_28.Location = New System.Drawing.Point(5, 110)
		Me._lblAux_28.Name = "_lblAux_28"
		Me._lblAux_28.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_28.Size = New System.Drawing.Size(56, 13)
		Me._lblAux_28.TabIndex = 95
		Me._lblAux_28.Text = "Endereço:"
		'
		'_lblAux_27
		'
		Me._lblAux_27.AutoSize = True
		Me._lblAux_27.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_27.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_27.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_27, CType(27, Short))
		Me._lblAux_27.Location = New System.Drawing.Point(5, 53)
		Me._lblAux_27.Name = "_lblAux_27"
		Me._lblAux_27.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_27.Size = New System.Drawing.Size(38, 13)
		Me._lblAux_27.TabIndex = 93
		Me._lblAux_27.Text = "Nome:"
		'
		'_lblAux_26
		'
		Me._lblAux_26.AutoSize = True
		Me._lblAux_26.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_26.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_26.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_26, CType(26, Short))
		Me._lblAux_26.Location = New System.Drawing.Point(194, 17)
		Me._lblAux_26.Name = "_lblAux_26"
		Me._lblAux_26.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_26.Size = New System.Drawing.Size(37, 13)
		Me._lblAux_26.TabIndex = 89
		Me._lblAux_26.Text = "Trafo:"
		'
		'_lblAux_25
		'
		Me._lblAux_25.AutoSize = True
		Me._lblAux_25.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_25.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_25.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_25, CType(25, Short))
		Me._lblAux_25.Location = New System.Drawing.Point(120, 17)
		Me._lblAux_25.Name = "_lblAux_25"
		Me._lblAux_25.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_25.Size = New System.Drawing.Size(34, 13)
		Me._lblAux_25.TabIndex = 87
		Me._lblAux_25.Text = "Rota:"
		'
		'_lblAux_24
		'
		Me._lblAux_24.AutoSize = True
		Me._lblAux_24.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_24.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_24.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_24, CType(24, Short))
		Me._lblAux_24.Location = New System.Drawing.Point(5, 17)
		Me._lblAux_24.Name = "_lblAux_24"
		Me._lblAux_24.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_24.Size = New System.Drawing.Size(113, 13)
		Me._lblAux_24.TabIndex = 83
		Me._lblAux_24.Text = "Identificador (Z.L.C.):"
		'
		'cmdImprimir
		'
		Me.cmdImprimir.BackColor = System.Drawing.SystemColors.Control
		Me.cmdImprimir.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdImprimir.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdImprimir.Location = New System.Drawing.Point(367, 1)
		Me.cmdImprimir.Name = "cmdImprimir"
		Me.cmdImprimir.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdImprimir.Size = New System.Drawing.Size(73, 25)
		Me.cmdImprimir.TabIndex = 4
		Me.cmdImprimir.Text = "Im&primir"
		Me.cmdImprimir.UseVisualStyleBackColor = False
		'
		'cmdNovo
		'
		Me.cmdNovo.BackColor = System.Drawing.SystemColors.Control
		Me.cmdNovo.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdNovo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdNovo.Location = New System.Drawing.Point(3, 1)
		Me.cmdNovo.Name = "cmdNovo"
		Me.cmdNovo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdNovo.Size = New System.Drawing.Size(73, 25)
		Me.cmdNovo.TabIndex = 0
		Me.cmdNovo.Text = "&Novo"
		Me.cmdNovo.UseVisualStyleBackColor = False
		'
		'cmdExcluir
		'
		Me.cmdExcluir.BackColor = System.Drawing.SystemColors.Control
		Me.cmdExcluir.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdExcluir.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdExcluir.Location = New System.Drawing.Point(149, 1)
		Me.cmdExcluir.Name = "cmdExcluir"
		Me.cmdExcluir.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdExcluir.Size = New System.Drawing.Size(73, 25)
		Me.cmdExcluir.TabIndex = 2
		Me.cmdExcluir.Text = "&Excluir"
		Me.cmdExcluir.UseVisualStyleBackColor = False
		'
		'cmdLocalizar
		'
		Me.cmdLocalizar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdLocalizar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdLocalizar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdLocalizar.Location = New System.Drawing.Point(222, 1)
		Me.cmdLocalizar.Name = "cmdLocalizar"
		Me.cmdLocalizar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdLocalizar.Size = New System.Drawing.Size(73, 25)
		Me.cmdLocalizar.TabIndex = 3
		Me.cmdLocalizar.Text = "&Localizar"
		Me.cmdLocalizar.UseVisualStyleBackColor = False
		'
		'cmdFechar
		'
		Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdFechar.Location = New System.Drawing.Point(441, 1)
		Me.cmdFechar.Name = "cmdFechar"
		Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdFechar.Size = New System.Drawing.Size(73, 25)
		Me.cmdFechar.TabIndex = 5
		Me.cmdFechar.Text = "&Fechar"
		Me.cmdFechar.UseVisualStyleBackColor = False
		'
		'cmdSalvar
		'
		Me.cmdSalvar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdSalvar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSalvar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSalvar.Location = New System.Drawing.Point(76, 1)
		Me.cmdSalvar.Name = "cmdSalvar"
		Me.cmdSalvar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSalvar.Size = New System.Drawing.Size(73, 25)
		Me.cmdSalvar.TabIndex = 1
		Me.cmdSalvar.Text = "&Salvar"
		Me.cmdSalvar.UseVisualStyleBackColor = False
		'
		'fmeCadastro
		'
		Me.fmeCadastro.BackColor = System.Drawing.SystemColors.Control
		Me.fmeCadastro.Controls.Add(Me.cmdLocalizarSituacao)
		Me.fmeCadastro.Controls.Add(Me.txtIdSituacao)
		Me.fmeCadastro.Controls.Add(Me.txtDsSituacao)
		Me.fmeCadastro.Controls.Add(Me.cmdLocalizarDisjuntor)
		Me.fmeCadastro.Controls.Add(Me.txtIdDisjuntor)
		Me.fmeCadastro.Controls.Add(Me.txtDsDisjuntor)
		Me.fmeCadastro.Controls.Add(Me.cmdLocalizarTipoPadraoMedicao)
		Me.fmeCadastro.Controls.Add(Me.txtIdTipoPadraoMedicao)
		Me.fmeCadastro.Controls.Add(Me.txtDsTipoPadraoMedicao)
		Me.fmeCadastro.Controls.Add(Me.cmdLocalizarTransformador)
		Me.fmeCadastro.Controls.Add(Me.txtIdTransformador)
		Me.fmeCadastro.Controls.Add(Me.txtDsTransformador)
		Me.fmeCadastro.Controls.Add(Me._fmeAux_1)
		Me.fmeCadastro.Controls.Add(Me._fmeAux_0)
		Me.fmeCadastro.Controls.Add(Me.cmbDigitos)
		Me.fmeCadastro.Controls.Add(Me.cmdLocalizarTipoFases)
		Me.fmeCadastro.Controls.Add(Me.txtIdTipoFases)
		Me.fmeCadastro.Controls.Add(Me.txtDsTipoFases)
		Me.fmeCadastro.Controls.Add(Me.cmdLocalizarBobinaTensao)
		Me.fmeCadastro.Controls.Add(Me.txtIdBobinaTensao)
		Me.fmeCadastro.Controls.Add(Me.txtDsBobinaTensao)
		Me.fmeCadastro.Controls.Add(Me.cmdLocalizarBobinaCorrente)
		Me.fmeCadastro.Controls.Add(Me.txtIdBobinaCorrente)
		Me.fmeCadastro.Controls.Add(Me.txtDsBobinaCorrente)
		Me.fmeCadastro.Controls.Add(Me.cmdLocalizarFabricantes)
		Me.fmeCadastro.Controls.Add(Me.txtIdFabricantes)
		Me.fmeCadastro.Controls.Add(Me.txtDsFabricantes)
		Me.fmeCadastro.Controls.Add(Me.txtDsTipoMedidor)
		Me.fmeCadastro.Controls.Add(Me.txtIdTipoMedidor)
		Me.fmeCadastro.Controls.Add(Me.cmdLocalizarTipoMedidor)
		Me.fmeCadastro.Controls.Add(Me.txtId)
		Me.fmeCadastro.Controls.Add(Me.txtNumero)
		Me.fmeCadastro.Controls.Add(Me.dtpFabricacao)
		Me.fmeCadastro.Controls.Add(Me.txtModelo)
		Me.fmeCadastro.Controls.Add(Me.txtDsTipoGrandezaMedida)
		Me.fmeCadastro.Controls.Add(Me.txtIdTipoGrandezaMedida)
		Me.fmeCadastro.Controls.Add(Me.cmdLocalizarTipoGrandezaMedida)
		Me.fmeCadastro.Controls.Add(Me._fmeAux_2)
		Me.fmeCadastro.Controls.Add(Me._lblAux_23)
		Me.fmeCadastro.Controls.Add(Me._lblAux_22)
		Me.fmeCadastro.Controls.Add(Me._lblAux_21)
		Me.fmeCadastro.Controls.Add(Me._lblAux_20)
		Me.fmeCadastro.Controls.Add(Me._lblAux_10)
		Me.fmeCadastro.Controls.Add(Me._lblAux_9)
		Me.fmeCadastro.Controls.Add(Me._lblAux_7)
		Me.fmeCadastro.Controls.Add(Me._lblAux_6)
		Me.fmeCadastro.Controls.Add(Me._lblAux_5)
		Me.fmeCadastro.Controls.Add(Me._lblAux_4)
		Me.fmeCadastro.Controls.Add(Me._lblAux_3)
		Me.fmeCadastro.Controls.Add(Me._lblAux_2)
		Me.fmeCadastro.Controls.Add(Me._lblAux_0)
		Me.fmeCadastro.Controls.Add(Me._lblAux_1)
		Me.fmeCadastro.Controls.Add(Me._lblAux_8)
		Me.fmeCadastro.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeCadastro.Location = New System.Drawing.Point(3, 32)
		Me.fmeCadastro.Name = "fmeCadastro"
		Me.fmeCadastro.Padding = New System.Windows.Forms.Padding(0)
		Me.fmeCadastro.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fmeCadastro.Size = New System.Drawing.Size(546, 529)
		Me.fmeCadastro.TabIndex = 6
		Me.fmeCadastro.TabStop = False
		'
		'cmdLocalizarSituacao
		'
		Me.cmdLocalizarSituacao.BackColor = System.Drawing.SystemColors.Control
		Me.cmdLocalizarSituacao.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdLocalizarSituacao.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdLocalizarSituacao.Image = CType(resources.GetObject("cmdLocalizarSituacao.Image"), System.Drawing.Image)
		Me.cmdLocalizarSituacao.Location = New System.Drawing.Point(192, 359)
		Me.cmdLocalizarSituacao.Name = "cmdLocalizarSituacao"
		Me.cmdLocalizarSituacao.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdLocalizarSituacao.Size = New System.Drawing.Size(29, 26)
		Me.cmdLocalizarSituacao.TabIndex = 60
		Me.cmdLocalizarSituacao.TabStop = False
		Me.cmdLocalizarSituacao.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdLocalizarSituacao.UseVisualStyleBackColor = False
		'
		'txtIdSituacao
		'
		Me.txtIdSituacao.AcceptsReturn = True
		Me.txtIdSituacao.BackColor = System.Drawing.SystemColors.Window
		Me.txtIdSituacao.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtIdSituacao.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtIdSituacao.Location = New System.Drawing.Point(107, 361)
		Me.txtIdSituacao.MaxLength = 11
		Me.txtIdSituacao.Name = "txtIdSituacao"
		Me.txtIdSituacao.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtIdSituacao.Size = New System.Drawing.Size(81, 21)
		Me.txtIdSituacao.TabIndex = 59
		Me.txtIdSituacao.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtDsSituacao
		'
		Me.txtDsSituacao.AcceptsReturn = True
		Me.txtDsSituacao.BackColor = System.Drawing.SystemColors.Control
		Me.txtDsSituacao.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDsSituacao.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDsSituacao.Location = New System.Drawing.Point(223, 361)
		Me.txtDsSituacao.MaxLength = 100
		Me.txtDsSituacao.Name = "txtDsSituacao"
		Me.txtDsSituacao.ReadOnly = True
		Me.txtDsSituacao.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDsSituacao.Size = New System.Drawing.Size(315, 21)
		Me.txtDsSituacao.TabIndex = 61
		Me.txtDsSituacao.TabStop = False
		'
		'cmdLocalizarDisjuntor
		'
		Me.cmdLocalizarDisjuntor.BackColor = System.Drawing.SystemColors.Control
		Me.cmdLocalizarDisjuntor.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdLocalizarDisjuntor.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdLocalizarDisjuntor.Image = CType(resources.GetObject("cmdLocalizarDisjuntor.Image"), System.Drawing.Image)
		Me.cmdLocalizarDisjuntor.Location = New System.Drawing.Point(192, 329)
		Me.cmdLocalizarDisjuntor.Name = "cmdLocalizarDisjuntor"
		Me.cmdLocalizarDisjuntor.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdLocalizarDisjuntor.Size = New System.Drawing.Size(29, 26)
		Me.cmdLocalizarDisjuntor.TabIndex = 56
		Me.cmdLocalizarDisjuntor.TabStop = False
		Me.cmdLocalizarDisjuntor.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdLocalizarDisjuntor.UseVisualStyleBackColor = False
		'
		'txtIdDisjuntor
		'
		Me.txtIdDisjuntor.AcceptsReturn = True
		Me.txtIdDisjuntor.BackColor = System.Drawing.SystemColors.Window
		Me.txtIdDisjuntor.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtIdDisjuntor.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtIdDisjuntor.Location = New System.Drawing.Point(107, 332)
		Me.txtIdDisjuntor.MaxLength = 11
		Me.txtIdDisjuntor.Name = "txtIdDisjuntor"
		Me.txtIdDisjuntor.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtIdDisjuntor.Size = New System.Drawing.Size(81, 21)
		Me.txtIdDisjuntor.TabIndex = 55
		Me.txtIdDisjuntor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtDsDisjuntor
		'
		Me.txtDsDisjuntor.AcceptsReturn = True
		Me.txtDsDisjuntor.BackColor = System.Drawing.SystemColors.Control
		Me.txtDsDisjuntor.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDsDisjuntor.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDsDisjuntor.Location = New System.Drawing.Point(223, 332)
		Me.txtDsDisjuntor.MaxLength = 100
		Me.txtDsDisjuntor.Name = "txtDsDisjuntor"
		Me.txtDsDisjuntor.ReadOnly = True
		Me.txtDsDisjuntor.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDsDisjuntor.Size = New System.Drawing.Size(315, 21)
		Me.txtDsDisjuntor.TabIndex = 57
		Me.txtDsDisjuntor.TabStop = False
		'
		'cmdLocalizarTipoPadraoMedicao
		'
		Me.cmdLocalizarTipoPadraoMedicao.BackColor = System.Drawing.SystemColors.Control
		Me.cmdLocalizarTipoPadraoMedicao.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdLocalizarTipoPadraoMedicao.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdLocalizarTipoPadraoMedicao.Image = CType(resources.GetObject("cmdLocalizarTipoPadraoMedicao.Image"), System.Drawing.Image)
		Me.cmdLocalizarTipoPadraoMedicao.Location = New System.Drawing.Point(192, 300)
		Me.cmdLocalizarTipoPadraoMedicao.Name = "cmdLocalizarTipoPadraoMedicao"
		Me.cmdLocalizarTipoPadraoMedicao.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdLocalizarTipoPadraoMedicao.Size = New System.Drawing.Size(29, 26)
		Me.cmdLocalizarTipoPadraoMedicao.TabIndex = 52
		Me.cmdLocalizarTipoPadraoMedicao.TabStop = False
		Me.cmdLocalizarTipoPadraoMedicao.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdLocalizarTipoPadraoMedicao.UseVisualStyleBackColor = False
		'
		'txtIdTipoPadraoMedicao
		'
		Me.txtIdTipoPadraoMedicao.AcceptsReturn = True
		Me.txtIdTipoPadraoMedicao.BackColor = System.Drawing.SystemColors.Window
		Me.txtIdTipoPadraoMedicao.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtIdTipoPadraoMedicao.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtIdTipoPadraoMedicao.Location = New System.Drawing.Point(107, 302)
		Me.txtIdTipoPadraoMedicao.MaxLength = 11
		Me.txtIdTipoPadraoMedicao.Name = "txtIdTipoPadraoMedicao"
		Me.txtIdTipoPadraoMedicao.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtIdTipoPadraoMedicao.Size = New System.Drawing.Size(81, 21)
		Me.txtIdTipoPadraoMedicao.TabIndex = 51
		Me.txtIdTipoPadraoMedicao.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtDsTipoPadraoMedicao
		'
		Me.txtDsTipoPadraoMedicao.AcceptsReturn = True
		Me.txtDsTipoPadraoMedicao.BackColor = System.Drawing.SystemColors.Control
		Me.txtDsTipoPadraoMedicao.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDsTipoPadraoMedicao.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDsTipoPadraoMedicao.Location = New System.Drawing.Point(223, 302)
		Me.txtDsTipoPadraoMedicao.MaxLength = 100
		Me.txtDsTipoPadraoMedicao.Name = "txtDsTipoPadraoMedicao"
		Me.txtDsTipoPadraoMedicao.ReadOnly = True
		Me.txtDsTipoPadraoMedicao.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDsTipoPadraoMedicao.Size = New System.Drawing.Size(315, 21)
		Me.txtDsTipoPadraoMedicao.TabIndex = 53
		Me.txtDsTipoPadraoMedicao.TabStop = False
		'
		'cmdLocalizarTransformador
		'
		Me.cmdLocalizarTransformador.BackColor = System.Drawing.SystemColors.Control
		Me.cmdLocalizarTransformador.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdLocalizarTransformador.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdLocalizarTransformador.Image = CType(resources.GetObject("cmdLocalizarTransformador.Image"), System.Drawing.Image)
		Me.cmdLocalizarTransformador.Location = New System.Drawing.Point(192, 270)
		Me.cmdLocalizarTransformador.Name = "cmdLocalizarTransformador"
		Me.cmdLocalizarTransformador.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdLocalizarTransformador.Size = New System.Drawing.Size(29, 26)
		Me.cmdLocalizarTransformador.TabIndex = 48
		Me.cmdLocalizarTransformador.TabStop = False
		Me.cmdLocalizarTransformador.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdLocalizarTransformador.UseVisualStyleBackColor = False
		'
		'txtIdTransformador
		'
		Me.txtIdTransformador.AcceptsReturn = True
		Me.txtIdTransformador.BackColor = System.Drawing.SystemColors.Window
		Me.txtIdTransformador.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtIdTransformador.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtIdTransformador.Location = New System.Drawing.Point(107, 273)
		Me.txtIdTransformador.MaxLength = 11
		Me.txtIdTransformador.Name = "txtIdTransformador"
		Me.txtIdTransformador.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtIdTransformador.Size = New System.Drawing.Size(81, 21)
		Me.txtIdTransformador.TabIndex = 47
		Me.txtIdTransformador.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtDsTransformador
		'
		Me.txtDsTransformador.AcceptsReturn = True
		Me.txtDsTransformador.BackColor = System.Drawing.SystemColors.Control
		Me.txtDsTransformador.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDsTransformador.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDsTransformador.Location = New System.Drawing.Point(223, 273)
		Me.txtDsTransformador.MaxLength = 100
		Me.txtDsTransformador.Name = "txtDsTransformador"
		Me.txtDsTransformador.ReadOnly = True
		Me.txtDsTransformador.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDsTransformador.Size = New System.Drawing.Size(315, 21)
		Me.txtDsTransformador.TabIndex = 49
		Me.txtDsTransformador.TabStop = False
		'
		'_fmeAux_1
		'
		Me._fmeAux_1.BackColor = System.Drawing.SystemColors.Control
		Me._fmeAux_1.Controls.Add(Me.txtConstKWhP)
		Me._fmeAux_1.Controls.Add(Me.txtConstKWhFP)
		Me._fmeAux_1.Controls.Add(Me.txtConstKWP)
		Me._fmeAux_1.Controls.Add(Me.txtConstKWFP)
		Me._fmeAux_1.Controls.Add(Me.txtConstKVArhP)
		Me._fmeAux_1.Controls.Add(Me.txtConstKVArhFP)
		Me._fmeAux_1.Controls.Add(Me._lblAux_14)
		Me._fmeAux_1.Controls.Add(Me._lblAux_15)
		Me._fmeAux_1.Controls.Add(Me._lblAux_16)
		Me._fmeAux_1.Controls.Add(Me._lblAux_17)
		Me._fmeAux_1.Controls.Add(Me._lblAux_18)
		Me._fmeAux_1.Controls.Add(Me._lblAux_19)
		Me._fmeAux_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAux.SetIndex(Me._fmeAux_1, CType(1, Short))
		Me._fmeAux_1.Location = New System.Drawing.Point(165, 395)
		Me._fmeAux_1.Name = "_fmeAux_1"
		Me._fmeAux_1.Padding = New System.Windows.Forms.Padding(0)
		Me._fmeAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fmeAux_1.Size = New System.Drawing.Size(363, 110)
		Me._fmeAux_1.TabIndex = 69
		Me._fmeAux_1.TabStop = False
		Me._fmeAux_1.Text = "Constantes"
		'
		'txtConstKWhP
		'
		Me.txtConstKWhP.AcceptsReturn = True
		Me.txtConstKWhP.BackColor = System.Drawing.SystemColors.Window
		Me.txtConstKWhP.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtConstKWhP.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtConstKWhP.Location = New System.Drawing.Point(78, 19)
		Me.txtConstKWhP.MaxLength = 12
		Me.txtConstKWhP.Name = "txtConstKWhP"
		Me.txtConstKWhP.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtConstKWhP.Size = New System.Drawing.Size(87, 21)
		Me.txtConstKWhP.TabIndex = 71
		Me.txtConstKWhP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtConstKWhFP
		'
		Me.txtConstKWhFP.AcceptsReturn = True
		Me.txtConstKWhFP.BackColor = System.Drawing.SystemColors.Window
		Me.txtConstKWhFP.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtConstKWhFP.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtConstKWhFP.Location = New System.Drawing.Point(273, 19)
		Me.txtConstKWhFP.MaxLength = 12
		Me.txtConstKWhFP.Name = "txtConstKWhFP"
		Me.txtConstKWhFP.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtConstKWhFP.Size = New System.Drawing.Size(85, 21)
		Me.txtConstKWhFP.TabIndex = 73
		Me.txtConstKWhFP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtConstKWP
		'
		Me.txtConstKWP.AcceptsReturn = True
		Me.txtConstKWP.BackColor = System.Drawing.SystemColors.Window
		Me.txtConstKWP.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtConstKWP.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtConstKWP.Location = New System.Drawing.Point(78, 48)
		Me.txtConstKWP.MaxLength = 12
		Me.txtConstKWP.Name = "txtConstKWP"
		Me.txtConstKWP.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtConstKWP.Size = New System.Drawing.Size(87, 21)
		Me.txtConstKWP.TabIndex = 75
		Me.txtConstKWP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtConstKWFP
		'
		Me.txtConstKWFP.AcceptsReturn = True
		Me.txtConstKWFP.BackColor = System.Drawing.SystemColors.Window
		Me.txtConstKWFP.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtConstKWFP.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtConstKWFP.Location = New System.Drawing.Point(273, 48)
		Me.txtConstKWFP.MaxLength = 12
		Me.txtConstKWFP.Name = "txtConstKWFP"
		Me.txtConstKWFP.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtConstKWFP.Size = New System.Drawing.Size(85, 21)
		Me.txtConstKWFP.TabIndex = 77
		Me.txtConstKWFP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtConstKVArhP
		'
		Me.txtConstKVArhP.AcceptsReturn = True
		Me.txtConstKVArhP.BackColor = System.Drawing.SystemColors.Window
		Me.txtConstKVArhP.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtConstKVArhP.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtConstKVArhP.Location = New System.Drawing.Point(78, 77)
		Me.txtConstKVArhP.MaxLength = 12
		Me.txtConstKVArhP.Name = "txtConstKVArhP"
		Me.txtConstKVArhP.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtConstKVArhP.Size = New System.Drawing.Size(87, 21)
		Me.txtConstKVArhP.TabIndex = 79
		Me.txtConstKVArhP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtConstKVArhFP
		'
		Me.txtConstKVArhFP.AcceptsReturn = True
		Me.txtConstKVArhFP.BackColor = System.Drawing.SystemColors.Window
		Me.txtConstKVArhFP.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtConstKVArhFP.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtConstKVArhFP.Location = New System.Drawing.Point(273, 77)
		Me.txtConstKVArhFP.MaxLength = 12
		Me.txtConstKVArhFP.Name = "txtConstKVArhFP"
		Me.txtConstKVArhFP.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtConstKVArhFP.Size = New System.Drawing.Size(86, 21)
		Me.txtConstKVArhFP.TabIndex = 81
		Me.txtConstKVArhFP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'_lblAux_14
		'
		Me._lblAux_14.AutoSize = True
		Me._lblAux_14.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_14.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_14.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_14, CType(14, Short))
		Me._lblAux_14.Location = New System.Drawing.Point(8, 23)
		Me._lblAux_14.Name = "_lblAux_14"
		Me._lblAux_14.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_14.Size = New System.Drawing.Size(64, 13)
		Me._lblAux_14.TabIndex = 70
		Me._lblAux_14.Text = "KWh ponta:"
		'
		'_lblAux_15
		'
		Me._lblAux_15.AutoSize = True
		Me._lblAux_15.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_15.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_15.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_15, CType(15, Short))
		Me._lblAux_15.Location = New System.Drawing.Point(176, 23)
		Me._lblAux_15.Name = "_lblAux_15"
		Me._lblAux_15.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_15.Size = New System.Drawing.Size(87, 13)
		Me._lblAux_15.TabIndex = 72
		Me._lblAux_15.Text = "KWh fora ponta:"
		'
		'_lblAux_16
		'
		Me._lblAux_16.AutoSize = True
		Me._lblAux_16.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_16.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_16.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_16, CType(16, Short))
		Me._lblAux_16.Location = New System.Drawing.Point(7, 52)
		Me._lblAux_16.Name = "_lblAux_16"
		Me._lblAux_16.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_16.Size = New System.Drawing.Size(58, 13)
		Me._lblAux_16.TabIndex = 74
		Me._lblAux_16.Text = "KW ponta:"
		'
		'_lblAux_17
		'
		Me._lblAux_17.AutoSize = True
		Me._lblAux_17.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_17.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_17.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_17, CType(17, Short))
		Me._lblAux_17.Location = New System.Drawing.Point(176, 52)
		Me._lblAux_17.Name = "_lblAux_17"
		Me._lblAux_17.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_17.Size = New System.Drawing.Size(81, 13)
		Me._lblAux_17.TabIndex = 76
		Me._lblAux_17.Text = "KW fora ponta:"
		'
		'_lblAux_18
		'
		Me._lblAux_18.AutoSize = True
		Me._lblAux_18.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_18.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_18.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_18, CType(18, Short))
		Me._lblAux_18.Location = New System.Drawing.Point(8, 81)
		Me._lblAux_18.Name = "_lblAux_18"
		Me._lblAux_18.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_18.Size = New System.Drawing.Size(71, 13)
		Me._lblAux_18.TabIndex = 78
		Me._lblAux_18.Text = "KVArh ponta:"
		'
		'_lblAux_19
		'
		Me._lblAux_19.AutoSize = True
		Me._lblAux_19.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_19.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_19.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_19, CType(19, Short))
		Me._lblAux_19.Location = New System.Drawing.Point(178, 81)
		Me._lblAux_19.Name = "_lblAux_19"
		Me._lblAux_19.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_19.Size = New System.Drawing.Size(94, 13)
		Me._lblAux_19.TabIndex = 80
		Me._lblAux_19.Text = "KVArh fora ponta:"
		'
		'_fmeAux_0
		'
		Me._fmeAux_0.BackColor = System.Drawing.SystemColors.Control
		Me._fmeAux_0.Controls.Add(Me.txtConstKWh)
		Me._fmeAux_0.Controls.Add(Me.txtConstKW)
		Me._fmeAux_0.Controls.Add(Me.txtConstKVArh)
		Me._fmeAux_0.Controls.Add(Me._lblAux_11)
		Me._fmeAux_0.Controls.Add(Me._lblAux_12)
		Me._fmeAux_0.Controls.Add(Me._lblAux_13)
		Me._fmeAux_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAux.SetIndex(Me._fmeAux_0, CType(0, Short))
		Me._fmeAux_0.Location = New System.Drawing.Point(6, 393)
		Me._fmeAux_0.Name = "_fmeAux_0"
		Me._fmeAux_0.Padding = New System.Windows.Forms.Padding(0)
		Me._fmeAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fmeAux_0.Size = New System.Drawing.Size(151, 110)
		Me._fmeAux_0.TabIndex = 62
		Me._fmeAux_0.TabStop = False
		Me._fmeAux_0.Text = "Constantes"
		'
		'txtConstKWh
		'
		Me.txtConstKWh.AcceptsReturn = True
		Me.txtConstKWh.BackColor = System.Drawing.SystemColors.Window
		Me.txtConstKWh.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtConstKWh.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtConstKWh.Location = New System.Drawing.Point(45, 20)
		Me.txtConstKWh.MaxLength = 12
		Me.txtConstKWh.Name = "txtConstKWh"
		Me.txtConstKWh.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtConstKWh.Size = New System.Drawing.Size(89, 21)
		Me.txtConstKWh.TabIndex = 64
		Me.txtConstKWh.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtConstKW
		'
		Me.txtConstKW.AcceptsReturn = True
		Me.txtConstKW.BackColor = System.Drawing.SystemColors.Window
		Me.txtConstKW.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtConstKW.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtConstKW.Location = New System.Drawing.Point(45, 49)
		Me.txtConstKW.MaxLength = 12
		Me.txtConstKW.Name = "txtConstKW"
		Me.txtConstKW.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtConstKW.Size = New System.Drawing.Size(89, 21)
		Me.txtConstKW.TabIndex = 66
		Me.txtConstKW.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtConstKVArh
		'
		Me.txtConstKVArh.AcceptsReturn = True
		Me.txtConstKVArh.BackColor = System.Drawing.SystemColors.Window
		Me.txtConstKVArh.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtConstKVArh.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtConstKVArh.Location = New System.Drawing.Point(45, 78)
		Me.txtConstKVArh.MaxLength = 12
		Me.txtConstKVArh.Name = "txtConstKVArh"
		Me.txtConstKVArh.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtConstKVArh.Size = New System.Drawing.Size(89, 21)
		Me.txtConstKVArh.TabIndex = 68
		Me.txtConstKVArh.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'_lblAux_11
		'
		Me._lblAux_11.AutoSize = True
		Me._lblAux_11.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_11.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_11.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_11, CType(11, Short))
		Me._lblAux_11.Location = New System.Drawing.Point(6, 24)
		Me._lblAux_11.Name = "_lblAux_11"
		Me._lblAux_11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_11.Size = New System.Drawing.Size(33, 13)
		Me._lblAux_11.TabIndex = 63
		Me._lblAux_11.Text = "KWh:"
		'
		'_lblAux_12
		'
		Me._lblAux_12.AutoSize = True
		Me._lblAux_12.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_12.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_12.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_12, CType(12, Short))
		Me._lblAux_12.Location = New System.Drawing.Point(6, 53)
		Me._lblAux_12.Name = "_lblAux_12"
		Me._lblAux_12.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_12.Size = New System.Drawing.Size(27, 13)
		Me._lblAux_12.TabIndex = 65
		Me._lblAux_12.Text = "KW:"
		'
		'_lblAux_13
		'
		Me._lblAux_13.AutoSize = True
		Me._lblAux_13.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_13.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_13.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_13, CType(13, Short))
		Me._lblAux_13.Location = New System.Drawing.Point(6, 82)
		Me._lblAux_13.Name = "_lblAux_13"
		Me._lblAux_13.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_13.Size = New System.Drawing.Size(40, 13)
		Me._lblAux_13.TabIndex = 67
		Me._lblAux_13.Text = "KVArh:"
		'
		'cmbDigitos
		'
		Me.cmbDigitos.BackColor = System.Drawing.SystemColors.Window
		Me.cmbDigitos.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbDigitos.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbDigitos.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbDigitos.Location = New System.Drawing.Point(237, 41)
		Me.cmbDigitos.Name = "cmbDigitos"
		Me.cmbDigitos.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbDigitos.Size = New System.Drawing.Size(42, 21)
		Me.cmbDigitos.TabIndex = 17
		'
		'cmdLocalizarTipoFases
		'
		Me.cmdLocalizarTipoFases.BackColor = System.Drawing.SystemColors.Control
		Me.cmdLocalizarTipoFases.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdLocalizarTipoFases.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdLocalizarTipoFases.Image = CType(resources.GetObject("cmdLocalizarTipoFases.Image"), System.Drawing.Image)
		Me.cmdLocalizarTipoFases.Location = New System.Drawing.Point(192, 212)
		Me.cmdLocalizarTipoFases.Name = "cmdLocalizarTipoFases"
		Me.cmdLocalizarTipoFases.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdLocalizarTipoFases.Size = New System.Drawing.Size(29, 26)
		Me.cmdLocalizarTipoFases.TabIndex = 40
		Me.cmdLocalizarTipoFases.TabStop = False
		Me.cmdLocalizarTipoFases.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdLocalizarTipoFases.UseVisualStyleBackColor = False
		'
		'txtIdTipoFases
		'
		Me.txtIdTipoFases.AcceptsReturn = True
		Me.txtIdTipoFases.BackColor = System.Drawing.SystemColors.Window
		Me.txtIdTipoFases.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtIdTipoFases.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtIdTipoFases.Location = New System.Drawing.Point(107, 214)
		Me.txtIdTipoFases.MaxLength = 11
		Me.txtIdTipoFases.Name = "txtIdTipoFases"
		Me.txtIdTipoFases.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtIdTipoFases.Size = New System.Drawing.Size(81, 21)
		Me.txtIdTipoFases.TabIndex = 39
		Me.txtIdTipoFases.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtDsTipoFases
		'
		Me.txtDsTipoFases.AcceptsReturn = True
		Me.txtDsTipoFases.BackColor = System.Drawing.SystemColors.Control
		Me.txtDsTipoFases.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDsTipoFases.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDsTipoFases.Location = New System.Drawing.Point(223, 214)
		Me.txtDsTipoFases.MaxLength = 100
		Me.txtDsTipoFases.Name = "txtDsTipoFases"
		Me.txtDsTipoFases.ReadOnly = True
		Me.txtDsTipoFases.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDsTipoFases.Size = New System.Drawing.Size(315, 21)
		Me.txtDsTipoFases.TabIndex = 41
		Me.txtDsTipoFases.TabStop = False
		'
		'cmdLocalizarBobinaTensao
		'
		Me.cmdLocalizarBobinaTensao.BackColor = System.Drawing.SystemColors.Control
		Me.cmdLocalizarBobinaTensao.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdLocalizarBobinaTensao.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdLocalizarBobinaTensao.Image = CType(resources.GetObject("cmdLocalizarBobinaTensao.Image"), System.Drawing.Image)
		Me.cmdLocalizarBobinaTensao.Location = New System.Drawing.Point(192, 182)
		Me.cmdLocalizarBobinaTensao.Name = "cmdLocalizarBobinaTensao"
		Me.cmdLocalizarBobinaTensao.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdLocalizarBobinaTensao.Size = New System.Drawing.Size(29, 26)
		Me.cmdLocalizarBobinaTensao.TabIndex = 36
		Me.cmdLocalizarBobinaTensao.TabStop = False
		Me.cmdLocalizarBobinaTensao.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdLocalizarBobinaTensao.UseVisualStyleBackColor = False
		'
		'txtIdBobinaTensao
		'
		Me.txtIdBobinaTensao.AcceptsReturn = True
		Me.txtIdBobinaTensao.BackColor = System.Drawing.SystemColors.Window
		Me.txtIdBobinaTensao.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtIdBobinaTensao.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtIdBobinaTensao.Location = New System.Drawing.Point(107, 185)
		Me.txtIdBobinaTensao.MaxLength = 11
		Me.txtIdBobinaTensao.Name = "txtIdBobinaTensao"
		Me.txtIdBobinaTensao.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtIdBobinaTensao.Size = New System.Drawing.Size(81, 21)
		Me.txtIdBobinaTensao.TabIndex = 35
		Me.txtIdBobinaTensao.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtDsBobinaTensao
		'
		Me.txtDsBobinaTensao.AcceptsReturn = True
		Me.txtDsBobinaTensao.BackColor = System.Drawing.SystemColors.Control
		Me.txtDsBobinaTensao.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDsBobinaTensao.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDsBobinaTensao.Location = New System.Drawing.Point(223, 185)
		Me.txtDsBobinaTensao.MaxLength = 100
		Me.txtDsBobinaTensao.Name = "txtDsBobinaTensao"
		Me.txtDsBobinaTensao.ReadOnly = True
		Me.txtDsBobinaTensao.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDsBobinaTensao.Size = New System.Drawing.Size(315, 21)
		Me.txtDsBobinaTensao.TabIndex = 37
		Me.txtDsBobinaTensao.TabStop = False
		'
		'cmdLocalizarBobinaCorrente
		'
		Me.cmdLocalizarBobinaCorrente.BackColor = System.Drawing.SystemColors.Control
		Me.cmdLocalizarBobinaCorrente.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdLocalizarBobinaCorrente.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdLocalizarBobinaCorrente.Image = CType(resources.GetObject("cmdLocalizarBobinaCorrente.Image"), System.Drawing.Image)
		Me.cmdLocalizarBobinaCorrente.Location = New System.Drawing.Point(192, 153)
		Me.cmdLocalizarBobinaCorrente.Name = "cmdLocalizarBobinaCorrente"
		Me.cmdLocalizarBobinaCorrente.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdLocalizarBobinaCorrente.Size = New System.Drawing.Size(29, 26)
		Me.cmdLocalizarBobinaCorrente.TabIndex = 32
		Me.cmdLocalizarBobinaCorrente.TabStop = False
		Me.cmdLocalizarBobinaCorrente.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdLocalizarBobinaCorrente.UseVisualStyleBackColor = False
		'
		'txtIdBobinaCorrente
		'
		Me.txtIdBobinaCorrente.AcceptsReturn = True
		Me.txtIdBobinaCorrente.BackColor = System.Drawing.SystemColors.Window
		Me.txtIdBobinaCorrente.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtIdBobinaCorrente.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtIdBobinaCorrente.Location = New System.Drawing.Point(107, 155)
		Me.txtIdBobinaCorrente.MaxLength = 11
		Me.txtIdBobinaCorrente.Name = "txtIdBobinaCorrente"
		Me.txtIdBobinaCorrente.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtIdBobinaCorrente.Size = New System.Drawing.Size(81, 21)
		Me.txtIdBobinaCorrente.TabIndex = 31
		Me.txtIdBobinaCorrente.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtDsBobinaCorrente
		'
		Me.txtDsBobinaCorrente.AcceptsReturn = True
		Me.txtDsBobinaCorrente.BackColor = System.Drawing.SystemColors.Control
		Me.txtDsBobinaCorrente.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDsBobinaCorrente.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDsBobinaCorrente.Location = New System.Drawing.Point(223, 155)
		Me.txtDsBobinaCorrente.MaxLength = 100
		Me.txtDsBobinaCorrente.Name = "txtDsBobinaCorrente"
		Me.txtDsBobinaCorrente.ReadOnly = True
		Me.txtDsBobinaCorrente.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDsBobinaCorrente.Size = New System.Drawing.Size(315, 21)
		Me.txtDsBobinaCorrente.TabIndex = 33
		Me.txtDsBobinaCorrente.TabStop = False
		'
		'cmdLocalizarFabricantes
		'
		Me.cmdLocalizarFabricantes.BackColor = System.Drawing.SystemColors.Control
		Me.cmdLocalizarFabricantes.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdLocalizarFabricantes.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdLocalizarFabricantes.Image = CType(resources.GetObject("cmdLocalizarFabricantes.Image"), System.Drawing.Image)
		Me.cmdLocalizarFabricantes.Location = New System.Drawing.Point(192, 123)
		Me.cmdLocalizarFabricantes.Name = "cmdLocalizarFabricantes"
		Me.cmdLocalizarFabricantes.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdLocalizarFabricantes.Size = New System.Drawing.Size(29, 26)
		Me.cmdLocalizarFabricantes.TabIndex = 28
		Me.cmdLocalizarFabricantes.TabStop = False
		Me.cmdLocalizarFabricantes.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdLocalizarFabricantes.UseVisualStyleBackColor = False
		'
		'txtIdFabricantes
		'
		Me.txtIdFabricantes.AcceptsReturn = True
		Me.txtIdFabricantes.BackColor = System.Drawing.SystemColors.Window
		Me.txtIdFabricantes.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtIdFabricantes.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtIdFabricantes.Location = New System.Drawing.Point(107, 126)
		Me.txtIdFabricantes.MaxLength = 11
		Me.txtIdFabricantes.Name = "txtIdFabricantes"
		Me.txtIdFabricantes.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtIdFabricantes.Size = New System.Drawing.Size(81, 21)
		Me.txtIdFabricantes.TabIndex = 27
		Me.txtIdFabricantes.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtDsFabricantes
		'
		Me.txtDsFabricantes.AcceptsReturn = True
		Me.txtDsFabricantes.BackColor = System.Drawing.SystemColors.Control
		Me.txtDsFabricantes.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDsFabricantes.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDsFabricantes.Location = New System.Drawing.Point(223, 126)
		Me.txtDsFabricantes.MaxLength = 100
		Me.txtDsFabricantes.Name = "txtDsFabricantes"
		Me.txtDsFabricantes.ReadOnly = True
		Me.txtDsFabricantes.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDsFabricantes.Size = New System.Drawing.Size(315, 21)
		Me.txtDsFabricantes.TabIndex = 29
		Me.txtDsFabricantes.TabStop = False
		'
		'txtDsTipoMedidor
		'
		Me.txtDsTipoMedidor.AcceptsReturn = True
		Me.txtDsTipoMedidor.BackColor = System.Drawing.SystemColors.Control
		Me.txtDsTipoMedidor.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDsTipoMedidor.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDsTipoMedidor.Location = New System.Drawing.Point(223, 96)
		Me.txtDsTipoMedidor.MaxLength = 100
		Me.txtDsTipoMedidor.Name = "txtDsTipoMedidor"
		Me.txtDsTipoMedidor.ReadOnly = True
		Me.txtDsTipoMedidor.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDsTipoMedidor.Size = New System.Drawing.Size(315, 21)
		Me.txtDsTipoMedidor.TabIndex = 25
		Me.txtDsTipoMedidor.TabStop = False
		'
		'txtIdTipoMedidor
		'
		Me.txtIdTipoMedidor.AcceptsReturn = True
		Me.txtIdTipoMedidor.BackColor = System.Drawing.SystemColors.Window
		Me.txtIdTipoMedidor.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtIdTipoMedidor.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtIdTipoMedidor.Location = New System.Drawing.Point(107, 96)
		Me.txtIdTipoMedidor.MaxLength = 11
		Me.txtIdTipoMedidor.Name = "txtIdTipoMedidor"
		Me.txtIdTipoMedidor.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtIdTipoMedidor.Size = New System.Drawing.Size(81, 21)
		Me.txtIdTipoMedidor.TabIndex = 23
		Me.txtIdTipoMedidor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'cmdLocalizarTipoMedidor
		'
		Me.cmdLocalizarTipoMedidor.BackColor = System.Drawing.SystemColors.Control
		Me.cmdLocalizarTipoMedidor.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdLocalizarTipoMedidor.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdLocalizarTipoMedidor.Image = CType(resources.GetObject("cmdLocalizarTipoMedidor.Image"), System.Drawing.Image)
		Me.cmdLocalizarTipoMedidor.Location = New System.Drawing.Point(192, 94)
		Me.cmdLocalizarTipoMedidor.Name = "cmdLocalizarTipoMedidor"
		Me.cmdLocalizarTipoMedidor.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdLocalizarTipoMedidor.Size = New System.Drawing.Size(29, 26)
		Me.cmdLocalizarTipoMedidor.TabIndex = 24
		Me.cmdLocalizarTipoMedidor.TabStop = False
		Me.cmdLocalizarTipoMedidor.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdLocalizarTipoMedidor.UseVisualStyleBackColor = False
		'
		'txtId
		'
		Me.txtId.AcceptsReturn = True
		Me.txtId.BackColor = System.Drawing.SystemColors.Window
		Me.txtId.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtId.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtId.Location = New System.Drawing.Point(107, 12)
		Me.txtId.MaxLength = 11
		Me.txtId.Name = "txtId"
		Me.txtId.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtId.Size = New System.Drawing.Size(81, 21)
		Me.txtId.TabIndex = 8
		Me.txtId.TabStop = False
		Me.txtId.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtNumero
		'
		Me.txtNumero.AcceptsReturn = True
		Me.txtNumero.BackColor = System.Drawing.SystemColors.Window
		Me.txtNumero.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNumero.Font = New System.Drawing.Font("Tahoma", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtNumero.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNumero.Location = New System.Drawing.Point(340, 16)
		Me.txtNumero.MaxLength = 11
		Me.txtNumero.Name = "txtNumero"
		Me.txtNumero.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNumero.Size = New System.Drawing.Size(198, 40)
		Me.txtNumero.TabIndex = 19
		'
		'dtpFabricacao
		'
		Me.dtpFabricacao.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
		Me.dtpFabricacao.Location = New System.Drawing.Point(107, 39)
		Me.dtpFabricacao.Name = "dtpFabricacao"
		Me.dtpFabricacao.Size = New System.Drawing.Size(81, 21)
		Me.dtpFabricacao.TabIndex = 15
		'
		'txtModelo
		'
		Me.txtModelo.AcceptsReturn = True
		Me.txtModelo.BackColor = System.Drawing.SystemColors.Window
		Me.txtModelo.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtModelo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtModelo.Location = New System.Drawing.Point(107, 68)
		Me.txtModelo.MaxLength = 100
		Me.txtModelo.Name = "txtModelo"
		Me.txtModelo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtModelo.Size = New System.Drawing.Size(431, 21)
		Me.txtModelo.TabIndex = 21
		'
		'txtDsTipoGrandezaMedida
		'
		Me.txtDsTipoGrandezaMedida.AcceptsReturn = True
		Me.txtDsTipoGrandezaMedida.BackColor = System.Drawing.SystemColors.Control
		Me.txtDsTipoGrandezaMedida.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDsTipoGrandezaMedida.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDsTipoGrandezaMedida.Location = New System.Drawing.Point(223, 243)
		Me.txtDsTipoGrandezaMedida.MaxLength = 100
		Me.txtDsTipoGrandezaMedida.Name = "txtDsTipoGrandezaMedida"
		Me.txtDsTipoGrandezaMedida.ReadOnly = True
		Me.txtDsTipoGrandezaMedida.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDsTipoGrandezaMedida.Size = New System.Drawing.Size(315, 21)
		Me.txtDsTipoGrandezaMedida.TabIndex = 45
		Me.txtDsTipoGrandezaMedida.TabStop = False
		'
		'txtIdTipoGrandezaMedida
		'
		Me.txtIdTipoGrandezaMedida.AcceptsReturn = True
		Me.txtIdTipoGrandezaMedida.BackColor = System.Drawing.SystemColors.Window
		Me.txtIdTipoGrandezaMedida.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtIdTipoGrandezaMedida.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtIdTipoGrandezaMedida.Location = New System.Drawing.Point(107, 243)
		Me.txtIdTipoGrandezaMedida.MaxLength = 11
		Me.txtIdTipoGrandezaMedida.Name = "txtIdTipoGrandezaMedida"
		Me.txtIdTipoGrandezaMedida.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtIdTipoGrandezaMedida.Size = New System.Drawing.Size(81, 21)
		Me.txtIdTipoGrandezaMedida.TabIndex = 43
		Me.txtIdTipoGrandezaMedida.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'cmdLocalizarTipoGrandezaMedida
		'
		Me.cmdLocalizarTipoGrandezaMedida.BackColor = System.Drawing.SystemColors.Control
		Me.cmdLocalizarTipoGrandezaMedida.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdLocalizarTipoGrandezaMedida.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdLocalizarTipoGrandezaMedida.Image = CType(resources.GetObject("cmdLocalizarTipoGrandezaMedida.Image"), System.Drawing.Image)
		Me.cmdLocalizarTipoGrandezaMedida.Location = New System.Drawing.Point(192, 241)
		Me.cmdLocalizarTipoGrandezaMedida.Name = "cmdLocalizarTipoGrandezaMedida"
		Me.cmdLocalizarTipoGrandezaMedida.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdLocalizarTipoGrandezaMedida.Size = New System.Drawing.Size(29, 26)
		Me.cmdLocalizarTipoGrandezaMedida.TabIndex = 44
		Me.cmdLocalizarTipoGrandezaMedida.TabStop = False
		Me.cmdLocalizarTipoGrandezaMedida.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdLocalizarTipoGrandezaMedida.UseVisualStyleBackColor = False
		'
		'_fmeAux_2
		'
		Me._fmeAux_2.BackColor = System.Drawing.SystemColors.Control
		Me._fmeAux_2.Controls.Add(Me.chkFaseN)
		Me._fmeAux_2.Controls.Add(Me.chkFaseC)
		Me._fmeAux_2.Controls.Add(Me.chkFaseB)
		Me._fmeAux_2.Controls.Add(Me.chkFaseA)
		Me._fmeAux_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAux.SetIndex(Me._fmeAux_2, CType(2, Short))
		Me._fmeAux_2.Location = New System.Drawing.Point(196, 8)
		Me._fmeAux_2.Name = "_fmeAux_2"
		Me._fmeAux_2.Padding = New System.Windows.Forms.Padding(0)
		Me._fmeAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fmeAux_2.Size = New System.Drawing.Size(139, 32)
		Me._fmeAux_2.TabIndex = 9
		Me._fmeAux_2.TabStop = False
		'
		'chkFaseN
		'
		Me.chkFaseN.BackColor = System.Drawing.SystemColors.Control
		Me.chkFaseN.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkFaseN.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkFaseN.Location = New System.Drawing.Point(104, 13)
		Me.chkFaseN.Name = "chkFaseN"
		Me.chkFaseN.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkFaseN.Size = New System.Drawing.Size(30, 15)
		Me.chkFaseN.TabIndex = 13
		Me.chkFaseN.Text = "N"
		Me.chkFaseN.UseVisualStyleBackColor = False
		'
		'chkFaseC
		'
		Me.chkFaseC.BackColor = System.Drawing.SystemColors.Control
		Me.chkFaseC.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkFaseC.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkFaseC.Location = New System.Drawing.Point(71, 10)
		Me.chkFaseC.Name = "chkFaseC"
		Me.chkFaseC.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkFaseC.Size = New System.Drawing.Size(27, 20)
		Me.chkFaseC.TabIndex = 12
		Me.chkFaseC.Text = "C"
		Me.chkFaseC.UseVisualStyleBackColor = False
		'
		'chkFaseB
		'
		Me.chkFaseB.BackColor = System.Drawing.SystemColors.Control
		Me.chkFaseB.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkFaseB.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkFaseB.Location = New System.Drawing.Point(38, 11)
		Me.chkFaseB.Name = "chkFaseB"
		Me.chkFaseB.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkFaseB.Size = New System.Drawing.Size(27, 18)
		Me.chkFaseB.TabIndex = 11
		Me.chkFaseB.Text = "B"
		Me.chkFaseB.UseVisualStyleBackColor = False
		'
		'chkFaseA
		'
		Me.chkFaseA.BackColor = System.Drawing.SystemColors.Control
		Me.chkFaseA.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkFaseA.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkFaseA.Location = New System.Drawing.Point(5, 11)
		Me.chkFaseA.Name = "chkFaseA"
		Me.chkFaseA.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkFaseA.Size = New System.Drawing.Size(27, 18)
		Me.chkFaseA.TabIndex = 10
		Me.chkFaseA.Text = "A"
		Me.chkFaseA.UseVisualStyleBackColor = False
		'
		'_lblAux_23
		'
		Me._lblAux_23.AutoSize = True
		Me._lblAux_23.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_23.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_23.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_23, CType(23, Short))
		Me._lblAux_23.Location = New System.Drawing.Point(6, 365)
		Me._lblAux_23.Name = "_lblAux_23"
		Me._lblAux_23.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_23.Size = New System.Drawing.Size(52, 13)
		Me._lblAux_23.TabIndex = 58
		Me._lblAux_23.Text = "Situação:"
		'
		'_lblAux_22
		'
		Me._lblAux_22.AutoSize = True
		Me._lblAux_22.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_22.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_22.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_22, CType(22, Short))
		Me._lblAux_22.Location = New System.Drawing.Point(6, 336)
		Me._lblAux_22.Name = "_lblAux_22"
		Me._lblAux_22.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_22.Size = New System.Drawing.Size(54, 13)
		Me._lblAux_22.TabIndex = 54
		Me._lblAux_22.Text = "Disjuntor:"
		'
		'_lblAux_21
		'
		Me._lblAux_21.AutoSize = True
		Me._lblAux_21.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_21.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_21.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_21, CType(21, Short))
		Me._lblAux_21.Location = New System.Drawing.Point(6, 306)
		Me._lblAux_21.Name = "_lblAux_21"
		Me._lblAux_21.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_21.Size = New System.Drawing.Size(95, 13)
		Me._lblAux_21.TabIndex = 50
		Me._lblAux_21.Text = "Tipo Padrão Med.:"
		'
		'_lblAux_20
		'
		Me._lblAux_20.AutoSize = True
		Me._lblAux_20.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_20.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_20.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_20, CType(20, Short))
		Me._lblAux_20.Location = New System.Drawing.Point(6, 277)
		Me._lblAux_20.Name = "_lblAux_20"
		Me._lblAux_20.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_20.Size = New System.Drawing.Size(77, 13)
		Me._lblAux_20.TabIndex = 46
		Me._lblAux_20.Text = "Tranformador:"
		'
		'_lblAux_10
		'
		Me._lblAux_10.AutoSize = True
		Me._lblAux_10.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_10.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_10.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_10, CType(10, Short))
		Me._lblAux_10.Location = New System.Drawing.Point(195, 44)
		Me._lblAux_10.Name = "_lblAux_10"
		Me._lblAux_10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_10.Size = New System.Drawing.Size(43, 13)
		Me._lblAux_10.TabIndex = 16
		Me._lblAux_10.Text = "Digitos:"
		'
		'_lblAux_9
		'
		Me._lblAux_9.AutoSize = True
		Me._lblAux_9.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_9.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_9.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_9, CType(9, Short))
		Me._lblAux_9.Location = New System.Drawing.Point(6, 43)
		Me._lblAux_9.Name = "_lblAux_9"
		Me._lblAux_9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_9.Size = New System.Drawing.Size(63, 13)
		Me._lblAux_9.TabIndex = 14
		Me._lblAux_9.Text = "Fabricação:"
		'
		'_lblAux_7
		'
		Me._lblAux_7.AutoSize = True
		Me._lblAux_7.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_7.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_7, CType(7, Short))
		Me._lblAux_7.Location = New System.Drawing.Point(6, 218)
		Me._lblAux_7.Name = "_lblAux_7"
		Me._lblAux_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_7.Size = New System.Drawing.Size(72, 13)
		Me._lblAux_7.TabIndex = 38
		Me._lblAux_7.Text = "Tipo de Fase:"
		'
		'_lblAux_6
		'
		Me._lblAux_6.AutoSize = True
		Me._lblAux_6.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_6, CType(6, Short))
		Me._lblAux_6.Location = New System.Drawing.Point(6, 247)
		Me._lblAux_6.Name = "_lblAux_6"
		Me._lblAux_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_6.Size = New System.Drawing.Size(94, 13)
		Me._lblAux_6.TabIndex = 42
		Me._lblAux_6.Text = "Grandeza Medida:"
		'
		'_lblAux_5
		'
		Me._lblAux_5.AutoSize = True
		Me._lblAux_5.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_5, CType(5, Short))
		Me._lblAux_5.Location = New System.Drawing.Point(6, 189)
		Me._lblAux_5.Name = "_lblAux_5"
		Me._lblAux_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_5.Size = New System.Drawing.Size(71, 13)
		Me._lblAux_5.TabIndex = 34
		Me._lblAux_5.Text = "Bob. Tensão:"
		'
		'_lblAux_4
		'
		Me._lblAux_4.AutoSize = True
		Me._lblAux_4.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_4, CType(4, Short))
		Me._lblAux_4.Location = New System.Drawing.Point(6, 159)
		Me._lblAux_4.Name = "_lblAux_4"
		Me._lblAux_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_4.Size = New System.Drawing.Size(79, 13)
		Me._lblAux_4.TabIndex = 30
		Me._lblAux_4.Text = "Bob. Corrente:"
		'
		'_lblAux_3
		'
		Me._lblAux_3.AutoSize = True
		Me._lblAux_3.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_3, CType(3, Short))
		Me._lblAux_3.Location = New System.Drawing.Point(6, 130)
		Me._lblAux_3.Name = "_lblAux_3"
		Me._lblAux_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_3.Size = New System.Drawing.Size(62, 13)
		Me._lblAux_3.TabIndex = 26
		Me._lblAux_3.Text = "Fabricante:"
		'
		'_lblAux_2
		'
		Me._lblAux_2.AutoSize = True
		Me._lblAux_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_2, CType(2, Short))
		Me._lblAux_2.Location = New System.Drawing.Point(6, 100)
		Me._lblAux_2.Name = "_lblAux_2"
		Me._lblAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_2.Size = New System.Drawing.Size(87, 13)
		Me._lblAux_2.TabIndex = 22
		Me._lblAux_2.Text = "Tipo de Medidor:"
		'
		'_lblAux_0
		'
		Me._lblAux_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_0, CType(0, Short))
		Me._lblAux_0.Location = New System.Drawing.Point(8, 16)
		Me._lblAux_0.Name = "_lblAux_0"
		Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_0.Size = New System.Drawing.Size(48, 14)
		Me._lblAux_0.TabIndex = 7
		Me._lblAux_0.Text = "Código:"
		'
		'_lblAux_1
		'
		Me._lblAux_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_1, CType(1, Short))
		Me._lblAux_1.Location = New System.Drawing.Point(292, 42)
		Me._lblAux_1.Name = "_lblAux_1"
		Me._lblAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_1.Size = New System.Drawing.Size(48, 14)
		Me._lblAux_1.TabIndex = 18
		Me._lblAux_1.Text = "Número:"
		'
		'_lblAux_8
		'
		Me._lblAux_8.AutoSize = True
		Me._lblAux_8.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_8.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_8.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_8, CType(8, Short))
		Me._lblAux_8.Location = New System.Drawing.Point(6, 72)
		Me._lblAux_8.Name = "_lblAux_8"
		Me._lblAux_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_8.Size = New System.Drawing.Size(45, 13)
		Me._lblAux_8.TabIndex = 20
		Me._lblAux_8.Text = "Modelo:"
		'
		'lblSituacao
		'
		Me.lblSituacao.BackColor = System.Drawing.Color.Transparent
		Me.lblSituacao.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblSituacao.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSituacao.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSituacao.ForeColor = System.Drawing.Color.Blue
		Me.lblSituacao.Location = New System.Drawing.Point(3, 569)
		Me.lblSituacao.Name = "lblSituacao"
		Me.lblSituacao.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSituacao.Size = New System.Drawing.Size(984, 17)
		Me.lblSituacao.TabIndex = 133
		Me.lblSituacao.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'frmCadastroMedidores
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(993, 592)
		Me.ControlBox = False
		Me.Controls.Add(Me.fmeHistorico)
		Me.Controls.Add(Me.cmdHistorico)
		Me.Controls.Add(Me._fmeAux_3)
		Me.Controls.Add(Me.cmdImprimir)
		Me.Controls.Add(Me.cmdNovo)
		Me.Controls.Add(Me.cmdExcluir)
		Me.Controls.Add(Me.cmdLocalizar)
		Me.Controls.Add(Me.cmdFechar)
		Me.Controls.Add(Me.cmdSalvar)
		Me.Controls.Add(Me.fmeCadastro)
		Me.Controls.Add(Me.lblSituacao)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MaximumSize = New System.Drawing.Size(1009, 631)
		Me.MinimizeBox = False
		Me.MinimumSize = New System.Drawing.Size(1009, 631)
		Me.Name = "frmCadastroMedidores"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Cadastro de medidores"
		Me.fmeHistorico.ResumeLayout(False)
		Me._fmeAux_3.ResumeLayout(False)
		Me._fmeAux_3.PerformLayout()
		Me.fmeCadastro.ResumeLayout(False)
		Me.fmeCadastro.PerformLayout()
		Me._fmeAux_1.ResumeLayout(False)
		Me._fmeAux_1.PerformLayout()
		Me._fmeAux_0.ResumeLayout(False)
		Me._fmeAux_0.PerformLayout()
		Me._fmeAux_2.ResumeLayout(False)
		CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
#End Region 
End Class
