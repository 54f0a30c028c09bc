Partial Class frmReclam
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReclam))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.fmeLocalizar = New System.Windows.Forms.GroupBox
        Me.cmdFecharBusca = New System.Windows.Forms.Button
        Me.mfgDados = New AxMSFlexGridLib.AxMSFlexGrid
        Me.ProgressBar = New System.Windows.Forms.ProgressBar
        Me._fmeAux_4 = New System.Windows.Forms.GroupBox
        Me._fmeAux_0 = New System.Windows.Forms.GroupBox
        Me.opbFiltroAbertas = New System.Windows.Forms.RadioButton
        Me.opbFiltroEncerradas = New System.Windows.Forms.RadioButton
        Me.opbFiltroTodas = New System.Windows.Forms.RadioButton
        Me.opbFiltroCanceladas = New System.Windows.Forms.RadioButton
        Me._chkAux_7 = New System.Windows.Forms.CheckBox
        Me._chkAux_6 = New System.Windows.Forms.CheckBox
        Me._chkAux_5 = New System.Windows.Forms.CheckBox
        Me._chkAux_4 = New System.Windows.Forms.CheckBox
        Me._chkAux_1 = New System.Windows.Forms.CheckBox
        Me._chkAux_0 = New System.Windows.Forms.CheckBox
        Me.cmdFiltroBuscaZLC = New System.Windows.Forms.Button
        Me.cmdFiltrar = New System.Windows.Forms.Button
        Me.cmbFiltroPriori = New System.Windows.Forms.ComboBox
        Me.cmbFiltroSolicit = New System.Windows.Forms.ComboBox
        Me.cmbFiltroRegiao = New System.Windows.Forms.ComboBox
        Me.txtFiltroCod = New System.Windows.Forms.TextBox
        Me.txtFiltroNomeSol = New System.Windows.Forms.TextBox
        Me.txtFiltroZona = New System.Windows.Forms.TextBox
        Me.txtFiltroLivro = New System.Windows.Forms.TextBox
        Me.txtFiltroConta = New System.Windows.Forms.TextBox
        Me._chkAux_8 = New System.Windows.Forms.CheckBox
        Me.txtFiltroProtocolo = New System.Windows.Forms.TextBox
        Me._chkAux_3 = New System.Windows.Forms.CheckBox
        Me._chkAux_2 = New System.Windows.Forms.CheckBox
        Me.lvsFiltroTipoReclam = New System.Windows.Forms.ListView
        Me.dtpFiltroIni = New System.Windows.Forms.DateTimePicker
        Me.dtpFiltroFim = New System.Windows.Forms.DateTimePicker
        Me.lblGrupo = New System.Windows.Forms.Label
        Me.lblUnidId = New System.Windows.Forms.Label
        Me._lblAux_36 = New System.Windows.Forms.Label
        Me.lblInfo = New System.Windows.Forms.Label
        Me.lblPerc = New System.Windows.Forms.Label
        Me.txtNomeSol = New System.Windows.Forms.TextBox
        Me.txtCod = New System.Windows.Forms.TextBox
        Me.cmdListar = New System.Windows.Forms.Button
        Me.cmdLocReclamacao = New System.Windows.Forms.Button
        Me.txtProtocolo = New System.Windows.Forms.TextBox
        Me.cmdEstornar = New System.Windows.Forms.Button
        Me.txtSituacao = New System.Windows.Forms.TextBox
        Me.fmeSolicitante = New System.Windows.Forms.GroupBox
        Me.fmeGrupo = New System.Windows.Forms.Panel
        Me.opbGrupoA = New System.Windows.Forms.RadioButton
        Me.opbGrupoB = New System.Windows.Forms.RadioButton
        Me.txtRota = New System.Windows.Forms.TextBox
        Me.chkAvulso = New System.Windows.Forms.CheckBox
        Me.cmdLocZlc = New System.Windows.Forms.Button
        Me.txtTelefone = New System.Windows.Forms.TextBox
        Me.txtDdd = New System.Windows.Forms.TextBox
        Me.txtBairro = New System.Windows.Forms.TextBox
        Me.txtCep = New System.Windows.Forms.TextBox
        Me.txtUf = New System.Windows.Forms.TextBox
        Me.txtDistrito = New System.Windows.Forms.TextBox
        Me.txtCidade = New System.Windows.Forms.TextBox
        Me.txtLote = New System.Windows.Forms.TextBox
        Me.txtQuadra = New System.Windows.Forms.TextBox
        Me.txtComplement = New System.Windows.Forms.TextBox
        Me.txtNumero = New System.Windows.Forms.TextBox
        Me.cmdBuscaEndUnid = New System.Windows.Forms.Button
        Me.txtEnd = New System.Windows.Forms.TextBox
        Me.txtRg = New System.Windows.Forms.TextBox
        Me.txtCpf = New System.Windows.Forms.TextBox
        Me.txtNome = New System.Windows.Forms.TextBox
        Me.txtConta = New System.Windows.Forms.TextBox
        Me.txtLivro = New System.Windows.Forms.TextBox
        Me.txtZona = New System.Windows.Forms.TextBox
        Me._lblAux_35 = New System.Windows.Forms.Label
        Me._lblAux_34 = New System.Windows.Forms.Label
        Me._lblAux_7 = New System.Windows.Forms.Label
        Me._lblAux_8 = New System.Windows.Forms.Label
        Me._lblAux_17 = New System.Windows.Forms.Label
        Me._lblAux_12 = New System.Windows.Forms.Label
        Me._lblAux_18 = New System.Windows.Forms.Label
        Me._lblAux_10 = New System.Windows.Forms.Label
        Me._lblAux_16 = New System.Windows.Forms.Label
        Me._lblAux_14 = New System.Windows.Forms.Label
        Me._lblAux_9 = New System.Windows.Forms.Label
        Me._lblAux_15 = New System.Windows.Forms.Label
        Me._lblAux_13 = New System.Windows.Forms.Label
        Me._lblAux_11 = New System.Windows.Forms.Label
        Me._lblAux_6 = New System.Windows.Forms.Label
        Me._lblAux_5 = New System.Windows.Forms.Label
        Me._lblAux_4 = New System.Windows.Forms.Label
        Me._lblAux_3 = New System.Windows.Forms.Label
        Me._lblAux_2 = New System.Windows.Forms.Label
        Me._lblAux_1 = New System.Windows.Forms.Label
        Me.cmdFechar = New System.Windows.Forms.Button
        Me.cmdImprimir = New System.Windows.Forms.Button
        Me.cmdCancelar = New System.Windows.Forms.Button
        Me.cmdFinalizar = New System.Windows.Forms.Button
        Me.cmdEditar = New System.Windows.Forms.Button
        Me.cmdSalvar = New System.Windows.Forms.Button
        Me.cmdNovo = New System.Windows.Forms.Button
        Me.sstabTextos = New System.Windows.Forms.TabControl
        Me._sstabTextos_TabPage0 = New System.Windows.Forms.TabPage
        Me.fmeReclamacao = New System.Windows.Forms.GroupBox
        Me.txtHoraSolicitacao = New System.Windows.Forms.TextBox
        Me.txtComunicacao = New System.Windows.Forms.TextBox
        Me.txtRemediacao = New System.Windows.Forms.TextBox
        Me.txtReclam = New System.Windows.Forms.TextBox
        Me.cmbTipoReclamacao = New System.Windows.Forms.ComboBox
        Me.dtpSolicitacao = New System.Windows.Forms.DateTimePicker
        Me.dtpHoraSolicitacao = New System.Windows.Forms.DateTimePicker
        Me.cmbPriori = New System.Windows.Forms.ComboBox
        Me.cmbSolicit = New System.Windows.Forms.ComboBox
        Me.cmbRegiao = New System.Windows.Forms.ComboBox
        Me._lblAux_41 = New System.Windows.Forms.Label
        Me._lblAux_39 = New System.Windows.Forms.Label
        Me._lblAux_21 = New System.Windows.Forms.Label
        Me._lblAux_20 = New System.Windows.Forms.Label
        Me._lblAux_19 = New System.Windows.Forms.Label
        Me._lblAux_24 = New System.Windows.Forms.Label
        Me._lblAux_23 = New System.Windows.Forms.Label
        Me.lblExecut = New System.Windows.Forms.Label
        Me._lblAux_27 = New System.Windows.Forms.Label
        Me._lblAux_26 = New System.Windows.Forms.Label
        Me._lblAux_25 = New System.Windows.Forms.Label
        Me._sstabTextos_TabPage1 = New System.Windows.Forms.TabPage
        Me.fmeInformacoes = New System.Windows.Forms.GroupBox
        Me.txtHoraAgenda = New System.Windows.Forms.TextBox
        Me.txtAgenda = New System.Windows.Forms.TextBox
        Me.chkAgendamento = New System.Windows.Forms.CheckBox
        Me.cmbAcaoSatisfatoria = New System.Windows.Forms.ComboBox
        Me.cmbAcaoImediata = New System.Windows.Forms.ComboBox
        Me.txtAcaoSatisfatoria = New System.Windows.Forms.TextBox
        Me.txtAcaoImediata = New System.Windows.Forms.TextBox
        Me.cmbNivel = New System.Windows.Forms.ComboBox
        Me.cmbPrazo = New System.Windows.Forms.ComboBox
        Me.dtpDiaAgenda = New System.Windows.Forms.DateTimePicker
        Me.dtpHoraAgenda = New System.Windows.Forms.DateTimePicker
        Me._lblAux_43 = New System.Windows.Forms.Label
        Me._lblAux_42 = New System.Windows.Forms.Label
        Me._lblAux_31 = New System.Windows.Forms.Label
        Me._lblAux_32 = New System.Windows.Forms.Label
        Me._lblAux_37 = New System.Windows.Forms.Label
        Me._lblAux_38 = New System.Windows.Forms.Label
        Me._sstabTextos_TabPage2 = New System.Windows.Forms.TabPage
        Me.fmeAcao = New System.Windows.Forms.GroupBox
        Me.txtHoraAcao = New System.Windows.Forms.TextBox
        Me.txtAcao = New System.Windows.Forms.TextBox
        Me.OpbProcede = New System.Windows.Forms.RadioButton
        Me.OpbImprocedente = New System.Windows.Forms.RadioButton
        Me.dtpAcao = New System.Windows.Forms.DateTimePicker
        Me.dtpHoraAcao = New System.Windows.Forms.DateTimePicker
        Me._lblAux_29 = New System.Windows.Forms.Label
        Me._lblAux_28 = New System.Windows.Forms.Label
        Me._lblAux_30 = New System.Windows.Forms.Label
        Me._lblAux_40 = New System.Windows.Forms.Label
        Me._lblAux_33 = New System.Windows.Forms.Label
        Me._lblAux_22 = New System.Windows.Forms.Label
        Me._lblAux_0 = New System.Windows.Forms.Label
        Me.chkAux = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(Me.components)
        Me.fmeAux = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(Me.components)
        Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.chktodasRec = New System.Windows.Forms.CheckBox
        Me.fmeLocalizar.SuspendLayout()
        CType(Me.mfgDados, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._fmeAux_4.SuspendLayout()
        Me._fmeAux_0.SuspendLayout()
        Me.fmeSolicitante.SuspendLayout()
        Me.fmeGrupo.SuspendLayout()
        Me.sstabTextos.SuspendLayout()
        Me._sstabTextos_TabPage0.SuspendLayout()
        Me.fmeReclamacao.SuspendLayout()
        Me._sstabTextos_TabPage1.SuspendLayout()
        Me.fmeInformacoes.SuspendLayout()
        Me._sstabTextos_TabPage2.SuspendLayout()
        Me.fmeAcao.SuspendLayout()
        CType(Me.chkAux, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'fmeLocalizar
        '
        Me.fmeLocalizar.BackColor = System.Drawing.SystemColors.Control
        Me.fmeLocalizar.Controls.Add(Me.cmdFecharBusca)
        Me.fmeLocalizar.Controls.Add(Me.mfgDados)
        Me.fmeLocalizar.Controls.Add(Me.ProgressBar)
        Me.fmeLocalizar.Controls.Add(Me._fmeAux_4)
        Me.fmeLocalizar.Controls.Add(Me.lblInfo)
        Me.fmeLocalizar.Controls.Add(Me.lblPerc)
        Me.fmeLocalizar.Enabled = False
        Me.fmeLocalizar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fmeLocalizar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeLocalizar.Location = New System.Drawing.Point(552, 0)
        Me.fmeLocalizar.Name = "fmeLocalizar"
        Me.fmeLocalizar.Padding = New System.Windows.Forms.Padding(0)
        Me.fmeLocalizar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmeLocalizar.Size = New System.Drawing.Size(1005, 582)
        Me.fmeLocalizar.TabIndex = 106
        Me.fmeLocalizar.TabStop = False
        Me.fmeLocalizar.Text = "Localização"
        Me.fmeLocalizar.Visible = False
        '
        'cmdFecharBusca
        '
        Me.cmdFecharBusca.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFecharBusca.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFecharBusca.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFecharBusca.Location = New System.Drawing.Point(659, 549)
        Me.cmdFecharBusca.Name = "cmdFecharBusca"
        Me.cmdFecharBusca.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFecharBusca.Size = New System.Drawing.Size(73, 25)
        Me.cmdFecharBusca.TabIndex = 108
        Me.cmdFecharBusca.Text = "Fec&har"
        Me.cmdFecharBusca.UseVisualStyleBackColor = False
        '
        'mfgDados
        '
        Me.mfgDados.Location = New System.Drawing.Point(4, 15)
        Me.mfgDados.Name = "mfgDados"
        Me.mfgDados.OcxState = CType(resources.GetObject("mfgDados.OcxState"), System.Windows.Forms.AxHost.State)
        Me.mfgDados.Size = New System.Drawing.Size(729, 527)
        Me.mfgDados.TabIndex = 107
        '
        'ProgressBar
        '
        Me.ProgressBar.Location = New System.Drawing.Point(3, 561)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(610, 17)
        Me.ProgressBar.TabIndex = 109
        '
        '_fmeAux_4
        '
        Me._fmeAux_4.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_4.Controls.Add(Me.chktodasRec)
        Me._fmeAux_4.Controls.Add(Me._fmeAux_0)
        Me._fmeAux_4.Controls.Add(Me._chkAux_7)
        Me._fmeAux_4.Controls.Add(Me._chkAux_6)
        Me._fmeAux_4.Controls.Add(Me._chkAux_5)
        Me._fmeAux_4.Controls.Add(Me._chkAux_4)
        Me._fmeAux_4.Controls.Add(Me._chkAux_1)
        Me._fmeAux_4.Controls.Add(Me._chkAux_0)
        Me._fmeAux_4.Controls.Add(Me.cmdFiltroBuscaZLC)
        Me._fmeAux_4.Controls.Add(Me.cmdFiltrar)
        Me._fmeAux_4.Controls.Add(Me.cmbFiltroPriori)
        Me._fmeAux_4.Controls.Add(Me.cmbFiltroSolicit)
        Me._fmeAux_4.Controls.Add(Me.cmbFiltroRegiao)
        Me._fmeAux_4.Controls.Add(Me.txtFiltroCod)
        Me._fmeAux_4.Controls.Add(Me.txtFiltroNomeSol)
        Me._fmeAux_4.Controls.Add(Me.txtFiltroZona)
        Me._fmeAux_4.Controls.Add(Me.txtFiltroLivro)
        Me._fmeAux_4.Controls.Add(Me.txtFiltroConta)
        Me._fmeAux_4.Controls.Add(Me._chkAux_8)
        Me._fmeAux_4.Controls.Add(Me.txtFiltroProtocolo)
        Me._fmeAux_4.Controls.Add(Me._chkAux_3)
        Me._fmeAux_4.Controls.Add(Me._chkAux_2)
        Me._fmeAux_4.Controls.Add(Me.lvsFiltroTipoReclam)
        Me._fmeAux_4.Controls.Add(Me.dtpFiltroIni)
        Me._fmeAux_4.Controls.Add(Me.dtpFiltroFim)
        Me._fmeAux_4.Controls.Add(Me.lblGrupo)
        Me._fmeAux_4.Controls.Add(Me.lblUnidId)
        Me._fmeAux_4.Controls.Add(Me._lblAux_36)
        Me._fmeAux_4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._fmeAux_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_4, CType(4, Short))
        Me._fmeAux_4.Location = New System.Drawing.Point(735, 10)
        Me._fmeAux_4.Name = "_fmeAux_4"
        Me._fmeAux_4.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_4.Size = New System.Drawing.Size(265, 568)
        Me._fmeAux_4.TabIndex = 112
        Me._fmeAux_4.TabStop = False
        Me._fmeAux_4.Text = "Filtros"
        '
        '_fmeAux_0
        '
        Me._fmeAux_0.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_0.Controls.Add(Me.opbFiltroAbertas)
        Me._fmeAux_0.Controls.Add(Me.opbFiltroEncerradas)
        Me._fmeAux_0.Controls.Add(Me.opbFiltroTodas)
        Me._fmeAux_0.Controls.Add(Me.opbFiltroCanceladas)
        Me._fmeAux_0.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._fmeAux_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_0, CType(0, Short))
        Me._fmeAux_0.Location = New System.Drawing.Point(5, 509)
        Me._fmeAux_0.Name = "_fmeAux_0"
        Me._fmeAux_0.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_0.Size = New System.Drawing.Size(181, 54)
        Me._fmeAux_0.TabIndex = 138
        Me._fmeAux_0.TabStop = False
        Me._fmeAux_0.Text = "Tipos"
        '
        'opbFiltroAbertas
        '
        Me.opbFiltroAbertas.BackColor = System.Drawing.SystemColors.Control
        Me.opbFiltroAbertas.Checked = True
        Me.opbFiltroAbertas.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbFiltroAbertas.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbFiltroAbertas.Location = New System.Drawing.Point(4, 16)
        Me.opbFiltroAbertas.Name = "opbFiltroAbertas"
        Me.opbFiltroAbertas.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbFiltroAbertas.Size = New System.Drawing.Size(116, 16)
        Me.opbFiltroAbertas.TabIndex = 139
        Me.opbFiltroAbertas.TabStop = True
        Me.opbFiltroAbertas.Text = "Abertas/Estornada"
        Me.opbFiltroAbertas.UseVisualStyleBackColor = False
        '
        'opbFiltroEncerradas
        '
        Me.opbFiltroEncerradas.BackColor = System.Drawing.SystemColors.Control
        Me.opbFiltroEncerradas.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbFiltroEncerradas.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbFiltroEncerradas.Location = New System.Drawing.Point(4, 34)
        Me.opbFiltroEncerradas.Name = "opbFiltroEncerradas"
        Me.opbFiltroEncerradas.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbFiltroEncerradas.Size = New System.Drawing.Size(88, 16)
        Me.opbFiltroEncerradas.TabIndex = 140
        Me.opbFiltroEncerradas.TabStop = True
        Me.opbFiltroEncerradas.Text = "Encerradas"
        Me.opbFiltroEncerradas.UseVisualStyleBackColor = False
        '
        'opbFiltroTodas
        '
        Me.opbFiltroTodas.BackColor = System.Drawing.SystemColors.Control
        Me.opbFiltroTodas.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbFiltroTodas.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbFiltroTodas.Location = New System.Drawing.Point(120, 16)
        Me.opbFiltroTodas.Name = "opbFiltroTodas"
        Me.opbFiltroTodas.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbFiltroTodas.Size = New System.Drawing.Size(59, 15)
        Me.opbFiltroTodas.TabIndex = 142
        Me.opbFiltroTodas.TabStop = True
        Me.opbFiltroTodas.Text = "Todas"
        Me.opbFiltroTodas.UseVisualStyleBackColor = False
        '
        'opbFiltroCanceladas
        '
        Me.opbFiltroCanceladas.BackColor = System.Drawing.SystemColors.Control
        Me.opbFiltroCanceladas.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbFiltroCanceladas.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbFiltroCanceladas.Location = New System.Drawing.Point(96, 35)
        Me.opbFiltroCanceladas.Name = "opbFiltroCanceladas"
        Me.opbFiltroCanceladas.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbFiltroCanceladas.Size = New System.Drawing.Size(90, 15)
        Me.opbFiltroCanceladas.TabIndex = 141
        Me.opbFiltroCanceladas.TabStop = True
        Me.opbFiltroCanceladas.Text = "Canceladas"
        Me.opbFiltroCanceladas.UseVisualStyleBackColor = False
        '
        '_chkAux_7
        '
        Me._chkAux_7.BackColor = System.Drawing.SystemColors.Control
        Me._chkAux_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkAux_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAux.SetIndex(Me._chkAux_7, CType(7, Short))
        Me._chkAux_7.Location = New System.Drawing.Point(6, 322)
        Me._chkAux_7.Name = "_chkAux_7"
        Me._chkAux_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkAux_7.Size = New System.Drawing.Size(229, 17)
        Me._chkAux_7.TabIndex = 134
        Me._chkAux_7.Text = "Região"
        Me._chkAux_7.UseVisualStyleBackColor = False
        '
        '_chkAux_6
        '
        Me._chkAux_6.BackColor = System.Drawing.SystemColors.Control
        Me._chkAux_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkAux_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAux.SetIndex(Me._chkAux_6, CType(6, Short))
        Me._chkAux_6.Location = New System.Drawing.Point(6, 281)
        Me._chkAux_6.Name = "_chkAux_6"
        Me._chkAux_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkAux_6.Size = New System.Drawing.Size(229, 16)
        Me._chkAux_6.TabIndex = 132
        Me._chkAux_6.Text = "Feito por"
        Me._chkAux_6.UseVisualStyleBackColor = False
        '
        '_chkAux_5
        '
        Me._chkAux_5.BackColor = System.Drawing.SystemColors.Control
        Me._chkAux_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkAux_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAux.SetIndex(Me._chkAux_5, CType(5, Short))
        Me._chkAux_5.Location = New System.Drawing.Point(6, 240)
        Me._chkAux_5.Name = "_chkAux_5"
        Me._chkAux_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkAux_5.Size = New System.Drawing.Size(229, 16)
        Me._chkAux_5.TabIndex = 130
        Me._chkAux_5.Text = "Prioridade"
        Me._chkAux_5.UseVisualStyleBackColor = False
        '
        '_chkAux_4
        '
        Me._chkAux_4.BackColor = System.Drawing.SystemColors.Control
        Me._chkAux_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkAux_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAux.SetIndex(Me._chkAux_4, CType(4, Short))
        Me._chkAux_4.Location = New System.Drawing.Point(6, 199)
        Me._chkAux_4.Name = "_chkAux_4"
        Me._chkAux_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkAux_4.Size = New System.Drawing.Size(229, 15)
        Me._chkAux_4.TabIndex = 128
        Me._chkAux_4.Text = "Sequencia do atendimento"
        Me._chkAux_4.UseVisualStyleBackColor = False
        '
        '_chkAux_1
        '
        Me._chkAux_1.BackColor = System.Drawing.SystemColors.Control
        Me._chkAux_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkAux_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAux.SetIndex(Me._chkAux_1, CType(1, Short))
        Me._chkAux_1.Location = New System.Drawing.Point(5, 55)
        Me._chkAux_1.Name = "_chkAux_1"
        Me._chkAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkAux_1.Size = New System.Drawing.Size(229, 16)
        Me._chkAux_1.TabIndex = 120
        Me._chkAux_1.Text = "Nome do Solicitante"
        Me._chkAux_1.UseVisualStyleBackColor = False
        '
        '_chkAux_0
        '
        Me._chkAux_0.BackColor = System.Drawing.SystemColors.Control
        Me._chkAux_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkAux_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAux.SetIndex(Me._chkAux_0, CType(0, Short))
        Me._chkAux_0.Location = New System.Drawing.Point(6, 14)
        Me._chkAux_0.Name = "_chkAux_0"
        Me._chkAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkAux_0.Size = New System.Drawing.Size(229, 16)
        Me._chkAux_0.TabIndex = 113
        Me._chkAux_0.Text = "Identificador (Z.L.C)"
        Me._chkAux_0.UseVisualStyleBackColor = False
        '
        'cmdFiltroBuscaZLC
        '
        Me.cmdFiltroBuscaZLC.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFiltroBuscaZLC.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFiltroBuscaZLC.Enabled = False
        Me.cmdFiltroBuscaZLC.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFiltroBuscaZLC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFiltroBuscaZLC.Location = New System.Drawing.Point(164, 31)
        Me.cmdFiltroBuscaZLC.Name = "cmdFiltroBuscaZLC"
        Me.cmdFiltroBuscaZLC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFiltroBuscaZLC.Size = New System.Drawing.Size(28, 21)
        Me.cmdFiltroBuscaZLC.TabIndex = 117
        Me.cmdFiltroBuscaZLC.Text = "..."
        Me.cmdFiltroBuscaZLC.UseVisualStyleBackColor = False
        '
        'cmdFiltrar
        '
        Me.cmdFiltrar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFiltrar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFiltrar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFiltrar.Location = New System.Drawing.Point(188, 515)
        Me.cmdFiltrar.Name = "cmdFiltrar"
        Me.cmdFiltrar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFiltrar.Size = New System.Drawing.Size(71, 47)
        Me.cmdFiltrar.TabIndex = 143
        Me.cmdFiltrar.Text = "Fi&ltrar"
        Me.cmdFiltrar.UseVisualStyleBackColor = False
        '
        'cmbFiltroPriori
        '
        Me.cmbFiltroPriori.BackColor = System.Drawing.SystemColors.Window
        Me.cmbFiltroPriori.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbFiltroPriori.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroPriori.Enabled = False
        Me.cmbFiltroPriori.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbFiltroPriori.Items.AddRange(New Object() {"Urgente", "Normal"})
        Me.cmbFiltroPriori.Location = New System.Drawing.Point(6, 257)
        Me.cmbFiltroPriori.Name = "cmbFiltroPriori"
        Me.cmbFiltroPriori.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbFiltroPriori.Size = New System.Drawing.Size(81, 21)
        Me.cmbFiltroPriori.TabIndex = 131
        '
        'cmbFiltroSolicit
        '
        Me.cmbFiltroSolicit.BackColor = System.Drawing.SystemColors.Window
        Me.cmbFiltroSolicit.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbFiltroSolicit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroSolicit.Enabled = False
        Me.cmbFiltroSolicit.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbFiltroSolicit.Items.AddRange(New Object() {"Pessoalmente", "Fone", "E-mail", "Site", "Outro"})
        Me.cmbFiltroSolicit.Location = New System.Drawing.Point(6, 298)
        Me.cmbFiltroSolicit.Name = "cmbFiltroSolicit"
        Me.cmbFiltroSolicit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbFiltroSolicit.Size = New System.Drawing.Size(145, 21)
        Me.cmbFiltroSolicit.TabIndex = 133
        '
        'cmbFiltroRegiao
        '
        Me.cmbFiltroRegiao.BackColor = System.Drawing.SystemColors.Window
        Me.cmbFiltroRegiao.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbFiltroRegiao.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroRegiao.Enabled = False
        Me.cmbFiltroRegiao.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbFiltroRegiao.Items.AddRange(New Object() {"Urbana", "Rural"})
        Me.cmbFiltroRegiao.Location = New System.Drawing.Point(6, 339)
        Me.cmbFiltroRegiao.Name = "cmbFiltroRegiao"
        Me.cmbFiltroRegiao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbFiltroRegiao.Size = New System.Drawing.Size(81, 21)
        Me.cmbFiltroRegiao.TabIndex = 135
        '
        'txtFiltroCod
        '
        Me.txtFiltroCod.AcceptsReturn = True
        Me.txtFiltroCod.BackColor = System.Drawing.SystemColors.Window
        Me.txtFiltroCod.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFiltroCod.Enabled = False
        Me.txtFiltroCod.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFiltroCod.Location = New System.Drawing.Point(6, 216)
        Me.txtFiltroCod.MaxLength = 0
        Me.txtFiltroCod.Name = "txtFiltroCod"
        Me.txtFiltroCod.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFiltroCod.Size = New System.Drawing.Size(253, 21)
        Me.txtFiltroCod.TabIndex = 129
        Me.txtFiltroCod.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFiltroNomeSol
        '
        Me.txtFiltroNomeSol.AcceptsReturn = True
        Me.txtFiltroNomeSol.BackColor = System.Drawing.SystemColors.Window
        Me.txtFiltroNomeSol.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFiltroNomeSol.Enabled = False
        Me.txtFiltroNomeSol.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFiltroNomeSol.Location = New System.Drawing.Point(6, 72)
        Me.txtFiltroNomeSol.MaxLength = 0
        Me.txtFiltroNomeSol.Name = "txtFiltroNomeSol"
        Me.txtFiltroNomeSol.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFiltroNomeSol.Size = New System.Drawing.Size(253, 21)
        Me.txtFiltroNomeSol.TabIndex = 121
        '
        'txtFiltroZona
        '
        Me.txtFiltroZona.AcceptsReturn = True
        Me.txtFiltroZona.BackColor = System.Drawing.SystemColors.Window
        Me.txtFiltroZona.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFiltroZona.Enabled = False
        Me.txtFiltroZona.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFiltroZona.Location = New System.Drawing.Point(6, 31)
        Me.txtFiltroZona.MaxLength = 3
        Me.txtFiltroZona.Name = "txtFiltroZona"
        Me.txtFiltroZona.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFiltroZona.Size = New System.Drawing.Size(49, 21)
        Me.txtFiltroZona.TabIndex = 114
        Me.txtFiltroZona.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtFiltroLivro
        '
        Me.txtFiltroLivro.AcceptsReturn = True
        Me.txtFiltroLivro.BackColor = System.Drawing.SystemColors.Window
        Me.txtFiltroLivro.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFiltroLivro.Enabled = False
        Me.txtFiltroLivro.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFiltroLivro.Location = New System.Drawing.Point(60, 31)
        Me.txtFiltroLivro.MaxLength = 2
        Me.txtFiltroLivro.Name = "txtFiltroLivro"
        Me.txtFiltroLivro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFiltroLivro.Size = New System.Drawing.Size(33, 21)
        Me.txtFiltroLivro.TabIndex = 115
        Me.txtFiltroLivro.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtFiltroConta
        '
        Me.txtFiltroConta.AcceptsReturn = True
        Me.txtFiltroConta.BackColor = System.Drawing.SystemColors.Window
        Me.txtFiltroConta.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFiltroConta.Enabled = False
        Me.txtFiltroConta.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFiltroConta.Location = New System.Drawing.Point(97, 31)
        Me.txtFiltroConta.MaxLength = 6
        Me.txtFiltroConta.Name = "txtFiltroConta"
        Me.txtFiltroConta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFiltroConta.Size = New System.Drawing.Size(65, 21)
        Me.txtFiltroConta.TabIndex = 116
        Me.txtFiltroConta.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_chkAux_8
        '
        Me._chkAux_8.BackColor = System.Drawing.SystemColors.Control
        Me._chkAux_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkAux_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAux.SetIndex(Me._chkAux_8, CType(8, Short))
        Me._chkAux_8.Location = New System.Drawing.Point(6, 365)
        Me._chkAux_8.Name = "_chkAux_8"
        Me._chkAux_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkAux_8.Size = New System.Drawing.Size(229, 16)
        Me._chkAux_8.TabIndex = 136
        Me._chkAux_8.Text = "Tipo Reclamação"
        Me._chkAux_8.UseVisualStyleBackColor = False
        '
        'txtFiltroProtocolo
        '
        Me.txtFiltroProtocolo.AcceptsReturn = True
        Me.txtFiltroProtocolo.BackColor = System.Drawing.SystemColors.Window
        Me.txtFiltroProtocolo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFiltroProtocolo.Enabled = False
        Me.txtFiltroProtocolo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFiltroProtocolo.Location = New System.Drawing.Point(6, 175)
        Me.txtFiltroProtocolo.MaxLength = 0
        Me.txtFiltroProtocolo.Name = "txtFiltroProtocolo"
        Me.txtFiltroProtocolo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFiltroProtocolo.Size = New System.Drawing.Size(253, 21)
        Me.txtFiltroProtocolo.TabIndex = 127
        '
        '_chkAux_3
        '
        Me._chkAux_3.BackColor = System.Drawing.SystemColors.Control
        Me._chkAux_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkAux_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAux.SetIndex(Me._chkAux_3, CType(3, Short))
        Me._chkAux_3.Location = New System.Drawing.Point(6, 158)
        Me._chkAux_3.Name = "_chkAux_3"
        Me._chkAux_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkAux_3.Size = New System.Drawing.Size(229, 15)
        Me._chkAux_3.TabIndex = 126
        Me._chkAux_3.Text = "Protocolo de atendimento"
        Me._chkAux_3.UseVisualStyleBackColor = False
        '
        '_chkAux_2
        '
        Me._chkAux_2.BackColor = System.Drawing.SystemColors.Control
        Me._chkAux_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkAux_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAux.SetIndex(Me._chkAux_2, CType(2, Short))
        Me._chkAux_2.Location = New System.Drawing.Point(6, 117)
        Me._chkAux_2.Name = "_chkAux_2"
        Me._chkAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkAux_2.Size = New System.Drawing.Size(229, 16)
        Me._chkAux_2.TabIndex = 122
        Me._chkAux_2.Text = "Data da Reclamação"
        Me._chkAux_2.UseVisualStyleBackColor = False
        '
        'lvsFiltroTipoReclam
        '
        Me.lvsFiltroTipoReclam.BackColor = System.Drawing.SystemColors.Window
        Me.lvsFiltroTipoReclam.CheckBoxes = True
        Me.lvsFiltroTipoReclam.Enabled = False
        Me.lvsFiltroTipoReclam.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvsFiltroTipoReclam.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lvsFiltroTipoReclam.FullRowSelect = True
        Me.lvsFiltroTipoReclam.GridLines = True
        Me.lvsFiltroTipoReclam.HideSelection = False
        Me.lvsFiltroTipoReclam.LabelWrap = False
        Me.lvsFiltroTipoReclam.Location = New System.Drawing.Point(6, 381)
        Me.lvsFiltroTipoReclam.Name = "lvsFiltroTipoReclam"
        Me.lvsFiltroTipoReclam.Size = New System.Drawing.Size(253, 106)
        Me.lvsFiltroTipoReclam.TabIndex = 137
        Me.lvsFiltroTipoReclam.UseCompatibleStateImageBehavior = False
        Me.lvsFiltroTipoReclam.View = System.Windows.Forms.View.Details
        '
        'dtpFiltroIni
        '
        Me.dtpFiltroIni.Location = New System.Drawing.Point(6, 134)
        Me.dtpFiltroIni.Name = "dtpFiltroIni"
        Me.dtpFiltroIni.Size = New System.Drawing.Size(82, 21)
        Me.dtpFiltroIni.TabIndex = 123
        '
        'dtpFiltroFim
        '
        Me.dtpFiltroFim.Location = New System.Drawing.Point(133, 134)
        Me.dtpFiltroFim.Name = "dtpFiltroFim"
        Me.dtpFiltroFim.Size = New System.Drawing.Size(82, 21)
        Me.dtpFiltroFim.TabIndex = 125
        '
        'lblGrupo
        '
        Me.lblGrupo.BackColor = System.Drawing.SystemColors.Control
        Me.lblGrupo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblGrupo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGrupo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGrupo.Location = New System.Drawing.Point(215, 31)
        Me.lblGrupo.Name = "lblGrupo"
        Me.lblGrupo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGrupo.Size = New System.Drawing.Size(20, 21)
        Me.lblGrupo.TabIndex = 119
        Me.lblGrupo.Visible = False
        '
        'lblUnidId
        '
        Me.lblUnidId.BackColor = System.Drawing.SystemColors.Control
        Me.lblUnidId.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblUnidId.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUnidId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUnidId.Location = New System.Drawing.Point(194, 31)
        Me.lblUnidId.Name = "lblUnidId"
        Me.lblUnidId.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUnidId.Size = New System.Drawing.Size(20, 21)
        Me.lblUnidId.TabIndex = 118
        Me.lblUnidId.Visible = False
        '
        '_lblAux_36
        '
        Me._lblAux_36.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_36.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_36.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_36, CType(36, Short))
        Me._lblAux_36.Location = New System.Drawing.Point(101, 139)
        Me._lblAux_36.Name = "_lblAux_36"
        Me._lblAux_36.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_36.Size = New System.Drawing.Size(22, 11)
        Me._lblAux_36.TabIndex = 124
        Me._lblAux_36.Text = "Até"
        '
        'lblInfo
        '
        Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblInfo.Location = New System.Drawing.Point(4, 545)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo.Size = New System.Drawing.Size(651, 17)
        Me.lblInfo.TabIndex = 111
        '
        'lblPerc
        '
        Me.lblPerc.BackColor = System.Drawing.Color.Transparent
        Me.lblPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPerc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPerc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPerc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblPerc.Location = New System.Drawing.Point(612, 561)
        Me.lblPerc.Name = "lblPerc"
        Me.lblPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPerc.Size = New System.Drawing.Size(43, 17)
        Me.lblPerc.TabIndex = 110
        Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtNomeSol
        '
        Me.txtNomeSol.AcceptsReturn = True
        Me.txtNomeSol.BackColor = System.Drawing.SystemColors.Window
        Me.txtNomeSol.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNomeSol.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNomeSol.Location = New System.Drawing.Point(92, 226)
        Me.txtNomeSol.MaxLength = 85
        Me.txtNomeSol.Name = "txtNomeSol"
        Me.txtNomeSol.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNomeSol.Size = New System.Drawing.Size(450, 21)
        Me.txtNomeSol.TabIndex = 55
        '
        'txtCod
        '
        Me.txtCod.AcceptsReturn = True
        Me.txtCod.BackColor = System.Drawing.SystemColors.Control
        Me.txtCod.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCod.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCod.Location = New System.Drawing.Point(292, 4)
        Me.txtCod.MaxLength = 11
        Me.txtCod.Name = "txtCod"
        Me.txtCod.ReadOnly = True
        Me.txtCod.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCod.Size = New System.Drawing.Size(79, 21)
        Me.txtCod.TabIndex = 5
        Me.txtCod.TabStop = False
        Me.txtCod.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cmdListar
        '
        Me.cmdListar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdListar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdListar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdListar.Location = New System.Drawing.Point(196, 4)
        Me.cmdListar.Name = "cmdListar"
        Me.cmdListar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdListar.Size = New System.Drawing.Size(57, 21)
        Me.cmdListar.TabIndex = 3
        Me.cmdListar.Text = "&Listar"
        Me.cmdListar.UseVisualStyleBackColor = False
        '
        'cmdLocReclamacao
        '
        Me.cmdLocReclamacao.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLocReclamacao.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLocReclamacao.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLocReclamacao.Location = New System.Drawing.Point(170, 4)
        Me.cmdLocReclamacao.Name = "cmdLocReclamacao"
        Me.cmdLocReclamacao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLocReclamacao.Size = New System.Drawing.Size(26, 21)
        Me.cmdLocReclamacao.TabIndex = 2
        Me.cmdLocReclamacao.Text = "..."
        Me.cmdLocReclamacao.UseVisualStyleBackColor = False
        '
        'txtProtocolo
        '
        Me.txtProtocolo.AcceptsReturn = True
        Me.txtProtocolo.BackColor = System.Drawing.SystemColors.Window
        Me.txtProtocolo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtProtocolo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtProtocolo.Location = New System.Drawing.Point(64, 4)
        Me.txtProtocolo.MaxLength = 14
        Me.txtProtocolo.Name = "txtProtocolo"
        Me.txtProtocolo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtProtocolo.Size = New System.Drawing.Size(105, 21)
        Me.txtProtocolo.TabIndex = 1
        Me.txtProtocolo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cmdEstornar
        '
        Me.cmdEstornar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdEstornar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdEstornar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEstornar.Location = New System.Drawing.Point(274, 556)
        Me.cmdEstornar.Name = "cmdEstornar"
        Me.cmdEstornar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdEstornar.Size = New System.Drawing.Size(67, 25)
        Me.cmdEstornar.TabIndex = 102
        Me.cmdEstornar.Text = "E&stornar"
        Me.cmdEstornar.UseVisualStyleBackColor = False
        '
        'txtSituacao
        '
        Me.txtSituacao.AcceptsReturn = True
        Me.txtSituacao.BackColor = System.Drawing.SystemColors.Control
        Me.txtSituacao.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSituacao.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSituacao.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSituacao.Location = New System.Drawing.Point(416, 1)
        Me.txtSituacao.MaxLength = 0
        Me.txtSituacao.Name = "txtSituacao"
        Me.txtSituacao.ReadOnly = True
        Me.txtSituacao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSituacao.Size = New System.Drawing.Size(126, 23)
        Me.txtSituacao.TabIndex = 7
        Me.txtSituacao.TabStop = False
        Me.txtSituacao.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'fmeSolicitante
        '
        Me.fmeSolicitante.BackColor = System.Drawing.SystemColors.Control
        Me.fmeSolicitante.Controls.Add(Me.fmeGrupo)
        Me.fmeSolicitante.Controls.Add(Me.txtRota)
        Me.fmeSolicitante.Controls.Add(Me.chkAvulso)
        Me.fmeSolicitante.Controls.Add(Me.cmdLocZlc)
        Me.fmeSolicitante.Controls.Add(Me.txtTelefone)
        Me.fmeSolicitante.Controls.Add(Me.txtDdd)
        Me.fmeSolicitante.Controls.Add(Me.txtBairro)
        Me.fmeSolicitante.Controls.Add(Me.txtCep)
        Me.fmeSolicitante.Controls.Add(Me.txtUf)
        Me.fmeSolicitante.Controls.Add(Me.txtDistrito)
        Me.fmeSolicitante.Controls.Add(Me.txtCidade)
        Me.fmeSolicitante.Controls.Add(Me.txtLote)
        Me.fmeSolicitante.Controls.Add(Me.txtQuadra)
        Me.fmeSolicitante.Controls.Add(Me.txtComplement)
        Me.fmeSolicitante.Controls.Add(Me.txtNumero)
        Me.fmeSolicitante.Controls.Add(Me.cmdBuscaEndUnid)
        Me.fmeSolicitante.Controls.Add(Me.txtEnd)
        Me.fmeSolicitante.Controls.Add(Me.txtRg)
        Me.fmeSolicitante.Controls.Add(Me.txtCpf)
        Me.fmeSolicitante.Controls.Add(Me.txtNome)
        Me.fmeSolicitante.Controls.Add(Me.txtConta)
        Me.fmeSolicitante.Controls.Add(Me.txtLivro)
        Me.fmeSolicitante.Controls.Add(Me.txtZona)
        Me.fmeSolicitante.Controls.Add(Me._lblAux_35)
        Me.fmeSolicitante.Controls.Add(Me._lblAux_34)
        Me.fmeSolicitante.Controls.Add(Me._lblAux_7)
        Me.fmeSolicitante.Controls.Add(Me._lblAux_8)
        Me.fmeSolicitante.Controls.Add(Me._lblAux_17)
        Me.fmeSolicitante.Controls.Add(Me._lblAux_12)
        Me.fmeSolicitante.Controls.Add(Me._lblAux_18)
        Me.fmeSolicitante.Controls.Add(Me._lblAux_10)
        Me.fmeSolicitante.Controls.Add(Me._lblAux_16)
        Me.fmeSolicitante.Controls.Add(Me._lblAux_14)
        Me.fmeSolicitante.Controls.Add(Me._lblAux_9)
        Me.fmeSolicitante.Controls.Add(Me._lblAux_15)
        Me.fmeSolicitante.Controls.Add(Me._lblAux_13)
        Me.fmeSolicitante.Controls.Add(Me._lblAux_11)
        Me.fmeSolicitante.Controls.Add(Me._lblAux_6)
        Me.fmeSolicitante.Controls.Add(Me._lblAux_5)
        Me.fmeSolicitante.Controls.Add(Me._lblAux_4)
        Me.fmeSolicitante.Controls.Add(Me._lblAux_3)
        Me.fmeSolicitante.Controls.Add(Me._lblAux_2)
        Me.fmeSolicitante.Controls.Add(Me._lblAux_1)
        Me.fmeSolicitante.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fmeSolicitante.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeSolicitante.Location = New System.Drawing.Point(7, 23)
        Me.fmeSolicitante.Name = "fmeSolicitante"
        Me.fmeSolicitante.Padding = New System.Windows.Forms.Padding(0)
        Me.fmeSolicitante.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmeSolicitante.Size = New System.Drawing.Size(536, 200)
        Me.fmeSolicitante.TabIndex = 8
        Me.fmeSolicitante.TabStop = False
        Me.fmeSolicitante.Text = "Solicitante"
        '
        'fmeGrupo
        '
        Me.fmeGrupo.BackColor = System.Drawing.SystemColors.Control
        Me.fmeGrupo.Controls.Add(Me.opbGrupoA)
        Me.fmeGrupo.Controls.Add(Me.opbGrupoB)
        Me.fmeGrupo.Cursor = System.Windows.Forms.Cursors.Default
        Me.fmeGrupo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeGrupo.Location = New System.Drawing.Point(52, 12)
        Me.fmeGrupo.Name = "fmeGrupo"
        Me.fmeGrupo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmeGrupo.Size = New System.Drawing.Size(76, 22)
        Me.fmeGrupo.TabIndex = 10
        '
        'opbGrupoA
        '
        Me.opbGrupoA.BackColor = System.Drawing.SystemColors.Control
        Me.opbGrupoA.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbGrupoA.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opbGrupoA.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbGrupoA.Location = New System.Drawing.Point(6, 2)
        Me.opbGrupoA.Name = "opbGrupoA"
        Me.opbGrupoA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbGrupoA.Size = New System.Drawing.Size(28, 17)
        Me.opbGrupoA.TabIndex = 11
        Me.opbGrupoA.Text = "A"
        Me.opbGrupoA.UseVisualStyleBackColor = False
        '
        'opbGrupoB
        '
        Me.opbGrupoB.BackColor = System.Drawing.SystemColors.Control
        Me.opbGrupoB.Checked = True
        Me.opbGrupoB.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbGrupoB.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opbGrupoB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbGrupoB.Location = New System.Drawing.Point(43, 2)
        Me.opbGrupoB.Name = "opbGrupoB"
        Me.opbGrupoB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbGrupoB.Size = New System.Drawing.Size(26, 17)
        Me.opbGrupoB.TabIndex = 12
        Me.opbGrupoB.TabStop = True
        Me.opbGrupoB.Text = "B"
        Me.opbGrupoB.UseVisualStyleBackColor = False
        '
        'txtRota
        '
        Me.txtRota.AcceptsReturn = True
        Me.txtRota.BackColor = System.Drawing.SystemColors.Control
        Me.txtRota.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRota.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRota.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRota.Location = New System.Drawing.Point(461, 12)
        Me.txtRota.MaxLength = 0
        Me.txtRota.Name = "txtRota"
        Me.txtRota.ReadOnly = True
        Me.txtRota.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRota.Size = New System.Drawing.Size(67, 21)
        Me.txtRota.TabIndex = 22
        Me.txtRota.TabStop = False
        Me.txtRota.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'chkAvulso
        '
        Me.chkAvulso.BackColor = System.Drawing.SystemColors.Control
        Me.chkAvulso.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAvulso.Enabled = False
        Me.chkAvulso.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAvulso.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAvulso.Location = New System.Drawing.Point(129, 14)
        Me.chkAvulso.Name = "chkAvulso"
        Me.chkAvulso.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAvulso.Size = New System.Drawing.Size(64, 17)
        Me.chkAvulso.TabIndex = 13
        Me.chkAvulso.TabStop = False
        Me.chkAvulso.Text = "Avulso"
        Me.chkAvulso.UseVisualStyleBackColor = False
        '
        'cmdLocZlc
        '
        Me.cmdLocZlc.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLocZlc.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLocZlc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLocZlc.Location = New System.Drawing.Point(401, 12)
        Me.cmdLocZlc.Name = "cmdLocZlc"
        Me.cmdLocZlc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLocZlc.Size = New System.Drawing.Size(26, 21)
        Me.cmdLocZlc.TabIndex = 20
        Me.cmdLocZlc.Text = "..."
        Me.cmdLocZlc.UseVisualStyleBackColor = False
        '
        'txtTelefone
        '
        Me.txtTelefone.AcceptsReturn = True
        Me.txtTelefone.BackColor = System.Drawing.SystemColors.Window
        Me.txtTelefone.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTelefone.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTelefone.Location = New System.Drawing.Point(461, 58)
        Me.txtTelefone.MaxLength = 9
        Me.txtTelefone.Name = "txtTelefone"
        Me.txtTelefone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTelefone.Size = New System.Drawing.Size(69, 21)
        Me.txtTelefone.TabIndex = 32
        Me.txtTelefone.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtDdd
        '
        Me.txtDdd.AcceptsReturn = True
        Me.txtDdd.BackColor = System.Drawing.SystemColors.Window
        Me.txtDdd.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDdd.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDdd.Location = New System.Drawing.Point(427, 58)
        Me.txtDdd.MaxLength = 2
        Me.txtDdd.Name = "txtDdd"
        Me.txtDdd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDdd.Size = New System.Drawing.Size(25, 21)
        Me.txtDdd.TabIndex = 31
        Me.txtDdd.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtBairro
        '
        Me.txtBairro.AcceptsReturn = True
        Me.txtBairro.BackColor = System.Drawing.SystemColors.Window
        Me.txtBairro.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBairro.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBairro.Location = New System.Drawing.Point(60, 127)
        Me.txtBairro.MaxLength = 60
        Me.txtBairro.Name = "txtBairro"
        Me.txtBairro.ReadOnly = True
        Me.txtBairro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBairro.Size = New System.Drawing.Size(299, 21)
        Me.txtBairro.TabIndex = 43
        Me.txtBairro.Tag = "unidb"
        '
        'txtCep
        '
        Me.txtCep.AcceptsReturn = True
        Me.txtCep.BackColor = System.Drawing.SystemColors.Window
        Me.txtCep.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCep.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCep.Location = New System.Drawing.Point(427, 150)
        Me.txtCep.MaxLength = 10
        Me.txtCep.Name = "txtCep"
        Me.txtCep.ReadOnly = True
        Me.txtCep.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCep.Size = New System.Drawing.Size(81, 21)
        Me.txtCep.TabIndex = 49
        Me.txtCep.Tag = "unidb"
        Me.txtCep.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtUf
        '
        Me.txtUf.AcceptsReturn = True
        Me.txtUf.BackColor = System.Drawing.SystemColors.Window
        Me.txtUf.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtUf.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtUf.Location = New System.Drawing.Point(427, 173)
        Me.txtUf.MaxLength = 2
        Me.txtUf.Name = "txtUf"
        Me.txtUf.ReadOnly = True
        Me.txtUf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtUf.Size = New System.Drawing.Size(33, 21)
        Me.txtUf.TabIndex = 53
        Me.txtUf.Tag = "unidb"
        Me.txtUf.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtDistrito
        '
        Me.txtDistrito.AcceptsReturn = True
        Me.txtDistrito.BackColor = System.Drawing.SystemColors.Window
        Me.txtDistrito.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDistrito.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDistrito.Location = New System.Drawing.Point(60, 173)
        Me.txtDistrito.MaxLength = 60
        Me.txtDistrito.Name = "txtDistrito"
        Me.txtDistrito.ReadOnly = True
        Me.txtDistrito.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDistrito.Size = New System.Drawing.Size(299, 21)
        Me.txtDistrito.TabIndex = 51
        '
        'txtCidade
        '
        Me.txtCidade.AcceptsReturn = True
        Me.txtCidade.BackColor = System.Drawing.SystemColors.Window
        Me.txtCidade.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCidade.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCidade.Location = New System.Drawing.Point(60, 150)
        Me.txtCidade.MaxLength = 60
        Me.txtCidade.Name = "txtCidade"
        Me.txtCidade.ReadOnly = True
        Me.txtCidade.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCidade.Size = New System.Drawing.Size(299, 21)
        Me.txtCidade.TabIndex = 47
        Me.txtCidade.Tag = "unidb"
        '
        'txtLote
        '
        Me.txtLote.AcceptsReturn = True
        Me.txtLote.BackColor = System.Drawing.SystemColors.Window
        Me.txtLote.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLote.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLote.Location = New System.Drawing.Point(427, 104)
        Me.txtLote.MaxLength = 6
        Me.txtLote.Name = "txtLote"
        Me.txtLote.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLote.Size = New System.Drawing.Size(103, 21)
        Me.txtLote.TabIndex = 41
        Me.txtLote.Tag = "unidb"
        Me.txtLote.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtQuadra
        '
        Me.txtQuadra.AcceptsReturn = True
        Me.txtQuadra.BackColor = System.Drawing.SystemColors.Window
        Me.txtQuadra.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtQuadra.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtQuadra.Location = New System.Drawing.Point(427, 127)
        Me.txtQuadra.MaxLength = 6
        Me.txtQuadra.Name = "txtQuadra"
        Me.txtQuadra.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtQuadra.Size = New System.Drawing.Size(103, 21)
        Me.txtQuadra.TabIndex = 45
        Me.txtQuadra.Tag = "unidb"
        Me.txtQuadra.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtComplement
        '
        Me.txtComplement.AcceptsReturn = True
        Me.txtComplement.BackColor = System.Drawing.SystemColors.Window
        Me.txtComplement.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtComplement.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtComplement.Location = New System.Drawing.Point(60, 104)
        Me.txtComplement.MaxLength = 100
        Me.txtComplement.Name = "txtComplement"
        Me.txtComplement.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtComplement.Size = New System.Drawing.Size(299, 21)
        Me.txtComplement.TabIndex = 39
        '
        'txtNumero
        '
        Me.txtNumero.AcceptsReturn = True
        Me.txtNumero.BackColor = System.Drawing.SystemColors.Window
        Me.txtNumero.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNumero.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNumero.Location = New System.Drawing.Point(427, 81)
        Me.txtNumero.MaxLength = 10
        Me.txtNumero.Name = "txtNumero"
        Me.txtNumero.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNumero.Size = New System.Drawing.Size(103, 21)
        Me.txtNumero.TabIndex = 37
        Me.txtNumero.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmdBuscaEndUnid
        '
        Me.cmdBuscaEndUnid.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBuscaEndUnid.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBuscaEndUnid.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBuscaEndUnid.Location = New System.Drawing.Point(331, 81)
        Me.cmdBuscaEndUnid.Name = "cmdBuscaEndUnid"
        Me.cmdBuscaEndUnid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBuscaEndUnid.Size = New System.Drawing.Size(26, 21)
        Me.cmdBuscaEndUnid.TabIndex = 35
        Me.cmdBuscaEndUnid.TabStop = False
        Me.cmdBuscaEndUnid.Text = "..."
        Me.cmdBuscaEndUnid.UseVisualStyleBackColor = False
        '
        'txtEnd
        '
        Me.txtEnd.AcceptsReturn = True
        Me.txtEnd.BackColor = System.Drawing.SystemColors.Window
        Me.txtEnd.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEnd.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEnd.Location = New System.Drawing.Point(60, 81)
        Me.txtEnd.MaxLength = 60
        Me.txtEnd.Name = "txtEnd"
        Me.txtEnd.ReadOnly = True
        Me.txtEnd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEnd.Size = New System.Drawing.Size(270, 21)
        Me.txtEnd.TabIndex = 34
        Me.txtEnd.Tag = "unidb"
        '
        'txtRg
        '
        Me.txtRg.AcceptsReturn = True
        Me.txtRg.BackColor = System.Drawing.SystemColors.Window
        Me.txtRg.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRg.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRg.Location = New System.Drawing.Point(252, 58)
        Me.txtRg.MaxLength = 25
        Me.txtRg.Name = "txtRg"
        Me.txtRg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRg.Size = New System.Drawing.Size(105, 21)
        Me.txtRg.TabIndex = 28
        Me.txtRg.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtCpf
        '
        Me.txtCpf.AcceptsReturn = True
        Me.txtCpf.BackColor = System.Drawing.SystemColors.Window
        Me.txtCpf.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCpf.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCpf.Location = New System.Drawing.Point(60, 58)
        Me.txtCpf.MaxLength = 19
        Me.txtCpf.Name = "txtCpf"
        Me.txtCpf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCpf.Size = New System.Drawing.Size(134, 21)
        Me.txtCpf.TabIndex = 26
        Me.txtCpf.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtNome
        '
        Me.txtNome.AcceptsReturn = True
        Me.txtNome.BackColor = System.Drawing.SystemColors.Window
        Me.txtNome.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNome.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNome.Location = New System.Drawing.Point(60, 35)
        Me.txtNome.MaxLength = 85
        Me.txtNome.Name = "txtNome"
        Me.txtNome.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNome.Size = New System.Drawing.Size(469, 21)
        Me.txtNome.TabIndex = 24
        '
        'txtConta
        '
        Me.txtConta.AcceptsReturn = True
        Me.txtConta.BackColor = System.Drawing.SystemColors.Window
        Me.txtConta.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtConta.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtConta.Location = New System.Drawing.Point(351, 12)
        Me.txtConta.MaxLength = 6
        Me.txtConta.Name = "txtConta"
        Me.txtConta.ReadOnly = True
        Me.txtConta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtConta.Size = New System.Drawing.Size(49, 21)
        Me.txtConta.TabIndex = 19
        Me.txtConta.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtLivro
        '
        Me.txtLivro.AcceptsReturn = True
        Me.txtLivro.BackColor = System.Drawing.SystemColors.Window
        Me.txtLivro.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLivro.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLivro.Location = New System.Drawing.Point(285, 12)
        Me.txtLivro.MaxLength = 2
        Me.txtLivro.Name = "txtLivro"
        Me.txtLivro.ReadOnly = True
        Me.txtLivro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLivro.Size = New System.Drawing.Size(25, 21)
        Me.txtLivro.TabIndex = 17
        Me.txtLivro.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtZona
        '
        Me.txtZona.AcceptsReturn = True
        Me.txtZona.BackColor = System.Drawing.SystemColors.Window
        Me.txtZona.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtZona.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtZona.Location = New System.Drawing.Point(225, 12)
        Me.txtZona.MaxLength = 3
        Me.txtZona.Name = "txtZona"
        Me.txtZona.ReadOnly = True
        Me.txtZona.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtZona.Size = New System.Drawing.Size(30, 21)
        Me.txtZona.TabIndex = 15
        Me.txtZona.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_lblAux_35
        '
        Me._lblAux_35.AutoSize = True
        Me._lblAux_35.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_35.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_35.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblAux.SetIndex(Me._lblAux_35, CType(35, Short))
        Me._lblAux_35.Location = New System.Drawing.Point(428, 16)
        Me._lblAux_35.Name = "_lblAux_35"
        Me._lblAux_35.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_35.Size = New System.Drawing.Size(37, 13)
        Me._lblAux_35.TabIndex = 21
        Me._lblAux_35.Text = "Rota:"
        '
        '_lblAux_34
        '
        Me._lblAux_34.AutoSize = True
        Me._lblAux_34.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_34.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_34.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAux_34.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_34, CType(34, Short))
        Me._lblAux_34.Location = New System.Drawing.Point(7, 16)
        Me._lblAux_34.Name = "_lblAux_34"
        Me._lblAux_34.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_34.Size = New System.Drawing.Size(44, 13)
        Me._lblAux_34.TabIndex = 9
        Me._lblAux_34.Text = "Grupo:"
        '
        '_lblAux_7
        '
        Me._lblAux_7.AutoSize = True
        Me._lblAux_7.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_7, CType(7, Short))
        Me._lblAux_7.Location = New System.Drawing.Point(365, 62)
        Me._lblAux_7.Name = "_lblAux_7"
        Me._lblAux_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_7.Size = New System.Drawing.Size(59, 13)
        Me._lblAux_7.TabIndex = 29
        Me._lblAux_7.Text = "Telefone:"
        '
        '_lblAux_8
        '
        Me._lblAux_8.AutoSize = True
        Me._lblAux_8.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_8, CType(8, Short))
        Me._lblAux_8.Location = New System.Drawing.Point(419, 62)
        Me._lblAux_8.Name = "_lblAux_8"
        Me._lblAux_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_8.Size = New System.Drawing.Size(47, 13)
        Me._lblAux_8.TabIndex = 30
        Me._lblAux_8.Text = " (         )"
        '
        '_lblAux_17
        '
        Me._lblAux_17.AutoSize = True
        Me._lblAux_17.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_17.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_17, CType(17, Short))
        Me._lblAux_17.Location = New System.Drawing.Point(7, 177)
        Me._lblAux_17.Name = "_lblAux_17"
        Me._lblAux_17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_17.Size = New System.Drawing.Size(52, 13)
        Me._lblAux_17.TabIndex = 50
        Me._lblAux_17.Text = "Distrito:"
        '
        '_lblAux_12
        '
        Me._lblAux_12.AutoSize = True
        Me._lblAux_12.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_12.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_12, CType(12, Short))
        Me._lblAux_12.Location = New System.Drawing.Point(365, 108)
        Me._lblAux_12.Name = "_lblAux_12"
        Me._lblAux_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_12.Size = New System.Drawing.Size(35, 13)
        Me._lblAux_12.TabIndex = 40
        Me._lblAux_12.Text = "Lote:"
        '
        '_lblAux_18
        '
        Me._lblAux_18.AutoSize = True
        Me._lblAux_18.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_18.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_18, CType(18, Short))
        Me._lblAux_18.Location = New System.Drawing.Point(365, 177)
        Me._lblAux_18.Name = "_lblAux_18"
        Me._lblAux_18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_18.Size = New System.Drawing.Size(30, 13)
        Me._lblAux_18.TabIndex = 52
        Me._lblAux_18.Text = "U.F.:"
        '
        '_lblAux_10
        '
        Me._lblAux_10.AutoSize = True
        Me._lblAux_10.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_10.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_10, CType(10, Short))
        Me._lblAux_10.Location = New System.Drawing.Point(365, 85)
        Me._lblAux_10.Name = "_lblAux_10"
        Me._lblAux_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_10.Size = New System.Drawing.Size(54, 13)
        Me._lblAux_10.TabIndex = 36
        Me._lblAux_10.Text = "Número:"
        '
        '_lblAux_16
        '
        Me._lblAux_16.AutoSize = True
        Me._lblAux_16.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_16.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_16, CType(16, Short))
        Me._lblAux_16.Location = New System.Drawing.Point(365, 154)
        Me._lblAux_16.Name = "_lblAux_16"
        Me._lblAux_16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_16.Size = New System.Drawing.Size(39, 13)
        Me._lblAux_16.TabIndex = 48
        Me._lblAux_16.Text = "C.E.P.:"
        '
        '_lblAux_14
        '
        Me._lblAux_14.AutoSize = True
        Me._lblAux_14.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_14.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_14, CType(14, Short))
        Me._lblAux_14.Location = New System.Drawing.Point(365, 131)
        Me._lblAux_14.Name = "_lblAux_14"
        Me._lblAux_14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_14.Size = New System.Drawing.Size(51, 13)
        Me._lblAux_14.TabIndex = 44
        Me._lblAux_14.Text = "Quadra:"
        '
        '_lblAux_9
        '
        Me._lblAux_9.AutoSize = True
        Me._lblAux_9.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_9, CType(9, Short))
        Me._lblAux_9.Location = New System.Drawing.Point(7, 85)
        Me._lblAux_9.Name = "_lblAux_9"
        Me._lblAux_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_9.Size = New System.Drawing.Size(62, 13)
        Me._lblAux_9.TabIndex = 33
        Me._lblAux_9.Text = "Endereço:"
        '
        '_lblAux_15
        '
        Me._lblAux_15.AutoSize = True
        Me._lblAux_15.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_15.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_15, CType(15, Short))
        Me._lblAux_15.Location = New System.Drawing.Point(7, 154)
        Me._lblAux_15.Name = "_lblAux_15"
        Me._lblAux_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_15.Size = New System.Drawing.Size(48, 13)
        Me._lblAux_15.TabIndex = 46
        Me._lblAux_15.Text = "Cidade:"
        '
        '_lblAux_13
        '
        Me._lblAux_13.AutoSize = True
        Me._lblAux_13.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_13.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_13, CType(13, Short))
        Me._lblAux_13.Location = New System.Drawing.Point(7, 131)
        Me._lblAux_13.Name = "_lblAux_13"
        Me._lblAux_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_13.Size = New System.Drawing.Size(44, 13)
        Me._lblAux_13.TabIndex = 42
        Me._lblAux_13.Text = "Bairro:"
        '
        '_lblAux_11
        '
        Me._lblAux_11.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_11.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_11, CType(11, Short))
        Me._lblAux_11.Location = New System.Drawing.Point(7, 108)
        Me._lblAux_11.Name = "_lblAux_11"
        Me._lblAux_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_11.Size = New System.Drawing.Size(49, 13)
        Me._lblAux_11.TabIndex = 38
        Me._lblAux_11.Text = "Compl.:"
        '
        '_lblAux_6
        '
        Me._lblAux_6.AutoSize = True
        Me._lblAux_6.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_6, CType(6, Short))
        Me._lblAux_6.Location = New System.Drawing.Point(212, 62)
        Me._lblAux_6.Name = "_lblAux_6"
        Me._lblAux_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_6.Size = New System.Drawing.Size(43, 13)
        Me._lblAux_6.TabIndex = 27
        Me._lblAux_6.Text = "RG/IE:"
        '
        '_lblAux_5
        '
        Me._lblAux_5.AutoSize = True
        Me._lblAux_5.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_5, CType(5, Short))
        Me._lblAux_5.Location = New System.Drawing.Point(7, 62)
        Me._lblAux_5.Name = "_lblAux_5"
        Me._lblAux_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_5.Size = New System.Drawing.Size(63, 13)
        Me._lblAux_5.TabIndex = 25
        Me._lblAux_5.Text = "CPF/CNPJ:"
        '
        '_lblAux_4
        '
        Me._lblAux_4.AutoSize = True
        Me._lblAux_4.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_4, CType(4, Short))
        Me._lblAux_4.Location = New System.Drawing.Point(7, 39)
        Me._lblAux_4.Name = "_lblAux_4"
        Me._lblAux_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_4.Size = New System.Drawing.Size(42, 13)
        Me._lblAux_4.TabIndex = 23
        Me._lblAux_4.Text = "Nome:"
        '
        '_lblAux_3
        '
        Me._lblAux_3.AutoSize = True
        Me._lblAux_3.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_3, CType(3, Short))
        Me._lblAux_3.Location = New System.Drawing.Point(311, 16)
        Me._lblAux_3.Name = "_lblAux_3"
        Me._lblAux_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_3.Size = New System.Drawing.Size(43, 13)
        Me._lblAux_3.TabIndex = 18
        Me._lblAux_3.Text = "Conta:"
        '
        '_lblAux_2
        '
        Me._lblAux_2.AutoSize = True
        Me._lblAux_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_2, CType(2, Short))
        Me._lblAux_2.Location = New System.Drawing.Point(256, 16)
        Me._lblAux_2.Name = "_lblAux_2"
        Me._lblAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_2.Size = New System.Drawing.Size(38, 13)
        Me._lblAux_2.TabIndex = 16
        Me._lblAux_2.Text = "Livro:"
        '
        '_lblAux_1
        '
        Me._lblAux_1.AutoSize = True
        Me._lblAux_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_1, CType(1, Short))
        Me._lblAux_1.Location = New System.Drawing.Point(186, 16)
        Me._lblAux_1.Name = "_lblAux_1"
        Me._lblAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_1.Size = New System.Drawing.Size(38, 13)
        Me._lblAux_1.TabIndex = 14
        Me._lblAux_1.Text = "Zona:"
        '
        'cmdFechar
        '
        Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFechar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFechar.Location = New System.Drawing.Point(475, 556)
        Me.cmdFechar.Name = "cmdFechar"
        Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFechar.Size = New System.Drawing.Size(67, 25)
        Me.cmdFechar.TabIndex = 105
        Me.cmdFechar.Text = "&Fechar"
        Me.cmdFechar.UseVisualStyleBackColor = False
        '
        'cmdImprimir
        '
        Me.cmdImprimir.BackColor = System.Drawing.SystemColors.Control
        Me.cmdImprimir.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdImprimir.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdImprimir.Location = New System.Drawing.Point(408, 556)
        Me.cmdImprimir.Name = "cmdImprimir"
        Me.cmdImprimir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdImprimir.Size = New System.Drawing.Size(67, 25)
        Me.cmdImprimir.TabIndex = 104
        Me.cmdImprimir.Text = "&Imprimir"
        Me.cmdImprimir.UseVisualStyleBackColor = False
        '
        'cmdCancelar
        '
        Me.cmdCancelar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancelar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancelar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancelar.Location = New System.Drawing.Point(341, 556)
        Me.cmdCancelar.Name = "cmdCancelar"
        Me.cmdCancelar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancelar.Size = New System.Drawing.Size(67, 25)
        Me.cmdCancelar.TabIndex = 103
        Me.cmdCancelar.Text = "&Cancelar"
        Me.cmdCancelar.UseVisualStyleBackColor = False
        '
        'cmdFinalizar
        '
        Me.cmdFinalizar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFinalizar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFinalizar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFinalizar.Location = New System.Drawing.Point(203, 556)
        Me.cmdFinalizar.Name = "cmdFinalizar"
        Me.cmdFinalizar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFinalizar.Size = New System.Drawing.Size(71, 25)
        Me.cmdFinalizar.TabIndex = 101
        Me.cmdFinalizar.Text = "Finali&zar"
        Me.cmdFinalizar.UseVisualStyleBackColor = False
        '
        'cmdEditar
        '
        Me.cmdEditar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdEditar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdEditar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEditar.Location = New System.Drawing.Point(72, 556)
        Me.cmdEditar.Name = "cmdEditar"
        Me.cmdEditar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdEditar.Size = New System.Drawing.Size(67, 25)
        Me.cmdEditar.TabIndex = 99
        Me.cmdEditar.Text = "&Editar"
        Me.cmdEditar.UseVisualStyleBackColor = False
        '
        'cmdSalvar
        '
        Me.cmdSalvar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSalvar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSalvar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSalvar.Location = New System.Drawing.Point(136, 556)
        Me.cmdSalvar.Name = "cmdSalvar"
        Me.cmdSalvar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSalvar.Size = New System.Drawing.Size(67, 25)
        Me.cmdSalvar.TabIndex = 100
        Me.cmdSalvar.Text = "&Registrar"
        Me.cmdSalvar.UseVisualStyleBackColor = False
        '
        'cmdNovo
        '
        Me.cmdNovo.BackColor = System.Drawing.SystemColors.Control
        Me.cmdNovo.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdNovo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdNovo.Location = New System.Drawing.Point(5, 556)
        Me.cmdNovo.Name = "cmdNovo"
        Me.cmdNovo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdNovo.Size = New System.Drawing.Size(67, 25)
        Me.cmdNovo.TabIndex = 98
        Me.cmdNovo.Text = "&Novo"
        Me.cmdNovo.UseVisualStyleBackColor = False
        '
        'sstabTextos
        '
        Me.sstabTextos.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.sstabTextos.Controls.Add(Me._sstabTextos_TabPage0)
        Me.sstabTextos.Controls.Add(Me._sstabTextos_TabPage1)
        Me.sstabTextos.Controls.Add(Me._sstabTextos_TabPage2)
        Me.sstabTextos.ItemSize = New System.Drawing.Size(42, 18)
        Me.sstabTextos.Location = New System.Drawing.Point(6, 248)
        Me.sstabTextos.Name = "sstabTextos"
        Me.sstabTextos.SelectedIndex = 2
        Me.sstabTextos.Size = New System.Drawing.Size(536, 303)
        Me.sstabTextos.TabIndex = 56
        '
        '_sstabTextos_TabPage0
        '
        Me._sstabTextos_TabPage0.Controls.Add(Me.fmeReclamacao)
        Me._sstabTextos_TabPage0.Location = New System.Drawing.Point(4, 22)
        Me._sstabTextos_TabPage0.Name = "_sstabTextos_TabPage0"
        Me._sstabTextos_TabPage0.Size = New System.Drawing.Size(528, 277)
        Me._sstabTextos_TabPage0.TabIndex = 0
        Me._sstabTextos_TabPage0.Text = "Reclamação"
        '
        'fmeReclamacao
        '
        Me.fmeReclamacao.BackColor = System.Drawing.SystemColors.Control
        Me.fmeReclamacao.Controls.Add(Me.txtHoraSolicitacao)
        Me.fmeReclamacao.Controls.Add(Me.txtComunicacao)
        Me.fmeReclamacao.Controls.Add(Me.txtRemediacao)
        Me.fmeReclamacao.Controls.Add(Me.txtReclam)
        Me.fmeReclamacao.Controls.Add(Me.cmbTipoReclamacao)
        Me.fmeReclamacao.Controls.Add(Me.dtpSolicitacao)
        Me.fmeReclamacao.Controls.Add(Me.dtpHoraSolicitacao)
        Me.fmeReclamacao.Controls.Add(Me.cmbPriori)
        Me.fmeReclamacao.Controls.Add(Me.cmbSolicit)
        Me.fmeReclamacao.Controls.Add(Me.cmbRegiao)
        Me.fmeReclamacao.Controls.Add(Me._lblAux_41)
        Me.fmeReclamacao.Controls.Add(Me._lblAux_39)
        Me.fmeReclamacao.Controls.Add(Me._lblAux_21)
        Me.fmeReclamacao.Controls.Add(Me._lblAux_20)
        Me.fmeReclamacao.Controls.Add(Me._lblAux_19)
        Me.fmeReclamacao.Controls.Add(Me._lblAux_24)
        Me.fmeReclamacao.Controls.Add(Me._lblAux_23)
        Me.fmeReclamacao.Controls.Add(Me.lblExecut)
        Me.fmeReclamacao.Controls.Add(Me._lblAux_27)
        Me.fmeReclamacao.Controls.Add(Me._lblAux_26)
        Me.fmeReclamacao.Controls.Add(Me._lblAux_25)
        Me.fmeReclamacao.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeReclamacao.Location = New System.Drawing.Point(5, 0)
        Me.fmeReclamacao.Name = "fmeReclamacao"
        Me.fmeReclamacao.Padding = New System.Windows.Forms.Padding(0)
        Me.fmeReclamacao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmeReclamacao.Size = New System.Drawing.Size(527, 272)
        Me.fmeReclamacao.TabIndex = 57
        Me.fmeReclamacao.TabStop = False
        '
        'txtHoraSolicitacao
        '
        Me.txtHoraSolicitacao.Location = New System.Drawing.Point(481, 59)
        Me.txtHoraSolicitacao.Name = "txtHoraSolicitacao"
        Me.txtHoraSolicitacao.Size = New System.Drawing.Size(38, 21)
        Me.txtHoraSolicitacao.TabIndex = 78
        '
        'txtComunicacao
        '
        Me.txtComunicacao.AcceptsReturn = True
        Me.txtComunicacao.BackColor = System.Drawing.SystemColors.Window
        Me.txtComunicacao.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtComunicacao.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtComunicacao.Location = New System.Drawing.Point(4, 219)
        Me.txtComunicacao.MaxLength = 700
        Me.txtComunicacao.Multiline = True
        Me.txtComunicacao.Name = "txtComunicacao"
        Me.txtComunicacao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtComunicacao.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtComunicacao.Size = New System.Drawing.Size(518, 48)
        Me.txtComunicacao.TabIndex = 77
        '
        'txtRemediacao
        '
        Me.txtRemediacao.AcceptsReturn = True
        Me.txtRemediacao.BackColor = System.Drawing.SystemColors.Window
        Me.txtRemediacao.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRemediacao.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRemediacao.Location = New System.Drawing.Point(4, 156)
        Me.txtRemediacao.MaxLength = 700
        Me.txtRemediacao.Multiline = True
        Me.txtRemediacao.Name = "txtRemediacao"
        Me.txtRemediacao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRemediacao.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRemediacao.Size = New System.Drawing.Size(518, 48)
        Me.txtRemediacao.TabIndex = 75
        '
        'txtReclam
        '
        Me.txtReclam.AcceptsReturn = True
        Me.txtReclam.BackColor = System.Drawing.SystemColors.Window
        Me.txtReclam.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtReclam.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtReclam.Location = New System.Drawing.Point(4, 93)
        Me.txtReclam.MaxLength = 700
        Me.txtReclam.Multiline = True
        Me.txtReclam.Name = "txtReclam"
        Me.txtReclam.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtReclam.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtReclam.Size = New System.Drawing.Size(518, 48)
        Me.txtReclam.TabIndex = 73
        '
        'cmbTipoReclamacao
        '
        Me.cmbTipoReclamacao.BackColor = System.Drawing.SystemColors.Window
        Me.cmbTipoReclamacao.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbTipoReclamacao.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoReclamacao.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbTipoReclamacao.Location = New System.Drawing.Point(35, 35)
        Me.cmbTipoReclamacao.Name = "cmbTipoReclamacao"
        Me.cmbTipoReclamacao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbTipoReclamacao.Size = New System.Drawing.Size(485, 21)
        Me.cmbTipoReclamacao.TabIndex = 65
        '
        'dtpSolicitacao
        '
        Me.dtpSolicitacao.Location = New System.Drawing.Point(357, 58)
        Me.dtpSolicitacao.Name = "dtpSolicitacao"
        Me.dtpSolicitacao.Size = New System.Drawing.Size(81, 21)
        Me.dtpSolicitacao.TabIndex = 69
        '
        'dtpHoraSolicitacao
        '
        Me.dtpHoraSolicitacao.Location = New System.Drawing.Point(1303, 90)
        Me.dtpHoraSolicitacao.Name = "dtpHoraSolicitacao"
        Me.dtpHoraSolicitacao.Size = New System.Drawing.Size(52, 21)
        Me.dtpHoraSolicitacao.TabIndex = 71
        '
        'cmbPriori
        '
        Me.cmbPriori.BackColor = System.Drawing.SystemColors.Window
        Me.cmbPriori.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbPriori.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPriori.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbPriori.Items.AddRange(New Object() {"Urgente", "Normal"})
        Me.cmbPriori.Location = New System.Drawing.Point(59, 10)
        Me.cmbPriori.Name = "cmbPriori"
        Me.cmbPriori.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbPriori.Size = New System.Drawing.Size(145, 21)
        Me.cmbPriori.TabIndex = 59
        '
        'cmbSolicit
        '
        Me.cmbSolicit.BackColor = System.Drawing.SystemColors.Window
        Me.cmbSolicit.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbSolicit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSolicit.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbSolicit.Items.AddRange(New Object() {"Pessoalmente", "Fone", "E-mail", "Site", "Outro"})
        Me.cmbSolicit.Location = New System.Drawing.Point(254, 10)
        Me.cmbSolicit.Name = "cmbSolicit"
        Me.cmbSolicit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbSolicit.Size = New System.Drawing.Size(145, 21)
        Me.cmbSolicit.TabIndex = 61
        '
        'cmbRegiao
        '
        Me.cmbRegiao.BackColor = System.Drawing.SystemColors.Window
        Me.cmbRegiao.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbRegiao.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRegiao.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbRegiao.Items.AddRange(New Object() {"Urbana", "Rural"})
        Me.cmbRegiao.Location = New System.Drawing.Point(439, 10)
        Me.cmbRegiao.Name = "cmbRegiao"
        Me.cmbRegiao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbRegiao.Size = New System.Drawing.Size(81, 21)
        Me.cmbRegiao.TabIndex = 63
        '
        '_lblAux_41
        '
        Me._lblAux_41.AutoSize = True
        Me._lblAux_41.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_41.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_41.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAux_41.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_41, CType(41, Short))
        Me._lblAux_41.Location = New System.Drawing.Point(7, 204)
        Me._lblAux_41.Name = "_lblAux_41"
        Me._lblAux_41.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_41.Size = New System.Drawing.Size(184, 13)
        Me._lblAux_41.TabIndex = 76
        Me._lblAux_41.Text = "Texto da comunicação da ação:"
        '
        '_lblAux_39
        '
        Me._lblAux_39.AutoSize = True
        Me._lblAux_39.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_39.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_39.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAux_39.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_39, CType(39, Short))
        Me._lblAux_39.Location = New System.Drawing.Point(7, 142)
        Me._lblAux_39.Name = "_lblAux_39"
        Me._lblAux_39.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_39.Size = New System.Drawing.Size(290, 13)
        Me._lblAux_39.TabIndex = 74
        Me._lblAux_39.Text = "Texto da remediação pretendida pelo reclamante:"
        '
        '_lblAux_21
        '
        Me._lblAux_21.AutoSize = True
        Me._lblAux_21.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_21.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_21, CType(21, Short))
        Me._lblAux_21.Location = New System.Drawing.Point(7, 61)
        Me._lblAux_21.Name = "_lblAux_21"
        Me._lblAux_21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_21.Size = New System.Drawing.Size(54, 13)
        Me._lblAux_21.TabIndex = 66
        Me._lblAux_21.Text = "Executor:"
        '
        '_lblAux_20
        '
        Me._lblAux_20.AutoSize = True
        Me._lblAux_20.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_20.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_20, CType(20, Short))
        Me._lblAux_20.Location = New System.Drawing.Point(441, 62)
        Me._lblAux_20.Name = "_lblAux_20"
        Me._lblAux_20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_20.Size = New System.Drawing.Size(34, 13)
        Me._lblAux_20.TabIndex = 70
        Me._lblAux_20.Text = "Hora:"
        '
        '_lblAux_19
        '
        Me._lblAux_19.AutoSize = True
        Me._lblAux_19.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_19.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_19, CType(19, Short))
        Me._lblAux_19.Location = New System.Drawing.Point(328, 62)
        Me._lblAux_19.Name = "_lblAux_19"
        Me._lblAux_19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_19.Size = New System.Drawing.Size(34, 13)
        Me._lblAux_19.TabIndex = 68
        Me._lblAux_19.Text = "Data:"
        '
        '_lblAux_24
        '
        Me._lblAux_24.AutoSize = True
        Me._lblAux_24.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_24.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_24.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAux_24.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_24, CType(24, Short))
        Me._lblAux_24.Location = New System.Drawing.Point(7, 79)
        Me._lblAux_24.Name = "_lblAux_24"
        Me._lblAux_24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_24.Size = New System.Drawing.Size(132, 13)
        Me._lblAux_24.TabIndex = 72
        Me._lblAux_24.Text = "Texto da Reclamação:"
        '
        '_lblAux_23
        '
        Me._lblAux_23.AutoSize = True
        Me._lblAux_23.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_23.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_23, CType(23, Short))
        Me._lblAux_23.Location = New System.Drawing.Point(7, 39)
        Me._lblAux_23.Name = "_lblAux_23"
        Me._lblAux_23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_23.Size = New System.Drawing.Size(31, 13)
        Me._lblAux_23.TabIndex = 64
        Me._lblAux_23.Text = "Tipo:"
        '
        'lblExecut
        '
        Me.lblExecut.BackColor = System.Drawing.Color.Transparent
        Me.lblExecut.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblExecut.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblExecut.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExecut.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblExecut.Location = New System.Drawing.Point(54, 58)
        Me.lblExecut.Name = "lblExecut"
        Me.lblExecut.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblExecut.Size = New System.Drawing.Size(270, 19)
        Me.lblExecut.TabIndex = 67
        Me.lblExecut.Text = "-"
        '
        '_lblAux_27
        '
        Me._lblAux_27.AutoSize = True
        Me._lblAux_27.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_27.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_27.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_27, CType(27, Short))
        Me._lblAux_27.Location = New System.Drawing.Point(401, 14)
        Me._lblAux_27.Name = "_lblAux_27"
        Me._lblAux_27.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_27.Size = New System.Drawing.Size(44, 13)
        Me._lblAux_27.TabIndex = 62
        Me._lblAux_27.Text = "Região:"
        '
        '_lblAux_26
        '
        Me._lblAux_26.AutoSize = True
        Me._lblAux_26.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_26.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_26.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_26, CType(26, Short))
        Me._lblAux_26.Location = New System.Drawing.Point(206, 14)
        Me._lblAux_26.Name = "_lblAux_26"
        Me._lblAux_26.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_26.Size = New System.Drawing.Size(54, 13)
        Me._lblAux_26.TabIndex = 60
        Me._lblAux_26.Text = "Feito por:"
        '
        '_lblAux_25
        '
        Me._lblAux_25.AutoSize = True
        Me._lblAux_25.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_25.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_25.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_25, CType(25, Short))
        Me._lblAux_25.Location = New System.Drawing.Point(7, 14)
        Me._lblAux_25.Name = "_lblAux_25"
        Me._lblAux_25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_25.Size = New System.Drawing.Size(59, 13)
        Me._lblAux_25.TabIndex = 58
        Me._lblAux_25.Text = "Prioridade:"
        '
        '_sstabTextos_TabPage1
        '
        Me._sstabTextos_TabPage1.Controls.Add(Me.fmeInformacoes)
        Me._sstabTextos_TabPage1.Location = New System.Drawing.Point(4, 22)
        Me._sstabTextos_TabPage1.Name = "_sstabTextos_TabPage1"
        Me._sstabTextos_TabPage1.Size = New System.Drawing.Size(528, 277)
        Me._sstabTextos_TabPage1.TabIndex = 1
        Me._sstabTextos_TabPage1.Text = "Agendamento/Informações"
        '
        'fmeInformacoes
        '
        Me.fmeInformacoes.BackColor = System.Drawing.SystemColors.Control
        Me.fmeInformacoes.Controls.Add(Me.txtHoraAgenda)
        Me.fmeInformacoes.Controls.Add(Me.txtAgenda)
        Me.fmeInformacoes.Controls.Add(Me.chkAgendamento)
        Me.fmeInformacoes.Controls.Add(Me.cmbAcaoSatisfatoria)
        Me.fmeInformacoes.Controls.Add(Me.cmbAcaoImediata)
        Me.fmeInformacoes.Controls.Add(Me.txtAcaoSatisfatoria)
        Me.fmeInformacoes.Controls.Add(Me.txtAcaoImediata)
        Me.fmeInformacoes.Controls.Add(Me.cmbNivel)
        Me.fmeInformacoes.Controls.Add(Me.cmbPrazo)
        Me.fmeInformacoes.Controls.Add(Me.dtpDiaAgenda)
        Me.fmeInformacoes.Controls.Add(Me.dtpHoraAgenda)
        Me.fmeInformacoes.Controls.Add(Me._lblAux_43)
        Me.fmeInformacoes.Controls.Add(Me._lblAux_42)
        Me.fmeInformacoes.Controls.Add(Me._lblAux_31)
        Me.fmeInformacoes.Controls.Add(Me._lblAux_32)
        Me.fmeInformacoes.Controls.Add(Me._lblAux_37)
        Me.fmeInformacoes.Controls.Add(Me._lblAux_38)
        Me.fmeInformacoes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeInformacoes.Location = New System.Drawing.Point(5, 3)
        Me.fmeInformacoes.Name = "fmeInformacoes"
        Me.fmeInformacoes.Padding = New System.Windows.Forms.Padding(0)
        Me.fmeInformacoes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmeInformacoes.Size = New System.Drawing.Size(527, 272)
        Me.fmeInformacoes.TabIndex = 78
        Me.fmeInformacoes.TabStop = False
        '
        'txtHoraAgenda
        '
        Me.txtHoraAgenda.Location = New System.Drawing.Point(277, 11)
        Me.txtHoraAgenda.Name = "txtHoraAgenda"
        Me.txtHoraAgenda.Size = New System.Drawing.Size(36, 21)
        Me.txtHoraAgenda.TabIndex = 150
        '
        'txtAgenda
        '
        Me.txtAgenda.AcceptsReturn = True
        Me.txtAgenda.BackColor = System.Drawing.SystemColors.Window
        Me.txtAgenda.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAgenda.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAgenda.Location = New System.Drawing.Point(3, 32)
        Me.txtAgenda.MaxLength = 0
        Me.txtAgenda.Multiline = True
        Me.txtAgenda.Name = "txtAgenda"
        Me.txtAgenda.ReadOnly = True
        Me.txtAgenda.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAgenda.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtAgenda.Size = New System.Drawing.Size(520, 76)
        Me.txtAgenda.TabIndex = 149
        Me.txtAgenda.TabStop = False
        '
        'chkAgendamento
        '
        Me.chkAgendamento.BackColor = System.Drawing.SystemColors.Control
        Me.chkAgendamento.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAgendamento.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAgendamento.Location = New System.Drawing.Point(6, 14)
        Me.chkAgendamento.Name = "chkAgendamento"
        Me.chkAgendamento.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAgendamento.Size = New System.Drawing.Size(83, 16)
        Me.chkAgendamento.TabIndex = 148
        Me.chkAgendamento.Text = "Visita técnica"
        Me.chkAgendamento.UseVisualStyleBackColor = False
        '
        'cmbAcaoSatisfatoria
        '
        Me.cmbAcaoSatisfatoria.BackColor = System.Drawing.SystemColors.Control
        Me.cmbAcaoSatisfatoria.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbAcaoSatisfatoria.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAcaoSatisfatoria.Enabled = False
        Me.cmbAcaoSatisfatoria.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbAcaoSatisfatoria.Location = New System.Drawing.Point(96, 190)
        Me.cmbAcaoSatisfatoria.Name = "cmbAcaoSatisfatoria"
        Me.cmbAcaoSatisfatoria.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbAcaoSatisfatoria.Size = New System.Drawing.Size(294, 21)
        Me.cmbAcaoSatisfatoria.TabIndex = 85
        Me.cmbAcaoSatisfatoria.TabStop = False
        Me.cmbAcaoSatisfatoria.Visible = False
        '
        'cmbAcaoImediata
        '
        Me.cmbAcaoImediata.BackColor = System.Drawing.SystemColors.Control
        Me.cmbAcaoImediata.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbAcaoImediata.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAcaoImediata.Enabled = False
        Me.cmbAcaoImediata.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbAcaoImediata.Location = New System.Drawing.Point(90, 109)
        Me.cmbAcaoImediata.Name = "cmbAcaoImediata"
        Me.cmbAcaoImediata.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbAcaoImediata.Size = New System.Drawing.Size(294, 21)
        Me.cmbAcaoImediata.TabIndex = 80
        Me.cmbAcaoImediata.TabStop = False
        Me.cmbAcaoImediata.Visible = False
        '
        'txtAcaoSatisfatoria
        '
        Me.txtAcaoSatisfatoria.AcceptsReturn = True
        Me.txtAcaoSatisfatoria.BackColor = System.Drawing.SystemColors.Window
        Me.txtAcaoSatisfatoria.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAcaoSatisfatoria.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAcaoSatisfatoria.Location = New System.Drawing.Point(3, 212)
        Me.txtAcaoSatisfatoria.MaxLength = 0
        Me.txtAcaoSatisfatoria.Multiline = True
        Me.txtAcaoSatisfatoria.Name = "txtAcaoSatisfatoria"
        Me.txtAcaoSatisfatoria.ReadOnly = True
        Me.txtAcaoSatisfatoria.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAcaoSatisfatoria.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtAcaoSatisfatoria.Size = New System.Drawing.Size(520, 57)
        Me.txtAcaoSatisfatoria.TabIndex = 88
        Me.txtAcaoSatisfatoria.TabStop = False
        '
        'txtAcaoImediata
        '
        Me.txtAcaoImediata.AcceptsReturn = True
        Me.txtAcaoImediata.BackColor = System.Drawing.SystemColors.Window
        Me.txtAcaoImediata.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAcaoImediata.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAcaoImediata.Location = New System.Drawing.Point(3, 131)
        Me.txtAcaoImediata.MaxLength = 0
        Me.txtAcaoImediata.Multiline = True
        Me.txtAcaoImediata.Name = "txtAcaoImediata"
        Me.txtAcaoImediata.ReadOnly = True
        Me.txtAcaoImediata.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAcaoImediata.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtAcaoImediata.Size = New System.Drawing.Size(520, 57)
        Me.txtAcaoImediata.TabIndex = 83
        Me.txtAcaoImediata.TabStop = False
        '
        'cmbNivel
        '
        Me.cmbNivel.BackColor = System.Drawing.SystemColors.Window
        Me.cmbNivel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbNivel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNivel.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbNivel.Location = New System.Drawing.Point(485, 190)
        Me.cmbNivel.Name = "cmbNivel"
        Me.cmbNivel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbNivel.Size = New System.Drawing.Size(35, 21)
        Me.cmbNivel.TabIndex = 87
        Me.cmbNivel.TabStop = False
        '
        'cmbPrazo
        '
        Me.cmbPrazo.BackColor = System.Drawing.SystemColors.Window
        Me.cmbPrazo.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbPrazo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPrazo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbPrazo.Location = New System.Drawing.Point(485, 109)
        Me.cmbPrazo.Name = "cmbPrazo"
        Me.cmbPrazo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbPrazo.Size = New System.Drawing.Size(35, 21)
        Me.cmbPrazo.TabIndex = 82
        Me.cmbPrazo.TabStop = False
        '
        'dtpDiaAgenda
        '
        Me.dtpDiaAgenda.Location = New System.Drawing.Point(162, 10)
        Me.dtpDiaAgenda.Name = "dtpDiaAgenda"
        Me.dtpDiaAgenda.Size = New System.Drawing.Size(81, 21)
        Me.dtpDiaAgenda.TabIndex = 144
        '
        'dtpHoraAgenda
        '
        Me.dtpHoraAgenda.Location = New System.Drawing.Point(1098, 10)
        Me.dtpHoraAgenda.Name = "dtpHoraAgenda"
        Me.dtpHoraAgenda.Size = New System.Drawing.Size(52, 21)
        Me.dtpHoraAgenda.TabIndex = 145
        '
        '_lblAux_43
        '
        Me._lblAux_43.AutoSize = True
        Me._lblAux_43.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_43.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_43.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_43, CType(43, Short))
        Me._lblAux_43.Location = New System.Drawing.Point(133, 14)
        Me._lblAux_43.Name = "_lblAux_43"
        Me._lblAux_43.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_43.Size = New System.Drawing.Size(34, 13)
        Me._lblAux_43.TabIndex = 147
        Me._lblAux_43.Text = "Data:"
        '
        '_lblAux_42
        '
        Me._lblAux_42.AutoSize = True
        Me._lblAux_42.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_42.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_42.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_42, CType(42, Short))
        Me._lblAux_42.Location = New System.Drawing.Point(246, 14)
        Me._lblAux_42.Name = "_lblAux_42"
        Me._lblAux_42.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_42.Size = New System.Drawing.Size(34, 13)
        Me._lblAux_42.TabIndex = 146
        Me._lblAux_42.Text = "Hora:"
        '
        '_lblAux_31
        '
        Me._lblAux_31.AutoSize = True
        Me._lblAux_31.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_31.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_31.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_31, CType(31, Short))
        Me._lblAux_31.Location = New System.Drawing.Point(422, 113)
        Me._lblAux_31.Name = "_lblAux_31"
        Me._lblAux_31.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_31.Size = New System.Drawing.Size(65, 13)
        Me._lblAux_31.TabIndex = 81
        Me._lblAux_31.Text = "Prazo(dias):"
        '
        '_lblAux_32
        '
        Me._lblAux_32.AutoSize = True
        Me._lblAux_32.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_32.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_32.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_32, CType(32, Short))
        Me._lblAux_32.Location = New System.Drawing.Point(7, 194)
        Me._lblAux_32.Name = "_lblAux_32"
        Me._lblAux_32.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_32.Size = New System.Drawing.Size(93, 13)
        Me._lblAux_32.TabIndex = 84
        Me._lblAux_32.Text = "Ação Satisfatória:"
        '
        '_lblAux_37
        '
        Me._lblAux_37.AutoSize = True
        Me._lblAux_37.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_37.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_37.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_37, CType(37, Short))
        Me._lblAux_37.Location = New System.Drawing.Point(7, 113)
        Me._lblAux_37.Name = "_lblAux_37"
        Me._lblAux_37.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_37.Size = New System.Drawing.Size(80, 13)
        Me._lblAux_37.TabIndex = 79
        Me._lblAux_37.Text = "Ação Imediata:"
        '
        '_lblAux_38
        '
        Me._lblAux_38.AutoSize = True
        Me._lblAux_38.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_38.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_38.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_38, CType(38, Short))
        Me._lblAux_38.Location = New System.Drawing.Point(453, 194)
        Me._lblAux_38.Name = "_lblAux_38"
        Me._lblAux_38.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_38.Size = New System.Drawing.Size(34, 13)
        Me._lblAux_38.TabIndex = 86
        Me._lblAux_38.Text = "Nível:"
        '
        '_sstabTextos_TabPage2
        '
        Me._sstabTextos_TabPage2.Controls.Add(Me.fmeAcao)
        Me._sstabTextos_TabPage2.Location = New System.Drawing.Point(4, 22)
        Me._sstabTextos_TabPage2.Name = "_sstabTextos_TabPage2"
        Me._sstabTextos_TabPage2.Size = New System.Drawing.Size(528, 277)
        Me._sstabTextos_TabPage2.TabIndex = 2
        Me._sstabTextos_TabPage2.Text = "Finalização"
        '
        'fmeAcao
        '
        Me.fmeAcao.BackColor = System.Drawing.SystemColors.Control
        Me.fmeAcao.Controls.Add(Me.txtHoraAcao)
        Me.fmeAcao.Controls.Add(Me.txtAcao)
        Me.fmeAcao.Controls.Add(Me.OpbProcede)
        Me.fmeAcao.Controls.Add(Me.OpbImprocedente)
        Me.fmeAcao.Controls.Add(Me.dtpAcao)
        Me.fmeAcao.Controls.Add(Me.dtpHoraAcao)
        Me.fmeAcao.Controls.Add(Me._lblAux_29)
        Me.fmeAcao.Controls.Add(Me._lblAux_28)
        Me.fmeAcao.Controls.Add(Me._lblAux_30)
        Me.fmeAcao.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fmeAcao.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAcao.Location = New System.Drawing.Point(5, 4)
        Me.fmeAcao.Name = "fmeAcao"
        Me.fmeAcao.Padding = New System.Windows.Forms.Padding(0)
        Me.fmeAcao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmeAcao.Size = New System.Drawing.Size(527, 268)
        Me.fmeAcao.TabIndex = 89
        Me.fmeAcao.TabStop = False
        Me.fmeAcao.Text = "Conclusão"
        '
        'txtHoraAcao
        '
        Me.txtHoraAcao.Location = New System.Drawing.Point(476, 20)
        Me.txtHoraAcao.Name = "txtHoraAcao"
        Me.txtHoraAcao.Size = New System.Drawing.Size(44, 21)
        Me.txtHoraAcao.TabIndex = 98
        '
        'txtAcao
        '
        Me.txtAcao.AcceptsReturn = True
        Me.txtAcao.BackColor = System.Drawing.SystemColors.Window
        Me.txtAcao.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAcao.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAcao.Location = New System.Drawing.Point(6, 45)
        Me.txtAcao.MaxLength = 0
        Me.txtAcao.Multiline = True
        Me.txtAcao.Name = "txtAcao"
        Me.txtAcao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAcao.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtAcao.Size = New System.Drawing.Size(515, 211)
        Me.txtAcao.TabIndex = 97
        '
        'OpbProcede
        '
        Me.OpbProcede.BackColor = System.Drawing.SystemColors.Control
        Me.OpbProcede.Checked = True
        Me.OpbProcede.Cursor = System.Windows.Forms.Cursors.Default
        Me.OpbProcede.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OpbProcede.Location = New System.Drawing.Point(87, 18)
        Me.OpbProcede.Name = "OpbProcede"
        Me.OpbProcede.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OpbProcede.Size = New System.Drawing.Size(90, 25)
        Me.OpbProcede.TabIndex = 91
        Me.OpbProcede.TabStop = True
        Me.OpbProcede.Text = "Procedente"
        Me.OpbProcede.UseVisualStyleBackColor = False
        '
        'OpbImprocedente
        '
        Me.OpbImprocedente.BackColor = System.Drawing.SystemColors.Control
        Me.OpbImprocedente.Cursor = System.Windows.Forms.Cursors.Default
        Me.OpbImprocedente.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OpbImprocedente.Location = New System.Drawing.Point(188, 18)
        Me.OpbImprocedente.Name = "OpbImprocedente"
        Me.OpbImprocedente.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OpbImprocedente.Size = New System.Drawing.Size(108, 25)
        Me.OpbImprocedente.TabIndex = 92
        Me.OpbImprocedente.TabStop = True
        Me.OpbImprocedente.Text = "Improcedente"
        Me.OpbImprocedente.UseVisualStyleBackColor = False
        '
        'dtpAcao
        '
        Me.dtpAcao.Location = New System.Drawing.Point(343, 20)
        Me.dtpAcao.Name = "dtpAcao"
        Me.dtpAcao.Size = New System.Drawing.Size(81, 21)
        Me.dtpAcao.TabIndex = 94
        '
        'dtpHoraAcao
        '
        Me.dtpHoraAcao.Location = New System.Drawing.Point(433, 53)
        Me.dtpHoraAcao.Name = "dtpHoraAcao"
        Me.dtpHoraAcao.Size = New System.Drawing.Size(52, 21)
        Me.dtpHoraAcao.TabIndex = 96
        '
        '_lblAux_29
        '
        Me._lblAux_29.AutoSize = True
        Me._lblAux_29.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_29.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_29.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_29, CType(29, Short))
        Me._lblAux_29.Location = New System.Drawing.Point(430, 24)
        Me._lblAux_29.Name = "_lblAux_29"
        Me._lblAux_29.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_29.Size = New System.Drawing.Size(37, 13)
        Me._lblAux_29.TabIndex = 95
        Me._lblAux_29.Text = "Hora:"
        '
        '_lblAux_28
        '
        Me._lblAux_28.AutoSize = True
        Me._lblAux_28.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_28.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_28.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_28, CType(28, Short))
        Me._lblAux_28.Location = New System.Drawing.Point(303, 24)
        Me._lblAux_28.Name = "_lblAux_28"
        Me._lblAux_28.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_28.Size = New System.Drawing.Size(37, 13)
        Me._lblAux_28.TabIndex = 93
        Me._lblAux_28.Text = "Data:"
        '
        '_lblAux_30
        '
        Me._lblAux_30.AutoSize = True
        Me._lblAux_30.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_30.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_30.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_30, CType(30, Short))
        Me._lblAux_30.Location = New System.Drawing.Point(7, 24)
        Me._lblAux_30.Name = "_lblAux_30"
        Me._lblAux_30.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_30.Size = New System.Drawing.Size(43, 13)
        Me._lblAux_30.TabIndex = 90
        Me._lblAux_30.Text = "Texto:"
        '
        '_lblAux_40
        '
        Me._lblAux_40.AutoSize = True
        Me._lblAux_40.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_40.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_40.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_40, CType(40, Short))
        Me._lblAux_40.Location = New System.Drawing.Point(6, 230)
        Me._lblAux_40.Name = "_lblAux_40"
        Me._lblAux_40.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_40.Size = New System.Drawing.Size(90, 13)
        Me._lblAux_40.TabIndex = 54
        Me._lblAux_40.Text = "Nome Solicitante:"
        '
        '_lblAux_33
        '
        Me._lblAux_33.AutoSize = True
        Me._lblAux_33.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_33.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_33.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_33, CType(33, Short))
        Me._lblAux_33.Location = New System.Drawing.Point(263, 8)
        Me._lblAux_33.Name = "_lblAux_33"
        Me._lblAux_33.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_33.Size = New System.Drawing.Size(33, 13)
        Me._lblAux_33.TabIndex = 4
        Me._lblAux_33.Text = "Seq.:"
        '
        '_lblAux_22
        '
        Me._lblAux_22.AutoSize = True
        Me._lblAux_22.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_22.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_22, CType(22, Short))
        Me._lblAux_22.Location = New System.Drawing.Point(391, 8)
        Me._lblAux_22.Name = "_lblAux_22"
        Me._lblAux_22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_22.Size = New System.Drawing.Size(27, 13)
        Me._lblAux_22.TabIndex = 6
        Me._lblAux_22.Text = "Sit.:"
        '
        '_lblAux_0
        '
        Me._lblAux_0.AutoSize = True
        Me._lblAux_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_0, CType(0, Short))
        Me._lblAux_0.Location = New System.Drawing.Point(6, 8)
        Me._lblAux_0.Name = "_lblAux_0"
        Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_0.Size = New System.Drawing.Size(56, 13)
        Me._lblAux_0.TabIndex = 0
        Me._lblAux_0.Text = "Protocolo:"
        '
        'chktodasRec
        '
        Me.chktodasRec.AutoSize = True
        Me.chktodasRec.Location = New System.Drawing.Point(6, 493)
        Me.chktodasRec.Name = "chktodasRec"
        Me.chktodasRec.Size = New System.Drawing.Size(138, 17)
        Me.chktodasRec.TabIndex = 144
        Me.chktodasRec.Text = "Todas Reclamações"
        Me.chktodasRec.UseVisualStyleBackColor = True
        '
        'frmReclam
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdFechar
        Me.ClientSize = New System.Drawing.Size(1364, 588)
        Me.ControlBox = False
        Me.Controls.Add(Me.fmeLocalizar)
        Me.Controls.Add(Me.txtNomeSol)
        Me.Controls.Add(Me.txtCod)
        Me.Controls.Add(Me.cmdListar)
        Me.Controls.Add(Me.cmdLocReclamacao)
        Me.Controls.Add(Me.txtProtocolo)
        Me.Controls.Add(Me.cmdEstornar)
        Me.Controls.Add(Me.txtSituacao)
        Me.Controls.Add(Me.fmeSolicitante)
        Me.Controls.Add(Me.cmdFechar)
        Me.Controls.Add(Me.cmdImprimir)
        Me.Controls.Add(Me.cmdCancelar)
        Me.Controls.Add(Me.cmdFinalizar)
        Me.Controls.Add(Me.cmdEditar)
        Me.Controls.Add(Me.cmdSalvar)
        Me.Controls.Add(Me.cmdNovo)
        Me.Controls.Add(Me.sstabTextos)
        Me.Controls.Add(Me._lblAux_40)
        Me.Controls.Add(Me._lblAux_33)
        Me.Controls.Add(Me._lblAux_22)
        Me.Controls.Add(Me._lblAux_0)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(141, 105)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmReclam"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Reclamações  do Consumidor"
        Me.fmeLocalizar.ResumeLayout(False)
        CType(Me.mfgDados, System.ComponentModel.ISupportInitialize).EndInit()
        Me._fmeAux_4.ResumeLayout(False)
        Me._fmeAux_4.PerformLayout()
        Me._fmeAux_0.ResumeLayout(False)
        Me.fmeSolicitante.ResumeLayout(False)
        Me.fmeSolicitante.PerformLayout()
        Me.fmeGrupo.ResumeLayout(False)
        Me.sstabTextos.ResumeLayout(False)
        Me._sstabTextos_TabPage0.ResumeLayout(False)
        Me.fmeReclamacao.ResumeLayout(False)
        Me.fmeReclamacao.PerformLayout()
        Me._sstabTextos_TabPage1.ResumeLayout(False)
        Me.fmeInformacoes.ResumeLayout(False)
        Me.fmeInformacoes.PerformLayout()
        Me._sstabTextos_TabPage2.ResumeLayout(False)
        Me.fmeAcao.ResumeLayout(False)
        Me.fmeAcao.PerformLayout()
        CType(Me.chkAux, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
